' Stands in for System.Data.OleDb.OleDbConnection, OleDbSchemaGuid and OleDbException (the Jet 4.0 provider):
' the .mdb file named by "Data Source" is a SQLite file opened through Mono.Data.Sqlite, its path read as Jet reads
' it on Windows (backslashes are separators, names match without regard to case).
Namespace System.Data.OleDb
    Public NotInheritable Class OleDbConnection
        Inherits DbConnection

        Private Cs As String = ""
        Private FileName As String = ""
        Private Db As SqliteConnection

        Public Sub New()
        End Sub

        Public Sub New(ByVal ConnectionString As String)
            Me.ConnectionString = ConnectionString
        End Sub

        ''' <summary>Keys are matched without regard to case; the value of Data Source may be quoted.</summary>
        Public Overrides Property ConnectionString As String
            Get
                Return Cs
            End Get
            Set(ByVal value As String)
                ' Only Data Source is read; other keys, Provider included, are kept but never
                ' checked, and the string may change while open, unlike the real class, which
                ' rejects a string with no Provider and refuses a change on an open connection.
                Cs = If(value, "")
                FileName = ""
                For Each Part As String In Cs.Split(";"c)
                    Dim Eq As Integer = Part.IndexOf("="c)
                    If Eq > 0 AndAlso String.Equals(Part.Substring(0, Eq).Trim(), "Data Source", StringComparison.OrdinalIgnoreCase) Then
                        FileName = Part.Substring(Eq + 1).Trim().Trim("'"c, """"c)
                    End If
                Next
            End Set
        End Property

        Public Overrides ReadOnly Property DataSource As String
            Get
                Return FileName
            End Get
        End Property

        Public Overrides ReadOnly Property Database As String
            Get
                Return ""
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion As String
            Get
                ' A fixed version whether open or closed, unlike the real property, which throws
                ' InvalidOperationException while the connection is closed.
                Return "04.00.0000"
            End Get
        End Property

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                Return If(Db Is Nothing, ConnectionState.Closed, Db.State)
            End Get
        End Property

        Friend ReadOnly Property Sqlite As SqliteConnection
            Get
                Return Db
            End Get
        End Property

        ''' <summary>A missing file fails as Jet fails: an OleDbException naming the file.</summary>
        Public Overrides Sub Open()
            If State = ConnectionState.Open Then Throw New InvalidOperationException("The connection was not closed. The connection's current state is open.")
            Dim Path As String = JetPath(FileName)
            If Not IO.File.Exists(Path) Then Throw New OleDbException("Could not find file '" & FileName & "'.")
            Db = New SqliteConnection("Data Source=" & Path & ";Version=3")
            Db.Open()
        End Sub

        Public Overrides Sub Close()
            If Db Is Nothing Then Return
            Db.Dispose()
            Db = Nothing
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub

        Protected Overrides Function BeginDbTransaction(ByVal isolationLevel As IsolationLevel) As DbTransaction
            ' The isolation level is ignored here, unlike the real provider, which hands it on to
            ' OLE DB.
            Return New OleDbTransaction(Me, Db.BeginTransaction())
        End Function

        Public Shadows Function BeginTransaction() As OleDbTransaction
            Return DirectCast(BeginDbTransaction(IsolationLevel.Unspecified), OleDbTransaction)
        End Function

        Public Overrides Sub ChangeDatabase(ByVal databaseName As String)
            Throw New NotSupportedException("A Jet file has one database.")
        End Sub

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return New OleDbCommand("", Me)
        End Function

        ''' <summary>
        ''' The Tables schema: TABLE_CATALOG, TABLE_SCHEMA, TABLE_NAME, TABLE_TYPE ("TABLE" or "VIEW"), sorted by name;
        ''' a restriction that is not Nothing keeps the rows whose column equals it.
        ''' </summary>
        Public Function GetOleDbSchemaTable(ByVal Schema As Guid, ByVal Restrictions As Object()) As DataTable
            ' Only the Tables schema and four of its columns are served, unlike the real method,
            ' which takes other schema GUIDs and also returns columns such as DESCRIPTION and
            ' DATE_CREATED.
            If Schema <> OleDbSchemaGuid.Tables Then Throw New ArgumentException("Only OleDbSchemaGuid.Tables is served by the Jet stand-in.")
            If State <> ConnectionState.Open Then Throw New InvalidOperationException("The connection is closed.")
            Dim Table As New DataTable("Tables")
            For Each Name As String In {"TABLE_CATALOG", "TABLE_SCHEMA", "TABLE_NAME", "TABLE_TYPE"}
                Table.Columns.Add(Name, GetType(String))
            Next
            Using Cm As New SqliteCommand("Select name, upper(type) From sqlite_master Where type In ('table', 'view') " &
                                          "And name Not Like 'sqlite\_%' Escape '\' Order By name Collate NoCase", Db)
                Using R As SqliteDataReader = Cm.ExecuteReader()
                    While R.Read()
                        Dim Row As Object() = {Nothing, Nothing, R.GetString(0), R.GetString(1)}
                        Dim Keep As Boolean = True
                        For i As Integer = 0 To Math.Min(If(Restrictions Is Nothing, 0, Restrictions.Length), 4) - 1
                            If Restrictions(i) IsNot Nothing AndAlso Not String.Equals(CStr(Restrictions(i)), CStr(Row(i)), StringComparison.OrdinalIgnoreCase) Then Keep = False
                        Next
                        If Keep Then Table.Rows.Add(Row)
                    End While
                End Using
            End Using
            Return Table
        End Function

        ''' <summary>A Windows path on this file system: backslashes are separators and each name is matched without regard to case.</summary>
        Friend Shared Function JetPath(ByVal Name As String) As String
            Dim Path As String = If(Name.StartsWith("/") OrElse Name.StartsWith("\"), "/", IO.Directory.GetCurrentDirectory())
            For Each Part As String In Name.Replace("\"c, "/"c).Split("/"c)
                If Part = "" Then Continue For
                Dim NextPath As String = IO.Path.Combine(Path, Part)
                If Not IO.File.Exists(NextPath) AndAlso Not IO.Directory.Exists(NextPath) AndAlso IO.Directory.Exists(Path) Then
                    For Each Entry As String In IO.Directory.GetFileSystemEntries(Path)
                        If String.Equals(IO.Path.GetFileName(Entry), Part, StringComparison.OrdinalIgnoreCase) Then NextPath = Entry : Exit For
                    Next
                End If
                Path = NextPath
            Next
            Return Path
        End Function
    End Class

    Public NotInheritable Class OleDbSchemaGuid
        ''' <summary>DBSCHEMA_TABLES of the OLE DB specification.</summary>
        Public Shared ReadOnly Tables As New Guid("c8b52229-5cf3-11ce-ade5-00aa0044773d")
    End Class

    Public NotInheritable Class OleDbException
        Inherits DbException

        Public Sub New(ByVal Message As String, Optional ByVal Inner As Exception = Nothing)
            MyBase.New(Message, Inner)
            HResult = &H80004005
        End Sub
    End Class
End Namespace
