Imports DtEngine
Imports FarPoint.Win.Spread
Imports MoRong

''' <summary>
''' 017_MoRong: the host's part for each job. A project of three categories (Móng, Thân, Mái) whose concrete work items
''' carry cement (XI…), sand (CAT…) and stone (DA…) norms, and the workbook: 'Công trình' (shTL: each category between
''' its "HM" and "THM" rows, a work item at its row BatDau), 'Chiết tính' (the cost breakdown) and 'Dự thầu' (the bid).
''' </summary>
Module MoRongJobs
    ' Columns of 'Công trình' after DuAnMau's STT, code, name, unit and quantity (0-4).
    Public Const CotMa As Byte = 1, CotTen As Byte = 2, CotDonVi As Byte = 3, CotKL As Byte = 4, CotKyHieu As Byte = 5, CotDgVL As Byte = 6,
        CotDgVLP As Byte = 7, CotHaoPhiVL As Byte = 8, CotHaoPhiNC As Byte = 9, CotGhiChu As Byte = 10, CotDgNC As Byte = 11,
        CotDgMay As Byte = 12, CotHaoPhiMay As Byte = 13

    ''' <summary>
    ''' Builds new objects on every call, so no two jobs share a project. Work items sit at rows 2
    ''' and 3 (Móng), 6 and 7 (Thân) and 10 (Mái), leaving room for the HM and THM rows that
    ''' TaoBangTinh writes around them.
    ''' </summary>
    Function TaoCongTrinh() As cCongTrinh
        Dim CongTrinh As New cCongTrinh
        Dim Mong As New cHangMuc With {.Ten = "Móng"}
        ' The Z999 row is 1 % at 602000, which equals the three main materials of this item: 350 ×
        ' 1000 + 0.48 × 150000 + 0.9 × 200000.
        Mong.ThemCongTac(CongTac("AF.11111", "Bê tông móng đá 1x2 M200", "m3", 10, 2, "CXL",
            {VL("V001", "XI30", "Xi măng PC30", "kg", 350, 1000), VL("V002", "CATV", "Cát vàng", "m3", 0.48, 150000),
             VL("V003", "DA12", "Đá 1x2", "m3", 0.9, 200000), VL("Z999", "", "Vật liệu khác", "%", 1, 602000)},
            {VL("N3570", "", "Nhân công 3,5/7", "công", 1.64, 250000)}, {VL("M112", "", "Máy trộn 250l", "ca", 0.095, 300000)}))
        ' Only this first Móng item gets NgayDau and NgayCuoi. Every other item keeps the values
        ' cCongTac starts with.
        Mong.CongTacs(0).NgayDau = #3/1/2026# : Mong.CongTacs(0).NgayCuoi = #3/5/2026#
        ' An empty array adds no norms of that kind, so this item has no machine rows.
        Mong.ThemCongTac(CongTac("AF.61120", "Cốt thép móng, D<=18", "tấn", 1.2, 3, "CXL",
            {VL("V004", "THEP", "Thép tròn", "kg", 1020, 15000)}, {VL("N3570", "", "Nhân công 3,5/7", "công", 8.34, 250000)}, {}))
        Dim Than As New cHangMuc With {.Ten = "Thân"}
        Than.ThemCongTac(CongTac("AF.12313", "Bê tông cột M250", "m3", 5, 6, "CXLTT",
            {VL("V001", "XI30", "Xi măng PC30", "kg", 415, 1000), VL("V002", "CATV", "Cát vàng", "m3", 0.45, 150000),
             VL("V005", "DA24", "Đá 2x4", "m3", 0.88, 190000)}, {}, {}))
        ' VC.0001 also carries cement norms, with 1000 kg per unit and MaPLV "VC". Cement
        ' therefore appears in three of the five items.
        Than.ThemCongTac(CongTac("VC.0001", "Vận chuyển xi măng", "tấn", 2, 7, "VC", {VL("V001", "XI30", "Xi măng PC30", "kg", 1000, 1000)}, {}, {}))
        Dim Mai As New cHangMuc With {.Ten = "Mái"}
        Mai.ThemCongTac(CongTac("AK.12220", "Lợp mái tôn", "m2", 95, 10, "CXL", {VL("V006", "TON", "Tôn múi", "m2", 1.1, 90000)}, {}, {}))
        ' The order of the ThemHangMuc calls sets HangMucs indices 0, 1 and 2. TaoBangTinh and
        ' every job walk the categories in that order.
        CongTrinh.ThemHangMuc(Mong) : CongTrinh.ThemHangMuc(Than) : CongTrinh.ThemHangMuc(Mai)
        Return CongTrinh
    End Function

    ''' <summary>
    ''' KetThuc is set equal to BatDau, so each work item occupies a single row of 'Công trình'. The
    ''' function's own name serves as its result variable.
    ''' </summary>
    Private Function CongTac(ByVal Ma As String, ByVal Ten As String, ByVal DonVi As String, ByVal KhoiLuong As Double, ByVal BatDau As Integer,
                             ByVal MaPLV As String, ByVal VLs() As cHaoPhiDinhMuc, ByVal NCs() As cHaoPhiDinhMuc, ByVal Mays() As cHaoPhiDinhMuc) As cCongTac
        CongTac = New cCongTac With {.MaDonGia = Ma, .TenCongTac = Ten, .DonVi = DonVi, .KhoiLuong = KhoiLuong, .BatDau = BatDau, .KetThuc = BatDau, .MaPLV = MaPLV}
        For Each h In VLs : CongTac.ThemHaoPhiVL(h) : Next
        For Each h In NCs : CongTac.ThemHaoPhiNC(h) : Next
        For Each h In Mays : CongTac.ThemHaoPhiMay(h) : Next
    End Function

    ''' <summary>
    ''' Also used for labour and machine rows. The quantity is copied to KhoiLuongGoc and the price
    ''' to DgGoc, DgTB and DgSauVAT, so all price kinds start equal until a job changes one.
    ''' </summary>
    Private Function VL(ByVal Ma As String, ByVal MaChuan As String, ByVal Ten As String, ByVal DonVi As String, ByVal KhoiLuong As Double, ByVal DonGia As Double) As cHaoPhiDinhMuc
        Return New cHaoPhiDinhMuc With {.MaSo = Ma, .MaChuan = MaChuan, .TenVatTu = Ten, .DonVi = DonVi, .KhoiLuong = KhoiLuong,
            .KhoiLuongGoc = KhoiLuong, .DgGoc = DonGia, .DgTB = DonGia, .DgSauVAT = DonGia}
    End Function

    ''' <summary>
    ''' The workbook: 'Công trình' (DuAnMau's columns, "HM"/"THM" rows, drawing refs, unit prices and norm strings),
    ''' 'Chiết tính' (a category title row, then per work item a row numbered by "='Công trình'!A…" and its norm rows:
    ''' code, name, unit, norm, price, coefficient, amount) and 'Dự thầu' (per work item: quantity, price, amount in 4-6).
    ''' DongTieuDeHM/DongCuoiHM get each category's first and last cost-breakdown rows, DongDuThau the bid rows.
    ''' </summary>
    Function TaoBangTinh(ByVal CongTrinh As cCongTrinh, ByRef DongTieuDeHM() As Integer, ByRef DongCuoiHM() As Integer, ByRef DongDuThau()() As Integer) As FpSpread
        ' Sheet 0 is 'Công trình' and sheet 1 is 'Chiết tính'. The 'Dự thầu' sheet added below
        ' becomes sheet 2, which is the order ChietTinh passes the sheets in.
        Dim Spread As FpSpread = DuAnMau.TaoBangTinh(CongTrinh, "Chiết tính")
        Dim shTL As SheetView = Spread.Sheets(0), shCT As SheetView = Spread.Sheets(1)
        Dim shDT As New SheetView With {.SheetName = "Dự thầu", .RowCount = 20, .ColumnCount = 7}
        Spread.Sheets.Add(shDT)
        ' Widens 'Công trình' to 14 columns so CotHaoPhiMay, index 13, exists.
        shTL.ColumnCount = 14
        Dim n As Integer = CongTrinh.TongHangMuc, DongCT As Integer = 0, DongDT As Integer = 0
        ' Each array gets n + 1 entries, one per category. Callers that pass Nothing simply
        ' discard them.
        ReDim DongTieuDeHM(n), DongCuoiHM(n), DongDuThau(n)
        For i As Integer = 0 To n
            Dim HM As cHangMuc = CongTrinh.HangMucs(i)
            ' The HM row sits just above the first item and the THM row just below the last one.
            ' That gives rows 1 and 4 for Móng, 5 and 8 for Thân, and 9 and 11 for Mái.
            shTL.Cells(HM.CongTacs(0).BatDau - 1, CotMa).Value = "HM"
            shTL.Cells(HM.CongTacs(HM.TongCongTac).BatDau + 1, CotMa).Value = "THM"
            shTL.Cells(HM.CongTacs(HM.TongCongTac).BatDau + 1, CotTen).Value = "Tổng cộng: " & HM.Ten
            ' The category title row takes the next free row of the cost breakdown. For the sample
            ' project these are rows 0, 11 and 18.
            DongTieuDeHM(i) = DongCT : shCT.Cells(DongCT, 2).Value = HM.Ten
            ReDim DongDuThau(i)(HM.TongCongTac)
            For j As Integer = 0 To HM.TongCongTac
                Dim c As cCongTac = HM.CongTacs(j)
                ' Called before any price is read, so the sheet and the bid get the item's
                ' recalculated DgVL, DgVLP, DgNC and DgMay.
                c.TinhLaiDonGia(0)
                ' The drawing reference numbers categories from 1, giving KC-01 for every Móng
                ' item, KC-02 for Thân and KC-03 for Mái.
                shTL.Cells(c.BatDau, CotKyHieu).Value = "KC-0" & (i + 1)
                shTL.Cells(c.BatDau, CotDgVL).Value = c.DgVL : shTL.Cells(c.BatDau, CotDgVLP).Value = c.DgVLP
                shTL.Cells(c.BatDau, CotHaoPhiVL).Value = c.ChuoiHaoPhiVL : shTL.Cells(c.BatDau, CotHaoPhiNC).Value = c.ChuoiHaoPhiNC
                shTL.Cells(c.BatDau, CotDgNC).Value = c.DgNC : shTL.Cells(c.BatDau, CotDgMay).Value = c.DgMay
                shTL.Cells(c.BatDau, CotHaoPhiMay).Value = c.ChuoiHaoPhiMay
                ' DongCT moves before each write, so an item row directly follows the title row or
                ' the previous item's norm rows.
                DongCT += 1
                ' Item row BatDau is referenced as A(BatDau + 1). AF.11111, at row 2, shows 'Công
                ' trình'!A3.
                shCT.Cells(DongCT, 0).Formula = "'Công trình'!A" & (c.BatDau + 1)
                shCT.Cells(DongCT, 1).Value = c.MaDonGia : shCT.Cells(DongCT, 2).Value = c.TenCongTac : shCT.Cells(DongCT, 3).Value = c.DonVi
                For Loai As Integer = 0 To 2
                    For k As Integer = 0 To c.TongHaoPhiVatTu(Loai)
                        Dim h As cHaoPhiDinhMuc = c.HaoPhiVatTu(Loai, k)
                        DongCT += 1
                        shCT.Cells(DongCT, 1).Value = h.MaSo : shCT.Cells(DongCT, 2).Value = h.TenVatTu : shCT.Cells(DongCT, 3).Value = h.DonVi
                        shCT.Cells(DongCT, 4).Value = h.KhoiLuong : shCT.Cells(DongCT, 5).Value = h.DgGoc
                        ' Only the norm rows with Loai 1 get the 1.2 in column 6. The amount
                        ' formula does not read that column.
                        If Loai = 1 Then shCT.Cells(DongCT, 6).Value = 1.2
                        ' Amount is norm × price on the same row. The first norm row of AF.11111
                        ' is row 2, giving E3*F3. Across the sample the items take rows 1, 8, 12,
                        ' 16 and 19.
                        shCT.Cells(DongCT, 7).Formula = "E" & (DongCT + 1) & "*F" & (DongCT + 1)
                    Next
                Next
                ' Bid rows run on across categories with no gaps, so DongDuThau comes out as
                ' {0,1}, {2,3}, {4}. The bid price is the sum of the four unit prices.
                DongDuThau(i)(j) = DongDT
                shDT.Cells(DongDT, 4).Value = c.KhoiLuong : shDT.Cells(DongDT, 5).Value = c.DgVL + c.DgVLP + c.DgNC + c.DgMay
                shDT.Cells(DongDT, 6).Formula = "E" & (DongDT + 1) & "*F" & (DongDT + 1)
                DongDT += 1
            Next
            ' The last norm row closes the category, giving DongCuoiHM of 10, 17 and 20. The next
            ' title row follows immediately, with no blank row.
            DongCuoiHM(i) = DongCT : DongCT += 1
        Next
        Return Spread
    End Function

    ''' <summary>The categories on 'Công trình' as the host reads them: names and first/last rows of each "HM" … "THM" block.</summary>
    Sub DocHangMuc(ByVal Sheet As SheetView, ByRef TenHM() As String, ByRef BD() As Integer, ByRef KT() As Integer)
        ' Scans every row. The three arrays pair up by position, so the code relies on each HM row
        ' being followed by its own THM row before the next HM. A fresh sheet gives BD {1,5,9} and
        ' KT {4,8,11}.
        Dim Ten As New List(Of String), Dau As New List(Of Integer), Cuoi As New List(Of Integer)
        For r As Integer = 0 To Sheet.RowCount - 1
            Select Case Sheet.Cells(r, CotMa).Text
                Case "HM" : Ten.Add(Sheet.Cells(r, CotTen).Text) : Dau.Add(r)
                Case "THM" : Cuoi.Add(r)
            End Select
        Next
        TenHM = Ten.ToArray() : BD = Dau.ToArray() : KT = Cuoi.ToArray()
    End Sub

    ''' <summary>Export of the cost breakdown: the save dialog suggests the project's name with .csv; prints the file.</summary>
    Sub ChietTinh(ByVal args As String())
        Dim CongTrinh As cCongTrinh = TaoCongTrinh(), DongDau() As Integer = Nothing, DongCuoi() As Integer = Nothing, DongDT()() As Integer = Nothing
        Dim Spread As FpSpread = TaoBangTinh(CongTrinh, DongDau, DongCuoi, DongDT)
        Dim Xuat As New cChietTinh
        ' Asks for the file name first, since TenTep is read only after HoiTenTep returns.
        Xuat.HoiTenTep(If(args.Length > 0, args(0), "NhaKho.g8"))
        Dim TenTep As String = Xuat.TenTep
        For i As Short = 0 To CongTrinh.TongHangMuc
            ' Hands each category its bid rows, category 1 for example getting {2, 3}. The
            ' category index is passed as a Short.
            Xuat.NhanDongDuThau(i, DongDT(i))
        Next
        Xuat.XuatSangTepCSV(CongTrinh, Spread.Sheets(0), Spread.Sheets(1), Spread.Sheets(2), 1, DongDau, DongCuoi, False, 3, 0, 0,
                            CotKyHieu, CotKL, CotGhiChu, 0, 1, 1, 2, 3, 4, 5, 6, 7, 4, 5, 6)
        Console.WriteLine("TenTep: " & TenTep)
        ' The file is printed only when it exists at the chosen name.
        If IO.File.Exists(TenTep) Then Console.Write(IO.File.ReadAllText(TenTep))
        DuAnMau.HienThi(Spread, "Host ChietTinh")
    End Sub

    ''' <summary>The host window: 'Công trình' with the context menu that cChucNangKhac extends; results printed and written to the sheet.</summary>
    Sub NoiSuyXa(ByVal args As String())
        Dim CongTrinh As cCongTrinh = TaoCongTrinh()
        Dim Spread As FpSpread = TaoBangTinh(CongTrinh, Nothing, Nothing, Nothing)
        ' Row 2, column 0 is the row of AF.11111, so the menu opens on a work item.
        Spread.ActiveSheetIndex = 0 : Spread.Sheets(0).SetActiveCell(2, 0)
        Spread.ContextMenuStrip = New ContextMenuStrip
        Dim Menu As New cChucNangKhac
        Menu.TaoMenuChucNangKhac(Spread.ContextMenuStrip)
        ' Fills the ByRef arguments with the sheet and the code, note and labour-norm columns. The
        ' handler is removed before it is added, so InThayDoi stays attached once per form however
        ' often the menu is used.
        Dim GanSheet = Sub(ByRef frm As frmNoiSuyLapDatXa, ByRef shTL As SheetView, ByRef CotMaDG As Byte, ByRef CotGhiChuNS As Byte, ByRef CotNC As Byte)
                           shTL = Spread.Sheets(0) : CotMaDG = CotMa : CotGhiChuNS = CotGhiChu : CotNC = CotHaoPhiNC
                           RemoveHandler frm.ThayDoiDinhMuc, AddressOf InThayDoi : AddHandler frm.ThayDoiDinhMuc, AddressOf InThayDoi
                       End Sub
        ' Both interpolation menu items share the same handler.
        AddHandler Menu.MenuNoiSuyLapDatXaClick, GanSheet
        AddHandler Menu.MenuNoiSuyThayXaClick, GanSheet
        DuAnMau.HienThi(Spread, "Host NoiSuyXa")
        ' Runs only after HienThi returns.
        Menu.Destructor()
    End Sub

    Private Sub InThayDoi(ByVal Dong As Integer, ByVal SoCong As Double, ByVal CongThucNoiSuy As String)
        Console.WriteLine("ThayDoiDinhMuc: row " & Dong & ", SoCong " & SoCong & ", " & CongThucNoiSuy)
    End Sub

    ''' <summary>The host window for the category jobs: 'Công trình' and a tool strip with the job's button; prints the categories after each run.</summary>
    Private Sub CuaSoHangMuc(ByVal NutText As String, ByVal Job As Action(Of ToolStripButton, SheetView, cCongTrinh))
        ' Each window has its own project and sheet. After the job runs, the categories are read
        ' again, so each line reflects the sheet as the job left it and marks those whose HM row
        ' is hidden.
        Dim CongTrinh As cCongTrinh = TaoCongTrinh()
        Dim Spread As FpSpread = TaoBangTinh(CongTrinh, Nothing, Nothing, Nothing)
        Spread.ActiveSheetIndex = 0
        Dim Thanh As New ToolStrip, Nut As New ToolStripButton(NutText)
        Thanh.Items.Add(Nut)
        AddHandler Nut.Click, Sub()
                                  Job(Nut, Spread.Sheets(0), CongTrinh)
                                  Dim TenHM() As String = Nothing, BD() As Integer = Nothing, KT() As Integer = Nothing
                                  DocHangMuc(Spread.Sheets(0), TenHM, BD, KT)
                                  Console.WriteLine("Categories: " & String.Join(", ", TenHM.Select(Function(t, i) t & " " & BD(i) & "-" & KT(i) &
                                      If(Spread.Sheets(0).Rows(BD(i)).Visible, "", " (hidden)"))))
                              End Sub
        DuAnMau.HienThi(Spread, "Host " & NutText, Thanh)
    End Sub

    Sub HienHM(ByVal args As String())
        ' frm is created once and reused on every click. Sh, BD and KT are set by the button
        ' before frm is shown, and the DaChonHangMucHien handler reads them, so it relies on a
        ' click having filled them first.
        Dim frm As New frmHienHM, Sh As SheetView = Nothing, BD() As Integer = Nothing, KT() As Integer = Nothing
        AddHandler frm.DaChonHangMucHien, Sub(HienHet As Boolean)
                                              Console.WriteLine("DaChonHangMucHien: HienHet " & HienHet & ", TongChon " & frm.TongChon)
                                              frm.HienHangMuc(Sh, BD, KT)
                                          End Sub
        CuaSoHangMuc("Hiện hạng mục", Sub(Nut, Sheet, CongTrinh)
                                          Sh = Sheet : DocHangMuc(Sheet, Nothing, BD, KT)
                                          frm.CongTrinh = CongTrinh
                                          frm.HienThi(Nut)
                                      End Sub)
    End Sub

    Sub XoaHangMuc(ByVal args As String())
        CuaSoHangMuc("Xóa hạng mục", Sub(Nut, Sheet, CongTrinh)
                                         Dim TenHM() As String = Nothing, BD() As Integer = Nothing, KT() As Integer = Nothing
                                         DocHangMuc(Sheet, TenHM, BD, KT)
                                         ' A new dialog is made on each click from categories read
                                         ' afresh, so a second click sees the rows as the first
                                         ' one left them. DsChon may be Nothing and then prints as
                                         ' empty.
                                         Dim frm As New cXoaHangMuc(Sheet, TenHM, BD, KT)
                                         frm.HienThi(Nut)
                                         Console.WriteLine("DialogResult: " & frm.DialogResult.ToString & ", DsChon: " & If(frm.DsChon Is Nothing, "", String.Join(" ", frm.DsChon)) & ", XoaHet: " & frm.XoaHet)
                                         frm.Destructor()
                                     End Sub)
    End Sub

    Sub DiChuyenHM(ByVal args As String())
        CuaSoHangMuc("Di chuyển hạng mục", Sub(Nut, Sheet, CongTrinh)
                                               Dim TenHM() As String = Nothing, BD() As Integer = Nothing, KT() As Integer = Nothing
                                               DocHangMuc(Sheet, TenHM, BD, KT)
                                               Dim frm As New cDiChuyenHM(Sheet, TenHM, BD, KT)
                                               frm.HienThi(Nut)
                                               Console.WriteLine("DialogResult: " & frm.DialogResult.ToString)
                                               frm.Destructor()
                                           End Sub)
    End Sub

    Sub ThemHangMuc(ByVal args As String())
        CuaSoHangMuc("Thêm hạng mục", Sub(Nut, Sheet, CongTrinh)
                                          ' Static call given the code and name columns plus a
                                          ' bold 9-point Arial font in blue. The returned value is
                                          ' printed.
                                          Console.WriteLine("ThemHangMuc: " & cDiChuyenHM.ThemHangMuc(Sheet, CotMa, CotTen, New Drawing.Font("Arial", 9, Drawing.FontStyle.Bold), Drawing.Color.Blue))
                                      End Sub)
    End Sub

    ''' <summary>Cement/sand/stone adjustment; the fine-sand price comes from DonGia/DaNang/GiaVL.mdb under the data folder.</summary>
    Sub DoiXiCatDat(ByVal args As String())
        Dim CongTrinh As cCongTrinh = TaoCongTrinh()
        Dim Spread As FpSpread = TaoBangTinh(CongTrinh, Nothing, Nothing, Nothing)
        Spread.ActiveSheetIndex = 0 : Spread.Sheets(0).SetActiveCell(2, 0)
        With CongTrinh.CSDL
            ' The price database settings are placed on CongTrinh.CSDL before the form is built.
            ' args(0) is the data folder.
            .TenThuMuc = "DaNang" : .TenTepGiaVL = IO.Path.Combine(args(0), "DonGia", "DaNang", "GiaVL.mdb")
            .TenBangGiaVLGoc = "VL_DaNang_2024" : .TenBangGiaVLTb = "VL_DaNang_2024_TB"
        End With
        ' SangCatMin is True when any argument equals CatMin. Prices are rounded to TronHaoPhi 4
        ' places and use LoaiGia 1.
        Dim frm As New frmDoiXiCatDat With {.CongTrinh = CongTrinh, .shTL = Spread.Sheets(0), .TronHaoPhi = 4, .LoaiGia = 1,
            .CotMaDonGia = CotMa, .CotDgVL = CotDgVL, .CotDgVLP = CotDgVLP, .CotHaoPhiVL = CotHaoPhiVL,
            .MauCongTacSuaDonGia = Drawing.Color.Red, .SangCatMin = args.Contains("CatMin")}
        If frm.ShowDialog() = DialogResult.OK Then
            frm.DieuChinhXiCatDa()
            Console.WriteLine("TongThayDoi: " & frm.TongThayDoi)
        End If
        ' Runs whether or not the dialog returned OK, so unchanged items are printed as well. The
        ' DgVL cell text shows what the sheet holds next to the norm prices.
        For i As Integer = 0 To CongTrinh.TongHangMuc
            For j As Integer = 0 To CongTrinh.HangMucs(i).TongCongTac
                With CongTrinh.HangMucs(i).CongTacs(j)
                    Console.WriteLine(.MaDonGia & ": " & String.Join("; ", Enumerable.Range(0, .TongHaoPhiVL + 1).Select(
                        Function(k) .HaoPhiVLs(k).TenVatTu & " " & .HaoPhiVLs(k).KhoiLuong & " x " & .HaoPhiVLs(k).DgTB)) &
                        " | DgVL " & Spread.Sheets(0).Cells(.BatDau, CotDgVL).Text)
                End With
            Next
        Next
        DuAnMau.HienThi(Spread, "Host DoiXiCatDat")
    End Sub

    ''' <summary>
    ''' The norm update: frmCapNhatDinhMuc, then CapNhatDinhMuc with the editions of DinhMuc/DinhMuc/DinhMucMoi.mdb under
    ''' the data folder; "Các công tác được chọn" takes the selection, the rows of 'Thân' (6-7). Prints each item's name,
    ''' unit, norms (name, quantity x price), unit prices and its row of 'Công trình' before and after.
    ''' </summary>
    Sub CapNhatDinhMuc(ByVal args As String())
        Dim CongTrinh As cCongTrinh = TaoCongTrinh()
        Dim Spread As FpSpread = TaoBangTinh(CongTrinh, Nothing, Nothing, Nothing)
        ' Selects two rows from row 6 in column 0, which covers rows 6 and 7, the two Thân items.
        Spread.ActiveSheetIndex = 0 : Spread.Sheets(0).AddSelection(6, 0, 2, 1)
        Dim frm As New frmCapNhatDinhMuc With {.CongTrinh = CongTrinh, .shTL = Spread.Sheets(0), .DuongDan = args(0),
            .TronHaoPhi = 4, .LoaiGia = 1, .CotMaDonGia = CotMa, .CotTen = CotTen, .CotDonVi = CotDonVi, .CotDgVL = CotDgVL,
            .CotDgVLP = CotDgVLP, .CotDgNC = CotDgNC, .CotDgMay = CotDgMay, .CotHaoPhiVL = CotHaoPhiVL, .CotHaoPhiNC = CotHaoPhiNC,
            .CotHaoPhiMay = CotHaoPhiMay, .MauCongTacSuaDonGia = Drawing.Color.Red}
        ' Before is always printed, but After only when the dialog returns OK and CapNhatDinhMuc
        ' has run.
        InCongTac(CongTrinh, Spread.Sheets(0), "Before")
        If frm.ShowDialog() = DialogResult.OK Then
            frm.CapNhatDinhMuc()
            Console.WriteLine("TongThayDoi: " & frm.TongThayDoi)
            InCongTac(CongTrinh, Spread.Sheets(0), "After")
        End If
        ' Destructor is called before Dispose, matching the other jobs that call both.
        frm.Destructor() : frm.Dispose()
        DuAnMau.HienThi(Spread, "Host CapNhatDinhMuc")
    End Sub

    Private Sub InCongTac(ByVal CongTrinh As cCongTrinh, ByVal shTL As SheetView, ByVal Luc As String)
        Console.WriteLine(Luc & ":")
        For i As Integer = 0 To CongTrinh.TongHangMuc
            For j As Integer = 0 To CongTrinh.HangMucs(i).TongCongTac
                Dim c As cCongTac = CongTrinh.HangMucs(i).CongTacs(j)
                Console.WriteLine(c.MaDonGia & " " & c.TenCongTac & " (" & c.DonVi & ") DgVL " & c.DgVL & ", DgVLP " & c.DgVLP & ", DgNC " & c.DgNC & ", DgMay " & c.DgMay)
                For Each Loai As LoaiVatTu In {LoaiVatTu.VatLieu, LoaiVatTu.NhanCong, LoaiVatTu.Mtc}
                    ' TongHaoPhiVatTu is the last index, so the range takes TongHaoPhiVatTu + 1
                    ' entries starting at 0.
                    Dim HaoPhi = Enumerable.Range(0, c.TongHaoPhiVatTu(Loai) + 1).Select(Function(k) c.HaoPhiVatTu(Loai, k)).ToArray()
                    Console.WriteLine("  " & Loai.ToString & ": " & String.Join("; ", HaoPhi.Select(Function(h) h.TenVatTu & " " & h.KhoiLuong & " x " & h.DgTB)))
                Next
                ' Cells are printed in the order of the listed column constants, not in sheet
                ' order.
                Console.WriteLine("  row " & c.BatDau & ": " & String.Join(" | ", {CotMa, CotTen, CotDonVi, CotDgVL, CotDgVLP, CotDgNC, CotDgMay, CotHaoPhiVL, CotHaoPhiNC, CotHaoPhiMay}.Select(
                    Function(k) shTL.Cells(c.BatDau, k).Text)))
            Next
        Next
    End Sub

    Sub TachVT(ByVal args As String())
        Dim frm As New frmTachVT
        frm.ShowDialog()
        ' The form's tag and option states are read after ShowDialog and before Destructor and
        ' Dispose.
        Console.WriteLine("Tag: " & CStr(frm.Tag) & ", optTach: " & frm.optTach.Checked & ", optBoTach: " & frm.optBoTach.Checked &
                          ", chkTachVL: " & frm.chkTachVL.Checked & ", chkTachNC: " & frm.chkTachNC.Checked & ", chkTachMay: " & frm.chkTachMay.Checked)
        frm.Destructor() : frm.Dispose()
    End Sub

    Sub MatKhau(ByVal args As String())
        ' With no argument, MatKhau starts as Nothing and prints as (Nothing).
        Dim frm As New frmMatKhau With {.MatKhau = If(args.Length > 0, args(0), Nothing)}
        Console.WriteLine("DialogResult: " & frm.ShowDialog().ToString & ", MatKhau: " & If(frm.MatKhau, "(Nothing)"))
        frm.Dispose()
    End Sub

    ''' <summary>Set (no argument), change or remove (the old password as argument) the project's password.</summary>
    Sub MatKhauMoi(ByVal args As String())
        Dim frm As New frmMatKhauMoi
        ' Passes 192S together with an old password and 0S without one. The form's LoaiMaHoa is
        ' printed afterwards.
        Dim Cu As String = If(args.Length > 0, args(0), Nothing), LoaiMaHoa As Short = If(args.Length > 0, 192S, 0S)
        frm.DatMatKhau(Cu, LoaiMaHoa)
        Console.WriteLine("DialogResult: " & frm.DialogResult.ToString & ", MatKhau: " & If(frm.MatKhau, "(Nothing)") & ", LoaiMaHoa: " & frm.LoaiMaHoa)
        frm.Dispose()
    End Sub

    Sub AutoUpdate(ByVal args As String())
        Dim frm As New frmAutoUpdate
        ' args(0) is the program folder. The same folder is where CauHinh\AutoUpdate.txt is read
        ' from below.
        frm.HienThi(args(0))
        Console.WriteLine("DialogResult: " & frm.DialogResult.ToString & ", AutoUpdate: " & frm.AutoUpdate)
        frm.Dispose()
        Dim Tep As String = IO.Path.Combine(args(0), "CauHinh", "AutoUpdate.txt")
        ' Prints only the file's first line, and only if the file exists.
        If IO.File.Exists(Tep) Then Console.WriteLine("AutoUpdate.txt, first line: " & IO.File.ReadLines(Tep).First())
    End Sub
End Module
