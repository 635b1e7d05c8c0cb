' Stands in for the vendor's quote server that 003_BaoGia downloads its quote database from: a small HTTP server on
' 127.0.0.1 that answers GET /BaoGia/BaoGia.zip with the database file it is given (the vendor's file is a Jet database
' under that name; here a SQLite file built from data/) and 404 for any other path. The code's address stays as written:
' the run points it here as a proxy (http_proxy=http://127.0.0.1:18014), so the request line carries the whole address.
' Usage: QuoteServer.exe DATABASE [PORT]  (PORT defaults to 18014)
Imports System.Net
Imports System.Net.Sockets

Public Module QuoteServer
    Public Const CongMacDinh As Integer = 18014
    Public Const DuongDanTep As String = "/BaoGia/BaoGia.zip"

    Function Main(ByVal args As String()) As Integer
        If args.Length = 0 Then
            Console.WriteLine("QuoteServer.exe DATABASE [PORT]")
            Return 1
        End If
        Dim Cong As Integer = If(args.Length > 1, CInt(args(1)), CongMacDinh)
        BatDau(args(0), Cong)
        Console.WriteLine("Serving " & args(0) & " as http://127.0.0.1:" & Cong & DuongDanTep)
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
        Return 0
    End Function

    ''' <summary>Listens on 127.0.0.1:Cong and serves TepCSDL on a background thread until the listener is stopped.</summary>
    Public Function BatDau(ByVal TepCSDL As String, ByVal Cong As Integer) As TcpListener
        Dim Listener As New TcpListener(IPAddress.Loopback, Cong)
        Listener.Start()
        Dim Vong As New Threading.Thread(Sub()
                                             Try
                                                 Do
                                                     Using Client As TcpClient = Listener.AcceptTcpClient()
                                                         TraLoi(Client.GetStream(), TepCSDL)
                                                     End Using
                                                 Loop
                                             Catch ex As SocketException
                                             Catch ex As ObjectDisposedException
                                             Catch ex As InvalidOperationException
                                             End Try
                                         End Sub) With {.IsBackground = True}
        Vong.Start()
        Return Listener
    End Function

    ''' <summary>Reads one request and answers it: the database for GET of its path, 404 otherwise.</summary>
    Private Sub TraLoi(ByVal Stream As NetworkStream, ByVal TepCSDL As String)
        Dim Reader As New IO.StreamReader(Stream, Text.Encoding.ASCII)
        Dim Phan As String() = If(Reader.ReadLine(), "").Split(" "c)
        Do While Reader.ReadLine() <> ""
        Loop
        Dim DuongDan As String = If(Phan.Length > 1, Phan(1), "")
        If DuongDan.StartsWith("http://") Then DuongDan = New Uri(DuongDan).AbsolutePath
        Dim Than As Byte() = Text.Encoding.ASCII.GetBytes("Not found")
        Dim TrangThai As String = "404 Not Found"
        If Phan(0) = "GET" AndAlso DuongDan = DuongDanTep AndAlso IO.File.Exists(TepCSDL) Then
            Than = IO.File.ReadAllBytes(TepCSDL)
            TrangThai = "200 OK"
        End If
        Dim Dau As Byte() = Text.Encoding.ASCII.GetBytes("HTTP/1.0 " & TrangThai & vbCrLf & "Content-Type: application/octet-stream" &
                                                        vbCrLf & "Content-Length: " & Than.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
        Stream.Write(Dau, 0, Dau.Length)
        Stream.Write(Than, 0, Than.Length)
    End Sub
End Module
