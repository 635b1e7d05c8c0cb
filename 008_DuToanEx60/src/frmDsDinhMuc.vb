''' <summary>
''' Form that closes itself when the CmdDong button is clicked.
''' </summary>
Public Class frmDsDinhMuc

    Private Sub CmdDong_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdDong.Click
        Me.Close()
    End Sub
End Class
