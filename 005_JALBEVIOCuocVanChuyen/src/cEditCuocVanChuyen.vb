' Shows one transport-rate table for a chosen province in a FarPoint grid, lets the user add,
' change and delete its rows, and can create or drop whole rate tables. On load, LoadDataComboTinh
' fills the province combo from the templates database. Changing the province runs
' LoadBieuCuocByTinh, which points the shared connection oDpCvc at that province's rate file and
' lists its tables. Picking a table runs LoadSheet, which binds the grid and takes a snapshot of
' the active row into Value. In-grid edits and the buttons then build SQL against the table named
' in TenBieuCuoc. Table names are checked by TenBangHopLe and numbers are rewritten by SoSql
' before they go into the SQL. The path properties must be set before the form loads, because
' loading reads them at once.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.CellType
Imports System.Windows.Forms
Imports System.Globalization

Public Class cEditCuocVanChuyen
    ''' <summary>
    ''' One grid row (vehicle, distance, road type, rate). It serves as the type of the Value
    ''' snapshot, which holds the key of the row before an in-grid edit.
    ''' </summary>
    Public Structure SheetRow
        Dim PTVC As String
        Dim CuLy As Double
        Dim LoaiDuong As String
        Dim GiaCuoc As Double
    End Structure
    ''' <summary>
    ''' Name of the province that LoadDataComboTinh selects by display text. TenBcHienTai names the
    ''' table that LoadBieuCuocByTinh preselects, compared case-insensitively; when no table
    ''' matches, the first table is selected.
    ''' </summary>
    Public TinhHienTai As String = String.Empty
    Public TenBcHienTai As String = String.Empty
    ''' <summary>
    ''' Connection to the current province's rate file. LoadBieuCuocByTinh reconnects it, and every
    ''' read or write of the displayed table goes through it.
    ''' </summary>
    Private WithEvents oDpCvc As cDataProvider
    ''' <summary>
    ''' TenBieuCuoc is the table shown in the grid, taken from CbBieuCuoc's text. TenThuMuc is the
    ''' province's folder under _DDDenDonGiaCacTinh. TenTinh is the province's display name.
    ''' </summary>
    Private TenBieuCuoc As String = String.Empty, TenThuMuc As String = String.Empty, TenTinh As String = String.Empty
    ''' <summary>
    ''' PanelTextHeight keeps the panel's full height, so btDongMo can restore it after collapsing
    ''' the panel. Value is the snapshot of the active row, written by SetValue.
    ''' </summary>
    Private PanelTextHeight As Integer = 0, Value As SheetRow
    ''' <summary>
    ''' Gradient used to paint headers; GaGCelltypeActive marks the header cells of the active cell.
    ''' </summary>
    Private GaGCelltype As cGradientGeneralCellType
    Private GaGCelltypeActive As cGradientGeneralCellType
    ''' <summary>
    ''' Thousands and decimal separators for the grid's number cells. The defaults ("." and ",")
    ''' display 1234.5 as 1.234,5. Parsing in SoSql does not use these; it follows the current
    ''' culture.
    ''' </summary>
    Private _Separator As String = "."
    Private _DecimalSeparator As String = ","
    Private _DecimalPlacesCuLyCuocVC As Integer = 1
    Private _DecimalPlacesGiaCuocVC As Integer = 3
    Private _DecimalPlacesCuocDB As Integer = 3
    ''' <summary>
    ''' Path of the templates database that holds the [Tinh] table. _DDDenDonGiaCacTinh is the root
    ''' folder, with one subfolder per province.
    ''' </summary>
    Private _FileDBTemblates As String = String.Empty
    Private _DDDenDonGiaCacTinh As String = String.Empty
    ''' <summary>
    ''' LoadBieuCuocByTinh, LoadSheet, ThemBieuCuocMoi and ThemThamChieu use this name.
    ''' LoadDataComboTinh builds its path with a literal file name.
    ''' </summary>
    Private _TenFileCuocvc As String = "Cuocvc.mdb"

    ''' <summary>
    ''' Read on form load by LoadDataComboTinh. If the file cannot be opened, the province combo
    ''' stays empty and nothing else loads.
    ''' </summary>
    Public Property FileDBTemblates() As String
        Get
            Return _FileDBTemblates
        End Get
        Set(ByVal Value As String)
            _FileDBTemblates = Value
        End Set
    End Property
    ''' <summary>
    ''' Root folder for the province folders. Each rate file path is built as root, then folder,
    ''' then file name.
    ''' </summary>
    Public Property DDDenDonGiaCacTinh() As String
        Get
            Return _DDDenDonGiaCacTinh
        End Get
        Set(ByVal Value As String)
            _DDDenDonGiaCacTinh = Value
        End Set
    End Property
    Public Property TenFileCuocvc() As String
        Get
            Return _TenFileCuocvc
        End Get
        Set(ByVal Value As String)
            _TenFileCuocvc = Value
        End Set
    End Property

    ''' <summary>
    ''' Used by StyleFp and passed on to cEditCuocDacBiet. It affects display only.
    ''' </summary>
    Public Property Separator() As String
        Get
            Return _Separator
        End Get
        Set(ByVal Value As String)
            _Separator = Value
        End Set
    End Property
    Public Property DecimalSeparator() As String
        Get
            Return _DecimalSeparator
        End Get
        Set(ByVal Value As String)
            _DecimalSeparator = Value
        End Set
    End Property
    ''' <summary>
    ''' Decimals shown in the distance column. Stored values are not rounded to this.
    ''' </summary>
    Public Property DecimalPlacesCuLyCuocVC() As Integer
        Get
            Return _DecimalPlacesCuLyCuocVC
        End Get
        Set(ByVal Value As Integer)
            _DecimalPlacesCuLyCuocVC = Value
        End Set
    End Property
    Public Property DecimalPlacesGiaCuocVC() As Integer
        Get
            Return _DecimalPlacesGiaCuocVC
        End Get
        Set(ByVal Value As Integer)
            _DecimalPlacesGiaCuocVC = Value
        End Set
    End Property
    ''' <summary>
    ''' Not used by this form's grid. It is only passed on to the special-rate form.
    ''' </summary>
    Public Property DecimalPlacesCuocDB() As Integer
        Get
            Return _DecimalPlacesCuocDB
        End Get
        Set(ByVal Value As Integer)
            _DecimalPlacesCuocDB = Value
        End Set
    End Property

    ''' <summary>
    ''' The panel height must be saved before btDongMo can shrink the panel. LoadDataComboTinh then
    ''' starts the chain: province, table list, grid.
    ''' </summary>
    Private Sub QuanLyCuocVanChuyen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PanelTextHeight = PanelText.Height

        LoadDataComboTinh()

    End Sub

    ''' <summary>
    ''' Delete goes through BtXoa_Click, so it asks for the same confirmation as the button. F11
    ''' toggles the panel.
    ''' </summary>
    Private Sub CuocVanChuyen_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Delete Then
            BtXoa_Click(Nothing, Nothing)
        End If
        If e.KeyCode = Keys.F11 Then
            btDongMo_Click(Nothing, Nothing)
        End If
    End Sub

