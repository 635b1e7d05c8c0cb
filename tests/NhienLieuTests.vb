Imports System.Data
Imports FarPoint.Win.Spread
Imports cNhienLieu = NhienLieu.cNhienLieu

''' <summary>007's sheet and dialogs over the example's host (NhienLieuJobs): two categories, machines M101, M201, M301.</summary>
Public Class NhienLieuTests
    ''' <summary>
    ''' xUnit makes a new instance per test, so each test gets its own host object from
    ''' NhienLieuJobs.
    ''' </summary>
    Private ReadOnly App As String = JetFiles.App()
    Private ReadOnly NL As cNhienLieu = NhienLieuJobs.TaoNhienLieu(App)

    Private Function O(ByVal Dong As Integer, ByVal Cot As Integer) As Object
        ' The value of a cell on NL.shPTVT is returned as stored; an empty cell gives Nothing.
        Return NL.shPTVT.Cells(Dong, Cot).Value
    End Function

    ''' <summary>Runs Job; once the dialog named Ten is up, runs Steps on it; message boxes "Thông báo !" get OK.</summary>
    Private Shared Sub KhiMo(ByVal Ten As String, ByVal Steps As Action(Of Form), ByVal Job As Action)
        ' One timer finds the dialog, and Loi carries an exception out of its tick handler.
        Dim Poll As New Timer With {.Interval = 100}, Loi As Exception = Nothing
        AddHandler Poll.Tick, Sub()
                                  Dim F As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Name = Ten AndAlso x.Visible)
                                  If F Is Nothing Then Return
                                  ' The timer stops as soon as the dialog is found, so Steps runs
                                  ' only once even when a message box pumps messages.
                                  Poll.Stop()
                                  Try
                                      Steps(F)
                                  Catch ex As Exception
                                      ' Closing the dialog on failure lets Job return so the error
                                      ' can be rethrown.
                                      Loi = ex : F.Close()
                                  End Try
                              End Sub
        Poll.Start()
        PressWhenShown("Thông báo !", "OK", Job)
        Poll.Dispose()
        ' The exception from Steps is rethrown with its original stack trace.
        If Loi IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(Loi).Throw()
    End Sub

    Private Shared Function Ctl(ByVal F As Form, ByVal Ten As String) As Object
        ' Find searches nested controls, and an unknown name throws IndexOutOfRangeException.
        ' Callers cast the Object result with CType.
        Return F.Controls.Find(Ten, True)(0)
    End Function

    <Fact>
    Sub TinhBuGia_WritesMachinesFuelsOperatorsAndKmay()
        NL.TinhBuGiaNhienLieuLuongTho()
        Assert.True(NL.DaTinhToan)
        ' M101: 83 l diesel × (20,500 − 18,000); per shift with the wage difference 459,000 − 390,346.
        Assert.Equal({"M101", 207500.0, 68654.0, 276154.0}, {O(11, 1), O(11, 17), O(11, 20), O(11, 23)})
        Assert.Equal({"Máy khác", 4832.7}, {O(21, 2), O(21, 24)})
        Assert.Equal({"TỔNG CỘNG", 1.1232}, {O(22, 2), O(22, 27)})
        ' The operator summary's money columns, "Tiền gốc" and "Tiền HT", formatted as the fuel summary's.
        Assert.Equal({"390,346", "459,000"}, {NL.shPTVT.Cells(30, 12).Text, NL.shPTVT.Cells(30, 15).Text})
        ' M301's three fuels follow one another with their task row, no blank row between.
        Assert.Equal({"Diesel", "Xăng", "Điện"}, {O(49, 11), O(56, 11), O(58, 11)})
        Assert.Equal(1.11089, O(60, 27))
    End Sub

    <Fact>
    Sub FuelDifferenceAndKmay_FollowThePricesAndTheAuxiliaryCoefficient()
        NL.TinhBuGiaNhienLieuLuongTho()
        ' Only the current diesel price cell on sheet 2 changes. Without another
        ' TinhBuGiaNhienLieuLuongTho call the sheet reads 83 × (21500 − 18000) = 290500, and Kmay
        ' becomes 1.15191.
        NL.Grd.Sheets(2).Cells(11, 3).Value = 21500
        Assert.Equal(290500.0, O(11, 17))
        Assert.Equal(1.15191, O(22, 27))
        NL.chkBuNLPhu.Checked = True
        NL.TinhBuGiaNhienLieuLuongTho()
        ' With the auxiliary fuel option on, the difference is multiplied by 1.05: 83 × 3500 ×
        ' 1.05.
        Assert.Equal(83 * 3500 * 1.05, O(11, 17))
    End Sub

    <Fact>
    Sub WageRule_PublishedTableGivesTheCurrentWageByOperatorAndRegion()
        NL.TinhBuGiaNhienLieuLuongTho()
        Assert.Equal({390346.0, 459000.0}, {O(14, 18), O(14, 19)})
        ' A different published wage table and region change only the current wage; the base wage
        ' 390346 stays.
        NL.cbLuongHT.Text = "Luong_HaNoi_2024"
        NL.cbVungHT.Text = "Sóc Sơn"
        NL.TinhBuGiaNhienLieuLuongTho()
        Assert.Equal({390346.0, 450000.0}, {O(14, 18), O(14, 19)})
    End Sub

    <Fact>
    Sub PercentageMode_WageDifferenceIsTheHeaderRateTimesTheBaseWage()
        NL.chkBuPhanTramLuong.Checked = True
        NL.TinhBuGiaNhienLieuLuongTho()
        ' Header rate 0.44 × 390346 = 171752.24, stored as 171752.2. The current wage column is
        ' left empty in this mode.
        Assert.Equal({0.44, 390346.0, Nothing, 171752.2}, {O(10, 20), O(11, 18), O(11, 19), O(11, 20)})
    End Sub

    <Fact>
    Sub RulePairMissingInNLMay_ShowsTheMessageAndWritesNothing()
        ' The rule choice at index 0 has no pair in NLMay. The message titled without diacritics
        ' is answered here directly.
        NL.cbTinhMayTheo.SelectedIndex = 0
        PressWhenShown("Thong bao!", "OK", Sub() NL.TinhBuGiaNhienLieuLuongTho())
        Assert.False(NL.DaTinhToan)
        ' Nothing was written, so the first cell of the sheet stays empty.
        Assert.Null(O(0, 0))
    End Sub

    <Fact>
    Sub HienAnCotCongTac_HideColumnsAndTaskRows_CapNhatHeSoKMayReadsKmay()
        NL.TinhBuGiaNhienLieuLuongTho()
        NL.cbHienBangNL.SelectedIndex = 1
        NL.chkHienCongTac.Checked = False
        NL.HienAnCot()
        NL.HienAnCongTac()
        ' Column 5 and task row 12 are hidden while column 17 and the machine row 11 stay visible.
        Assert.Equal({False, True, False, True}, {NL.shPTVT.Columns(5).Visible, NL.shPTVT.Columns(17).Visible, NL.shPTVT.Rows(12).Visible, NL.shPTVT.Rows(11).Visible})
        NL.CapNhatHeSoKMay()
        Assert.Equal({1.1232, 1.11089}, {NL.CongTrinh.HangMucs(0).HsrMay, NL.CongTrinh.HangMucs(1).HsrMay})
        ' The display copy of the coefficient uses a comma as decimal mark.
        Assert.Equal("1,1232", NL.CongTrinh.HangMucs(0).HsrMayShow)
    End Sub

    <Fact>
    Sub NhapTuyChonKhac_CopiesThePublishedTableAndRegionBackAndRecomputes()
        NL.TinhBuGiaNhienLieuLuongTho()
        Dim DaTinhLai As Boolean
        KhiMo("frmTuyChon", Sub(F)
                                ' Item 6 is "Luong_HaNoi_2024", and region 1 is "Sóc Sơn", as the
                                ' asserts below show.
                                CType(Ctl(F, "cbLuongHT"), ComboBox).SelectedIndex = 6
                                CType(Ctl(F, "cbVungHT"), ComboBox).SelectedIndex = 1
                                CType(Ctl(F, "cmdChapNhan"), Button).PerformClick()
                            End Sub, Sub() NL.NhapTuyChonKhac(DaTinhLai))
        Assert.True(DaTinhLai)
        Assert.Equal({"Luong_HaNoi_2024", "Sóc Sơn"}, {NL.cbLuongHT.Text, NL.cbVungHT.Text})
        Assert.Equal(450000.0, O(14, 19))
    End Sub

    <Fact>
    Sub NhapTuyChonKhac_AsksForTheRegionOfAPublishedTable_CancelLeavesTheHostAsItWas()
        NL.TinhBuGiaNhienLieuLuongTho()
        Dim DaTinhLai As Boolean = True
        KhiMo("frmTuyChon", Sub(F)
                                CType(Ctl(F, "cbLuongHT"), ComboBox).SelectedIndex = 6
                                ' With no region chosen for a published table, OK is refused and
                                ' the dialog stays visible. Cancel then leaves the host unchanged
                                ' and DaTinhLai False.
                                CType(Ctl(F, "cbVungHT"), ComboBox).SelectedIndex = -1
                                CType(Ctl(F, "cmdChapNhan"), Button).PerformClick()
                                Assert.True(F.Visible)
                                CType(Ctl(F, "cmdHuyBo"), Button).PerformClick()
                            End Sub, Sub() NL.NhapTuyChonKhac(DaTinhLai))
        Assert.False(DaTinhLai)
        Assert.Equal({"Thông tư 05/2016/TT-BXD", 459000.0}, {NL.cbLuongHT.Text, O(14, 19)})
    End Sub

    <Fact>
    Sub NhapGiaNhienLieu_SavesEachPriceUnderItsFuelAndUpdatesAllCategories()
        NL.TinhBuGiaNhienLieuLuongTho()
        Dim DaSua As Boolean
        For i = 0 To 1 ' each category has fuels of its own and keeps the coefficient its diesel had
            Dim HM As DtEngine.cHangMuc = NL.CongTrinh.HangMucs(i)
            Dim Cu As DtEngine.cNhienLieu() = Enumerable.Range(0, HM.TongNhienLieu + 1).Select(Function(k) HM.NhienLieus(k)).ToArray()
            HM.XoaNhienLieu()
            For Each Goc In Cu
                ' Each category gets a distinct coefficient (1.1 and 1.2), so the test can check
                ' that saving prices keeps it.
                HM.ThemNhienLieu(New DtEngine.cNhienLieuClass With {.MaSo = Goc.MaSo, .Ten = Goc.Ten, .DonVi = Goc.DonVi, .DonGiaGoc = Goc.DonGiaGoc, .DonGiaHT = Goc.DonGiaHT, .HeSo = {1.1, 1.2}(i)})
            Next
        Next
        KhiMo("frmGiaNL", Sub(F)
                              ' Row 1 column 4 of the grid is diesel's current price.
                              CType(Ctl(F, "grdGiaNL"), FpSpread).Sheets(0).Cells(1, 4).Value = 21500
                              CType(Ctl(F, "cmdLuu"), Button).PerformClick()
                              CType(Ctl(F, "cmdChapNhan"), Button).PerformClick()
                          End Sub, Sub() cNhienLieu.NhapGiaNhienLieu(App & NhienLieuJobs.TepGiaNL, NL.CongTrinh, NL.GiaiDoanTinh, 0, DaSua))
        Assert.True(DaSua)
        ' A file that does not exist makes NhapGiaNhienLieu return 9999.
        Assert.Equal(9999, cNhienLieu.NhapGiaNhienLieu(App & "\x.mdb", NL.CongTrinh, NL.GiaiDoanTinh, 0, DaSua))
        Assert.Equal({21500.0, 21500.0}, {NL.CongTrinh.HangMucs(0).NhienLieus(1).DonGiaHT, NL.CongTrinh.HangMucs(1).NhienLieus(1).DonGiaHT})
        Assert.Equal({1.1, 1.2}, {NL.CongTrinh.HangMucs(0).NhienLieus(1).HeSo, NL.CongTrinh.HangMucs(1).NhienLieus(1).HeSo})
        Dim T As DataTable = G8Data.cDataProcess.CreateMoveAbleTable(App & NhienLieuJobs.TepGiaNL, "Select GiaGoc.MaSo, GiaGoc.Ten, GiaGoc.DonGia, GiaHienTai.DonGia From GiaGoc, GiaHienTai Where GiaGoc.MaSo = GiaHienTai.MaSo Order By GiaGoc.MaSo")
        ' The file now holds diesel's new current price 21500 beside its base 18000, and the other
        ' fuels are unchanged.
        Assert.Equal({"1 Xăng 20000 22500", "2 Diesel 18000 21500", "3 Điện 1800 2100"}, T.Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r.ItemArray)))
    End Sub

    <Fact>
    Sub NhapTyLePhuCap_SavesTheRatesAndGivesCategoriesTheNonzeroOnes()
        Dim DaSua As Boolean
        KhiMo("frmPhuCap", Sub(F)
                               ' The second rate is set to 0. Only the nonzero rates, 20 % and 10
                               ' %, go to the categories, hence the two names below.
                               CType(Ctl(F, "grdPhuCap"), FpSpread).Sheets(0).Cells(1, 2).Value = 0
                               CType(Ctl(F, "cmdLuu"), Button).PerformClick()
                               CType(Ctl(F, "cmdChapNhan"), Button).PerformClick()
                           End Sub, Sub() cNhienLieu.NhapTyLePhuCap(App, NL.CongTrinh, NL.GiaiDoanTinh, 0, DaSua))
        Assert.True(DaSua)
        Dim PC As DtEngine.cPhuCap = NL.CongTrinh.HangMucs(1).PhuCap
        Assert.Equal({"Phụ cấp lưu động", "Phụ cấp không ổn định sản xuất"}, {PC.DsPhuCaps(0).TenPhuCap, PC.DsPhuCaps(1).TenPhuCap})
        Assert.Equal(DtEngine.eTinhTheo.ChiPhiVatLieuMayMoc, PC.DsPhuCaps(1).TinhTheo)
        Dim T As DataTable = G8Data.cDataProcess.CreateMoveAbleTable(App & "\Templates\Tinh.mdb", "Select TyLe From TyLePhuCap Where Tinh = 'HaNoi' Order By STT")
        Assert.Equal({20.0, 0.0, 10.0}, T.Rows.Cast(Of DataRow).Select(Function(r) CDbl(r(0))))
        ' The next sheet has table II of allowances and, per operator, 20% of the common minimum wage 1,490,000.
        NL.TinhBuGiaNhienLieuLuongTho()
        Assert.Equal("BẢNG II.)  CÁC TỶ LỆ PHỤ CẤP", O(9, 1))
        ' 20 % of 1,490,000 gives 298000 per operator.
        Assert.Equal({"+ Phụ cấp lưu động ( LTC x 20% )", 298000.0}, {NL.shPTVT.Cells(21, 2).Text, O(21, 18)})
    End Sub

    <Fact>
    Sub SharedHelpers_PublishedTablesRegionsAndRuleNames()
        Dim TepLuong As String = App & "\DonGia\HaNoi\LuongCB.mdb", Luong As New ComboBox, Vung As New ComboBox, DsVung As String() = Nothing
        Chay(TepLuong, "Alter Table ThamChieu Add Column GhiChu Memo") ' a memo column's size is far above 32767
        cNhienLieu.DienVanBanLuongTinhCongBo(TepLuong, Luong, True, True)
        cNhienLieu.DienVungLuongTinhCongBo(TepLuong, "Luong_HaNoi_2024", Vung, DsVung)
        Assert.Equal({"Luong_HaNoi_2024", "Ba Đình. Vùng 1", "Sóc Sơn"}, {Luong.Items(0), Vung.Items(0), DsVung(1)})
        ' "Sóc Sơn" gives "2". An unknown region and a missing file both give "0".
        Assert.Equal({"2", "0", "0"}, {cNhienLieu.XacDinhVung(TepLuong, "Luong_HaNoi_2024", "Sóc Sơn"), cNhienLieu.XacDinhVung(TepLuong, "Luong_HaNoi_2024", "Hoàn Kiếm"), cNhienLieu.XacDinhVung(App & "\x.mdb", "", "")})
        Assert.Equal({True, False}, {cNhienLieu.TinhTheoGio("1 Giờ"), cNhienLieu.TinhTheoGio("ca")})
        ' "N2.4/7" yields the group "N2", but a plain "N2" yields an empty string.
        Assert.Equal({"N2", ""}, {cNhienLieu.XacDinhNhomNC("N2.4/7"), cNhienLieu.XacDinhNhomNC("N2")})
        Dim ML As New NhienLieu.cMucLuong
        ' A return of 0 comes with both regional minimum wages filled in, as asserted below.
        Assert.Equal(0, ML.DocMucLuongToiThieu(App, "HaNoi", "DG_HaNoi_2020"))
        Assert.Equal({3980000.0, 4680000.0}, {ML.LuongVungGoc, ML.LuongVungHT})
    End Sub
End Class
