Imports DtEngine
Imports FarPoint.Win.Spread
Imports G8LenCao

''' <summary>The three reports of 002 over the example's sample project (DuAnMau): quantities from 'Công trình'.</summary>
Public Class G8LenCaoTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets a fresh project and
    ''' spreadsheet.
    ''' </summary>
    Private ReadOnly CongTrinh As cCongTrinh = DuAnMau.TaoCongTrinh()
    Private ReadOnly Spread As FpSpread = DuAnMau.TaoBangTinh(CongTrinh, "Báo cáo")
    ''' <summary>
    ''' The reports are written to the second sheet, and their formulas point back to the 'Công
    ''' trình' sheet.
    ''' </summary>
    Private ReadOnly Sh As SheetView = Spread.Sheets(1)

    <Fact>
    Sub PhanTichVatTuTheoVatLieu_TotalsQuantityTimesPriceDifference()
        Dim Job As New MaterialAnalysis With {.shTongHopVL = Sh, .CongTrinh = CongTrinh, .TenCongTrinh = "X", .CotKhoiLuong = "E"c}
        Assert.Equal(0, Job.PhanTichVatTuTheoVatLieu())
        ' These are the start and end rows of each category: the first spans rows 0 to 16, the
        ' second rows 17 to 29.
        Assert.Equal({0, 17}, Job.DongBDHMuc)
        Assert.Equal({16, 29}, Job.DongKTHMuc)
        Assert.Equal("V001", Sh.Cells(4, 1).Value)
        ' Setting CotKhoiLuong to E makes each quantity a reference to column E of 'Công trình'.
        Assert.Equal("'Công trình'!E3", Sh.Cells(5, 4).Formula)
        Assert.Equal(10.0, CDbl(Sh.Cells(5, 4).Value))
        Assert.Equal(3500.0, CDbl(Sh.Cells(4, 6).Value))
        Assert.Equal(700000.0, CDbl(Sh.Cells(4, 10).Value))
        ' Each category's total lands in column 10 of its end row, rows 16 and 29.
        Assert.Equal(3596272.0, CDbl(Sh.Cells(16, 10).Value))
        Assert.Equal(1104100.0, CDbl(Sh.Cells(29, 10).Value))
    End Sub

    <Fact>
    Sub ThongKeVatLieuCongTrinh_TakesOnlyMarkedTasksWithTheirFactor()
        Dim Job As New cThongKeVatTu With {.shtThep = Sh, .CongTrinh = CongTrinh, .TenCongTrinh = "X", .LamTronKhoiLuong = 3}
        Assert.Equal(0, Job.ThongKeVatLieuCongTrinh())
        ' Category 1: only the steel task (AF.61120*), 1.2 t; category 2: the concrete task (AF.12313*) × HsVl 1.1.
        Assert.Equal({"V004", "V005"}, {Sh.Cells(4, 1).Value, Sh.Cells(5, 1).Value})
        Assert.Equal(1224.0, CDbl(Sh.Cells(4, 4).Value))
        ' The last argument compares to six decimal places.
        Assert.Equal(17.136, CDbl(Sh.Cells(5, 4).Value), 6)
        Assert.Equal({6, 12}, {Job.DongBDHMuc(1), Job.DongKTHMuc(1)})
        ' LamTronKhoiLuong = 3 becomes the digits argument of Round in the formula.
        Assert.Equal("Round(2282.5,3)", Sh.Cells(10, 4).Formula)
        Assert.Equal("V003", Sh.Cells(12, 1).Value)
        ' Row 12 is the second category's last row, and nothing is written after it.
        Assert.Equal("", Sh.Cells(13, 1).Text)
    End Sub

    <Fact>
    Sub ThongKeVatLieuNgang_PagesMaterialsAndTotalsNonZeroRows_NhayHangMucSelectsCategory()
        ' MaxColVatLieu = 3 caps the material columns on each page.
        Dim Job As New cThongKeVatLieuNgang With {.shVatLieuNgang = Sh, .CongTrinh = CongTrinh, .MaxColVatLieu = 3,
            .CotMaDonGia = "B"c, .CotTenCongTac = "C"c, .CotDonVi = "D"c, .CotKhoiLuong = "E"c}
        Assert.Equal(0, Job.ThongKeVatLieuNgang())
        ' Category 1 has five materials besides Z999: two pages of 3 columns, tasks repeated on each.
        Assert.Equal({"Xi măng PC30", "Cát vàng", "Đá 1x2"}, {Sh.Cells(3, 5).Value, Sh.Cells(3, 6).Value, Sh.Cells(3, 7).Value})
        Assert.Equal("AF.61120*", Sh.Cells(6, 1).Text)
        Assert.Equal("ROUND(E6*F6,6)", Sh.Cells(7, 5).Formula)
        Assert.Equal(3500.0, CDbl(Sh.Cells(7, 5).Value))
        ' The second page holds the two remaining materials and leaves its third column empty.
        Assert.Equal({"Thép tròn", "Dây thép", Nothing}, {Sh.Cells(11, 5).Value, Sh.Cells(11, 6).Value, Sh.Cells(11, 7).Value})
        Assert.Equal(1224.0, CDbl(Sh.Cells(15, 5).Value))
        Assert.Equal({0, 16}, Job.DongBDHMuc)
        ' Category index 1 starts at row 16 according to DongBDHMuc, so the active row moves
        ' there.
        Job.NhayHangMuc(1, Spread)
        Assert.Equal(16, Sh.ActiveRowIndex)
    End Sub
End Class
