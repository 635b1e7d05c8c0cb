Imports System.Data.SqlClient
Imports System.IO
Imports Selenium
Imports Microsoft.Win32

''' <summary>
''' Manages a Selenium-driven Chrome session and keeps ChromeDriver.exe in the driver folder matched
''' to the installed Chrome. Routines that use On Error do not raise failures to the caller. They
''' record them through GanLoi in CuLy, NoiDungVC and DongVC, and callers test CuLy = 0 afterwards.
''' </summary>
Public Class cPhuongTien
  ''' <summary>
  ''' Set True as soon as KiemTraTaiCuocVC or one of its helpers attempts a driver download, and
  ''' reset to False when KiemTraTaiCuocVC starts.
  ''' </summary>
  Public DaTaiVe As Boolean

  ''' <summary>
  ''' Becomes True once ThuDichChuyen has started Chrome or an existing session has passed
  ''' KiemTraPhuongTien.
  ''' </summary>
  Public DaMoPhuongTien As Boolean

  ''' <summary>
  ''' OK receives the result of the last Browser.Get or Process.Start. KQ below holds the last
  ''' KiemTraPhuongTien or unzip result, where 0 means success.
  ''' </summary>
  Friend OK As Boolean
  Friend KQ As Integer

  '--
  Public CuLy As Integer
  ''' <summary>
  ''' With CuLy above, this forms the error record: NoiDungVC is the message and DongVC the Erl
  ''' label value. GanLoi fills them, routines also set fixed codes directly, and XoaLoi resets
  ''' them. KiemTraTaiCuocVC later reads NoiDungVC back to find the driver version.
  ''' </summary>
  Public NoiDungVC As String
  Public DongVC As Integer

  '--
  Friend Declare Function SetForegroundWindow Lib "user32" (ByVal Hwnd As Integer) As Integer
  Friend Declare Function ShowWindow Lib "user32" (ByVal Hwnd As Integer, ByVal nCmdShow As Integer) As Integer

  ''' <summary>
  ''' Address that ThuDichChuyen navigates to after starting Chrome.
  ''' </summary>
  Friend Host As String

  ''' <summary>
  ''' Created only by KiemTraTaiCuocVC, like UnZip below, and released when it ends. The download
  ''' helpers it calls depend on both existing.
  ''' </summary>
  Private WebClient As G8Base.cWebClient

  '--
  Private UnZip As DuToanEx50.ClsDataProcess

  ''' <summary>
  ''' ChoPhepNhap inspects this element, so it has to be assigned before either overload is called.
  ''' </summary>
  Friend Obj As WebElement
  Friend DsObj As WebElements

  ''' <summary>
  ''' Handle of the window last activated by TimCuaSoWeb.
  ''' </summary>
  Friend WebHnd As String

  Friend Browser As WebDriver
  '--
  Private DuongDan As String
  ''' <summary>
  ''' DuongDan is the driver folder and TenThuMuc its TempDrv scratch folder. KiemTraTaiCuocVC sets
  ''' both, together with the download base DiaChi, when it starts.
  ''' </summary>
  Private TenThuMuc As String
  Private DiaChi As String
  '--
  Private Structure KieuTep : Dim Version As Double : Dim VersionText, TenTep As String : End Structure
  '--
  Friend Const KhongChar = "0"c
  Friend Const Cham = "."c
  Friend Const Phay = ","c
  ''' <summary>
  ''' Stored in CuLy when TimCuaSoWeb finds no window with the requested title.
  ''' </summary>
  Friend Const KhoatErr = 9999
  '--
  Friend Const Chrome = "chrome"

  ''' <summary>
  ''' Clears the session state. Chrome is quit and the Selenium temp folder removed only when
  ''' DongPhuongTien is True; otherwise the browser keeps running and only this reference is
  ''' dropped.
  ''' </summary>
  Public Sub Destructor(Optional ByRef DongPhuongTien As Boolean = True)
    '--
    NoiDungVC = vbNullString
    Host = vbNullString
    DuongDan = vbNullString
    TenThuMuc = vbNullString
    DiaChi = vbNullString
    Obj = Nothing
    DsObj = Nothing
    WebHnd = vbNullString
    '--
    If WebClient IsNot Nothing Then
      WebClient.Destructor() : WebClient = Nothing
    End If
    '--
    If Browser IsNot Nothing Then
      If DongPhuongTien Then : Browser.Quit() : XoaThuMucNhap() : End If
      Browser = Nothing
    End If
  End Sub

  ''' <summary>
  ''' Reuses PhuongTien when KiemTraPhuongTien returns 0. Otherwise it starts a new Chrome,
  ''' positions it with HienAn, navigates to Host and hands the new driver back through PhuongTien.
  ''' Any error leaves the result False, with details in CuLy.
  ''' </summary>
  Friend Function ThuDichChuyen(ByRef PhuongTien As Object, ByRef HienThi As Boolean, ByRef Maximize As Boolean) As Boolean
    On Error GoTo L0
    ThuDichChuyen = False

    DaMoPhuongTien = False : XoaLoi()

    If PhuongTien IsNot Nothing Then
      KQ = Me.KiemTraPhuongTien(PhuongTien)
      '--
      ThuDichChuyen = (KQ = 0) : If ThuDichChuyen Then : DaMoPhuongTien = True : Exit Function : End If
    End If

    Browser = New WebDriver()

    With Browser
