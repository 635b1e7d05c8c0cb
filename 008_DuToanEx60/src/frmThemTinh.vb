' A dialog that collects text in TxtTenTinh and TxtThuMuc and reports the outcome through Tag:
' "OK" only when both boxes are non-blank, and String.Empty on cancel or after Load. Closing is
' turned into hiding unless ChoPhepDong is True, so the same instance can be shown again.
Partial Public Class frmThemTinh
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' While this is False, FormClosing cancels the close and hides the form instead. Load sets it
    ''' back to False.
    ''' </summary>
    Friend ChoPhepDong As Boolean

    Private Sub frmThemTinh_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ChoPhepDong = False
        Me.Tag = String.Empty
    End Sub

    Private Sub frmThemTinh_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If ChoPhepDong = False Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

    Private Sub CmdCN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdCN.Click
        ' Trim makes whitespace-only input count as empty, so "  " in either box shows the message
        ' and leaves Tag unchanged.
        If TxtThuMuc.Text.Trim = String.Empty OrElse TxtTenTinh.Text.Trim = String.Empty Then
            MessageBox.Show("Xin hãy nhập tên Tỉnh / Chuyên ngành và tên Thư mục.", "Thông báo !", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        Else
            Me.Tag = "OK"
            Me.Hide()
        End If

    End Sub

    Private Sub CmdHB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdHB.Click
        Me.Tag = String.Empty
        Me.Hide()
    End Sub
End Class
