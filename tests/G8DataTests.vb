Imports System.Data.OleDb
Imports FarPoint.Win.Spread
Imports G8Data

Public Class G8DataTests
    ''' <summary>The example's job: the tables of Templates\Tinh.mdb, and a row changed through an editable table.</summary>
    <Fact>
    Sub G8Data_ListsTinhAndChangesARow()
        ' App runs data/build.sh into a new temporary folder on each call, so every test edits its
        ' own copy of Tinh.mdb and the drops later on reach no other test.
        Dim File As String = JetFiles.App() & "\Templates\Tinh.mdb"
        ' The list is compared as a sequence, so the tables must come back in exactly this order.
        Assert.Equal({"Links", "MucLuong", "Tinh", "TyLePhuCap"}, cDataProcess.ListTablesInAccessFile(File))
        Dim Adapter As OleDbDataAdapter = Nothing, Cn As OleDbConnection = Nothing
        ' Adapter and Cn come back ByRef, with the adapter keyed on ID, so its Update below can
        ' write the changed row back.
        Dim Tinh As DataTable = cDataProcess.CreateEditableTable("Tinh", File, Adapter, Cn, "ID", "Where ThuMuc = 'danang'")
        Tinh.Rows(0)("LuongVung") = 5000000.0
        ' Update returns the count of rows written, here the single changed row.
        Assert.Equal(1, Adapter.Update(Tinh))
        cDataProcess.CloseConnection(Cn)
        ' Given a path, CreateMoveAbleTable opens its own connection, so this rereads the file
        ' itself. The row picked by ThuMuc = 'danang' is the one with ID 2.
        Assert.Equal(5000000.0, cDataProcess.CreateMoveAbleTable(File, "Select LuongVung From Tinh Where ID = 2").Rows(0)(0))
    End Sub

    ''' <summary>The example's job: TCVN3 and VNI round trips and the text without diacritics.</summary>
    <Fact>
    Sub DoiMa_ConvertsBothWays()
        Dim Text As String = "Đường Hồ Chí Minh, cửa hàng ngữ văn, bước"
        Dim TCVN3 As String = cUtilities.DoiUniCodeSangTCVN3(Text), VNI As String = cUtilities.DoiUnicodeSangVNI(Text)
        Assert.NotEqual(Text, TCVN3)
        Assert.Equal(Text, cUtilities.DoiTCVN3SangUniCode(TCVN3))
        Assert.NotEqual(Text, VNI)
        Assert.Equal(Text, cUtilities.DoiVNISangUnicode(VNI))
        ' Each letter loses its marks and Đ becomes D, so Đường gives Duong.
        Assert.Equal("Duong Ho Chi Minh, cua hang ngu van, buoc", cUtilities.DoiUnicodeSangKhongDau(Text))
    End Sub

    ''' <summary>A missing file: no connection, 9999, Nothing for the table and the table list, no table found.</summary>
    <Fact>
    Sub MissingFile_GivesNothingOr9999()
        ' NewFolder makes an empty folder, so this path names a file that does not exist.
        Dim Missing As String = JetFiles.NewFolder() & "\Tinh.mdb"
        Dim Cn As OleDbConnection = Nothing, Reader As OleDbDataReader = Nothing
        ' On failure Cn is left as Nothing, with no exception raised.
        cDataProcess.CreateConnection(Cn, Missing)
        Assert.Null(Cn)
        Assert.Equal(9999, cDataProcess.CreateReadOnlyTable(Missing, Reader, Cn, "Select * From Tinh"))
        Assert.Null(Reader)
        Assert.Null(cDataProcess.CreateMoveAbleTable(Missing, "Select * From Tinh"))
        Assert.Null(cDataProcess.ListTablesInAccessFile(Missing))
        Assert.False(cDataProcess.CheckExistATableInAccessFile(Missing, "Tinh"))
    End Sub

    ''' <summary>A reader and a table on one connection, the fields of a table, the table and field checks, Drop Table.</summary>
    <Fact>
    Sub Readers_Fields_Checks_AndDropTable()
        Dim File As String = JetFiles.App() & "\Templates\Tinh.mdb"
        Dim Cn As OleDbConnection = Nothing, Reader As OleDbDataReader = Nothing
        ' 0 is the success code, unlike 9999 for the missing file. Top 1 with STT descending gives
        ' the last row by STT. Cn is filled here and reused below.
        Assert.Equal(0, cDataProcess.CreateReadOnlyTable(File, Reader, Cn, "Select Top 1 Ten_Tinh From Tinh Order By STT Desc"))
        Assert.True(Reader.Read())
        Assert.Equal("Hồ Chí Minh", Reader("Ten_Tinh"))
        Assert.False(Reader.Read())
        ' CloseTable also sets the caller's Reader to Nothing through its ByRef argument.
        cDataProcess.CloseTable(Reader)
        Assert.Null(Reader)
        ' The connection the reader left open serves further queries; three rows have a nonzero
        ' TyLe.
        Assert.Equal(3, cDataProcess.CreateMoveAbleTable(Cn, "Select TyLe/100 As TyLe1 From TyLePhuCap Where TyLe <> 0").Rows.Count)
        Dim Fields As cOleDbField() = cDataProcess.ListFieldsInTable("Tinh", Cn)
        Assert.Equal(25, Fields.Length)
        Assert.Equal({OleDbType.Integer, OleDbType.WChar, OleDbType.Boolean, OleDbType.Double},
                     {Fields(0).OleDbType, Fields(2).OleDbType, Fields(17).OleDbType, Fields(19).OleDbType})
        ' Field 2 is the WChar column, so its size counts characters.
        Assert.Equal(50, Fields(2).Size)
        Assert.Equal("sPath", cDataProcess.ListBaseFieldsInTable("Tinh", File)(16).Name)
        ' Table and field names match regardless of case, as TINH and luongvung show.
        Assert.True(cDataProcess.CheckExistATableInAccessFile(Cn, "TINH"))
        Assert.True(cDataProcess.CheckExistFieldInTable(File, "Tinh", "luongvung"))
        Assert.False(cDataProcess.CheckExistFieldInTable(Cn, "Tinh", "Huyen"))
        cDataProcess.DeleteTableInAccessFile(Cn, "MucLuong")
        cDataProcess.CloseConnection(Cn)
        ' The path form opens its own connection after Cn is closed. With MucLuong and TyLePhuCap
        ' dropped, two tables remain.
        cDataProcess.DeleteTableInAccessFile(File, "TyLePhuCap")
        Assert.Equal({"Links", "Tinh"}, cDataProcess.ListTablesInAccessFile(File))
    End Sub

    ''' <summary>The four CreateEditableTable forms: rows added, changed and deleted reach the file through Update.</summary>
    <Fact>
    Sub EditableTables_AddChangeAndDeleteRows()
        Dim File As String = JetFiles.App() & "\Templates\Tinh.mdb"
        Dim Adapter As OleDbDataAdapter = Nothing, Cn As OleDbConnection = Nothing
        cDataProcess.CreateConnection(Cn, File)
        ' The three named columns found here are passed to two of the four CreateEditableTable
        ' forms below.
        Dim Fields As cOleDbField() = cDataProcess.FindOleDbFields(Cn, "TyLePhuCap", {"AutoID", "TenPhuCap", "TyLe"})
        ' Only one row has a TyLe above 15.
        Dim T As DataTable = cDataProcess.CreateEditableTable("TyLePhuCap", File, Fields, Adapter, Cn, "AutoID", "Where TyLe > 15")
        Assert.Equal(1, T.Rows.Count)
        ' Values follow the order of Fields, so 4 is the AutoID, and the final check shows the
        ' file keeps it as given.
        T.Rows.Add(4, "Phụ cấp độc hại", 5.0)
        Adapter.Update(T)
        T = cDataProcess.CreateEditableTable("Select AutoID, TenPhuCap, TyLe From TyLePhuCap Where AutoID = 4", "TyLePhuCap", File, Fields, Adapter, Cn, "AutoID")
        T.Rows(0)("TyLe") = 7.5
        Adapter.Update(T)
        T = cDataProcess.CreateEditableTable("TyLePhuCap", File, Adapter, Cn, "AutoID", "Where AutoID = 1")
        ' Delete only marks the row, and the Update that follows removes AutoID 1 from the file.
        T.Rows(0).Delete()
        Adapter.Update(T)
        ' Select * brings every column in the table's own order, so the seven values below are
        ' positional.
        T = cDataProcess.CreateEditableTable("Select * From TyLePhuCap", "TyLePhuCap", File, Adapter, Cn, "AutoID")
        ' The final check shows the last value, 9, landing in AutoID and 20.0 landing in TyLe.
        T.Rows.Add(5, "DaNang", "Phụ cấp thu hút", 20.0, "V", 1, 9)
        Adapter.Update(T)
        ' After the four updates, row 1 is gone, rows 2 and 3 are untouched, row 4 holds 7.5 and
        ' row 9 is new.
        Assert.Equal({"2:10", "3:10", "4:7.5", "9:20"}, cDataProcess.CreateMoveAbleTable(Cn, "Select AutoID, TyLe From TyLePhuCap Order By AutoID").
                     Rows.Cast(Of DataRow).Select(Function(R) R(0) & ":" & R(1)))
        cDataProcess.CloseConnection(Cn)
    End Sub

    ''' <summary>The decimal comma, the number and percent cells' text, and rows grown to their wrapped text.</summary>
    <Fact>
    Sub NumbersCellTypesAndRowHeights()
        ' A space groups thousands and the comma is the decimal mark; text that cannot be read
        ' gives 0.
        Assert.Equal(1234.5, cUtilities.CDblK("1 234,5"))
        Assert.Equal(0.0, cUtilities.CDblK("abc"))
        Dim Sheet As New SheetView With {.RowCount = 3, .ColumnCount = 2}
        ' Two decimals, a comma for decimals and a dot for thousands: 1234567.891 shows as
        ' 1.234.567,89.
        Sheet.Cells(0, 0).CellType = cUtilities.TaoNumberCellType(2, ",", ".")
        Sheet.Cells(0, 0).Value = 1234567.891
        ' One decimal: 0.125 shows as 12,5%.
        Sheet.Cells(1, 0).CellType = cUtilities.TaoPercentCellType(1, ",", ".", False)
        Sheet.Cells(1, 0).Value = 0.125
        Assert.Equal({"1.234.567,89", "12,5%"}, {Sheet.Cells(0, 0).Text, Sheet.Cells(1, 0).Text})
        ' A column 40 wide forces the text in row 2 to wrap over several lines.
        Sheet.Columns(1).Width = 40
        Sheet.Cells(2, 1).CellType = New CellType.TextCellType With {.WordWrap = True}
        Sheet.Cells(2, 1).Text = "Phụ cấp không ổn định sản xuất"
        cUtilities.TuDongGianDong(Sheet, 1, 2)
        ' The row ends 2 above its preferred height, so it is taller than the untouched row 0.
        Assert.Equal(Sheet.Rows(2).GetPreferredHeight() + 2, Sheet.Rows(2).Height)
        Assert.True(Sheet.Rows(2).Height > Sheet.Rows(0).Height)
    End Sub
End Class
