''' <summary>
''' 004_G8Base: Host TaiFile ADDRESS FILE — downloads ADDRESS to FILE with the progress dialog and prints the outcome.
''' </summary>
Module G8BaseJobs
    Sub TaiFile(ByVal args As String())
        Dim Client As New G8Base.cWebClient
        Client.TaiFileXuong(args(0), args(1))
        Console.WriteLine("DaTaiXong: " & Client.DaTaiXong)
        Console.WriteLine("Loi: " & Client.Loi.MaSo & " " & Client.Loi.NoiDung)
        If IO.File.Exists(args(1)) Then Console.WriteLine("File: " & New IO.FileInfo(args(1)).Length & " bytes")
        Client.Destructor()
    End Sub
End Module
