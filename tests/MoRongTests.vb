Imports DtEngine
Imports FarPoint.Win.Spread
Imports MoRong

''' <summary>017_MoRong over the example's project and workbook (example/MoRong.vb): 'Công trình' is shTL.</summary>
Public Class MoRongTests
    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so every test starts from a freshly
    ''' built project, workbook and empty ThongBao list. The tests below rely on this when they
    ''' change rows, categories or norms.
    ''' </summary>
    Private ReadOnly CongTrinh As cCongTrinh = MoRongJobs.TaoCongTrinh()
    ''' <summary>
    ''' These arrays get no value here. The constructor passes them to TaoBangTinh. The tests then
    ''' read DongDT(0) to DongDT(2) and hand DongDau and DongCuoi to the CSV export.
    ''' </summary>
    Private ReadOnly DongDau() As Integer, DongCuoi() As Integer, DongDT()() As Integer
    Private ReadOnly Spread As FpSpread
    Private ReadOnly shTL As SheetView
    ''' <summary>The text of each message box closed by KhiHien.</summary>
    Private ReadOnly ThongBao As New List(Of String)

    ''' <summary>
    ''' Sheet 0 is the sheet the category, norm and price tests act on. The export test also passes
    ''' sheets 1 and 2.
    ''' </summary>
    Sub New()
        Spread = MoRongJobs.TaoBangTinh(CongTrinh, DongDau, DongCuoi, DongDT)
        shTL = Spread.Sheets(0)
    End Sub

    ''' <summary>Runs Job; once the form named Ten shows, runs Steps on it. Message boxes ("Thông báo!", "Cảnh báo!" …)
    ''' are answered with OK and their text kept in ThongBao. Rethrows what Steps threw.</summary>
    Private Sub KhiHien(ByVal Ten As String, ByVal Steps As Action(Of Form), ByVal Job As Action)
        ' When Steps is Nothing, Da starts True, so the step timer never acts and KhiHien only
        ' answers message boxes. Loi carries an exception out of the tick handler to the caller.
        Dim Da As Boolean = Steps Is Nothing, Loi As Exception = Nothing
        ' These are WinForms timers, so they tick only while the message loop runs. Job must
        ' therefore block in a modal loop (ShowDialog or a message box) for either handler to run.
        Dim HopThoai As New Timer With {.Interval = 100}, Buoc As New Timer With {.Interval = 100}
        AddHandler HopThoai.Tick, Sub()
                                      ' OpenForms is copied with ToArray first because closing a
                                      ' form during the loop would change the collection being
                                      ' enumerated.
                                      For Each F As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                          ' Any visible form whose title is exactly one of these
                                          ' three strings counts as a message box. A title with
                                          ' other spacing or no diacritics is left open.
                                          If F.Visible AndAlso {"Thông báo!", "Thông báo !", "Cảnh báo!"}.Contains(F.Text) Then
                                              ' If the form type has no msgbox_text field, the
                                              ' title is recorded instead. Either way, ThongBao
                                              ' gets exactly one entry per box closed.
                                              Dim Chu = F.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                              ThongBao.Add(If(Chu Is Nothing, F.Text, CStr(Chu.GetValue(F))))
                                              F.Close()
                                          End If
                                      Next
                                  End Sub
        AddHandler Buoc.Tick, Sub()
                                  ' The step form is matched by Name, not by its title, and only
                                  ' while visible. A hidden form of that name is ignored.
                                  Dim F As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Visible AndAlso x.Name = Ten)
                                  If Da OrElse F Is Nothing Then Return
                                  ' Da is set before Steps runs. A button in Steps may open a
                                  ' message box whose modal loop lets this timer tick again, and
                                  ' Steps must not start a second time.
                                  Da = True
                                  Try
                                      Steps(F)
                                      ' Steps must end with the form closed or hidden. If it stays
                                      ' visible, ShowDialog would never return, so this counts as
                                      ' a failure.
                                      If F.Visible Then Throw New Exception(Ten & " stayed open")
                                  Catch ex As Exception
                                      ' Hiding the form ends its ShowDialog, so Job returns and
                                      ' the error can surface after the timers are gone.
                                      Loi = ex : F.Hide()
                                  End Try
                              End Sub
        ' Both timers start before Job because Job blocks until its form or message box is closed.
        HopThoai.Start() : Buoc.Start()
        Try
            Job()
        Finally
            ' Disposing in Finally stops both timers even when Job throws, so they cannot act on
            ' forms of a later test.
            HopThoai.Dispose() : Buoc.Dispose()
        End Try
        ' ExceptionDispatchInfo rethrows the error from Steps with its original stack trace. An
        ' exception from Job itself has already left at the Try above.
        If Loi IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(Loi).Throw()
    End Sub

    ''' <summary>
    ''' Find searches the whole control tree by name, and an unknown name throws
    ''' IndexOutOfRangeException. The Object result is used late-bound (.Text, .Checked,
    ''' .PerformClick) by the tests.
    ''' </summary>
    Private Shared Function C(ByVal F As Form, ByVal Ten As String) As Object
        Return F.Controls.Find(Ten, True)(0)
    End Function

    ''' <summary>The host's window with a tool strip button (the category dialogs open under it).</summary>
    Private Function NutCongCu() As ToolStripButton
        ' The window is shown and left open. Each test that uses it disposes it at the end through
        ' Nut.Owner.FindForm.
        Dim Nut As New ToolStripButton("Hạng mục"), Thanh As New ToolStrip, Chu As New Form
        Thanh.Items.Add(Nut) : Chu.Controls.Add(Thanh) : Chu.Show()
        Return Nut
    End Function

    ''' <summary>
    ''' DocHangMuc fills the three arrays, and each category becomes "name start-end". On the
    ''' initial workbook this gives "Móng 1-4, Thân 5-8, Mái 9-11".
    ''' </summary>
    Private Function HangMuc() As String
        Dim Ten() As String = Nothing, BD() As Integer = Nothing, KT() As Integer = Nothing
        MoRongJobs.DocHangMuc(shTL, Ten, BD, KT)
        Return String.Join(", ", Ten.Select(Function(t, i) t & " " & BD(i) & "-" & KT(i)))
    End Function

    <Fact>
    Sub ChietTinh_OneRowPerWorkItemAndNormRow_ThenForgetsFileAndBidRows()
        Dim Xuat As New cChietTinh, Thu As String = JetFiles.NewFolder()
        ' The name is asked with a .g8 extension; the next assert shows TenTep gets .csv in the
        ' same folder.
        PressWhenShown("Tên tệp CSV cần ghi", "Save", Sub() Xuat.HoiTenTep(Thu & "/NhaKho.g8"))
        Dim TenTep As String = Xuat.TenTep
        Assert.Equal(Thu & "/NhaKho.csv", TenTep)
        ' Each of the three bid rows from DongDT is handed over with its index 0 to 2 before the
        ' export.
        For i As Short = 0 To 2
            Xuat.NhanDongDuThau(i, DongDT(i))
        Next
        ' No form is expected, so Steps is Nothing and only the completion message box is
        ' answered.
        KhiHien("", Nothing, Sub() Xuat.XuatSangTepCSV(CongTrinh, shTL, Spread.Sheets(1), Spread.Sheets(2), 1, DongDau, DongCuoi, False, 3, 0, 0,
                                                   5, 4, 10, 0, 1, 1, 2, 3, 4, 5, 6, 7, 4, 5, 6))
        Assert.Equal({"Đã xuất xong sang tệp Excel dạng CSV"}, ThongBao)
        ' The file starts with the UTF-8 byte order mark EF BB BF.
        Assert.Equal({&HEF, &HBB, &HBF}, IO.File.ReadAllBytes(TenTep).Take(3).Select(Function(b) CInt(b)))
        Dim Dong() As String = IO.File.ReadAllLines(TenTep)
        Assert.Equal(19, Dong.Length)
        ' A work item row is number, code, name, unit, quantity, price, blank, amount, then the
        ' dates, 4 and KC-01. Here the amount is 10 × 1046520 = 10465200.
        Assert.Equal("1.1,AF.11111,Bê tông móng đá 1x2 M200,m3,10,1046520,,10465200,01/03/2026,4,05/03/2026,KC-01,", Dong(1))
        ' Norm rows start with an empty number field and end with a single extra field instead of
        ' the schedule fields. With unit % the amount is 10 % of 602000 = 60200.
        Assert.Equal(",Z999,Vật liệu khác,%,10,602000,,60200,10", Dong(5))
        ' A field holding a comma is quoted. The amount multiplies quantity, price and
        ' coefficient: 16.4 × 250000 × 1.2 = 4920000.
        Assert.Equal(",N3570,""Nhân công 3,5/7"",công,16.4,250000,1.2,4920000,20", Dong(6))
        ' 0.95 × 300000 = 285000; an empty coefficient field leaves the product of quantity and
        ' price.
        Assert.Equal(",M112,Máy trộn 250l,ca,0.95,300000,,285000,30", Dong(7))
        ' 1.2 × 17385000 = 20862000. This second work item has empty date fields but keeps KC-01.
        Assert.Equal("1.2,AF.61120,""Cốt thép móng, D<=18"",tấn,1.2,17385000,,20862000,,,,KC-01,", Dong(8))
        ' After a finished export the file name is cleared, so the next export has no name to
        ' write to.
        Assert.Null(Xuat.TenTep)
        ' A second export without a new name and bid rows reports the error and writes nothing.
        KhiHien("", Nothing, Sub() Xuat.XuatSangTepCSV(CongTrinh, shTL, Spread.Sheets(1), Spread.Sheets(2), 1, DongDau, DongCuoi, False, 3, 0, 0,
                                                   5, 4, 10, 0, 1, 1, 2, 3, 4, 5, 6, 7, 4, 5, 6))
        ' The error is the second message collected, after the completion message of the first
        ' export.
        Assert.StartsWith("Đã xảy ra lỗi trong quá trình xuất tệp CSV!", ThongBao(1))
    End Sub

    <Fact>
    Sub NoiSuyXa_MenuOpensTheFormAndOkWritesTheNormToTheActiveRow()
        Dim Menu As New cChucNangKhac, Chuot As New ContextMenuStrip, Su As String = Nothing
        ' Building the menu twice still leaves one item, so a repeated call does not add a
        ' duplicate.
        Menu.TaoMenuChucNangKhac(Chuot) : Menu.TaoMenuChucNangKhac(Chuot)
        Assert.Equal(1, Chuot.Items.Count)
        ' The handler gets its arguments ByRef and supplies the sheet, column 10 for the formula
        ' text and column 9 for the labour norm. Su records the row and value the form reports.
        AddHandler Menu.MenuNoiSuyLapDatXaClick, Sub(ByRef frm As frmNoiSuyLapDatXa, ByRef sh As SheetView, ByRef CotMaDG As Byte, ByRef CotGhiChu As Byte, ByRef CotNC As Byte)
                                                     sh = shTL : CotGhiChu = 10 : CotNC = 9
                                                     AddHandler frm.ThayDoiDinhMuc, Sub(Dong, SoCong, CongThuc) Su = Dong & " " & SoCong
                                                 End Sub
        ' The active cell's row, 2, is the row the form writes to.
        shTL.SetActiveCell(2, 0)
        KhiHien("frmNoiSuyLapDatXa", Sub(F)
                                         C(F, "txtTrongLuong").Text = "75"
                                         C(F, "cmdChapNhan").PerformClick()
                                     End Sub, Sub() Menu.mnuNoiSuyLapDatXa.PerformClick())
        ' Weight 75 lies between 50 and 100: 1.15 + (1.55 − 1.15) / 50 × 25 = 1.15 + 0.2 = 1.35.
        Assert.Equal("2 1.35", Su)
        Assert.Equal(1.35, CDbl(shTL.Cells(2, 9).Value))
        ' The formula text uses a comma as decimal mark, while the numeric cell holds 1.35.
        Assert.Equal("Nội suy định mức Nhân công nhóm : 1,15 + (1,55 - 1,15) / (100 - 50) x (75 - 50) = 1,35 (công)", shTL.Cells(2, 10).Value)
        Assert.True(Menu.frmNoiSuyLapDatXa.ThayDoi)
        Menu.Destructor()
    End Sub

    ''' <summary>Below the first weight from the origin, between weights with the coefficient, from 0 kg where the table
    ''' starts later, no result where it stops earlier (OK refused), the last value above the last weight.</summary>
    <Fact>
    Sub NoiSuy_RulesOfTheTable()
        ' The form is never shown for the first checks. Setting the controls is enough for
        ' txtKetQua to be recomputed.
        Dim F As New frmNoiSuyLapDatXa With {.LoaiNoiSuy = frmNoiSuyLapDatXa.eLoaiNoiSuy.LapDatXa}
        Dim KetQua = Function(TrongLuong As String, Cot As String, HeSo As Integer) As String
                         ' HeSo selects the coefficient in cbHeSo, and Cot names the option button
                         ' of the table column used.
                         C(F, "cbHeSo").SelectedIndex = HeSo : C(F, Cot).Checked = True
                         C(F, "txtTrongLuong").Text = TrongLuong
                         Return C(F, "txtKetQua").Text
                     End Function
        Assert.EndsWith("= 0,34 (công)", KetQua("10", "optCotDo", 0))
        ' Coefficient index 1 multiplies the interpolated value: 1.3 × 1.35 = 1.755.
        Assert.EndsWith("1,3 x (1,15 + (1,55 - 1,15) / (100 - 50) x (75 - 50)) = 1,755 (công)", KetQua("75", "optCotDo", 1))
        ' optCotHinh has no value at the first weight, so interpolation runs from 0 kg: 1.44 / 50
        ' × 40 = 1.152.
        Assert.EndsWith("0 + (1,44 - 0) / (50 - 0) x (40 - 0) = 1,152 (công)", KetQua("40", "optCotHinh", 0))
        ' 1200 kg lies above the last weight, so the last table value, 7.59, is taken as it is.
        Assert.EndsWith(": 7,59 = 7,59 (công)", KetQua("1200", "optCotHinh", 0))
        ' Past where the optCotDo column stops, the result text is empty. The dialog below then
        ' refuses OK on that empty result.
        Assert.Equal("", KetQua("600", "optCotDo", 0))
        KhiHien("frmNoiSuyLapDatXa", Sub(G)
                                         ' OK is refused with a message and the form stays up, so
                                         ' cmdHuyBo is what closes it.
                                         C(G, "cmdChapNhan").PerformClick() : C(G, "cmdHuyBo").PerformClick()
                                     End Sub, Sub() F.ShowDialog())
        Assert.Equal({"Xin hãy điền Trọng lượng xà để nội suy định mức nhân công"}, ThongBao)
        F.Dispose()
    End Sub

    <Fact>
    Sub HienHM_OkHidesTheUncheckedCategories_NoneCheckedIsRefused()
        Dim frm As New frmHienHM With {.CongTrinh = CongTrinh}, Nut As ToolStripButton = NutCongCu()
        Dim Ten() As String = Nothing, BD() As Integer = Nothing, KT() As Integer = Nothing
        MoRongJobs.DocHangMuc(shTL, Ten, BD, KT)
        ' BD and KT give each category's first and last row, so the handler can hide or show its
        ' rows on shTL.
        AddHandler frm.DaChonHangMucHien, Sub(HienHet) frm.HienHangMuc(shTL, BD, KT)
        KhiHien("frmHienHM", Sub(F)
                                 ' Unchecking index 1 leaves the first and third categories shown.
                                 C(F, "clbHangMuc").SetItemChecked(1, False)
                                 C(F, "cmdChapNhan").PerformClick()
                             End Sub, Sub() frm.HienThi(Nut))
        Assert.Equal({True, False, True}, {CongTrinh.HangMucs(0).Hien, CongTrinh.HangMucs(1).Hien, CongTrinh.HangMucs(2).Hien})
        Assert.False(frm.HienHet)
        ' Rows 4 and 9 belong to the first and third categories and stay visible. Rows 5 and 8 are
        ' the first and last rows of the unchecked one.
        Assert.Equal({True, False, False, True}, {shTL.Rows(4).Visible, shTL.Rows(5).Visible, shTL.Rows(8).Visible, shTL.Rows(9).Visible})
        KhiHien("frmHienHM", Sub(F)
                                 ' cmdBoCa unchecks everything and OK is refused. cmdChonCa then
                                 ' checks all, and OK is accepted.
                                 C(F, "cmdBoCa").PerformClick() : C(F, "cmdChapNhan").PerformClick()
                                 C(F, "cmdChonCa").PerformClick() : C(F, "cmdChapNhan").PerformClick()
                             End Sub, Sub() frm.HienThi(Nut))
        Assert.Equal({"Xin bạn hãy chọn hiển thị ít nhất 1 hạng mục"}, ThongBao)
        Assert.True(frm.HienHet)
        ' With all categories chosen again, the hidden rows of the second category are shown.
        Assert.True(shTL.Rows(5).Visible)
        Nut.Owner.FindForm.Dispose()
    End Sub

    ''' <summary>Asked first: No leaves the form open and deletes nothing; Yes removes the checked categories' rows.</summary>
    <Fact>
    Sub XoaHangMuc_AsksFirst_YesRemovesTheCheckedCategoriesRows()
        Dim Ten() As String = Nothing, BD() As Integer = Nothing, KT() As Integer = Nothing
        MoRongJobs.DocHangMuc(shTL, Ten, BD, KT)
        ' ConMo records whether the form is still visible right after OK, while the confirmation
        ' is answered No.
        Dim frm As New cXoaHangMuc(shTL, Ten, BD, KT), Nut As ToolStripButton = NutCongCu(), ConMo As Boolean
        PressWhenShown("Xác nhận", "No", Sub() KhiHien("frmHienHM", Sub(F)
                                                                        C(F, "clbHangMuc").SetItemChecked(0, True) : C(F, "cmdChapNhan").PerformClick()
                                                                        ConMo = F.Visible : C(F, "cmdHuyBo").PerformClick()
                                                                    End Sub, Sub() frm.HienThi(Nut)))
        Assert.True(ConMo)
        ' After No, the categories and their rows are unchanged.
        Assert.Equal("Móng 1-4, Thân 5-8, Mái 9-11", HangMuc())
        PressWhenShown("Xác nhận", "Yes", Sub() KhiHien("frmHienHM", Sub(F)
                                                                         C(F, "clbHangMuc").SetItemChecked(0, True) : C(F, "clbHangMuc").SetItemChecked(2, True)
                                                                         C(F, "cmdChapNhan").PerformClick()
                                                                     End Sub, Sub() frm.HienThi(Nut)))
        ' DsChon holds the checked indices from the highest down.
        Assert.Equal({2S, 0S}, frm.DsChon)
        Assert.False(frm.XoaHet)
        ' Only Thân is left, and its rows are renumbered from 1. Row 2 now holds its first item,
        ' AF.12313.
        Assert.Equal("Thân 1-4", HangMuc())
        Assert.Equal("AF.12313", shTL.Cells(2, 1).Value)
        Nut.Owner.FindForm.Dispose()
    End Sub

    <Fact>
    Sub DiChuyenHM_MovesTheCategoriesRowsInTheNewOrder_SameOrderAborts()
        Dim Ten() As String = Nothing, BD() As Integer = Nothing, KT() As Integer = Nothing
        MoRongJobs.DocHangMuc(shTL, Ten, BD, KT)
        Dim frm As New cDiChuyenHM(shTL, Ten, BD, KT), Nut As ToolStripButton = NutCongCu()
        KhiHien("frmHienHM", Sub(F)
                                 ' The third category is moved up three times. The asserted order
                                 ' shows it ends at the top after two presses.
                                 C(F, "clbHangMuc").SelectedIndex = 2
                                 C(F, "cmdLen").PerformClick() : C(F, "cmdLen").PerformClick() : C(F, "cmdLen").PerformClick()
                                 C(F, "cmdChapNhan").PerformClick()
                             End Sub, Sub() frm.HienThi(Nut))
        Assert.Equal(DialogResult.OK, frm.DialogResult)
        ' Row counts are kept: Mái's 3 rows become 1-3, Móng's 4 rows 4-7 and Thân's 4 rows 8-11.
        Assert.Equal("Mái 1-3, Móng 4-7, Thân 8-11", HangMuc())
        Assert.Equal("AK.12220", shTL.Cells(2, 1).Value)
        Assert.Equal("AF.61120", shTL.Cells(6, 1).Value)
        ' The boundaries are read again because the rows moved. A new cDiChuyenHM is built on the
        ' new order.
        MoRongJobs.DocHangMuc(shTL, Ten, BD, KT)
        frm = New cDiChuyenHM(shTL, Ten, BD, KT)
        KhiHien("frmHienHM", Sub(F) C(F, "cmdChapNhan").PerformClick(), Sub() frm.HienThi(Nut))
        ' Accepting without changing the order gives Abort instead of OK.
        Assert.Equal(DialogResult.Abort, frm.DialogResult)
        Nut.Owner.FindForm.Dispose()
    End Sub

    <Fact>
    Sub ThemHangMuc_AddsTenRowsACategory()
        Dim So As Short
        ' The new category is named with the number returned (1) and takes ten rows, 12-21. Its
        ' last row holds the total label, and its code cells use the colour passed in.
        PressWhenShown("Thêm hạng mục", "OK", Sub() So = cDiChuyenHM.ThemHangMuc(shTL, 1, 2, New Drawing.Font("Arial", 9), Drawing.Color.Blue))
        Assert.Equal(1, So)
        Assert.Equal("Móng 1-4, Thân 5-8, Mái 9-11, TÊN HẠNG MỤC MỚI 1 12-21", HangMuc())
        Assert.Equal("Tổng cộng: TÊN HẠNG MỤC MỚI 1", shTL.Cells(21, 2).Value)
        Assert.Equal(Drawing.Color.Blue, shTL.Cells(12, 1).ForeColor)
    End Sub

    Private Function XiCatDa(ByVal CatMin As Boolean, ByVal Steps As Action(Of Form)) As frmDoiXiCatDat
        ' The dialog is given the project, sheet and column numbers. DieuChinhXiCatDa runs only
        ' when the dialog ends with OK. The form is returned so the test can read TongThayDoi.
        XiCatDa = New frmDoiXiCatDat With {.CongTrinh = CongTrinh, .shTL = shTL, .TronHaoPhi = 4, .LoaiGia = 1, .CotMaDonGia = 1,
            .CotDgVL = 6, .CotDgVLP = 7, .CotHaoPhiVL = 8, .MauCongTacSuaDonGia = Drawing.Color.Red, .SangCatMin = CatMin}
        Dim frm As frmDoiXiCatDat = XiCatDa
        KhiHien("frmDoiXiCatDat", Steps, Sub() If frm.ShowDialog() = DialogResult.OK Then frm.DieuChinhXiCatDa())
    End Function

    Private Function DinhMuc(ByVal HM As Integer, ByVal CT As Integer) As Double()
        With CongTrinh.HangMucs(HM).CongTacs(CT)
            ' TongHaoPhiVL is used as the last index, not a count, hence the + 1 in the range.
            Return Enumerable.Range(0, .TongHaoPhiVL + 1).Select(Function(k) .HaoPhiVLs(k).KhoiLuong).ToArray()
        End With
    End Function

    ''' <summary>Cement +5 %, sand +12 %, stone less by (cement + sand × 1450) / 1550 for DA1…, 1500 otherwise; only
    ''' "C…" items with cement or sand count; prices recalculated into shTL. Both rates zero are refused.</summary>
    <Fact>
    Sub DoiXiCatDat_ChangesCementSandAndStone()
        Dim frm = XiCatDa(False, Sub(F)
                                     ' Both rates at 0 are refused with the message, and the form
                                     ' stays open for the second try.
                                     C(F, "txtTyLeXi").Text = "0" : C(F, "txtTyLeCat").Text = "0" : C(F, "cmdChapNhan").PerformClick()
                                     C(F, "txtTyLeXi").Text = "5" : C(F, "txtTyLeCat").Text = "12" : C(F, "cmdChapNhan").PerformClick()
                                 End Sub)
        Assert.Equal({"Xin hãy nhập Tỷ lệ % điều chỉnh xi măng, cát"}, ThongBao)
        Assert.Equal(2, frm.TongThayDoi)
        ' Cement 350 × 1.05 = 367.5 and sand 0.48 × 1.12 = 0.5376. Stone is 0.9 − (17.5 + 0.0576 ×
        ' 1450) / 1550 = 0.9 − 0.0652 = 0.8348.
        Assert.Equal({367.5, 0.5376, 0.8348, 1}, DinhMuc(0, 0))
        ' With the 1500 divisor: 415 × 1.05 = 435.75, 0.45 × 1.12 = 0.504, and 0.88 − (20.75 +
        ' 0.054 × 1450) / 1500 ≈ 0.814.
        Assert.Equal({435.75, 0.504, 0.814}, DinhMuc(1, 0))
        Assert.Equal({1000.0}, DinhMuc(1, 1))
        Assert.Equal(615100.0, CDbl(shTL.Cells(2, 6).Value))
        ' The changed item's code turns blue, and the unchanged item below stays black.
        Assert.Equal({Drawing.Color.Blue, Drawing.Color.Black}, {shTL.Cells(2, 1).ForeColor, shTL.Cells(3, 1).ForeColor})
        ' Column 8 lists each material code with its new quantity, separated by "; ".
        Assert.Equal("V001: 367.5; V002: 0.5376; V003: 0.8348; Z999: 1", shTL.Cells(2, 8).Value)
    End Sub

    ''' <summary>Fine sand on the selected item only: named "Cát mịn ML = 1,5 - 2", priced from the base and published
    ''' tables of the price file (VAT 10 %), stone raised by the sand's weight difference.</summary>
    <Fact>
    Sub DoiXiCatDat_FineSandOnTheSelectedItem()
        With CongTrinh.CSDL
            ' The price file and both table names must be set before the dialog runs, because the
            ' fine sand price comes from them.
            .TenTepGiaVL = JetFiles.App() & "\DonGia\DaNang\GiaVL.mdb" : .TenBangGiaVLGoc = "VL_DaNang_2024" : .TenBangGiaVLTb = "VL_DaNang_2024_TB"
        End With
        ' The active row 2 is the selected item, and only it is changed.
        shTL.SetActiveCell(2, 0)
        Dim frm = XiCatDa(True, Sub(F)
                                    ' With SangCatMin True, choice 1 of cbDoiCho replaces the sand
                                    ' with fine sand.
                                    C(F, "cbDoiCho").SelectedIndex = 1 : C(F, "cmdChapNhan").PerformClick()
                                End Sub)
        Assert.Equal(1, frm.TongThayDoi)
        Dim Cat As cHaoPhiDinhMuc = CongTrinh.HangMucs(0).CongTacs(0).HaoPhiVLs(1)
        Assert.Equal({"Cát mịn ML = 1,5 - 2", "CatMin"}, {Cat.TenVatTu, Cat.MaChuan})
        ' The price after VAT is the published price plus 10 %: 260000 × 1.1 = 286000.
        Assert.Equal({240000.0, 260000.0, 286000.0}, {Cat.DgGoc, Cat.DgTB, Math.Round(Cat.DgSauVAT)})
        ' Sand becomes 0.48 × 0.88 = 0.4224, and stone rises from 0.9 to 0.9617. The second
        ' category's item below keeps its norms.
        Assert.Equal({367.5, 0.4224, 0.9617, 1}, DinhMuc(0, 0))
        Assert.Equal({415.0, 0.45, 0.88}, DinhMuc(1, 0))
    End Sub

    Private Function CapNhat(ByVal Steps As Action(Of Form)) As frmCapNhatDinhMuc
        ' The column numbers match those the Dong helper reads back.
        CapNhat = New frmCapNhatDinhMuc With {.CongTrinh = CongTrinh, .shTL = shTL, .DuongDan = JetFiles.App(), .LoaiGia = 1,
            .CotMaDonGia = 1, .CotTen = 2, .CotDonVi = 3, .CotDgVL = 6, .CotDgVLP = 7, .CotDgNC = 11, .CotDgMay = 12,
            .CotHaoPhiVL = 8, .CotHaoPhiNC = 9, .CotHaoPhiMay = 13, .MauCongTacSuaDonGia = Drawing.Color.Red}
        Dim frm As frmCapNhatDinhMuc = CapNhat
        KhiHien("frmCapNhatDinhMuc", Steps, Sub() If frm.ShowDialog() = DialogResult.OK Then frm.CapNhatDinhMuc())
    End Function

    Private Function Dong(ByVal r As Integer) As String
        ' Columns are joined in this order: code, name, unit, four unit prices, then the material,
        ' labour and machine norm text columns.
        Return String.Join(" | ", {1, 2, 3, 6, 7, 11, 12, 8, 9, 13}.Select(Function(k) shTL.Cells(r, k).Text))
    End Function

    ''' <summary>The last edition over the whole project: items of the same code get its norms, name and unit; prices of
    ''' entries matched by name (cement, labour) or else by standard code (sand) stay, new ones are 0; unit prices
    ''' recalculated; VC.0001, not in the edition, stays and is not counted.</summary>
    <Fact>
    Sub CapNhatDinhMuc_WholeProjectTakesTheLastEdition()
        Dim frm = CapNhat(Sub(F) C(F, "cmdChapNhan").PerformClick())
        ' Four items change; VC.0001 is not counted.
        Assert.Equal(4, frm.TongThayDoi)
        Dim Cat As cHaoPhiDinhMuc = CongTrinh.HangMucs(0).CongTacs(0).HaoPhiVLs(1)
        Assert.Equal({"Cát vàng (cát bê tông)", "CATV", "0.469", "150000"}, {Cat.TenVatTu, Cat.MaChuan, CStr(Cat.KhoiLuong), CStr(Cat.DgTB)})
        Assert.Equal("AF.11111 | Bê tông móng, chiều rộng <= 250cm, đá 1x2, mác 200 | m3 | 587950 | 5880 | 395000 | 28500 | " &
                     "V001: 342; V002: 0.469; V003: 0.878; V007: 185; Z999: 1 | N3570: 1.58 | M112: 0.095; M0201: 0.089", Dong(2))
        Assert.Equal("AK.12220 | Lợp mái tôn múi, chiều dài bất kỳ | 100m2 | 10575000 | 0 | 0 | 0 | V006: 117.5; V009: 350 | N3570: 4.2 | ", Dong(10))
        Assert.Equal("VC.0001 | Vận chuyển xi măng | tấn | 1000000 | 0 | 0 | 0 | V001: 1000 |  | ", Dong(7))
        ' The updated item's code turns blue and VC.0001's stays black. The recalculated price
        ' cell gets MauCongTacSuaDonGia (red).
        Assert.Equal({Drawing.Color.Blue, Drawing.Color.Black, Drawing.Color.Red}, {shTL.Cells(2, 1).ForeColor, shTL.Cells(7, 1).ForeColor, shTL.Cells(2, 6).ForeColor})
    End Sub

    ''' <summary>An older edition on the selected rows (Thân), name and prices left: only AF.12313 changes.</summary>
    <Fact>
    Sub CapNhatDinhMuc_SelectionKeepsNameAndPricesWhenUnticked()
        ' The selection is rows 6 and 7 of column 0, so only items on those rows are updated.
        shTL.AddSelection(6, 0, 2, 1)
        Dim frm = CapNhat(Sub(F)
                              C(F, "cbDinhMuc").SelectedIndex = 0 : C(F, "cbDoiCho").SelectedIndex = 1
                              C(F, "chkThayTen").Checked = False : C(F, "chkTinhLaiDonGia").Checked = False
                              C(F, "cmdChapNhan").PerformClick()
                          End Sub)
        Assert.Equal(1, frm.TongThayDoi)
        ' The name stays as it was because chkThayTen is off. The price and norm columns show the
        ' older edition.
        Assert.Equal("AF.12313 | Bê tông cột M250 | m3 | 649700 | 0 | 0 | 0 | V001: 416; V002: 0.455; V005: 0.887 | N3570: 3.04 | ", Dong(6))
        ' The first category's item lies outside the selection and keeps its original norms.
        Assert.Equal({350.0, 0.48, 0.9, 1}, DinhMuc(0, 0))
    End Sub

    <Fact>
    Sub TachVT_BoTachClearsAndLocksTheOptions_TachRechecksLabourAndMachines()
        Dim frm As New frmTachVT
        KhiHien("frmTachVT", Sub(F)
                                 frm.chkTachVL.Checked = True
                                 frm.optBoTach.PerformClick()
                                 ' An assert failing here is caught by KhiHien, which hides the
                                 ' form and rethrows after Job returns.
                                 Assert.Equal({False, False, False, False}, {frm.chkTachVL.Checked, frm.chkTachNC.Checked, frm.chkTachMay.Checked, CBool(C(F, "grTach").Enabled)})
                                 frm.optTach.PerformClick()
                                 C(F, "cmdChapNhan").PerformClick()
                             End Sub, Sub() frm.ShowDialog())
        Assert.Equal("OK", frm.Tag)
        ' Choosing optTach again rechecks labour and machines but leaves materials unchecked.
        Assert.Equal({False, True, True}, {frm.chkTachVL.Checked, frm.chkTachNC.Checked, frm.chkTachMay.Checked})
        frm.Destructor() : frm.Dispose()
    End Sub

    <Fact>
    Sub MatKhau_EmptyIsRefused_TypedIsReturnedTrimmed()
        Dim frm As New frmMatKhau With {.MatKhau = ""}
        KhiHien("frmMatKhau", Sub(F)
                                  ' An empty password is refused with the message, and the form
                                  ' stays open for the next try.
                                  C(F, "cmdChapNhan").PerformClick()
                                  C(F, "txtMatKhau").Text = "  Mật khẩu 1 " : C(F, "cmdChapNhan").PerformClick()
                              End Sub, Sub() frm.ShowDialog())
        Assert.Equal({"Xin bạn vui lòng nhập mật khẩu!"}, ThongBao)
        Assert.Equal(DialogResult.OK, frm.DialogResult)
        Assert.Equal("Mật khẩu 1", frm.MatKhau)
        frm.Dispose()
    End Sub

    ''' <summary>Changing: a wrong old password, then a mismatched confirmation are refused; then set at 256 bits.
    ''' Removing: an empty new password gives Nothing at 128.</summary>
    <Fact>
    Sub MatKhauMoi_ChecksOldAndConfirmation_EmptyRemoves()
        Dim frm As New frmMatKhauMoi
        KhiHien("frmMatKhauMoi", Sub(F)
                                     C(F, "chkXacNhan").Checked = True
                                     ' chkXacNhan is checked before the old password is typed. The
                                     ' old password given to DatMatKhau is "cu", so "sai" is
                                     ' refused.
                                     C(F, "txtMatKhauCu").Text = "sai" : C(F, "txtMatKhau1").Text = "moi" : C(F, "txtMatKhau2").Text = "moi"
                                     C(F, "cmdChapNhan").PerformClick()
                                     ' The old password now matches, but the confirmation differs
                                     ' from "moi" and is refused.
                                     C(F, "txtMatKhauCu").Text = "cu" : C(F, "txtMatKhau2").Text = "khac" : C(F, "cmdChapNhan").PerformClick()
                                     C(F, "txtMatKhau2").Text = "moi" : C(F, "optAES256").Checked = True : C(F, "cmdChapNhan").PerformClick()
                                 End Sub, Sub() frm.DatMatKhau("cu", 192))
        Assert.Equal({"Không đúng mật khẩu cũ. Xin bạn vui lòng nhập lại.", "Xin hãy nhập lại mật khẩu ở 2 mục: ""Mật khẩu mới"" và ""Xác nhận mật khẩu mới"" giống nhau"}, ThongBao)
        Assert.Equal({"moi", "256"}, {frm.MatKhau, CStr(frm.LoaiMaHoa)})
        frm.Dispose()
        frm = New frmMatKhauMoi
        KhiHien("frmMatKhauMoi", Sub(F)
                                     ' With the new password fields left empty, OK clears the
                                     ' password and the result is set to 128.
                                     C(F, "chkXacNhan").Checked = True : C(F, "txtMatKhauCu").Text = "cu" : C(F, "cmdChapNhan").PerformClick()
                                 End Sub, Sub() frm.DatMatKhau("cu", 256))
        Assert.Equal(DialogResult.OK, frm.DialogResult)
        Assert.Equal({Nothing, "128"}, {frm.MatKhau, CStr(frm.LoaiMaHoa)})
        frm.Dispose()
    End Sub

    <Fact>
    Sub AutoUpdate_WritesTheChoiceAsTheFirstLine_ReopenedShowsIt()
        Dim App As String = JetFiles.App(), frm As New frmAutoUpdate, Tep As String = IO.Path.Combine(App, "CauHinh", "AutoUpdate.txt")
        Dim HuongDan As String = Nothing
        KhiHien("frmAutoUpdate", Sub(F)
                                     ' Label1 is read before any option changes, so it holds the
                                     ' help shown for the choice read at opening.
                                     HuongDan = C(F, "Label1").Text
                                     C(F, "optHuyBo").Checked = True : C(F, "cmdChapNhan").PerformClick()
                                 End Sub, Sub() frm.HienThi(App))
        ' The help under the first choice is the one cmdChapNhan writes for it.
        Assert.StartsWith("Tự động cập nhật mà không làm G8 treo", HuongDan)
        Assert.Equal(CByte(3), frm.AutoUpdate)
        ' The choice is written as the first line of CauHinh\AutoUpdate.txt.
        Assert.Equal("3", IO.File.ReadLines(Tep).First())
        frm.Dispose()
        frm = New frmAutoUpdate
        Dim Chon As Boolean
        KhiHien("frmAutoUpdate", Sub(F)
                                     ' A new form reads the file again, so the option saved as 3
                                     ' comes up checked.
                                     Chon = C(F, "optHuyBo").Checked : C(F, "cmdHuyBo").PerformClick()
                                 End Sub, Sub() frm.HienThi(App))
        Assert.True(Chon)
        frm.Dispose()
        ' A first line other than 1 to 3 gives the middle option.
        IO.File.WriteAllText(Tep, "4" & vbCrLf & "3")
        ' The first line is "4", out of range, so the result is 2 even though the second line is
        ' "3".
        Assert.Equal(CByte(2), frmAutoUpdate.XacDinhAutoUpdate(Tep))
    End Sub
End Class
