''' <summary>
''' Starts Internet Explorer through COM automation, places its window at the top-left corner, makes
''' it visible and optionally brings it to the front.
''' </summary>
Public Class cIE

    ''' <summary>
    ''' Returns 0 on success, 1 when CreateObject yields Nothing, or the error number otherwise;
    ''' each failure shows a message on the default desktop.
    ''' </summary>
    Public Shared Function MoIE(Optional ByRef ActiveIE As Boolean = True) As Integer
        On Error GoTo Bye
        Dim IE As Object
        MoIE = 1
        IE = CreateObject("InternetExplorer.Application")
        If IE Is Nothing Then GoTo ThongBao

        HienThi(IE, ActiveIE)
        MoIE = 0

Bye:
        IE = Nothing
        ' Success leaves here; an error falls through to the message once its number is stored.
        If Err.Number = 0 Then Exit Function
        MoIE = Err.Number
        Err.Clear()

ThongBao:
        Dim KQ As Integer = MessageBox.Show("Không mở được trình duyệt web Internet Explorer", "Cảnh báo!", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
    End Function

    Private Shared Sub HienThi(ByRef IE As Object, ByRef Active As Boolean)
        Dim Hwnd As Integer
        Dim KQ As Integer

        With IE
            .Top = 0
            .Left = 0
            .MenuBar = True
            .Resizable = True
            .Visible = True

            Hwnd = .Hwnd
            KQ = cPhuongTien.ShowWindow(Hwnd, 3)
            If Active Then KQ = cPhuongTien.SetForegroundWindow(Hwnd)
        End With
    End Sub

End Class
