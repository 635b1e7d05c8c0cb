' Edits one special-rate table, whose name is TenBieuCuoc, in the Cuocvc.mdb file at
' DDDenDonGiaCacTinh\TenThuMuc. It shows the rows in a FarPoint Spread grid and copies the active
' row into a panel of text boxes. Loading and searching bind the SELECT result to the grid and pad
' it to 30 rows. Adding, editing in the panel or grid, deleting, and creating or dropping the
' table each build SQL text and run it through oDpCuocDb, then reload the grid. The Value snapshot
' of the last row entered is the key for in-grid UPDATEs and the values restored when an edit is
' rejected. The table name and path fields must be set before the form loads.
Imports FarPoint.Win.Spread
Imports FarPoint.Win
Imports FarPoint.Win.Spread.CellType

Public Class cEditCuocDacBiet
    ''' <summary>
    ''' One grid row in column order: code, name, numeric value, unit. Used only for the Value
    ''' snapshot.
    ''' </summary>
    Public Structure SheetRow
        Public Ma As String
        Public Ten As String
        Public GiaTri As Double
        Public DonVi As String
    End Structure
#Region "khai bao bien va thuoc tinh"
    ''' <summary>
    ''' Declared WithEvents so Fun_Errors receives its Errors event. Only the load and search
    ''' methods call Connect; Insert, Delete, CapNhat and the create/drop methods call RunSql
    ''' without connecting themselves.
    ''' </summary>
    Dim WithEvents oDpCuocDb As New cDataProvider
    ''' <summary>
    ''' Table name placed inside square brackets in every SQL statement this form builds.
    ''' </summary>
    Dim TenBc As String = String.Empty
    ''' <summary>
    ''' Folder segment between DDDenDonGiaCacTinh and TenFileCuocvc in the database path.
    ''' </summary>
    Dim TenTm As String = String.Empty
    Public Property TenThuMuc() As String
        Get
            Return TenTm
        End Get
        Set(ByVal Value As String)
            TenTm = Value
        End Set
    End Property
    Public Property TenBieuCuoc() As String
        Get
            Return TenBc
        End Get
        Set(ByVal Value As String)
            TenBc = Value
        End Set
    End Property

    ''' <summary>
    ''' Captured once at load so btDongMo_Click can restore the panel after collapsing it to 30
    ''' pixels.
    ''' </summary>
    Private PanelTextHeight As Integer ' Khai bao bien chua gia tri do cao cua panel text
    ''' <summary>
    ''' Set True when the last load or search returned no rows.
    ''' </summary>
    Private NoRecord As Boolean = False ' Cho biet co record hay ko
    ''' <summary>
    ''' Refreshed by load, search and LeaveCell. FpSpread1_Change uses its Ma as the WHERE key.
    ''' </summary>
    Private Value As SheetRow ' Gia tri hien tai cua row ma chung ta tac dong vao
    ''' <summary>
    ''' Style passed to cStyle.PaintRoweaderColumnHeader for header ranges that are not active.
    ''' </summary>
    Friend GaGCelltype As cGradientGeneralCellType
    ''' <summary>
    ''' Style for the headers of the active row and column. It is painted after GaGCelltype so it
    ''' wins on overlap.
    ''' </summary>
    Friend GaGCelltypeActive As cGradientGeneralCellType
    ''' <summary>
    ''' Thousands separator shown in column 2. NapDuLieuVaoTextBox removes it before filling
    ''' TxtGiaTri.
    ''' </summary>
    Public _Separator As String = "."
    ''' <summary>
    ''' Decimal separator shown in column 2. NapDuLieuVaoTextBox turns it into a dot, so with the
    ''' defaults the text "1.234,5" becomes "1234.5".
    ''' </summary>
    Public _DecimalSeparator As String = ","
    Private _DecimalPlacesCuocDB As Integer = 3