#Region "Cac ham phuc vu lay Data va set Data cho ComboBox"
    ''' <summary>
    ''' Lists the distinct provinces from [Tinh] and keeps only those whose folder contains the rate
    ''' file. The combo is unbound first, so a failed connection or query leaves it empty rather
    ''' than showing an old list.
    ''' </summary>
    Private Sub LoadDataComboTinh()
        Dim ds As New DataSet, str As String = "SELECT DISTINCT Ten_Tinh,ThuMuc FROM [Tinh] ORDER BY Ten_Tinh", oDp As New cDataProvider()
        Cbtinh.DropDownStyle = ComboBoxStyle.DropDownList
        Cbtinh.DataSource = Nothing

        If oDp.Connect(_FileDBTemblates) = False Then Exit Sub
        If oDp.OpenDataset(ds, str) = True Then
            ' Delete only marks each row, so the row indexes stay valid inside the loop.
            ' AcceptChanges then removes the marked rows before the table is bound.
            For i As Short = 0 To ds.Tables(0).Rows.Count - 1
                If IO.File.Exists(_DDDenDonGiaCacTinh & "/" & ds.Tables(0).Rows(i).Item(1).ToString & "/Cuocvc.mdb") = False Then
                    ds.Tables(0).Rows(i).Delete()
                End If
            Next
            ds.Tables(0).AcceptChanges()
            Cbtinh.DataSource = ds.Tables(0)
            Cbtinh.DisplayMember = "Ten_Tinh"
            Cbtinh.ValueMember = "ThuMuc"
            ' Selects the remembered province by its display text. The handler is then called
            ' directly, so the table list loads whether or not the binding raised the event.
            Cbtinh.Text = TinhHienTai
            Cbtinh_SelectedIndexChanged(Nothing, Nothing)
        End If
        ds.Dispose()
        ds = Nothing
        ' This connection is local and used only for the province list. It is closed here, unlike
        ' oDpCvc, which stays open for later edits.
        If oDp.isOpen = True Then oDp.CloseConnect()
        oDp = Nothing
    End Sub
    ''' <summary>
    ''' The Try blocks ignore a SelectedValue or Text that cannot be read as a string, for example
    ''' during binding. The previous folder or name is then kept, and LoadBieuCuocByTinh runs
    ''' anyway.
    ''' </summary>
    Private Sub Cbtinh_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbtinh.SelectedIndexChanged
        Try
            TenThuMuc = Cbtinh.SelectedValue
        Catch
        End Try
        Try
            TenTinh = Cbtinh.Text
        Catch
        End Try

        LoadBieuCuocByTinh()
    End Sub

    ''' <summary>
    ''' Builds the table list from one of two sources. If a ThamChieu table exists, the list comes
    ''' from its Loai = 1 rows through DocThamChieu. Otherwise it holds every table whose name ends
    ''' in _CVC, in any letter case. The list is then shown and one entry selected.
    ''' </summary>
    Private Sub LoadBieuCuocByTinh()
        ' Nothing is selected yet (empty folder), or the province list is empty.
        If TenThuMuc = String.Empty Then Exit Sub
        If Cbtinh.Items.Count <= 0 Then Exit Sub
        CbBieuCuoc.Items.Clear()


        Dim DdCvxTiNhHienThoi As String = _DDDenDonGiaCacTinh & "\" & TenThuMuc & "\" & _TenFileCuocvc
        If oDpCvc.Connect(DdCvxTiNhHienThoi) = True Then

            Dim dt As New DataTable()
            Dim CoBangThamChieu As Boolean = False
            oDpCvc.GetAllTableName(dt)

            Dim tt As Short
            ' TongBang is the last index and is -1 when the file has no tables; TenBang(-1)
            ' declares an empty array.
            Dim TongBang As Short = dt.Rows.Count - 1
            Dim TenBang(TongBang) As String
            Dim TenBangKhac() As String
            Dim BieuCuocDangSD As String
            For tt = 0 To TongBang
                TenBang(tt) = dt.Rows(tt).Item("Table_Name").ToString()
                ' DocThamChieu overwrites TenBang and TongBang by reference. The scan stops
                ' because the list no longer comes from the schema.
                If TenBang(tt).ToUpper = "THAMCHIEU" Then
                    CoBangThamChieu = True
                    DocThamChieu(TenBang, TongBang)
                    Exit For
                End If
            Next

            Dim STTBcvctinh As Short
            ' Example: tables A_CVC, A_DB and b_cvc give TenBangKhac = {A_CVC, b_cvc} and TongBang
            ' = 1. If none match, TenBangKhac stays Nothing and TongBang becomes -1, so the add
            ' loop below does not run.
            If CoBangThamChieu = False Then
                STTBcvctinh = 0
                For tt = 0 To TongBang
                    If TenBang(tt).ToUpper.EndsWith("_CVC") Then
                        ReDim Preserve TenBangKhac(STTBcvctinh)
                        TenBangKhac(STTBcvctinh) = TenBang(tt)
                        STTBcvctinh += 1
                    End If
                Next
                TenBang = TenBangKhac
                TongBang = STTBcvctinh - 1
            End If
            Dim iii As Integer
            For tt = 0 To TongBang
                iii = CbBieuCuoc.Items.Add(TenBang(tt))
            Next
            ' The list was just cleared, so setting SelectedIndex changes the selection and fires
            ' CbBieuCuoc_SelectedIndexChanged, which loads the grid. An unmatched TenBcHienTai
            ' falls back to index 0.
            If TongBang > -1 Then
                BieuCuocDangSD = TenBcHienTai.ToUpper()
                STTBcvctinh = 0
                For tt = 0 To TongBang
                    If BieuCuocDangSD = TenBang(tt).ToUpper() Then
                        STTBcvctinh = tt
                        Exit For
                    End If
                Next
                CbBieuCuoc.SelectedIndex = STTBcvctinh
            Else
                ' With no tables, LoadSheet still clears the grid and text boxes before its
                ' empty-list guard returns.
                LoadSheet(FpSpread1_Sheet1)
            End If
            TenBang = Nothing
            TenBangKhac = Nothing
            BieuCuocDangSD = Nothing
            dt.Dispose()
            dt = Nothing
        End If
        DdCvxTiNhHienThoi = Nothing
    End Sub
#End Region


#Region "Doc danh sach bieu cuoc tu bang ThamChieu"
    ''' <summary>
    ''' Reads the Loai = 1 table names with the highest STT first. ThemThamChieu gives each new
    ''' entry the highest STT, so the newest table comes first. Names are trimmed. With no rows,
    ''' TenBang becomes Nothing and TongBang -1. It uses oDpCvc, which must already be connected.
    ''' </summary>
    Private Sub DocThamChieu(ByRef TenBang() As String, ByRef TongBang As Short)
        Dim ds As DataSet, SqlStr As String = "Select TenBangCuocVC From ThamChieu Where Loai = 1 Order By STT DESC", bOK As Boolean
        bOK = oDpCvc.OpenDataset(ds, SqlStr)

        Dim dTaBle As DataTable = ds.Tables(0)
        Dim MyRow As DataRow, i As Short
        TongBang = dTaBle.Rows.Count - 1
        If TongBang > -1 Then
            ReDim TenBang(TongBang)
            For i = 0 To TongBang
                MyRow = dTaBle.Rows(i)
                TenBang(i) = MyRow.Item("TenBangCuocVC").ToString().Trim()
            Next
        Else
            TenBang = Nothing
        End If

        SqlStr = Nothing : MyRow = Nothing : dTaBle = Nothing : ds = Nothing
    End Sub
