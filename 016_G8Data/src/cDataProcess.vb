''' <summary>
''' Wraps OleDb access to Access database files through the Jet provider, as shared helpers with no
''' instance state. CreateConnection makes the connections. The table builders call it when the
''' caller's connection is missing or not open, or when a reconnect is asked for, and it leaves the
''' connection Nothing when the file does not exist. Readers, filled DataTables and editable tables
''' come back through ByRef arguments or return values, so callers keep the connection and adapter
''' they pass in and close them with CloseTable and CloseConnection. The editable-table builders
''' generate Select, Insert, Update and Delete commands from field descriptions, which
''' ListFieldsInTable reads from the table schema, while the table and field listings feed the
''' existence checks and field lookups.
''' </summary>
Public Class cDataProcess
    ''' <summary>
    ''' Ends with an opening single quote, so the file name appended after it, followed by a closing
    ''' quote, is read as one Data Source value even when the path holds spaces or semicolons.
    ''' </summary>
    Friend Const OleDbCnString As String = "Provider = Microsoft.JET.OLEDB.4.0; Data Source = '"

    ''' <summary>
    ''' Opens a forward-only reader for SQL on Cn and hands it back through ReadOnlyTable. Cn is
    ''' reused when it is open and ReConnect is False; otherwise it is rebuilt from FileName.
    ''' Returns 9999 when no connection could be made, leaving ReadOnlyTable Nothing; on success no
    ''' value is assigned, so the Integer result is 0.
    ''' </summary>
    Public Shared Function CreateReadOnlyTable(ByRef FileName As String _
                                               , ByRef ReadOnlyTable As OleDb.OleDbDataReader _
                                               , ByRef Cn As OleDb.OleDbConnection _
                                               , ByRef SQL As String _
                                               , Optional ByRef ReConnect As Boolean = False _
                                               ) As Integer
        ' With ReConnect False, a missing or non-open connection jumps to the Connect label, so
        ' the same rebuild code serves both the forced and the needed reconnect; an open
        ' connection goes straight to the command.
        If ReConnect = False Then
            If (Cn Is Nothing) OrElse (Cn.State <> ConnectionState.Open) Then
                GoTo Connect
            End If
        Else
Connect:
            CreateConnection(Cn, FileName)
            ' CreateConnection leaves Cn Nothing when the file does not exist, so any earlier
            ' reader is closed and the 9999 code tells the caller nothing was opened.
            If Cn Is Nothing Then
                If Not ReadOnlyTable Is Nothing Then
                    If ReadOnlyTable.IsClosed = False Then
                        ReadOnlyTable.Close()
                    End If
                End If
                ReadOnlyTable = Nothing
                Return 9999
            End If
        End If

        Dim Cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand(SQL, Cn)
        ' A connection serves only one open data reader at a time, so a reader still open from an
        ' earlier call must be closed before ExecuteReader runs on the same connection.
        If Not ReadOnlyTable Is Nothing Then
            If ReadOnlyTable.IsClosed = False Then
                ReadOnlyTable.Close()
                ReadOnlyTable = Nothing
            End If
        End If
        ' The reader stays open and keeps Cn busy until the caller closes it, for example with
        ' CloseTable.
        ReadOnlyTable = Cmd.ExecuteReader(CommandBehavior.Default)
        Cmd = Nothing
    End Function

    ''' <summary>
    ''' Returns a disconnected DataTable holding every row of SQL, or Nothing when FileName does not
    ''' exist. The adapter gets a connection string rather than a connection, so Fill opens its own
    ''' connection and closes it when done.
    ''' </summary>
    Public Shared Function CreateMoveAbleTable(ByRef FileName As String, ByRef SQL As String) As DataTable
        Dim CheckFile As Boolean = cUtilities.CheckFileExist(FileName)
        If CheckFile = False Then
            Return Nothing
        End If
        Dim Cs As String = OleDbCnString & FileName & "'"
        Dim Adp As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(SQL, Cs)
        CreateMoveAbleTable = New DataTable
        ' Fill builds the columns from the query result and loads all rows at once, so the table
        ' can be browsed in any direction after the connection is gone.
        KQ = Adp.Fill(CreateMoveAbleTable)
        Cs = Nothing
        Adp = Nothing
    End Function

    ''' <summary>
    ''' Same as the file overload but runs on the caller's connection; Fill opens Cn if it is closed
    ''' and puts it back in its earlier state, while an open Cn stays open.
    ''' </summary>
    Public Shared Function CreateMoveAbleTable(ByRef Cn As OleDb.OleDbConnection, ByRef SQL As String) As DataTable
        Dim Adp As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(SQL, Cn)
        CreateMoveAbleTable = New DataTable
        KQ = Adp.Fill(CreateMoveAbleTable)
        Adp = Nothing
    End Function

    ''' <summary>
    ''' Replaces Cn with a new, open connection to FileName. Any existing connection is closed first
    ''' and Cn is set to Nothing, so when the file is missing the caller gets Nothing back rather
    ''' than the old connection; callers test Cn for Nothing to detect that case.
    ''' </summary>
    Public Shared Sub CreateConnection(ByRef Cn As OleDb.OleDbConnection, ByRef FileName As String)
        If Not Cn Is Nothing Then
            If Cn.State <> ConnectionState.Closed Then
                Cn.Close()
            End If
            Cn = Nothing
        End If
        If Not cUtilities.CheckFileExist(FileName) Then
            Exit Sub
        End If

        Dim Cs As String = OleDbCnString & FileName & "'"
        Cn = New OleDb.OleDbConnection(Cs)
        Cn.Open()
        Cs = Nothing
    End Sub

    ''' <summary>
    ''' Closes a reader if it is still open; SetNothing False keeps the caller's reference to the
    ''' closed reader. A Nothing reader is ignored.
    ''' </summary>
    Public Shared Sub CloseTable(ByRef Table As OleDb.OleDbDataReader, _
          Optional ByRef SetNothing As Boolean = True)
        If Table Is Nothing Then Exit Sub
        If Table.IsClosed = False Then Table.Close()
        If SetNothing Then Table = Nothing
    End Sub

    Public Shared Sub CloseConnection(ByRef Cn As OleDb.OleDbConnection, _
          Optional ByRef SetNothing As Boolean = True)
        If Cn Is Nothing Then Exit Sub
        ' Close is skipped for a connection that is already closed or in the Broken state.
        If Cn.State <> ConnectionState.Closed AndAlso Cn.State <> ConnectionState.Broken Then Cn.Close()
        If SetNothing Then Cn = Nothing
    End Sub

    Public Shared Function CreateEditableTable(ByRef TableName As String _
                                               , ByRef FileName As String _
                                               , ByRef Fields() As cOleDbField _
                                               , ByRef Adapter As OleDb.OleDbDataAdapter _
                                               , ByRef Cn As OleDb.OleDbConnection _
                                               , ByRef IDFieldName As String _
                                               , ByRef WhereClause As String _
                                               , Optional ByRef ReConnect As Boolean = False _
                                               ) As DataTable
        ' An adapter from an earlier call is torn down before being replaced. All four of its
        ' commands are dereferenced, so an adapter passed in needs all of them set, as the
        ' adapters built by these functions have.
        If Not Adapter Is Nothing Then
            Adapter.SelectCommand.Parameters.Clear()
            Adapter.InsertCommand.Parameters.Clear()
            Adapter.UpdateCommand.Parameters.Clear()
            Adapter.DeleteCommand.Parameters.Clear()
            Adapter.Dispose()
            Adapter = Nothing
        End If
        ' Same reconnect rule as CreateReadOnlyTable: an open Cn is reused unless ReConnect is
        ' True.
        If ReConnect = False Then
            If (Cn Is Nothing) OrElse (Cn.State <> ConnectionState.Open) Then
                GoTo Connect
            End If
        Else
Connect:
            CreateConnection(Cn, FileName)
        End If
        'Tìm lại Field ID gốc
        Dim HaMa As Short
        ' Key names compare case-insensitively by upper-casing both sides, so id matches a field
        ' named ID.
        Dim IDFieldName_Up As String = IDFieldName.ToUpper
        Dim IDField As cOleDbField
        Dim U As Short = Fields.GetUpperBound(0)
        For HaMa = 0 To U
            If IDFieldName_Up = Fields(HaMa).Name.ToUpper Then
                ' IDField is passed to NhanBan of the first matching field and later supplies the
                ' OleDbType and Size of @ID_Goc.
                Fields(HaMa).NhanBan(IDField)
                Exit For
            End If
        Next
        'SQL
        Dim SQL As String = "Select "
        ' Column names are bracketed so names with spaces or reserved words work, and the last
        ' field gets the From clause instead of a comma. For Fields named ID and Ten on table T
        ' this gives Select [ID], [Ten] From [T].
        For HaMa = 0 To U
            If HaMa < U Then
                SQL &= "[" & Fields(HaMa).Name & "], "
            Else
                SQL &= "[" & Fields(HaMa).Name & "] From [" & TableName & "]"
            End If
        Next
        ' WhereClause is appended as written after a space, so it must carry its own Where
        ' keyword; Nothing or empty means all rows.
        If Not WhereClause Is Nothing AndAlso WhereClause <> String.Empty Then
            SQL &= " " & WhereClause
        End If
        'Khai báo Adapter
        Adapter = New OleDb.OleDbDataAdapter(SQL, Cn)
        'Tạo Lệnh Insert
        SQL = "Insert Into [" & TableName & "] ("
        For HaMa = 0 To U
            If HaMa < U Then
                SQL &= "[" & Fields(HaMa).Name & "], "
            Else
                SQL &= "[" & Fields(HaMa).Name & "]"
            End If
        Next
        SQL &= ") Values ("
        ' Placeholders are numbered by field index, so with two fields the Insert becomes Insert
        ' Into [T] ([ID], [Ten]) Values (@F0, @F1).
        For HaMa = 0 To U
            If HaMa < U Then
                SQL &= "@F" & HaMa.ToString & ", "
            Else
                SQL &= "@F" & HaMa.ToString & ")"
            End If
        Next
        Adapter.InsertCommand = New OleDb.OleDbCommand(SQL, Cn)
        'Insert Parameters
        Dim PR As OleDb.OleDbParameter
        ' OleDb binds parameters by position, not by name, so they are added in the same field
        ' order as the placeholders. The last constructor argument is the source column, which
        ' makes Update read each value from the matching DataTable column of the row being saved.
        For HaMa = 0 To U
            PR = Adapter.InsertCommand.Parameters.Add(New OleDb.OleDbParameter("@F" & HaMa.ToString, Fields(HaMa).OleDbType, Fields(HaMa).Size, Fields(HaMa).Name))
            PR.IsNullable = Fields(HaMa).AllowDbNull
            ' Current takes the edited values of the row as the new data.
            PR.SourceVersion = DataRowVersion.Current
            PR = Nothing
        Next
        'Tạo Lệnh Update
        SQL = "Update [" & TableName & "] Set "
        ' Every listed field, the key included, is set from its current value, and the Where
        ' compares the key, written without brackets, to @ID_Goc. With two fields: Update [T] Set
        ' [ID]=@F0, [Ten]=@F1 Where ID = @ID_Goc.
        For HaMa = 0 To U
            If HaMa < U Then
                SQL &= "[" & Fields(HaMa).Name & "]=" & "@F" & HaMa.ToString & ", "
            Else
                SQL &= "[" & Fields(HaMa).Name & "]=" & "@F" & HaMa.ToString & " Where " _
                      & IDFieldName & " = @ID_Goc"
            End If
        Next
        Adapter.UpdateCommand = New OleDb.OleDbCommand(SQL, Cn)
        'Update Parameters
        For HaMa = 0 To U
            PR = Adapter.UpdateCommand.Parameters.Add(New OleDb.OleDbParameter("@F" & HaMa.ToString, Fields(HaMa).OleDbType, Fields(HaMa).Size, Fields(HaMa).Name))
            PR.IsNullable = Fields(HaMa).AllowDbNull
            PR.SourceVersion = DataRowVersion.Current
            PR = Nothing
        Next
        ' @ID_Goc is added last because its placeholder comes after all @F placeholders in the
        ' text. The Original version makes the Where find the row by the key value as it was
        ' loaded, so a row whose key was edited is still found.
        PR = Adapter.UpdateCommand.Parameters.Add(New OleDb.OleDbParameter("@ID_Goc", IDField.OleDbType, IDField.Size, IDFieldName))
        PR.IsNullable = False
        PR.SourceVersion = DataRowVersion.Original
        PR = Nothing
        'Tạo Lệnh Delete
        SQL = "Delete From [" & TableName & "] Where " & IDFieldName & " = @ID_Goc"
        ' The Delete has only the key placeholder, bound to the original key value for the same
        ' reason as in the Update.
        Adapter.DeleteCommand = New OleDb.OleDbCommand(SQL, Cn)
        'Delete Paramters
        PR = Adapter.DeleteCommand.Parameters.Add(New OleDb.OleDbParameter("@ID_Goc", IDField.OleDbType, IDField.Size, IDFieldName))
        PR.IsNullable = False
        PR.SourceVersion = DataRowVersion.Original
        'Tạo DataTable
        CreateEditableTable = New DataTable
        ' Fill runs the Select on Cn and loads the rows; changes made to the returned table reach
        ' the file only when the caller passes it to Adapter.Update.
        KQ = Adapter.Fill(CreateEditableTable)

        'Dispose
        SQL = Nothing
        IDFieldName_Up = Nothing
        IDField = Nothing
        PR = Nothing
    End Function

    ''' <summary>
    ''' Takes the Select text ready-made in SQL, while the write commands still come from Fields.
    ''' SQL is copied to CmdText, which is reused for each generated command, so the caller's ByRef
    ''' SQL is not overwritten. When IDFieldName is not among Fields, the key's type and size are
    ''' read from the table schema instead.
    ''' </summary>
    Public Shared Function CreateEditableTable(ByRef SQL As String _
                                               , ByRef TableName As String _
                                               , ByRef FileName As String _
                                               , ByRef Fields() As cOleDbField _
                                               , ByRef Adapter As OleDb.OleDbDataAdapter _
                                               , ByRef Cn As OleDb.OleDbConnection _
                                               , ByRef IDFieldName As String _
                                               , Optional ByRef ReConnect As Boolean = False _
                                               ) As DataTable
        Dim HaMa As Short
        Dim PR As OleDb.OleDbParameter
        Dim CmdText As String = SQL
        If Not Adapter Is Nothing Then
            Adapter.SelectCommand.Parameters.Clear()
            Adapter.InsertCommand.Parameters.Clear()
            Adapter.UpdateCommand.Parameters.Clear()
            Adapter.DeleteCommand.Parameters.Clear()
            Adapter.Dispose()
            Adapter = Nothing
        End If
        If ReConnect = False Then
            If (Cn Is Nothing) OrElse (Cn.State <> ConnectionState.Open) Then
                GoTo Connect
            End If
        Else
Connect:
            CreateConnection(Cn, FileName)
        End If

        Dim IDFieldName_Up As String = IDFieldName.ToUpper
        Dim U As Short = Fields.GetUpperBound(0)
        Dim IDField As cOleDbField
        'Tìm lại ID_Goc từ Fields, Nếu trong Fields không có thì lấy từ Table gốc
        For HaMa = 0 To U
            If IDFieldName_Up = Fields(HaMa).Name.ToUpper Then
                Fields(HaMa).NhanBan(IDField)
                Exit For
            End If
        Next
        ' A For loop left without Exit For ends with its counter one past the bound, so HaMa > U
        ' means no entry of Fields matched the key name. Example: with U = 2 and no match, HaMa
        ' ends at 3 and the lookup moves to the table's own column list.
        If HaMa > U Then
            ' ListFieldsInTable reads the full column list of TableName over Cn, so the key can be
            ' a column that is not being edited.
            Dim FS() As cOleDbField = ListFieldsInTable(TableName, Cn)
            Dim V As Short = FS.GetUpperBound(0)
            For HaMa = 0 To V
                If IDFieldName_Up = FS(HaMa).Name.ToUpper Then
                    FS(HaMa).NhanBan(IDField)
                    Exit For
                End If
            Next
            FS = Nothing
        End If
        'Khai báo Adapter
        Adapter = New OleDb.OleDbDataAdapter(CmdText, Cn)
        'Tạo Lệnh Insert
        CmdText = "Insert Into [" & TableName & "] ("
        ' Only Fields decides which columns the Insert and Update write, so a column returned by
        ' SQL but absent from Fields is read but never saved.
        For HaMa = 0 To U
            If HaMa < U Then
                CmdText &= "[" & Fields(HaMa).Name & "], "
            Else
                CmdText &= "[" & Fields(HaMa).Name & "]"
            End If
        Next
        CmdText &= ") Values ("
        For HaMa = 0 To U
            If HaMa < U Then
                CmdText &= "@F" & HaMa.ToString & ", "
            Else
                CmdText &= "@F" & HaMa.ToString & ")"
            End If
        Next
        Adapter.InsertCommand = New OleDb.OleDbCommand(CmdText, Cn)
        'Insert Parameters
        For HaMa = 0 To U
            PR = Adapter.InsertCommand.Parameters.Add(New OleDb.OleDbParameter("@F" & HaMa.ToString, Fields(HaMa).OleDbType, Fields(HaMa).Size, Fields(HaMa).Name))
            PR.IsNullable = Fields(HaMa).AllowDbNull
            PR.SourceVersion = DataRowVersion.Current
            PR = Nothing
        Next
        'Tạo Lệnh Update
        CmdText = "Update [" & TableName & "] Set "
        For HaMa = 0 To U
            If HaMa < U Then
                CmdText &= "[" & Fields(HaMa).Name & "]=" & "@F" & HaMa.ToString & ", "
            Else
                CmdText &= "[" & Fields(HaMa).Name & "]=" & "@F" & HaMa.ToString & " Where " _
                      & IDFieldName & " = @ID_Goc"
            End If
        Next
        Adapter.UpdateCommand = New OleDb.OleDbCommand(CmdText, Cn)
        'Update Parameters
        For HaMa = 0 To U
            PR = Adapter.UpdateCommand.Parameters.Add(New OleDb.OleDbParameter("@F" & HaMa.ToString, Fields(HaMa).OleDbType, Fields(HaMa).Size, Fields(HaMa).Name))
            PR.IsNullable = Fields(HaMa).AllowDbNull
            PR.SourceVersion = DataRowVersion.Current
            PR = Nothing
        Next
        ' The key parameter again comes last to match its place in the Update text; here IDField
        ' may come from the table schema rather than from Fields.
        PR = Adapter.UpdateCommand.Parameters.Add(New OleDb.OleDbParameter("@ID_Goc", IDField.OleDbType, IDField.Size, IDFieldName))
        PR.IsNullable = False
        PR.SourceVersion = DataRowVersion.Original
        PR = Nothing
        'Tạo Lệnh Delete
        CmdText = "Delete From [" & TableName & "] Where " & IDFieldName & " = @ID_Goc"
        Adapter.DeleteCommand = New OleDb.OleDbCommand(CmdText, Cn)
        'Delete Paramters
        PR = Adapter.DeleteCommand.Parameters.Add(New OleDb.OleDbParameter("@ID_Goc", IDField.OleDbType, IDField.Size, IDFieldName))
        PR.IsNullable = False
        PR.SourceVersion = DataRowVersion.Original
        'Tạo DataTable
        CreateEditableTable = New DataTable
        KQ = Adapter.Fill(CreateEditableTable)
        'Dispose
        CmdText = Nothing
        IDFieldName_Up = Nothing
        IDField = Nothing
        PR = Nothing
    End Function

    'Verion 2

    Public Shared Function CreateEditableTable(ByRef TableName As String _
                                               , ByRef FileName As String _
                                               , ByRef Adapter As OleDb.OleDbDataAdapter _
                                               , ByRef Cn As OleDb.OleDbConnection _
                                               , ByRef IDFieldName As String _
                                               , ByRef WhereClause As String _
                                               , Optional ByRef ReConnect As Boolean = False _
                                               ) As DataTable
        If Not Adapter Is Nothing Then
            Adapter.SelectCommand.Parameters.Clear()
            Adapter.InsertCommand.Parameters.Clear()
            Adapter.UpdateCommand.Parameters.Clear()
            Adapter.DeleteCommand.Parameters.Clear()
            Adapter.Dispose()
            Adapter = Nothing
        End If
        If ReConnect = False Then
            If (Cn Is Nothing) OrElse (Cn.State <> ConnectionState.Open) Then
                GoTo Connect
            End If
        Else
Connect:
            CreateConnection(Cn, FileName)
        End If

        ' Every column of TableName, read from its schema over Cn, drives the Select, Insert and
        ' Update, so no Fields argument is needed and IDFieldName must name one of the table's
        ' columns.
        Dim Fields() As cOleDbField = ListFieldsInTable(TableName, Cn)
        'Tìm lại Field ID từ Table
        Dim HaMa As Short
        Dim U As Short = Fields.GetUpperBound(0)
        Dim IDFieldName_Up As String = IDFieldName.ToUpper
        Dim IDField As cOleDbField
        For HaMa = 0 To U
            If IDFieldName_Up = Fields(HaMa).Name.ToUpper Then
                Fields(HaMa).NhanBan(IDField)
                Exit For
            End If
        Next
        'SQL
        Dim SQL As String = "Select "
        ' Same bracketed list as above, now over all table columns; for a table T with columns A,
        ' B and C the text is Select [A], [B], [C] From [T].
        For HaMa = 0 To U
            If HaMa < U Then
                SQL &= "[" & Fields(HaMa).Name & "], "
            Else
                SQL &= "[" & Fields(HaMa).Name & "] From [" & TableName & "]"
            End If
        Next
        If Not WhereClause Is Nothing AndAlso WhereClause <> String.Empty Then
            SQL &= " " & WhereClause
        End If

        'Khai báo Adapter
        Adapter = New OleDb.OleDbDataAdapter(SQL, Cn)
        'Tạo Lệnh Insert
        SQL = "Insert Into [" & TableName & "] ("
        For HaMa = 0 To U
            If HaMa < U Then
                SQL &= "[" & Fields(HaMa).Name & "], "
            Else
                SQL &= "[" & Fields(HaMa).Name & "]"
            End If
        Next
        SQL &= ") Values ("
        For HaMa = 0 To U
            If HaMa < U Then
                SQL &= "@F" & HaMa.ToString & ", "
            Else
                SQL &= "@F" & HaMa.ToString & ")"
            End If
        Next
        Adapter.InsertCommand = New OleDb.OleDbCommand(SQL, Cn)
        'Insert Parameters
        Dim PR As OleDb.OleDbParameter
        ' Parameter order follows the schema column order, which is also the placeholder order.
        For HaMa = 0 To U
            PR = Adapter.InsertCommand.Parameters.Add(New OleDb.OleDbParameter("@F" & HaMa.ToString, Fields(HaMa).OleDbType, Fields(HaMa).Size, Fields(HaMa).Name))
            PR.IsNullable = Fields(HaMa).AllowDbNull
            PR.SourceVersion = DataRowVersion.Current
            PR = Nothing
        Next
        'Tạo Lệnh Update
        SQL = "Update [" & TableName & "] Set "
        For HaMa = 0 To U
            If HaMa < U Then
                SQL &= "[" & Fields(HaMa).Name & "]=" & "@F" & HaMa.ToString & ", "
            Else
                SQL &= "[" & Fields(HaMa).Name & "]=" & "@F" & HaMa.ToString & " Where " _
                      & IDFieldName & " = @ID_Goc"
            End If
        Next
        Adapter.UpdateCommand = New OleDb.OleDbCommand(SQL, Cn)
        'Update Parameters
        For HaMa = 0 To U
            PR = Adapter.UpdateCommand.Parameters.Add(New OleDb.OleDbParameter("@F" & HaMa.ToString, Fields(HaMa).OleDbType, Fields(HaMa).Size, Fields(HaMa).Name))
            PR.IsNullable = Fields(HaMa).AllowDbNull
            PR.SourceVersion = DataRowVersion.Current
            PR = Nothing
        Next
        PR = Adapter.UpdateCommand.Parameters.Add(New OleDb.OleDbParameter("@ID_Goc", IDField.OleDbType, IDField.Size, IDFieldName))
        PR.IsNullable = False
        PR.SourceVersion = DataRowVersion.Original
        PR = Nothing
        'Tạo Lệnh Delete
        SQL = "Delete From [" & TableName & "] Where " & IDFieldName & " = @ID_Goc"
        Adapter.DeleteCommand = New OleDb.OleDbCommand(SQL, Cn)
        'Delete Paramters
        PR = Adapter.DeleteCommand.Parameters.Add(New OleDb.OleDbParameter("@ID_Goc", IDField.OleDbType, IDField.Size, IDFieldName))
        PR.IsNullable = False
        PR.SourceVersion = DataRowVersion.Original
        'Tạo DataTable
        CreateEditableTable = New DataTable
        KQ = Adapter.Fill(CreateEditableTable)
        'Dispose
        SQL = Nothing
        IDFieldName_Up = Nothing
        IDField = Nothing
        ' Fields was built inside this call, so each entry is released with Destructor once the
        ' commands and the table have been built from it.
        For HaMa = 0 To U
            Fields(HaMa).Destructor()
        Next
        Fields = Nothing
        PR = Nothing
    End Function

    ''' <summary>
    ''' Combines a caller-supplied Select in SQL with write commands generated from every column of
    ''' TableName. Update reads each parameter from the DataTable column of the same name, so the
    ''' Select is expected to return every column of the table.
    ''' </summary>
    Public Shared Function CreateEditableTable(ByRef SQL As String _
                                               , ByRef TableName As String _
                                               , ByRef FileName As String _
                                               , ByRef Adapter As OleDb.OleDbDataAdapter _
                                               , ByRef Cn As OleDb.OleDbConnection _
                                               , ByRef IDFieldName As String _
                                               , Optional ByRef ReConnect As Boolean = False _
                                               ) As DataTable
        Dim HaMa As Short
        Dim PR As OleDb.OleDbParameter
        Dim CmdText As String = SQL
        If Not Adapter Is Nothing Then
            Adapter.SelectCommand.Parameters.Clear()
            Adapter.InsertCommand.Parameters.Clear()
            Adapter.UpdateCommand.Parameters.Clear()
            Adapter.DeleteCommand.Parameters.Clear()
            Adapter.Dispose()
            Adapter = Nothing
        End If
        If ReConnect = False Then
            If (Cn Is Nothing) OrElse (Cn.State <> ConnectionState.Open) Then
                GoTo Connect
            End If
        Else
