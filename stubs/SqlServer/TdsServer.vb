' Stands in for Microsoft SQL Server as 009_CuocVC reaches it through Mono's own System.Data.SqlClient: a TDS 7.4
' server on 127.0.0.1 answering SQL batches from a SQLite file read through Mono's Mono.Data.Sqlite. No TLS: PRELOGIN
' answers that encryption is not supported; LOGIN7 is accepted whatever the user and password; each batch runs as
' one statement (T-SQL rewritten by TSql) and its rows come back as COLMETADATA, ROW and DONE, SQLite's errors as
' ERROR. Column types: tinyint, smallint, int, bigint, bit, float, datetime and nvarchar(4000).
Public Class TdsServer
    Public Const DefaultPort As Integer = 11433
    Private Const PacketSize As Integer = 4096
    Private ReadOnly DbFile As String
    Private ReadOnly Listener As TcpListener

    Public Sub New(ByVal DbFile As String, Optional ByVal Port As Integer = DefaultPort)
        Me.DbFile = DbFile
        Listener = New TcpListener(IPAddress.Loopback, Port)
    End Sub

    ''' <summary>The port listened on (the one given, or the free one chosen for port 0).</summary>
    Public ReadOnly Property Port As Integer
        Get
            Return CType(Listener.LocalEndpoint, IPEndPoint).Port
        End Get
    End Property

    Public Sub Start()
        Listener.Start()
        Dim T As New Threading.Thread(AddressOf Accept) With {.IsBackground = True}
        T.Start()
    End Sub

    Public Sub [Stop]()
        Listener.Stop()
    End Sub

    Private Sub Accept()
        Try
            Do
                Dim Client As TcpClient = Listener.AcceptTcpClient()
                Dim T As New Threading.Thread(Sub() Serve(Client)) With {.IsBackground = True}
                T.Start()
            Loop
        Catch Ex As SocketException
        Catch Ex As ObjectDisposedException
        Catch Ex As InvalidOperationException
        End Try
    End Sub

    ''' <summary>One client's session: each message it sends gets its answer, until it disconnects.</summary>
    Private Sub Serve(ByVal Client As TcpClient)
        Using Db As New SqliteConnection("Data Source=" & DbFile & ";Version=3"), S As NetworkStream = Client.GetStream()
            Db.Open()
            Dim Type As Byte, Message As Byte() = Nothing
            Try
                Do While Receive(S, Type, Message)
                    Select Case Type
                        Case &H12 : Send(S, PreLogin())
                        Case &H10 : Send(S, LoginAck())
                        Case &H1 : Send(S, Batch(Db, Message))
                        Case &H6 : Send(S, Done(&H20, 0, 0))
                        Case Else : Send(S, Failure("The SQL Server stand-in does not answer TDS message type " & Type & "."))
                    End Select
                Loop
            Catch Ex As IOException
            End Try
        End Using
        Client.Close()
    End Sub

    ''' <summary>One message: the data of its packets up to the one marked end-of-message.</summary>
    Private Shared Function Receive(ByVal S As Stream, ByRef Type As Byte, ByRef Message As Byte()) As Boolean
        Dim Body As New MemoryStream, Header(7) As Byte
        Do
            If Not ReadAll(S, Header) Then Return False
            Type = Header(0)
            Dim Data(Header(2) * 256 + Header(3) - 9) As Byte
            If Not ReadAll(S, Data) Then Return False
            Body.Write(Data, 0, Data.Length)
        Loop Until (Header(1) And 1) = 1
        Message = Body.ToArray()
        Return True
    End Function

    Private Shared Function ReadAll(ByVal S As Stream, ByVal Buffer As Byte()) As Boolean
        Dim Done As Integer = 0
        Do While Done < Buffer.Length
            Dim N As Integer = S.Read(Buffer, Done, Buffer.Length - Done)
            If N = 0 Then Return False
            Done += N
        Loop
        Return True
    End Function

    ''' <summary>The answer as tabular-result packets (type 4) of at most PacketSize bytes, the last marked end-of-message.</summary>
    Private Shared Sub Send(ByVal S As Stream, ByVal Answer As Byte())
        Dim At As Integer = 0, Id As Byte = 1
        Do
            Dim N As Integer = Math.Min(PacketSize - 8, Answer.Length - At)
            Dim Packet(N + 7) As Byte
            Packet(0) = 4
            Packet(1) = If(At + N = Answer.Length, CByte(1), CByte(0))
            Packet(2) = CByte((N + 8) >> 8) : Packet(3) = CByte((N + 8) And 255)
            Packet(6) = Id : Id = CByte((Id + 1) And 255)
            Array.Copy(Answer, At, Packet, 8, N)
            S.Write(Packet, 0, Packet.Length)
            At += N
        Loop While At < Answer.Length
    End Sub

    ''' <summary>PRELOGIN's answer: version 14.0, encryption not supported, default instance, no thread id, no MARS.</summary>
    Private Shared Function PreLogin() As Byte()
        Return {0, 0, 26, 0, 6, 1, 0, 32, 0, 1, 2, 0, 33, 0, 1, 3, 0, 34, 0, 0, 4, 0, 34, 0, 1, &HFF,
                14, 0, 3, &HE8, 0, 0, 2, 0, 0}
    End Function

    ''' <summary>LOGIN7's answer: LOGINACK for TDS 7.4, then DONE.</summary>
    Private Shared Function LoginAck() As Byte()
        Dim Name As Byte() = Encoding.Unicode.GetBytes("SQL Server stand-in")
        Dim M As New MemoryStream, W As New BinaryWriter(M)
        W.Write(CByte(&HAD)) : W.Write(CUShort(10 + Name.Length))
        W.Write(New Byte() {1, &H74, 0, 0, 4, CByte(Name.Length \ 2)}) : W.Write(Name)
        W.Write(New Byte() {14, 0, 3, &HE8})
        W.Write(Done(0, 0, 0))
        Return M.ToArray()
    End Function

    Private Shared Function Done(ByVal Status As UShort, ByVal Command As UShort, ByVal Count As Long) As Byte()
        Dim M As New MemoryStream, W As New BinaryWriter(M)
        W.Write(CByte(&HFD)) : W.Write(Status) : W.Write(Command) : W.Write(Count)
        Return M.ToArray()
    End Function

    ''' <summary>An ERROR token (number 50000, class 16) with the message, then DONE marked in error.</summary>
    Private Shared Function Failure(ByVal Text As String) As Byte()
        Dim M As New MemoryStream, W As New BinaryWriter(M)
        Dim Msg As Byte() = Encoding.Unicode.GetBytes(Text)
        W.Write(CByte(&HAA)) : W.Write(CUShort(4 + 1 + 1 + 2 + Msg.Length + 1 + 1 + 4))
        W.Write(50000) : W.Write(CByte(1)) : W.Write(CByte(16))
        W.Write(CUShort(Text.Length)) : W.Write(Msg)
        W.Write(CByte(0)) : W.Write(CByte(0)) : W.Write(0)
        W.Write(Done(2, 0, 0))
        Return M.ToArray()
    End Function

    ''' <summary>
    ''' SQL_BATCH: the text after the ALL_HEADERS block, run on SQLite; a result set as COLMETADATA, ROWs and DONE with
    ''' its count, a statement without one as DONE with the rows it changed.
    ''' </summary>
    Private Shared Function Batch(ByVal Db As SqliteConnection, ByVal Message As Byte()) As Byte()
        Dim Skip As Integer = BitConverter.ToInt32(Message, 0)
        Dim Sql As String = Encoding.Unicode.GetString(Message, Skip, Message.Length - Skip)
        Try
            Using Cmd As New SqliteCommand(TSql.Translate(Sql), Db), R As SqliteDataReader = Cmd.ExecuteReader()
                If R.FieldCount = 0 Then Return Done(&H10, &HC3, Math.Max(R.RecordsAffected, 0))
                Dim Rows As New List(Of Object())
                Do While R.Read()
                    Dim Row(R.FieldCount - 1) As Object
                    R.GetValues(Row)
                    Rows.Add(Row)
                Loop
                Dim Types(R.FieldCount - 1) As Type
                Dim M As New MemoryStream, W As New BinaryWriter(M)
                W.Write(CByte(&H81)) : W.Write(CUShort(R.FieldCount))
                For I As Integer = 0 To R.FieldCount - 1
                    Types(I) = ColumnType(R.GetFieldType(I), Rows, I)
                    W.Write(0) : W.Write(CUShort(1)) : W.Write(TypeInfo(Types(I)))
                    W.Write(CByte(R.GetName(I).Length)) : W.Write(Encoding.Unicode.GetBytes(R.GetName(I)))
                Next
                For Each Row As Object() In Rows
                    W.Write(CByte(&HD1))
                    For I As Integer = 0 To Row.Length - 1
                        WriteValue(W, Types(I), Row(I))
                    Next
                Next
                W.Write(Done(&H10, &HC1, Rows.Count))
                Return M.ToArray()
            End Using
        Catch Ex As SqliteException
            Return Failure(Ex.Message)
        End Try
    End Function

    ''' <summary>The declared type; for an expression (Object), the type of its first value that is not null, else text.</summary>
    Private Shared Function ColumnType(ByVal Declared As Type, ByVal Rows As List(Of Object()), ByVal I As Integer) As Type
        If Declared IsNot GetType(Object) Then Return Declared
        For Each Row As Object() In Rows
            If Row(I) IsNot DBNull.Value Then Return Row(I).GetType()
        Next
        Return GetType(String)
    End Function

    ''' <summary>TYPE_INFO: INTN, BITN, FLTN, DATETIMN, else NVARCHAR(4000) in SQL_Latin1_General_CP1_CI_AS.</summary>
    Private Shared Function TypeInfo(ByVal T As Type) As Byte()
        Select Case Type.GetTypeCode(T)
            Case TypeCode.Byte : Return {&H26, 1}
            Case TypeCode.Int16 : Return {&H26, 2}
            Case TypeCode.Int32 : Return {&H26, 4}
            Case TypeCode.Int64 : Return {&H26, 8}
            Case TypeCode.Boolean : Return {&H68, 1}
            Case TypeCode.Single, TypeCode.Double, TypeCode.Decimal : Return {&H6D, 8}
            Case TypeCode.DateTime : Return {&H6F, 8}
            Case Else : Return {&HE7, &H40, &H1F, 9, 4, &HD0, 0, &H34}
        End Select
    End Function

    Private Shared Sub WriteValue(ByVal W As BinaryWriter, ByVal T As Type, ByVal V As Object)
        Dim Code As TypeCode = Type.GetTypeCode(T)
        If V Is DBNull.Value Then
            If TypeInfo(T)(0) = &HE7 Then W.Write(UShort.MaxValue) Else W.Write(CByte(0))
            Return
        End If
        Select Case Code
            Case TypeCode.Byte : W.Write(CByte(1)) : W.Write(Convert.ToByte(V))
            Case TypeCode.Int16 : W.Write(CByte(2)) : W.Write(Convert.ToInt16(V))
            Case TypeCode.Int32 : W.Write(CByte(4)) : W.Write(Convert.ToInt32(V))
            Case TypeCode.Int64 : W.Write(CByte(8)) : W.Write(Convert.ToInt64(V))
            Case TypeCode.Boolean : W.Write(CByte(1)) : W.Write(Convert.ToBoolean(V))
            Case TypeCode.Single, TypeCode.Double, TypeCode.Decimal : W.Write(CByte(8)) : W.Write(Convert.ToDouble(V))
            Case TypeCode.DateTime
                ' Days since 1900-01-01, then the time of day in 1/300 s.
                Dim D As Date = Convert.ToDateTime(V)
                W.Write(CByte(8)) : W.Write((D.Date - New Date(1900, 1, 1)).Days)
                W.Write(CUInt(Math.Round(D.TimeOfDay.TotalMilliseconds * 0.3)))
            Case Else
                Dim B As Byte() = Encoding.Unicode.GetBytes(Convert.ToString(V))
                W.Write(CUShort(B.Length)) : W.Write(B)
        End Select
    End Sub
End Class

''' <summary>The T-SQL forms 009 sends that SQLite reads otherwise, rewritten; all else passes as written.</summary>
Friend Module TSql
    Private Const Opts As RegexOptions = RegexOptions.IgnoreCase Or RegexOptions.Singleline

    Function Translate(ByVal Sql As String) As String
        Dim S As String = Regex.Replace(Sql, "\bYear\s*\(([^()]+)\)", "Cast(strftime('%Y', $1) As Integer)", Opts)
        Dim M As Match = Regex.Match(S, "^\s*Select\s+(Distinct\s+)?Top\s+(\d+)\s+(.*?)[\s;]*$", Opts)
        If M.Success Then S = "Select " & M.Groups(1).Value & M.Groups(3).Value & " Limit " & M.Groups(2).Value
        Return S
    End Function
End Module
