Imports DtEngine
Imports G8LenCao

''' <summary>
''' 002_G8LenCao: Host PhanTichVatTu | ThongKeLenCao | VatLieuNgang — builds the sample project and workbook
''' (DuAnMau), runs one report into the report sheet, prints a few cells and shows the workbook.
''' </summary>
Module G8LenCaoJobs
    ''' <summary>
    ''' Each report job builds its own project and workbook, fills Spread.Sheets(1) and prints that
    ''' sheet down to the total row of the last category. Then it shows the window.
    ''' </summary>
    Sub PhanTichVatTu(ByVal args As String())
        Dim CongTrinh As cCongTrinh = DuAnMau.TaoCongTrinh()
        Dim Spread = DuAnMau.TaoBangTinh(CongTrinh, "Tổng hợp vật tư")
        ' CotKhoiLuong is given as a column letter, here E.
        Dim Job As New MaterialAnalysis With {.shTongHopVL = Spread.Sheets(1), .CongTrinh = CongTrinh, .TenCongTrinh = DuAnMau.TenCongTrinh, .CotKhoiLuong = "E"c}
        Console.WriteLine("PhanTichVatTuTheoVatLieu: " & Job.PhanTichVatTuTheoVatLieu())
        ' CotCuoi is the index of the last column to print, so 10 prints columns 0 to 10. The
        ' other jobs stop at columns 4 and 9.
        InBang(Spread.Sheets(1), Job.DongKTHMuc(CongTrinh.TongHangMuc), 10)
        DuAnMau.HienThi(Spread, "Host PhanTichVatTu")
    End Sub

    Sub ThongKeLenCao(ByVal args As String())
        Dim CongTrinh As cCongTrinh = DuAnMau.TaoCongTrinh()
        Dim Spread = DuAnMau.TaoBangTinh(CongTrinh, "Vật liệu lên cao")
        ' LamTronKhoiLuong is set to 3 for this job. The other two jobs leave it unset.
        Dim Job As New cThongKeVatTu With {.shtThep = Spread.Sheets(1), .CongTrinh = CongTrinh, .TenCongTrinh = DuAnMau.TenCongTrinh, .LamTronKhoiLuong = 3}
        Console.WriteLine("ThongKeVatLieuCongTrinh: " & Job.ThongKeVatLieuCongTrinh())
        InBang(Spread.Sheets(1), Job.DongKTHMuc(CongTrinh.TongHangMuc), 4)
        DuAnMau.HienThi(Spread, "Host ThongKeLenCao")
    End Sub

    Sub VatLieuNgang(ByVal args As String())
        Dim CongTrinh As cCongTrinh = DuAnMau.TaoCongTrinh()
        Dim Spread = DuAnMau.TaoBangTinh(CongTrinh, "Vật liệu ngang")
        ' The material columns are given as letters, code in B to quantity in E. MaxColVatLieu is
        ' 3.
        Dim Job As New cThongKeVatLieuNgang With {.shVatLieuNgang = Spread.Sheets(1), .CongTrinh = CongTrinh, .TenCongTrinh = DuAnMau.TenCongTrinh,
            .CotMaDonGia = "B"c, .CotTenCongTac = "C"c, .CotDonVi = "D"c, .CotKhoiLuong = "E"c, .MaxColVatLieu = 3}
        Console.WriteLine("ThongKeVatLieuNgang: " & Job.ThongKeVatLieuNgang())
        InBang(Spread.Sheets(1), Job.DongKTHMuc(CongTrinh.TongHangMuc), 9)
        ' Lists the categories in HangMucs order, indices 0 to TongHangMuc. A selected index
        ' therefore matches the category index that NhayHangMuc receives.
        Dim Chon As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
        For i As Integer = 0 To CongTrinh.TongHangMuc
            Chon.Items.Add(CongTrinh.HangMucs(i).Ten)
        Next
        ' The lambda captures Job and Spread, so each selection jumps within this same report for
        ' as long as the window is open.
        AddHandler Chon.SelectedIndexChanged, Sub() Job.NhayHangMuc(Chon.SelectedIndex, Spread)
        DuAnMau.HienThi(Spread, "Host VatLieuNgang", Chon)
    End Sub

    ''' <summary>Prints the report's rows down to the last category's total row, columns 0 to CotCuoi.</summary>
    Sub InBang(ByVal Sheet As FarPoint.Win.Spread.SheetView, ByVal DongCuoi As Integer, ByVal CotCuoi As Integer)
        ' Both bounds are inclusive. Range(0, CotCuoi + 1) yields CotCuoi + 1 indices, so CotCuoi
        ' 4 prints columns 0 to 4 as five texts joined by " | ".
        For r As Integer = 0 To DongCuoi
            Console.WriteLine(String.Join(" | ", Enumerable.Range(0, CotCuoi + 1).Select(Function(c) Sheet.Cells(r, c).Text)))
        Next
    End Sub
End Module
