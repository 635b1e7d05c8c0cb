' Shares one Int32 and six string arrays across the project; each array stays Nothing until some
' code assigns it.
Imports System.Data.OleDb

Module mdlG8Data
    Friend KQ As Int32

    Friend UnicodeArray() As String
    Friend TCVN3Array() As String
    Friend ChuoiVNIThuong() As String
    Friend ChuoiUNIThuong() As String
    Friend ChuoiVNIHoa() As String
    Friend ChuoiUNIHoa() As String

End Module
