' A dialog that reports its result through Tag: "OK" after CmdCN and Nothing after CmdHB. Both
' buttons hide the form rather than close it, so the caller can still read Tag and TxtDG
' afterwards.
Option Strict Off
Option Explicit On
Partial Public Class frmTen
    Inherits System.Windows.Forms.Form
    Private Sub FrmTen_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        With TxtDG
            ' Focus moves only when TxtDG can accept it. Selecting all its text on each activation
            ' lets new typing replace the previous value.
            If .Visible = True And .Enabled = True Then
                .Focus()
                .SelectAll()
            End If
        End With
    End Sub
    Private Sub CmdCN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdCN.Click
        Me.Tag = "OK"
        Me.Hide()
    End Sub
    Private Sub CmdHB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdHB.Click
        Me.Tag = Nothing
        Me.Hide()
    End Sub
End Class
