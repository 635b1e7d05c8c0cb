' Describes one OLE DB column through its type, size and constraint flags, alongside a Name that
' is set here but not declared here. NhanBan copies all of these settings into another instance,
' creating that instance first when none is passed.
Option Explicit On 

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
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Only the name is set; type, size and all flags keep their default values until assigned.
    ''' </summary>
    Public Sub new(ByRef FieldName As String)
        Name = FieldName
    End Sub
    ''' <summary>
    ''' Tạo một bản sao đến đối tượng đb
    ''' Tạo đối tuợng nếu đối tuợng = nothing
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub NhanBan(ByRef Field As cOleDbField)
        ' Because Field is ByRef, a Nothing argument is replaced here and the caller's variable
        ' then holds the new copy.
        If Field Is Nothing Then Field = new cOleDbField()
        Field.AllowDbNull = AllowDbNull
        Field.IsAutoIncrement = IsAutoIncrement
        Field.IsKey = IsKey
        Field.IsReadOnly = IsReadOnly
        Field.IsUnique = IsUnique
        Field.Name = Name
        Field.OleDbType = OleDbType
        Field.Size = Size

    End Sub


End Class
