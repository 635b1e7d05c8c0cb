Option Strict On
Option Explicit On

Imports System.Windows.Forms

Public Class frmChuyenDoiDoSut
    Dim KQ As Integer

    Private Sub frmChuyenDoiDoSut_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.cbDoSut.SelectedIndex = 1
        Me.cbKtDa.SelectedIndex = 1
        Me.cbKtCat.SelectedIndex = 1
    End Sub

    Private Sub frmChuyenDoiDoSut_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        KQ = CType((Me.cbDoSut.Focus), Integer)
    End Sub

    Private Sub cmdChapNhan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdChapNhan.Click
        If Me.chkChuyenDoSut.Checked = False AndAlso _
            Me.chkChuyenDa.Checked = False AndAlso _
            Me.chkChuyenCat.Checked = False Then
            KQ = MessageBox.Show("Xin hãy chọn ít nhất chuyển đổi Độ sụt, Đá hoặc Cát", "Thông báo !", _
            MessageBoxButtons.OK, _
            MessageBoxIcon.Information)
        Else
            Me.DialogResult = DialogResult.OK
            Me.Hide()
        End If
    End Sub

    Private Sub cmdHuyBo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHuyBo.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Hide()
    End Sub
    Private Sub chkChuyenDoSut_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkChuyenDoSut.CheckedChanged
        Dim b As Boolean = Me.chkChuyenDoSut.Checked
        With Me.cbDoSut
            .Enabled = b
            If b = True Then
                If .Tag IsNot Nothing Then .SelectedIndex = CType(.Tag, Integer)
            Else
                .Tag = .SelectedIndex
                .SelectedIndex = -1
            End If
        End With
    End Sub
    Private Sub chkChuyenDa_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkChuyenDa.CheckedChanged
        Dim b As Boolean = Me.chkChuyenDa.Checked
        With Me.cbKtDa
            .Enabled = b
            If b = True Then
                If .Tag IsNot Nothing Then .SelectedIndex = CType(.Tag, Integer)
            Else
                .Tag = .SelectedIndex
                .SelectedIndex = -1
            End If
        End With
    End Sub

    Private Sub chkChuyenCat_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkChuyenCat.CheckedChanged
        Dim b As Boolean = Me.chkChuyenCat.Checked
        With Me.cbKtCat
            .Enabled = b
            If b = True Then
                If .Tag IsNot Nothing Then .SelectedIndex = CType(.Tag, Integer)
            Else
                .Tag = .SelectedIndex
                .SelectedIndex = -1
            End If
        End With
    End Sub
End Class
