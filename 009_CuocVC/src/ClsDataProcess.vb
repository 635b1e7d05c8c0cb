' DuToanEx50.ClsDataProcess: the class of another version of the program that 009 calls to unzip a download
' (cPhuongTien.GiaiNenChromeDriver, TaiVeChromeDriverStable). Only the member called, through System.IO.Compression.
Namespace Global.DuToanEx50
    Public Class ClsDataProcess

        ''' <summary>
        ''' Extracts every entry of the zip file, sub-folders included, into the folder, replacing files already
        ''' there. Returns 0 on success, otherwise the error number.
        ''' </summary>
        Public Function GiaiNenTep(ByRef TenTep As String, ByRef ThuMuc As String) As Integer
            On Error GoTo L0
            Dim Tep As IO.Compression.ZipArchive = IO.Compression.ZipFile.OpenRead(TenTep)
            For Each Muc As IO.Compression.ZipArchiveEntry In Tep.Entries
                Dim Dich As String = IO.Path.Combine(ThuMuc, Muc.FullName)
                IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(Dich))
                If Muc.Name <> String.Empty Then IO.Compression.ZipFileExtensions.ExtractToFile(Muc, Dich, True)
            Next
L0:
            If Tep IsNot Nothing Then Tep.Dispose()
            GiaiNenTep = Err.Number : Err.Clear()
        End Function

    End Class
End Namespace
