' Part of frmDG: pressing Enter in txtLocTheoCot or clicking cmdShowAll clears chkHienCongTacSai
' and disables it, so the user cannot change it afterwards.
#Region "Imports"
Imports VB = Microsoft.VisualBasic
Imports Microsoft
Imports System.IO.Directory
Imports System.IO.Path
Imports System.Math
Imports System.Type
Imports System.Reflection.Missing
Imports System.Data.SqlClient
Imports System.Convert
#End Region
Public Class frmDG
    Private Sub txtLocTheoCot_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLocTheoCot.KeyDown
        ' Only Enter triggers the reset; other keys leave the check box as it is.
        If e.KeyCode = Keys.Enter Then
            chkHienCongTacSai.Checked = False
            chkHienCongTacSai.Enabled = False
        End If
    End Sub

    Private Sub cmdShowAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShowAll.Click
        ' Same reset as the Enter handler, so both actions leave the check box in one state.
        chkHienCongTacSai.Checked = False
        chkHienCongTacSai.Enabled = False
    End Sub
End Class
