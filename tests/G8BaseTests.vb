Imports System.Net
Imports G8Base

Public Class G8BaseTests
    ''' <summary>Serves Body at a local address; with Stall the body is cut short and the connection held open.</summary>
    Private Shared Function Serve(ByVal Body As Byte(), Optional ByVal Stall As Boolean = False) As HttpListener
        Dim Listener As New HttpListener
        Listener.Prefixes.Add("http://127.0.0.1:" & FreePort() & "/")
        Listener.Start()
        ' One request is served on a background task, which leaves the test thread free to run the
        ' download.
        Threading.Tasks.Task.Run(Sub()
                                     ' Errors are swallowed because Listener.Stop in a test ends
                                     ' GetContext or the write with an exception on this task, and
                                     ' that must not fault the test.
                                     Try
                                         Dim Ctx = Listener.GetContext()
                                         Ctx.Response.ContentLength64 = Body.Length
                                         Ctx.Response.OutputStream.Write(Body, 0, If(Stall, Body.Length \ 2, Body.Length))
                                         Ctx.Response.OutputStream.Flush()
                                         If Stall Then Threading.Thread.Sleep(5000)
                                         Ctx.Response.Close()
                                     Catch
                                     End Try
                                 End Sub)
        Return Listener
    End Function

    Private Shared Function FreePort() As Integer
        ' Port 0 lets the system pick an unused loopback port. The probe is stopped at once, so
        ' the port is free for the listener, or has nobody answering in the error test.
        Dim Probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        Probe.Start()
        FreePort = CType(Probe.LocalEndpoint, IPEndPoint).Port
        Probe.Stop()
    End Function

    Private Shared Function Address(ByVal Listener As HttpListener) As String
        Return Listener.Prefixes.First() & "DinhMuc.zip"
    End Function

    Private Shared Function TempFile() As String
        ' The GUID in N format gives a fresh name on each call, so no two tests share a target
        ' file.
        Return IO.Path.Combine(IO.Path.GetTempPath(), "g8base-" & Guid.NewGuid.ToString("N") & ".zip")
    End Function

    <Fact>
    Sub TaiFileXuong_WithProgressDialog_DownloadsTheFile()
        ' A VB array bound of 40000 gives 40001 bytes, which is why the length check compares with
        ' Body.Length.
        Dim Body(40000) As Byte
        Body(0) = 7
        Dim Listener = Serve(Body)
        Dim Target = TempFile()
        Dim Client As New cWebClient
        Client.TaiFileXuong(Address(Listener), Target)
        Listener.Stop()
        ' The error text is passed as the assertion message, so a failed download shows its cause.
        Assert.True(Client.DaTaiXong, Client.Loi.NoiDung)
        Assert.Equal(0, Client.Loi.MaSo)
        Assert.Equal(Body.Length, IO.File.ReadAllBytes(Target).Length)
        Client.Destructor()
        IO.File.Delete(Target)
    End Sub

    <Fact>
    Sub TaiFileXuong_WithoutDialog_ReplacesTheTarget()
        Dim Listener = Serve(Text.Encoding.ASCII.GetBytes("new content"))
        Dim Target = TempFile()
        ' The old content is longer than the new, so the exact match below proves the target was
        ' replaced, not written over in place with the old tail left behind.
        IO.File.WriteAllText(Target, "old content that is longer")
        Dim Client As New cWebClient
        Client.TaiFileXuong(Address(Listener), Target, Nothing, True, False)
        Listener.Stop()
        Assert.True(Client.DaTaiXong)
        Assert.Equal("new content", IO.File.ReadAllText(Target))
        IO.File.Delete(Target)
    End Sub

    <Fact>
    Sub TaiFileXuong_StopButton_Cancels()
        ' With Stall only half of the 200001 bytes is sent and the connection stays open, so the
        ' download is still running when the stop button is pressed.
        Dim Listener = Serve(New Byte(200000) {}, Stall:=True)
        Dim Target = TempFile()
        Dim Client As New cWebClient
        ' PressWhenShown is given the form name, the button caption and the call that opens the
        ' form.
        PressWhenShown("frmTienTrinh", "Dừng lại", Sub() Client.TaiFileXuong(Address(Listener), Target, "Đang tải định mức"))
        Listener.Stop()
        Assert.False(Client.DaTaiXong)
        Assert.Equal(CInt(cWebClient.eLoiTaiFile.HuyBo), Client.Loi.MaSo)
    End Sub

    <Fact>
    Sub TaiFileXuong_AddressThatDoesNotAnswer_ReportsError()
        Dim Target = TempFile()
        ' Nothing listens on the freed port, so every attempt here fails to connect.
        Dim Source = "http://127.0.0.1:" & FreePort() & "/DinhMuc.zip"
        Dim Client As New cWebClient
        Client.TaiFileXuong(Source, Target)
        Assert.False(Client.DaTaiXong)
        Assert.Equal(CInt(cWebClient.eLoiTaiFile.LoiKhiDangTai), Client.Loi.MaSo)
        ' In this form only a nonzero code is checked, not which one.
        Client.TaiFileXuong(Source, Target, Nothing, True, False)
        Assert.False(Client.DaTaiXong)
        Assert.NotEqual(0, Client.Loi.MaSo)
        ' A string that is not an address gives FileNguon.
        Client.TaiFileXuong("not an address", Target, Nothing, True, False)
        Assert.Equal(CInt(cWebClient.eLoiTaiFile.FileNguon), Client.Loi.MaSo)
    End Sub

    <Fact>
    Sub cFile_NameHelpersAndTextFiles()
        Dim Windows As String = "C:\DuToan\DonGia\Tinh.2024.mdb"
        ' Only the text after the last dot counts as the extension, so the 2024 stays in the name.
        Assert.Equal("mdb", cFile.LayDuoiTep(Windows))
        Assert.Equal("C:\DuToan\DonGia\Tinh.2024", cFile.BoDuoiTep(Windows))
        Assert.Equal("C:\DuToan\DonGia", cFile.LayDuongDan(Windows))
        Assert.Equal("Tinh.2024.mdb", cFile.LayNguyenTenTep(Windows))
        ' A bare name with no folder part gives an empty string, not the name itself.
        Assert.Equal("", cFile.LayNguyenTenTep("Tinh.mdb"))
        Dim Name As String = IO.Path.Combine(IO.Path.GetTempPath(), "g8base-" & Guid.NewGuid.ToString("N") & ".txt")
        Dim Writer As IO.StreamWriter = Nothing
        ' Nothing means success, and Writer comes back through the ByRef argument, open on the new
        ' file.
        Assert.Null(cFile.TaoFileText(Name, Writer))
        Writer.Write("Đơn giá")
        Writer.Close()
        Assert.Equal("Đơn giá", IO.File.ReadAllText(Name))
        Assert.Null(cFile.XoaFile(Name))
        Assert.False(IO.File.Exists(Name))
        ' Name was deleted just above, so no folder exists under it and TaoFileText returns an
        ' error instead of Nothing.
        Assert.NotNull(cFile.TaoFileText(IO.Path.Combine(Name, "no", "folder.txt"), Writer))
    End Sub
End Class
