' Wraps one OleDb connection to a Jet database file. Connect opens it from a file path, and the
' dataset, reader, command and row-count helpers then work either through the shared Conn or
' through a connection passed in. Connect, fill and reader failures are reported through the
' Errors event with a numeric code and a False result rather than an exception. Conn must exist
' before any Conn-based helper is used, either from Connect or from the constructor that takes a
' connection.
Option Strict Off

Imports System.Data
Imports System.Data.OleDb

Public Class cDataProvider
    ''' <summary>
    ''' Connection-string prefix for the Jet 4.0 OLE DB provider; each Connect appends the database
    ''' file path, and one overload also appends credentials.
    ''' </summary>
    Private Provider As String
    Friend Conn As OleDbConnection
    ''' <summary>
    ''' Raised with a numeric code instead of throwing: 1 file not found, 2 open failed, 3 DataSet
    ''' fill failed, 4 reader failed.
    ''' </summary>
    Event Errors(ByVal err As Integer)

    Public Sub New()
        Provider = "Provider=Microsoft.jet.OLEDB.4.0; DaTa Source="
    End Sub
    Public Sub New(ByVal Cnn As OleDbConnection)
        Provider = "Provider=Microsoft.jet.OLEDB.4.0; DaTa Source="
        Conn = New OleDbConnection
        ' Adopts the caller's connection object, so the Conn-based helpers use it directly and
        ' CloseConnect will close and dispose that same object.
        Conn = Cnn
    End Sub
    Public Function Connect(ByVal FilePathDB As String) As Boolean
        ' Checked before touching the connection, so a missing file reports code 1 and leaves any
        ' current connection as it was.
        If Not System.IO.File.Exists(FilePathDB) Then
            RaiseEvent Errors(1)
            Return False
        End If
        ' Closes and releases the previous connection before Conn is replaced; otherwise it would
        ' stay open with nothing referring to it.
        If isOpen() Then
            CloseConnect()
        End If
        Conn = New OleDbConnection
        Conn.ConnectionString = Provider & FilePathDB
        Try
            Conn.Open()
            Return True
        Catch ex As Exception
            ' Any open failure is reported as code 2, and Conn stays a new but closed connection,
            ' so isOpen returns False afterwards.
            RaiseEvent Errors(2)
            Return False
        End Try
    End Function


    Public Function Connect(ByVal FilePathDB As String, ByVal User As String, ByVal Pass As String) As Boolean
        If Not System.IO.File.Exists(FilePathDB) Then
            RaiseEvent Errors(1)
            Return False
        End If

        Conn = New OleDbConnection
        ' Same flow as the one-argument Connect, with User ID and Password appended to the
        ' connection string.
        Conn.ConnectionString = Provider & FilePathDB & ";User ID=" & User & ";Password=" & Pass
        Try
            Conn.Open()
            Return True
        Catch ex As Exception
            RaiseEvent Errors(2)
            Return False
        End Try
    End Function


    Public Function CloseConnect() As Integer
        ' Only an open connection is closed and disposed; a closed or Nothing Conn is left as it
        ' is.
        If isOpen() Then
            Conn.Close()
            Conn.Dispose()
            Conn = Nothing
        End If
    End Function

    Public Function isOpen() As Boolean
        ' Counts as open only when Conn exists and its State is exactly Open; Closed, Broken or
        ' any other state gives False.
        If Not IsNothing(Conn) Then  'ket noi chua????
            If Conn.State = ConnectionState.Open Then Return True
            Return False
        Else : Return False
        End If

    End Function

    ''' <summary>
    ''' Fills the DataSet from SQL on Conn. A Nothing DataSet is created here and handed back
    ''' through ByRef, and the rows of every existing table are cleared first, so the results
    ''' replace earlier rows rather than add to them.
    ''' </summary>
    Public Function OpenDataset(ByRef Daset As DataSet, ByVal SQL As String) As Boolean
        Dim Adp As OleDbDataAdapter
        Adp = New OleDbDataAdapter(SQL, Conn)
        If Daset Is Nothing Then Daset = New DataSet
        Daset.Clear()
        Try
            ' Fill opens a closed connection for the duration of the call and closes it again, so
            ' Conn only has to exist, not be open.
            Adp.Fill(Daset)
            Return True
        Catch ex As Exception  'lay du lieu bi loi
            RaiseEvent Errors(3)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Same as above, but rows land in a table named TenBang; Daset must already exist because
    ''' Clear runs before the Try.
    ''' </summary>
    Public Function OpenDataset(ByRef Daset As DataSet, ByVal sql As String, ByVal TenBang As String) As Boolean
        Dim Adp As OleDbDataAdapter
        Adp = New OleDbDataAdapter(sql, Conn)
        Daset.Clear()
        Try
            Adp.Fill(Daset, TenBang)
            Return True
        Catch ex As Exception  'lay du lieu bi loi
            RaiseEvent Errors(3)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Variant that queries through the given connection instead of Conn.
    ''' </summary>
    Public Function OpenDataset(ByRef Daset As DataSet, ByVal sql As String, ByVal TenBang As String, ByVal Cnn As OleDbConnection) As Boolean
        Dim Adp As OleDbDataAdapter
        Adp = New OleDbDataAdapter(sql, Cnn)
        Daset.Clear()
        Try
            Adp.Fill(Daset, TenBang)
            Return True
        Catch ex As Exception  'lay du lieu bi loi
            RaiseEvent Errors(3)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Pushes pending changes of table TableName through an adapter built on Conn with an empty
    ''' select text, then AcceptChanges marks every row unchanged; an exception from Update is not
    ''' caught here and skips AcceptChanges.
    ''' </summary>
    Public Function UpDateDataset(ByRef ds As DataSet, ByVal TableName As String) As Boolean
        Dim da As OleDbDataAdapter
        da = New OleDbDataAdapter(String.Empty, Conn)
        da.Update(ds, TableName)
        ds.AcceptChanges()
    End Function

    ''' <summary>
    ''' Executes SQL on Conn and hands the open reader back through OleRead, which the caller then
    ''' owns and must close. ExecuteReader does not open the connection, so a closed Conn ends in
    ''' code 4.
    ''' </summary>
    Public Function OpenReader(ByRef OleRead As OleDbDataReader, ByVal Sql As String) As Boolean
        Dim OleCommand As OleDbCommand
        OleCommand = New OleDbCommand(Sql, Conn)
        Try
            OleRead = OleCommand.ExecuteReader
            Return True
        Catch ex As Exception
            RaiseEvent Errors(4)
            Return False
        End Try
    End Function


    Public Function OpenReader(ByRef OleRead As OleDbDataReader, ByVal Sql As String, ByVal Cnn As OleDbConnection) As Boolean
        Dim OleCommand As OleDbCommand
        OleCommand = New OleDbCommand(Sql, Cnn)
        Try
            OleRead = OleCommand.ExecuteReader
            Return True
        Catch ex As Exception
            RaiseEvent Errors(4)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Runs a prepared command and keeps whatever connection and parameters it already carries.
    ''' </summary>
    Public Function OpenReader(ByRef OleRead As OleDbDataReader, ByVal OleCommand As OleDbCommand) As Boolean
        Try
            OleRead = OleCommand.ExecuteReader
            Return True
        Catch ex As Exception
            RaiseEvent Errors(4)
            Return False
        End Try
    End Function


    Public Sub GetAllTableName(ByRef Table As DataTable)
        ' Get the DataTable with member database object.
        Table = Conn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
    End Sub


    ''' <summary>
    ''' Like UpDateDataset but for a single table; any exception from Update is swallowed here, and
    ''' the rows' changes stay pending.
    ''' </summary>
    Public Function UpDateDataTable(ByRef dt As DataTable) As Boolean
        Dim connStr = ""
        Dim dApdt As OleDbDataAdapter
        dApdt = New OleDbDataAdapter(connStr, Conn)
        Try
            dApdt.Update(dt)
            dt.AcceptChanges()
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Runs a non-query on Conn; any failure returns False without raising Errors.
    ''' </summary>
    Public Function RunSql(ByVal Sql As String) As Boolean
        Dim OleCommand As OleDbCommand
        OleCommand = New OleDbCommand
        OleCommand.Connection = Conn
        OleCommand.CommandType = CommandType.Text
        OleCommand.CommandText = Sql
        Try
            OleCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Runs on the given connection. Exceptions from ExecuteNonQuery are not caught and reach the
    ''' caller, so True is the only value returned.
    ''' </summary>
    Public Function RunSql(ByVal Sql As String, ByVal Cnn As OleDbConnection) As Boolean
        Dim OleCommand As OleDbCommand
        OleCommand = New OleDbCommand
        OleCommand.Connection = Cnn
        OleCommand.CommandType = CommandType.Text
        OleCommand.CommandText = Sql
        OleCommand.ExecuteNonQuery()
        Return True

    End Function

    Public Function RecordCount(ByVal DaSet As DataSet) As Integer
        ' Counts only the first table of the DataSet.
        Return (DaSet.Tables(0).Rows.Count)
    End Function

    Public Function RecordCount(ByVal DaTable As DataTable) As Integer
        Return (DaTable.Rows.Count)
    End Function

    ''' <summary>
    ''' Counts rows by loading the whole result into a temporary DataSet. A query returning 3 rows
    ''' gives 3, while a failing query raises Errors(3) and also gives 0, the same as an empty
    ''' result.
    ''' </summary>
    Public Function RecordCount(ByVal sql As String) As Integer
        Dim RecordNumber As Integer = 0
        Dim rDataSet As DataSet = New Data.DataSet
        If OpenDataset(rDataSet, sql) Then
            RecordNumber = rDataSet.Tables(0).Rows.Count
        Else
            RecordNumber = 0
        End If
        rDataSet.Dispose()
        Return RecordNumber
    End Function

    Public Function RecordCount(ByVal sql As String, ByVal Cnn As OleDbConnection) As Integer
        Dim RecordNumber As Integer = 0
        Dim rDataSet As New Data.DataSet

        ' Loads into a table named Table through the connection overload; in the fresh DataSet
        ' that table is Tables(0).
        If OpenDataset(rDataSet, sql, "Table", Cnn) Then
            RecordNumber = rDataSet.Tables(0).Rows.Count
        Else
            RecordNumber = 0
        End If
        rDataSet.Dispose()
        Return RecordNumber
    End Function

End Class
