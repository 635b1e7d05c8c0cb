Imports DtEngine
Imports FarPoint.Win.Spread

''' <summary>
''' The host's part for 002 and 015: a small project in the DtEngine stand-in and the workbook whose sheet
''' "Công trình" holds each task's code (B), name (C), unit (D) and quantity (E) at its row BatDau.
''' </summary>
Module DuAnMau
    ''' <summary>
    ''' The project name that callers pass on with the project, as TenCongTrinh in ThongKeThep.
    ''' </summary>
    Public Const TenCongTrinh As String = "Nhà kho số 2"

    ''' <summary>
    ''' Two work items with two tasks each; the BatDau values 2, 3, 6 and 7 are the sheet rows
    ''' TaoBangTinh writes them to, leaving rows 1 and 5 for the item names.
    ''' </summary>
    Function TaoCongTrinh() As cCongTrinh
        Dim CongTrinh As New cCongTrinh
        Dim Mong As New cHangMuc With {.Ten = "Móng"}
        ' Each VL gives code, name, unit, norm quantity, base price and average price; HsVl is
        ' passed as text, empty here and "1.1" for the column concrete.
        Mong.ThemCongTac(CongTac("AF.11111", "Bê tông móng đá 1x2 M200", "m3", 10, 2, "",
                                 VL("V001", "Xi măng PC30", "kg", 350, 1000, 1200), VL("V002", "Cát vàng", "m3", 0.48, 150000, 180000),
                                 VL("V003", "Đá 1x2", "m3", 0.9, 200000, 230000), VL("Z999", "Vật liệu khác", "%", 1, 0, 0)))
        Mong.ThemCongTac(CongTac("AF.61120*", "Cốt thép móng", "tấn", 1.2, 3, "",
                                 VL("V004", "Thép tròn", "kg", 1020, 15000, 17000), VL("V005", "Dây thép", "kg", 14.28, 20000, 22000)))
        ' CongTacs is indexed from zero, as TaoBangTinh's loop shows, so these explanation lines
        ' go to the second task, the foundation rebar.
        DienGiai(Mong.CongTacs(1), "D12: 0.5*1.2", "D16: 0.6", "Dầm: 3")
        Dim Than As New cHangMuc With {.Ten = "Thân"}
        Than.ThemCongTac(CongTac("AF.12313*", "Bê tông cột M250", "m3", 5, 6, "1.1",
                                 VL("V001", "Xi măng PC30", "kg", 415, 1000, 1200), VL("V002", "Cát vàng", "m3", 0.45, 150000, 180000),
                                 VL("V003", "Đá 1x2", "m3", 0.88, 200000, 230000)))
        Than.ThemCongTac(CongTac("AF.61431", "Cốt thép cột", "kg", 240, 7, "", VL("V004", "Thép tròn", "kg", 1.02, 15000, 17000)))
        DienGiai(Than.CongTacs(1), "D8: 120", "D12: 2*60")
        CongTrinh.ThemHangMuc(Mong)
        CongTrinh.ThemHangMuc(Than)
        Return CongTrinh
    End Function

    Private Function CongTac(ByVal Ma As String, ByVal Ten As String, ByVal DonVi As String, ByVal KhoiLuong As Double,
                             ByVal BatDau As Integer, ByVal HsVl As String, ByVal ParamArray HaoPhi() As cHaoPhiDinhMuc) As cCongTac
        ' KetThuc equals BatDau, so each task takes a single row of the sheet.
        CongTac = New cCongTac With {.MaDonGia = Ma, .TenCongTac = Ten, .DonVi = DonVi, .KhoiLuong = KhoiLuong, .BatDau = BatDau, .KetThuc = BatDau, .HsVl = HsVl}
        For Each h As cHaoPhiDinhMuc In HaoPhi
            CongTac.ThemHaoPhiVL(h)
        Next
    End Function

    Private Function VL(ByVal Ma As String, ByVal Ten As String, ByVal DonVi As String, ByVal KhoiLuong As Double, ByVal DgGoc As Double, ByVal DgTB As Double) As cHaoPhiDinhMuc
        ' KhoiLuongGoc starts equal to KhoiLuong, so base and current quantities match until other
        ' code changes one of them.
        Return New cHaoPhiDinhMuc With {.MaSo = Ma, .TenVatTu = Ten, .DonVi = DonVi, .KhoiLuong = KhoiLuong, .KhoiLuongGoc = KhoiLuong, .DgGoc = DgGoc, .DgTB = DgTB}
    End Function

    Private Sub DienGiai(ByVal CongTac As cCongTac, ByVal ParamArray Dong() As String)
        For Each d As String In Dong
            CongTac.ThemDienGiaiKhoiLong(New cDienGiaiKhoiLuongClass With {.DienGiai = d})
        Next
    End Sub

    ''' <summary>The workbook: sheet "Công trình" filled from the project, then an empty report sheet named TenBaoCao.</summary>
    Function TaoBangTinh(ByVal CongTrinh As cCongTrinh, ByVal TenBaoCao As String) As FpSpread
        ' 20 rows cover the highest BatDau used, 7, with room to spare.
        Dim ShCT As New SheetView With {.SheetName = "Công trình", .RowCount = 20, .ColumnCount = 6}
        Dim ShBC As New SheetView With {.SheetName = TenBaoCao, .RowCount = 120, .ColumnCount = 12}
        ' TongHangMuc, like TongCongTac below, serves as the last index of its loop, not as a
        ' count.
        For i As Integer = 0 To CongTrinh.TongHangMuc
            Dim HangMuc As cHangMuc = CongTrinh.HangMucs(i)
            ' The item name goes in column C one row above its first task: "Móng" at row 1 (BatDau
            ' 2 - 1) and "Thân" at row 5.
            ShCT.Cells(HangMuc.CongTacs(0).BatDau - 1, 2).Value = HangMuc.Ten
            For j As Integer = 0 To HangMuc.TongCongTac
                With HangMuc.CongTacs(j)
                    ShCT.Cells(.BatDau, 0).Value = j + 1
                    ShCT.Cells(.BatDau, 1).Value = .MaDonGia
                    ShCT.Cells(.BatDau, 2).Value = .TenCongTac
                    ShCT.Cells(.BatDau, 3).Value = .DonVi
                    ShCT.Cells(.BatDau, 4).Value = .KhoiLuong
                End With
            Next
        Next
        Dim Spread As New FpSpread
        Spread.Sheets.AddRange(New SheetView() {ShCT, ShBC})
        ' The empty report sheet is made active, the one the report jobs fill.
        Spread.ActiveSheetIndex = 1
        Return Spread
    End Function

    ''' <summary>Shows the workbook (and any controls above it) in a window until it is closed.</summary>
    Sub HienThi(ByVal Spread As FpSpread, ByVal Tieude As String, ByVal ParamArray Tren() As Control)
        Dim Form As New Form With {.Text = Tieude, .Width = 1100, .Height = 700}
        Spread.Dock = DockStyle.Fill
        Form.Controls.Add(Spread)
        For Each C As Control In Tren
            ' Added after the Fill spread, each control sits lower in the z-order, so it docks
            ' first and takes the top edge while the spread fills the rest.
            C.Dock = DockStyle.Top
            Form.Controls.Add(C)
        Next
        ' Application.Run blocks until this form is closed, so the caller's next step runs only
        ' after the window is gone.
        Application.Run(Form)
    End Sub
End Module
