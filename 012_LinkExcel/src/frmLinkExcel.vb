' Shows an Excel workbook in the Spread grid Grd and lets the user pick one cell, returning its
' value in GiaTri and a reference string in CongThuc. MoTepExcel loads the workbook named by
' TenTepExcel through cUtilities.MoTepExcel, asking for a file first when no name is set. The
' Accept button, a double-click and Enter all run LayGiaTri, while Cancel and Escape clear both
' results. The form hides instead of closing, so callers read GiaTri, CongThuc and DialogResult
' afterwards.
Option Explicit On
Imports DauTu.cUtilities
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Friend Class frmLinkExcel
    Friend DuongDan As String
    Private KQ As Integer
    Friend TenTepExcel As String

    Private TenTepCu As String
    Friend GiaTri As Object
    Friend CongThuc As String

    Private Sub frmLinkExcel_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Grd.EditMode = False
    End Sub

    Private Sub cmdHuyBo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdHuyBo.Click
        GiaTri = Nothing
        CongThuc = Nothing
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Hide()
    End Sub

    Private Sub cmdChapNhan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdChapNhan.Click
        LayGiaTri()
    End Sub

    Private Sub Grd_CellDoubleClick(ByVal sender As Object, ByVal e As CellClickEventArgs) Handles Grd.CellDoubleClick
        LayGiaTri()
    End Sub

    Private Sub Grd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Grd.KeyDown
        ' Every key press in the grid is suppressed, so cells cannot be typed into; Enter picks
        ' the active cell instead.
        e.SuppressKeyPress = True
        If e.KeyCode = Keys.Enter Then LayGiaTri()
    End Sub

    Private Sub Grd_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Grd.KeyUp
        If e.KeyCode = Keys.Escape Then cmdHuyBo_Click(Nothing, Nothing)
    End Sub

    Private Sub LayGiaTri()
        ' Reset first, so that every path that closes without a usable cell leaves Cancel and
        ' Nothing.
        GiaTri = Nothing
        CongThuc = Nothing
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Dim oCell As Cell
        Dim oSheet As SheetView = Grd.ActiveSheet
        If oSheet IsNot Nothing Then
            oCell = oSheet.ActiveCell
            If oCell Is Nothing Then
                oSheet = Nothing
                KQ = MessageBox.Show("Xin hãy chọn ô để lấy giá trị", "Thông báo !", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Setting None and leaving before Hide keeps the form shown so the user can choose
                ' a cell.
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If
            ' A cell holding a calculation error leaves the results Nothing and DialogResult
            ' Cancel, and the form still hides.
            If Not TypeOf oCell.Value Is FarPoint.CalcEngine.CalcError Then
                'Gán lại giá trị và công thức
                GiaTri = oCell.Value
                ' Row indexes are zero-based, so for workbook T, sheet Data, column label C and
                ' row index 4 the text between the two ChrW(&H83) marks is T.'Data'!C5, followed
                ' by the value.
                CongThuc = ChrW(&H83) & TenTepExcel & ".'" & oSheet.SheetName & "'!" & oCell.Column.Label & (oCell.Row.Index + 1).ToString & ChrW(&H83) & GiaTri
                Me.DialogResult = Windows.Forms.DialogResult.OK
            End If
        End If
        oCell = Nothing
        oSheet = Nothing
        Me.Hide()
    End Sub

    Friend Sub MoTepExcel()
        Dim objOpenFile As System.Windows.Forms.OpenFileDialog
        ' Cancelling the file dialog leaves TenTepExcel Nothing and the grid untouched.
        If TenTepExcel Is Nothing Then
            objOpenFile = New System.Windows.Forms.OpenFileDialog
            With objOpenFile
                .Title = "Tên tệp Excel cần lấy dữ liệu"
                .FileName = String.Empty
                .Filter = "Tep Excel (*.xls; *.xlsx; *.xlsm)|*.xls;*.xlsx;*.xlsm|Tat ca cac tep ( *.* )|*.*"
                KQ = .ShowDialog()
                If KQ = Windows.Forms.DialogResult.OK Then TenTepExcel = .FileName Else Exit Sub
            End With
        End If
        KQ = DauTu.cUtilities.MoTepExcel(Grd, TenTepExcel, False, DuongDan, Nothing)
        If KQ <> 0 Then
            TenTepExcel = Nothing
            ' Clearing TenTepCu means that a failed load started from cmdMoFileExcel leaves the
            ' name Nothing and the grid empty, instead of restoring the earlier name.
            TenTepCu = Nothing
            Grd.Sheets.Count = 0
        End If
    End Sub

    Private Sub cmdMoFileExcel_Click(sender As System.Object, e As System.EventArgs) Handles cmdMoFileExcel.Click
        'Tạm lưu tên tệp cũ phòng khi nháy nút Hủy bỏ hoặc khi không tìm được tệp mới
        TenTepCu = TenTepExcel
        ' With the name cleared, MoTepExcel always shows the file dialog.
        TenTepExcel = Nothing
        MoTepExcel()
        'Khi nháy nút Hủy bỏ thì TenTepExcel =() but TenTepCu <> ()
        'Khi tệp mới không thấy thì TenTepExcel =() but TenTepCu <> ()
        If TenTepExcel Is Nothing Then TenTepExcel = TenTepCu
        TenTepCu = Nothing
    End Sub
End Class