1:
      ' The numeric label above makes Err.Erl report 1 for failures from here on, and GanLoi
      ' stores that in DongVC.
      .Start(Chrome)
      '--
      DaMoPhuongTien = True : HienAn(HienThi, Maximize) : OK = .Get(Host)
    End With

    PhuongTien = Browser : ThuDichChuyen = True
' Success also falls through here, but with Err.Number at 0 GanLoi changes nothing.
L0:
    GanLoi()
  End Function

  ''' <summary>
  ''' When shown, Chrome sits at the top-left of the working area at half its width and full height,
  ''' optionally maximized. When hidden, it is moved past the lower-right corner of the screen.
  ''' </summary>
  <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1808:AvoidCallsThatBlockMTAThread")> _
  Public Sub HienAn(ByRef Hien As Boolean, ByRef Maximize As Boolean)
    Dim Wnd As Window : Wnd = Browser.Window
    '--
    Dim Manh As System.Drawing.Rectangle
    With System.Windows.Forms.Screen.PrimaryScreen
      Dim X As Integer, Y As Integer
      If Hien Then
        Manh = .WorkingArea : X = 0 : Y = 0
      Else
        ' On a 1920x1080 screen this puts the window at (2020, 1180), outside the visible area.
        Manh = .Bounds : X = Manh.Width + 100 : Y = Manh.Height + 100
      End If
      Wnd.SetPosition(X, Y)
      '--
      Dim W As Integer, H As Integer
      If Hien Then
        ' Width / 2 is a Double division that is rounded on assignment; for example, a width of
        ' 1366 gives 683.
        W = Manh.Width / 2 : H = Manh.Height : Wnd.SetSize(W, H)
        '--
        If Maximize Then : Wnd.Maximize() : End If
      End If
      '--
      Manh = Nothing
    End With
    '--
    Wnd = Nothing
  End Sub

  ''' <summary>
  ''' Adopts PhuongTien as Browser and reads the first window's title only to prove the session
  ''' still answers. Returns 0 if it does; otherwise returns Err.Number, clears Browser and records
  ''' the error.
  ''' </summary>
  Public Function KiemTraPhuongTien(ByRef PhuongTien As Object) As Integer
    On Error GoTo L0
    '--
    KiemTraPhuongTien = 1 : Browser = PhuongTien : Dim List As List : List = Browser.Windows : Dim Wnd As Window : Wnd = List(0)
    '--
    Dim TieuDe As String : TieuDe = Wnd.Title.Trim() : KiemTraPhuongTien = 0
L0:
    TieuDe = Nothing : Wnd = Nothing : List = Nothing
    '--
    If Err.Number <> 0 Then : Browser = Nothing : KiemTraPhuongTien = Err.Number : GanLoi() : End If
  End Function

  ''' <summary>
  ''' Activates the first window whose upper-cased, trimmed title equals TieuDe exactly, so callers
  ''' must pass the title in that form. Stores its handle in WebHnd, or sets CuLy to KhoatErr when
  ''' no window matches.
  ''' </summary>
  Friend Sub TimCuaSoWeb(ByRef TieuDe As String)
    On Error GoTo L0
    Dim OK As Boolean = False : XoaLoi()
    '--
    Dim List As List : List = Browser.Windows
    Dim Wnd As Window
    Dim TD As String
    '--
    For N As Integer = 0 To List.Count - 1
      Wnd = List(N) : TD = Wnd.Title.ToUpper().Trim()
      '--
      If TieuDe = TD Then : Wnd = Wnd.Activate() : WebHnd = Wnd.Handle : OK = True : Exit For : End If
    Next
    '--
    If Not OK Then : CuLy = KhoatErr : End If
