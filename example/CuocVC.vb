Imports System.Data.SqlClient
Imports CuocVC
Imports FarPoint.Win.Spread

''' <summary>
''' 009_CuocVC: Host GiaNL APPFOLDER [PORT] — opens the SqlConnection to the SQL Server stand-in on 127.0.0.1 (port
''' 11433 unless given), hands it to the fuel and electricity price picker and prints the prices it returns;
''' Host MoIE — opens the browser window (the Internet Explorer stand-in) and prints MoIE's result.
''' </summary>
Module CuocVCJobs
    Sub GiaNL(ByVal args As String())
        Dim Cong As String = If(args.Length > 1, args(1), "11433")
        Dim Cn As New SqlConnection("Data Source=127.0.0.1," & Cong & ";Initial Catalog=CuocVC;User ID=sa;Password=sa")
        Cn.Open()
        Dim Frm As New frmGiaNL With {.DuongDan = args(0)}
        Frm.NapDuLieu(Cn)
        Console.WriteLine("DialogResult: " & Frm.ShowDialog().ToString())
        Console.WriteLine("GiaDiezel " & Frm.GiaDiezel & ", GiaMazut " & Frm.GiaMazut & ", GiaDien " & Frm.GiaDien & ", GiaXang " & Frm.GiaXang)
        Frm.Destructor()
        Cn.Close()
    End Sub

    Sub MoIE(ByVal args As String())
        Console.WriteLine("MoIE: " & cIE.MoIE())
        ' The browser window stays until it is closed.
        Do While Application.OpenForms.Count > 0
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Loop
    End Sub

    ''' <summary>The connection to the SQL Server stand-in on 127.0.0.1,11433 (CuocBo: the copy button's XPath, driver versions).</summary>
    Private Function KetNoiMacDinh() As SqlConnection
        KetNoiMacDinh = New SqlConnection("Data Source=127.0.0.1,11433;Initial Catalog=CuocVC;User ID=sa;Password=sa")
        KetNoiMacDinh.Open()
    End Function

    ''' <summary>Host DichBo TEXT… — each text through the translator page in the browser (cCuocBo), printed with its result.</summary>
    Sub DichBo(ByVal args As String())
        Dim Cn As SqlConnection = KetNoiMacDinh()
        Dim Bo As New cCuocBo(True)
        Bo.DoiPhuongTienVC("vi", "en", False)
        Console.WriteLine("ThuDichChuyen: " & Bo.ThuDichChuyen() & " " & Bo.NoiDungVC)
        Bo.XacDinhNguonVC(Cn)
        For Each Text As String In args
            Console.WriteLine("VanChuyenBo: " & Text & " -> " & Bo.VanChuyenBo(Text))
        Next
        Bo.DoiPhuongTienVC("en", "vi", True)
        Console.WriteLine("VanChuyenBo (en -> vi): Hello -> " & Bo.VanChuyenBo("Hello"))
        Bo.Destructor()
        Cn.Close()
    End Sub

    ''' <summary>
    ''' Host TaiLen — the browser on the bidding page, then frmTaiLen over a host sheet of seven rows (two category rows
    ''' without quantity); prints the amounts the page computed from the prices it got, and its total.
    ''' </summary>
    Sub TaiLen(ByVal args As String())
        Dim Grid As New FpSpread With {.Dock = DockStyle.Fill}
        Dim Sheet As New SheetView With {.SheetName = "Công trình", .ColumnCount = 5, .RowCount = 7}
        Grid.Sheets.Add(Sheet)
        Dim Dong As Object(,) = {{"I", "Vật liệu", "", "", ""}, {1, "Xi măng PCB40", "tấn", 12.5, 1650000},
                                 {2, "Thép tròn D10", "kg", 850, "15234,6"}, {3, "Cát vàng", "m3", 30, 420000},
                                 {"II", "Máy thi công", "", "", ""}, {4, "Máy đào 1,25m3", "ca", 4, 3250000},
                                 {5, "Máy trộn bê tông 250l", "ca", 6, Nothing}}
        For r As Integer = 0 To 6
            For c As Integer = 0 To 4
                Sheet.Cells(r, c).Value = Dong(r, c)
            Next
        Next
        Sheet.Cells(6, 4).Formula = "E6*0.0877"
        Dim Host As New Form With {.Text = "Dự toán - Công trình", .Size = New Drawing.Size(560, 300)}
        Host.Controls.Add(Grid)
        Host.Show()
        Dim Oto As New cCuocOto
        Dim PhuongTien As Object = Nothing
        Console.WriteLine("ThuDichChuyen: " & Oto.ThuDichChuyen(PhuongTien) & " " & Oto.NoiDungVC)
        Oto.VanChuyenOto(Sheet, 0, 6, 3, 4)
        Console.WriteLine("Trang web: " & String.Join(", ", DocTrangDauThau(PhuongTien)))
        CType(PhuongTien, Selenium.WebDriver).Quit()
        Host.Close()
    End Sub

    ''' <summary>The amounts of the bidding page's five rows (page by page, through its pager) and the total.</summary>
    Function DocTrangDauThau(ByVal PhuongTien As Selenium.WebDriver) As String()
        Dim Trang As Selenium.SelectElement = PhuongTien.FindElementByXPath("//select[@id='trang']").AsSelect()
        Dim Doc As New List(Of String)
        For i As Integer = 1 To 5
            Trang.SelectByIndex(If(i > 3, 1, 0))
            Doc.Add(PhuongTien.FindElementByXPath("//td[@id='tt" & i & "']").Text())
        Next
        Doc.Add(PhuongTien.FindElementByXPath("//td[@id='tong']").Text())
        Trang.SelectByIndex(0)
        Return Doc.ToArray()
    End Function

    ''' <summary>Host KiemTraTaiCuocVC APPFOLDER ADDRESS — the driver update (downloads from ADDRESS/Setup) and its result.</summary>
    Sub KiemTraTaiCuocVC(ByVal args As String())
        Dim Cn As SqlConnection = KetNoiMacDinh()
        Dim Bo As New cCuocBo(False)
        Bo.DoiPhuongTienVC("vi", "en", False)
        Bo.KiemTraTaiCuocVC(Cn, args(0), args(1))
        Console.WriteLine("DaTaiVe: " & Bo.DaTaiVe & ", CuLy: " & Bo.CuLy & ", NoiDungVC: " & Bo.NoiDungVC & ", Cn: " & If(Cn Is Nothing, "Nothing", "open"))
        Dim Driver As String = IO.Path.Combine(args(0), "ChromeDriver.exe")
        If IO.File.Exists(Driver) Then Console.WriteLine("ChromeDriver.exe: " & New IO.FileInfo(Driver).Length & " bytes")
    End Sub

    ''' <summary>
    ''' Host TaiExcel FILE — the browser on the bidding page, then frmTaiExcel over the workbook FILE (MoTepExcel); the
    ''' quantity and price columns and the rows are chosen on the form; prints the page's amounts and total.
    ''' </summary>
    Sub TaiExcel(ByVal args As String())
        Dim Oto As New cCuocOto
        Dim PhuongTien As Object = Nothing
        Console.WriteLine("ThuDichChuyen: " & Oto.ThuDichChuyen(PhuongTien) & " " & Oto.NoiDungVC)
        Oto.VanChuyenOtoExcel(IO.Path.GetDirectoryName(args(0)), args(0))
        Console.WriteLine("Trang web: " & String.Join(", ", DocTrangDauThau(PhuongTien)))
        CType(PhuongTien, Selenium.WebDriver).Quit()
    End Sub
End Module
