''' <summary>
''' Lets the user set, change or remove a password and choose an AES key size of 128, 192 or 256. A
''' caller passes the current password and key size to DatMatKhau, which stores them in the public
''' fields and shows the form modally. The results are then read back from the same fields, MatKhau
''' and LoaiMaHoa. Accepting validates the old password and the new-password confirmation, while
''' cancelling clears both fields.
''' </summary>
Public Class frmMatKhauMoi
    Private KQ As Integer
    Public MatKhau As String
    Public LoaiMaHoa As Int16
    '*******************************************************************************************
    Private Sub frmMatKhauMoi_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' A Nothing password means none exists yet, so the old-password controls are disabled and
        ' the old-password check on accept is skipped.
        Dim CoMatKhau As Boolean = Not (MatKhau Is Nothing)
        lblMatKhauCu.Enabled = CoMatKhau
        txtMatKhauCu.Enabled = CoMatKhau
        chkHienMatKhauCu.Enabled = CoMatKhau
        ' Any value other than 256 or 192, such as 0 or 128, preselects AES128.
        Select Case LoaiMaHoa
            Case 256
                optAES256.Checked = True
            Case 192
                optAES192.Checked = True
            Case Else
                optAES128.Checked = True
        End Select
    End Sub
    Public Sub DatMatKhau(ByRef MatKhau As String, ByRef LoaiMaHoa As Int16)
        Me.MatKhau = MatKhau
        Me.LoaiMaHoa = LoaiMaHoa
        ' The fields must be set before ShowDialog because Load reads them.
        KQ = Me.ShowDialog()
    End Sub
    Private Sub cmdChapNhan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChapNhan.Click
        ' Trimming and FormC normalization let the same text compare equal whether it was typed
        ' with precomposed or combining characters.
        txtMatKhauCu.Text = txtMatKhauCu.Text.Trim.Normalize(System.Text.NormalizationForm.FormC)
        txtMatKhau1.Text = txtMatKhau1.Text.Trim.Normalize(System.Text.NormalizationForm.FormC)
        txtMatKhau2.Text = txtMatKhau2.Text.Trim.Normalize(System.Text.NormalizationForm.FormC)
        If Not MatKhau Is Nothing Then
            ' On a mismatch the dialog stays open and focus returns to the old-password box.
            If txtMatKhauCu.Text <> MatKhau Then
                KQ = MessageBox.Show("Không đúng mật khẩu cũ. Xin bạn vui lòng nhập lại.", "Thông báo!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                KQ = txtMatKhauCu.Focus
                Exit Sub
            End If
        End If
        If txtMatKhau1.Text <> txtMatKhau2.Text Then
            KQ = MessageBox.Show("Xin hãy nhập lại mật khẩu ở 2 mục: ""Mật khẩu mới"" và ""Xác nhận mật khẩu mới"" giống nhau", "Thông báo!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            KQ = txtMatKhau2.Focus
            Exit Sub
        End If

        Select Case True
            Case optAES256.Checked
                LoaiMaHoa = 256
            Case optAES192.Checked
                LoaiMaHoa = 192
            Case Else
                LoaiMaHoa = 128
        End Select
        MatKhau = txtMatKhau1.Text
        ' An empty new password removes the password, so the key size resets to 128 whichever
        ' option was selected.
        If MatKhau = String.Empty Then
            MatKhau = Nothing
            LoaiMaHoa = 128
        End If
        ' ***********************  Thoát khỏi Form Nhập Mật Khẩu ************************
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Hide()
    End Sub
    Private Sub cmdHuyBo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHuyBo.Click
        ' Cancel reports a key size of 0, which accept never produces.
        MatKhau = Nothing
        LoaiMaHoa = 0
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Hide() ' Buộc phải thêm Hide, vì Windown không giống như Dialog, do Windown là Modeless. Còn Dialog là Modal.
    End Sub
    Private Sub chkHienMatKhauCu_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkHienMatKhauCu.CheckedChanged
        ' Checking the box shows the typed text instead of masking it.
        txtMatKhauCu.UseSystemPasswordChar = Not chkHienMatKhauCu.Checked
    End Sub

    Private Sub chkHienMatKhau1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHienMatKhau1.CheckedChanged
        txtMatKhau1.UseSystemPasswordChar = Not chkHienMatKhau1.Checked
    End Sub

    Private Sub chkHienMatKhau2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHienMatKhau2.CheckedChanged
        txtMatKhau2.UseSystemPasswordChar = Not chkHienMatKhau2.Checked
    End Sub

    Private Sub chkXacNhan_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkXacNhan.CheckedChanged
        ' Accept can only be clicked while the confirmation box is checked.
        cmdChapNhan.Enabled = chkXacNhan.Checked
    End Sub
End Class
