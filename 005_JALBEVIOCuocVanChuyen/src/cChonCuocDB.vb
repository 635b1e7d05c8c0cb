' Shows the rows of a charge table from an external database in a grid and lets the user pick one,
' reporting the pick back to the caller's spread. The caller sets PathDb, TenBieuCuocDB, the
' number-format fields and FpSpread before the form loads. On load, LoadSheetCuocDacBiet binds the
' query result to ShCdb and styles it, then the headers are painted with GaGCelltype.
' Double-click, Enter and Button1 all go through FpSpread1_CellDoubleClick, which sets Value and
' DaChon and closes the form.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.CellType
Public Class cChonCuocDB
    Public PathDb As String = ""
    Public DecimalPlacesCuocDB As Byte = 2
    Public DecimalSeparator As Char = ","c
    Public Separator As Char = "."c
    ''' <summary>
    ''' Concatenated directly into the SELECT text as the table name, so it must be a bare table
    ''' name; rows come back sorted by the Ma column.
    ''' </summary>
    Public TenBieuCuocDB As String = ""
    Friend GaGCelltype As cGradientGeneralCellType
    Friend GaGCelltypeActive As cGradientGeneralCellType
    ''' <summary>
    ''' The caller's spread; must be set before a selection is accepted, because the chosen row is
    ''' marked on its active sheet.
    ''' </summary>
    Public FpSpread As FarPoint.Win.Spread.FpSpread
    Public DaChon As Boolean = False
    Public Value As String = ""

#Region "Style"
    Private Sub StyleFp()
        Dim Shttmp As FarPoint.Win.Spread.SheetView
        Shttmp = ShCdb
        Shttmp.Columns(0).Width = 40
        Shttmp.ColumnHeader.Columns(0).Width = 70
        Shttmp.ColumnHeader.Cells(0, 0).Text = "Mã Cước"

        Shttmp.ColumnHeader.Columns(1).Width = 400
        Shttmp.ColumnHeader.Cells(0, 1).Text = "Tên Cước"

        Shttmp.ColumnHeader.Columns(2).Width = 60
        Shttmp.ColumnHeader.Cells(0, 2).Text = "Giá Trị"

        Shttmp.ColumnHeader.Columns(3).Width = 80
        Shttmp.ColumnHeader.Cells(0, 3).Text = "Đơn Vị Tính"
        ' Runs after data binding, so the grid ends up with exactly ten columns whatever the table
        ' returned.
        Shttmp.ColumnCount = 10

        'Đơn giá
        Dim NumberCellType1 As New FarPoint.Win.Spread.CellType.NumberCellType
        NumberCellType1.FixedPoint = False
        ' Column 2 uses the caller-supplied decimal places and separators, so the figures follow
        ' the caller's format rather than the machine culture.
        NumberCellType1.DecimalPlaces = DecimalPlacesCuocDB
        NumberCellType1.DecimalSeparator = DecimalSeparator
        NumberCellType1.Separator = Separator
        NumberCellType1.ShowSeparator = True
        ShCdb.Columns(2).CellType = NumberCellType1
        NumberCellType1.Dispose()

        Shttmp.Columns(0).HorizontalAlignment = CellHorizontalAlignment.Center
        Shttmp.Columns(3).HorizontalAlignment = CellHorizontalAlignment.Center
        Shttmp = Nothing
    End Sub
#End Region

