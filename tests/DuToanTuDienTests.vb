Imports System.Data.OleDb
Imports FarPoint.Win.Spread
Imports DuToanEx60
Imports G8Data

''' <summary>008_DuToanEx60's dictionaries, references and pickers, driven through their forms as the example joins them.</summary>
Public Class DuToanTuDienTests
    Private ReadOnly App As String = JetFiles.App()
    Private ReadOnly Buoc As New Queue(Of KeyValuePair(Of String, Action(Of Form)))

    ''' <summary>Queues a step: when a form of this name (or caption) is shown, Steps runs on it once, in queue order.</summary>
    Private Sub Khi(ByVal Ten As String, ByVal Steps As Action(Of Form))
        Buoc.Enqueue(New KeyValuePair(Of String, Action(Of Form))(Ten, Steps))
    End Sub

    ''' <summary>Runs Job while the queued steps run on the forms it shows; rethrows what a step threw; all steps must run.</summary>
    Private Sub Chay(ByVal Job As Action)
        MonoDialogs.Install()
        Dim Loi As Exception = Nothing
        Dim Poll As New Timer With {.Interval = 100}
        AddHandler Poll.Tick, Sub()
                                  If Buoc.Count = 0 Then Return
                                  For Each F As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                      If F.Visible AndAlso F.Enabled AndAlso (F.Name = Buoc.Peek.Key OrElse F.Text = Buoc.Peek.Key) Then
                                          Dim B = Buoc.Dequeue
                                          F.BeginInvoke(Sub()
                                                            Try
                                                                B.Value.Invoke(F)
                                                            Catch ex As Exception
                                                                If Loi Is Nothing Then Loi = ex
                                                                F.Hide()
                                                            End Try
                                                        End Sub)
                                          Return
                                      End If
                                  Next
                              End Sub
        Poll.Start()
        Try
            Job()
        Finally
            Poll.Stop()
            Poll.Dispose()
        End Try
        If Loi IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(Loi).Throw()
        Assert.Empty(Buoc)
    End Sub

    Private Shared Function O(Of T As Control)(ByVal F As Form, ByVal Ten As String) As T
        Return CType(F.Controls.Find(Ten, True)(0), T)
    End Function

    ''' <summary>Clicks the button; first enables the forms that a dialog ended by Hide left disabled, as the host does when idle.</summary>
    Private Shared Sub Bam(ByVal F As Form, ByVal Ten As String)
        MonoDialogs.EnableForms(Nothing, Nothing)
        O(Of Button)(F, Ten).PerformClick()
    End Sub

    ''' <summary>Presses the message box button whose text (without its access key) is Nut.</summary>
    Private Shared Sub Tra(ByVal F As Form, ByVal Nut As String)
        For Each B As Button In F.Controls.OfType(Of Button)()
            If B.Text.Replace("&", "").Trim = Nut Then B.PerformClick() : Return
        Next
        Throw New Exception("No button " & Nut & " on " & F.Text)
    End Sub

    Private Function Doc(ByVal Tep As String, ByVal Sql As String) As DataTable
        Return cDataProcess.CreateMoveAbleTable(App & Tep, Sql)
    End Function

    ''' <summary>The group dictionary: a group added, renamed and another deleted; a chapter through frmCM; a new empty table.</summary>
    <Fact>
    Sub TuDienNhom_GroupsChapterAndNewTable()
        Khi("frmTDN", Sub(F)
                          Dim Chuong = O(Of ComboBox)(F, "cbChuong"), Luoi = O(Of FpSpread)(F, "grdTDN")
                          Assert.Equal({"AA - Công tác chuẩn bị mặt bằng xây dựng", "AB - Công tác đào, đắp đất, đá, cát", "AF - Công tác bê tông tại chỗ"}, Chuong.Items.Cast(Of String))
                          Chuong.SelectedIndex = 1
                          Assert.Equal({"AB.1 - Đào đất", "AB.2 - Đắp đất"}, O(Of ComboBox)(F, "cbMuc").Items.Cast(Of String))
                          Assert.Equal(2, Luoi.ActiveSheet.RowCount)
                          Assert.Equal("Đào xúc đất, đổ đúng nơi quy định.", O(Of RichTextBox)(F, "txtTPCV").Text.Trim)
                          O(Of TextBox)(F, "txtMa").Text = "ab.1300"
                          O(Of TextBox)(F, "txtTen").Text = "Đào kênh mương"
                          O(Of RichTextBox)(F, "txtTPCV").Text = "Đào kênh"
                          Bam(F, "cmdThem")
                          O(Of TextBox)(F, "txtTen").Text = "Đào kênh, mương"
                          Bam(F, "cmdSua")
                          Luoi.ActiveSheet.ActiveRowIndex = 0
                          Bam(F, "cmdXoa")
                          Bam(F, "cmdThemChuong")
                          Bam(F, "cmdNew")
                          Assert.Equal("TDN_Moi", O(Of ComboBox)(F, "cbTDN").Text)
                          Bam(F, "cmdDong")
                      End Sub)
        Khi("Xác nhận ?", Sub(F) Tra(F, "Yes"))
        Khi("frmCM", Sub(F)
                         O(Of TextBox)(F, "txtMa").Text = "AK"
                         O(Of TextBox)(F, "txtTen").Text = "Công tác hoàn thiện"
                         Bam(F, "cmdThem")
                         Bam(F, "cmdDong")
                     End Sub)
        Khi("frmTen", Sub(F)
                          O(Of TextBox)(F, "TxtDG").Text = "TDN_Moi"
                          O(Of RadioButton)(F, "OptBang").Checked = True
                          Bam(F, "CmdCN")
                      End Sub)
        Chay(Sub()
                 Dim TDN As New clsTuDienNhom
                 TDN.DsFonts = New ComboBox().Items
                 TDN.DsFonts.Add("Times New Roman")
                 TDN.pTinhHT = "Hà Nội"
                 TDN.pBangTDNHT = "TDN_1776"
                 TDN.pAppPath = App
                 Assert.Equal(0, TDN.NhapSuaTuDienNhom())
                 TDN.Destructor()
             End Sub)
        Dim Tep As String = "\DinhMuc\DinhMuc\TdNhom.mdb"
        Dim Moi As DataRow = Doc(Tep, "Select * From TDN_1776 Where Ma = 'AB.1300'").Rows(0)
        Assert.Equal({"Đào kênh, mương", "3", "AB", "AB.1"}, {Moi("Ten"), Moi("Loai").ToString, Moi("MaChuong"), Moi("MaMuc")})
        Assert.StartsWith("{\rtf", Moi("NoiDung").ToString)
        Assert.Equal(0, Doc(Tep, "Select Ma From TDN_1776 Where Ma = 'AB.1100'").Rows.Count)
        Assert.Equal("AK", Doc(Tep, "Select MaChuong From TDN_1776 Where Ma = 'AK' And Loai = 1").Rows(0)(0))
        Assert.Equal(0, Doc(Tep, "Select * From TDN_Moi").Rows.Count)
    End Sub
    ''' <summary>A section is added under the current chapter; deleting a chapter takes its sections and groups with it.</summary>
    <Fact>
    Sub TuDienNhom_SectionUnderChapter_ChapterDeleteTakesItsRows()
        Khi("frmTDN", Sub(F)
                          O(Of ComboBox)(F, "cbChuong").SelectedIndex = 1
                          Bam(F, "CmdThemMuc")
                          Bam(F, "cmdThemChuong")
                          Assert.Equal(2, O(Of ComboBox)(F, "cbChuong").Items.Count)
                          Bam(F, "cmdDong")
                      End Sub)
        Khi("frmCM", Sub(F)
                         Assert.Equal(2, O(Of FpSpread)(F, "grdCM").ActiveSheet.RowCount)
                         O(Of TextBox)(F, "txtMa").Text = "AB.3"
                         O(Of TextBox)(F, "txtTen").Text = "Đào đá"
                         Bam(F, "cmdThem")
                         Bam(F, "cmdDong")
                     End Sub)
        Khi("frmCM", Sub(F)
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
        Assert.Equal(0, Doc("\DinhMuc\DinhMuc\TdNhom.mdb", "Select Ma From TDN_1776 Where MaChuong = 'AB'").Rows.Count)
    End Sub
    Private Shared Sub Phim(ByVal Luoi As Control, ByVal Key As Keys)
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Luoi, {New KeyEventArgs(Key)})
    End Sub

    ''' <summary>The reference table: a row's sPath parts in its check boxes and back; a new province with a table picked from a file.</summary>
    <Fact>
    Sub ThamChieu_EditsRowAndAddsProvince()
        Khi("frmTinh", Sub(F)
                           Dim Luoi = O(Of FpSpread)(F, "grdVT")
                           Assert.Equal(3, Luoi.ActiveSheet.RowCount)
                           Phim(Luoi, Keys.Down) : Phim(Luoi, Keys.Down)
                           Assert.Equal({False, True, True, False, False, False}, {"chkDM", "chkPLV", "chkTDVT", "chkNC", "chkMay", "chkTDNhom"}.Select(Function(C) O(Of CheckBox)(F, C).Checked))
                           O(Of TextBox)(F, "txtLuongVung").Text = "4800000"
                           Bam(F, "cmdSua")
                           Bam(F, "cmdThemTinh")
                           Bam(F, "cmdTdNhom")
                           Assert.Equal("TDN_1776", O(Of TextBox)(F, "TxtTdNhom").Text)
                           Bam(F, "cmdThem")
                           Bam(F, "CmdDong")
                       End Sub)
        Khi("frmThemTinh", Sub(F)
                               O(Of TextBox)(F, "TxtTinh").Text = "Hải Phòng"
                               O(Of TextBox)(F, "TxtThuMuc").Text = "HaiPhong"
                               Bam(F, "CmdCN")
                           End Sub)
        Khi("Tên tệp Từ điển nhóm cần mở ?", Sub(F)
                                                  F.Controls.OfType(Of ComboBox).First(Function(C) C.DropDownStyle = ComboBoxStyle.DropDown).Text = App & "/DinhMuc/DinhMuc/TdNhom.mdb"
                                                  Tra(F, "Open")
                                              End Sub)
        Khi("frmChon", Sub(F) Bam(F, "cmdCN"))
        Chay(Sub()
                 Dim TC As New clsReferences
                 TC.pTinhHT = "Hà Nội"
                 TC.pAppPath = App
                 TC.NhapSua()
                 TC.Destructor()
             End Sub)
        Dim Tinh As DataTable = Doc("\Templates\Tinh.mdb", "Select ThuMuc, Ten_Tinh, TdNhom, sPath, LuongVung, STT From Tinh Where ID = 5 Or ThuMuc = 'HaiPhong' Order By ID")
        Assert.Equal({"HaNoi", "Hà Nội", "TDN_HaNoi", "T,D,D,T,T,T", "4800000"}, Tinh.Rows(0).ItemArray.Take(5).Select(Function(V) V.ToString))
        Assert.Equal({"HaiPhong", "Hải Phòng", "TDN_1776", "T,T,T,T,T,T", "0", "1"}, Tinh.Rows(1).ItemArray.Select(Function(V) V.ToString))
    End Sub
End Class
