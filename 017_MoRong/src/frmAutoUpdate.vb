' A dialog that lets the user pick one of three auto-update modes and stores the choice in
' CauHinh\AutoUpdate.txt under a given folder. HienThi builds the file path, reads the current
' mode through XacDinhAutoUpdate, checks the matching option and shows the form modally. Accepting
' writes the chosen number as the file's first line, followed by Vietnamese guidance text that
' XacDinhAutoUpdate ignores when reading back. TenTep is set only by HienThi, so accepting depends
' on HienThi having run first.
Imports System.IO
Public Class frmAutoUpdate

    ''' <summary>
    ''' Set on accept to 1, 2 or 3 before the file is written, so it holds the choice even if
    ''' writing fails.
    ''' </summary>
    Public AutoUpdate As Byte
    Private TenTep As String


    Private Sub cmdChapNhan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdChapNhan.Click
        On Error GoTo L0
        ' DialogResult starts as Cancel, so an error that jumps to L0 leaves it Cancel; only a
        ' completed write sets OK.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Select Case True
            Case optAuto1.Checked : AutoUpdate = 1
            Case optAuto2.Checked : AutoUpdate = 2
            Case Else : AutoUpdate = 3
        End Select
        ' The file is deleted first so that the appending writer starts from an empty file.
        If IO.File.Exists(TenTep) Then IO.File.Delete(TenTep)
        Dim File As New StreamWriter(TenTep, True, System.Text.Encoding.UTF8)
        Dim NoiDung As String = AutoUpdate.ToString & vbCrLf & vbCrLf & "HƯỚNG DẪN:" & vbCrLf & "Để đặt chế độ Tự động cập nhật Dự toán G8 thì điều chỉnh dòng trên cùng với ý nghĩa sau:" & vbCrLf & vbCrLf & "1: Tự động cập nhật mà không làm G8 treo trong một vài giây, nhưng lại bị phần mềm diệt virus như Kaspersky chặn." & vbCrLf & "    Để không bị chặn thì cần phải thiết lập ngoại lệ (loại trừ) đối với thư mục C:\G8 và file C:\G8\G8Ver2020.exe" & vbCrLf & vbCrLf & "2: Tự động cập nhật có thể khiến G8 treo trong một vài giây, nhưng không bị phần mềm diệt virus như Kaspersky chặn." & vbCrLf & vbCrLf & "3: Không cho tự động cập nhật G8 nữa."
        File.WriteLine(NoiDung)
        File.Close()
        File = Nothing
        Me.DialogResult = Windows.Forms.DialogResult.OK
' Reached on success and on error alike: it closes a writer left open by a failed write and clears
' the error before hiding.
L0:
        NoiDung = Nothing
        If File IsNot Nothing Then File.Close() : File = Nothing
        If Err.Number Then Err.Clear()
        Me.Hide()
    End Sub

    Private Sub cmdHuyBo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHuyBo.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Hide()
    End Sub

    Public Sub HienThi(ByRef DuongDan As String)
        On Error GoTo NhanLoi
        ' This local shadows the public field, so HienThi leaves the field unchanged; the
        ' ShowDialog result also lands in this local.
        Dim AutoUpdate As Byte
        Me.DialogResult = Windows.Forms.DialogResult.None
        TenTep = DuongDan & "\CauHinh\AutoUpdate.txt"
        AutoUpdate = XacDinhAutoUpdate(TenTep)
        ' Any value other than 1 or 3 checks option 2, which matches the reader's default.
        Select Case AutoUpdate
            Case 1 : optAuto1.Checked = True
            Case 3 : optHuyBo.Checked = True
            Case Else : optAuto2.Checked = True
        End Select
        AutoUpdate = Me.ShowDialog
NhanLoi:
        If Err.Number Then Err.Clear()
    End Sub

    Public Shared Function XacDinhAutoUpdate(ByRef TenTepAutoUpdate As String) As Byte
        ' The setting cmdChapNhan writes: the file's first line, 1 to 3; no file or any other line gives 2.
        Dim DongDau As String = Nothing
        ' Surrounding whitespace is ignored, so " 3 " counts as 3. An empty file yields no line
        ' and falls through to 2.
        If IO.File.Exists(TenTepAutoUpdate) Then DongDau = Trim(IO.File.ReadLines(TenTepAutoUpdate).FirstOrDefault())
        Select Case DongDau
            Case "1", "2", "3" : Return CByte(DongDau)
        End Select
        Return 2
    End Function
End Class
