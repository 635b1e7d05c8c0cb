Imports System.Data.OleDb
Imports FarPoint.Win.Spread
Imports DuToanEx60
Imports G8Data

''' <summary>008_DuToanEx60's dictionaries, references and pickers, driven through their forms as the example joins them.</summary>
Public Class DuToanTuDienTests
    ''' <summary>
    ''' App is the folder prefix joined in front of every database path in these tests, so each
    ''' relative path below begins with a separator.
    ''' </summary>
    Private ReadOnly App As String = JetFiles.App()
    ''' <summary>
    ''' Buoc is shared by Khi and the timer in Chay. Each entry pairs a form name or caption with
    ''' its steps, and entries are used strictly front to back, so a later entry waits until every
    ''' earlier one has matched.
    ''' </summary>
    Private ReadOnly Buoc As New Queue(Of KeyValuePair(Of String, Action(Of Form)))

    ''' <summary>Queues a step: when a form of this name (or caption) is shown, Steps runs on it once, in queue order.</summary>
    Private Sub Khi(ByVal Ten As String, ByVal Steps As Action(Of Form))
        ' Queuing only stores the step; nothing runs until Chay starts its timer, so each Khi call
        ' of a test must come before its Chay.
        Buoc.Enqueue(New KeyValuePair(Of String, Action(Of Form))(Ten, Steps))
    End Sub

    ''' <summary>Runs Job while the queued steps run on the forms it shows, then disposes them; rethrows what a step threw;
    ''' all steps must run.</summary>
    Private Sub Chay(ByVal Job As Action)
        HopThoaiMono.CaiDat()
        ' Loi keeps only the first exception a step throws. DaHien collects each form a step ran
        ' on, so all of them can be disposed after the job.
        Dim Loi As Exception = Nothing, DaHien As New List(Of Form)
        ' A WinForms Timer ticks through the message loop on the UI thread, so it still fires
        ' every 100 ms while the job is blocked inside a modal ShowDialog.
        Dim Poll As New Timer With {.Interval = 100}
        AddHandler Poll.Tick, Sub()
                                  ' Once the queue is empty the tick does nothing, so forms shown
                                  ' after the last step are left to the job.
                                  If Buoc.Count = 0 Then Return
                                  ' ToArray copies OpenForms, so the loop walks a fixed list even
                                  ' while forms open and close.
                                  For Each F As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                      ' Only the head of the queue is compared. A form that is
                                      ' hidden or disabled behind its own modal dialog is passed
                                      ' over until it is usable again.
                                      If F.Visible AndAlso F.Enabled AndAlso (F.Name = Buoc.Peek.Key OrElse F.Text = Buoc.Peek.Key) Then
                                          ' The entry is removed before its step runs, so the next
                                          ' tick already looks for the following name, even while
                                          ' this step sits inside a modal dialog it opened.
                                          Dim B = Buoc.Dequeue
                                          DaHien.Add(F)
                                          ' BeginInvoke posts the step instead of running it
                                          ' inside the tick. The tick returns at once and the
                                          ' timer keeps polling while the step's clicks open
                                          ' further modal forms.
                                          F.BeginInvoke(Sub()
                                                            Try
                                                                B.Value.Invoke(F)
                                                            Catch ex As Exception
                                                                ' Only the first failure is kept; failures from
                                                                ' steps whose forms are already being torn down are
                                                                ' dropped.
                                                                If Loi Is Nothing Then Loi = ex
                                                                ' Hiding the form ends its modal loop, so the job
                                                                ' can return and the failure surfaces instead of the
                                                                ' test hanging.
                                                                F.Hide()
                                                            End Try
                                                        End Sub)
                                          ' At most one form is matched per tick, so the next
                                          ' entry waits at least one more interval.
                                          Return
                                      End If
                                  Next
                              End Sub
        ' The timer starts before the job because the job blocks in ShowDialog, and only the timer
        ' can reach the forms it shows.
        Poll.Start()
        Try
            Job()
        Finally
            ' The timer is stopped in Finally, so a failed job does not leave it firing into later
            ' tests.
            Poll.Stop()
            Poll.Dispose()
            ' The parts' Destructors close hidden dialogs, which Mono leaves undisposed; disposed here, not by the finalizer.
            For Each F As Form In DaHien
                F.Dispose()
            Next
        End Try
        ' ExceptionDispatchInfo rethrows the step's exception with its original stack trace, after
        ' the forms are already disposed.
        If Loi IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(Loi).Throw()
        ' A leftover entry means an expected form never appeared under that name or caption. This
        ' fails the test even when every step that did run passed.
        Assert.Empty(Buoc)
    End Sub

    Private Shared Function O(Of T As Control)(ByVal F As Form, ByVal Ten As String) As T
        ' The search covers the whole control tree. A missing name throws when indexing the empty
        ' result, and a wrong type throws from CType.
        Return CType(F.Controls.Find(Ten, True)(0), T)
    End Function

    ''' <summary>Clicks the button; a form left disabled by a dialog ended with Hide is enabled first, as HopThoaiMono does when idle.</summary>
    Private Shared Sub Bam(ByVal F As Form, ByVal Ten As String)
        F.Enabled = True
        O(Of Button)(F, Ten).PerformClick()
    End Sub

    ''' <summary>Presses the message box button whose text (without its access key) is Nut.</summary>
    Private Shared Sub Tra(ByVal F As Form, ByVal Nut As String)
        For Each B As Button In F.Controls.OfType(Of Button)()
            ' Removing "&" drops the access-key marker, so "&Yes" compares equal to "Yes" and
            ' callers pass the plain caption.
            If B.Text.Replace("&", "").Trim = Nut Then B.PerformClick() : Return
        Next
        ' This throw happens inside a step, so Chay catches it, hides the box and rethrows it
        ' after the job.
        Throw New Exception("No button " & Nut & " on " & F.Text)
    End Sub

    Private Function Doc(ByVal Tep As String, ByVal Sql As String) As DataTable
        ' Doc is used after each job to check what the forms actually wrote to the Access file.
        Return cDataProcess.CreateMoveAbleTable(App & Tep, Sql)
    End Function

    ''' <summary>The group dictionary: a group added, renamed and another deleted; a chapter through frmCM; a new empty table, then dropped.</summary>
    <Fact>
    Sub TuDienNhom_GroupsChapterAndNewTable()
        ' Clicks that open frmCM, frmTen or the confirmation box return only after the later
        ' queued steps close those forms. So these lines run interleaved with the Khi entries
        ' below, in that order.
        Khi("frmTDN", Sub(F)
                          Dim Chuong = O(Of ComboBox)(F, "cbChuong"), Luoi = O(Of FpSpread)(F, "grdTDN")
                          Assert.Equal({"AA - Công tác chuẩn bị mặt bằng xây dựng", "AB - Công tác đào, đắp đất, đá, cát", "AF - Công tác bê tông tại chỗ"}, Chuong.Items.Cast(Of String))
                          ' Index 1 is chapter AB in the list just asserted; the section box, grid
                          ' and text below reflect that choice.
                          Chuong.SelectedIndex = 1
                          Assert.Equal({"AB.1 - Đào đất", "AB.2 - Đắp đất"}, O(Of ComboBox)(F, "cbMuc").Items.Cast(Of String))
                          Assert.Equal(2, Luoi.ActiveSheet.RowCount)
                          Assert.Equal("Đào xúc đất, đổ đúng nơi quy định.", O(Of RichTextBox)(F, "txtTPCV").Text.Trim)
                          ' The code is typed in lower case, and the check after the job finds it
                          ' as AB.1300.
                          O(Of TextBox)(F, "txtMa").Text = "ab.1300"
                          O(Of TextBox)(F, "txtTen").Text = "Đào kênh mương"
                          O(Of RichTextBox)(F, "txtTPCV").Text = "Đào kênh"
                          ' Selecting all the text makes cmdBold apply to all of it. The later
                          ' Contains("\b") check then finds the RTF bold control word in NoiDung.
                          O(Of RichTextBox)(F, "txtTPCV").SelectAll()
                          Bam(F, "cmdBold")
                          Bam(F, "cmdThem")
                          O(Of TextBox)(F, "txtTen").Text = "Đào kênh, mương"
                          ' cmdSua edits the row just added, so the stored Ten is the edited name,
                          ' not the one used when adding.
                          Bam(F, "cmdSua")
                          ' Row 0 of chapter AB is AB.1100, the code the check after the job finds
                          ' gone.
                          Luoi.ActiveSheet.ActiveRowIndex = 0
                          Bam(F, "cmdXoa")
                          ' This opens frmCM, and chapter AK added there is checked in the file
                          ' after the job.
                          Bam(F, "cmdThemChuong")
                          ' cmdNew goes through frmTen with the name TDN_Moi and OptBang checked;
                          ' the new table exists with no rows.
                          Bam(F, "cmdNew")
                          Assert.Equal("TDN_Moi", O(Of ComboBox)(F, "cbTDN").Text)
                          Assert.Equal(0, Doc("\DinhMuc\DinhMuc\TdNhom.mdb", "Select * From TDN_Moi").Rows.Count)
                          ' Dropping the table is confirmed by the second Yes, and the list is
                          ' back to its two earlier tables.
                          Bam(F, "cmdXoaBang")
                          Assert.Equal({"TDN_1776", "TDN_HaNoi"}, O(Of ComboBox)(F, "cbTDN").Items.Cast(Of String))
                          ' Closing lets NhapSuaTuDienNhom return; the job expects it to return 0.
                          Bam(F, "cmdDong")
                      End Sub)
        ' This entry is matched by caption and answers the delete of row 0.
        Khi("Xác nhận ?", Sub(F) Tra(F, "Yes"))
        Khi("frmCM", Sub(F)
                         O(Of TextBox)(F, "txtMa").Text = "AK"
                         O(Of TextBox)(F, "txtTen").Text = "Công tác hoàn thiện"
                         O(Of RichTextBox)(F, "txtQD").Text = "Đá ốp lát"
                         Bam(F, "cmdThem")
                         Bam(F, "cmdDong")
                     End Sub)
        Khi("frmTen", Sub(F)
                          O(Of TextBox)(F, "TxtDG").Text = "TDN_Moi"
                          O(Of RadioButton)(F, "OptBang").Checked = True
                          Bam(F, "CmdCN")
                      End Sub)
        ' The two identical captions are told apart only by their place in the queue; this one
        ' answers cmdXoaBang.
        Khi("Xác nhận ?", Sub(F) Tra(F, "Yes"))
        Chay(Sub()
                 ' The properties are set before NhapSuaTuDienNhom, which shows frmTDN modally and
                 ' returns only after cmdDong.
                 Dim TDN As New clsTuDienNhom
                 TDN.DsFonts = New ComboBox().Items
                 TDN.DsFonts.Add("Times New Roman")
                 TDN.pTinhHT = "Hà Nội"
                 TDN.pBangTDNHT = "TDN_1776"
                 TDN.pAppPath = App
                 Assert.Equal(0, TDN.NhapSuaTuDienNhom())
                 ' Destructor runs inside the job, while the timer still runs and before Chay
                 ' disposes the forms it saw.
                 TDN.Destructor()
             End Sub)
        Dim Tep As String = "\DinhMuc\DinhMuc\TdNhom.mdb"
        ' Rows(0) throws when no row matches, so this line also proves the add happened.
        Dim Moi As DataRow = Doc(Tep, "Select * From TDN_1776 Where Ma = 'AB.1300'").Rows(0)
        ' Loai 3 and the chapter and section codes come from the form's state at cmdThem: chapter
        ' AB and section AB.1.
        Assert.Equal({"Đào kênh, mương", "3", "AB", "AB.1"}, {Moi("Ten"), Moi("Loai").ToString, Moi("MaChuong"), Moi("MaMuc")})
        Assert.Contains("\b", Moi("NoiDung").ToString)
        Assert.Equal(0, Doc(Tep, "Select Ma From TDN_1776 Where Ma = 'AB.1100'").Rows.Count)
        ' Chapters are the rows with Loai 1. NoiDung holds RTF, so it is read back through a
        ' RichTextBox to compare plain text.
        Dim DongAK As DataRow = Doc(Tep, "Select MaChuong, NoiDung From TDN_1776 Where Ma = 'AK' And Loai = 1").Rows(0)
        Assert.Equal("AK", DongAK("MaChuong"))
        Assert.Equal("Đá ốp lát", New RichTextBox With {.Rtf = DongAK("NoiDung")}.Text.Trim)
        ' TDN_Moi no longer appears among the file's tables.
        Assert.Equal({"TDN_1776"}, cDataProcess.ListTablesInAccessFile(App & Tep))
    End Sub
    ''' <summary>A group's Vietnamese text saved by Sửa reads back as typed when the dictionary is opened again (Mono's RTF
    ''' written with \uN?); deleting the last group of a list then shows the group above it.</summary>
    <Fact>
    Sub TuDienNhom_VietnameseText_LastGroupDeleted()
        ' The text is compared only after a fresh open, so it must survive the round trip through
        ' the file, not just sit in the control.
        Const Chu As String = "Đào đất cấp III, sửa đáy"
        Khi("frmTDN", Sub(F)
                          O(Of ComboBox)(F, "cbChuong").SelectedIndex = 1
                          ' Phim runs the grid's key handler as if Down were pressed, moving from
                          ' the first group of AB to the second.
                          Phim(O(Of FpSpread)(F, "grdTDN"), Keys.Down)
                          O(Of RichTextBox)(F, "txtTPCV").Text = Chu
                          Bam(F, "cmdSua")
                          Bam(F, "cmdDong")
                      End Sub)
        ' The first form is no longer visible after cmdDong, so this entry can only match the
        ' frmTDN of the loop's second pass.
        Khi("frmTDN", Sub(F)
                          O(Of ComboBox)(F, "cbChuong").SelectedIndex = 1
                          Phim(O(Of FpSpread)(F, "grdTDN"), Keys.Down)
                          Assert.Equal(Chu, O(Of RichTextBox)(F, "txtTPCV").Text.Trim)
                          ' The second row is the last of chapter AB; after deleting it, the code
                          ' box shows AB.1100, the row above.
                          Bam(F, "cmdXoa")
                          Assert.Equal("AB.1100", O(Of TextBox)(F, "txtMa").Text)
                          Bam(F, "cmdDong")
                      End Sub)
        ' Only one Yes is queued, because only the second pass deletes anything.
        Khi("Xác nhận ?", Sub(F) Tra(F, "Yes"))
        Chay(Sub()
                 ' Each pass uses a new instance, so the second pass reads the text from the file,
                 ' not from the first form.
                 For Lan = 1 To 2
                     Dim TDN As New clsTuDienNhom
                     TDN.DsFonts = New ComboBox().Items
                     TDN.pAppPath = App
                     TDN.NhapSuaTuDienNhom()
                     TDN.Destructor()
                 Next
             End Sub)
    End Sub
    ''' <summary>A section is added under the current chapter; deleting a chapter takes its sections and groups with it.</summary>
    <Fact>
    Sub TuDienNhom_SectionUnderChapter_ChapterDeleteTakesItsRows()
        Khi("frmTDN", Sub(F)
                          O(Of ComboBox)(F, "cbChuong").SelectedIndex = 1
                          ' With AB current, CmdThemMuc opens the first frmCM; cmdThemChuong then
                          ' opens it again for the second entry.
                          Bam(F, "CmdThemMuc")
                          Bam(F, "cmdThemChuong")
                          ' Two chapters remain because the second frmCM step deleted one of the
                          ' three.
                          Assert.Equal(2, O(Of ComboBox)(F, "cbChuong").Items.Count)
                          Bam(F, "cmdDong")
                      End Sub)
        Khi("frmCM", Sub(F)
                         ' The grid opened by CmdThemMuc holds AB's two sections, and AB.3 is
                         ' added as a third.
                         Assert.Equal(2, O(Of FpSpread)(F, "grdCM").ActiveSheet.RowCount)
                         O(Of TextBox)(F, "txtMa").Text = "AB.3"
                         O(Of TextBox)(F, "txtTen").Text = "Đào đá"
                         Bam(F, "cmdThem")
                         Bam(F, "cmdDong")
                     End Sub)
        Khi("frmCM", Sub(F)
                         ' In the list opened by cmdThemChuong, row 1 is AB, the second of the
                         ' three chapters; the queued Yes confirms its delete.
                         O(Of FpSpread)(F, "grdCM").ActiveSheet.ActiveRowIndex = 1
                         Bam(F, "cmdXoa")
                         Bam(F, "cmdDong")
                     End Sub)
        Khi("Xác nhận ?", Sub(F) Tra(F, "Yes"))
        Chay(Sub()
                 Dim TDN As New clsTuDienNhom
                 TDN.DsFonts = New ComboBox().Items
                 TDN.pAppPath = App
                 TDN.NhapSuaTuDienNhom()
                 TDN.Destructor()
             End Sub)
        ' No row of TDN_1776 keeps MaChuong AB, so the sections and groups filed under it, AB.3
        ' included, went with the chapter.
        Assert.Equal(0, Doc("\DinhMuc\DinhMuc\TdNhom.mdb", "Select Ma From TDN_1776 Where MaChuong = 'AB'").Rows.Count)
    End Sub
    Private Shared Sub Phim(ByVal Luoi As Control, ByVal Key As Keys)
        ' OnKeyDown is protected, so it is called through reflection. Invoke dispatches to the
        ' grid's own override, as a real key press would, without needing focus or a window
        ' message.
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Luoi, {New KeyEventArgs(Key)})
    End Sub

    ''' <summary>The reference table: a row's sPath parts in its check boxes and back, its unit and material prices picked
    ''' from the province's own files; a new province with a table picked from the shared file (marked D).</summary>
    <Fact>
    Sub ThamChieu_EditsRowAndAddsProvince()
        ' MoTep builds the step for a file-open dialog: it types the full path into the first
        ' combo box that accepts typing, then presses Open.
        Dim MoTep = Function(Duong As String) New Action(Of Form)(Sub(F)
                                                                      F.Controls.OfType(Of ComboBox).First(Function(C) C.DropDownStyle = ComboBoxStyle.DropDown).Text = App & Duong
                                                                      Tra(F, "Open")
                                                                  End Sub)
        Khi("frmTinh", Sub(F)
                           Dim Luoi = O(Of FpSpread)(F, "grdVT")
                           Assert.Equal(3, Luoi.ActiveSheet.RowCount)
                           ' Two Down presses move from row 0 to row 2. Each check box mirrors one
                           ' comma-separated part of sPath, D checked and T clear: "T,D,D,T,T,T"
                           ' shows False, True, True, False, False, False.
                           Phim(Luoi, Keys.Down) : Phim(Luoi, Keys.Down)
                           Assert.Equal({False, True, True, False, False, False}, {"chkDM", "chkPLV", "chkTDVT", "chkNC", "chkMay", "chkTDNhom"}.Select(Function(C) O(Of CheckBox)(F, C).Checked))
                           ' Both boxes are emptied first, so the asserted names can only come
                           ' from the pickers.
                           O(Of TextBox)(F, "txtDG").Text = "" : O(Of TextBox)(F, "txtVL").Text = ""
                           ' Each click opens a file dialog and then frmChon; the queued entries
                           ' pick the province's DonGia.mdb and GiaVL.mdb and accept the offered
                           ' table.
                           Bam(F, "cmdDG") : Bam(F, "cmdVL")
                           Assert.Equal({"DG_HaNoi_2023", "VL_HaNoi_2023"}, {O(Of TextBox)(F, "txtDG").Text, O(Of TextBox)(F, "txtVL").Text})
                           O(Of TextBox)(F, "txtLuongVung").Text = "4800000"
                           Bam(F, "cmdSua")
                           ' cmdThemTinh opens frmThemTinh, and the names typed there become
                           ' ThuMuc and Ten_Tinh of the new row.
                           Bam(F, "cmdThemTinh")
                           ' TdNhom is picked from the file under DinhMuc, not a province folder.
                           ' The new row's last sPath part is D while the other five stay T.
                           Bam(F, "cmdTdNhom")
                           Assert.Equal("TDN_1776", O(Of TextBox)(F, "TxtTdNhom").Text)
                           Bam(F, "cmdThem")
                           Bam(F, "CmdDong")
                       End Sub)
        ' The remaining entries are matched by dialog caption, in the order the clicks above open
        ' them.
        Khi("Tên tệp Đơn giá cần mở ?", MoTep("/DonGia/HaNoi/DonGia.mdb"))
        Khi("frmChon", Sub(F) Bam(F, "cmdCN"))
        Khi("Tên tệp Vật liệu cần mở ?", MoTep("/DonGia/HaNoi/GiaVL.mdb"))
        Khi("frmChon", Sub(F) Bam(F, "cmdCN"))
        Khi("frmThemTinh", Sub(F)
                               O(Of TextBox)(F, "TxtTinh").Text = "Hải Phòng"
                               O(Of TextBox)(F, "TxtThuMuc").Text = "HaiPhong"
                               Bam(F, "CmdCN")
                           End Sub)
        Khi("Tên tệp Từ điển nhóm cần mở ?", MoTep("/DinhMuc/DinhMuc/TdNhom.mdb"))
        Khi("frmChon", Sub(F) Bam(F, "cmdCN"))
        Chay(Sub()
                 Dim TC As New clsReferences
                 TC.pTinhHT = "Hà Nội"
                 TC.pAppPath = App
                 TC.NhapSua()
                 TC.Destructor()
             End Sub)
        ' Order By ID puts the edited row (ID 5) first and the new row second, as the asserts
        ' below read them.
        Dim Tinh As DataTable = Doc("\Templates\Tinh.mdb", "Select ThuMuc, Ten_Tinh, TdNhom, sPath, LuongVung, STT From Tinh Where ID = 5 Or ThuMuc = 'HaiPhong' Order By ID")
        ' For the edited row only the first five columns are compared; for the new row all six
        ' are, with LuongVung 0 and STT 1.
        Assert.Equal({"HaNoi", "Hà Nội", "TDN_HaNoi", "T,D,D,T,T,T", "4800000"}, Tinh.Rows(0).ItemArray.Take(5).Select(Function(V) V.ToString))
        Assert.Equal({"HaiPhong", "Hải Phòng", "TDN_1776", "T,T,T,T,T,D", "0", "1"}, Tinh.Rows(1).ItemArray.Select(Function(V) V.ToString))
    End Sub
    ''' <summary>
    ''' PLV starts the form on code Ma in table PLV_1776 and returns only after it closes.
    ''' HienThiNutChon must come before NhapSua for picker use. The instance is returned so the
    ''' caller can read results and call Destructor.
    ''' </summary>
    Private Function PLV(ByVal Ma As String, ByVal Chon As Boolean) As clsPLV
        PLV = New clsPLV
        PLV.pBangVTHT = "PLV_1776"
        PLV.pTinhHT = "Hà Nội"
        PLV.MaPLVHienTai = Ma
        PLV.pAppPath = App
        If Chon Then PLV.HienThiNutChon()
        PLV.NhapSua()
    End Function

    ''' <summary>The mortar appendix: a quantity changed in the code's materials is saved; as a picker it returns the chosen code.</summary>
    <Fact>
    Sub PhuLucVua_SavesMaterialsAndPicksCode()
        Khi("frmPLV", Sub(F)
                          Dim HP As SheetView = O(Of FpSpread)(F, "grdHP").ActiveSheet
                          Assert.Equal({"V00001", "Xi măng PC30", "kg", "V00002", "Cát vàng"}, {HP.Cells(0, 0).Text, HP.Cells(0, 1).Text, HP.Cells(0, 2).Text, HP.Cells(1, 0).Text, HP.Cells(1, 1).Text})
                          ' Column 3 of row 0, material V00001, is the quantity stored as HP; it
                          ' is set to 400.
                          HP.Cells(0, 3).Value = 400
                          Bam(F, "cmdSua")
                          Bam(F, "CmdDong")
                      End Sub)
        Khi("frmPLV", Sub(F)
                          ' Up moves one row above the code the form opened on, C1234; the check
                          ' after the job shows that row is B1213.
                          Phim(O(Of FpSpread)(F, "grdVT"), Keys.Up)
                          Bam(F, "cmdChon")
                      End Sub)
        Dim Chon As clsPLV = Nothing
        Chay(Sub()
                 ' The first pass edits the quantity and is destroyed before the picker pass opens
                 ' a new form.
                 PLV("C1234", False).Destructor()
                 Chon = PLV("C1234", True)
             End Sub)
        ' TongVatTuChon reads 0 while VatTuChon(0) holds the chosen code, its name and its unit.
        Assert.Equal({"0", "B1213", "Vữa xi măng cát mịn ML>2, mác 75", "m3"}, {Chon.TongVatTuChon.ToString, Chon.VatTuChon(0).MaSo, Chon.VatTuChon(0).TenVatTu, Chon.VatTuChon(0).DonVi})
        Chon.Destructor()
        Dim Bang As DataTable = Doc("\DinhMuc\DinhMuc\PLVua.mdb", "Select MaVT, HP, STT From PLV_1776 Where MSPLV = 'C1234' Order By STT")
        ' Ordered by STT, the rows read V00001, V00002, V00004, V00003, and row 0 carries the 400
        ' typed into the grid.
        Assert.Equal({"V00001", "V00002", "V00004", "V00003"}, Bang.Rows.Cast(Of DataRow).Select(Function(R) R("MaVT").ToString))
        Assert.Equal(400.0, Bang.Rows(0)("HP"))
    End Sub

    ''' <summary>Opened with no code to go back to, the first code's materials are shown, and Sửa keeps them.</summary>
    <Fact>
    Sub PhuLucVua_OpenedWithoutCode_SuaKeepsMaterials()
        Khi("frmPLV", Sub(F)
                          Assert.Equal("V00001", O(Of FpSpread)(F, "grdHP").ActiveSheet.Cells(0, 0).Text)
                          Bam(F, "cmdSua")
                          Bam(F, "CmdDong")
                      End Sub)
        ' Nothing as the code opens the form on the first code, whose first material is V00001.
        Chay(Sub() PLV(Nothing, False).Destructor())
        ' That first code is B1213, and its three material rows are still in the table after
        ' cmdSua.
        Assert.Equal(3, Doc("\DinhMuc\DinhMuc\PLVua.mdb", "Select MaVT From PLV_1776 Where MSPLV = 'B1213'").Rows.Count)
    End Sub

    ''' <summary>The material dictionary: a row changed and a row added, with their numbers.</summary>
    <Fact>
    Sub TuDienVatTu_EditsAndAddsMaterial()
        Khi("frmTDVT", Sub(F)
                           Assert.Equal({"V00001", "Xi măng PC30", "XM"}, {O(Of TextBox)(F, "txtMS").Text, O(Of TextBox)(F, "txtTen").Text, O(Of TextBox)(F, "txtNhom").Text})
                           ' The form opens on V00001; its group is changed and saved before the
                           ' same boxes are reused for a new row.
                           O(Of TextBox)(F, "txtNhom").Text = "XMPC"
                           Bam(F, "cmdSua")
                           ' Each string is "control name|value" split on the bar. The numbers are
                           ' typed as text and come back from the table as "8" and "2".
                           For Each Ten_GiaTri In {"txtMS|V00009", "txtTen|Thép tròn D10", "txtDV|kg", "txtTyTrong|8", "txtBacHang|2", "txtNhom|THEP"}
                               O(Of TextBox)(F, Ten_GiaTri.Split("|"c)(0)).Text = Ten_GiaTri.Split("|"c)(1)
                           Next
                           Bam(F, "cmdThem")
                           Bam(F, "CmdDong")
                       End Sub)
        Chay(Sub()
                 Dim TDVT As New clsTDVT
                 TDVT.pBangVTHT = "TDVT"
                 TDVT.pTinhHT = "Hà Nội"
                 TDVT.pAppPath = App
                 TDVT.NhapSua()
                 TDVT.Destructor()
             End Sub)
        ' Order By MSVT puts V00001 in row 0 and V00009 in row 1.
        Dim Bang As DataTable = Doc("\DinhMuc\DinhMuc\TDVT.mdb", "Select * From TDVT Where MSVT In ('V00001', 'V00009') Order By MSVT")
        Assert.Equal("XMPC", Bang.Rows(0)("Nhom"))
        Assert.Equal({"V00009", "Thép tròn D10", "kg", "8", "2", "THEP"}, Bang.Rows(1).ItemArray.Select(Function(V) V.ToString))
    End Sub

    ''' <summary>The standard-code picker: labour codes of rule 1 without the B codes, the given code active, chosen with Thay tên;
    ''' machines with an unknown rule take the last rule.</summary>
    <Fact>
    Sub ChonMaChuan_PicksCodeOfRule()
        Khi("frmMaChuan", Sub(F)
                              Dim Sh As SheetView = O(Of FpSpread)(F, "grdVT").ActiveSheet
                              ' The codes are sorted before comparing, so only which codes appear
                              ' is checked: two labour codes and no B codes.
                              Assert.Equal({"N1.3507", "N1.4007"}, Enumerable.Range(0, Sh.RowCount).Select(Function(R) Sh.Cells(R, 0).Text).OrderBy(Function(M) M))
                              ' The active row is the given code, even though it was passed in
                              ' lower case as n1.4007.
                              Assert.Equal("N1.4007", Sh.Cells(Sh.ActiveRowIndex, 0).Text)
                              O(Of CheckBox)(F, "chkThayTen").Checked = True
                              Bam(F, "cmdChon")
                          End Sub)
        Khi("frmMaChuan", Sub(F)
                              ' The second frmMaChuan belongs to May. It shows three rows and is
                              ' closed without choosing, so May.Chon stays False.
                              Assert.Equal("Định mức 1134/2015/QĐ-BXD", O(Of ComboBox)(F, "cbLuat").Text)
                              Assert.Equal(3, O(Of FpSpread)(F, "grdVT").ActiveSheet.RowCount)
                              Bam(F, "cmdDong")
                          End Sub)
        ' NC gets rule 1 and a lower-case code. May gets no Luat, and reads 2 after the job.
        Dim NC As New cChonMaChuan With {.DuongDan = App, .LoaiVT = clsDinhMuc.eLoaiVT.NhanCong, .MaChuan = "n1.4007", .Luat = 1}
        Dim May As New cChonMaChuan With {.DuongDan = App, .LoaiVT = clsDinhMuc.eLoaiVT.May}
        Chay(Sub()
                 NC.ChonMaChuan()
                 May.ChonMaChuan()
             End Sub)
        ' NC returns the code upper-cased, its name and the ThayTen flag that was checked in the
        ' form.
        Assert.Equal({"True", "N1.4007", "Nhân công bậc 4,0/7 - Nhóm I", "True"}, {NC.Chon.ToString, NC.MaChuan, NC.TenVT, NC.ThayTen.ToString})
        Assert.False(May.Chon)
        Assert.Equal(2, May.Luat)
        NC.Destructor() : May.Destructor()
    End Sub

    ''' <summary>The group tree: chapters, then sections and groups filed straight under a chapter, then the sections' groups;
    ''' the chosen group's code without its trailing zeros.</summary>
    <Fact>
    Sub MucLuc_TreeAndChosenCode()
        ' The form object is created outside Chay, so MaSo can be read after the job returns.
        Dim ML As New frmMucLuc
        Khi("frmMucLuc", Sub(F)
                             Dim Cay = O(Of TreeView)(F, "tvTdNhom")
                             Assert.Equal({"AA: Công tác chuẩn bị mặt bằng xây dựng", "AB: Công tác đào, đắp đất, đá, cát", "AF: Công tác bê tông tại chỗ"}, Cay.Nodes.Cast(Of TreeNode).Select(Function(N) N.Text))
                             ' Chapter AA has group AA.1100 filed straight under it, while AB's
                             ' children are sections whose own children are groups.
                             Assert.Equal({"AA.1100 - Phát rừng tạo mặt bằng"}, Cay.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(N) N.Text))
                             Dim Muc As TreeNode = Cay.Nodes(1).Nodes(0)
                             Assert.Equal({"AB.1 - Đào đất", "AB.2 - Đắp đất"}, Cay.Nodes(1).Nodes.Cast(Of TreeNode).Select(Function(N) N.Text))
                             Assert.Equal({"AB.1100 - Đào san đất tạo mặt bằng", "AB.1200 - Đào móng công trình"}, Muc.Nodes.Cast(Of TreeNode).Select(Function(N) N.Text))
                             ' The second group of AB.1 is selected and accepted, so HienThi
                             ' returns 0 and MaSo reads AB.1200.
                             Cay.SelectedNode = Muc.Nodes(1)
                             Bam(F, "CmdChapNhan")
                         End Sub)
        Chay(Sub()
                 ML.Constructor()
                 ML.TenTepTdNhom = App & "\DinhMuc\DinhMuc\TdNhom.mdb"
                 ML.TenBangTdNhom = "TDN_1776"
                 ML.pAppPath = App
                 Assert.Equal(0, ML.HienThi())
             End Sub)
        Assert.Equal("AB.1200", ML.MaSo)
        ' XoaSo0CuoiMaSo strips trailing zeros from the code: AB.1200 becomes AB.12.
        ML.XoaSo0CuoiMaSo()
        Assert.Equal("AB.12", ML.MaSo)
        ML.Destructor()
    End Sub

    ''' <summary>ChuyenDoiDoSutVua: a concrete mix to another aggregate size or slump, a mortar to another sand, the newer table
    ''' from norm type 2; a code with no equivalent is left as it is.</summary>
    <Fact>
    Sub ChuyenDoiDoSutVua_MapsCodeAndRewritesName()
        Dim Cn As OleDbConnection = Nothing
        ' One connection serves every case below and is closed at the end.
        cDataProcess.CreateConnection(Cn, App & "\DinhMuc\DinhMuc\ChuyenDoiVua.mdb")
        ' Ma and Ten come back changed, so ChuyenDoiDoSutVua takes them ByRef. The lambda joins
        ' the flag, the code and the name into one string per case.
        Dim DoiVua = Function(LoaiDM As Byte, Ma As String, Ten As String, DoSut As Byte, KtHat As Byte, LaBT As Boolean) As String
                         Dim Doi As Boolean = clsPLV.ChuyenDoiDoSutVua(Cn, LoaiDM, Ma, Ten, DoSut, KtHat, LaBT)
                         Return Doi & " " & Ma & " " & Ten
                     End Function
        ' With KtHat 3 the fourth character of the code changes, C1234 to C1244, and "1x2" in the
        ' name becomes "2 x 4". With DoSut 3 the third character changes instead, giving C1334.
        Assert.Equal("True C1244 Bê tông đá 2 x 4, mác 200", DoiVua(1, "C1234", "Bê tông đá 1x2, mác 200", 0, 3, True))
        Assert.Equal("True C1334 Bê tông đá 1x2, mác 200", DoiVua(1, "C1234", "Bê tông đá 1x2, mác 200", 3, 0, True))
        ' For a mortar (LaBT False) with KtHat 2, B1213 becomes B1223 and "ML>2" in the name
        ' becomes "1,5 - 2,0".
        Assert.Equal("True B1223 Vữa XM cát mịn 1,5 - 2,0, mác 75", DoiVua(1, "B1213", "Vữa XM cát mịn ML>2, mác 75", 0, 2, False))
        Assert.Equal("True B2223 Vữa tam hợp 1,5 - 2,0", DoiVua(1, "B2213", "Vữa tam hợp ML > 2", 0, 2, False))
        ' With LoaiDM 2, C3120 maps to C3130; the next case shows the same code under LoaiDM 1 is
        ' left alone and returns False.
        Assert.Equal("True C3130 Bê tông đá 2 x 4", DoiVua(2, "C3120", "Bê tông đá 1 x 2", 0, 3, True))
        Assert.Equal("False C3120 Bê tông", DoiVua(1, "C3120", "Bê tông", 0, 3, True))
        ' C2234 has no equivalent, so the result is False and Ma and Ten are untouched.
        Assert.Equal("False C2234 Bê tông", DoiVua(1, "C2234", "Bê tông", 0, 3, True))
        cDataProcess.CloseConnection(Cn)
    End Sub
    ''' <summary>"Gộp định mức..." of the norm editor: two work items, the second weighted 2, give their materials, labour and
    ''' machines summed by code under the three headings.</summary>
    <Fact>
    Sub GopDinhMuc_SumsTwoNorms()
        Khi("frmDM", Sub(F)
                         ' cmdGopDM opens frmGopDM, and the grdHP check runs only after that
                         ' dialog closes.
                         Bam(F, "cmdGopDM")
                         Dim HP As SheetView = O(Of FpSpread)(F, "grdHP").ActiveSheet
                         ' Each row is flattened to "code|value". Heading rows have no code and
                         ' show column 1; other rows show column 3 rounded to 6 places, which
                         ' hides floating-point noise in the sums.
                         Assert.Equal({"|1.) Vật liệu", "V00006|550", "V10002|0.29", "V10001|2.05", "Z999|2", "|2.) Nhân công", "N1357|1.97", "N1307|2.84",
                                       "|3.) Máy thi công", "M0101|0.226", "M0201|0.178", "M999|4"},
                                      Enumerable.Range(0, 12).Select(Function(R) HP.Cells(R, 0).Text & "|" & If(HP.Cells(R, 0).Text = "", HP.Cells(R, 1).Text, CStr(Math.Round(CDbl(HP.Cells(R, 3).Value), 6)))))
                         Bam(F, "CmdDong")
                     End Sub)
        Khi("frmGopDM", Sub(F)
                            Dim Goc = O(Of FpSpread)(F, "grdDmGoc")
                            ' Each Down followed by cmdChon takes the next source row into grdGop,
                            ' so two consecutive items are merged.
                            Phim(Goc, Keys.Down) : Bam(F, "cmdChon")
                            Phim(Goc, Keys.Down) : Bam(F, "cmdChon")
                            ' Row 1 column 3 of grdGop is the second item's weight, set to 2.
                            O(Of FpSpread)(F, "grdGop").ActiveSheet.Cells(1, 3).Value = 2
                            Bam(F, "cmdChapNhan")
                        End Sub)
        ' Nothing is checked after this job; the merged result is asserted inside the frmDM step.
        Chay(Sub()
                 Dim DM As New clsDinhMuc
                 DM.pTinhHT = "Hà Nội"
                 DM.pBangVTHT = "DM_1776"
                 DM.pAppPath = App
                 DM.NhapSua()
                 DM.Destructor()
             End Sub)
    End Sub
End Class
