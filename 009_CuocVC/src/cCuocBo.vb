' Drives the Google Translate web page through the Browser object inherited from cPhuongTien to
' translate one string at a time. DoiPhuongTienVC builds the page address from source and target
' language codes, ThuDichChuyen runs the base start-up and clicks a consent button, and
' XacDinhNguonVC reads from the database the full XPath of the element whose click copies the
' translation. VanChuyenBo then types the text, reloads or rescans while a "Try again" button is
' present, clicks the copy element and reads the result from the Windows clipboard. Host must be
' set and CopyXPath loaded before VanChuyenBo is called.
Imports Selenium
Imports System.Data.SqlClient
Imports System.Windows.Forms

Public Class cCuocBo
    Inherits cPhuongTien

    Private DaMoGoogleTranslator As Boolean
    ''' <summary>
    ''' Passed on to the base ThuDichChuyen as its second argument.
    ''' </summary>
    Private HienThi As Boolean

    Private KQDich As String
    Private CopyXPath As String

    ''' <summary>
    ''' The page's text area, found again after each reload because the old element belongs to the
    ''' previous page load.
    ''' </summary>
    Private ONguon As WebElement

    ''' <summary>
    ''' Pause in seconds between polls; with SoLanQuetToiDa at 100, the scan loop in VanChuyenBo
    ''' waits about 10 seconds in total before it stops.
    ''' </summary>
    Private Const SoGiayCho As Double = 0.1
    Private Const SoLanTaiLaiToiDa As Integer = 10
    Private Const SoLanQuetToiDa As Integer = 100

    ''' <summary>
    ''' These four are compared with button text that has had its spaces removed and been
    ''' upper-cased, so a caption "Accept all" becomes ACCEPTALL and matches.
    ''' </summary>
    Private Const AcceptAll As String = "ACCEPTALL"
    Private Const IAgree As String = "IAGREE"
    Private Const DongY As String = "ĐỒNGÝ"
    Private Const ChapNhan As String = "CHẤPNHẬN"

    Private Const TextArea As String = "TEXTAREA"
    Private Const Button As String = "button"

    ''' <summary>
    ''' Compared with the upper-cased button text with its space kept, unlike the consent labels
    ''' above.
    ''' </summary>
    Private Const TryAgain As String = "TRY AGAIN"

    Private Const Website As String = "https://translate.google.com"

    Public Sub New(ByRef HienThi As Boolean)
        MyBase.New()

        Me.HienThi = HienThi
    End Sub

    Public Overloads Sub Destructor()
        KQDich = Nothing
        ONguon = Nothing

        Destructor(True)
    End Sub

    Public Sub DoiPhuongTienVC(ByRef TuPhuongTien As String, ByRef SangPhuongTien As String, ByRef KhoiTao As Boolean)
        ' For example, codes en and vi give the query sl=en&tl=vi appended to the site address.
        Host = "https://translate.google.com/?sl=" & TuPhuongTien & "&tl=" & SangPhuongTien

        If KhoiTao Then
            ' When KhoiTao is False the page is not loaded here; VanChuyenBo loads Host itself on
            ' each attempt.
            OK = Browser.Get(Host)
            DaMoGoogleTranslator = True
        Else
            DaMoGoogleTranslator = False
        End If
    End Sub

    Public Overloads Function ThuDichChuyen() As Boolean
        '---------------------------------------------------------------------------------------------------
        Dim ChapNhanChuyen As String
        '---------------------------------------------------------------------------------------------------

        On Error GoTo L1

        ThuDichChuyen = MyBase.ThuDichChuyen(Nothing, HienThi, False)
        If Not ThuDichChuyen Then
            Exit Function
        End If

        ' Reset so that an error jumping to L1 leaves the result False.
        ThuDichChuyen = False

        DsObj = Browser.FindElementsByTag(Button)
        For Each Obj In DsObj
            If Obj.Text Is Nothing Then
            Else
                ChapNhanChuyen = Obj.Text.Replace(" ", String.Empty).ToUpper

                Select Case ChapNhanChuyen
                    Case AcceptAll
                    Case IAgree
                    Case Else
                        ' The Vietnamese labels are matched with Contains, so a longer caption
                        ' that includes them still counts.
                        If ChapNhanChuyen.Contains(DongY) Then
                        ElseIf ChapNhanChuyen.Contains(ChapNhan) Then
                        Else
                            Continue For
                        End If
                End Select

                ' Only the first matching button is clicked; if none matches, the function still
                ' returns True.
                Obj.Click()
                Exit For
            End If
        Next
        DaMoGoogleTranslator = True

        ThuDichChuyen = True
' The success path also falls through here, so the cleanup and GanLoi run whether or not an error
' occurred.
L1:
        ChapNhanChuyen = Nothing

        Obj = Nothing
        DsObj = Nothing
        Call GanLoi()
    End Function

    Public Sub XacDinhNguonVC(ByRef Cn As SqlConnection)
        '---------------------------------------------------------------------------------------------------
        Dim Dt As DataTable
        Dim R As DataRow
        Dim Sql As String
        '---------------------------------------------------------------------------------------------------

        Sql = "Select Top 1 Key1 From CuocBo Where STT = 1"
        ' This has no error handler, so if the query returns no row, Rows(0) throws to the caller.
        Dt = cDataProcess.CreateMoveAbleTable(Cn, Sql)

        R = Dt.Rows(0)
        ' Stored for TimDoiTuongQuaFullXPath in VanChuyenBo, so this must run before any
        ' translation.
        CopyXPath = R("Key1").ToString.Trim

        Sql = Nothing
        R = Nothing
        Dt = Nothing
    End Sub

    Public Function VanChuyenBo(ByRef TenPhuongTienVC As String) As String
        '---------------------------------------------------------------------------------------------------
        Dim DaDichChuyen As Boolean
        Dim NutDich As WebElement
        Dim SoLanTaiLai As Integer
        Dim SoLanQuet As Integer

        Dim ChapNhanChuyen As String
        '---------------------------------------------------------------------------------------------------

        On Error GoTo L1

        ' Nothing or whitespace-only input returns an empty string without touching the browser.
        If TenPhuongTienVC Is Nothing Then
            Return String.Empty
        ElseIf TenPhuongTienVC.Trim = String.Empty Then
            Return String.Empty
        End If


        KQDich = String.Empty
        Call XoaLoi()

' Each retry reloads the page and types the text again, because a reload clears the text area.
thuLai:
        OK = Browser.Get(Host)
        DaMoGoogleTranslator = True

        ONguon = Browser.FindElementByTag(TextArea)
        Obj = ONguon.SendKeys(TenPhuongTienVC)
        Obj = ONguon.ScrollIntoView()

NhanNutDich:
        DaDichChuyen = False
        Obj = Nothing

        DsObj = Browser.FindElementsByTag(Button)
        For Each Obj In DsObj
            ' LayText turns a failed or Nothing read into an empty string, so ToUpper below cannot
            ' fail on a button without text.
            ChapNhanChuyen = LayText()
            Select Case ChapNhanChuyen.ToUpper
                Case TryAgain
                    DaDichChuyen = True

                    NutDich = Obj.ScrollIntoView

                    NutDich = Nothing

                    ' A displayed "Try again" button that clicks without error leaves CuLy at 0
                    ' and exits the loop to the wait-and-rescan branch; otherwise the page is
                    ' reloaded from thuLai.
                    If Obj.IsDisplayed Then
                        Call ClickNut()
                        If CuLy = 0 Then
                            Exit For
                        End If
                    End If

                    Obj = Nothing
                    ONguon = Nothing
                    DsObj = Nothing

                    Call XoaLoi()
                    GoTo thuLai
            End Select
        Next

        ' With no "Try again" button found, the translation is taken to be ready and is copied
        ' through the stored XPath element.
        If Not DaDichChuyen Then
            'Lấy bản dịch
            Obj = Nothing
            DsObj = Nothing

            Call TimDoiTuongQuaFullXPath(CopyXPath)
            ' TimDoiTuongQuaFullXPath sets both CuLy and DongVC to KhoatErr when the element is
            ' not found; in that case nothing is copied and KQDich stays empty.
            If Not (CuLy = KhoatErr And DongVC = KhoatErr) Then
                If Obj.IsDisplayed Then

                    ' Clearing first keeps an earlier clipboard value from being read as this
                    ' translation.
                    Call XoaClipboard()
                    Call ClickNut()
                    If Not CuLy = 0 Then Call XoaLoi()
                    KQDich = LayClipboard(Obj)
                    ' An empty copy result restarts from loading the page and typing the text
                    ' again, up to SoLanTaiLaiToiDa times.
                    If KQDich = String.Empty Then
                        ' For example, the first empty copy sets this to 1 and reloads; the
                        ' eleventh empty copy gives 11, which exceeds 10, so an empty string is
                        ' returned.
                        SoLanTaiLai = SoLanTaiLai + 1
                        If SoLanTaiLai <= SoLanTaiLaiToiDa Then GoTo thuLai
                    End If
                Else
                    ' A copy element that exists but is hidden is polled every 0.1 seconds by
                    ' rescanning the buttons.
                    SoLanQuet = SoLanQuet + 1
                    If SoLanQuet <= SoLanQuetToiDa Then
                        Call ChoDoi(SoGiayCho)
                        GoTo NhanNutDich
                    End If
                End If
            End If
        Else
            ' SoLanQuet is never reset on a reload, so the limit of 100 applies across all reloads
            ' together.
            SoLanQuet = SoLanQuet + 1
            If SoLanQuet <= SoLanQuetToiDa Then
                Call ChoDoi(SoGiayCho)
                GoTo NhanNutDich
            End If
        End If

L1:
        ChapNhanChuyen = Nothing
        ONguon = Nothing
        Obj = Nothing
        DsObj = Nothing
        Call GanLoi()

        ' After an error, this returns whatever KQDich held when the error occurred, which is
        ' empty unless the clipboard read had already finished.
        Return KQDich
    End Function

    Private Sub XoaClipboard()
        '---------------------------------------------------------------------------------------------------
        Dim LoiNum As Integer
        '---------------------------------------------------------------------------------------------------

        On Error Resume Next

        Do
            ' Clipboard.Clear can raise an error while the clipboard is held open by another
            ' process, so it is retried every SoGiayCho seconds until it succeeds.
            Clipboard.Clear()
            LoiNum = Err.Number

            If Not (LoiNum = 0) Then
                Err.Clear()
                Call ChoDoi(SoGiayCho)
            End If
        Loop While Not (LoiNum = 0)
    End Sub

    Private Sub ChoDoi(ByRef SoGiay As Double)
        '---------------------------------------------------------------------------------------------------
        Dim TGBatDau As DateTime
        Dim TGHienTai As DateTime
        Dim DaQuaThoiGian As Boolean
        '---------------------------------------------------------------------------------------------------

        TGHienTai = DateTime.Now
        ' For SoGiay 0.1, the deadline is the current time plus 100 milliseconds, and the loop
        ' below spins until DateTime.Now reaches it.
        TGBatDau = TGHienTai.AddSeconds(SoGiay)

        Do
            TGHienTai = DateTime.Now

            DaQuaThoiGian = TGHienTai.CompareTo(TGBatDau) >= 0
        Loop While Not DaQuaThoiGian
    End Sub

    Private Function LayClipboard(ByRef NutCopy As WebElement) As String
        '---------------------------------------------------------------------------------------------------
        Dim DemSoLan As Byte
        '---------------------------------------------------------------------------------------------------

        On Error Resume Next

        LayClipboard = String.Empty

        DemSoLan = 0

        Do
            LayClipboard = Clipboard.GetText()
            If LayClipboard = String.Empty Then
                If Not Err.Number = 0 Then Err.Clear()

                Call ChoDoi(SoGiayCho)

                DemSoLan = DemSoLan + 1

                ' Tracing empty reads: reads 5 and 10 click the copy button again, and read 11
                ' exits, so an empty clipboard costs about 11 waits of 0.1 seconds. A failed click
                ' exits at once.
                If DemSoLan = 5 Or DemSoLan = 10 Then
                    NutCopy.Click()
                    If Not Err.Number = 0 Then
                        Err.Clear()
                        Exit Do
                    End If
                ElseIf DemSoLan > 10 Then
                    Exit Do
                End If
            End If
        Loop While LayClipboard = String.Empty
    End Function

    Private Sub ClickNut()
        '---------------------------------------------------------------------------------------------------
        On Error GoTo L1
        '---------------------------------------------------------------------------------------------------

        Obj.Click()

        Call XoaLoi()
        Exit Sub

L1:
        Call GanLoi()
    End Sub

    Private Function LayText() As String
        '---------------------------------------------------------------------------------------------------
        Dim Chuoi As String
        '---------------------------------------------------------------------------------------------------

        On Error GoTo L1

        ' Reading Text can raise an error, for instance when the element is no longer attached to
        ' the page; the handler below then returns an empty string.
        Chuoi = Obj.Text
L1:
        If Not Err.Number = 0 Then
            Chuoi = String.Empty
            Err.Clear()
        End If
        If Chuoi Is Nothing Then Chuoi = String.Empty

        LayText = Chuoi
    End Function

    Private Sub TimDoiTuongQuaFullXPath(ByRef FullXPath As String)
        '---------------------------------------------------------------------------------------------------
        On Error GoTo L1
        '---------------------------------------------------------------------------------------------------

        Obj = Browser.FindElementByXPath(FullXPath)
        Exit Sub

L1:
        ' These values are what VanChuyenBo tests to decide whether the copy element was found.
        CuLy = KhoatErr
        NoiDungVC = Err.Description
        DongVC = KhoatErr

        Err.Clear()
    End Sub
End Class