#Region "Function and Sub"

    Private Function LoadSheetCuocDacBiet() As Boolean
        Dim cData As New cDataProvider
        Dim RowAdd As Integer = 0
        Dim dsCuocDB As New DataSet
        Dim KetQua As Boolean
        Dim str As String = String.Empty

        str = "SELECT  *  FROM " & TenBieuCuocDB & " ORDER BY Ma"
        ' The file the caller names in PathDb is the one opened, and HT keeps it for the module.
        HT.PathDBCuocDbo = PathDb
        ' Connect must succeed before OpenDataset runs; if either fails, KetQua stays False and
        ' the sheet is neither filled nor styled.
        If cData.Connect(PathDb) AndAlso cData.OpenDataset(dsCuocDB, str) Then
            ShCdb.DataSource = dsCuocDB.Tables(0)
            ' Pads the grid to at least 30 rows: 12 loaded rows become 30 with 18 blank, and 45
            ' rows stay 45. Blank rows can never be chosen because they fail the non-empty check.
            If ShCdb.RowCount <= 0 Then
                ShCdb.RowCount = 30
            Else
                RowAdd = ShCdb.RowCount
                If ShCdb.RowCount < 30 Then
                    ShCdb.RowCount = 30
                End If
            End If
            Call StyleFp()
            KetQua = True
        End If
        dsCuocDB.Dispose()
        dsCuocDB = Nothing
        cData = Nothing
        Return KetQua
    End Function
#End Region

#Region "Load"
    Private Sub cChonCuocDB_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim Shttmp As FarPoint.Win.Spread.SheetView
        Call LoadSheetCuocDacBiet()
        Shttmp = ShCdb
        ' The range runs to RowCount - 1 and ColumnCount - 1, so it covers the padded rows and all
        ' ten columns.
        Call cStyle.PaintRoweaderColumnHeader(ShCdb, 0, 0, Shttmp.RowCount - 1, Shttmp.ColumnCount - 1, GaGCelltype)
        Shttmp.SheetCornerStyle.CellType = GaGCelltype
        Shttmp = Nothing
    End Sub
#End Region

#Region "Create object"
    Public Sub New()

        ' This call is required by the designer.

        InitializeComponent()
        GaGCelltype = New cGradientGeneralCellType
        GaGCelltypeActive = New cGradientGeneralCellType

        GaGCelltype.TopColor = Color.White
        GaGCelltype.BottomColor = Color.FromArgb(255, 234, 242, 251)
        GaGCelltypeActive.TopColor = Color.LemonChiffon
        GaGCelltypeActive.BottomColor = Color.Orange
    End Sub

    ''' <summary>
    ''' Only drops references; the caller must call it explicitly after reading Value and DaChon.
    ''' </summary>
    Public Sub Destructor()
        GaGCelltype = Nothing
        GaGCelltypeActive = Nothing
        ShCdb = Nothing
        FpSpread1 = Nothing
        FpSpread = Nothing
    End Sub
#End Region

    Private Sub FpSpread1_CellDoubleClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles FpSpread1.CellDoubleClick
        ' Shtt is the caller's sheet, not ShCdb.
        Dim Shtt As FarPoint.Win.Spread.SheetView = FpSpread.ActiveSheet
        ' A row counts only when its first four cells all have text.
        If ShCdb.Cells(ShCdb.ActiveRowIndex, 0).Text <> String.Empty AndAlso _
            ShCdb.Cells(ShCdb.ActiveRowIndex, 1).Text <> String.Empty AndAlso _
            ShCdb.Cells(ShCdb.ActiveRowIndex, 2).Text <> String.Empty AndAlso _
            ShCdb.Cells(ShCdb.ActiveRowIndex, 3).Text <> String.Empty Then

            Value = ShCdb.Cells(ShCdb.ActiveRowIndex, 1).Text
            ' Writes integer 1 into column 13 of the caller's active row as the selection mark.
            Shtt.Cells(Shtt.ActiveRowIndex, 13).Value = 1I
            DaChon = True
            Me.Close()
        Else
            ' The form stays open so the user can pick another row.
            DaChon = False
        End If

        Shtt = Nothing
    End Sub

    Private Sub FpSpread1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FpSpread1.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Nothing is safe to pass because the handler reads only the active row, never its
            ' arguments.
            FpSpread1_CellDoubleClick(Nothing, Nothing)
        End If
        If e.KeyCode = Keys.Escape Then
            ' Closes without touching DaChon, so it keeps whatever value it already had.
            Me.Close()
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        FpSpread1_CellDoubleClick(Nothing, Nothing)
    End Sub
End Class
