' Stands in for System.Data.OleDb.OleDbCommand (the Jet 4.0 provider): the statement runs on the SQLite file of its
' connection, its parameters bound by position whatever their names, and the Jet SQL forms that SQLite reads otherwise
' rewritten first (JetSql below).
Imports System.Text.RegularExpressions

Namespace System.Data.OleDb
    Public NotInheritable Class OleDbCommand
        Inherits DbCommand

        Private Cn As OleDbConnection
        Private ReadOnly Params As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal CommandText As String)
            Me.CommandText = CommandText
        End Sub

        Public Sub New(ByVal CommandText As String, ByVal Connection As OleDbConnection)
            Me.CommandText = CommandText
            Cn = Connection
        End Sub

        Public Sub New(ByVal CommandText As String, ByVal Connection As OleDbConnection, ByVal Transaction As OleDbTransaction)
            Me.New(CommandText, Connection)
            Me.Transaction = Transaction
        End Sub

        Public Overrides Property CommandText As String = ""
        Public Overrides Property CommandTimeout As Integer = 30
        ''' <summary>
        ''' Run never reads CommandType, so the text always runs as SQL, whereas OleDbCommand would
        ''' take StoredProcedure or TableDirect text as a procedure or table name.
        ''' </summary>
        Public Overrides Property CommandType As CommandType = CommandType.Text
        Public Overrides Property DesignTimeVisible As Boolean
        Public Overrides Property UpdatedRowSource As UpdateRowSource = UpdateRowSource.Both
        Protected Overrides Property DbTransaction As DbTransaction

        Public Shadows Property Transaction As OleDbTransaction
            Get
                Return DirectCast(DbTransaction, OleDbTransaction)
            End Get
            Set(ByVal value As OleDbTransaction)
                DbTransaction = value
            End Set
        End Property

        Public Shadows Property Connection As OleDbConnection
            Get
                Return Cn
            End Get
            Set(ByVal value As OleDbConnection)
                Cn = value
            End Set
        End Property

        Protected Overrides Property DbConnection As DbConnection
            Get
                Return Cn
            End Get
            Set(ByVal value As DbConnection)
                Cn = DirectCast(value, OleDbConnection)
            End Set
        End Property

        Public Shadows ReadOnly Property Parameters As OleDbParameterCollection
            Get
                Return Params
            End Get
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                Return Params
            End Get
        End Property

        ''' <summary>
        ''' Does nothing in this stub, whereas OleDbCommand tries to cancel a command that is
        ''' running.
        ''' </summary>
        Public Overrides Sub Cancel()
        End Sub

        ''' <summary>
        ''' Does nothing in this stub, unlike OleDbCommand, which prepares the statement on the
        ''' provider.
        ''' </summary>
        Public Overrides Sub Prepare()
        End Sub

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return New OleDbParameter()
        End Function

        Public Shadows Function ExecuteReader() As OleDbDataReader
            Return ExecuteReader(CommandBehavior.Default)
        End Function

        Public Shadows Function ExecuteReader(ByVal Behavior As CommandBehavior) As OleDbDataReader
            Return Run(Function(C) New OleDbDataReader(C.ExecuteReader(Behavior And Not CommandBehavior.CloseConnection),
                                                       If((Behavior And CommandBehavior.CloseConnection) <> 0, Cn, Nothing)))
        End Function

        Protected Overrides Function ExecuteDbDataReader(ByVal Behavior As CommandBehavior) As DbDataReader
            Return ExecuteReader(Behavior)
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Return Run(Function(C) C.ExecuteNonQuery())
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Return Run(Function(C) C.ExecuteScalar())
        End Function

        ''' <summary>Translates the text, binds the values in order and runs Job; SQLite's errors come out as OleDbException.</summary>
        Private Function Run(Of T)(ByVal Job As Func(Of SqliteCommand, T)) As T
            If Cn Is Nothing OrElse Cn.State <> ConnectionState.Open Then
                Throw New InvalidOperationException("The command requires an open and available Connection. The connection's current state is closed.")
            End If
            Try
                Dim C As New SqliteCommand(JetSql.Translate(CommandText, Cn), Cn.Sqlite)
                For Each P As OleDbParameter In Params
                    C.Parameters.Add(New SqliteParameter With {.Value = If(P.Value, DBNull.Value)})
                Next
                Return Job(C)
            Catch Ex As SqliteException
                Throw New OleDbException(Ex.Message, Ex)
            End Try
        End Function
    End Class

    ''' <summary>The Jet SQL forms the parts send that SQLite reads otherwise, rewritten; all else passes as written.</summary>
    Friend Module JetSql
        Private Const Opts As RegexOptions = RegexOptions.IgnoreCase Or RegexOptions.Singleline
        Private Const Name As String = "(\[[^\]]+\]|\w+)"

        Function Translate(ByVal Sql As String, ByVal Cn As OleDbConnection) As String
            ' String literals are set aside (as \x01n\x01) so that the rules see only the statement's own words.
            Dim Literals As New List(Of String)
            Dim S As String = Regex.Replace(Sql, "'(?:[^']|'')*'", Function(L)
                                                                      Literals.Add(L.Value)
                                                                      Return ChrW(1) & (Literals.Count - 1) & ChrW(1)
                                                                  End Function)
            ' Parameters are positional: ?, @F0 and @ID_Goc all take the next value.
            S = Regex.Replace(S, "\?|@\w+", "?")
            ' Only a first argument with no parentheses or commas becomes substr here, so a nested
            ' call such as Left(Trim(x), 3) passes unchanged, though Jet accepts it.
            S = Regex.Replace(S, "\bLeft\s*\(([^(),]+),", "substr($1, 1,", Opts)
            S = Regex.Replace(S, "^\s*Delete\s+\*\s+From\b", "Delete From", Opts)
            Dim M As Match = Regex.Match(S, "^\s*Delete\s+" & Name & "\.\*\s+From\s+(.+?)\s+Where\s+(.+)$", Opts)
            If M.Success Then
                S = "Delete From " & M.Groups(1).Value & " Where rowid In (Select " & M.Groups(1).Value & ".rowid From " &
                    M.Groups(2).Value & " Where " & M.Groups(3).Value & ")"
            End If
            M = Regex.Match(S, "^\s*Select\s+(Distinct\s+)?Top\s+(\d+)\s+(.*?)[\s;]*$", Opts)
            ' Limit gives at most N rows, whereas Jet's Top also returns the rows that tie with
            ' the last one under the Order By.
            If M.Success Then S = "Select " & M.Groups(1).Value & M.Groups(3).Value & " Limit " & M.Groups(2).Value
            M = Regex.Match(S, "^\s*Select\s+(.+?)\s+Into\s+" & Name & "\s+From\s+" & Name & "(?:\s+In\s+\x01(\d+)\x01)?(.*)$", Opts)
            If M.Success Then S = MakeTable(M, Literals, Cn)
            Return Regex.Replace(S, "\x01(\d+)\x01", Function(L) Literals(CInt(L.Groups(1).Value)))
        End Function

        ''' <summary>
        ''' Select … Into New From Old [In 'file'] …: the source of another file is attached; Select * of one table keeps
        ''' the table's declared columns (Create Table As would keep only their affinities).
        ''' </summary>
        Private Function MakeTable(ByVal M As Match, ByVal Literals As List(Of String), ByVal Cn As OleDbConnection) As String
            Dim NewTable As String = M.Groups(2).Value, Source As String = M.Groups(3).Value, Db As String = "main"
            If M.Groups(4).Success Then
                Dim File As String = Literals(CInt(M.Groups(4).Value))
                File = File.Substring(1, File.Length - 2).Replace("''", "'")
                If Not IO.File.Exists(OleDbConnection.JetPath(File)) Then Throw New OleDbException("Could not find file '" & File & "'.")
                Db = "jet_in"
                Using C As New SqliteCommand("Select count(*) From pragma_database_list Where name = 'jet_in'", Cn.Sqlite)
                    If CLng(C.ExecuteScalar()) > 0 Then C.CommandText = "Detach Database jet_in" : C.ExecuteNonQuery()
                    C.CommandText = "Attach Database ? As jet_in"
                    C.Parameters.Add(New SqliteParameter With {.Value = OleDbConnection.JetPath(File)})
                    C.ExecuteNonQuery()
                End Using
            End If
            If M.Groups(1).Value.Trim() = "*" Then
                Using C As New SqliteCommand("Select sql From " & Db & ".sqlite_master Where type = 'table' And name = ? Collate NoCase", Cn.Sqlite)
                    C.Parameters.Add(New SqliteParameter With {.Value = Source.Trim("["c, "]"c)})
                    Dim Create As String = TryCast(C.ExecuteScalar(), String)
                    If Create IsNot Nothing Then
                        Create = Regex.Replace(Create, "^\s*Create\s+Table\s+(""[^""]*""|\[[^\]]*\]|`[^`]*`|[^\s(]+)\s*\(", "Create Table " & NewTable & " (", Opts)
                        Return Create & "; Insert Into " & NewTable & " Select * From " & Db & "." & Source & M.Groups(5).Value
                    End If
                End Using
            End If
            Return "Create Table " & NewTable & " As Select " & M.Groups(1).Value & " From " & Db & "." & Source & M.Groups(5).Value
        End Function
    End Module
End Namespace
