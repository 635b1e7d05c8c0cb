''' <summary>
''' Collects a password in a dialog. The caller may preset MatKhau, which fills the box on load, and
''' reads MatKhau back afterwards. Accept trims the entry, normalizes it to Unicode Form C and
''' refuses an empty result, while Cancel sets MatKhau to Nothing. Both buttons hide the form rather
''' than close it, so the instance and its field stay readable.
''' </summary>
Public Class frmMatKhau
    Public MatKhau As String

    Private Sub frmMatKhau_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        'Gán giá trị của mật khẩu
        txtMatKhau.Text = MatKhau

        'Chọn toàn bộ Text
        ChonToanBoText()
    End Sub

    Private Sub frmMatKhau_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        'Chọn toàn bộ Text
        ChonToanBoText()
    End Sub

    ''' <summary>
    ''' Called on both Load and Activated, so whenever the dialog comes back to front its text is
    ''' focused and fully selected, and typing replaces it.
    ''' </summary>
    Private Sub ChonToanBoText()
        Dim _bResult As Boolean
        With txtMatKhau
            _bResult = .Focus()
            If .Text <> String.Empty Then
                .SelectionStart = 0
                .SelectionLength = .Text.Length
            End If
        End With
    End Sub

    Private Sub cmdChapNhan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdChapNhan.Click
        'Lưu trong giá trị
        MatKhau = txtMatKhau.Text.Trim.Normalize(System.Text.NormalizationForm.FormC)
        ' Writes the cleaned value back, so the box shows exactly what was stored.
        txtMatKhau.Text = MatKhau

        'Kiểm tra xem có Nhập hay chưa
        If MatKhau = String.Empty Then
            Dim _Ketqua As Integer
            Dim _bResult As Boolean = txtMatKhau.Focus
            _Ketqua = MessageBox.Show("Xin bạn vui lòng nhập mật khẩu!", "Thông báo!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        'Trả về giá trị
        DialogResult = Windows.Forms.DialogResult.OK
        Hide()
    End Sub

    Private Sub cmdHuyBo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdHuyBo.Click
        MatKhau = Nothing
        DialogResult = Windows.Forms.DialogResult.Cancel
        Hide()
    End Sub

    Private Sub chkHienMatKhau_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkHienMatKhau.CheckedChanged
        ' A checked box shows plain text, and an unchecked one masks it.
        txtMatKhau.UseSystemPasswordChar = Not chkHienMatKhau.Checked
    End Sub
End Class