#End Region
    Public Property Separator() As String
        Get
            Return Me._Separator
        End Get
        Set(ByVal value As String)
            Me._Separator = value
        End Set
    End Property
    Public Property DecimalSeparator() As String
        Get
            Return Me._DecimalSeparator
        End Get
        Set(ByVal value As String)
            Me._DecimalSeparator = value
        End Set
    End Property
    Public Property DecimalPlacesCuocDB() As Integer
        Get
            Return Me._DecimalPlacesCuocDB
        End Get
        Set(ByVal value As Integer)
            Me._DecimalPlacesCuocDB = value
        End Set
    End Property
    Public FileDBTemblates As String = String.Empty
    ''' <summary>
    ''' Root folder. The file path is this value, then "\", then TenThuMuc, then "\", then
    ''' TenFileCuocvc.
    ''' </summary>
    Public DDDenDonGiaCacTinh As String = String.Empty
    Public TenFileCuocvc As String = "Cuocvc.mdb"


    ''' <summary>
    ''' Releases the connection and grid objects whenever the form closes, including closes
    ''' triggered from Fun_Errors.
    ''' </summary>
    Private Sub CuocDacBiet_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Call Destructor()
    End Sub

    ''' <summary>
    ''' The panel height must be read before anything can collapse it. The last line paints the
    ''' row-0 and column-0 headers in the active style.
    ''' </summary>
    Private Sub QuanLyCuocVanChuyen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        PanelTextHeight = PanelText.Height
        Call LoadSheetCuocDacBiet(SheetCuocDacBiet)
        cStyle.PaintRoweaderColumnHeader(SheetCuocDacBiet, 0, 0, 0, 0, GaGCelltypeActive)
    End Sub

    Private Sub EditCuocDacBiet_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F11 does the same as the collapse/expand button.
        If e.KeyCode = Keys.F11 Then
            Call btDongMo_Click(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' True means the table does not exist: the grid panel and delete link are hidden, and the
    ''' create link and the "not yet" label are shown. False reverses all four.
    ''' </summary>
    Private Sub ChuaCoBieuCuoc(ByVal flag As Boolean)
        LinkXoaBieuCuoc.Visible = Not flag
        LinkTaoBieuCuoc.Visible = flag
        PnelMain.Visible = Not flag
        LbelChuaCo.Visible = flag
    End Sub

    ''' <summary>
    ''' Reapplied after each rebind or reset. Sets header text and widths, shows 10 columns,
    ''' repaints headers, and gives column 2 a numeric editor using the separator and decimal-place
    ''' fields.
    ''' </summary>
    Private Sub StyleFp()
        Dim EditorNum As NumberCellType

        With SheetCuocDacBiet
            .ColumnHeader.Columns(0).Width = 80
            .ColumnHeader.Cells(0, 0).Text = "Mã Cước"

            .ColumnHeader.Columns(1).Width = 400
            .ColumnHeader.Cells(0, 1).Text = "Tên Cước"

            .ColumnHeader.Columns(2).Width = 60
            .ColumnHeader.Cells(0, 2).Text = "Giá Trị"

            .ColumnHeader.Columns(3).Width = 55
            .ColumnHeader.Cells(0, 3).Text = "Đơn Vị"

            .ColumnCount = 10

            ' Paints every header as inactive first, then repaints the active cell's headers.
            ' Reversing the order would hide the active marking.
            cStyle.PaintRoweaderColumnHeader(SheetCuocDacBiet, 0, 0, .RowCount - 1, .ColumnCount - 1, GaGCelltype)
            .SheetCornerStyle.CellType = GaGCelltype
            cStyle.PaintRoweaderColumnHeader(SheetCuocDacBiet, .ActiveRowIndex, .ActiveColumnIndex, .ActiveRowIndex, .ActiveColumnIndex, GaGCelltypeActive)

            EditorNum = New NumberCellType
            ' With FixedPoint False, column 2 shows up to DecimalPlacesCuocDB decimals rather than
            ' padding to that count.
            EditorNum.FixedPoint = False
            EditorNum.DecimalPlaces = _DecimalPlacesCuocDB
            EditorNum.DecimalSeparator = _DecimalSeparator
            EditorNum.Separator = _Separator
            EditorNum.ShowSeparator = True

            Me.SheetCuocDacBiet.Columns(2).CellType = EditorNum
            EditorNum.Dispose()

            .Columns(0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Columns(3).HorizontalAlignment = CellHorizontalAlignment.Center

        End With
    End Sub

    ''' <summary>
    ''' Builds the path, opens the file, and binds the whole table sorted by code. If OpenDataset
    ''' fails, the table is treated as missing and the create view is shown. The locking below runs
    ''' whether or not the connection opened.
    ''' </summary>
    Private Function LoadSheetCuocDacBiet(ByRef sheet As SheetView) As Boolean
        Dim RowNumCTCT As Integer = 0
        Dim DaTa As New DataSet

        Dim Str As String = ""
        Str = "SELECT  *  FROM [" + TenBieuCuoc + "] ORDER BY Ma"
        Dim FileName As String = Me.DDDenDonGiaCacTinh + "\" + Me.TenThuMuc + "\" + Me.TenFileCuocvc
        If oDpCuocDb.Connect(FileName) Then
            If oDpCuocDb.OpenDataset(DaTa, Str) Then
                sheet.DataSource = DaTa.Tables(0)

                ' Empty table: 30 blank rows are shown. RowNumCTCT stays 0, so all of them stay
                ' locked, and the panel is cleared.
                If sheet.RowCount <= 0 Then
                    NoRecord = True
                    sheet.RowCount = 30 ' Tao mot cai de o day bang record
                    LamRongTextBox()
                Else
                    NoRecord = False
                    RowNumCTCT = sheet.RowCount
                    ' Padding example: 12 rows give RowNumCTCT = 12 and RowCount = 30. Below, rows
                    ' 0–11 in columns 0–3 are unlocked, and rows 12–29 plus columns 4–9 stay
                    ' locked.
                    If sheet.RowCount < 30 Then
                        sheet.RowCount = 30
                    End If

                    NapDuLieuVaoTextBox()
                End If
                Call StyleFp()
                LoadSheetCuocDacBiet = True
            Else
                ChuaCoBieuCuoc(True)
            End If

        End If

        ' Locks the whole sheet first and then unlocks only the real data in the four table
        ' columns. This keeps padding rows and extra columns read-only.
        sheet.Cells(0, 0, sheet.RowCount - 1, sheet.ColumnCount - 1).Locked = True
        If RowNumCTCT > 0 Then
            sheet.Cells(0, 0, RowNumCTCT - 1, 3).Locked = False
        End If

        DaTa.Dispose()

        ' This stores the active row as the restore point and old key for FpSpread1_Change. GiaTri
        ' is kept as a Double, matching the Double column in CREATE TABLE.
        SetValue(CStr(sheet.Cells(sheet.ActiveRowIndex, 0).Value), CStr(sheet.Cells(sheet.ActiveRowIndex, 1).Value), CDbl(sheet.Cells(sheet.ActiveRowIndex, 2).Value), CStr(sheet.Cells(sheet.ActiveRowIndex, 3).Value))

        DaTa = Nothing
        LoadSheetCuocDacBiet = False
    End Function


    Private Sub FpSpread1_CellClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles FpSpread1.CellClick
    End Sub


    ''' <summary>
    ''' An in-grid edit is saved in check mode, keyed by the code held in the snapshot. If CapNhat
    ''' refuses, the row's four cells are put back from the snapshot. Example: row "A1" retyped as
    ''' "B2" while another row holds "b2" gives two matches in TonTaiMaCuocTruMaHienTai1, a message,
    ''' and the row returns to A1.
    ''' </summary>
    Private Sub FpSpread1_Change(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.ChangeEventArgs) Handles FpSpread1.Change
        With SheetCuocDacBiet
            If CapNhat(Value.Ma, CStr(.Cells(e.Row, 0).Value), CStr(.Cells(e.Row, 1).Value), CDbl(.Cells(e.Row, 2).Value), CStr(.Cells(e.Row, 3).Value), True) = True Then
                Return
            Else
                If Not .ActiveCell.Locked Then
                    .Cells(e.Row, 0).Value = Value.Ma
                    .Cells(e.Row, 1).Value = Value.Ten
                    .Cells(e.Row, 2).Value = Value.GiaTri
                    .Cells(e.Row, 3).Value = Value.DonVi
                End If
            End If
        End With
    End Sub


    ''' <summary>
    ''' Runs on every cell move. It fills the panel from the new row, drops the cell-level type of
    ''' the cell being left, and gives an unlocked unit cell a two-item dropdown. It then repaints
    ''' headers and retakes the snapshot from the new row, so a later Change compares against that
    ''' row.
    ''' </summary>
    Private Sub FpSpread1_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles FpSpread1.LeaveCell

        NapDuLieuVaoTextBox(e.NewRow)
        SheetCuocDacBiet.Cells(e.Row, e.Column).CellType = Nothing
        If e.NewColumn = 3 And (Not SheetCuocDacBiet.Cells(e.NewRow, e.NewColumn).Locked) Then
            Dim EditorComBoBox As New ComboBoxCellType
            ' Fixed list of the two unit entries offered in column 3.
            Dim TestListWeeks(1) As String
            TestListWeeks(0) = "%"
            TestListWeeks(1) = "®ång"

            EditorComBoBox.Clear()
            EditorComBoBox.Items = TestListWeeks
            SheetCuocDacBiet.Cells(e.NewRow, e.NewColumn).CellType = EditorComBoBox
        End If
        cStyle.PaintRoweaderColumnHeader(SheetCuocDacBiet, e.Row, e.Column, e.Row, e.Column, GaGCelltype)
        cStyle.PaintRoweaderColumnHeader(SheetCuocDacBiet, e.NewRow, e.NewColumn, e.NewRow, e.NewColumn, GaGCelltypeActive)

        If SheetCuocDacBiet.Rows(e.Row).Locked = False Then
            SheetCuocDacBiet.Cells(e.Row, e.Column).CellType = Nothing
        End If

        With SheetCuocDacBiet
            SetValue(CStr(.Cells(e.NewRow, 0).Value), CStr(.Cells(e.NewRow, 1).Value), CDbl(.Cells(e.NewRow, 2).Value), CStr(.Cells(e.NewRow, 3).Value))
        End With


    End Sub

    ''' <summary>
    ''' Setting SelectedIndex to 0 throws if ComboDonVi has no items.
    ''' </summary>
    Private Sub LamRongTextBox()
        Txtma.Text = ""
        TxtTen.Text = ""
        TxtGiaTri.Text = ""
        ComboDonVi.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' A rowindex of -1 means the active row. The value text has its separators converted so
    ''' TxtGiaTri holds a dot-decimal number.
    ''' </summary>
    Private Sub NapDuLieuVaoTextBox(Optional ByVal rowindex As Integer = -1)

        Dim DuLieuSo As String = String.Empty
        With SheetCuocDacBiet
            If rowindex = -1 Then
                DuLieuSo = Replace(.Cells(.ActiveRowIndex, 2).Text, _Separator, "")
                DuLieuSo = Replace(DuLieuSo, _DecimalSeparator, ".")
                Me.Txtma.Text = .Cells(.ActiveRowIndex, 0).Text
                Me.TxtTen.Text = .Cells(.ActiveRowIndex, 1).Text
                Me.TxtGiaTri.Text = DuLieuSo
                Me.ComboDonVi.Text = .Cells(.ActiveRowIndex, 3).Text
            Else
                DuLieuSo = Replace(.Cells(rowindex, 2).Text, _Separator, "")
                DuLieuSo = Replace(DuLieuSo, _DecimalSeparator, ".")
                Me.Txtma.Text = .Cells(rowindex, 0).Text
                Me.TxtTen.Text = .Cells(rowindex, 1).Text
                Me.TxtGiaTri.Text = DuLieuSo
                Me.ComboDonVi.Text = .Cells(rowindex, 3).Text
            End If
        End With
    End Sub

    ''' <summary>
    ''' Enter searches by code (type 1). The name box is cleared so only one filter shows as active.
    ''' </summary>
    Private Sub TextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        If e.KeyCode = Keys.Enter Then
            Call Me.TimKiem(Me.TextBox1.Text, 1)
            Me.TextBox2.Text = String.Empty
        End If
    End Sub


    ''' <summary>
    ''' Enter searches by name (type 2) and clears the code box.
    ''' </summary>
    Private Sub TextBox2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox2.KeyDown
        If e.KeyCode = Keys.Enter Then
            Call Me.TimKiem(Me.TextBox2.Text, 2)
            Me.TextBox1.Text = String.Empty
        End If
    End Sub


    ''' <summary>
    ''' Reloading after a successful insert makes the new row visible to the grid-based duplicate
    ''' checks.
    ''' </summary>
    Private Sub BtnThem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnThem.Click
        If Insert() Then
            Call LoadSheetCuocDacBiet(SheetCuocDacBiet)
        End If
    End Sub

    ''' <summary>
    ''' Val reads the dot-decimal text that NapDuLieuVaoTextBox produces and stops at the first
    ''' character it cannot parse, so "12.5x" gives 12.5. The old key is the active row's code cell;
    ''' the new values come from the panel.
    ''' </summary>
    Private Sub BtnSua_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSua.Click
        If Me.TxtGiaTri.Text = String.Empty Then Return

        Dim GiaTri = Val(Me.TxtGiaTri.Text)
        If CapNhat(SheetCuocDacBiet.Cells(SheetCuocDacBiet.ActiveRowIndex, 0).Text, Me.Txtma.Text, Me.TxtTen.Text, GiaTri, Me.ComboDonVi.Text, False) = True Then
            Call LoadSheetCuocDacBiet(SheetCuocDacBiet)
        End If
    End Sub

    Private Sub BtnXoabc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If XoaBieuCuoc() = True Then
            ChuaCoBieuCuoc(True)
        End If
    End Sub

    ''' <summary>
    ''' After the drop, the reload's SELECT is what decides whether the create view is shown.
    ''' </summary>
    Private Sub LinkXoaBieuCuoc_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkXoaBieuCuoc.LinkClicked
        If XoaBieuCuoc() = True Then
            Call LoadSheetCuocDacBiet(SheetCuocDacBiet)
        End If
    End Sub


    ''' <summary>
    ''' The new table is empty, so the grid is reset and restyled directly instead of reloaded.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkTaoBieuCuoc.LinkClicked
        If TaoBieuCuocDacBiet() = True Then
            Call ChuaCoBieuCuoc(False)
            SheetCuocDacBiet.Reset()
            Call StyleFp()
            Call LamRongTextBox()
        End If
    End Sub

    ''' <summary>
    ''' Clears any search filter by reloading every row and emptying both search boxes.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Call LoadSheetCuocDacBiet(SheetCuocDacBiet)
        TextBox1.Text = String.Empty
        TextBox2.Text = String.Empty
    End Sub

    Private Sub BtnXoa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnXoa.Click
        If Delete() Then
            Call LoadSheetCuocDacBiet(SheetCuocDacBiet)
        End If
    End Sub

    ''' <summary>
    ''' Toggles between the 30-pixel strip and the height saved at load. For example, 150 becomes
    ''' 30, then 150 again.
    ''' </summary>
    Private Sub btDongMo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDongMo.Click
        Dim height As Integer = PanelText.Height

        If height > 30 Then
            PanelText.Height = 30
            btDongMo.Image = My.Resources.Hien
            Me.ToolTip1.SetToolTip(Me.btDongMo, "Thu hẹp")
        Else
            PanelText.Height = PanelTextHeight
            btDongMo.Image = My.Resources.An
            Me.ToolTip1.SetToolTip(Me.btDongMo, "Mở rộng")
        End If
    End Sub

    ''' <summary>
    ''' Validation order: code field, code not already in the grid (ignoring case), name, then
    ''' value. The first failure returns False with nothing written.
    ''' </summary>
    Private Function Insert() As Boolean
        If Txtma.IsError() Then Return False
        Dim KiemTraMaCuocTonTai As Boolean = TonTaiMaCuoc(Txtma.Text.ToString())
        If KiemTraMaCuocTonTai Then
            Txtma.ShowError(True, "Đã có mã này rồi")
            Return False
        End If
        Txtma.ShowError(False, "")

        If TxtTen.IsError() Then Return False
        If TxtGiaTri.IsError Then Return False

        Dim cm As String

        ' VALUES is positional and relies on the column order Ma, Ten, GiaTri, DonVi from
        ' TaoBieuCuocDacBiet. Single quotes in the text fields are doubled.
        cm = "INSERT INTO [" + TenBieuCuoc + "] Values('" + Replace(Me.Txtma.Text, "'", "''") + "','" + Replace(Me.TxtTen.Text, "'", "''") + "'," + Me.TxtGiaTri.Text + ",'" + Replace(Me.ComboDonVi.Text, "'", "''") + "')"
        If Me.oDpCuocDb.RunSql(cm) Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Deletes by the code typed in the panel, which may differ from the active row's code, and
    ''' only after the user answers Yes.
    ''' </summary>
    Private Function Delete() As Boolean
        If Me.Txtma.Text = String.Empty Then Return False

        If MessageBox.Show("Bạn có chắc chắn muốn xoá không ?", "Xác nhận thông tin", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Dim cm As String
            Dim ma As String = Me.Txtma.Text
            If Me.Txtma.Text <> "" Then
                cm = "DELETE FROM [" + TenBieuCuoc + "] WHERE Ma='" + Replace(ma, "'", "''") + "'"
                If Me.oDpCuocDb.RunSql(cm) Then
                    Return True
                End If
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Ma is the row's current code used in WHERE; MaNew may rename it. Grid mode (kiemtradulieu
    ''' True) returns silently on an empty old code, which covers padding rows, and reports other
    ''' problems by message box. Panel mode uses the text-box error display and excludes the active
    ''' row's own code from the duplicate check.
    ''' </summary>
    Private Function CapNhat(ByVal Ma As String, ByVal MaNew As String, ByVal TenNew As String, ByVal GiaTriNew As Double, ByVal DonViNew As String, Optional ByVal kiemtradulieu As Boolean = False) As Boolean
        If kiemtradulieu Then
            ' Padding rows have no code, so edits there are rejected without a message.
            If Ma = "" Then Return False
            If MaNew = "" Then
                MessageBox.Show("Mã Cước đặc biệt không thể bỏ trống", "Đã có lỗi xẩy ra...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
            If TenNew = "" Then
                MessageBox.Show("Tên cước đặc biệt không thể bỏ trống", "Đã có lỗi xẩy ra...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            ' The edited cell already holds MaNew when Change fires, so a duplicate means a second
            ' occurrence in the grid.
            Dim KiemTraMaCuocTonTai As Boolean = Me.TonTaiMaCuocTruMaHienTai1(MaNew)
            If KiemTraMaCuocTonTai Then
                MessageBox.Show("Mã cước đặc biệt """ & MaNew & """ đã tồn tại.", "Đã có lỗi xẩy ra...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

        Else
            If SheetCuocDacBiet.Cells(SheetCuocDacBiet.ActiveRowIndex, 0).Text = String.Empty Then Return False

            If Txtma.IsError() Then Return False

            Dim KiemTraMaCuocTonTai As Boolean = TonTaiMaCuocTruMaHienTai(Txtma.Text.ToString())
            If KiemTraMaCuocTonTai Then
                Txtma.ShowError(True, "Đã tồn tại mã này rồi !")
                Return False
            End If
            Txtma.ShowError(False, "")

            If TxtTen.IsError() Then Return False

            If TxtGiaTri.IsError Then Return False
        End If

        Dim cm As String

        cm = "UPDATE [" + TenBieuCuoc + "] SET Ma='" + Replace(MaNew, "'", "''") + "',Ten='" + Replace(TenNew, "'", "''") + "',GiaTri=" + cSys.ConvertToDotDouble(GiaTriNew) + ",DonVi='" + Replace(DonViNew, "'", "''") + "'"
        cm = cm + " WHERE  Ma='" + Replace(Ma, "'", "''") + "'"
        If Me.oDpCuocDb.RunSql(cm) Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' AndAlso makes the DROP run only after the user answers Yes.
    ''' </summary>
    Private Function XoaBieuCuoc() As Boolean
        Dim cm As String
        cm = "DROP TABLE [" + TenBieuCuoc + "]"
        If MessageBox.Show("Bạn có chắc chắn muốn xoá Biểu Cước Đặc Biệt này không ?", "Xác nhận thông tin", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes AndAlso
            Me.oDpCuocDb.RunSql(cm) Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Column order here is the order Insert's VALUES list depends on. Ma holds up to 50 characters
    ''' and DonVi up to 5.
    ''' </summary>
    Private Function TaoBieuCuocDacBiet() As Boolean
        Dim cm As String
        cm = "CREATE TABLE [" + TenBieuCuoc + "](Ma Text(50),Ten Memo,GiaTri Double,DonVi Text(5))"
        If MessageBox.Show("Bạn có chắc chắn muốn Tạo mới Biểu Cước Đặc Biệt không ?", "Xác nhận thông tin", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            If Me.oDpCuocDb.RunSql(cm) Then
                Return True
            Else
                MsgBox("Không thể tạo mới biểu cước đặc biệt", MsgBoxStyle.Critical, "Thông Báo")
            End If

        End If
        Return False
    End Function


    Private Sub SetValue(ByVal ma As String, ByVal ten As String, ByVal gt As Double, ByVal dv As String)
        Value.Ma = ma
        Value.Ten = ten
        Value.GiaTri = gt
        Value.DonVi = dv
    End Sub

    ''' <summary>
    ''' Case-insensitive scan of every grid row. After a TimKiem filter, only the rows found are
    ''' checked.
    ''' </summary>
    Private Function TonTaiMaCuoc(ByVal mc As String) As Boolean
        With SheetCuocDacBiet
            For i As Integer = 0 To .RowCount - 1
                If UCase(mc) = UCase(.Cells(i, 0).Value) Then Return True
            Next
        End With

        Return False
    End Function


    ''' <summary>
    ''' Được sử dụng trong trường hợp thay đổi mã cuoc
    ''' </summary>
    ''' <param name="smc">Sheet mã cước cuocvc</param>
    ''' <returns>
    '''     <para>
    '''         True - Sheet hiện tại đã có mã cước tồn tại, 
    '''     </para>
    '''     <para>
    '''         False - Sheet hiện tại chưa có mã cươc!
    '''     </para>
    ''' </returns>
    ''' <remarks>Không support trường hợp keo thả dữ liệu với số dòng lớn</remarks>
    Private Function TonTaiMaCuocTruMaHienTai(ByVal smc As String) As Boolean
        Dim macuocht As String
        With SheetCuocDacBiet
            ' Lấy làm mã cước hiện tại
            macuocht = .Cells(.ActiveRowIndex, 0).Value
            ' Kiểm tra xem mã cước sheet cuocvc có mã cước nào giống với macuocht không ?
            For i As Integer = 0 To .RowCount - 1
                ' Matching the active row's own code, in any case, never counts. For example,
                ' active "A1" retyped as "a1" passes, but "B2" fails if any row holds "b2".
                If UCase(smc) = UCase(.Cells(i, 0).Value) And Not (UCase(smc) = UCase(macuocht)) Then Return True
            Next
        End With

        Return False
    End Function

    ''' <summary>Hàm này dược szử dụng sua lỗi : Thêm Cước đặc biệt mã L nhưng nó chưa thêm được vì nó đã tồn tại trước đó </summary>
    Private Function TonTaiMaCuocTruMaHienTai1(ByVal smc As String) As Boolean
        ' Returns True only on a second match. One match is expected because the edited cell is
        ' already in the grid.
        Dim dem As Integer
        With SheetCuocDacBiet
            For i As Integer = 0 To .RowCount - 1
                If UCase(smc) = UCase(.Cells(i, 0).Value) Then
                    dem += 1
                    If dem > 1 Then
                        Return True
                    End If
                End If
            Next
        End With

        Return False
    End Function

    ''' <summary>
    ''' Same flow as LoadSheetCuocDacBiet, but filtered by a contains match on code (type 1) or name
    ''' (otherwise), with whole rows locked or unlocked instead of a cell range.
    ''' </summary>
    Private Sub TimKiem(ByVal Str As String, ByVal KieuTimKiem As Byte)
        Dim DaTa As New DataSet

        Dim sql As String = ""
        If KieuTimKiem = 1 Then
            ' The pattern has % on both sides, so it matches codes that contain the typed text.
            ' The name search below works the same way.
            sql = "SELECT  *  FROM [" + TenBieuCuoc + "] WHERE Ma LIKE '%" + Replace(Str, "'", "''") + "%' ORDER BY Ma"
        Else
            sql = "SELECT  *  FROM [" + TenBieuCuoc + "] WHERE Ten LIKE '%" + Replace(Str, "'", "''") + "%' ORDER BY Ma"
        End If
        Dim FileName As String = Me.DDDenDonGiaCacTinh + "\" + Me.TenThuMuc + "\" + Me.TenFileCuocvc
        If oDpCuocDb.Connect(FileName) Then
            If oDpCuocDb.OpenDataset(DaTa, sql) Then
                SheetCuocDacBiet.DataSource = DaTa.Tables(0)
                If SheetCuocDacBiet.RowCount <= 0 Then
                    NoRecord = True
                    SheetCuocDacBiet.RowCount = 30 ' Tao mot cai de o day bang record
                    For i As Integer = 0 To SheetCuocDacBiet.RowCount - 1
                        SheetCuocDacBiet.Rows(i).Locked = True
                    Next i
                    LamRongTextBox()
                Else
                    NoRecord = False
                    Dim RowNumCTCT As Integer = SheetCuocDacBiet.RowCount
                    If SheetCuocDacBiet.RowCount < 30 Then ' Neu so dong nho gui ve be hon 30
                        SheetCuocDacBiet.RowCount = 30 ' set lai 30 de cho xem cho dep mat
                        For i As Integer = 0 To RowNumCTCT
                            SheetCuocDacBiet.Rows(i).Locked = False
                        Next i
                        ' Padding rows after the last match are locked so they cannot be edited.
                        For i As Integer = RowNumCTCT To SheetCuocDacBiet.RowCount - 1
                            SheetCuocDacBiet.Rows(i).Locked = True
                        Next i
                    End If

                    NapDuLieuVaoTextBox()
                End If
                Call StyleFp()
                ' The snapshot FpSpread1_Change keys an in-grid edit on is retaken for the rows found.
                With SheetCuocDacBiet
                    SetValue(CStr(.Cells(.ActiveRowIndex, 0).Value), CStr(.Cells(.ActiveRowIndex, 1).Value), CDbl(.Cells(.ActiveRowIndex, 2).Value), CStr(.Cells(.ActiveRowIndex, 3).Value))
                End With
            End If
        End If

        DaTa.Dispose()
        DaTa = Nothing
    End Sub


#Region "Message Functions"
    ''' <summary>
    ''' Handles the provider's Errors event. Codes 1 (no database file) and 2 (cannot connect) show
    ''' a message and close the form, which runs Destructor; code 3 is ignored.
    ''' </summary>
    Private Sub Fun_Errors(ByVal err As Integer) Handles oDpCuocDb.Errors

        Select Case err
            Case 1
                MessageBox.Show("Không tồn tại File chứa CSDL", "Đã có lỗi sẩy ra.", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
            Case 2
                MessageBox.Show("Không thể kết nối đến Cơ sở dữ liệu", "Đã có lỗi sẩy ra.", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
            Case 3
                Exit Select
        End Select
    End Sub
    ''' <summary>
    ''' Closes the provider's connection, then releases the grid, provider, header styles and
    ''' snapshot. It is called from FormClosed.
    ''' </summary>
    Public Sub Destructor()
        oDpCuocDb.CloseConnect()
        Call FpSpread1.Dispose()
        Me.SheetCuocDacBiet = Nothing
        Call Me.FpSpread1.Dispose()
        Me.FpSpread1 = Nothing
        oDpCuocDb = Nothing
        Me.GaGCelltype = Nothing
        Me.GaGCelltypeActive = Nothing
        Me.Value = Nothing
    End Sub
#End Region

End Class
