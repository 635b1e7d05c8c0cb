#Region " Tóm tắt mục đích module (Tiếng Việt) "
' [TÓM TẮT]
'   * Các dịch vụ thông dụng trong quá trình giao tiếp với Cơ sở dữ liệu.
'
' [PHIÊN BẢN]
'   - 1.0
#End Region
Option Strict On
Option Explicit On

Imports System.Data
Imports System.Data.OleDb
Imports System.IO

''' <summary>
''' Shared helpers for the Jet data file. They hold no state, so every connection, reader and
''' adapter lives in the caller's variables.
''' </summary>
Public Class cDataProcess
#Region "Khai báo biến, hằng số, cấu trúc dùng chung"

	''' <summary>
	''' Callers append the file path and a closing quote. For the file X.mdb the string ends in
	''' "Data Source = 'X.mdb'", so a path that contains a quote breaks it.
	''' </summary>
	Public Const OleDbCnString As String = "Provider = Microsoft.JET.OLEDB.4.0; Data Source = '"
	''' <summary>
	''' Returned by CreateReadOnlyTable when the data file is not found. Success returns 0, because
	''' those functions end without a Return.
	''' </summary>
	Public Const KhoatErr As Integer = 999		'Error Code
#End Region

#Region "Phương thức (Method) Chung"
	''' <summary>
	''' Tạo tham biến dạng OleDbConnection tới một tập tin dữ liệu và mở kết nối.
	''' &lt;Public - Shared&gt;	
	''' </summary>
	''' <param name="Cn">Tham biến kết nối dạng tham trị</param>
	''' <param name="FileName">Đường dẫn tập tin dữ liệu</param>
	''' <remarks>
	''' Nếu tậo tin được trỏ tới không tồn tại thì Connection = Nothing
	''' </remarks>
	Public Shared Sub CreateConnection(ByRef Cn As OleDbConnection, ByRef FileName As String)
		' Kiểm "error" tập tin dữ liệu
		' <LỖI> Lưu ý: Nếu ko có dòng lệnh "If..Then Cn = Nothing: Exit Sub" thì 
		'	khi tập tin ko tồn tại hàm vẫn hoạt động vẫn diễn biến tới đoạn 
		'	code "Cn.Open()" như diễn biến bình thường <=> Open = TRUE (or FALSE)
		'	Khi có "IF..THEN Exit Sub" thì hàm sẽ thoát đi, bỏ sót đoạn code "Cn.Open()"
		If Cn IsNot Nothing Then
			' Any connection the caller passed in is closed and dropped first, so it is released
			' even when the file turns out to be missing.
			If Cn.State <> ConnectionState.Closed Then Cn.Close()
			Cn = Nothing
		End If
		' A missing file leaves Cn as Nothing, and callers must test for that.
		If System.IO.File.Exists(FileName) = False Then Exit Sub

		' Tạo Connection String và cặp tham biến Connection
		Dim OleDbCn As String = OleDbCnString & FileName & "'"
		Cn = New OleDbConnection(OleDbCn)
		' If Open throws, Cn is already assigned and the caller holds a connection that is not
		' open.
		Cn.Open()

		OleDbCn = Nothing
	End Sub

	''' <summary>
	''' Cung cấp danh sách cấu trúc trường dữ liệu của 1 bảng
	''' &lt;Public - Shared&gt;
	''' </summary>
	''' <param name="TableName">Tên bảng cần lấy cấu trúc trường</param>
	''' <param name="FileName">Đường dẫn tập tin dữ liệu trỏ đến bảng đó</param>
	''' <returns>Trả về DS các kiểu dữ liệu tên trường và kiểu dữ liệu trợ giúp</returns>
	Public Shared Function ListFieldsInTable(ByRef TableName As String, ByRef FileName As String) As cOleDbField()
		' This overload opens and closes its own connection. The file is not checked first, so a
		' missing file makes Open throw.
		Dim OleDbCn As String = OleDbCnString & FileName & "'"
		Dim Cn As New OleDbConnection(OleDbCn)
		Cn.Open()

		Dim SQL As String = "Select Top 1 * From [" & TableName & "]"
		Dim Cm As New OleDbCommand(SQL, Cn)
		' SchemaOnly returns only the column layout and reads no rows. A table name that contains
		' "]" breaks the bracketed name.
		Dim Reader As OleDbDataReader = Cm.ExecuteReader(CommandBehavior.SchemaOnly)
		Dim DataTable As System.Data.DataTable = Reader.GetSchemaTable
		' A table with no columns gives -1 here and an empty array.
		Dim UBound As Integer = DataTable.Rows.Count - 1
		Dim Result(UBound) As cOleDbField : ListFieldsInTable = Result
		Dim i As Integer
		Dim DataRow As System.Data.DataRow
		For i = 0 To UBound
			Result(i) = New cOleDbField
			DataRow = DataTable.Rows(i)
			Result(i).Name = CStr(DataRow("ColumnName"))
			Result(i).Size = CInt(DataRow("ColumnSize"))
			Result(i).OleDbType = CType(CInt(DataRow("ProviderType")), OleDbType)
			Result(i).AllowDbNull = CBool(DataRow("AllowDbNull"))
			Result(i).IsReadOnly = CBool(DataRow("IsReadOnly"))
			Result(i).IsUnique = CBool(DataRow("IsUnique"))
			Result(i).IsKey = CBool(DataRow("IsKey"))
			Result(i).IsAutoIncrement = CBool(DataRow("IsAutoIncrement"))
		Next i

		SQL = Nothing
		OleDbCn = Nothing
		Cm = Nothing
		DataRow = Nothing
		DataTable = Nothing
		' The reader is closed before its connection.
		Reader.Close()
		Reader = Nothing
		Cn.Close()
		Cn = Nothing
	End Function

	''' <summary>
	''' Uses the caller's open connection and leaves it open. The reader is closed so the connection
	''' is free for the next command.
	''' </summary>
	Public Shared Function ListFieldsInTable(ByRef TableName As String, ByVal Cn As OleDbConnection) As cOleDbField()
		Dim SQL As String = "Select Top 1 * From [" & TableName & "]"
		Dim Cm As New OleDbCommand(SQL, Cn)
		Dim Reader As OleDbDataReader = Cm.ExecuteReader(CommandBehavior.SchemaOnly)
		Dim DataTable As System.Data.DataTable = Reader.GetSchemaTable
		Dim UBound As Integer = DataTable.Rows.Count - 1
		Dim Result(UBound) As cOleDbField : ListFieldsInTable = Result
		Dim i As Integer
		Dim DataRow As System.Data.DataRow
		For i = 0 To UBound
			Result(i) = New cOleDbField
			DataRow = DataTable.Rows(i)
			Result(i).Name = CStr(DataRow("ColumnName"))
			Result(i).Size = CInt(DataRow("ColumnSize"))
			Result(i).OleDbType = CType(CInt(DataRow("ProviderType")), OleDbType)
			Result(i).AllowDbNull = CBool(DataRow("AllowDbNull"))
			Result(i).IsReadOnly = CBool(DataRow("IsReadOnly"))
			Result(i).IsUnique = CBool(DataRow("IsUnique"))
			Result(i).IsKey = CBool(DataRow("IsKey"))
			Result(i).IsAutoIncrement = CBool(DataRow("IsAutoIncrement"))
		Next i
		SQL = Nothing
		Cm = Nothing
		DataRow = Nothing
		DataTable = Nothing
		Reader.Close()
		Reader = Nothing
	End Function

	''' <summary>
	''' Tạo bảng dữ liệu loại Read Only và đẩy dữ liệu vào bảng này
	''' &lt;Public - Shared&gt;
	''' </summary>
	''' <param name="TableName">Tên bảng cần tạo loại Read Only</param>
	''' <param name="FileName">Đường dẫn tập tin dữ liệu</param>
	''' <param name="ReadOnlyTable">Tham biến Data Reader, để nhận dữ liệu vào và trao ra ngoài</param>
	''' <param name="Cn">Tham biến Connection của tiến trình bên ngoài</param>
	''' <param name="ReConnect">FALSE:Không mở kết nối mới. TRUE:Mở kết nối mới cho bảng hiện tại</param>
	''' <returns>Value: 999 (xem hằng khoatErr) ; 0</returns>
	''' <remarks>
	''' Nếu ReConnect = FALSE, hàm dò tìm tham biến Connection; nếu tham biến này chưa có kết nối
	''' nào thì mới tạo một kết nối mới.<br/>
	''' Nếu tập tin bị mất hoặc ko tồn tại thì cơ sở dữ liệu ko có; ReadOnlyTable = Nothing và jum ngay ra ngoài<br/>
	''' Tạo đối tượng mới cho bảng Reader. Đóng bảng nếu trước đó đã tồn tại kết nối.
	''' </remarks>
	Public Shared Function CreateReadOnlyTable(ByRef TableName As String, ByRef FileName As String, ByRef ReadOnlyTable As OleDbDataReader, ByRef Cn As OleDbConnection, Optional ByRef ReConnect As Boolean = False) As Integer
		' Kiểm tra tham biến Connection
		If ReConnect = True OrElse Cn Is Nothing OrElse Cn.State <> ConnectionState.Open Then
			' <LỖI> Lưu ý: Bắt buộc phải ghi "Me.cn = Nothing"
			' Khi chưa có ai mở kết nối thì hàm CreateConnection vàn mở được kết nối và tham biến
			' Cn <> Nothing -> sẽ không thi hành kết nối mới và vẫn xử dụng connection cũ.
			CreateConnection(Cn, FileName)

			' Kiểm tra lại lần nữa sau khi tạo kết nối
			If Cn Is Nothing Then
				' Không tìm thấy tập tin dữ liệu
				If ReadOnlyTable IsNot Nothing AndAlso ReadOnlyTable.IsClosed = False Then ReadOnlyTable.Close()
				ReadOnlyTable = Nothing
				Return KhoatErr
			End If
		End If

		' Tạo bảng dữ liệu
		Dim SQL As String = "Select * From [" & TableName & "]"
		Dim Cm As New OleDbCommand(SQL, Cn)
		SQL = Nothing
		' An earlier reader still open on this connection would block the new command, so it is
		' closed first.
		If ReadOnlyTable IsNot Nothing AndAlso ReadOnlyTable.IsClosed = False Then
			ReadOnlyTable.Close()
			ReadOnlyTable = Nothing
		End If
		' While this reader stays open the connection is busy. The caller must close it before
		' running another command on Cn.
		ReadOnlyTable = Cm.ExecuteReader
		SQL = Nothing
		Cm = Nothing
	End Function

	''' <summary>
	''' Same as the overload above, but the caller's SQL is run exactly as given.
	''' </summary>
	Public Shared Function CreateReadOnlyTable(ByRef FileName As String, ByRef ReadOnlyTable As OleDbDataReader, ByRef Cn As OleDbConnection, ByRef SQL As String, Optional ByRef ReConnect As Boolean = False) As Integer
		' Kiểm tra tham biến Connection
		If ReConnect = True OrElse Cn Is Nothing OrElse Cn.State <> ConnectionState.Open Then
			' <LỖI> Lưu ý: Bắt buộc phải ghi "Me.cn = Nothing"
			' Khi chưa có ai mở kết nối thì hàm CreateConnection vàn mở được kết nối và tham biến
			' Cn <> Nothing -> sẽ không thi hành kết nối mới và vẫn xử dụng connection cũ.
			CreateConnection(Cn, FileName)

			' Kiểm tra lại lần nữa sau khi tạo kết nối
			If Cn Is Nothing Then
				' Không tìm thấy tập tin dữ liệu
				If ReadOnlyTable IsNot Nothing AndAlso ReadOnlyTable.IsClosed = False Then _
					ReadOnlyTable.Close()
				ReadOnlyTable = Nothing
				Return KhoatErr
			End If
		End If

		' Tạo bảng dữ liệu chỉ đọc
		Dim Cm As New OleDbCommand(SQL, Cn)
		If ReadOnlyTable IsNot Nothing AndAlso ReadOnlyTable.IsClosed = False Then
			ReadOnlyTable.Close()
			ReadOnlyTable = Nothing
		End If
		ReadOnlyTable = Cm.ExecuteReader
		Cm = Nothing
	End Function

	''' <summary>
	''' Tạo một bảng dữ liệu loại di chuyển tự do (Moveable)
	''' &lt;Public - Shared&gt;
	''' </summary>
	''' <param name="FileName">Đường dẫn tập tin dữ liệu</param>
	''' <param name="TableName">Tên bảng cần tạo</param>
	''' <returns>Trả về một bảng dạng DataTable</returns>
	''' <remarks>
	''' Không dùng Connection có sẵn vì đây là hàm không bị bó buộc Connection và
	''' độc lập với cơ sở dữ liệu đang có - dữ liệu xuất trực tiếp ra bảng rồi ngắt kết nối.
	''' </remarks>
	Public Shared Function CreateMoveAbleTable(ByRef FileName As String, ByRef TableName As String) As System.Data.DataTable
		' A missing file returns Nothing instead of a table.
		If File.Exists(FileName) = False Then Return Nothing		' Tập tin cơ sở dữ liệu bị mất

		Dim OleDbCn As String = OleDbCnString & FileName & "'"
		Dim SQL As String = "Select * From [" & TableName & "]"
		' Given a connection string, the adapter opens and closes its own connection inside Fill.
		Dim Adapter As New OleDbDataAdapter(SQL, OleDbCn)
		Dim Ds As New DataSet
		Dim Loaded As Integer = Adapter.Fill(Ds)
		' Only the first result table is kept.
		Dim dTable As System.Data.DataTable = Ds.Tables(0)

		SQL = Nothing
		OleDbCn = Nothing
		Ds = Nothing
		Adapter = Nothing
		CreateMoveAbleTable = dTable
	End Function

	''' <summary>
	''' The result of CreateConnection is not checked. If the file is missing, Cn is Nothing and
	''' Fill throws. An open Cn stays open after Fill.
	''' </summary>
	Public Shared Function CreateMoveAbleTable(ByRef SQL As String, ByRef FileName As String, ByRef Cn As OleDbConnection, Optional ByRef ReConnect As Boolean = False) As System.Data.DataTable
		If ReConnect = True OrElse Cn Is Nothing OrElse Cn.State <> ConnectionState.Open Then _
			CreateConnection(Cn, FileName)

		Dim Adapter As New OleDbDataAdapter(SQL, Cn)
		Dim Ds As New System.Data.DataSet
		Dim Loaded As Integer = Adapter.Fill(Ds)
		Dim Dt As DataTable = Ds.Tables(0)

		Ds = Nothing
		Adapter = Nothing
		CreateMoveAbleTable = Dt
	End Function

	''' <summary>
	''' Tạo một Bảng dữ liệu theo loại có khả năng thay đổi (Editable)
	''' </summary>
	''' <remarks>
	''' FIELD thường là trường khóa, FIELD có thể là trường chỉ số
	''' vì SA - dual primary key.
	''' </remarks>
	Public Shared Function CreateEditableTable(ByRef TableName As String, ByRef FileName As String, _
			ByRef Field() As cOleDbField, ByRef Adapter As OleDbDataAdapter, _
			ByRef Cn As OleDbConnection, ByRef IDField As cOleDbField, Optional ByRef ReConnect As Boolean = False) As System.Data.DataTable

		Dim DummyParameter As OleDb.OleDbParameter
		'Xóa dự liệu lưu trong bộ nhớ đệm BỘ chuyển đổi dữ liệu(adapter) nếu tham biến có số liệu
		'Đóng tham biến Adapter
		If Adapter IsNot Nothing Then
			' Precondition: an adapter passed in must have all four commands set, as one built
			' here does. A missing command throws NullReferenceException.
			Adapter.SelectCommand.Parameters.Clear()
			Adapter.InsertCommand.Parameters.Clear()
			Adapter.UpdateCommand.Parameters.Clear()
			Adapter.DeleteCommand.Parameters.Clear()
			Adapter.Dispose()
			Adapter = Nothing
		End If

		'Kiểm tra, khởi tạo connection
		If ReConnect = True OrElse Cn Is Nothing OrElse Cn.State <> ConnectionState.Open Then
			' The result of CreateConnection is not checked. If the file is missing, Cn stays
			' Nothing and the Fill below throws.
			CreateConnection(Cn, FileName)
		End If

		'Khai bào các biến
		Dim SQL As String, IDName As String = IDField.Name, ThLoaded As Integer
		' Field must hold at least one entry. With none, UBound is -1, the loops never run and the
		' statements stay incomplete.
		Dim i As Short, UBound As Short = CShort(Field.GetUpperBound(0))
		Dim dtTable As Data.DataTable

		'Tạo câu lệnh HQT để lấy dữ liệu
		SQL = "Select "
		For i = 0 To UBound
			If i < UBound Then
				SQL = SQL & "[" & Field(i).Name & "], "
			Else
				' The ID column is appended after the listed fields, without brackets. With fields
				' A, B and ID column K this gives "Select [A], [B], K From [T]".
				SQL = SQL & "[" & Field(i).Name & "], " & IDName & " From [" & TableName & "]"
			End If
		Next i
		'Tạo bộ chuyển đổi dữ liệu
		Adapter = New OleDbDataAdapter(SQL, Cn)

		'Tạo câu lệnh thêm dữ liệu HQT đồng thời khai bảo bộ đệm dữ liệu, kiểu dũ liệu,
		'ngồn dữ liệu, phiên bản nguồn, có phải null...
		SQL = "Insert Into [" & TableName & "] ("
		' The ID column is not part of the insert. With A, B this gives "Insert Into [T] ([A],
		' [B]) Values (@F0, @F1)".
		For i = 0 To UBound
			If i < UBound Then
				SQL = SQL & "[" & Field(i).Name & "], "
			Else
				SQL = SQL & "[" & Field(i).Name & "]"
			End If
		Next i
		SQL = SQL & ") Values ("
		For i = 0 To UBound
			If i < UBound Then
				SQL = SQL & "@F" & i.ToString & ", "
			Else
				SQL = SQL & "@F" & i.ToString & ")"
			End If
		Next i
		Adapter.InsertCommand = New OleDbCommand(SQL, Cn)
		For i = 0 To UBound
			' OleDbCommand binds parameters by position, not by name, so they are added in the
			' same order as the @F markers. The source column ties each one to the table column of
			' the same name.
			DummyParameter = Adapter.InsertCommand.Parameters.Add( _
				New OleDbParameter("@F" & i.ToString, Field(i).OleDbType, Field(i).Size, Field(i).Name))
				DummyParameter.IsNullable = Field(i).AllowDbNull
				' Current takes the new or edited value of the row.
				DummyParameter.SourceVersion = DataRowVersion.Current
			DummyParameter = Nothing
		Next i

		'Tạo câu lệnh HQT để sửa dữ liệu
		SQL = "Update [" & TableName & "] Set "
		For i = 0 To UBound
			If i < UBound Then
				SQL = SQL & "[" & Field(i).Name & "]=@F" & i.ToString & ", "
			Else
				' With A, B this gives "Update [T] Set [A]=@F0, [B]=@F1 Where K = @ID_Goc".
				SQL = SQL & "[" & Field(i).Name & "]=@F" & i.ToString & " Where " & IDName & " = @ID_Goc"
			End If
		Next i
		Adapter.UpdateCommand = New OleDbCommand(SQL, Cn)
		For i = 0 To UBound
			DummyParameter = Adapter.UpdateCommand.Parameters.Add( _
				New OleDbParameter("@F" & i.ToString, Field(i).OleDbType, Field(i).Size, Field(i).Name))
				DummyParameter.IsNullable = Field(i).AllowDbNull
				DummyParameter.SourceVersion = DataRowVersion.Current
			DummyParameter = Nothing
		Next i
		'Khai báo ID NGUỒN để phân biệt mẩu tin !!!
		DummyParameter = Adapter.UpdateCommand.Parameters.Add( _
			New OleDbParameter("@ID_Goc", IDField.OleDbType, IDField.Size, IDName))
			DummyParameter.IsNullable = False
			' Original finds the row by the ID it had when loaded, even if the ID was edited in
			' the table since.
			DummyParameter.SourceVersion = DataRowVersion.Original
		DummyParameter = Nothing

		'Tạo câu lệnh HQT để xóa dữ liệu
		SQL = "Delete From [" & TableName & "] Where " & IDName & " = @ID_Goc"
		Adapter.DeleteCommand = New OleDbCommand(SQL, Cn)
		' Deleted rows have no Current version, so the ID is read from Original.
		DummyParameter = Adapter.DeleteCommand.Parameters.Add( _
			New OleDbParameter("@ID_Goc", IDField.OleDbType, IDField.Size, IDName))
			DummyParameter.IsNullable = False
			DummyParameter.SourceVersion = DataRowVersion.Original

		'Tạo bảng DỮ LIỆU với BỘ CHUYỂN ĐỔI mới tạo = hàm FILL dữ liệu
		dtTable = New Data.DataTable
		' Fill uses the already-open Cn and leaves it open. The loaded row count is not used.
		ThLoaded = Adapter.Fill(dtTable)

		'Xóa tham biến
		SQL = Nothing
		IDName = Nothing
		DummyParameter = Nothing
		Return dtTable
	End Function

	''' <summary>
	''' Khởi tạo Bảng dữ liệu loại sửa dữ liệu (editable)
	''' </summary>
	Public Shared Function CreateEditableTable(ByRef SQL As String, ByRef TableName As String, _
			ByRef FileName As String, ByRef Field() As cOleDbField, ByRef Adapter As OleDbDataAdapter, _
			ByRef Cn As OleDbConnection, ByRef IDField As cOleDbField, Optional ByRef ReConnect As Boolean = False) As System.Data.DataTable

		Dim DummyParameter As OleDb.OleDbParameter
		'Xóa dự liệu lưu trong bộ nhớ đệm BỘ chuyển đổi dữ liệu(adapter) nếu tham biến có số liệu
		'Đóng tham biến Adapter
		If Adapter IsNot Nothing Then
			Adapter.SelectCommand.Parameters.Clear()
			Adapter.InsertCommand.Parameters.Clear()
			Adapter.UpdateCommand.Parameters.Clear()
			Adapter.DeleteCommand.Parameters.Clear()
			Adapter.Dispose()
			Adapter = Nothing
		End If

		'Kiểm tra, khởi tạo connection
		If ReConnect = True OrElse Cn Is Nothing OrElse Cn.State <> ConnectionState.Open Then
			CreateConnection(Cn, FileName)
		End If

		'Khai bào các biến
		Dim IDName As String = IDField.Name, ThLoaded As Integer
		Dim SQLStr As String
		Dim i As Short, UBound As Short = CShort(Field.GetUpperBound(0))
		Dim dtTable As System.Data.DataTable

		'Tạo bộ chuyển đổi dữ liệu
		Adapter = New OleDbDataAdapter(SQL, Cn)

		'Tạo câu lệnh thêm dữ liệu HQT đồng thời khai bảo bộ đệm dữ liệu, kiểu dũ liệu,
		'ngồn dữ liệu, phiên bản nguồn, có phải null...
		SQLStr = "Insert Into [" & TableName & "] ("
		For i = 0 To UBound
			If i < UBound Then
				SQLStr = SQLStr & "[" & Field(i).Name & "], "
			Else
				SQLStr = SQLStr & "[" & Field(i).Name & "]"
			End If
		Next i
		SQLStr = SQLStr & ") Values ("
		For i = 0 To UBound
			If i < UBound Then
				SQLStr = SQLStr & "@F" & i.ToString & ", "
			Else
				SQLStr = SQLStr & "@F" & i.ToString & ")"
			End If
		Next i
		Adapter.InsertCommand = New OleDbCommand(SQLStr, Cn)
		For i = 0 To UBound
			DummyParameter = Adapter.InsertCommand.Parameters.Add( _
				New OleDbParameter("@F" & i.ToString, Field(i).OleDbType, Field(i).Size, Field(i).Name))
				DummyParameter.IsNullable = Field(i).AllowDbNull
				DummyParameter.SourceVersion = DataRowVersion.Current
			DummyParameter = Nothing
		Next i

		'Tạo câu lệnh HQT để sửa dữ liệu
		SQLStr = "Update [" & TableName & "] Set "
		For i = 0 To UBound
			If i < UBound Then
				SQLStr = SQLStr & "[" & Field(i).Name & "]=@F" & i.ToString & ", "
			Else
				' The Where clause and the @ID_Goc parameter added after it must stay in this
				' order, for the same positional binding as above.
				SQLStr = SQLStr & "[" & Field(i).Name & "]=@F" & i.ToString & " Where " & IDName & " = @ID_Goc"
			End If
		Next i
		Adapter.UpdateCommand = New OleDbCommand(SQLStr, Cn)
		For i = 0 To UBound
			DummyParameter = Adapter.UpdateCommand.Parameters.Add( _
				New OleDbParameter("@F" & i.ToString, Field(i).OleDbType, Field(i).Size, Field(i).Name))
				DummyParameter.IsNullable = Field(i).AllowDbNull
				DummyParameter.SourceVersion = DataRowVersion.Current
			DummyParameter = Nothing
		Next i
		'Khai báo ID NGUỒN để phân biệt mẩu tin !!!
		DummyParameter = Adapter.UpdateCommand.Parameters.Add( _
			New OleDbParameter("@ID_Goc", IDField.OleDbType, IDField.Size, IDName))
			DummyParameter.IsNullable = False
			DummyParameter.SourceVersion = DataRowVersion.Original
		DummyParameter = Nothing

		'Tạo câu lệnh HQT để xóa dữ liệu
		SQLStr = "Delete From [" & TableName & "] Where " & IDName & " = @ID_Goc"
		Adapter.DeleteCommand = New OleDbCommand(SQLStr, Cn)
		DummyParameter = Adapter.DeleteCommand.Parameters.Add( _
			New OleDbParameter("@ID_Goc", IDField.OleDbType, IDField.Size, IDName))
			DummyParameter.IsNullable = False
			DummyParameter.SourceVersion = DataRowVersion.Original

		'Tạo bảng DỮ LIỆU với BỘ CHUYỂN ĐỔI mới tạo = hàm FILL dữ liệu
		dtTable = New Data.DataTable
		' Fill uses the already-open Cn and leaves it open. The loaded row count is not used.
		ThLoaded = Adapter.Fill(dtTable)

		'Xóa tham biến
		SQLStr = Nothing
		IDName = Nothing
		DummyParameter = Nothing
		Return dtTable
	End Function


	Public Shared Function CreateEditableTable(ByRef TableName As String, ByRef FileName As String, _
			ByRef Adapter As OleDbDataAdapter, ByRef Cn As OleDbConnection, ByRef IDField As cOleDbField, _
			Optional ByRef ReConnect As Boolean = False) As System.Data.DataTable

		Dim DummyParameter As OleDb.OleDbParameter
		'Xóa dự liệu lưu trong bộ nhớ đệm BỘ chuyển đổi dữ liệu(adapter) nếu tham biến có số liệu
		'Đóng tham biến Adapter
		If Adapter IsNot Nothing Then
			Adapter.SelectCommand.Parameters.Clear()
			Adapter.InsertCommand.Parameters.Clear()
			Adapter.UpdateCommand.Parameters.Clear()
			Adapter.DeleteCommand.Parameters.Clear()
			Adapter.Dispose()
			Adapter = Nothing
		End If

		'Kiểm tra, khởi tạo connection
		If ReConnect = True OrElse Cn Is Nothing OrElse Cn.State <> ConnectionState.Open Then
			CreateConnection(Cn, FileName)
		End If

		'Khai bào các biến
		' The ID column is left out of the field list: it is selected once, after the fields, and
		' is never inserted or updated, as in the overloads that take the fields.
		Dim IDName As String = IDField.Name, Field() As cOleDbField = _
				Array.FindAll(ListFieldsInTable(TableName, Cn), Function(F) UCase(F.Name) <> UCase(IDName)), ThLoaded As Integer
		' CShort caps the column count. Above 32768 columns the conversion throws.
		Dim i As Short, UBound As Short = CShort(Field.GetUpperBound(0))
		Dim dtTable As System.Data.DataTable

		'Tạo câu lệnh HQT để lấy dữ liệu
		Dim SQL As String = "Select "
		For i = 0 To UBound
			If i < UBound Then
				SQL = SQL & "[" & Field(i).Name & "], "
			Else
				SQL = SQL & "[" & Field(i).Name & "], " & IDName & " From [" & TableName & "]"
			End If
		Next i
		'Tạo bộ chuyển đổi dữ liệu
		Adapter = New OleDbDataAdapter(SQL, Cn)

		'Tạo câu lệnh thêm dữ liệu HQT đồng thời khai bảo bộ đệm dữ liệu, kiểu dũ liệu,
		'ngồn dữ liệu, phiên bản nguồn, có phải null...
		SQL = "Insert Into [" & TableName & "] ("
		For i = 0 To UBound
			If i < UBound Then
				SQL = SQL & "[" & Field(i).Name & "], "
			Else
				SQL = SQL & "[" & Field(i).Name & "]"
			End If
		Next i
		SQL = SQL & ") Values ("
		For i = 0 To UBound
			If i < UBound Then
				SQL = SQL & "@F" & i.ToString & ", "
			Else
				SQL = SQL & "@F" & i.ToString & ")"
			End If
		Next i
		Adapter.InsertCommand = New OleDbCommand(SQL, Cn)
		For i = 0 To UBound
			DummyParameter = Adapter.InsertCommand.Parameters.Add( _
				New OleDbParameter("@F" & i.ToString, Field(i).OleDbType, Field(i).Size, Field(i).Name))
				DummyParameter.IsNullable = Field(i).AllowDbNull
				DummyParameter.SourceVersion = DataRowVersion.Current
			DummyParameter = Nothing
		Next i

		'Tạo câu lệnh HQT để sửa dữ liệu
		SQL = "Update [" & TableName & "] Set "
		For i = 0 To UBound
			If i < UBound Then
				SQL = SQL & "[" & Field(i).Name & "]=@F" & i.ToString & ", "
			Else
				SQL = SQL & "[" & Field(i).Name & "]=@F" & i.ToString & " Where " & IDName & " = @ID_Goc"
			End If
		Next i
		Adapter.UpdateCommand = New OleDbCommand(SQL, Cn)
		For i = 0 To UBound
			DummyParameter = Adapter.UpdateCommand.Parameters.Add( _
				New OleDbParameter("@F" & i.ToString, Field(i).OleDbType, Field(i).Size, Field(i).Name))
				DummyParameter.IsNullable = Field(i).AllowDbNull
				DummyParameter.SourceVersion = DataRowVersion.Current
			DummyParameter = Nothing
		Next i
		'Khai báo ID NGUỒN để phân biệt mẩu tin !!!
		DummyParameter = Adapter.UpdateCommand.Parameters.Add( _
			New OleDbParameter("@ID_Goc", IDField.OleDbType, IDField.Size, IDName))
			DummyParameter.IsNullable = False
			DummyParameter.SourceVersion = DataRowVersion.Original
		DummyParameter = Nothing

		'Tạo câu lệnh HQT để xóa dữ liệu
		SQL = "Delete From [" & TableName & "] Where " & IDName & " = @ID_Goc"
		Adapter.DeleteCommand = New OleDbCommand(SQL, Cn)
		DummyParameter = Adapter.DeleteCommand.Parameters.Add( _
			New OleDbParameter("@ID_Goc", IDField.OleDbType, IDField.Size, IDName))
			DummyParameter.IsNullable = False
			DummyParameter.SourceVersion = DataRowVersion.Original

		'Tạo bảng DỮ LIỆU với BỘ CHUYỂN ĐỔI mới tạo = hàm FILL dữ liệu
		dtTable = New Data.DataTable
		ThLoaded = Adapter.Fill(dtTable)

		'Xóa tham biến
		SQL = Nothing
		IDName = Nothing
		For i = 0 To UBound
			' The parameters already hold their own references to the name strings, so clearing
			' the Name fields does not change the commands.
			Field(i).Destructor()
		Next i
		Field = Nothing
		DummyParameter = Nothing
		Return dtTable
	End Function

#End Region
End Class
