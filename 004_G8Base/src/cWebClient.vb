''' <summary>
''' Downloads a file from a URI to a local path using System.Net.WebClient. When progress is shown,
''' TaiFileXuong starts an asynchronous download and then blocks in ShowDialog on a progress form.
''' The WebClient event handlers update that form. The completed handler or the stop button hides
''' the form, which ends the modal wait and lets TaiFileXuong finish. The result is reported through
''' DaTaiXong and the shared Loi object, where MaSo zero means success.
''' </summary>
Public Class cWebClient
    Private KQ As Int32
    ''' <summary>
    ''' Set by the stop button, after which the progress and completed handlers ignore any further
    ''' events.
    ''' </summary>
    Private DaDung As Boolean
    Public DaTaiXong As Boolean
    Private DungLuongFileDaTai As Int64
    ''' <summary>
    ''' Taken only from the first progress event, while it is still zero. If that event reports an
    ''' unknown size of -1, the value stays -1 and percentages are never shown.
    ''' </summary>
    Private TongDungLuongFile As Int64
    Dim TepDich As String
    Public Loi As New cLoi
    Dim WithEvents Web As System.Net.WebClient

    'Cac dieu khien dung de hien thi qua trinh tai file
    Dim lblTienTrinh, lblPhanTram As Label
    Dim prTienTrinh As ProgressBar
    Dim WithEvents cmdDungLai As Button
    Dim frmTienTrinh As frmTienTrinh
    ''' <summary>
    ''' Codes written to Loi.MaSo. None (0) means no error.
    ''' </summary>
    Enum eLoiTaiFile As Byte
        None = 0
        KhongTaiDuocFile = 1
        LoiKhiDangTai = 2
        HuyBo = 3
        XoaFileDich = 4
        FileNguon = 5
    End Enum
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Drops all references and closes the progress form if one exists.
    ''' </summary>
    Public Sub Destructor()
        TepDich = Nothing
        Loi = Nothing

        lblTienTrinh = Nothing
        prTienTrinh = Nothing
        lblPhanTram = Nothing
        cmdDungLai = Nothing
        If Not Me.frmTienTrinh Is Nothing Then
            Me.frmTienTrinh.Close()
            Me.frmTienTrinh = Nothing
        End If
        Web = Nothing
    End Sub
    Private Sub TaoFormTienTrinh(ByRef DuocDung As Boolean)
        ' The form is built only once and reused. Its labels, bar and button are reset on every
        ' call.
        If Me.frmTienTrinh Is Nothing Then
            Me.frmTienTrinh = New frmTienTrinh
            With Me.frmTienTrinh
                lblTienTrinh = .lblTienTrinh
                prTienTrinh = .prTienTrinh
                lblPhanTram = .lblPhanTram
                cmdDungLai = .cmdDungLai
                .TopMost = True
                .FormBorderStyle = Windows.Forms.FormBorderStyle.None
            End With
        End If
        cmdDungLai.Enabled = DuocDung
        lblTienTrinh.Text = "Đang tải..."
        lblTienTrinh.Refresh()
        prTienTrinh.Value = 0
        prTienTrinh.Maximum = 100
        ' Lets the form repaint before the download starts.
        Application.DoEvents()
    End Sub
    Private Sub cmdDungLai_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDungLai.Click
        DaDung = True
        ' Cancels the download, records the HuyBo code and deletes the partial target file. Hiding
        ' the form releases ShowDialog in TaiFileXuong.
        If Not Web Is Nothing Then Web.CancelAsync()
        Loi.MaSo = eLoiTaiFile.HuyBo
        Loi.NoiDung = "Bị yêu cầu dừng lại"
        KQ = XoaFile(TepDich)
        Me.frmTienTrinh.Hide()
    End Sub
    Private Sub Web_DownloadProgressChanged(ByVal sender As Object, ByVal e As System.Net.DownloadProgressChangedEventArgs) Handles Web.DownloadProgressChanged
        If DaDung Then Exit Sub
        If TongDungLuongFile = 0 Then TongDungLuongFile = e.TotalBytesToReceive
        DungLuongFileDaTai = e.BytesReceived
        If TongDungLuongFile <= 0 Then Exit Sub
        ' For example, 512 of 2048 bytes gives 25, shown as "25%".
        Dim MyPercent As Int16 = Math.Round((DungLuongFileDaTai / TongDungLuongFile) * 100, 0, MidpointRounding.AwayFromZero)
        prTienTrinh.Value = MyPercent
        Dim info As String = MyPercent.ToString + "%"
        lblPhanTram.Text = info
        lblPhanTram.Refresh()
        info = Nothing
    End Sub
    Private Sub Web_DownloadFileCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles Web.DownloadFileCompleted
        ' After the stop button, the outcome is already recorded, so this event is ignored.
        If DaDung Then Exit Sub
        With Loi
            If e.Cancelled Then
                .MaSo = eLoiTaiFile.HuyBo
                .NoiDung = "Bị yêu cầu dừng lại"
            ElseIf Not e.Error Is Nothing Then
                .MaSo = eLoiTaiFile.LoiKhiDangTai
                .NoiDung = e.Error.Message
            Else
                DaTaiXong = True
            End If
        End With
        ' Hiding the form ends the ShowDialog wait in TaiFileXuong.
        If Me.frmTienTrinh.Visible Then Me.frmTienTrinh.Hide()
    End Sub
#Region "Cac ham ho tro cho tai file bang webclient"
    Public Sub TaiFileXuong(ByRef TepNguon As String, ByRef TepDich As String, _
            Optional ByRef NoiDungTaiVe As String = Nothing, Optional ByRef DuocDung As Boolean = True, _
            Optional ByRef HienTienTrinh As Boolean = True)
        Dim KQ As Int32, UriNguon As System.Uri
        Dim MyFile As IO.FileInfo, MangPhankhuc() As String
        On Error GoTo KT
        ' All state is reset here so the object can be reused for another download.
        DaDung = False : DaTaiXong = False
        DungLuongFileDaTai = 0 : TongDungLuongFile = 0
        Me.TepDich = TepDich : Loi.XoaLoi()
        If HienTienTrinh Then
            TaoFormTienTrinh(DuocDung)
            If NoiDungTaiVe Is Nothing OrElse NoiDungTaiVe = String.Empty Then
                MangPhankhuc = TepNguon.Split("/"c)
                lblTienTrinh.Text = "Đang tải về tệp: " + MangPhankhuc(MangPhankhuc.Length - 1).Trim + "..."
            Else
                lblTienTrinh.Text = NoiDungTaiVe
            End If
            lblTienTrinh.Refresh()
        End If
        If Web Is Nothing Then Web = New System.Net.WebClient
        KQ = XoaFile(TepDich)
        ' A nonzero code counts as True, which stops the steps before any download is attempted.
        If KQ Then Loi.MaSo = eLoiTaiFile.XoaFileDich : Loi.NoiDung = "Không xóa được file đích: " + TepDich : GoTo KT
        KQ = TaoURI(TepNguon, UriNguon)
        If KQ Then Loi.MaSo = eLoiTaiFile.FileNguon : Loi.NoiDung = "Không kết nối được tới file nguồn: " + TepNguon : GoTo KT
        If HienTienTrinh Then
            ' The asynchronous call returns at once and the modal form below does the waiting. The
            ' synchronous call blocks until the file is written.
            Web.DownloadFileAsync(UriNguon, TepDich)
        Else
            Web.DownloadFile(UriNguon, TepDich)
            DaTaiXong = True
        End If
        'Neu hien thi tien trinh thi form tien trinh se duoc Show nen merge thuc hien lai cho toi khi form tien trinh bi Hide
        If HienTienTrinh Then
            KQ = Me.frmTienTrinh.ShowDialog()
            ' Stops here if the user cancelled or any handler set a nonzero error code.
            If DaDung OrElse Loi.MaSo Then GoTo KT
        End If
        'Neu la tai dong bo thi thuc hien kiem tra file da ton tai chua
        If DaTaiXong Then
            If IO.File.Exists(TepDich) = False Then GoTo TaoLoiCuoiCung
            MyFile = New IO.FileInfo(TepDich)
            ' A file that exists but has zero length is treated as failed.
            If MyFile.Length Then
                GoTo KT
            Else
                GoTo TaoLoiCuoiCung
            End If
TaoLoiCuoiCung:
            DaTaiXong = False
            Loi.MaSo = eLoiTaiFile.KhongTaiDuocFile : Loi.NoiDung = "Không tải được file: " + TepNguon
        End If
KT:
        MangPhankhuc = Nothing
        UriNguon = Nothing
        MyFile = Nothing
        ' Any runtime error caught by On Error overwrites Loi with the raw Err number and
        ' description.
        If Err.Number Then
            Loi.MaSo = Err.Number : Loi.NoiDung = Err.Description
            Err.Clear()
        End If
    End Sub
    ''' <summary>
    ''' Returns 0 when the file is gone or was never there, and Err.Number if the delete fails.
    ''' </summary>
    Friend Shared Function XoaFile(ByRef TenTep As String) As Int32
        On Error GoTo LoiXoaFile
        If IO.File.Exists(TenTep) Then IO.File.Delete(TenTep)
        Exit Function
LoiXoaFile:
        If Err.Number Then
            XoaFile = Err.Number
            Err.Clear()
        End If
    End Function
    Friend Shared Function TaoURI(ByRef TenTep As String, ByRef UriNguon As System.Uri) As Int32
        On Error GoTo LoiTaoUriNguon
        ' A string that System.Uri cannot parse makes the constructor throw, so the function
        ' returns that error number instead of 0.
        UriNguon = New System.Uri(TenTep)
        Exit Function
LoiTaoUriNguon:
        If Err.Number Then
            TaoURI = Err.Number
            Err.Clear()
        End If
    End Function
#End Region
End Class
