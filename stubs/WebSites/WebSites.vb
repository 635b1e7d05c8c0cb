' Stands in for the web sites that 009_CuocVC opens in the browser, which cannot be reached from here: one small server
' on 127.0.0.1 (port 18016 by default) answers, by the request's host name, with a plain page for each site
' (translate.google.com: Translate.html; muasamcong.mpi.gov.vn: the bidding form Bidding.html). The browser reaches it
' through the Selenium stand-in's HostResolverRules; the sites' https is served with a self-signed certificate made at
' start (the browser runs with --ignore-certificate-errors), plain http on the same port. Asked by any other name (the
' vendor's server, DiaChi = http://127.0.0.1:18016) it serves the driver downloads Setup/ChromeDriver_Win32.zip and
' Setup/ChromeDriver.zip, made from this machine's chromium-driver.
' Usage: WebSites.exe [PORT]
Imports System.Net
Imports System.Net.Sockets
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates

Public Module WebSites
    Public Const CongMacDinh As Integer = 18016
    ''' <summary>The driver the vendor's zips carry.</summary>
    Public TrinhDieuKhien As String = "/usr/bin/chromedriver"
    Private ChungChi As X509Certificate2

    Function Main(ByVal args As String()) As Integer
        Dim Cong As Integer = If(args.Length > 0, CInt(args(0)), CongMacDinh)
        BatDau(Cong)
        Console.WriteLine("Serving the stand-in web sites on 127.0.0.1:" & Cong)
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
        Return 0
    End Function

    ''' <summary>Listens on 127.0.0.1:Cong, each connection on its own thread, until the listener is stopped.</summary>
    Public Function BatDau(ByVal Cong As Integer) As TcpListener
        If ChungChi Is Nothing Then ChungChi = TaoChungChi()
        Dim Listener As New TcpListener(IPAddress.Loopback, Cong)
        Listener.Start()
        Dim Vong As New Threading.Thread(Sub()
                                             Try
                                                 Do
                                                     Dim Client As TcpClient = Listener.AcceptTcpClient()
                                                     Threading.ThreadPool.QueueUserWorkItem(Sub() PhucVu(Client))
                                                 Loop
                                             Catch ex As SocketException
                                             Catch ex As ObjectDisposedException
                                             Catch ex As InvalidOperationException
                                             End Try
                                         End Sub) With {.IsBackground = True}
        Vong.Start()
        Return Listener
    End Function

    ''' <summary>A self-signed certificate with its key, made with Mono.Security (Mono lacks CertificateRequest).</summary>
    Private Function TaoChungChi() As X509Certificate2
        Dim Khoa As New RSACryptoServiceProvider(2048)
        Dim Tao As New Mono.Security.X509.X509CertificateBuilder(3) With {
            .SerialNumber = Guid.NewGuid.ToByteArray(), .IssuerName = "CN=127.0.0.1", .SubjectName = "CN=127.0.0.1",
            .NotBefore = Date.Now.AddDays(-1), .NotAfter = Date.Now.AddYears(1), .SubjectPublicKey = Khoa, .Hash = "SHA256"}
        Dim Goi As New Mono.Security.X509.PKCS12 With {.Password = "WebSites"}
        Goi.AddCertificate(New Mono.Security.X509.X509Certificate(Tao.Sign(Khoa)))
        Goi.AddPkcs8ShroudedKeyBag(Khoa)
        Return New X509Certificate2(Goi.GetBytes(), "WebSites")
    End Function

    ''' <summary>Answers one connection: TLS when its first byte opens a handshake, plain http otherwise.</summary>
    Private Sub PhucVu(ByVal Client As TcpClient)
        Try
            Using Client
                Dim Luong As IO.Stream = Client.GetStream()
                Dim Dau(0) As Byte
                If Client.Client.Receive(Dau, SocketFlags.Peek) = 1 AndAlso Dau(0) = &H16 Then
                    Dim Tls As New Net.Security.SslStream(Luong)
                    Tls.AuthenticateAsServer(ChungChi)
                    Luong = Tls
                End If
                TraLoi(Luong)
            End Using
        Catch ex As Exception
            Console.Error.WriteLine("WebSites: " & ex.Message)
        End Try
    End Sub

    ''' <summary>The vendor's driver download: a zip holding this machine's chromium-driver under the name given.</summary>
    Private Function NenTrinhDieuKhien(ByVal TenMuc As String) As Byte()
        Using Chep As New IO.MemoryStream
            Using Nen As New IO.Compression.ZipArchive(Chep, IO.Compression.ZipArchiveMode.Create)
                Using Vao = Nen.CreateEntry(TenMuc).Open(), Nguon = IO.File.OpenRead(TrinhDieuKhien)
                    Nguon.CopyTo(Vao)
                End Using
            End Using
            Return Chep.ToArray()
        End Using
    End Function

    Private Sub TraLoi(ByVal Luong As IO.Stream)
        Dim Doc As New IO.StreamReader(Luong, Text.Encoding.ASCII)
        Dim Dong As String = Doc.ReadLine()
        If Dong Is Nothing Then Exit Sub
        Dim MayChu As String = ""
        Dim Tieu As String = Doc.ReadLine()
        Do While Tieu <> ""
            If Tieu.StartsWith("Host:", StringComparison.OrdinalIgnoreCase) Then MayChu = Tieu.Substring(5).Trim().Split(":"c)(0).ToLowerInvariant()
            Tieu = Doc.ReadLine()
        Loop
        Dim Trang As String = Nothing
        Select Case MayChu
            Case "translate.google.com" : Trang = "Translate.html"
            Case "muasamcong.mpi.gov.vn" : Trang = "Bidding.html"
        End Select
        Dim Than As Byte() = Text.Encoding.UTF8.GetBytes("Not found")
        Dim TrangThai As String = "404 Not Found", Kieu As String = "text/plain"
        Dim DuongDan As String = If(Dong.Split(" "c).Length > 1, Dong.Split(" "c)(1), "")
        If Trang IsNot Nothing AndAlso Dong.StartsWith("GET ") AndAlso Not Dong.Contains("favicon") Then
            Using Nguon = GetType(WebSites).Assembly.GetManifestResourceStream(Trang), Chep As New IO.MemoryStream
                Nguon.CopyTo(Chep)
                Than = Chep.ToArray()
            End Using
            TrangThai = "200 OK" : Kieu = "text/html; charset=utf-8"
        ElseIf Trang Is Nothing AndAlso (DuongDan = "/Setup/ChromeDriver_Win32.zip" OrElse DuongDan = "/Setup/ChromeDriver.zip") Then
            Than = NenTrinhDieuKhien(If(DuongDan.Contains("_Win32"), "chromedriver-win32/", "") & "ChromeDriver.exe")
            TrangThai = "200 OK" : Kieu = "application/zip"
        End If
        Dim Dau As Byte() = Text.Encoding.ASCII.GetBytes("HTTP/1.1 " & TrangThai & vbCrLf & "Content-Type: " & Kieu & vbCrLf &
                                                        "Content-Length: " & Than.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
        Luong.Write(Dau, 0, Dau.Length)
        Luong.Write(Than, 0, Than.Length)
        Luong.Flush()
    End Sub
End Module
