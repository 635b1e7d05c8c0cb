' Filters the rows of a spread grid's active sheet, hiding rows whose text in the active column
' does not match a typed word by contains, starts-with or exact match, ignoring case. The caller
' sets grdCT and DongDau, then calls HienThi. HienThi puts the active cell's text in the filter
' box and shows the form either modally or as a topmost window. Any change to a filter control
' reruns LocDuLieu, and ChoPhepLoc blocks that while the code sets controls itself. Closing only
' hides the form until Destructor sets ChoPhepDong.
Imports FarPoint.Win.Spread

Public Class frmLocDuLieu

    Public grdCT As FpSpread
    Public CoLocDuLieu As Boolean
    ''' <summary>
    ''' First row the filter checks; -1 makes HienThi use the sheet's frozen row count.
    ''' </summary>
    Public DongDau As Integer
    Private ChoPhepDong As Boolean
    Private ChoPhepLoc As Boolean

    Private Enum eLocTheo As Byte
        None = 0
        ChuaTu = 1
        TuODau = 2
        DuTu = 3
    End Enum

    Public Sub Destructor()

        ChoPhepDong = True
        grdCT = Nothing
        Me.Close()

    End Sub

    Private Sub frmLocDuLieu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ChoPhepDong = False
    End Sub

    Private Sub frmLocDuLieu_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        With Me.cbLocTheo
            If .SelectedIndex = -1 Then
                ChoPhepLoc = False
                ' The combo index is the enum value minus one, so index 0 selects ChuaTu;
                ' ChoPhepLoc is False here so this change does not filter.
                .SelectedIndex = CInt(frmLocDuLieu.eLocTheo.ChuaTu) - 1
            End If
        End With
        Dim ketqua As Boolean
        ketqua = Me.cbLoc.Focus
        ChoPhepLoc = True
    End Sub

    Private Sub frmLocDuLieu_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Unless Destructor ran, the close is cancelled and the form is only hidden, so the same
        ' instance can be shown again.
        If ChoPhepDong = False Then
            Me.Hide()
            e.Cancel = True
        End If
    End Sub

    Private Sub cmdDong_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDong.Click
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Button clicks and control changes share this handler, so every change refilters at once.
    ''' </summary>
    Private Sub cmdLoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoc.Click, cbLoc.SelectedIndexChanged, cbLocTheo.SelectedIndexChanged, chkHienDongTrong.Click
        LocDuLieu()
    End Sub

    Private Sub cmdBoLoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBoLoc.Click
        With grdCT.ActiveSheet
            ' Unhides rows from DongDau to the last row with data, but leaves CoLocDuLieu as it
            ' was.
            .Rows(Me.DongDau, .GetLastNonEmptyRow(NonEmptyItemFlag.Data)).Visible = True
        End With
    End Sub

    Public Sub HienThi(Optional ByRef ShowDialog As Boolean = True)

        ' Becomes True again only when LocDuLieu finishes a pass.
        CoLocDuLieu = False
        Dim o As Cell
        With grdCT.ActiveSheet
            If Me.DongDau = -1 Then Me.DongDau = .FrozenRowCount
            o = .ActiveCell
            Dim tu As String
            If Not o Is Nothing AndAlso Not o.Value Is Nothing Then
                tu = o.Text.Trim
                If tu <> String.Empty Then
                    ' Setting SelectedIndex and Text would fire the filter handler, so it is
                    ' suppressed here.
                    ChoPhepLoc = False
                    Me.cbLoc.SelectedIndex = -1
                    Me.cbLoc.Text = o.Text
                    ChoPhepLoc = True
                End If
            End If
            tu = Nothing
            o = Nothing
        End With
        If ShowDialog Then
            Dim socht As Integer = CInt(Me.ShowDialog())
        Else
            Me.TopMost = True
            Me.Show()
        End If

    End Sub

    Private Sub LocDuLieu()
        If ChoPhepLoc = False Then Exit Sub
        Dim tu As String = Me.cbLoc.Text
        Dim TU_LonNhoCase As String = tu.Trim.ToUpper
        Dim gt As String
        Dim Sheet As SheetView
        If TU_LonNhoCase = String.Empty Then GoTo ThoatSub
        frmTimCongTac.ThemDanhMucVaoComboBox(Me.cbLoc, tu)
        Sheet = grdCT.ActiveSheet
        If Sheet Is Nothing Then GoTo ThoatSub
        Dim col As Short = CShort(Sheet.ActiveColumnIndex)
        If col < 0 Then GoTo ThoatSub
        ' With no selection, index -1 gives None, and Case Else then hides every row that is not
        ' shown as blank.
        Dim loctheo As eLocTheo = CType(Me.cbLocTheo.SelectedIndex + 1, eLocTheo)
        Dim HienDongTrong As Boolean = Me.chkHienDongTrong.Checked

        Dim DongCuoi As Integer = Sheet.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
        Dim coChon As Boolean
        Dim i As Integer
        For i = Me.DongDau To DongCuoi
            gt = Sheet.Cells(i, col).Text.Trim.ToUpper
            ' When the box is checked, blank cells keep their row visible in every mode.
            coChon = (HienDongTrong AndAlso gt = String.Empty)
            If coChon = False Then
                Select Case loctheo
                    Case eLocTheo.ChuaTu
                        coChon = (gt.IndexOf(TU_LonNhoCase) > -1)
                    Case eLocTheo.DuTu
                        coChon = (TU_LonNhoCase = gt)
                    Case eLocTheo.TuODau
                        Dim chieudai As Short = CShort(TU_LonNhoCase.Length)
                        ' Word "AB" and cell "ABC": the length is 3 ≥ 2 and Substring(0,2) is
                        ' "AB", so the row shows. Cell "A" fails the length test first, so
                        ' Substring is never called with too long a length.
                        coChon = (gt.Length >= chieudai AndAlso TU_LonNhoCase = gt.Substring(0, chieudai))
                    Case Else
                End Select
            End If
            Sheet.Rows(i).Visible = coChon
        Next

        Me.CoLocDuLieu = True

ThoatSub:
        tu = Nothing
        TU_LonNhoCase = Nothing
        gt = Nothing
        Sheet = Nothing
    End Sub

End Class
