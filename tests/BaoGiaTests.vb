Imports System.Net
Imports FarPoint.Win.Spread
Imports BaoGia

Public Class BaoGiaTests
    ''' <summary>
    ''' Runs frmBaoGia.HienThi over an app folder built from data/, the quote server stand-in serving TepCSDL on a free port
    ''' and set as the proxy, as the README's run sets http_proxy; Steps run on the shown form, which is then closed.
    ''' </summary>
    Private Shared Function HienThi(ByVal Form As frmBaoGia, ByVal Steps As Action, Optional ByVal TepCSDL As String = Nothing) As Integer
        Dim App As String = JetFiles.App()
        ' Port 0 lets the OS pick a free loopback port; the listener is stopped at once so that
        ' the quote server can bind the same port.
        Dim Probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        Probe.Start()
        Dim Cong As Integer = CType(Probe.LocalEndpoint, IPEndPoint).Port
        Probe.Stop()
        ' When TepCSDL is Nothing, the server serves the app folder's BaoGia.mdb; the error test
        ' passes a path with no file behind it.
        Dim MayChu = QuoteServer.QuoteServer.BatDau(If(TepCSDL, App & "/BaoGia/BaoGia.mdb"), Cong)
        Dim ProxyCu As IWebProxy = WebRequest.DefaultWebProxy
        WebRequest.DefaultWebProxy = New WebProxy("127.0.0.1", Cong)
        Dim Loi As Exception = Nothing
        ' BeginInvoke defers Steps until the form has finished showing and its message loop is
        ' running. An exception thrown there would not reach the test, so it is stored in Loi. If
        ' Steps leave the form open (no cmdChon click), cmdDong is clicked so that Form.HienThi
        ' can return.
        AddHandler Form.Shown, Sub() Form.BeginInvoke(Sub()
                                                          Try
                                                              Steps()
                                                          Catch ex As Exception
                                                              Loi = ex
                                                          End Try
                                                          If Form.Visible Then Nut(Form, "cmdDong").PerformClick()
                                                      End Sub)
        Form.DuongDan = App
        ' FormChu gets a fresh form titled "Dự toán"; the assertion after the run checks that
        ' HienThi leaves that title as it was.
        Form.FormChu = New Form With {.Text = "Dự toán"}
        Try
            ' PressWhenShown presses OK on the "Cảnh báo !" dialog if it appears during the call.
            ' The call's result goes into HienThi, the function's own return variable.
            PressWhenShown("Cảnh báo !", "OK", Sub() HienThi = Form.HienThi())
        Finally
            WebRequest.DefaultWebProxy = ProxyCu
            MayChu.Stop()
        End Try
        ' ExceptionDispatchInfo rethrows the stored exception with its original stack trace, so a
        ' failed assertion inside Steps shows where it failed.
        If Loi IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(Loi).Throw()
        Assert.Equal("Dự toán", Form.FormChu.Text)
    End Function

    Private Shared Function Nut(ByVal F As Form, ByVal Ten As String) As Object
        ' Find with True also searches nested containers; indexing (0) throws when no control has
        ' that name. The Object return lets callers use late-bound members such as Checked and
        ' PerformClick.
        Return F.Controls.Find(Ten, True)(0)
    End Function

    Private Shared Sub Chon(ByVal F As Form, ByVal Danh As String, ByVal Ten As String)
        Dim Lst As CheckedListBox = Nut(F, Danh)
        ' If Ten is not in the list, IndexOf gives -1 and SetItemChecked throws.
        Lst.SetItemChecked(Lst.Items.IndexOf(Ten), True)
    End Sub

    Private Shared Function TenVT(ByVal F As Form) As String()
        Dim Sheet As SheetView = CType(Nut(F, "grdBaoGia"), FpSpread).ActiveSheet
        ' Column 1 of each row of the grid's active sheet, read top to bottom as text.
        Return Enumerable.Range(0, Sheet.RowCount).Select(Function(i) Sheet.Cells(i, 1).Text).ToArray()
    End Function

    ''' <summary>The example's job: the downloaded quotes, a material filter, "Chọn" returns the active row.</summary>
    <Fact>
    Sub HienThi_DownloadsQuotes_FiltersByMaterial_ChonReturnsRow()
        Dim F As New frmBaoGia
        Dim KQ = HienThi(F, Sub()
                                Assert.Equal(7, TenVT(F).Length)
                                Nut(F, "optVL").Checked = True
                                ' With the material option set, the name list holds 4 entries,
                                ' while the grid still held all 7 quotes.
                                Assert.Equal(4, CType(Nut(F, "lstTenVT"), CheckedListBox).Items.Count)
                                Chon(F, "lstTenVT", "Xi măng PCB40")
                                Nut(F, "cmdCapNhat").PerformClick()
                                ' The cement has two quotes, so the name filter leaves two rows.
                                Assert.Equal({"Xi măng PCB40", "Xi măng PCB40"}, TenVT(F))
                                ' The second of the two cement rows becomes active, and cmdChon
                                ' returns that row.
                                CType(Nut(F, "grdBaoGia"), FpSpread).ActiveSheet.SetActiveCell(1, 1)
                                Nut(F, "cmdChon").PerformClick()
                            End Sub)
        Assert.Equal(0, KQ)
        Assert.Equal("OK", F.Tag)
        Assert.Equal("V0001", F.VatTuChon.MaSo)
        Assert.Equal("Xi măng PCB40", F.VatTuChon.Ten)
        Assert.Equal("tấn", F.VatTuChon.DonVi)
        Assert.Equal(1580000.0, F.VatTuChon.DonGia)
        F.Destructor()
    End Sub

    ''' <summary>Machines only; names, suppliers and provinces each join their checked items with Or, the groups with And.</summary>
    <Fact>
    Sub CapNhat_FiltersByKindNamesSuppliersAndProvinces()
        Dim F As New frmBaoGia
        HienThi(F, Sub()
                       Nut(F, "optMay").Checked = True
                       Nut(F, "cmdCapNhat").PerformClick()
                       Assert.Equal({"Máy trộn bê tông 250l", "Máy đào 1,25m3"}, TenVT(F))
                       Chon(F, "lstNhaSX", "Công ty Vật tư Xây dựng Hà Nội")
                       Nut(F, "cmdCapNhat").PerformClick()
                       Assert.Equal({"Máy trộn bê tông 250l"}, TenVT(F))
                       Nut(F, "optVL").Checked = True
                       Chon(F, "lstTenVT", "Cát vàng")
                       Chon(F, "lstTenVT", "Thép tròn D10")
                       Chon(F, "lstTenVT", "Xi măng PCB40")
                       Chon(F, "lstNhaSX", "Công ty Máy Xây dựng Phương Nam")
                       Chon(F, "lstTinh", "Hà Nội")
                       Chon(F, "lstTinh", "Hồ Chí Minh")
                       Nut(F, "cmdCapNhat").PerformClick()
                       Assert.Equal({"Cát vàng", "Thép tròn D10", "Xi măng PCB40"}, TenVT(F))
                       Assert.Contains("Công ty Máy Xây dựng Phương Nam", Nut(F, "rtThongTin").Text)
                       Assert.Contains("Tại tỉnh : Hồ Chí Minh", Nut(F, "rtThongTin").Text)
                   End Sub)
        ' The form was closed through cmdDong, not Chọn, so Tag stays unset.
        Assert.Null(F.Tag)
        F.Destructor()
    End Sub

    ''' <summary>The server has no quote file: the warning, the download's error number, no form and no old file left.</summary>
    <Fact>
    Sub HienThi_DownloadError_ReturnsErrorNumber()
        Dim F As New frmBaoGia
        Dim Hien As Boolean = False
        Dim KQ = HienThi(F, Sub() Hien = True, "/nonexistent/BaoGia.mdb")
        Assert.NotEqual(0, KQ)
        Assert.NotEqual(9999, KQ)
        ' Hien stays False because the form is never shown when the download fails.
        Assert.False(Hien)
        Assert.False(IO.File.Exists(F.DuongDan & "/Templates/BaoGia.vtu"))
        F.Destructor()
    End Sub
End Class
