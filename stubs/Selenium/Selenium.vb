' Stands in for SeleniumBasic (Selenium.dll, the .NET API of the SeleniumBasic COM library): the members 009_CuocVC
' calls, each handed on to the NuGet package Selenium.WebDriver, which drives Debian's chromium (/usr/bin/chromium)
' through chromium-driver (/usr/bin/chromedriver) on the X display (headless when there is none). The web sites the
' code opens are served by stand-in pages on this machine (stubs/WebSites): the setting HostResolverRules maps their
' host names there, so the addresses in the code stay as written.
Imports OpenQA.Selenium
Imports OpenQA.Selenium.Chrome

Public Class WebDriver
    ''' <summary>Settings: the browser, its driver, and the host names sent to the stand-in pages (SELENIUM_HOST_RULES).</summary>
    Public Shared ChromeBinary As String = "/usr/bin/chromium"
    Public Shared ChromeDriverFile As String = "/usr/bin/chromedriver"
    Public Shared HostResolverRules As String = If(Environment.GetEnvironmentVariable("SELENIUM_HOST_RULES"),
        "MAP translate.google.com 127.0.0.1:18016, MAP muasamcong.mpi.gov.vn 127.0.0.1:18016")
    ''' <summary>How long a FindElement… call waits for its element when no timeout is given (SeleniumBasic's 3 s).</summary>
    Private Const ChoMacDinh As Integer = 3000

    Friend Driver As ChromeDriver

    ''' <summary>Starts the browser ("chrome") with a new profile under %TEMP%\Selenium, as SeleniumBasic does.</summary>
    Public Sub Start(ByVal browser As String, Optional ByVal baseUrl As String = Nothing)
        ' Only "chrome" starts here, and any other name throws ArgumentException; SeleniumBasic
        ' also starts other browsers, such as firefox and ie.
        If browser.ToLowerInvariant() <> "chrome" Then Throw New ArgumentException("Browser not supported: " & browser)
        Dim Service = ChromeDriverService.CreateDefaultService(IO.Path.GetDirectoryName(ChromeDriverFile), IO.Path.GetFileName(ChromeDriverFile))
        Service.SuppressInitialDiagnosticInformation = True
        Service.HideCommandPromptWindow = True
        Dim Options As New ChromeOptions With {.BinaryLocation = ChromeBinary}
        Options.AddArguments("--no-sandbox", "--disable-gpu", "--disable-quic", "--no-first-run", "--disable-background-networking",
                             "--disable-component-update", "--disable-sync", "--ignore-certificate-errors",
                             "--user-data-dir=" & IO.Path.Combine(IO.Path.GetTempPath(), "Selenium", Guid.NewGuid.ToString("N")),
                             "--host-resolver-rules=" & HostResolverRules)
        If String.IsNullOrEmpty(Environment.GetEnvironmentVariable("DISPLAY")) Then Options.AddArgument("--headless")
        Try
            Driver = New ChromeDriver(Service, Options)
        Catch
            Service.Dispose()
            Throw
        End Try
    End Sub

    Public Function [Get](ByVal url As String, Optional ByVal timeout As Integer = -1, Optional ByVal raise As Boolean = True) As Boolean
        ' The baseUrl given to Start is never kept, so url goes to the browser exactly as written,
        ' whereas SeleniumBasic joins a relative url to that base. The timeout and raise arguments
        ' are ignored and the result is always True, whereas SeleniumBasic waits up to timeout
        ' and, with raise False, returns False instead of throwing.
        Driver.Navigate().GoToUrl(url)
        Return True
    End Function

    Public Sub Quit()
        Driver.Quit()
    End Sub

    ''' <summary>The current window.</summary>
    Public ReadOnly Property Window As Window
        Get
            Return New Window(Me, Driver.CurrentWindowHandle)
        End Get
    End Property

    Public ReadOnly Property Windows As List
        Get
            Return New List(Driver.WindowHandles.Select(Function(H) New Window(Me, H)))
        End Get
    End Property

    Public Function FindElementByTag(ByVal tagname As String, Optional ByVal timeout As Integer = -1, Optional ByVal raise As Boolean = True) As WebElement
        Return TimMot(By.TagName(tagname), timeout, raise)
    End Function

    Public Function FindElementByXPath(ByVal xpath As String, Optional ByVal timeout As Integer = -1, Optional ByVal raise As Boolean = True) As WebElement
        Return TimMot(By.XPath(xpath), timeout, raise)
    End Function

    ''' <summary>The elements with the tag, waiting up to timeout ms until there are at least minimum of them.</summary>
    Public Function FindElementsByTag(ByVal tagname As String, Optional ByVal minimum As Integer = 0, Optional ByVal timeout As Integer = -1) As WebElements
        Return New WebElements(Me, Tim(By.TagName(tagname), minimum, timeout))
    End Function

    Private Function TimMot(ByVal Cach As By, ByVal timeout As Integer, ByVal raise As Boolean) As WebElement
        Dim Thay = Tim(Cach, 1, timeout)
        If Thay.Count > 0 Then Return New WebElement(Me, Thay(0))
        If raise Then Throw New NoSuchElementException("Element not found for " & Cach.ToString())
        Return Nothing
    End Function

    Private Function Tim(ByVal Cach As By, ByVal minimum As Integer, ByVal timeout As Integer) As IList(Of IWebElement)
        Dim HetGio As Date = Date.Now.AddMilliseconds(If(timeout < 0, ChoMacDinh, timeout))
        Do
            Tim = Driver.FindElements(Cach)
            If Tim.Count >= minimum OrElse Date.Now >= HetGio Then Exit Function
            Threading.Thread.Sleep(50)
        Loop
    End Function
End Class

Public Class WebElement
    Private ReadOnly Trinh As WebDriver
    Friend ReadOnly Phan As IWebElement

    Friend Sub New(ByVal Trinh As WebDriver, ByVal Phan As IWebElement)
        Me.Trinh = Trinh
        Me.Phan = Phan
    End Sub

    Public Function Text() As String
        Return Phan.Text
    End Function

    Public Sub Click()
        Phan.Click()
    End Sub

    Public Function SendKeys(ByVal keys As String, Optional ByVal modifiers As String = Nothing) As WebElement
        Phan.SendKeys(modifiers & keys)
        Return Me
    End Function

    Public Function ScrollIntoView(Optional ByVal alignTop As Boolean = False) As WebElement
        Trinh.Driver.ExecuteScript("arguments[0].scrollIntoView(arguments[1]);", Phan, alignTop)
        Return Me
    End Function

    Public Function Clear() As WebElement
        Phan.Clear()
        Return Me
    End Function

    Public Function IsEnabled() As Boolean
        Return Phan.Enabled
    End Function

    Public Function IsDisplayed() As Boolean
        Return Phan.Displayed
    End Function

    Public Function AsSelect() As SelectElement
        Return New SelectElement(Trinh, Me)
    End Function
End Class

Public Class WebElements
    Implements IEnumerable

    Private ReadOnly Ds As List(Of WebElement)

    Friend Sub New(ByVal Trinh As WebDriver, ByVal Phan As IEnumerable(Of IWebElement))
        Ds = Phan.Select(Function(P) New WebElement(Trinh, P)).ToList()
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return Ds.Count
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal index As Integer) As WebElement
        Get
            Return Ds(index)
        End Get
    End Property

    Public ReadOnly Property First As WebElement
        Get
            Return Ds.FirstOrDefault()
        End Get
    End Property

    Public ReadOnly Property Last As WebElement
        Get
            Return Ds.LastOrDefault()
        End Get
    End Property

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return Ds.GetEnumerator()
    End Function
End Class

''' <summary>A browser window, known by its handle; each member first switches the driver to it.</summary>
Public Class Window
    Private ReadOnly Trinh As WebDriver

    Friend Sub New(ByVal Trinh As WebDriver, ByVal Handle As String)
        Me.Trinh = Trinh
        Me.Handle = Handle
    End Sub

    Public ReadOnly Property Handle As String

    Private Function CuaSo() As IWindow
        Trinh.Driver.SwitchTo().Window(Handle)
        Return Trinh.Driver.Manage().Window
    End Function

    Public Sub SetPosition(ByVal x As Integer, ByVal y As Integer)
        CuaSo().Position = New Drawing.Point(x, y)
    End Sub

    Public Sub SetSize(ByVal width As Integer, ByVal height As Integer)
        CuaSo().Size = New Drawing.Size(width, height)
    End Sub

    ''' <summary>Fills the screen's available area: chromium's own maximize needs a window manager, which Xvfb lacks.</summary>
    Public Sub Maximize()
        Dim Cs = CuaSo()
        Dim Man = CType(Trinh.Driver.ExecuteScript("return [screen.availLeft, screen.availTop, screen.availWidth, screen.availHeight];"), IList(Of Object))
        Cs.Position = New Drawing.Point(CInt(Man(0)), CInt(Man(1)))
        Cs.Size = New Drawing.Size(CInt(Man(2)), CInt(Man(3)))
    End Sub

    Public ReadOnly Property Title As String
        Get
            CuaSo()
            Return Trinh.Driver.Title
        End Get
    End Property

    Public Function Activate() As Window
        CuaSo()
        Return Me
    End Function
End Class

Public Class List
    Private ReadOnly Ds As List(Of Object)

    Friend Sub New(ByVal Ds As IEnumerable(Of Object))
        Me.Ds = Ds.ToList()
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return Ds.Count
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal index As Integer) As Object
        Get
            Return Ds(index)
        End Get
    End Property
End Class

Public Class SelectElement
    Private ReadOnly Trinh As WebDriver
    Private ReadOnly Chon As Support.UI.SelectElement

    Friend Sub New(ByVal Trinh As WebDriver, ByVal Phan As WebElement)
        Me.Trinh = Trinh
        Chon = New Support.UI.SelectElement(Phan.Phan)
    End Sub

    Public ReadOnly Property Options As WebElements
        Get
            Return New WebElements(Trinh, Chon.Options)
        End Get
    End Property

    Public Sub SelectByIndex(ByVal index As Integer)
        Chon.SelectByIndex(index)
    End Sub
End Class
