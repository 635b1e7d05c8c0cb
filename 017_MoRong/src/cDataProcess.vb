' Helpers for reading data from a Jet-format database file and for copying table names out of a
' cCSDL object.
Imports System.Data.OleDb
Imports DtEngine

Public Class cDataProcess

    Friend Const OleDbCnString As String = "Provider = Microsoft.JET.OLEDB.4.0; Data Source = '"

    ''' <summary>
    ''' Runs SQL against FileName through the Jet OLE DB provider, with the path quoted in the
    ''' connection string, and returns the filled DataTable; a missing file returns Nothing.
    ''' </summary>
    Friend Shared Function CreateMoveAbleTable(ByRef FileName As String, ByRef SQL As String) As DataTable

        If Not IO.File.Exists(FileName) Then Return Nothing

        Dim c As String = OleDbCnString & FileName & "'"
        Dim a As New OleDbDataAdapter(SQL, c)

        Dim KQ As Integer

        Dim Duliezu As New DataTable

        KQ = a.Fill(Duliezu)

        c = Nothing
        a = Nothing

        CreateMoveAbleTable = Duliezu

    End Function

    ''' <summary>
    ''' Copies the object's two price table names, its unit price table name and its folder name
    ''' into the ByRef arguments.
    ''' </summary>
    Friend Shared Sub LayCSDLGoc(ByRef CSDL As cCSDL, ByRef TenBangGiaVLTb As String, ByRef TenBangGiaMayTb As String, ByRef TenBangDonGiaCu As String, ByRef TinhCu As String)
        With CSDL
            TenBangGiaVLTb = .TenBangGiaVLTb
            TenBangGiaMayTb = .TenBangGiaMayTb
            TenBangDonGiaCu = .TenBangDonGia
            TinhCu = .TenThuMuc
        End With
    End Sub

End Class