#End Region

    ''' <summary>
    ''' The text of the selected item becomes the active table, then the grid reloads from it.
    ''' </summary>
    Private Sub CbBieuCuoc_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CbBieuCuoc.SelectedIndexChanged
        TenBieuCuoc = CbBieuCuoc.Text.ToString
        Dim bOK As Boolean = LoadSheet(FpSpread1_Sheet1)
    End Sub

    ''' <summary>
    ''' Sets header sizes and captions, paints the headers, and sets the number formats of columns 1
    ''' (distance) and 3 (rate). It runs after each bind in LoadSheet and in the two searches, so
    ''' the layout is applied again on top of the freshly bound columns.
    ''' </summary>
    Private Sub StyleFp()
        Dim FP As SheetView = FpSpread1_Sheet1
        With FP
            .ColumnHeader.Rows(0).Height = 25
            .Columns(0).Width = 80
            .ColumnHeader.Cells(0, 0).Text = "Phương tiện"

            .ColumnHeader.Columns(1).Width = 80
            .ColumnHeader.Cells(0, 1).Text = "Cự ly"

            .ColumnHeader.Columns(2).Width = 100
            .ColumnHeader.Cells(0, 2).Text = "Loại đường"

            .ColumnHeader.Columns(3).Width = 100
            .ColumnHeader.Cells(0, 3).Text = "Giá cước"

            .ColumnCount = 15
            ' The whole header area is painted with the normal gradient first; the active cell's
            ' headers are then repainted. The reverse order would wipe out the highlight.
            cStyle.PaintRoweaderColumnHeader(FpSpread1_Sheet1, 0, 0, FpSpread1_Sheet1.RowCount - 1, FpSpread1_Sheet1.ColumnCount - 1, GaGCelltype)
            cStyle.PaintRoweaderColumnHeader(FpSpread1_Sheet1, .ActiveRowIndex, .ActiveColumnIndex, .ActiveRowIndex, .ActiveColumnIndex, GaGCelltypeActive)

            .SheetCornerStyle.CellType = GaGCelltype

            'Cot cu ly
            Dim Cmy As New NumberCellType
            ' Distances show up to _DecimalPlacesCuLyCuocVC decimals (default 1) with the
            ' configured separators.
            Cmy.FixedPoint = False
            Cmy.DecimalPlaces = _DecimalPlacesCuLyCuocVC
            Cmy.DecimalSeparator = _DecimalSeparator
            Cmy.Separator = _Separator
            Cmy.ShowSeparator = True
            FpSpread1_Sheet1.Columns(1).CellType = Cmy
            Cmy.Dispose()
            'Cot gia cuoc
            Dim ctGiaCuoc As New NumberCellType
            ' Rates show up to _DecimalPlacesGiaCuocVC decimals (default 3).
            ctGiaCuoc.FixedPoint = False
            ctGiaCuoc.DecimalPlaces = _DecimalPlacesGiaCuocVC
            ctGiaCuoc.DecimalSeparator = _DecimalSeparator
            ctGiaCuoc.Separator = _Separator
            ctGiaCuoc.ShowSeparator = True
            FpSpread1_Sheet1.Columns(3).CellType = ctGiaCuoc
            ctGiaCuoc.Dispose()


        End With
    End Sub

