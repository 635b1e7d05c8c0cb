' Stands in for Microsoft SQL Server (the server program): SqlServer.exe <SQLite file> [port] serves the file on
' 127.0.0.1 at the port (default 11433) until the process is ended.
Module Program
    Function Main(ByVal args As String()) As Integer
        If args.Length = 0 OrElse Not File.Exists(args(0)) Then
            Console.WriteLine("SqlServer.exe <SQLite file> [port]")
            Return 1
        End If
        Dim Server As New TdsServer(args(0), If(args.Length > 1, CInt(args(1)), TdsServer.DefaultPort))
        Server.Start()
        Console.WriteLine("SQL Server stand-in on 127.0.0.1," & Server.Port & ": " & args(0))
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
        Return 0
    End Function
End Module
