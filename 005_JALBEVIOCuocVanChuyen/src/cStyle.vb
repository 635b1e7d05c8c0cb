' Applies one gradient cell type to row-header column 0 over rows row1 to row2 and to
' column-header row 0 over columns col1 to col2.
Imports FarPoint.Win.Spread
Friend Class cStyle
    Public Shared Sub PaintRoweaderColumnHeader(ByVal Sheet As FarPoint.Win.Spread.SheetView, ByVal row1 As Integer, ByVal col1 As Integer, ByVal row2 As Integer, ByVal col2 As Integer, ByVal GaGCelltype As cGradientGeneralCellType)
        Sheet.RowHeader.Cells(row1, 0, row2, 0).CellType = GaGCelltype
        Sheet.ColumnHeader.Cells(0, col1, 0, col2).CellType = GaGCelltype
    End Sub
End Class
