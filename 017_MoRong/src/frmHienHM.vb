' Lets the user pick which work items of a project are shown, using a borderless checked-list
' popup placed under a toolbar item, and then applies that choice to spreadsheet rows. HienThi
' fills the list from CongTrinh, sizes and places the form, and shows it modally. On OK, it writes
' the check marks back into each item's Hien flag, sets HienHet and raises DaChonHangMucHien.
' HienHangMuc is then called to show or hide each item's row range. CongTrinh must be set before
' HienThi is called.
Imports DtEngine
Imports FarPoint.Win.Spread

Public Class frmHienHM

#Region "  Khai bao bien "

  Public CongTrinh As cCongTrinh
  Public HienHet As Boolean    ' biến nói tất cả các hạng mục dều hiện
  Public TongChon As Short ' Tong so hang muc dang hien
  Protected MinWidth As Integer
  ''' <summary>
  ''' Extra width of the form beyond the list box. It is measured once in the constructor so the
  ''' form can be resized around any list width.
  ''' </summary>
  Protected ChenhRong As Integer
  ''' <summary>
  ''' While True, losing focus hides the form. It is set to False while a message box is open, so
  ''' that box taking focus does not close the popup.
  ''' </summary>
  Protected DuocAn As Boolean
  Protected KQ As Integer
  ''' <summary>
  ''' While True, OK refuses a selection in which no item is checked.
  ''' </summary>
  Protected KiemTraChon As Boolean = True
  Protected CanXacNhan As Boolean

  Protected Const MaxWith As Integer = 1500

#End Region


  Public Event DaChonHangMucHien(ByVal HienHet As Boolean)

  Public Sub New()
    InitializeComponent()

    DuocAn = True
    MinWidth = clbHangMuc.Width
    ChenhRong = Me.Width - clbHangMuc.Width
  End Sub

  Public Overridable Sub Destructor()
    CongTrinh = Nothing
  End Sub

  Private Sub frmHienHM_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
    If DuocAn Then Me.Hide()
  End Sub

  Private Sub cmdChapNhan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChapNhan.Click
    Dim cCha As Short, TongSo As Short
    TongSo = clbHangMuc.Items.Count - 1
    ' Stops at the first checked item, so cCha ends past TongSo only when nothing is checked.
    For cCha = 0 To TongSo
      If clbHangMuc.GetItemChecked(cCha) Then Exit For
    Next cCha
    If cCha > TongSo AndAlso KiemTraChon Then
      DuocAn = False
      cCha = MessageBox.Show("Xin bạn hãy chọn hiển thị ít nhất 1 hạng mục", "Thông báo!", _
                             MessageBoxButtons.OK, MessageBoxIcon.Information)
      DuocAn = True
      Exit Sub
    End If
    If CanXacNhan Then
      ' Asked the same way; No leaves the form open.
      DuocAn = False
      KQ = MessageBox.Show(Me.Text & " đã chọn?", "Xác nhận", _
                           MessageBoxButtons.YesNo, MessageBoxIcon.Question)
      DuocAn = True
      If KQ <> Windows.Forms.DialogResult.Yes Then Exit Sub
    End If

    Me.DialogResult = Windows.Forms.DialogResult.OK
    Me.Hide()
  End Sub

  Private Sub cmdHuyBo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHuyBo.Click
    Me.DialogResult = Windows.Forms.DialogResult.Cancel
    Me.Hide()
  End Sub
  'Chọn hay bỏ chọn toàn bộ
  Protected Sub cmdChonCa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBoCa.Click, cmdChonCa.Click
    Dim TrangThai As Boolean
    ' One handler serves both buttons: Select All checks every item and Clear All unchecks them.
    TrangThai = (sender Is cmdChonCa)
    For Chay As Short = 0 To clbHangMuc.Items.Count - 1
      clbHangMuc.SetItemChecked(Chay, TrangThai)
    Next Chay
  End Sub
  Public Overridable Sub HienThi(ByRef tsHienHM As ToolStripItem)
    Dim HangMuc As cHangMuc
    Dim Chay As Short

    ' Starts at -1, so after counting it equals the number of checked items minus one and can be
    ' compared with the zero-based TongHangMuc.
    TongChon = -1
    clbHangMuc.Items.Clear()

    For Chay = 0 To CongTrinh.TongHangMuc
      HangMuc = CongTrinh.HangMucs(Chay)
      clbHangMuc.Items.Add(HangMuc.Ten)
      clbHangMuc.SetItemChecked(Chay, HangMuc.Hien)
    Next Chay
    HangMuc = Nothing

    DatCheDoPhang(tsHienHM)

    Me.DialogResult = Windows.Forms.DialogResult.None
    Chay = Me.ShowDialog

    ' The value 1 is DialogResult.OK; any other result leaves every item's Hien flag unchanged.
    If Chay <> 1 Then Exit Sub

    For Chay = 0 To CongTrinh.TongHangMuc
      HangMuc = CongTrinh.HangMucs(Chay)
      HangMuc.Hien = clbHangMuc.GetItemChecked(Chay)
      If HangMuc.Hien Then TongChon += 1
    Next Chay
    HangMuc = Nothing
    ' For example, with TongHangMuc = 2, checking all three items gives TongChon = 2 and HienHet =
    ' True, while checking two items gives 1 and False.
    HienHet = (TongChon = CongTrinh.TongHangMuc)
    RaiseEvent DaChonHangMucHien(HienHet)
  End Sub

  ' đặt chế độ phóng của double box theo tên trên buttonTS
  Protected Sub DatCheDoPhang(ByRef tsHienHM As ToolStripItem)
    Dim ChiuSang As Point, MaxLenght As Integer
    Dim cTS As ToolStrip = tsHienHM.Owner
    ChiuSang = tsHienHM.Bounds.Location
    ' The item's bounds are relative to its ToolStrip, so they are converted to screen coordinates
    ' before the form is placed just below the item.
    ChiuSang = cTS.PointToScreen(ChiuSang)

    With Me
      .FormBorderStyle = Windows.Forms.FormBorderStyle.None
      .ControlBox = False
      .ShowInTaskbar = False
      .StartPosition = FormStartPosition.Manual
      .Left = ChiuSang.X
      .Top = ChiuSang.Y + tsHienHM.Height
    End With

    MaxLenght = cUtilities.CheckedListBoxWidth(clbHangMuc, MinWidth)

    If MaxLenght > MaxWith Then MaxLenght = MaxWith

    ' For example, if ChenhRong is 40 and the measured list width is 1800, the width is capped at
    ' 1500 and the form becomes 1540 wide.
    Me.Width = MaxLenght + ChenhRong
    ChiuSang = Nothing
    cTS = Nothing
  End Sub
  Public Sub HienHangMuc(ByRef Sheet As SheetView, ByRef DongDauHM() As Integer, ByRef DongCuoiHM() As Integer)
    If HienHet Then   ' hạng mục đầu luôn luôn bắt đầu từ bằng 0
      Sheet.Rows(DongDauHM(0), DongCuoiHM(DongCuoiHM.Length - 1)).Visible = True
      Exit Sub
    End If
    ' The row arrays are indexed by item number and need at least TongHangMuc + 1 entries.
    Dim MaxI As Short = CongTrinh.TongHangMuc
    For Chay As Short = 0 To MaxI
      Sheet.Rows(DongDauHM(Chay), DongCuoiHM(Chay)).Visible = CongTrinh.HangMucs(Chay).Hien
    Next Chay
  End Sub
  ''' <summary>
  ''' Same as the Integer overload, but for row arrays of type Short.
  ''' </summary>
  Public Sub HienHangMuc(ByRef Sheet As SheetView, ByRef DongDauHM() As Short, ByRef DongCuoiHM() As Short)
    If HienHet Then   ' hạng mục đầu luôn luôn bắt đầu từ bằng 0
      Sheet.Rows(DongDauHM(0), DongCuoiHM(DongCuoiHM.Length - 1)).Visible = True
      Exit Sub
    End If
    Dim MaxI As Short = CongTrinh.TongHangMuc
    For Chay As Short = 0 To MaxI
      Sheet.Rows(DongDauHM(Chay), DongCuoiHM(Chay)).Visible = CongTrinh.HangMucs(Chay).Hien
    Next Chay
  End Sub


End Class
