''' <summary>
''' Dialog whose buttons record the choice in Tag ("OK" or empty) and hide the form rather than
''' dispose it, so the caller can read Tag after it returns; editing either text box selects optGH.
''' </summary>
Public Class frmMaDG
    Friend ChoPhepUnload As Boolean

    Private Sub cmdCN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCN.Click
        ' Nhấn vào nút OK
        Me.Tag = "OK"
        Me.Hide()
    End Sub

    Private Sub cmdHB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHB.Click
        ' Ấn vào nút Hủy bỏ
        Me.Tag = String.Empty
        Me.Hide()
    End Sub

    Private Sub frmMaDG_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' While ChoPhepUnload is False, a close request, such as the title-bar X, is cancelled and
        ' only hides the form, leaving Tag unchanged.
        If Not Me.ChoPhepUnload Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

    Private Sub txtTuMa_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTuMa.TextChanged, txtDenMa.TextChanged
        Me.optGH.Checked = True
    End Sub
End Class
