Imports velvaDor

Public Class VelvaDorTests
    <Fact>
    Sub Trap_AppendsEntryWithHeaderOnceAndShowsWarning()
        ' A fresh GUID name keeps runs from sharing a log file.
        Dim Log As String = IO.Path.Combine(IO.Path.GetTempPath(), "velvaDor-" & Guid.NewGuid.ToString("N") & ".text")
        Dim Handler As New cErrHandler(Log)
        ' Each Trap call raises a "Canh bao !" warning, and PressWhenShown dismisses it with OK.
        PressWhenShown("Canh bao !", "OK", Sub()
                                                Handler.Trap(5, "boom", "Tests.First")
                                                Handler.Trap(7, "again", "Tests.Second")
                                            End Sub)
        Dim Text As String = IO.File.ReadAllText(Log)
        ' Splitting on the header and subtracting one counts how often it occurs: once, across two
        ' entries.
        Assert.Equal(1, Text.Split({"DAY LA TEP DO CHINH CHUONG TRINH"}, StringSplitOptions.None).Length - 1)
        Assert.Contains("Ma so loi       : 5", Text)
        Assert.Contains("Vi tri gay loi  : Tests.Second", Text)
        IO.File.Delete(Log)
    End Sub

    <Fact>
    Sub Trap_DoesNothingForErrorZeroOrNoFile()
        Dim Log As String = IO.Path.Combine(IO.Path.GetTempPath(), "velvaDor-" & Guid.NewGuid.ToString("N") & ".text")
        Dim Handler As New cErrHandler(Log)
        ' Error number 0 writes nothing, and the file is never even created.
        Handler.Trap(0, "none", "Tests")
        Assert.False(IO.File.Exists(Log))
        Dim NoFile As New cErrHandler
        ' This call runs without PressWhenShown, so it must return without a warning left waiting.
        NoFile.Trap(5, "boom", "Tests")
    End Sub
End Class
