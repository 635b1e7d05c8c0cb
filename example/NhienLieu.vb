Imports System.Drawing
Imports DtEngine
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports cNhienLieu = NhienLieu.cNhienLieu
Imports cDataProcess = NhienLieu.cDataProcess

''' <summary>
''' 007_NhienLieu: Host BuGiaNhienLieu | HienAnCot | TuyChonKhac | GiaNhienLieu | PhuCap | LuongCongBo APPFOLDER —
''' the host's part: a project of two categories whose tasks use machines and their fuels, a workbook with the sheets
''' the class reads ('Công trình', 'Tiên lượng' quantities, 'Giá tháng' machine and fuel prices, 'Hao phí vật tư'
''' norms) and the sheet it writes, the option check boxes and combos, and a window with a button per call.
''' </summary>
Module NhienLieuJobs
    ''' <summary>
    ''' Fuel price database path, relative to the app folder. It is joined by plain string
    ''' concatenation to args(0) or NL.DuongDan, which is why it starts with a backslash.
    ''' </summary>
    Public Const TepGiaNL As String = "\DonGia\HaNoi\GiaNhienLieu.mdb"
    ''' <summary>
    ''' GhiGiaNL indexes these coefficients by fuel code minus one, so fuel codes 1, 2 and 3 take
    ''' the three entries in order. A fuel code above 3 would throw IndexOutOfRangeException.
    ''' </summary>
    Private ReadOnly HeSoNLPhu As Double() = {1.03, 1.05, 1.07}
    ''' <summary>
    ''' These are the first 0-based rows on 'Giá tháng' for the fuel price block and the fuel
    ''' coefficient block. A coefficient row is its price row plus 4; for example, Diesel (code 2)
    ''' has its price on row 11 and its coefficient on row 15. Machine rows are written from row 0,
    ''' so more than ten distinct machine codes would overwrite the price rows.
    ''' </summary>
    Private Const DongGiaNL As Integer = 10, DongHeSoNL As Integer = 14

    ''' <summary>The class as the host sets it up: project, workbook (sheet 4 is the one written) and controls.</summary>
    Function TaoNhienLieu(ByVal App As String) As cNhienLieu
        ' The column letters B to E match the columns 1 to 4 where CongTac writes the code, name,
        ' unit and quantity on 'Tiên lượng'. Column E is also where the norms are written on 'Hao
        ' phí vật tư' and where the coefficients are written on 'Giá tháng'. MaMayKhac is the same
        ' code that May gives a "%" unit.
        Dim NL As New cNhienLieu With {.DuongDan = App, .TenThuMuc = "HaNoi", .TongLuatNCTrungUong = 5, .MaMayKhac = "M999",
            .TenBangNhienLieu = "BẢNG TÍNH BÙ GIÁ NHIÊN LIỆU VÀ LƯƠNG THỢ LÁI MÁY", .GiaiDoanTinh = cNhienLieu.eGiaiDoanTinh.DuToan,
            .shTienLuongName = "Tiên lượng", .shGiaThangName = "Giá tháng", .shHPVTName = "Hao phí vật tư",
            .TenCotMaCT = "B"c, .TenCotTenCT = "C"c, .TenCotDonViCT = "D"c, .TenCotKLCT = "E"c, .CotDmMayText = "E", .CotHsGiaThangText = "E"}
        NL.CongTrinh = New cCongTrinh
        With NL.CongTrinh.CSDL
            .TenThuMuc = "HaNoi" : .TenBangDonGia = "DG_HaNoi_2020"
            ' May and GhiGiaNL look up fuels by code minus one, so the fuels are added in code
            ' order 1, 2, 3.
            .ThemNhienLieu(New cNhienLieuClass With {.MaSo = 1, .Ten = "Xăng", .DonVi = "lít", .DonGiaGoc = 20000, .DonGiaHT = 22500})
            .ThemNhienLieu(New cNhienLieuClass With {.MaSo = 2, .Ten = "Diesel", .DonVi = "lít", .DonGiaGoc = 18000, .DonGiaHT = 20500})
            .ThemNhienLieu(New cNhienLieuClass With {.MaSo = 3, .Ten = "Điện", .DonVi = "kWh", .DonGiaGoc = 1800, .DonGiaHT = 2100})
        End With
        Dim Spread As New FpSpread
        Dim Ten As String() = {"Công trình", "Tiên lượng", "Giá tháng", "Hao phí vật tư", "Bù nhiên liệu"}
        ' The sheet order is fixed: GhiGiaNL uses Sheets(2), the written sheet is Sheets(4), and
        ' HienThi activates index 4. Each sheet has 30 rows, and every norm, machine and fuel row
        ' written below has to fit within them.
        Spread.Sheets.AddRange(Ten.Select(Function(t) New SheetView With {.SheetName = t, .RowCount = 30, .ColumnCount = 40}).ToArray())
        NL.Grd = Spread
        NL.shPTVT = Spread.Sheets(4)
        Spread.Sheets(0).Cells(0, 37).Value = "(đồng)"
        Dim TL As SheetView = Spread.Sheets(1), GT As SheetView = Spread.Sheets(2), HP As SheetView = Spread.Sheets(3)
        TL.Cells(1, 0).Value = "Nhà kho số 2"
        ' BD is the category's heading row on 'Tiên lượng', and the loop below writes the name
        ' into column C there. Móng heads row 2 with its tasks on rows 3 and 4; Thân heads row 6
        ' with its task on row 7.
        Dim Mong As New cHangMuc With {.Ten = "Móng", .STT = 0, .BD = 2}
        ' The excavator uses fuel code 2 (Diesel) at 83 per shift. The M999 norm has no fuel
        ' pairs, so it gets no fuels and takes the "%" unit.
        Mong.ThemCongTac(CongTac(TL, 3, "AB.25112", "Đào móng bằng máy đào 1,25m3, đất cấp II", "100m3", 2.5,
                                 May(NL.CongTrinh.CSDL, "M101", "Máy đào một gầu 1,25m3", 0.35, 2500000, 2, 83), May(NL.CongTrinh.CSDL, "M999", "Máy khác", 2, 0)))
        Mong.ThemCongTac(CongTac(TL, 4, "AF.11213", "Bê tông móng đá 1x2 M200", "m3", 12, May(NL.CongTrinh.CSDL, "M201", "Máy trộn bê tông 250 lít", 0.095, 300000, 3, 10.8)))
        Dim Than As New cHangMuc With {.Ten = "Thân", .STT = 1, .BD = 6}
        ' The concrete pump's pairs (2, 45), (1, 5) and (3, 12) give it Diesel 45, Xăng 5 and Điện
        ' 12 per shift.
        Than.ThemCongTac(CongTac(TL, 7, "AF.22114", "Bê tông cột đá 1x2 M250", "m3", 5, May(NL.CongTrinh.CSDL, "M201", "Máy trộn bê tông 250 lít", 0.095, 300000, 3, 10.8),
                                 May(NL.CongTrinh.CSDL, "M301", "Máy bơm bê tông 50m3/h", 0.033, 3000000, 2, 45, 1, 5, 3, 12)))
        For Each HM As cHangMuc In {Mong, Than}
            TL.Cells(HM.BD, 2).Value = HM.Ten
            NL.CongTrinh.ThemHangMuc(HM)
        Next
        ' Norm rows on 'Hao phí vật tư' (one per task and machine), machine rows on 'Giá tháng' (one per machine code).
        Dim DongHP As Integer = 0, Ma As New List(Of String)
        ' The loops run from 0 to the last index inclusive, because TongHaoPhiMay returns Count -
        ' 1. For these tasks the norm rows come out as M101 0, M999 1, M201 2, M201 3 and M301 4.
        For Each HM As cHangMuc In {Mong, Than}
            For c As Integer = 0 To HM.TongCongTac
                For m As Integer = 0 To HM.CongTacs(c).TongHaoPhiMay
                    Dim H As cHaoPhiDinhMuc = HM.CongTacs(c).HaoPhiMays(m)
                    H.DongDinhMuc = DongHP
                    HP.Cells(DongHP, 0).Value = HM.CongTacs(c).MaDonGia : HP.Cells(DongHP, 1).Value = H.MaSo
                    HP.Cells(DongHP, 2).Value = H.TenVatTu : HP.Cells(DongHP, 3).Value = H.DonVi : HP.Cells(DongHP, 4).Value = H.KhoiLuong
                    DongHP += 1
                    ' Each machine code gets one 'Giá tháng' row, in order of first appearance:
                    ' M101 0, M999 1, M201 2, M301 3. Column E gets 1, the column named by
                    ' CotHsGiaThangText.
                    If Not Ma.Contains(H.MaSo) Then
                        Ma.Add(H.MaSo)
                        GT.Cells(Ma.Count - 1, 0).Value = H.MaSo : GT.Cells(Ma.Count - 1, 1).Value = H.TenVatTu
                        GT.Cells(Ma.Count - 1, 2).Value = H.DonVi : GT.Cells(Ma.Count - 1, 3).Value = H.DgGoc : GT.Cells(Ma.Count - 1, 4).Value = 1
                    End If
                    ' DongTB points at the machine's shared price row. The second M201 norm (Thân)
                    ' therefore gets 2, the same row as the first.
                    H.DongTB = Ma.IndexOf(H.MaSo)
                Next
            Next
        Next
        ' The fuels' input rows on 'Giá tháng': names and current prices, then the auxiliary fuel coefficients.
        NL.TongNhienLieuHM = 0
        ' TongNhienLieuHM 0 goes with this one-element array. TenSheetDauVao is the sheet name
        ' quoted and followed by "!", as a cell reference needs. CotTenNL B and CotGiaTri D are
        ' the columns GhiGiaNL fills (1 and 3). TongLoaiNL 2 goes with the three-entry row arrays.
        NL.NhienLieuHM = {New cNhienLieu.KieuNhienLieuHM With {.TenSheetDauVao = "'Giá tháng'!", .CotTenNL = "B"c, .CotGiaTri = "D"c,
            .TongLoaiNL = 2, .DongGiaNL = {DongGiaNL, DongGiaNL + 1, DongGiaNL + 2}, .DongHeSoNL = {DongHeSoNL, DongHeSoNL + 1, DongHeSoNL + 2}}}
        ' This must come after NhienLieuHM is set, because GhiGiaNL reads its price rows from
        ' NhienLieuHM(0). No category has fuels yet, so the project database's fuels are written.
        GhiGiaNL(NL)

        NL.FontTenBang = New Font("Arial", 14, FontStyle.Bold) : NL.FontTenCongTrinh = New Font("Arial", 11, FontStyle.Bold)
        NL.FontTenHangMuc = NL.FontTenCongTrinh : NL.FontTieuDeBang = New Font("Arial", 9, FontStyle.Bold)
        NL.FontNoiDung = New Font("Arial", 9) : NL.FontTongCong = NL.FontTieuDeBang : NL.MauTongCong = Color.Blue
        NL.GeneralCellType = New GeneralCellType : NL.TextCellType = New TextCellType With {.WordWrap = True}
        NL.PcCellType = New PercentCellType With {.DecimalPlaces = 2}
        ' Each call builds a new NumberCellType, so every format is its own object. The decimal
        ' places are 4 for norms, 3 and 2 for quantities, 0 for money and 5 for coefficients.
        Dim So = Function(n As Integer) New NumberCellType With {.DecimalPlaces = n, .ShowSeparator = True, .FixedPoint = False}
        NL.NcHPDM = So(4) : NL.NcKL = So(3) : NL.NcTKL = So(2) : NL.NcGia = So(0) : NL.NcTien = So(0) : NL.NcTongTien = So(0) : NL.NcHeSo = So(5)

        Dim Chk = Function(Text As String, Checked As Boolean) New CheckBox With {.Text = Text, .Checked = Checked, .AutoSize = True}
        NL.chkBuNLPhu = Chk("Bù NL phụ", False) : NL.chkBuPhanTramLuong = Chk("Bù % lương", False)
        NL.chkTinhLuongGoc = Chk("Tính lương gốc", True) : NL.chkHienCongTac = Chk("Hiện công tác", True)
        NL.chkBuNLVaoKmay = Chk("NL vào K máy", True) : NL.chkBuLuongVaoKmay = Chk("Lương vào K máy", True)
        NL.chkBuNLVaoBu1Ca = Chk("NL vào bù 1 ca", True) : NL.chkBuLuongVaoBu1Ca = Chk("Lương vào bù 1 ca", True)
        Dim Luong As String() = {"Thông tư 17/2019/TT-BLĐTBXH", "Quyết định 129/2021/QĐ-BTTTT", "Nghị định 205/2004/NĐ-CP",
                                 "Thông tư 01/2015/TT-BXD", "Thông tư 05/2016/TT-BXD", "Thông tư 15/2019/TT-BXD"}
        ' cbLuongGoc and cbLuongHT both start on the fifth entry. The region combos get no items
        ' and start with no selection.
        NL.cbLuongGoc = Cb(4, Luong) : NL.cbLuongHT = Cb(4, Luong) : NL.cbVungGoc = Cb(-1) : NL.cbVungHT = Cb(-1)
        NL.cbTinhMayTheo = Cb(1, "Thông tư 06/2010/TT-BXD", "Định mức 1134/2015/QĐ-BXD", "Thông tư 11/2019 & 02/2020/TT-BXD",
                              "Thông tư 13/2021/TT-BXD", "Thông tư 01/2025/TT-BXD", "Thông tư 37/2026/TT-BXD")
        ' Index -1 leaves the column mode unselected until the HienAnCot job or the user picks one
        ' of the six modes.
        NL.cbHienBangNL = Cb(-1, "Không", "Đầy đủ", "Giá gốc tổng số", "Giá gốc tự chỉnh", "Giá gốc lấy từ phụ lục", "Hiện tất cả")
        Return NL
    End Function

    ''' <summary>A machine norm of a task; its fuels are pairs of fuel code and norm per shift.</summary>
    Private Function May(ByVal CSDL As cCSDL, ByVal Ma As String, ByVal TenMay As String, ByVal DinhMuc As Double, ByVal DgGoc As Double,
                         ByVal ParamArray DsNL As Double()) As cHaoPhiDinhMuc
        ' Only the code "M999" gets the "%" unit; every other machine's norm is counted in shifts
        ' ("ca").
        May = New cHaoPhiDinhMuc With {.MaSo = Ma, .MaChuan = Ma, .TenVatTu = TenMay, .DonVi = If(Ma = "M999", "%", "ca"), .KhoiLuong = DinhMuc, .DgGoc = DgGoc}
        ' The fuel arguments are read two at a time as a fuel code and its norm per shift. An
        ' empty list adds no fuels. An odd count throws on DsNL(i + 1).
        For i As Integer = 0 To DsNL.Length - 1 Step 2
            ' The code arrives as a Double and is converted to the index code minus one, so 2
            ' reads NhienLieus(1), which is Diesel. Only the code, name and unit are copied from
            ' the database fuel, not its prices.
            Dim Goc As DtEngine.cNhienLieu = CSDL.NhienLieus(DsNL(i) - 1)
            May.May.ThemNhienLieu(New cNhienLieuClass With {.MaSo = Goc.MaSo, .Ten = Goc.Ten, .DonVi = Goc.DonVi, .DinhMuc = DsNL(i + 1)})
        Next
    End Function

    ''' <summary>
    ''' DropDown style lets the user type text as well as pick an item. Index -1 selects nothing,
    ''' and any index past the items throws.
    ''' </summary>
    Private Function Cb(ByVal Index As Integer, ByVal ParamArray Items As String()) As ComboBox
        Cb = New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDown, .Width = 170}
        Cb.Items.AddRange(Items)
        Cb.SelectedIndex = Index
    End Function

    Private Function CongTac(ByVal TL As SheetView, ByVal Dong As Integer, ByVal Ma As String, ByVal Ten As String, ByVal DonVi As String,
                             ByVal KhoiLuong As Double, ByVal ParamArray Mays() As cHaoPhiDinhMuc) As cCongTac
        ' BatDau and KetThuc are both set to Dong, so every task takes exactly one row.
        CongTac = New cCongTac With {.MaDonGia = Ma, .TenCongTac = Ten, .DonVi = DonVi, .KhoiLuong = KhoiLuong, .BatDau = Dong, .KetThuc = Dong}
        TL.Cells(Dong, 1).Value = Ma : TL.Cells(Dong, 2).Value = Ten : TL.Cells(Dong, 3).Value = DonVi : TL.Cells(Dong, 4).Value = KhoiLuong
        For Each H As cHaoPhiDinhMuc In Mays
            CongTac.ThemHaoPhiMay(H)
        Next
    End Function

    ''' <summary>Writes the fuels of the first category (the project's until it has its own) into 'Giá tháng'.</summary>
    Sub GhiGiaNL(ByVal NL As cNhienLieu)
        ' The first category is used, so the project needs at least one category. TongNhienLieu
        ' below 0 means the category has no fuels, and the project database's fuels are written
        ' instead.
        Dim Co As cCoNhienLieu = NL.CongTrinh.HangMucs(0)
        If Co.TongNhienLieu < 0 Then Co = NL.CongTrinh.CSDL
        Dim GT As SheetView = NL.Grd.Sheets(2)
        For i As Integer = 0 To Co.TongNhienLieu
            ' A fuel's row comes from its code. For example, Điện (code 3) goes to row 12, and its
            ' coefficient goes four rows lower, to row 16, with HeSoNLPhu(2).
            Dim Dong As Integer = NL.NhienLieuHM(0).DongGiaNL(Co.NhienLieus(i).MaSo - 1)
            GT.Cells(Dong, 1).Value = Co.NhienLieus(i).Ten : GT.Cells(Dong, 3).Value = Co.NhienLieus(i).DonGiaHT
            GT.Cells(Dong + DongHeSoNL - DongGiaNL, 1).Value = "Hệ số NL phụ " & Co.NhienLieus(i).Ten
            GT.Cells(Dong + DongHeSoNL - DongGiaNL, 3).Value = HeSoNLPhu(Co.NhienLieus(i).MaSo - 1)
        Next
    End Sub

    ''' <summary>Prints each category's rows (titles, header and body down to its last summary row), non-empty cells only.</summary>
    Sub InBang(ByVal NL As cNhienLieu)
        Dim Sh As SheetView = NL.shPTVT
        For Dong As Integer = 0 To NL.DongCuoi
            ' Line breaks inside a cell are replaced so that each sheet row prints on one console
            ' line, as column label and text pairs.
            Dim O = Enumerable.Range(0, NL.CotCuoi + 1).Where(Function(c) Sh.Cells(Dong, c).Text <> "").Select(Function(c) Sh.Columns(c).Label & "=" & Sh.Cells(Dong, c).Text.Replace(vbCrLf, " "))
            ' Rows print 1-based, and hidden rows are marked "(ẩn)". Rows with no non-empty cell
            ' are skipped.
            If O.Any() Then Console.WriteLine((Dong + 1) & If(Sh.Rows(Dong).Visible, "", " (ẩn)") & ": " & String.Join(" | ", O))
        Next
    End Sub

    ''' <summary>The host's recalculation: the first category's fuel prices into 'Giá tháng', then the sheet.</summary>
    Sub TinhLai(ByVal NL As cNhienLieu)
        ' The fuel rows that NhienLieuHM points at are rewritten before the recalculation runs, so
        ' it sees the first category's current prices.
        GhiGiaNL(NL)
        NL.TinhBuGiaNhienLieuLuongTho()
    End Sub

    Sub InKMay(ByVal NL As cNhienLieu)
        ' HsrMayText is printed after CapNhatHeSoKMay has run.
        NL.CapNhatHeSoKMay()
        For i As Integer = 0 To NL.CongTrinh.TongHangMuc
            Console.WriteLine("K máy " & NL.CongTrinh.HangMucs(i).Ten & ": " & NL.CongTrinh.HangMucs(i).HsrMayText)
        Next
    End Sub

    Sub BuGiaNhienLieu(ByVal args As String())
        Dim NL As cNhienLieu = TaoNhienLieu(args(0))
        NL.TinhBuGiaNhienLieuLuongTho()
        Console.WriteLine("DaTinhToan: " & NL.DaTinhToan)
        InBang(NL)
        InKMay(NL)
        ' HienThi blocks in Application.Run until the window is closed, so every job ends there.
        HienThi(NL)
    End Sub

    ''' <summary>Host HienAnCot APP MODE SHOWTASKS: the column mode (cbHienBangNL 0-5) and task rows (1 shown, 0 hidden).</summary>
    Sub HienAnCot(ByVal args As String())
        Dim NL As cNhienLieu = TaoNhienLieu(args(0))
        NL.TinhBuGiaNhienLieuLuongTho()
        ' The selection and the check box are set before HienThi attaches its change handlers.
        ' That is why HienAnCot and HienAnCongTac are called explicitly right after.
        NL.cbHienBangNL.SelectedIndex = CInt(args(1))
        NL.chkHienCongTac.Checked = args(2) = "1"
        NL.HienAnCot()
        NL.HienAnCongTac()
        Console.WriteLine("Visible columns: " & String.Join(" ", Enumerable.Range(0, NL.CotCuoi + 1).Where(Function(c) NL.shPTVT.Columns(c).Visible).Select(Function(c) NL.shPTVT.Columns(c).Label)))
        ' Hidden rows are printed 1-based, in the same numbering InBang uses.
        Console.WriteLine("Hidden rows: " & String.Join(" ", Enumerable.Range(0, NL.DongCuoi + 1).Where(Function(r) Not NL.shPTVT.Rows(r).Visible).Select(Function(r) r + 1)))
        InKMay(NL)
        HienThi(NL)
    End Sub

    Sub TuyChonKhac(ByVal args As String())
        Dim NL As cNhienLieu = TaoNhienLieu(args(0))
        NL.TinhBuGiaNhienLieuLuongTho()
        Dim DaTinhLai As Boolean
        ' DaTinhLai is passed ByRef and reports whether the options dialog recalculated.
        NL.NhapTuyChonKhac(DaTinhLai)
        Console.WriteLine("DaTinhLai: " & DaTinhLai)
        Console.WriteLine("Lương gốc: " & NL.cbLuongGoc.Text & " / " & NL.cbVungGoc.Text & "; hiện tại: " & NL.cbLuongHT.Text & " / " & NL.cbVungHT.Text & "; máy: " & NL.cbTinhMayTheo.Text)
        InBang(NL)
        InKMay(NL)
        HienThi(NL)
    End Sub

    Sub GiaNhienLieu(ByVal args As String())
        Dim NL As cNhienLieu = TaoNhienLieu(args(0))
        NL.TinhBuGiaNhienLieuLuongTho()
        Dim DaSua As Boolean
        ' The database path is the app folder plus TepGiaNL. DaSua comes back ByRef and reports
        ' whether prices were changed.
        Console.WriteLine("NhapGiaNhienLieu: " & cNhienLieu.NhapGiaNhienLieu(args(0) & TepGiaNL, NL.CongTrinh, NL.GiaiDoanTinh, 0, DaSua))
        Console.WriteLine("DaSua: " & DaSua)
        For i As Integer = 0 To NL.CongTrinh.TongHangMuc
            With NL.CongTrinh.HangMucs(i)
                Console.WriteLine(.Ten & ": " & String.Join("; ", Enumerable.Range(0, .TongNhienLieu + 1).Select(Function(n) .NhienLieus(n).MaSo & " " & .NhienLieus(n).Ten & " " & .NhienLieus(n).DonGiaGoc & " / " & .NhienLieus(n).DonGiaHT)))
            End With
        Next
        For Each Bang As String In {"GiaGoc", "GiaHienTai"}
            ' Global.G8Data qualifies the type, because the cDataProcess alias imported at the top
            ' names a different type.
            Dim T As DataTable = Global.G8Data.cDataProcess.CreateMoveAbleTable(args(0) & TepGiaNL, "Select MaSo, Ten, DonGia From " & Bang & " Order By MaSo")
            Console.WriteLine(Bang & ": " & String.Join("; ", T.Rows.Cast(Of DataRow).Select(Function(r) r(0) & " " & r(1) & " " & r(2))))
        Next
        ' In a single-line If, both statements after Then run only when DaSua is True.
        If DaSua Then TinhLai(NL) : InKMay(NL)
        HienThi(NL)
    End Sub

    Sub PhuCap(ByVal args As String())
        Dim NL As cNhienLieu = TaoNhienLieu(args(0))
        Dim DaSua As Boolean
        ' The allowance rates are entered before the first calculation, so the sheet computed
        ' below already uses them.
        cNhienLieu.NhapTyLePhuCap(args(0), NL.CongTrinh, NL.GiaiDoanTinh, 0, DaSua)
        Console.WriteLine("DaSua: " & DaSua)
        For i As Integer = 0 To NL.CongTrinh.TongHangMuc
            Dim PC As DtEngine.cPhuCap = NL.CongTrinh.HangMucs(i).PhuCap
            ' Categories whose PhuCap is Nothing are skipped.
            If PC IsNot Nothing Then Console.WriteLine(NL.CongTrinh.HangMucs(i).Ten & ": " & String.Join("; ", Enumerable.Range(0, PC.TongPhuCap + 1).Select(Function(n) PC.DsPhuCaps(n).TenPhuCap & " " & PC.DsPhuCaps(n).TyLeHT & " " & PC.DsPhuCaps(n).TinhTheo.ToString)))
        Next
        ' The filter Tinh = 'HaNoi' matches the TenThuMuc set in TaoNhienLieu.
        Dim T As DataTable = Global.G8Data.cDataProcess.CreateMoveAbleTable(args(0) & "\Templates\Tinh.mdb", "Select STT, TenPhuCap, TyLe, TinhTheo From TyLePhuCap Where Tinh = 'HaNoi' Order By STT")
        Console.WriteLine("TyLePhuCap: " & String.Join("; ", T.Rows.Cast(Of DataRow).Select(Function(r) r(0) & " " & r(1) & " " & r(2) & " " & r(3))))
        NL.TinhBuGiaNhienLieuLuongTho()
        InKMay(NL)
        HienThi(NL)
    End Sub

    ''' <summary>The shared helpers the host's option window uses, printed.</summary>
    Sub LuongCongBo(ByVal args As String())
        ' DsVung starts as Nothing and is filled ByRef by DienVungLuongTinhCongBo.
        Dim TepLuong As String = args(0) & "\DonGia\HaNoi\LuongCB.mdb", DsVung As String() = Nothing
        Dim Luong As New ComboBox, Vung As New ComboBox
        cNhienLieu.DienVanBanLuongTinhCongBo(TepLuong, Luong, True, True)
        Console.WriteLine("Published wage tables: " & String.Join(", ", Luong.Items.Cast(Of String)))
        ' The first published wage table is used, so an empty list throws here.
        cNhienLieu.DienVungLuongTinhCongBo(TepLuong, Luong.Items(0), Vung, DsVung)
        Console.WriteLine("Regions: " & String.Join(", ", Vung.Items.Cast(Of String)) & " (" & String.Join(", ", DsVung) & ")")
        Console.WriteLine("XacDinhVung Sóc Sơn: " & cNhienLieu.XacDinhVung(TepLuong, Luong.Items(0), "Sóc Sơn") & ", Hoàn Kiếm: " & cNhienLieu.XacDinhVung(TepLuong, Luong.Items(0), "Hoàn Kiếm"))
        Dim Cn As OleDb.OleDbConnection = Nothing, TenBang As String = Nothing, TenHeSo As String = Nothing
        ' CreateConnection sets Cn ByRef. The connection is closed right after
        ' XacDinhTenBangLuongHeSoLuong fills TenBang and TenHeSo.
        cDataProcess.CreateConnection(Cn, args(0) & "\DinhMuc\DinhMuc\NLMay.mdb")
        cNhienLieu.XacDinhTenBangLuongHeSoLuong(Cn, 5, 4, cNhienLieu.eLuatTinhLuong.ThongTu05_2016, cNhienLieu.eLuatTinhMay.DinhMuc1134_2015, TenBang, TenHeSo)
        Cn.Close()
        Console.WriteLine("XacDinhTenBangLuongHeSoLuong: " & TenBang & ", " & TenHeSo)
        Console.WriteLine("TinhTheoGio: ca " & cNhienLieu.TinhTheoGio("ca") & ", 1 giờ " & cNhienLieu.TinhTheoGio("1 giờ") & "; XacDinhNhomNC N2.4/7: " & cNhienLieu.XacDinhNhomNC("N2.4/7"))
        Dim ML As New NhienLieu.cMucLuong
        Console.WriteLine("DocMucLuongToiThieu: " & ML.DocMucLuongToiThieu(args(0), "HaNoi", "DG_HaNoi_2020") & " -> LTC " & ML.LuongChungGoc & " / " & ML.LuongChungHT & ", LTV " & ML.LuongVungGoc & " / " & ML.LuongVungHT & ", " & ML.SoNgayHT & " ngày")
        ' A fresh setup is built only to get its project. The allowance list is read twice, first
        ' with KiemTra True and then False, so the two results can be compared.
        Dim PC As New NhienLieu.cPhuCap, CT As cCongTrinh = TaoNhienLieu(args(0)).CongTrinh
        For Each KiemTra As Boolean In {True, False}
            PC.DocDanhSachPhuCap(args(0), CT, KiemTra)
            Console.WriteLine("DocDanhSachPhuCap(" & KiemTra & "): " & String.Join("; ", PC.DsPhuCap.Select(Function(p) p.TenPhuCap & " " & p.TyLeGoc & " " & p.TinhTheo.ToString)))
        Next
    End Sub

    ''' <summary>The host's window: the sheet written, its option controls and a button per call, until it is closed.</summary>
    Sub HienThi(ByVal NL As cNhienLieu)
        Dim Form As New Form With {.Text = "Host NhienLieu", .Width = 1200, .Height = 750}
        Dim Tren As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 64}
        ' Nut adds one auto-sized button to the top panel that runs the given job on each click.
        Dim Nut = Sub(Text As String, Job As Action)
                      Dim B As New Button With {.Text = Text, .AutoSize = True}
                      AddHandler B.Click, Sub() Job()
                      Tren.Controls.Add(B)
                  End Sub
        Nut("Tính bù giá", Sub() TinhLai(NL))
        ' The literal False is passed to a ByRef parameter through a temporary, so the flag the
        ' dialog sets is discarded.
        Nut("Tùy chọn khác", Sub() NL.NhapTuyChonKhac(False))
        Nut("Giá nhiên liệu", Sub() cNhienLieu.NhapGiaNhienLieu(NL.DuongDan & TepGiaNL, NL.CongTrinh, NL.GiaiDoanTinh, 0, False))
        Nut("Phụ cấp", Sub() cNhienLieu.NhapTyLePhuCap(NL.DuongDan, NL.CongTrinh, NL.GiaiDoanTinh, 0, False))
        Nut("K máy", Sub() InKMay(NL))
        ' These handlers apply a column mode or task-row change from the window immediately, with
        ' no recalculation.
        AddHandler NL.cbHienBangNL.SelectedIndexChanged, Sub() NL.HienAnCot()
        AddHandler NL.chkHienCongTac.CheckedChanged, Sub() NL.HienAnCongTac()
        Tren.Controls.AddRange({NL.cbHienBangNL, NL.chkHienCongTac, NL.chkBuNLPhu, NL.chkBuPhanTramLuong, NL.chkTinhLuongGoc,
                                NL.cbLuongGoc, NL.cbVungGoc, NL.cbLuongHT, NL.cbVungHT, NL.cbTinhMayTheo})
        NL.Grd.Dock = DockStyle.Fill
        NL.Grd.ActiveSheetIndex = 4
        ' The grid is added before the panel, so the top-docked panel is laid out first and the
        ' filling grid takes only the space left.
        Form.Controls.Add(NL.Grd)
        Form.Controls.Add(Tren)
        ' Application.Run shows the form and blocks until it is closed.
        Application.Run(Form)
    End Sub
End Module