#Region "Load Du lieu vao Fp"
    ''' <summary>
    ''' Binds the whole table, sorted by PTVC, LoaiDuong and CuLy, and pads the grid with blank
    ''' rows. Fewer than 30 rows are padded to 30; otherwise 10 blank rows are added. Example: 12
    ''' rows give 30 grid rows, 45 rows give 55. Every cell is then locked, and only columns 0–3 of
    ''' the real rows are unlocked. Blank rows can therefore be filled only through the text boxes
    ''' and BtThem.
    ''' </summary>
    Private Function LoadSheet(ByRef sheet As SheetView) As Boolean
        ' Emptied first: with no table, or one that cannot be read, the grid shows no rows of the
        ' table viewed before.
        sheet.DataSource = Nothing : sheet.RowCount = 30 : LamRongTextBox()
        If CbBieuCuoc.Items.Count <= 0 Then Return False
        Dim s As Integer = 0
        Dim ds As New DataSet()
        Dim mDbBieuCuoc As String = _DDDenDonGiaCacTinh & "\" & TenThuMuc & "\" & _TenFileCuocvc
        Dim sql As String = String.Empty
        sql = "SELECT  *  FROM [" & TenBieuCuoc & "] ORDER BY PTVC,LoaiDuong,Culy"
        ' TenBangHopLe rejects names containing ']', which would close the bracketed name early.
        ' If the check or the query fails, the grid stays cleared.
        If TenBangHopLe(TenBieuCuoc) AndAlso oDpCvc.OpenDataset(ds, sql) = True Then
            sheet.DataSource = ds.Tables(0)
            If sheet.RowCount <= 0 Then
                sheet.RowCount = 30 : LamRongTextBox()
            Else
                ' s keeps the count of real rows before padding. It bounds the unlocked range
                ' below and stays 0 when nothing loaded.
                s = sheet.RowCount
                If sheet.RowCount < 30 Then
                    sheet.RowCount = 30
                Else
                    sheet.RowCount = s + 10
                End If
                NapDuLieuVaoTextBox()
            End If
            StyleFp() : LoadSheet = True
        End If
        LoadSheet = False
        sheet.Cells(0, 0, sheet.RowCount - 1, sheet.ColumnCount - 1).Locked = True
        If s > 0 Then
            sheet.Cells(0, 0, s - 1, 3).Locked = False
        End If

        ' Snapshot of the active row's key before any in-grid edit. FpSpread1_Change uses it to
        ' find the database row and to restore a rejected value.
        SetValue(sheet.Cells(sheet.ActiveRowIndex, 0).Value, sheet.Cells(sheet.ActiveRowIndex, 1).Value, sheet.Cells(sheet.ActiveRowIndex, 2).Value, sheet.Cells(sheet.ActiveRowIndex, 3).Value)
    End Function

    Private Sub FpSpread1_CellClick(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles FpSpread1.CellClick
    End Sub
    ''' <summary>
    ''' The grid already shows the new value when this fires. The UPDATE is keyed on the snapshot
    ''' (old PTVC, CuLy, LoaiDuong) and runs with validation on. If it is rejected, only the edited
    ''' column is put back from the snapshot. On success the grid is not reloaded; the snapshot is
    ''' refreshed when the cell is left.
    ''' </summary>
    Private Sub FpSpread1_Change(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.ChangeEventArgs) Handles FpSpread1.Change
        With FpSpread1_Sheet1
            If CapNhatTaiBieuCuocHienHanh(Value.PTVC, Value.CuLy, Value.LoaiDuong, .Cells(e.Row, 0).Text, .Cells(e.Row, 1).Value, .Cells(e.Row, 2).Text, .Cells(e.Row, 3).Value, True) = True Then
            Else
                Select Case e.Column
                    Case 0
                        .Cells(e.Row, 0).Value = Value.PTVC
                    Case 1
                        .Cells(e.Row, 1).Value = Value.CuLy
                    Case 2
                        .Cells(e.Row, 2).Value = Value.LoaiDuong
                    Case 3
                        .Cells(e.Row, 3).Value = Value.GiaCuoc
                End Select
            End If
        End With
    End Sub

    ''' <summary>
    ''' Moving to another cell refreshes the text boxes, moves the header highlight and retakes the
    ''' snapshot. A second edit in the same row is then keyed on the values just saved.
    ''' </summary>
    Private Sub FpSpread1_LeaveCell(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles FpSpread1.LeaveCell
        NapDuLieuVaoTextBox(e.NewRow)
        cStyle.PaintRoweaderColumnHeader(FpSpread1_Sheet1, e.Row, e.Column, e.Row, e.Column, GaGCelltype)
        cStyle.PaintRoweaderColumnHeader(FpSpread1_Sheet1, e.NewRow, e.NewColumn, e.NewRow, e.NewColumn, GaGCelltypeActive)
        Dim FP As SheetView = FpSpread1_Sheet1
        SetValue(FP.Cells(e.NewRow, 0).Value, FP.Cells(e.NewRow, 1).Value, FP.Cells(e.NewRow, 2).Value, FP.Cells(e.NewRow, 3).Value)
    End Sub
#End Region

#Region "Cac su kien lien quan den bieu cuoc dang su dung"
    Private Sub LamRongTextBox()
        TxtPTVC.Text = "" : TxtCuLy.Text = "" : TxtLoaiDuong.Text = "" : TxtCuoc.Text = ""
    End Sub
    ''' <summary>
    ''' A rowindex of -1 means the active row. DBNull cells show as empty text. Normal completion
    ''' also falls through to L0, where Err.Number is 0, so no message appears.
    ''' </summary>
    Private Sub NapDuLieuVaoTextBox(Optional ByVal rowindex As Integer = -1)
        On Error GoTo L0
        With FpSpread1_Sheet1
            If rowindex = -1 Then
                TxtPTVC.Text = IIf(IsDBNull(.Cells(.ActiveRowIndex, 0).Value) = True, "", .Cells(.ActiveRowIndex, 0).Value)
                TxtCuLy.Text = IIf(IsDBNull(.Cells(.ActiveRowIndex, 1).Value) = True, "", .Cells(.ActiveRowIndex, 1).Value)
                TxtLoaiDuong.Text = IIf(IsDBNull(.Cells(.ActiveRowIndex, 2).Value) = True, "", .Cells(.ActiveRowIndex, 2).Value)
                TxtCuoc.Text = IIf(IsDBNull(.Cells(.ActiveRowIndex, 3).Value) = True, "", .Cells(.ActiveRowIndex, 3).Value)
            Else
                TxtPTVC.Text = IIf(IsDBNull(.Cells(rowindex, 0).Value) = True, "", .Cells(rowindex, 0).Value)
                TxtCuLy.Text = IIf(IsDBNull(.Cells(rowindex, 1).Value) = True, "", .Cells(rowindex, 1).Value)
                TxtLoaiDuong.Text = IIf(IsDBNull(.Cells(rowindex, 2).Value) = True, "", .Cells(rowindex, 2).Value)
                TxtCuoc.Text = IIf(IsDBNull(.Cells(rowindex, 3).Value) = True, "", .Cells(rowindex, 3).Value)
            End If
        End With
L0:
        If Err.Number <> 0 Then MessageBox.Show(Err.Description, "Đã có lỗi sẩy ra", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    ''' <summary>
    ''' Enter runs the name search and clears the distance box, so the two filters are never shown
    ''' as if combined.
    ''' </summary>
    Private Sub TextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        If e.KeyCode = Keys.Enter Then
            TimKiemTheoTen(TextBox1.Text)
            TextBox2.Text = ""
        End If
    End Sub
    Private Sub TextBox2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox2.KeyDown
        If e.KeyCode = Keys.Enter Then
            TimKiemCuLy(TextBox2.Text)
            TextBox1.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Reloads after a successful insert, so the new row shows in its sorted place with the padding
    ''' and locks redone.
    ''' </summary>
    Private Sub BtThem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtThem.Click
        If ThemVaoBieuCuocHienHanh() = True Then
            Call LoadSheet(FpSpread1_Sheet1)
        End If
    End Sub

    ''' <summary>
    ''' The old key comes from the active grid row and the new values from the text boxes.
    ''' Validation therefore uses the text-box path (kiemtradulieu left False).
    ''' </summary>
    Private Sub BtSua_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtSua.Click
        Dim bOk As Boolean = CapNhatTaiBieuCuocHienHanh(FpSpread1_Sheet1.Cells(FpSpread1_Sheet1.ActiveRowIndex, 0).Value, FpSpread1_Sheet1.Cells(FpSpread1_Sheet1.ActiveRowIndex, 1).Value, FpSpread1_Sheet1.Cells(FpSpread1_Sheet1.ActiveRowIndex, 2).Text, TxtPTVC.Text, TxtCuLy.Text, TxtLoaiDuong.Text, TxtCuoc.Text)
        If bOk Then
            Call LoadSheet(FpSpread1_Sheet1)
        End If
    End Sub

    Private Sub BtXoa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtXoa.Click
        If MessageBox.Show("Có chắc chắc muốn xóa không ?", "Thông báo !", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
        If XoaTaiBieuCuocHienHanh() = True Then
            Call LoadSheet(FpSpread1_Sheet1)
        End If
    End Sub

    Private Sub BtThoat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens the dialog for creating a new rate table.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ThemBieuCuocMoi()
    End Sub
    Private Sub LinkXoaBieuCuoc_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkXoaBieuCuoc.LinkClicked
        If XoaBieuCuocHienHanh() = True Then
            Cbtinh_SelectedIndexChanged(Nothing, Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Opens the special-rate form for the companion table. Its name is built by dropping the last
    ''' 4 characters (the "_CVC" suffix) and adding "_DB"; for example, HN_CVC gives HN_DB. A name
    ''' of 4 characters or fewer passes an empty name. The paths, formats and gradients are handed
    ''' over so the dialog matches this form.
    ''' </summary>
    Private Sub LinkCuocDacBiet_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkCuocDacBiet.LinkClicked
        Dim ChuyenBieuCuocDacBiet As New cEditCuocDacBiet, TenBcDb As String = String.Empty
        'Kiem tra xem Bc hien hanh da co Bc ko ?
        If TenBieuCuoc.Length > 4 Then
            TenBcDb = Strings.Left(TenBieuCuoc, Len(TenBieuCuoc) - 4) & "_DB"
        End If

        ChuyenBieuCuocDacBiet.TenFileCuocvc = _TenFileCuocvc
        ChuyenBieuCuocDacBiet.DDDenDonGiaCacTinh = _DDDenDonGiaCacTinh
        ChuyenBieuCuocDacBiet.FileDBTemblates = _FileDBTemblates

        ChuyenBieuCuocDacBiet.TenThuMuc = TenThuMuc
        ChuyenBieuCuocDacBiet.TenBieuCuoc = TenBcDb
        ChuyenBieuCuocDacBiet.Separator = _Separator
        ChuyenBieuCuocDacBiet.DecimalSeparator = _DecimalSeparator
        ChuyenBieuCuocDacBiet.DecimalPlacesCuocDB = _DecimalPlacesCuocDB
        ChuyenBieuCuocDacBiet.GaGCelltype = GaGCelltype
        ChuyenBieuCuocDacBiet.GaGCelltypeActive = GaGCelltypeActive
        ChuyenBieuCuocDacBiet.ShowDialog()
    End Sub
    ''' <summary>
    ''' Clears any search filter by reloading the full table and emptying both search boxes.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Call LoadSheet(FpSpread1_Sheet1)
        TextBox1.Text = String.Empty
        TextBox2.Text = String.Empty
    End Sub

    ''' <summary>
    ''' A height above 30 counts as expanded and collapses the panel to 30 pixels. Otherwise the
    ''' height saved on load is restored.
    ''' </summary>
    Private Sub btDongMo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDongMo.Click
        Dim i As Integer = PanelText.Height
        If i > 30 Then
            PanelText.Height = 30
            btDongMo.Image = My.Resources.Hien
            ToolTip1.SetToolTip(btDongMo, "Thu hẹp")
        Else
            PanelText.Height = PanelTextHeight
            btDongMo.Image = My.Resources.An
            ToolTip1.SetToolTip(btDongMo, "Mở rộng")
        End If
    End Sub

    ''' <summary>
    ''' Checks run in order: text-box error flags, a nonzero distance, a duplicate key among the
    ''' grid rows, then the road and rate boxes. Each Exit Function returns False. The duplicate
    ''' check reads the grid rather than the database. It compares the distance as exact text
    ''' against each cell's displayed text, and the other two fields case-insensitively.
    ''' </summary>
    Private Function ThemVaoBieuCuocHienHanh() As Boolean
        If TxtPTVC.IsError = True Then Exit Function
        If TxtCuLy.IsError = True Then Exit Function

        If TxtCuLy.Text = 0 Then
            TxtCuLy.ShowError(True, "Cự ly đường phải là 1 số khác 0") : Exit Function
        Else
            TxtCuLy.ShowError(False, "")
        End If

        If TonTaiPTVCCuLyLoaiDuong(TxtPTVC.Text, TxtCuLy.Text, TxtLoaiDuong.Text) Then
            TxtCuLy.ShowError(True, "Phương Tiện Vận Chuyển " & TxtPTVC.Text & " Cự Ly " & TxtCuLy.Text & " đã có giá trị.Không thể thêm mới được ") : Exit Function
        Else
            TxtCuLy.ShowError(False, "")
        End If

        If TxtLoaiDuong.IsError Then Exit Function
        If TxtCuoc.IsError Then Exit Function

        Dim strSQl As String, cuLySql As String = String.Empty, cuocSql As String = String.Empty
        ' SoSql rewrites the typed numbers, read in the current culture, as invariant literals, so
        ' the SQL always uses '.' as the decimal point.
        If Not TenBangHopLe(TenBieuCuoc) OrElse Not SoSql(TxtCuLy.Text, cuLySql) OrElse Not SoSql(TxtCuoc.Text, cuocSql) Then Return False
        ' Values are positional in the CREATE TABLE order.
        strSQl = "INSERT INTO [" & TenBieuCuoc & "] Values('" & Replace(TxtPTVC.Text, "'", "''") & "'," & cuLySql & ",'" & Replace(TxtLoaiDuong.Text, "'", "''") & "'," & cuocSql & ")"
        If oDpCvc.RunSql(strSQl) = True Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Deletes every row whose PTVC, CuLy and LoaiDuong equal the active grid row's values,
    ''' duplicates included.
    ''' </summary>
    Private Function XoaTaiBieuCuocHienHanh() As Boolean
        Dim PTVC As String = FpSpread1_Sheet1.Cells(FpSpread1_Sheet1.ActiveRowIndex, 0).Value
        Dim CuLy As String = FpSpread1_Sheet1.Cells(FpSpread1_Sheet1.ActiveRowIndex, 1).Value
        Dim LoaiDuong As String = FpSpread1_Sheet1.Cells(FpSpread1_Sheet1.ActiveRowIndex, 2).Value
        Dim strSQl As String, cuLySql As String = String.Empty
        ' A blank padding row yields Nothing, which VB treats as equal to String.Empty, so nothing
        ' is deleted.
        If PTVC = String.Empty Then Exit Function
        If Not TenBangHopLe(TenBieuCuoc) OrElse Not SoSql(CuLy, cuLySql) Then Return False
        strSQl = "DELETE FROM [" & TenBieuCuoc & "] WHERE PTVC='" & Replace(PTVC, "'", "''") & "' And CuLy=" & cuLySql & " AND LoaiDuong='" & Replace(LoaiDuong, "'", "''") & "'"
        If oDpCvc.RunSql(strSQl) = True Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Updates every row matching the old key (PTVC, CuLy, LoaiDuong) with the new four values.
    ''' Validation has two modes. With kiemtradulieu True (in-grid edits), problems are shown in
    ''' message boxes. With False (the Sua button), the text boxes' own error display is used.
    ''' </summary>
    Private Function CapNhatTaiBieuCuocHienHanh(ByVal PTVC As String, ByVal CuLy As String, ByVal LoaiDuong As String, ByVal PTVCNew As String, ByVal CuLyNew As String, ByVal LoaiDuongNew As String, ByVal GiaCuocNew As String, Optional ByVal kiemtradulieu As Boolean = False) As Boolean
        If kiemtradulieu Then
            ' A snapshot taken on a blank padding row (empty PTVC or zero distance) cannot name a
            ' database row, so the edit is refused silently.
            If PTVC = "" Or CuLy = 0 Then Exit Function
            If PTVCNew = "" Then
                MessageBox.Show("Tên phương tiện vận chuyển không thể bỏ trống ", "Đã có lỗi xẩy ra...", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Function
            End If
            If CuLyNew = 0 Then
                MessageBox.Show("Cự ly đường phải là một số khác 0 ", "Đã có lỗi xẩy ra...", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Function
            End If
            ' The edited cell already holds its new value, so the edited row matches itself once;
            ' a second match means another row has the same key. Example: changing row 3 to (Xe,
            ' 10, A) while row 7 already holds (Xe, 10, A) gives 2 matches and is refused.
            If TonTaiPTVCCuLyTruChinhNo1(PTVCNew, CuLyNew, LoaiDuongNew) Then
                MessageBox.Show("Phương tiện vận chuyển " & PTVCNew & " , cự ly " & CuLyNew & " Km đã tồn tại giá trị", "Đã có lỗi xẩy ra...", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Function
            End If
        Else
            'Kiem tra da chon duoc hang de sua chua
            If FpSpread1_Sheet1.Cells(FpSpread1_Sheet1.ActiveRowIndex, 0).Text = String.Empty Then Exit Function

            If TxtPTVC.IsError Then Exit Function
            If TxtCuLy.IsError Then Exit Function

            If TxtCuLy.Text = 0 Then
                TxtCuLy.ShowError(True, "Cự ly đường phải là 1 số khác 0") : Exit Function
            Else
                TxtCuLy.ShowError(False, "")
            End If

            ' Here the active row still shows its old values, so it is excluded from the scan.
            If TonTaiPTVCCuLyTruChinhNo(TxtPTVC.Text, TxtCuLy.Text, TxtLoaiDuong.Text) Then
                TxtCuLy.ShowError(True, "Phương Tiện Vận Chuyển " & TxtPTVC.Text & " Cự Ly " & TxtCuLy.Text & " đã có giá trị") : Exit Function
            Else
                TxtCuLy.ShowError(False, "")
            End If

            If TxtLoaiDuong.IsError Then Exit Function
            If TxtCuoc.IsError Then Exit Function
        End If

        Dim strSQl As String, cuLySql As String = String.Empty, cuLyMoiSql As String = String.Empty, cuocMoiSql As String = String.Empty
        ' The old distance can arrive as a Double from the snapshot. It becomes a string in the
        ' current culture and SoSql parses it back in the same culture.
        If Not TenBangHopLe(TenBieuCuoc) OrElse Not SoSql(CuLy, cuLySql) OrElse Not SoSql(CuLyNew, cuLyMoiSql) OrElse Not SoSql(GiaCuocNew, cuocMoiSql) Then Return False
        strSQl = "UPDATE [" & TenBieuCuoc & "] SET PTVC='" & Replace(PTVCNew, "'", "''") & "',CuLy=" & cuLyMoiSql & ",LoaiDuong='" & Replace(LoaiDuongNew, "'", "''") & "',Cuoc=" & cuocMoiSql & " WHERE PTVC='" & Replace(PTVC, "'", "''") & "' AND CuLy=" & cuLySql & " AND LoaiDuong='" & Replace(LoaiDuong, "'", "''") & "'"
        If oDpCvc.RunSql(strSQl) = True Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Drops the rate table, then its _DB companion, and takes it out of ThamChieu. The results of
    ''' the last two are ignored because the companion or ThamChieu may not exist.
    ''' </summary>
    Private Function XoaBieuCuocHienHanh() As Boolean
        ' The companion name needs the 4-character suffix removed; TenBangHopLe is checked before
        ' the name goes into DROP TABLE.
        If Len(TenBieuCuoc) < 4 Then Return False
        If Not TenBangHopLe(TenBieuCuoc) Then Return False
        ' Example: HN_CVC gives TenBcCVC = "HN" and TenBcDacBiet = "HN_DB".
        Dim TenBcCVC As String = Strings.Left(TenBieuCuoc, Len(TenBieuCuoc) - 4), TenBcDacBiet As String = TenBcCVC & "_DB", sql_cvc As String = String.Empty, sql_db As String = String.Empty

        sql_cvc = "DROP TABLE [" & TenBieuCuoc & "]"
        sql_db = "DROP TABLE [" & TenBcDacBiet & "]"
        ' The companion and the ThamChieu entry are removed only after the user confirms and the
        ' main table has been dropped.
        If MessageBox.Show("Bạn có chăc chăn muôn xoá Biểu Cước Vận Chuyển này không ?", "Xác nhận thông tin", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            If oDpCvc.RunSql(sql_cvc) = True Then
                oDpCvc.RunSql(sql_db)
                Dim XoaThamChieu As New OleDb.OleDbCommand("DELETE FROM ThamChieu WHERE TenBangCuocVC = ?", oDpCvc.Conn)
                XoaThamChieu.Parameters.AddWithValue("@Ten", TenBieuCuoc)
                Try
                    XoaThamChieu.ExecuteNonQuery()
                Catch
                End Try
                LoadBieuCuocByTinh()
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Shows the Them dialog in a loop until a table is created or the dialog is cancelled (OkClick
    ''' False). A new table in another province uses its own connection to that province's file; the
    ''' current province uses oDpCvc. An existing table is detected by a "Select Top 1" that
    ''' succeeds. A new table gets four fixed columns and, with KieuThem = 2, a copy of the rows of
    ''' the displayed table. On success a ThamChieu entry is added in the target folder and the list
    ''' is reloaded with the new table selected.
    ''' </summary>
    Private Function ThemBieuCuocMoi() As Boolean
        Dim ofThem As New Them, ds As New DataSet, done As Boolean = True, Ok As Boolean = False, sql As String = String.Empty, keThua As String, PathNew As String, TenTinhmoi As String, TenBieuCuocMoi As String
        ofThem.FileDBTemblates = _FileDBTemblates
        ofThem.DDDenDonGiaCacTinh = _DDDenDonGiaCacTinh
        ofThem.TenTinhCu = TenTinh
        While done
            Ok = False
            ofThem.ShowDialog()
            If ofThem.OkClick = True Then
                ' With the inherit option, the displayed table's name is passed to ThemThamChieu,
                ' which copies that table's ThamChieu settings.
                If ofThem.RdKeThua.Checked = True Then keThua = CbBieuCuoc.Text Else keThua = Nothing

                TenTinhmoi = ofThem.TenTinhMoi : PathNew = ofThem.TenThuMucMoi : TenBieuCuocMoi = ofThem.TenBieuCuocMoi
                ' An invalid name sets the dialog's error flag and shows the dialog again.
                If Not TenBangHopLe(TenBieuCuocMoi) Then
                    ofThem.IsError = True
                    Continue While
                End If
                Dim sql2, strdd As String, oDpMoi As cDataProvider
                sql2 = "Select Top 1 * From [" & TenBieuCuocMoi & "]"
                ' Province names are compared case-insensitively to pick the connection.
                If UCase(TenTinhmoi) <> UCase(TenTinh) Then
                    oDpMoi = New cDataProvider
                    strdd = _DDDenDonGiaCacTinh & "\" & PathNew & "\" & _TenFileCuocvc
                    If oDpMoi.Connect(strdd) = True Then
                        If oDpMoi.OpenDataset(ds, sql2) = True Then
                            ' A table of that name already exists in the other province's file. In
                            ' this branch the loop is left after this one attempt, whatever the
                            ' outcome.
                            MessageBox.Show("Đã tồn tại biểu cước rồi", "Thông báo", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            done = True
                            ofThem.IsError = True
                        Else
                            done = False
                            ' The column order (PTVC, CuLy, LoaiDuong, Cuoc) matches the
                            ' positional VALUES lists used by the INSERTs.
                            sql = "CREATE TABLE [" & TenBieuCuocMoi & "](PTVC Text(255),CuLy Single,LoaiDuong Text(100),Cuoc Double)"
                            If oDpMoi.RunSql(sql) = True Then
                                If ofThem.KieuThem = 2 Then
                                    'keThuaTuBangCuocVC
                                    Dim dTable As New DataSet, strSql_KeThua As String = "Select PTVC, CuLy, LoaiDuong, Cuoc From [" & TenBieuCuoc & "]"
                                    If TenBangHopLe(TenBieuCuoc) AndAlso oDpCvc.OpenDataset(dTable, strSql_KeThua) = True Then
                                        Dim sqlStr As String, i As Integer, cuLySql As String = String.Empty, cuocSql As String = String.Empty
                                        For i = 0 To dTable.Tables(0).Rows.Count - 1
                                            If Not SoSql(Convert.ToString(dTable.Tables(0).Rows(i).Item(1)), cuLySql) OrElse Not SoSql(Convert.ToString(dTable.Tables(0).Rows(i).Item(3)), cuocSql) Then Continue For
                                            sqlStr = "INSERT INTO [" & TenBieuCuocMoi & "]" & "VALUES('" & _
                                            Replace(dTable.Tables(0).Rows(i).Item(0).ToString(), "'", "''") & "'," & cuLySql
                                            sqlStr &= ",'" & Replace(dTable.Tables(0).Rows(i).Item(2).ToString(), "'", "''") & "'," & cuocSql & ")"
                                            oDpMoi.RunSql(sqlStr)
                                        Next
                                    End If
                                    dTable.Dispose() : dTable = Nothing : strSql_KeThua = Nothing
                                End If
                                ' The province list is rebuilt and the new province is selected by
                                ' name, which loads its tables.
                                LoadDataComboTinh()
                                Cbtinh.Text = TenTinhmoi
                                Ok = True
                            End If
                        End If
                        oDpMoi.CloseConnect()
                    End If
                    oDpMoi = Nothing
                    Exit While
                Else
                    ' The name already exists in this province. The flag is set and the loop shows
                    ' the dialog again; a failed CREATE also leads back to the dialog.
                    If oDpCvc.OpenDataset(ds, sql2) Then
                        done = True
                        ofThem.IsError = True
                    Else
                        sql = "CREATE TABLE [" & TenBieuCuocMoi & "](PTVC Text(255),CuLy Single,LoaiDuong Text(100),Cuoc Double)"
                        If oDpCvc.RunSql(sql) = True Then
                            If ofThem.KieuThem = 2 Then
                                'keThuaTuBangCuocVC
                                Dim dTable As New DataSet, strSql_KeThua As String = "Select PTVC, CuLy, LoaiDuong, Cuoc From [" & TenBieuCuoc & "]"
                                If TenBangHopLe(TenBieuCuoc) AndAlso oDpCvc.OpenDataset(dTable, strSql_KeThua) = True Then
                                    Dim sqlStr As String, i As Integer, cuLySql As String = String.Empty, cuocSql As String = String.Empty
                                    For i = 0 To dTable.Tables(0).Rows.Count - 1
                                        If Not SoSql(Convert.ToString(dTable.Tables(0).Rows(i).Item(1)), cuLySql) OrElse Not SoSql(Convert.ToString(dTable.Tables(0).Rows(i).Item(3)), cuocSql) Then Continue For
                                        sqlStr = "INSERT INTO [" & TenBieuCuocMoi & "]" & "VALUES('" & _
                                        Replace(dTable.Tables(0).Rows(i).Item(0).ToString(), "'", "''") & "'," & cuLySql
                                        sqlStr &= ",'" & Replace(dTable.Tables(0).Rows(i).Item(2).ToString(), "'", "''") & "'," & cuocSql & ")"
                                        oDpCvc.RunSql(sqlStr)
                                    Next
                                End If
                                dTable.Dispose() : dTable = Nothing : strSql_KeThua = Nothing
                            End If
                            Ok = True
                            Exit While
                        End If
                    End If
                End If
            Else
                Exit Function
            End If
        End While
        ' The ThamChieu entry goes into the target folder (PathNew). TenBcHienTai makes
        ' LoadBieuCuocByTinh preselect the new table.
        If Ok Then
            ThemThamChieu(PathNew, TenBieuCuocMoi, keThua)
            TenBcHienTai = TenBieuCuocMoi
            LoadBieuCuocByTinh()
        End If
        Return False
    End Function

    ''' <summary>
    ''' The parameters are typed, so a blank padding row gives Nothing for the texts and 0 for CuLy
    ''' and GiaCuoc.
    ''' </summary>
    Private Sub SetValue(ByVal PTVC As String, ByVal CuLy As Double, ByVal LoaiDuong As String, ByVal GiaCuoc As Double)
        Value.PTVC = PTVC : Value.CuLy = CuLy
        Value.LoaiDuong = LoaiDuong : Value.GiaCuoc = GiaCuoc
    End Sub
#End Region

#Region "Cac ham tim kiem cuoc theo PTVC ,theo CuLy ,..."
    ''' <summary>
    ''' Filters on a PTVC substring and shows the result the way LoadSheet does, but locks whole
    ''' rows. Only a result under 30 rows is padded: for 8 matches, rows 0–7 end up unlocked and
    ''' rows 8–29 locked. With 30 or more matches the lock state is left as it was. If the name
    ''' check or query fails, the grid keeps its previous contents.
    ''' </summary>
    Private Sub TimKiemTheoTen(ByVal ten As String)
        Dim ds As New DataSet, sql As String = "", i As Integer, R As Integer, s As Integer
        ' The wildcards on both sides match names that contain the text. An empty search matches
        ' every row.
        sql = "SELECT  *  FROM [" & TenBieuCuoc & "] WHERE PTVC LiKE '%" & Replace(ten, "'", "''") & "%' ORDER BY PTVC,CuLy"
        If TenBangHopLe(TenBieuCuoc) AndAlso oDpCvc.OpenDataset(ds, sql) = True Then
            FpSpread1_Sheet1.DataSource = ds.Tables(0)
            If FpSpread1_Sheet1.RowCount <= 0 Then
                FpSpread1_Sheet1.RowCount = 30
                For i = 0 To FpSpread1_Sheet1.RowCount - 1
                    FpSpread1_Sheet1.Rows(i).Locked = True
                Next
                LamRongTextBox()
            Else
                R = FpSpread1_Sheet1.RowCount
                If FpSpread1_Sheet1.RowCount < 30 Then
                    FpSpread1_Sheet1.RowCount = 30
                    For s = 0 To R
                        FpSpread1_Sheet1.Rows(s).Locked = False
                    Next
                    For s = R To FpSpread1_Sheet1.RowCount - 1
                        FpSpread1_Sheet1.Rows(s).Locked = True
                    Next
                End If
                NapDuLieuVaoTextBox()
            End If
            StyleFp()
            With FpSpread1_Sheet1
                ' The snapshot FpSpread1_Change keys an in-grid edit on is retaken for the rows found.
                SetValue(.Cells(.ActiveRowIndex, 0).Value, .Cells(.ActiveRowIndex, 1).Value, .Cells(.ActiveRowIndex, 2).Value, .Cells(.ActiveRowIndex, 3).Value)
            End With
        End If
        ds.Dispose()
        ds = Nothing
    End Sub

    ''' <summary>
    ''' Filters on one exact distance. The text is parsed in the current culture, so "5,5" under a
    ''' culture with a comma decimal becomes 5.5 in the SQL. Unlike the name search, text that is
    ''' not a number, including an empty box, or a failed query clears the grid and locks row 0.
    ''' Padding and locking follow TimKiemTheoTen.
    ''' </summary>
    Private Sub TimKiemCuLy(ByVal culy As String)
        Dim ds As New DataSet, sql As String = "", i As Integer, R As Integer, s As Integer
        Dim culySql As String = String.Empty
        Dim coCuLy As Boolean = TenBangHopLe(TenBieuCuoc) AndAlso SoSql(culy, culySql)
        ' The SQL is built even when the distance is invalid, but coCuLy keeps it from running.
        sql = "SELECT  *  FROM [" & TenBieuCuoc & "] WHERE Culy=" & culySql & " ORDER BY PTVC,CuLy"
        If coCuLy AndAlso oDpCvc.OpenDataset(ds, sql) = True Then
            FpSpread1_Sheet1.DataSource = ds.Tables(0)
            If FpSpread1_Sheet1.RowCount <= 0 Then
                FpSpread1_Sheet1.RowCount = 30
                For i = 0 To FpSpread1_Sheet1.RowCount - 1
                    FpSpread1_Sheet1.Rows(i).Locked = True
                Next
                LamRongTextBox()
            Else
                R = FpSpread1_Sheet1.RowCount
                If FpSpread1_Sheet1.RowCount < 30 Then
                    FpSpread1_Sheet1.RowCount = 30
                    For s = 0 To R
                        FpSpread1_Sheet1.Rows(s).Locked = False
                    Next
                    For s = R To FpSpread1_Sheet1.RowCount - 1
                        FpSpread1_Sheet1.Rows(s).Locked = True
                    Next
                End If
                NapDuLieuVaoTextBox()
            End If
        Else
            FpSpread1_Sheet1.DataSource = Nothing
            FpSpread1_Sheet1.Rows(0).Locked = True
        End If
        StyleFp()
        With FpSpread1_Sheet1
            ' The snapshot FpSpread1_Change keys an in-grid edit on is retaken for the rows found.
            SetValue(.Cells(.ActiveRowIndex, 0).Value, .Cells(.ActiveRowIndex, 1).Value, .Cells(.ActiveRowIndex, 2).Value, .Cells(.ActiveRowIndex, 3).Value)
        End With
        ds.Dispose()
        ds = Nothing
    End Sub
#End Region

    ''' <summary>
    ''' Appends a Loai = 1 row to ThamChieu in the given folder's rate file, so DocThamChieu lists
    ''' the table. It opens its own connection because the folder can differ from oDpCvc's. Any
    ''' error jumps to L3, which closes the connection and clears the error; for example, a file
    ''' without ThamChieu adds nothing and shows nothing.
    ''' </summary>
    Private Sub ThemThamChieu(ByRef TenThuMuc As String, ByRef TenBangCuoc As String, ByRef KeThuaTuBangCuoc As String)
        If TenThuMuc Is Nothing OrElse TenThuMuc = String.Empty Then Exit Sub
        If TenBangCuoc Is Nothing OrElse TenBangCuoc = String.Empty Then Exit Sub

        On Error GoTo L3

        Dim DdFileCuocVc As String = DDDenDonGiaCacTinh & "\" & TenThuMuc & "\" & TenFileCuocvc
        Dim dp As New cDataProvider
        Dim KetNoi As Boolean = dp.Connect(DdFileCuocVc)
        If KetNoi = False Then Exit Sub

        Dim SqlStr As String = "Select Max(STT) As SttMax From ThamChieu"
        Dim da As New OleDb.OleDbDataAdapter(SqlStr, dp.Conn)
        Dim dTable As New DataTable
        Dim DaTruyXuat As Integer

        DaTruyXuat = da.Fill(dTable)
        Dim SttThamChieuMoi As Short = 1, MyRow As DataRow
        If dTable.Rows.Count > 0 Then
            MyRow = dTable.Rows(0)
            ' The new STT is the highest plus one: a maximum of 7 gives 8, and an empty table
            ' (NULL maximum) gives 1.
            If Not MyRow.IsNull(0) Then SttThamChieuMoi = MyRow.Item("SttMax") + 1
        End If

        Dim CoCotGiaDiezel As Boolean = False, CoCotHSNhienLieu As Boolean = False, CoCotThueVAT As Boolean = False
        Dim GiaDiezel As Double = 0, HSNhienLieu As String = String.Empty, ThueVAT As Double = 10
        Dim lstr As String


        ' Settings come from the inherited table's entry when one is named, otherwise from the
        ' first ThamChieu row.
        If KeThuaTuBangCuoc IsNot Nothing AndAlso KeThuaTuBangCuoc <> String.Empty Then
            KeThuaTuBangCuoc = KeThuaTuBangCuoc.Trim()
            lstr = "Select Top 1 * From ThamChieu Where TenBangCuocVC = '" & Replace(KeThuaTuBangCuoc, "'", "''") & "'"
        Else
            lstr = "Select Top 1 * From ThamChieu"
        End If

        da.SelectCommand.CommandText = lstr
        dTable = New DataTable
        DaTruyXuat = da.Fill(dTable)

        ' The optional columns are found from the schema of the filled table, so this works even
        ' when no row was found.
        CoCotGiaDiezel = CheckFieldExists(dTable, "GiaDiezel")
        CoCotHSNhienLieu = CheckFieldExists(dTable, "TenBangHeSoNL")
        CoCotThueVAT = CheckFieldExists(dTable, "ThueVAT")

        If dTable.Rows.Count > 0 Then
            MyRow = dTable.Rows(0)
            ' GiaDiezel and TenBangHeSoNL are handled as a pair, keyed on the GiaDiezel column
            ' only. ThueVAT keeps its default of 10 when the column or value is missing.
            If CoCotGiaDiezel Then
                If Not MyRow.IsNull("GiaDiezel") Then GiaDiezel = MyRow.Item("GiaDiezel")
                HSNhienLieu = MyRow.Item("TenBangHeSoNL").ToString()
            End If
            If CoCotThueVAT AndAlso Not MyRow.IsNull("ThueVAT") Then
                ThueVAT = MyRow.Item("ThueVAT")
            End If
        End If

        ' Only the columns found above are named, so the statement matches ThamChieu tables with
        ' or without the optional columns.
        lstr = "Insert Into ThamChieu (STT, TenBangCuocVC, TenBangLoaiDuong, Loai"
        If CoCotGiaDiezel Then lstr &= ", GiaDiezel, TenBangHeSoNL"
        If CoCotThueVAT Then lstr &= ", ThueVAT"
        lstr &= ") Values(" & CType(SttThamChieuMoi, String) & ", '" & _
            Replace(TenBangCuoc, "'", "''") & "', '', 1"

        ' A comma produced by a comma-decimal culture is turned into '.', so 12,5 is written as
        ' 12.5.
        If CoCotGiaDiezel Then lstr &= ", " & GiaDiezel.ToString().Replace(",", ".") & ", '" & Replace(HSNhienLieu, "'", "''") & "'"
        If CoCotThueVAT Then lstr &= ", " & ThueVAT.ToString().Replace(",", ".")
        lstr &= ")"

        KetNoi = dp.RunSql(lstr)


' Reached both on success and after an error. The connection is always closed, and the error is
' cleared so the caller never sees it.
L3:
        lstr = Nothing : DdFileCuocVc = Nothing : HSNhienLieu = Nothing : MyRow = Nothing
        dTable = Nothing : da = Nothing
        If Not (dp Is Nothing) Then
            DaTruyXuat = dp.CloseConnect()
            dp = Nothing
        End If
        If Err.Number Then
            Err.Clear()
        End If
    End Sub
#Region "Khoi tao va giai phong clas cEditCuocVanChuyen"
    Sub New()
        Constructor()
    End Sub
    ''' <summary>
    ''' Builds the designer components, then the shared connection object and the two header
    ''' gradients: white to light blue, and a warm highlight for the active cell.
    ''' </summary>
    Public Sub Constructor()
        InitializeComponent()
        oDpCvc = New cDataProvider

        GaGCelltype = New cGradientGeneralCellType
        GaGCelltypeActive = New cGradientGeneralCellType

        GaGCelltype.TopColor = Color.White
        GaGCelltype.BottomColor = Color.FromArgb(255, 234, 242, 251)

        GaGCelltypeActive.TopColor = Color.LemonChiffon
        GaGCelltypeActive.BottomColor = Color.Orange
    End Sub
    ''' <summary>
    ''' Disposes the grid and drops references. It is separate from the form's Dispose, so the owner
    ''' has to call it.
    ''' </summary>
    Public Sub Destructor()
        FpSpread1_Sheet1.Dispose()
        FpSpread1_Sheet1 = Nothing

        FpSpread1.Dispose()
        FpSpread1 = Nothing

        oDpCvc = Nothing
        GaGCelltype = Nothing
        GaGCelltypeActive = Nothing
    End Sub

#End Region
#Region "Cac ham dung chung cho clas cEditCuocVanChuyen"
    ''' <summary>
    ''' Scans every grid row, padding rows included. The vehicle and road type are compared
    ''' case-insensitively, and the distance as exact display text.
    ''' </summary>
    Private Function TonTaiPTVCCuLyLoaiDuong(ByVal ptvc As String, ByVal cl As String, ByVal LoaiDuong As String) As Boolean
        With FpSpread1_Sheet1
            For i As Integer = 0 To .RowCount - 1
                If UCase(ptvc) = UCase(.Cells(i, 0).Text) AndAlso cl = .Cells(i, 1).Text AndAlso UCase(LoaiDuong) = UCase(.Cells(i, 2).Text) Then
                    Return True
                End If
            Next
        End With
        Return False
    End Function
    ''' <summary>
    ''' Counts matches in every row except the active one, whose cells still hold the values being
    ''' replaced; the result is True when that count is 1.
    ''' </summary>
    Private Function TonTaiPTVCCuLyTruChinhNo(ByVal ptvc As String, ByVal cl As String, ByVal LoaiDuong As String) As Boolean
        With FpSpread1_Sheet1
            Dim ActivePTVC As String = .Cells(.ActiveRowIndex, 0).Text, ActiveCuLy As String = .Cells(.ActiveRowIndex, 1).Text, ActiveLoaiDuong As String = .Cells(.ActiveRowIndex, 2).Text, Hang As Integer = 0
            For i As Integer = 0 To .RowCount - 1
                If i <> .ActiveRowIndex AndAlso UCase(ptvc) = UCase(.Cells(i, 0).Text) AndAlso cl = .Cells(i, 1).Text AndAlso UCase(LoaiDuong) = UCase(.Cells(i, 2).Text) Then
                    Hang += 1
                End If
            Next
            If Hang = 1 Then Return True
            Return False
        End With
    End Function
    ''' <summary>
    ''' Counts matches in all rows, the edited row included, and returns True as soon as a second
    ''' match is found.
    ''' </summary>
    Private Function TonTaiPTVCCuLyTruChinhNo1(ByVal ptvc As String, ByVal cl As String, ByVal LoaiDuong As String) As Boolean
        Dim i As Integer, Hang As Integer = 0
        With FpSpread1_Sheet1
            For i = 0 To .RowCount - 1
                If UCase(ptvc) = UCase(.Cells(i, 0).Text) AndAlso cl = .Cells(i, 1).Text AndAlso UCase(LoaiDuong) = UCase(.Cells(i, 2).Text) Then
                    Hang += 1
                    If Hang > 1 Then Return True
                End If
            Next
        End With
        Return False
    End Function

    ''' <summary>
    ''' Parses in the current culture, allowing thousands separators, an exponent and a sign. It
    ''' writes the number with "R" in the invariant culture, so the literal round-trips exactly.
    ''' Example: under a culture with ',' decimal and '.' group, "1.234,5" becomes "1234.5". For
    ''' Nothing or unparsable text it returns False and leaves ketQua unchanged.
    ''' </summary>
    Private Shared Function SoSql(ByVal giaTri As String, ByRef ketQua As String) As Boolean
        Dim so As Double
        If giaTri Is Nothing Then Return False
        If Not Double.TryParse(giaTri.Trim(), NumberStyles.Float Or NumberStyles.AllowThousands, CultureInfo.CurrentCulture, so) Then Return False
        ketQua = so.ToString("R", CultureInfo.InvariantCulture)
        Return True
    End Function

    ''' <summary>
    ''' Only Nothing and names containing ']' are rejected, since every query puts the name inside [
    ''' ].
    ''' </summary>
    Private Shared Function TenBangHopLe(ByVal ten As String) As Boolean
        Return ten IsNot Nothing AndAlso ten.IndexOf("]"c) < 0
    End Function

    ''' <summary>
    ''' Looks up a column name case-insensitively in a filled table's schema. It works on a table
    ''' with zero rows.
    ''' </summary>
    Friend Shared Function CheckFieldExists(ByRef Bang As DataTable, ByRef TenTruong As String) As Boolean
        Dim kq As Boolean = False, i As Short, ss As String = TenTruong.ToUpper(), MyCol As DataColumn
        For i = 0 To Bang.Columns.Count - 1
            MyCol = Bang.Columns(i)
            If MyCol.ColumnName.ToUpper() = ss Then kq = True : Exit For
        Next
        ss = Nothing : MyCol = Nothing
        Return kq
    End Function
#End Region
End Class
