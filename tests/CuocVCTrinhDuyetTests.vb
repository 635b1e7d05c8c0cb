Imports System.Data.SqlClient
Imports FarPoint.Win.Spread
Imports CuocVC

''' <summary>009's browser jobs through the Selenium stand-in: chromium on the stand-in pages, the SQL Server stand-in.</summary>
Public Class CuocVCTrinhDuyetTests
    Implements IDisposable

    Private ReadOnly App As String = JetFiles.App()
    Private ReadOnly MayChu As New SqlServer.TdsServer(App & "/SqlServer/CuocVC.mdb", 0)
    Private ReadOnly Web As Net.Sockets.TcpListener
    Private ReadOnly DiaChi As String
    Private Cn As SqlConnection

    ''' <summary>Both stand-in servers on free ports; the browser's host names mapped to the pages' port.</summary>
    Public Sub New()
        MayChu.Start()
        Cn = New SqlConnection("Data Source=127.0.0.1," & MayChu.Port & ";User ID=sa;Password=sa;Pooling=false")
        Cn.Open()
        Web = WebSites.WebSites.BatDau(0)
        Dim Cong As Integer = CType(Web.LocalEndpoint, Net.IPEndPoint).Port
        DiaChi = "http://127.0.0.1:" & Cong
        Selenium.WebDriver.HostResolverRules = "MAP translate.google.com 127.0.0.1:" & Cong & ", MAP muasamcong.mpi.gov.vn 127.0.0.1:" & Cong
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Cn IsNot Nothing Then Cn.Close()
        MayChu.Stop()
        Web.Stop()
    End Sub

    ''' <summary>The example's job: each text comes back from the translator page through the clipboard.</summary>
    <Fact>
    Sub VanChuyenBo_ReturnsThePagesResult()
        Dim Bo As New cCuocBo(False)
        Bo.DoiPhuongTienVC("vi", "en", False)
        Assert.True(Bo.ThuDichChuyen(), Bo.NoiDungVC)
        Bo.XacDinhNguonVC(Cn)
        Assert.Equal("Đơn giá vật liệu", Bo.VanChuyenBo("Đơn giá vật liệu"))
        Bo.DoiPhuongTienVC("en", "vi", True)
        Assert.Equal("Hello", Bo.VanChuyenBo("Hello"))
        Assert.Equal("", Bo.VanChuyenBo("  "))
        Bo.Destructor()
    End Sub

    ''' <summary>
    ''' The example's job: "Tải dữ liệu lên" fills the bidding page's price inputs, page by page, from the rows with a
    ''' quantity and a price (category rows, a zero price and a #DIV/0! are skipped; "15234,6" reads as 15234.6 and is
    ''' rounded; a formula's value is taken), and the page computes the amounts from them.
    ''' </summary>
    <Fact>
    Sub VanChuyenOto_FillsEachPageFromTheRowsWithQuantityAndPrice()
        Dim Sheet As New SheetView With {.ColumnCount = 5, .RowCount = 9}
        Dim Grid As New FpSpread
        Grid.Sheets.Add(Sheet)
        Dim Dong As Object(,) = {{"I", ""}, {12.5, 1650000}, {850, "15234,6"}, {5, 0}, {30, 420000}, {"II", ""}, {2, Nothing},
                                 {4, 3250000}, {6, Nothing}}
        For r As Integer = 0 To 8
            Sheet.Cells(r, 3).Value = Dong(r, 0)
            Sheet.Cells(r, 4).Value = Dong(r, 1)
        Next
        Sheet.Cells(6, 4).Formula = "1/0"
        Sheet.Cells(8, 4).Formula = "E8*0.0877"
        TaiLenVaDoc(Nothing, Sub(Oto) Oto.VanChuyenOto(Sheet, 0, 8, 3, 4))
    End Sub

    ''' <summary>The example's job from a workbook: the columns and rows chosen on frmTaiExcel, given in reverse order.</summary>
    <Fact>
    Sub VanChuyenOtoExcel_FillsThePageFromTheChosenColumnsAndRows()
        TaiLenVaDoc(Sub(F)
                        CType(F.Controls.Find("cbCotKL", True)(0), ComboBox).SelectedIndex = 3
                        CType(F.Controls.Find("cbCotTien", True)(0), ComboBox).SelectedIndex = 4
                        F.Controls.Find("txtTuDong", True)(0).Text = "8"
                        F.Controls.Find("txtDenDong", True)(0).Text = "2"
                    End Sub, Sub(Oto) Oto.VanChuyenOtoExcel(App & "/DuThau", App & "/DuThau/BangGiaDuThau.xlsx"))
    End Sub

    ''' <summary>
    ''' Opens the bidding page, runs Chay; on the shown form runs Chon, then "Tải dữ liệu lên", "Yes", "OK" and "Đóng";
    ''' then checks the amounts the page computed (quantity x price) page by page and its total.
    ''' </summary>
    Private Sub TaiLenVaDoc(ByVal Chon As Action(Of Form), ByVal Chay As Action(Of cCuocOto))
        Dim Oto As New cCuocOto
        Dim PhuongTien As Object = Nothing
        Assert.True(Oto.ThuDichChuyen(PhuongTien), Oto.NoiDungVC)
        Dim Hien As Boolean = False
        Dim KhiRanh As EventHandler = Sub()
                                          Dim F As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Name.StartsWith("frmTai") AndAlso x.Visible)
                                          If F Is Nothing OrElse Hien Then Exit Sub
                                          Hien = True
                                          F.BeginInvoke(Sub()
                                                            If Chon IsNot Nothing Then Chon(F)
                                                            PressWhenShown("Xác nhận?", "Yes", Sub() PressWhenShown("Thông báo !", "OK", Sub() FindButton(F, "Tải dữ liệu lên").PerformClick()))
                                                            FindButton(F, "Đóng").PerformClick()
                                                        End Sub)
                                      End Sub
        AddHandler Application.Idle, KhiRanh
        Chay(Oto)
        RemoveHandler Application.Idle, KhiRanh
        Dim Trinh As Selenium.WebDriver = PhuongTien
        Dim Trang As Selenium.SelectElement = Trinh.FindElementByXPath("//select[@id='trang']").AsSelect()
        Dim ThanhTien As New List(Of String)
        For i As Integer = 1 To 5
            Trang.SelectByIndex(If(i > 3, 1, 0))
            ThanhTien.Add(Trinh.FindElementByXPath("//td[@id='tt" & i & "']").Text())
        Next
        Assert.Equal({"20625000", "12949750", "12600000", "13000000", "1710150"}, ThanhTien)
        Assert.Equal("60884900", Trinh.FindElementByXPath("//td[@id='tong']").Text())
        Trinh.Quit()
    End Sub

    ''' <summary>The example's job: no earlier failure, so the driver from the vendor's server is unzipped beside the program and the browser tried.</summary>
    <Fact>
    Sub KiemTraTaiCuocVC_DownloadsTheDriverFromTheVendor()
        Dim Bo As New cCuocBo(False)
        Bo.DoiPhuongTienVC("vi", "en", False)
        Bo.KiemTraTaiCuocVC(Cn, App, DiaChi)
        Assert.Equal(0, Bo.CuLy)
        Assert.True(Bo.DaTaiVe)
        Assert.Null(Cn)
        Assert.Equal(IO.File.ReadAllBytes("/usr/bin/chromedriver").Length, IO.File.ReadAllBytes(App & "/ChromeDriver.exe").Length)
        Assert.False(IO.Directory.Exists(App & "/TempDrv"))
    End Sub

    ''' <summary>After a start that failed with a driver newer than the server's version, nothing is downloaded; the last phase needs WGet.zip, which the vendor lacks.</summary>
    <Fact>
    Sub KiemTraTaiCuocVC_NewerDriverThanTheServers_DownloadsNothing()
        Dim Bo As New cCuocBo(False)
        Bo.DoiPhuongTienVC("vi", "en", False)
        Bo.NoiDungVC = "session not created (Driver info: chromedriver=121.0.6167.85 (a1b2),platform=Windows NT 10.0 x86_64)"
        Bo.KiemTraTaiCuocVC(Cn, App, DiaChi)
        Assert.NotEqual(0, Bo.CuLy)
        Assert.False(Bo.DaTaiVe)
        Assert.False(IO.File.Exists(App & "/ChromeDriver.exe"))
    End Sub
End Class