L0:
    TD = Nothing : Wnd = Nothing : List = Nothing : GanLoi()
  End Sub

  Friend Sub GanLoi()
    If Err.Number <> 0 Then
      ' Erl gives the nearest numeric label before the failing statement, or 0 when there is none.
      ' Err is cleared so that later checks start fresh.
      CuLy = Err.Number : NoiDungVC = Err.Description : DongVC = Err.Erl() : Err.Clear()
    End If
  End Sub

  ''' <summary>
  ''' Routines call this first so that CuLy reflects only their own outcome.
  ''' </summary>
  Friend Sub XoaLoi()
    CuLy = 0 : NoiDungVC = String.Empty : DongVC = 0
  End Sub

  ''' <summary>
  ''' True only when Obj is both enabled and displayed.
  ''' </summary>
  Friend Function ChoPhepNhap() As Boolean
    ChoPhepNhap = False
    '--
    If Not Obj.IsEnabled Then : Return False : End If
    If Not Obj.IsDisplayed Then : Return False : End If
    '--
    Return True
  End Function

  ''' <summary>
  ''' Performs the same check, then optionally clears Obj's existing text; a failure while clearing
  ''' returns False.
  ''' </summary>
  Friend Function ChoPhepNhap(ByRef XoaDuLieuCu As Boolean) As Boolean
    ChoPhepNhap = (Obj.IsEnabled() AndAlso Obj.IsDisplayed()) : If Not ChoPhepNhap Then : Return ChoPhepNhap : End If
    '--
    Dim Elm As WebElement
    Try
      If XoaDuLieuCu Then : Elm = Obj.Clear() : End If
    Catch
      ChoPhepNhap = False
    End Try
    Elm = Nothing
  End Function

  ''' <summary>
  ''' Quits Chrome and removes the Selenium temp folder; does nothing when no browser is open.
  ''' </summary>
  Public Sub DongPhuongTien()
    If Browser IsNot Nothing Then
      Browser.Quit() : Browser = Nothing : XoaThuMucNhap()
    End If
  End Sub

  ''' <summary>
  ''' Updates ChromeDriver.exe in DuongDan in up to three phases. Phase 1 downloads the driver that
  ''' matches the installed Chrome. Phase 2 downloads from DiaChi/Setup when the CuocBo version is
  ''' newer than the driver version found in the previous error text. Phase 3, only where
  ''' CanGoogleChromeMoi holds, fetches the current stable driver. After phases 1 and 2 a hidden
  ''' test launch ends the work if it succeeds. Cn is closed and set to Nothing on exit.
  ''' </summary>
  Public Sub KiemTraTaiCuocVC(ByRef Cn As SqlConnection, ByRef DuongDan As String, ByRef DiaChi As String)
    On Error GoTo L2
    ' The previous error text has to be copied into LoiVC before XoaLoi below wipes it, because
    ' phase 2 parses the driver version out of it.
    DaTaiVe = False : Me.DuongDan = DuongDan : Me.TenThuMuc = DuongDan & "\TempDrv" : Me.DiaChi = DiaChi
    '--
    Dim LoiVC As String : LoiVC = NoiDungVC : XoaLoi() : DongPhuongTien()
    '--
    If Directory.Exists(TenThuMuc) Then : Directory.Delete(TenThuMuc, True) : End If
    '--
    Dim Dir As DirectoryInfo = Directory.CreateDirectory(TenThuMuc) : Dir = Nothing
    ' TepTam is the single download target shared by all phases; GiaiNenChromeDriver deletes it
    ' after a successful unzip.
    Dim TepTam As String : TepTam = TenThuMuc & "\ChromeDriver.zip" : WebClient = New G8Base.cWebClient() : UnZip = New DuToanEx50.ClsDataProcess()
    TaiVeGoogleChromeVersionHienTai(TepTam)
    '-- Với trình duyệt web Google Chrome từ 114.0.5735.0 trở về sau theo Version mới
    Dim XL As Boolean
    ' Phase 1: if the download worked, unzip it and try a hidden Chrome. A successful launch means
    ' the driver fits, and everything else is skipped.
    If CuLy = 0 Then
      '-- Giải nén TepTam vào thư mục TenThuMuc
      Call Me.GiaiNenChromeDriver(TepTam) : If CuLy = 0 Then : XL = Me.ThuDichChuyen(Nothing, False, False) : Call Me.DongPhuongTien() : If XL Then : GoTo L2 : End If : End If
    End If
    '--
    Call XoaLoi() : Dim ChromeMoi As Boolean : ChromeMoi = Me.CanGoogleChromeMoi()
    '--
    Dim SQL As String, TaiTep As String
    Dim Ver, Ver2, HTVer As String, K, L As Integer
    '--
    If LoiVC Is Nothing Then
      ' With no saved error text, HTVer becomes "0", so any database version counts as newer.
      HTVer = "0"
    Else
      ' Takes the text after "chromedriver=" up to the next space; for example,
      ' "chromedriver=2.46.628402 (x)" gives "2.46.628402". If the marker or the following space
      ' is missing, the update stops here.
      K = LoiVC.Length - 1 : L = LoiVC.IndexOf("chromedriver=") : If L < 0 Then : GoTo L2 : End If : HTVer = String.Empty
      '--
      For N As Integer = L To K
        If LoiVC.Substring(N, 1) = " " Then : L += "chromedriver=".Length : HTVer = LoiVC.Substring(L, N - L) : Exit For : End If
      Next
      '--
      If HTVer = String.Empty Then : GoTo L2 : End If
    End If
    '--
    SQL = "Select Top 1 Version From CuocBo Where STT = " & IIf(ChromeMoi, "2", "1")
    '--
    Dim Table As Data.DataTable : Table = cDataProcess.CreateMoveAbleTable(Cn, SQL)
    '--
    Ver = Table.Rows(0).Item("Version").ToString().Trim()
    '--
    If Not Me.CoVersionMoi(HTVer, Ver) Then
    Else
      ' Reached only when the CuocBo version is newer than HTVer. ChromeMoi picks both the archive
      ' name and the CuocBo row (STT 2 or 1).
      If ChromeMoi Then : TaiTep = DiaChi & "/Setup/ChromeDriver_Win32.zip" : Else : TaiTep = DiaChi & "/Setup/ChromeDriver.zip" : End If
      '--
      DaTaiVe = True : Call Me.WebClient.TaiFileXuong(TaiTep, TepTam, "Đang tải về G8 Translator. Phase 2...", True, True) : If Not WebClient.DaTaiXong Then : GoTo L0 : End If : Call Me.GiaiNenChromeDriver(TepTam)
      '--
      If CuLy <> 0 Then : GoTo L2 : End If : If Ver IsNot Nothing Then : HTVer = Ver : End If : XL = Me.ThuDichChuyen(Nothing, False, False) : Call Me.DongPhuongTien() : If XL Then : GoTo L2 : End If
    End If

