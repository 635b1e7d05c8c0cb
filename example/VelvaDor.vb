''' <summary>
''' 014_velvaDor: Host ErrHandler FOLDER — traps a sample error into FOLDER/TepTinLoi.text and prints the log.
''' </summary>
Module VelvaDorJobs
    Sub ErrHandler(ByVal args As String())
        Dim Handler As New velvaDor.cErrHandler
        Handler.pFileName = IO.Path.Combine(args(0), "TepTinLoi.text")
        Handler.Trap(5, "Invalid procedure call or argument", "Host.ErrHandler")
        Console.Write(IO.File.ReadAllText(Handler.pFileName))
    End Sub
End Module
