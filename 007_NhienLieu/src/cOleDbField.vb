' Extends cBaseField with one OLE DB column's provider type, size and constraint flags.
Imports System.Data.OleDb

Public Class cOleDbField
    Inherits cBaseField
    Public OleDbType As OleDbType
    Public Size As Integer
    Public AllowDbNull As Boolean
    Public IsReadOnly As Boolean
    Public IsUnique As Boolean
    Public IsKey As Boolean
    Public IsAutoIncrement As Boolean
End Class
