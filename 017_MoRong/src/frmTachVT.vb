''' <summary>
''' A reusable dialog that hides instead of closing until Destructor runs, marks acceptance through
''' Tag, and lets two option buttons switch a set of checkboxes and a group box together.
''' </summary>
Public Class frmTachVT

    ''' <summary>
    ''' Stays False so user closes only hide the form; Destructor sets it True first so its Close is
    ''' not cancelled.
    ''' </summary>
    Public ChoPhepDong As Boolean = False
    Public Sub Destructor()
        ChoPhepDong = True
        Me.Close()
    End Sub
    Private Sub frmTachVT_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.ChoPhepDong = False Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub
    Private Sub cmdChapNhan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChapNhan.Click
        ' Cancel leaves Tag untouched, so callers may need to clear it before showing the form
        ' again.
        Me.Tag = "OK"
        Me.Hide()
    End Sub

    Private Sub cmdHuyBo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHuyBo.Click
        Me.Hide()
    End Sub

    Private Sub optTach_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTach.Click
        If Me.optTach.Checked = True Then UngXuChonBoTach(True)
    End Sub

    Private Sub optBoTach_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBoTach.Click
        If Me.optBoTach.Checked = True Then UngXuChonBoTach(False)
    End Sub
    Private Sub UngXuChonBoTach(ByRef Tach As Boolean)
        ' chkTachVL is only cleared here and is never set when Tach is True, unlike the next two
        ' checkboxes.
        If Tach = False Then Me.chkTachVL.Checked = Tach
        Me.chkTachNC.Checked = Tach
        Me.chkTachMay.Checked = Tach
        Me.grTach.Enabled = Tach
    End Sub
End Class