' Phase 3 is also reached when phase 2 finds nothing newer, when its download fails, or when its
' driver does not launch. If phase 2 unzipped a driver, HTVer now holds the CuocBo version, so the
' stable driver must be newer still.
L0:
    If Not ChromeMoi Then : GoTo L2 : End If
    '--
    Call Me.TaiVeChromeDriverStable(HTVer)
    '--
    If CuLy <> 0 Then : GoTo L2 : End If : Call Me.GiaiNenChromeDriver(TepTam)
' Runs on every path, including errors: the scratch folder, the caller's connection and WebClient
' are released, then GanLoi records any pending error.
L2:
    If Directory.Exists(TenThuMuc) Then : Directory.Delete(TenThuMuc, True) : End If
    '--
    TaiTep = Nothing : TepTam = Nothing : SQL = Nothing : LoiVC = Nothing : Ver2 = Nothing : HTVer = Nothing
    Ver = Nothing : Table = Nothing : UnZip = Nothing : If Cn IsNot Nothing Then : Cn.Close() : Cn = Nothing : End If
    If WebClient IsNot Nothing Then : WebClient.Destructor() : WebClient = Nothing : End If
    Call GanLoi()
  End Sub

  ''' <summary>
  ''' Turns a version string into a Double: the first part, a dot, then all remaining parts joined
  ''' without dots. For example, 114.0.5735.16 gives 114.0573516. It is used only to confirm that a
  ''' positive version was read.
  ''' </summary>
  Private Function LayVersion(ByRef Version As String) As Double
    Dim V As String : V = Version.Replace(Phay, Cham) : Dim I As Int16, Cx As Int16
    Dim Chuoi As String
    Dim Ds() As String : Ds = V.Split(New Char() {Cham})
    '--
    Cx = Ds.Length() - 1
    '--
    Chuoi = Ds(0).Trim() : If Cx > 0 Then : Chuoi &= "." : For I = 1 To Cx : Chuoi &= Ds(I).Trim() : Next : End If
    LayVersion = Val(Chuoi)
    '--
    Chuoi = Nothing : Ds = Nothing
  End Function

  ''' <summary>
  ''' Compares the dot-separated parts numerically from the left, across the shorter of the two
  ''' lists, and the first differing part decides. For example, 114.0.5735.90 against 114.0.5735.133
  ''' gives True. 1.2 against 1.2.3 gives False because the extra part is never compared.
  ''' </summary>
  Private Function CoVersionMoi(ByRef VersionCu As String, ByRef VersionMoi As String) As Boolean
    CoVersionMoi = False
    '--
    Dim I As Int16
    Dim M1() As String : M1 = VersionCu.Split(New Char() {Cham})
    Dim M2() As String : M2 = VersionMoi.Split(New Char() {Cham})
    '--
    Dim Cx As Int16 : Cx = M1.Length() : If Cx > M2.Length Then : Cx = M2.Length : End If : Cx -= 1
    '--
    For I = 0 To Cx
      If Val(M2(I).Trim()) < Val(M1(I).Trim()) Then : Exit For : End If
      If Val(M2(I).Trim()) = Val(M1(I).Trim()) Then : Continue For : End If
      '--
      CoVersionMoi = True : Exit For
    Next
    '--
    M1 = Nothing : M2 = Nothing
  End Function

  ''' <summary>
  ''' Deletes the Selenium folder under the user's temp directory; any error is discarded.
  ''' </summary>
  Public Shared Sub XoaThuMucNhap()
    On Error GoTo L0
    Dim DD As String : DD = My.Computer.FileSystem.SpecialDirectories.Temp() : If DD = String.Empty Then : Exit Sub : End If
    '--
    DD &= "\Selenium" : If Directory.Exists(DD) Then : Directory.Delete(DD, True) : End If
L0:
    DD = Nothing : If Err.Number <> 0 Then : Err.Clear() : End If
  End Sub

  ''' <summary>
  ''' True on server editions numbered after 2012 and on other editions numbered 10 or higher. Older
  ''' editions get negative or lower numbers from cWinInfo and yield False.
  ''' </summary>
  Private Function CanGoogleChromeMoi() As Boolean
    Dim K As cWinInfo.KieuWinInfo : K = cWinInfo.WindowsInfo()
    '--
    CanGoogleChromeMoi = If(K.LaWindowsServer, (K.STT > 2012), (K.STT >= 10.0))
    '--
    K = Nothing
  End Function

  ''' <summary>
  ''' Downloads the Chrome for Testing last-known-good JSON with WGet.exe into TempDrv, retrying up
  ''' to five times 300 ms apart. Returns the Stable version together with its win32 chromedriver
  ''' URL. Version stays 0 when no attempt yields a version, and errors are discarded.
  ''' </summary>
  Private Function XacDinhTepChromeDriverMoiNhat() As KieuTep
    On Error GoTo L2
    Dim DuongDanTep, TepDich, Noi, SearchStr, VerText As String : Dim I, Cx, L, Idx, DiemDung As Int16
    Dim Ver As Double = 0.0 : XacDinhTepChromeDriverMoiNhat.Version = 0.0 : XacDinhTepChromeDriverMoiNhat.VersionText = Nothing
    Dim DanhSach1(0) As String : Dim Ds1(), Ds2() As String : Dim C As Char
    Dim Process As Process
    '--
    DuongDanTep = DuongDan & "\WGet.exe" : TepDich = TenThuMuc & "\Version.txt"
    '--
    SearchStr = "-O """ & TepDich & """ ""https://googlechromelabs.github.io/chrome-for-testing/last-known-good-versions-with-downloads.json"""
    '--
    DiemDung = 1
    '--
    Do While True
      Process = New Process
      '--
      With Process.StartInfo : .FileName = DuongDanTep : .Arguments = SearchStr : .WindowStyle = ProcessWindowStyle.Hidden : End With : OK = Process.Start() : Process.WaitForExit()
      '--
      Process.Dispose() : Process = Nothing
      '--
      If Not File.Exists(TepDich) Then
      Else
        ' The file is deleted right after reading, so the next attempt's File.Exists check only
        ' sees fresh output.
        Noi = File.ReadAllText(TepDich) : File.Delete(TepDich) : Idx = Noi.IndexOf("""channel"":""Stable"",""version"":""")
        '--
        If Idx > 0 Then
          Cx = Noi.Length - 1 : VerText = String.Empty : L = Idx + """channel"":""Stable"",""version"":""".Length
          '--
          For I = L To Cx
            C = Noi.Substring(I, 1) : If C = Chr(34) Then : Exit For : End If
            VerText &= C
          Next
          '--
          If VerText <> String.Empty Then
            ' Any text that reads as a positive number ends the retry loop; otherwise another
            ' attempt follows, up to the fifth.
            Ver = LayVersion(VerText) : If Ver > 0 Then : Exit Do : End If
          End If
        End If
      End If
      '--
      If DiemDung = 5 Then : GoTo L2 : End If : DiemDung += 1 : Threading.Thread.Sleep(300)
    Loop
    '--
    DanhSach1(0) = """" & "channel" & """" & ":" & """" & "Stable" & """"
    ' Splits the JSON at each Stable channel marker and uses only the first chunk that mentions
    ' chromedriver-win32.zip.
    Ds1 = Noi.Split(DanhSach1, StringSplitOptions.None) : Cx = Ds1.Length() - 1
    '--
    For I = 0 To Cx
      If Not (Ds1(I).Contains("chromedriver-win32.zip")) Then : Continue For : End If
      '--
      Noi = Ds1(I) : DanhSach1(0) = """platform"":""win32"",""url"":" : Ds2 = Noi.Split(DanhSach1, StringSplitOptions.None) : DiemDung = Ds2.Length() - 1
      '--
      For Idx = 0 To DiemDung
        ' The URL comes from the piece after the win32 platform key that contains the zip name.
        ' Substring from 1 drops the opening quote and stops right after chromedriver-win32.zip.
        L = Ds2(Idx).IndexOf("chromedriver-win32.zip") : If L <= 0 Then : Continue For : End If
        '--
        XacDinhTepChromeDriverMoiNhat.Version = Ver : XacDinhTepChromeDriverMoiNhat.VersionText = VerText
        '--
        XacDinhTepChromeDriverMoiNhat.TenTep = Ds2(Idx).Substring(1, L + "chromedriver-win32.zip".Length - 1)
        '--
        Exit For
      Next
      '--
      Exit For
    Next
    '-- Xoá file .wget-hsts
    DuongDanTep = DuongDan & "\.wget-hsts" : If File.Exists(DuongDanTep) Then : File.Delete(DuongDanTep) : End If
' Reached on both success and failure. The counters are Int16, so an offset above 32767 raises an
' error that also lands here.
L2:
    Noi = Nothing : SearchStr = Nothing : DuongDanTep = Nothing : TepDich = Nothing
    Erase DanhSach1 : Ds1 = Nothing : Ds2 = Nothing : VerText = Nothing : If Process IsNot Nothing Then : Process.Dispose() : End If : Process = Nothing : If Err.Number <> 0 Then : Err.Clear() : End If
  End Function

  ''' <summary>
  ''' Fetches and unpacks WGet.exe into DuongDan when it is absent, then asks
  ''' XacDinhTepChromeDriverMoiNhat for the stable driver. Downloads it only when its version is
  ''' newer than VerHTText, and leaves unzipping to the caller.
  ''' </summary>
  Private Sub TaiVeChromeDriverStable(ByRef VerHTText As String)
    On Error GoTo L1
    XoaLoi()
    Dim TepNguon As String, TepDich As String
    '--
    If Not File.Exists(DuongDan & "\WGet.exe") Then
      '--
      TepNguon = DiaChi & "/Setup/WGet.zip"
      '--
      TepDich = TenThuMuc & "\WGet.zip"
      '--
      WebClient.TaiFileXuong(TepNguon, TepDich, "Đang tải về G8 WGET...", True, True)
      '--
      If Not WebClient.DaTaiXong Then : CuLy = WebClient.Loi.MaSo : NoiDungVC = WebClient.Loi.NoiDung : GoTo L1 : End If
      '--
      KQ = UnZip.GiaiNenTep(TepDich, DuongDan) : If KQ <> 0 Then : CuLy = KQ : NoiDungVC = "Lỗi giải nén file ZIP" : GoTo L1 : End If
      '-- Xoá file Zip của WGET
      File.Delete(TepDich)
    End If
    '--
    Dim T As KieuTep : T = XacDinhTepChromeDriverMoiNhat()
    '--
    If T.Version = 0 Then
      CuLy = 9998 : NoiDungVC = "Không xác định được file G8 Translator Version"
    Else
      If Not CoVersionMoi(VerHTText, T.VersionText) Then
        '-- Không có version mới hơn
        CuLy = 9997 : NoiDungVC = "Không có G8 Translator Version mới hơn"
      Else
        ' This is the same path as the caller's TepTam, which the caller unzips next.
        TepDich = TenThuMuc & "\ChromeDriver.zip" : DaTaiVe = True
        '--
        WebClient.TaiFileXuong(T.TenTep, TepDich, "Đang tải về G8 Translator. Phase 3...", True, True)
        '--
        If Not WebClient.DaTaiXong Then : CuLy = WebClient.Loi.MaSo : NoiDungVC = WebClient.Loi.NoiDung : End If
      End If
    End If
L1:
    GanLoi() : TepNguon = Nothing : TepDich = Nothing
  End Sub

  ''' <summary>
  ''' Unzips TenTep into TempDrv and deletes the archive. Then looks for ChromeDriver.exe at the top
  ''' level, or one folder down for archives that wrap it in a folder, and moves it into DuongDan.
  ''' </summary>
  Private Sub GiaiNenChromeDriver(ByRef TenTep As String)
    On Error GoTo L0
    XoaLoi() : KQ = UnZip.GiaiNenTep(TenTep, TenThuMuc)
    '--
    If KQ <> 0 Then : CuLy = KQ : NoiDungVC = "Lỗi giải nén file ZIP" : Else
      '--
      File.Delete(TenTep)
      '-- Thực hiện copy file ChromeDriver.exe từ thư mục giải nén TenThuMuc qua thư mục DuongDan
      Dim TepDich As String : TepDich = TenThuMuc & "\ChromeDriver.exe"
      '--
      Dim OK As Boolean : OK = File.Exists(TepDich)
      '--
      If Not OK Then
        '-- Find all file
        Dim Dl() As String : Dl = Directory.GetDirectories(TenThuMuc)
        '--
        For N As Int16 = 0 To Dl.Length - 1
          TepDich = Dl(N) & "\ChromeDriver.exe"
          '--
          OK = File.Exists(TepDich) : If OK Then : Exit For : End If
        Next
      End If
      '--
      If OK Then
        ' The existing driver is deleted first because File.Move does not overwrite an existing
        ' file.
        Dim TepCu As String : TepCu = DuongDan & "\ChromeDriver.exe"
        '-- Xoá file
        If File.Exists(TepCu) Then : File.Delete(TepCu) : End If
        '--
        File.Move(TepDich, TepCu)
      Else
        ' Also reached when the archive held no ChromeDriver.exe at either level.
        CuLy = 9996 : NoiDungVC = "Không có file: ChromeDriver.exe"
      End If
    End If
L0:
    Call GanLoi()
  End Sub

  ''' <summary>
  ''' Reads Chrome's version from the BLBeacon key, trying HKCU and then HKLM, and within each the
  ''' native path and then Wow6432Node. The first non-empty value, with spaces removed, wins;
  ''' Nothing is returned when none has one.
  ''' </summary>
  Private Function XacDinhVersionGoogleChromeHienTai() As String
    Dim SubKey(1) As String, Key As RegistryKey
    SubKey(0) = "Software\Google\Chrome\BLBeacon"
    SubKey(1) = "Software\Wow6432Node\Google\Chrome\BLBeacon"
    '--
    Dim K As Byte, M As Byte, CuRoot As RegistryKey : CuRoot = Registry.CurrentUser : K = 0
    '--
    Do
      For M = 0 To 1
        Key = CuRoot.OpenSubKey(SubKey(M))
        '--
        If Key Is Nothing Then : GoTo L0 : End If
        '--
        XacDinhVersionGoogleChromeHienTai = Key.GetValue("version", String.Empty)
        '--
        Key.Close()
        '--
        If XacDinhVersionGoogleChromeHienTai Is Nothing Then : GoTo L0 : End If
        '--
        XacDinhVersionGoogleChromeHienTai = XacDinhVersionGoogleChromeHienTai.Replace(" ", String.Empty)
        If XacDinhVersionGoogleChromeHienTai = String.Empty Then : XacDinhVersionGoogleChromeHienTai = Nothing : End If
        If XacDinhVersionGoogleChromeHienTai Is Nothing Then : GoTo L0 : End If
        '--
        GoTo L1
L0:
      Next
      ' Both subkeys of the current root failed, so the loop moves on to the next root; K counts
      ' the roots tried.
      CuRoot = Registry.LocalMachine : K += 1
    Loop Until K > 1
L1:
    Erase SubKey : Key = Nothing : CuRoot = Nothing
  End Function

  ''' <summary>
  ''' Downloads the driver that matches the installed Chrome to TenTepDich. If Chrome is missing,
  ''' CuLy is set to 9995; if the download fails, WebClient's error code and text are copied.
  ''' </summary>
  Private Sub TaiVeGoogleChromeVersionHienTai(ByRef TenTepDich As String)
    On Error GoTo L1
    Dim Web() As String : ReDim Web(1)
    Dim Tai, FolderVer, Link, Ver, Ver2 As String
    Dim Ds() As String : Dim Cx As Int32, Tr As Int16
    Dim TraiVe As Boolean, CoLoi As Boolean : Dim WebIndex As Byte
    Web(0) = "https://storage.googleapis.com/chrome-for-testing-public/" & "#Version#/win32/chromedriver-win32.zip"
    Web(1) = "https://chromedriver.storage.googleapis.com/" & "#Version#/chromedriver_win32.zip"
    '-- Xác định Version chrome chạy trên máy
    Ver = XacDinhVersionGoogleChromeHienTai()
    If Ver Is Nothing Then : CuLy = 9995 : NoiDungVC = "Không xác định được Version của trình duyệt web Google Chrome hoặc " & "Chưa cài đặt Google Chrome" : GoTo L1 : End If
    ' Majors above 114 use the Chrome for Testing URL pattern; 114 and below use the older storage
    ' pattern. #Version# is replaced by each version tried.
    Ds = Ver.Split(New Char() {Cham}) : Cx = Val(Ds(0)) : TraiVe = (Cx > 114) : WebIndex = If(TraiVe, 0, 1)
    FolderVer = Web(WebIndex)
    If TraiVe Then
      ' Ver2 keeps everything up to the last part; for example, 120.0.6099.110 gives "120.0.6099."
      ' and Cx 110. The loop then tries .110, .109 and so on down to .0, stopping on success or on
      ' any error other than not-found.
      Tr = Ds.Length() - 1 : Cx = Val(Ds(Tr)) : Ver2 = Ver.Remove(Ver.Length() - Ds(Tr).Length)
      '--
      Do
        Ver = Ver2 & Cx
        Link = FolderVer.Replace("#Version#", Ver)
        DaTaiVe = True
        Call WebClient.TaiFileXuong(Link, TenTepDich, "Đang tải về G8 Translator. Phase 1...", True, True)
        With WebClient.Loi
          CoLoi = (.MaSo = 2) OrElse (.NoiDung IsNot Nothing AndAlso .NoiDung.ToUpper().Contains("NOT FOUND"))
        End With
        Cx -= 1 : If WebClient.DaTaiXong OrElse Not CoLoi Then : Exit Do : End If
      Loop While Cx >= 0
    Else
      ' Known driver versions for the older pattern, with the installed version appended last.
      ' Link becomes the major plus a dot, for example "114.".
      Tai = "2.0;70.0.3538.16;71.0.3578.137;72.0.3626.69;73.0.3683.20;74.0.3729.6;75.0.3770.140;76.0.3809.12;77.0.3865.10;" & "78.0.3904.105;79.0.3945.16;80.0.3987.106;81.0.4044.138;83.0.4103.14;84.0.4147.30;85.0.4183.38;86.0.4240.22;" & "87.0.4280.20;88.0.4324.27;89.0.4389.23;90.0.4430.24;91.0.4472.101;92.0.4515.107;93.0.4577.15;94.0.4606.113;" & "95.0.4638.10;96.0.4664.18;97.0.4692.20;98.0.4758.102;99.0.4844.17;100.0.4896.20;101.0.4951.15;102.0.5005.27;" & "103.0.5060.134;104.0.5112.20;105.0.5195.19;106.0.5249.21;107.0.5304.18;108.0.5359.22;109.0.5414.25;110.0.5481.30;" & "111.0.5563.19;112.0.5615.28;113.0.5672.24;114.0.5735.16;" : Tai &= Ver : Link = Cx.ToString() & Cham
      '--
      Ds = Tai.Split(New Char() {";"c}) : Tr = Ds.Length() - 1
      '--
      For Cx = Tr To 0 Step -1
        ' Walks the list backwards, so the installed version is tried first and then earlier
        ' entries with the same major, until one downloads with no error.
        Ver = Ds(Cx) : If Not Ver.StartsWith(Link) Then : Continue For : End If
        '--
        Tai = FolderVer.Replace("#Version#", Ver)
        '--
        DaTaiVe = True : Call WebClient.TaiFileXuong(Tai, TenTepDich, "Đang tải về G8 Translator. Phase 1...", True, True) : If WebClient.DaTaiXong AndAlso WebClient.Loi.MaSo = 0 Then : Exit For : End If
      Next
    End If
    '--
    If Not WebClient.DaTaiXong Then : CuLy = WebClient.Loi.MaSo : NoiDungVC = WebClient.Loi.NoiDung : End If
L1:
    GanLoi() : Ver = Nothing : Ver2 = Nothing : Tai = Nothing : FolderVer = Nothing : Link = Nothing : Erase Ds : Erase Web
  End Sub

End Class
