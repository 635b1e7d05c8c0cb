' Lets the user pick one entry from lstBang and hands it back through TenBangChon, which is
' Nothing on cancel. Closing only hides the form unless ChoPhepDong is True, so the caller can
' reuse the instance.
Option Strict On
Option Explicit On

Imports System.Windows.Forms

Public Class frmChon
    Friend ChoPhepDong As Boolean
    Friend TenBangChon As String

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub frmChon_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ChoPhepDong = False
        TenBangChon = Nothing
    End Sub
    Private Sub frmChon_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Cancelling the close keeps the instance for the next show.
        If ChoPhepDong = False Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub
    Private Sub cmdCN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstBang.DoubleClick, cmdCN.Click
        Dim i As Int16
        i = CType(Me.lstBang.SelectedIndex, Int16)
        ' SelectedIndex is -1 when nothing is selected; double-clicks on the list also reach this
        ' handler.
        If i > -1 Then
            Me.TenBangChon = CStr(Me.lstBang.Items(i))
            Me.Hide()
        Else
            i = CType(MessageBox.Show("Xin hãy chọn 1 bảng trong danh sách trên.", "Thông báo !", _
            MessageBoxButtons.OK, _
            MessageBoxIcon.Exclamation), Int16)
        End If

    End Sub
    Private Sub cmdHB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHB.Click
        ' Clears any earlier choice so the caller sees Nothing.
        Me.TenBangChon = Nothing
        Me.Hide()
    End Sub
End Class