Connect:
            CreateConnection(Cn, FileName)
        End If

        ' The key's type and size come only from the table schema here, so IDFieldName must name a
        ' real column of TableName.
        Dim Fields() As cOleDbField = ListFieldsInTable(TableName, Cn)
        Dim U As Short = Fields.GetUpperBound(0)
        'Tìm lại ID_Goc từ Table gốc
        Dim IDFieldName_Up As String = IDFieldName.ToUpper
        Dim IDField As cOleDbField
        For HaMa = 0 To U
            If IDFieldName_Up = Fields(HaMa).Name.ToUpper Then
                Fields(HaMa).NhanBan(IDField)
                Exit For
            End If
        Next
        'Khai báo Adapter
        Adapter = New OleDb.OleDbDataAdapter(CmdText, Cn)
        'Tạo Lệnh Insert
        CmdText = "Insert Into [" & TableName & "] ("
        For HaMa = 0 To U
            If HaMa < U Then
                CmdText &= "[" & Fields(HaMa).Name & "], "
            Else
                CmdText &= "[" & Fields(HaMa).Name & "]"
            End If
        Next
        CmdText &= ") Values ("
        For HaMa = 0 To U
            If HaMa < U Then
                CmdText &= "@F" & HaMa.ToString & ", "
            Else
                CmdText &= "@F" & HaMa.ToString & ")"
            End If
        Next
        Adapter.InsertCommand = New OleDb.OleDbCommand(CmdText, Cn)
        'Insert Parameters
        For HaMa = 0 To U
            PR = Adapter.InsertCommand.Parameters.Add(New OleDb.OleDbParameter("@F" & HaMa.ToString, Fields(HaMa).OleDbType, Fields(HaMa).Size, Fields(HaMa).Name))
            PR.IsNullable = Fields(HaMa).AllowDbNull
            PR.SourceVersion = DataRowVersion.Current
            PR = Nothing
        Next
        'Tạo Lệnh Update
        CmdText = "Update [" & TableName & "] Set "
        For HaMa = 0 To U
            If HaMa < U Then
                CmdText &= "[" & Fields(HaMa).Name & "]=" & "@F" & HaMa.ToString & ", "
            Else
                CmdText &= "[" & Fields(HaMa).Name & "]=" & "@F" & HaMa.ToString & " Where " _
                      & IDFieldName & " = @ID_Goc"
            End If
        Next
        Adapter.UpdateCommand = New OleDb.OleDbCommand(CmdText, Cn)
        'Update Parameters
        For HaMa = 0 To U
            PR = Adapter.UpdateCommand.Parameters.Add(New OleDb.OleDbParameter("@F" & HaMa.ToString, Fields(HaMa).OleDbType, Fields(HaMa).Size, Fields(HaMa).Name))
            PR.IsNullable = Fields(HaMa).AllowDbNull
            PR.SourceVersion = DataRowVersion.Current
            PR = Nothing
        Next
        PR = Adapter.UpdateCommand.Parameters.Add(New OleDb.OleDbParameter("@ID_Goc", IDField.OleDbType, IDField.Size, IDFieldName))
        PR.IsNullable = False
        PR.SourceVersion = DataRowVersion.Original
        PR = Nothing
        'Tạo Lệnh Delete
        CmdText = "Delete From [" & TableName & "] Where " & IDFieldName & " = @ID_Goc"
        Adapter.DeleteCommand = New OleDb.OleDbCommand(CmdText, Cn)
        'Delete Paramters
        PR = Adapter.DeleteCommand.Parameters.Add(New OleDb.OleDbParameter("@ID_Goc", IDField.OleDbType, IDField.Size, IDFieldName))
        PR.IsNullable = False
        PR.SourceVersion = DataRowVersion.Original
        'Tạo DataTable
        CreateEditableTable = New DataTable
        KQ = Adapter.Fill(CreateEditableTable)
        'Dispose
        CmdText = Nothing
        IDFieldName_Up = Nothing
        IDField = Nothing
        ' Releases the schema-built field list, as in the WhereClause variant.
        For HaMa = 0 To U
            Fields(HaMa).Destructor()
        Next
        Fields = Nothing
        PR = Nothing
    End Function

    ''' <summary>
    ''' Returns the names of the user tables in FileName, or Nothing when the file does not exist. A
    ''' file with no user tables gives N = -1, and New String(-1) {} is an empty array.
    ''' </summary>
    Public Shared Function ListTablesInAccessFile(ByRef FileName As String) As String()
        Dim Cn As OleDb.OleDbConnection
        CreateConnection(Cn, FileName)
        If Not Cn Is Nothing Then
            ' The restriction array filters on the fourth schema column, TABLE_TYPE, so only rows
            ' of type TABLE come back and views and system tables are left out.
            Dim Table As DataTable = Cn.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables _
                                               , New Object() {Nothing, Nothing, Nothing, "TABLE"}
            )
            Dim N As Short = Table.Rows.Count - 1
            ListTablesInAccessFile = New String(N) {}
            Dim HaMa As Short
            For HaMa = 0 To N
                ListTablesInAccessFile.SetValue(Table.Rows(HaMa)("TABLE_NAME"), HaMa)
            Next
            Table = Nothing
            ' The connection was opened here by CreateConnection, so it is closed before
            ' returning.
            Cn.Close() : Cn = Nothing
        End If
    End Function

    ''' <summary>
    ''' Same listing over an open connection, which is left open; unlike the file overload, it
    ''' returns Nothing when there are no tables.
    ''' </summary>
    Public Shared Function ListTablesInAccessFile(ByRef Cn As OleDb.OleDbConnection) As String()
        Dim Table As DataTable = Cn.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables _
                                               , New Object() {Nothing, Nothing, Nothing, "TABLE"}
                                               )
        Dim N As Short = Table.Rows.Count - 1
        If N > -1 Then
            ListTablesInAccessFile = New String(N) {}
            Dim HaMa As Short
            For HaMa = 0 To N
                ListTablesInAccessFile.SetValue(Table.Rows(HaMa)("TABLE_NAME"), HaMa)
            Next
        End If
        Table = Nothing
    End Function

    ''' <summary>
    ''' Lists only the column names of TableName, as cBaseField objects in column order. It opens
    ''' its own connection straight from FileName, without CreateConnection, and closes it at the
    ''' end.
    ''' </summary>
    Public Shared Function ListBaseFieldsInTable(ByRef TableName As String _
                                                 , ByRef FileName As String _
                                                 ) As cBaseField()
        Dim Cs As String = OleDbCnString & FileName & "'"
        Dim Cn As OleDb.OleDbConnection = New OleDb.OleDbConnection(Cs)
        Cn.Open()

        Dim SQL As String = "Select Top 1 * From [" & TableName & "]"
        Dim Cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand(SQL, Cn)
        ' SchemaOnly makes the provider return column information without fetching rows, and the
        ' reader still reports every column of the table.
        Dim Table As OleDb.OleDbDataReader = Cmd.ExecuteReader(CommandBehavior.SchemaOnly)
        Dim N As Integer = Table.FieldCount - 1
        Dim Result As cBaseField() = New cBaseField(N) {} : ListBaseFieldsInTable = Result
        Dim HaMa As Integer
        For HaMa = 0 To N
            Result(HaMa) = New cBaseField
            Result(HaMa).Name = Table.GetName(HaMa)
        Next
        SQL = Nothing : Cs = Nothing : Cmd = Nothing
        Table.Close() : Table = Nothing : Cn.Close() : Cn = Nothing
    End Function

    ''' <summary>
    ''' Same as above on the caller's connection, which stays open; only the reader is closed.
    ''' </summary>
    Public Shared Function ListBaseFieldsInTable(ByRef TableName As String _
                                                 , ByRef Cn As OleDb.OleDbConnection _
                                                 ) As cBaseField()
        Dim SQL As String = "Select Top 1 * From [" & TableName & "]"
        Dim Cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand(SQL, Cn)
        Dim Table As OleDb.OleDbDataReader = Cmd.ExecuteReader(CommandBehavior.SchemaOnly)
        Dim N As Integer = Table.FieldCount - 1
        Dim Result As cBaseField() = New cBaseField(N) {} : ListBaseFieldsInTable = Result
        Dim HaMa As Integer
        For HaMa = 0 To N
            Result(HaMa) = New cBaseField
            Result(HaMa).Name = Table.GetName(HaMa)
        Next
        SQL = Nothing : Cmd = Nothing
        Table.Close() : Table = Nothing
    End Function

    ''' <summary>
    ''' Returns a description of each column of TableName: name, size, OleDb type, nullability, and
    ''' the read-only, unique, key and auto-increment flags. The data comes from GetSchemaTable,
    ''' which has one row per result column in column order.
    ''' </summary>
    Public Shared Function ListFieldsInTable(ByRef TableName As String _
                                             , ByRef FileName As String _
                                             ) As cOleDbField()
        Dim Cs As String = OleDbCnString & FileName & "'"
        Dim Cn As OleDb.OleDbConnection = New OleDb.OleDbConnection(Cs)
        Cn.Open()
        Dim SQL As String = "Select Top 1 * From [" & TableName & "]"
        Dim Cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand(SQL, Cn)
        Dim Table As OleDb.OleDbDataReader = Cmd.ExecuteReader(CommandBehavior.SchemaOnly)
        Dim TableSchema As DataTable = Table.GetSchemaTable()
        Dim N As Integer = TableSchema.Rows.Count - 1
        Dim Result As cOleDbField() = New cOleDbField(N) {} : ListFieldsInTable = Result
        Dim HaMa As Integer
        Dim TableRow As DataRow
        For HaMa = 0 To N
            Result(HaMa) = New cOleDbField
            TableRow = TableSchema.Rows(HaMa)
            Result(HaMa).Name = TableRow("ColumnName")
            Result(HaMa).Size = TableRow("ColumnSize")
            ' ProviderType holds the provider's type code, which for the OleDb provider is an
            ' OleDbType value, so the editable-table builders can use it directly as a parameter
            ' type.
            Result(HaMa).OleDbType = TableRow("ProviderType")
            Result(HaMa).AllowDbNull = TableRow("AllowDbNull")
            Result(HaMa).IsReadOnly = TableRow("IsReadOnly")
            Result(HaMa).IsUnique = TableRow("IsUnique")
            Result(HaMa).IsKey = TableRow("IsKey")
            Result(HaMa).IsAutoIncrement = TableRow("IsAutoIncrement")
        Next
        SQL = Nothing : Cs = Nothing : Cmd = Nothing
        TableRow = Nothing : TableSchema = Nothing
        Table.Close() : Table = Nothing : Cn.Close() : Cn = Nothing
    End Function

    ''' <summary>
    ''' Same schema read over a connection passed ByVal, so the caller's variable cannot be
    ''' replaced; the connection is left open.
    ''' </summary>
    Public Shared Function ListFieldsInTable(ByRef TableName As String _
                                             , ByVal Cn As OleDb.OleDbConnection _
                                             ) As cOleDbField()
        Dim SQL As String = "Select Top 1 * From [" & TableName & "]"
        Dim Cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand(SQL, Cn)
        Dim Table As OleDb.OleDbDataReader = Cmd.ExecuteReader(CommandBehavior.SchemaOnly)
        Dim TableSchema As DataTable = Table.GetSchemaTable()
        Dim N As Integer = TableSchema.Rows.Count - 1
        Dim Result As cOleDbField() = New cOleDbField(N) {} : ListFieldsInTable = Result
        Dim HaMa As Integer
        Dim TableRow As DataRow
        For HaMa = 0 To N
            Result(HaMa) = New cOleDbField
            TableRow = TableSchema.Rows(HaMa)
            Result(HaMa).Name = TableRow("ColumnName")
            Result(HaMa).Size = TableRow("ColumnSize")
            Result(HaMa).OleDbType = TableRow("ProviderType")
            Result(HaMa).AllowDbNull = TableRow("AllowDbNull")
            Result(HaMa).IsReadOnly = TableRow("IsReadOnly")
            Result(HaMa).IsUnique = TableRow("IsUnique")
            Result(HaMa).IsKey = TableRow("IsKey")
            Result(HaMa).IsAutoIncrement = TableRow("IsAutoIncrement")
        Next
        SQL = Nothing : Cmd = Nothing
        TableRow = Nothing : TableSchema = Nothing
        Table.Close() : Table = Nothing
    End Function

    ''' <summary>
    ''' Case-insensitive test for a user table named TableName in FileName. A Nothing or empty name
    ''' returns False without opening the file, and a missing file makes ListTablesInAccessFile
    ''' return Nothing, which also ends in False.
    ''' </summary>
    Public Shared Function CheckExistATableInAccessFile(ByRef FileName As String, ByRef TableName As String) As Boolean
        If (TableName Is Nothing) OrElse (TableName = String.Empty) Then Return False
        Dim U As Short
        Dim TB As String = TableName.ToUpper
        Dim Tables() As String = ListTablesInAccessFile(FileName)
        If Tables IsNot Nothing Then
            For U = 0 To Tables.GetUpperBound(0)
                If Tables(U).ToUpper = TB Then
                    TB = Nothing
                    Tables = Nothing
                    Return True
                End If
            Next
        End If
        TB = Nothing
        Tables = Nothing
        Return False
    End Function

    ''' <summary>
    ''' Same test over an open connection; a database with no user tables gets Nothing from the
    ''' listing and so returns False.
    ''' </summary>
    Public Shared Function CheckExistATableInAccessFile(ByRef Cn As OleDb.OleDbConnection, ByRef TableName As String) As Boolean
        If (TableName Is Nothing) OrElse (TableName = String.Empty) Then Return False
        Dim U As Short
        Dim TB As String = TableName.ToUpper
        Dim Tables() As String = ListTablesInAccessFile(Cn)
        If Tables IsNot Nothing Then
            For U = 0 To Tables.GetUpperBound(0)
                If Tables(U).ToUpper = TB Then
                    TB = Nothing
                    Tables = Nothing
                    Return True
                End If
            Next
        End If
        TB = Nothing
        Tables = Nothing
        Return False
    End Function

    ''' <summary>
    ''' Case-insensitive test for a column in TableName; FieldName must not be Nothing, since it is
    ''' upper-cased first. When nothing matches, no value is assigned and the Boolean result is
    ''' False.
    ''' </summary>
    Public Shared Function CheckExistFieldInTable(ByRef Cn As OleDb.OleDbConnection _
                                                  , ByRef TableName As String _
                                                  , ByRef FieldName As String _
                                                  ) As Boolean
        Dim U As Short
        Dim Fld As String = FieldName.ToUpper
        Dim Fields() As cBaseField = ListBaseFieldsInTable(TableName, Cn)
        For U = 0 To Fields.GetUpperBound(0)
            If Fld = Fields(U).Name.ToUpper Then
                Fld = Nothing
                Fields = Nothing
                Return True
            End If
        Next
        Fld = Nothing
        Fields = Nothing
    End Function

    ''' <summary>
    ''' The column list comes from ListBaseFieldsInTable, which opens and closes its own connection
    ''' to FileName.
    ''' </summary>
    Public Shared Function CheckExistFieldInTable(ByRef FileName As String _
                                                  , ByRef TableName As String _
                                                  , ByRef FieldName As String _
                                                  ) As Boolean
        Dim U As Short
        Dim Fld As String = FieldName.ToUpper
        Dim Fields() As cBaseField = ListBaseFieldsInTable(TableName, FileName)
        For U = 0 To Fields.GetUpperBound(0)
            If Fld = Fields(U).Name.ToUpper Then
                Fld = Nothing
                Fields = Nothing
                Return True
            End If
        Next
        Fld = Nothing
        Fields = Nothing
    End Function

    ''' <summary>
    ''' Returns descriptions of the requested columns in the order of FieldName, skipping names the
    ''' table lacks. Example: with FieldName = {B, X, A} on a table with columns A and B, the result
    ''' is {B, A}. When no name matches, the array is never created and the result is Nothing.
    ''' </summary>
    Public Shared Function FindOleDbFields(ByRef Cn As OleDb.OleDbConnection, _
         ByRef TableName As String, ByRef FieldName() As String) As cOleDbField()
        Dim HaMa As Short
        Dim S As Short = -1
        Dim FType() As cOleDbField = ListFieldsInTable(TableName, Cn)
        For HaMa = 0 To FieldName.GetUpperBound(0)
            Dim U As Short
            For U = 0 To FType.GetUpperBound(0)
                If FieldName(HaMa).ToUpper = FType(U).Name.ToUpper Then
                    S += 1
                    ' ReDim Preserve grows the result by one slot per match; on the first match it
                    ' creates the array from Nothing.
                    ReDim Preserve FindOleDbFields(S)
                    FindOleDbFields.SetValue(FType(U), S)
                    Exit For
                End If
            Next
        Next
        FType = Nothing
    End Function

    ''' <summary>
    ''' Copies DataTable column names into the sheet's column header labels, widening the sheet when
    ''' it has fewer columns. A wider sheet is never narrowed, and its extra columns keep their
    ''' labels.
    ''' </summary>
    Public Shared Sub SetColumnTitle(ByRef DataTable As DataTable, _
                                     ByRef Sheet As FarPoint.Win.Spread.SheetView)
        If Sheet.Columns.Count < DataTable.Columns.Count Then
            Sheet.Columns.Count = DataTable.Columns.Count
        End If
        Dim iCol As Short
        For iCol = 0 To DataTable.Columns.Count - 1
            Sheet.Columns(iCol).Label = DataTable.Columns(iCol).ColumnName
        Next
    End Sub

    ''' <summary>
    ''' Drops TableName over the caller's connection, which stays open; a Nothing connection does
    ''' nothing.
    ''' </summary>
    Public Shared Sub DeleteTableInAccessFile(ByRef Cn As OleDb.OleDbConnection, ByRef TableName As String)
        If Not Cn Is Nothing Then
            Dim Cm As OleDb.OleDbCommand
            Dim SQL As String = "Drop Table [" & TableName & "]"
            Cm = New OleDb.OleDbCommand(SQL, Cn)
            KQ = Cm.ExecuteNonQuery()
            SQL = Nothing : Cm = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Opens its own connection, drops the table and closes the connection; when FileName does not
    ''' exist, CreateConnection leaves Cn Nothing and nothing is dropped.
    ''' </summary>
    Public Shared Sub DeleteTableInAccessFile(ByRef FileName As String, ByRef TableName As String)
        Dim Cm As OleDb.OleDbCommand
        Dim Cn As OleDb.OleDbConnection = Nothing
        CreateConnection(Cn, FileName)
        If Not Cn Is Nothing Then
            Dim SQL As String = "Drop Table [" & TableName & "]"
            Cm = New OleDb.OleDbCommand(SQL, Cn)
            KQ = Cm.ExecuteNonQuery()
            SQL = Nothing : Cm = Nothing
            CloseConnection(Cn)
        End If
    End Sub
End Class
