''' <summary>
''' Keeps one box always checked and another always unchecked, and links a checkbox to a text field:
''' unchecking it saves and clears the text, rechecking restores it, and nonblank text checks it.
''' </summary>
Public Class frmTinh
    Private PLVCu As String
    Private Sub ChkChung_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkChung.CheckedChanged
        ChkChung.Checked = True

    End Sub

    Private Sub ChkRieng_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkRieng.CheckedChanged
        ChkRieng.Checked = False

    End Sub
    Private Sub ChkDungPLV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkDungPLV.Click
        If ChkDungPLV.Checked Then
            txtPLV.Text = PLVCu
        Else
            PLVCu = txtPLV.Text
            txtPLV.Text = String.Empty
        End If
    End Sub

    Private Sub txtPLV_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPLV.TextChanged
        ' This also runs when the click handler sets the text, so restoring blank saved text
        ' leaves the box unchecked.
        ChkDungPLV.Checked = txtPLV.Text.Trim() <> String.Empty
    End Sub
End Class
