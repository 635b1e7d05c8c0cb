''' <summary>
''' Holds a rectangular block of a FarPoint Spread sheet and draws grid borders over it. The block
''' runs from row DongDau to DongCuoi and from column CotDau to CotCuoi, with both ends included.
''' Each drawing method splits the block into overlapping cell ranges and assigns their borders in a
''' fixed order, so on any cell two ranges share, the later border replaces the earlier one.
''' KeLuoiTieuDe draws plain LineBorder grids, and KeLuoiNoiDung draws ComplexBorder grids with
''' dotted row lines and solid left, right and bottom edges. The overloads taking a Color use that
''' color in place of black. Set the fields before calling any method.
''' </summary>
Public Class cVungDinhDang
    ''' <summary>
    ''' All four are UShort and are passed straight to Sheet.Cells in its (row, column, row2,
    ''' column2) order.
    ''' </summary>
    Friend DongDau, DongCuoi, CotDau, CotCuoi As UShort
    ''' <summary>
    ''' Leaves every bound at 0, so the caller must fill the fields before drawing.
    ''' </summary>
    Friend Sub New()
    End Sub
    ''' <summary>
    ''' The arguments come in corner pairs: Dong1 and Cot1 give the top-left cell, Dong2 and Cot2
    ''' the bottom-right cell. This differs from the order in which the fields are declared.
    ''' </summary>
    Public Sub New(ByVal Dong1 As UShort, ByVal Cot1 As UShort, ByVal Dong2 As UShort, ByVal Cot2 As UShort)
        DongDau = Dong1
        DongCuoi = Dong2
        CotDau = Cot1
        CotCuoi = Cot2
    End Sub
    ''' <summary>
    ''' The steps run from the widest range to the narrowest. The whole block first gets left, top
    ''' and bottom lines. The last row then drops its top line, which the row above's bottom line
    ''' already draws when the block has more than one row. The top-right cell gets all four sides,
    ''' and the bottom-right cell gets left, right and bottom. The Integer result is never assigned,
    ''' so it is 0.
    ''' </summary>
    Public Function KeLuoiTieuDe(ByRef Sheet As FarPoint.Win.Spread.SheetView) As Integer
        Dim Cell As FarPoint.Win.Spread.Cell
        Cell = Sheet.Cells(DongDau, CotDau, DongCuoi, CotCuoi)
        ' The LineBorder flags are left, top, right, bottom, each drawn with a thickness of 1.
        Cell.Border = New FarPoint.Win.LineBorder(System.Drawing.Color.Black, 1, True, True, False, True)
        Cell = Sheet.Cells(DongCuoi, CotDau, DongCuoi, CotCuoi)
        Cell.Border = New FarPoint.Win.LineBorder(System.Drawing.Color.Black, 1, True, False, False, True)
        Cell = Sheet.Cells(DongDau, CotCuoi, DongDau, CotCuoi)
        Cell.Border = New FarPoint.Win.LineBorder(System.Drawing.Color.Black, 1, True, True, True, True)
        Cell = Sheet.Cells(DongCuoi, CotCuoi, DongCuoi, CotCuoi)
        Cell.Border = New FarPoint.Win.LineBorder(System.Drawing.Color.Black, 1, True, False, True, True)
        Cell = Nothing
    End Function
    ''' <summary>
    ''' Draws the same layout in Color, except that the third step boxes the cells from CotCuoi - 2
    ''' to CotCuoi in the first row. For example, CotCuoi = 5 boxes columns 3, 4 and 5 there.
    ''' </summary>
    Friend Function KeLuoiTieuDe(ByRef Sheet As FarPoint.Win.Spread.SheetView, ByRef Color As System.Drawing.Color) As Integer
        Dim Cell As FarPoint.Win.Spread.Cell
        Cell = Sheet.Cells(DongDau, CotDau, DongCuoi, CotCuoi)
        Cell.Border = New FarPoint.Win.LineBorder(Color, 1, True, True, False, True)
        Cell = Sheet.Cells(DongCuoi, CotDau, DongCuoi, CotCuoi)
        Cell.Border = New FarPoint.Win.LineBorder(Color, 1, True, False, False, True)
        Cell = Sheet.Cells(DongDau, CotCuoi - 2, DongDau, CotCuoi)
        Cell.Border = New FarPoint.Win.LineBorder(Color, 1, True, True, True, True)
        Cell = Sheet.Cells(DongCuoi, CotCuoi, DongCuoi, CotCuoi)
        Cell.Border = New FarPoint.Win.LineBorder(Color, 1, True, False, True, True)
        Cell = Nothing
    End Function
    ''' <summary>
    ''' Splits the block into four parts. For DongDau=3, DongCuoi=7, CotDau=1 and CotCuoi=4, these
    ''' are rows 3–6 × columns 1–3, row 7 × columns 1–3, rows 3–6 × column 4, and cell (7,4).
    ''' </summary>
    Public Function KeLuoiNoiDung(ByRef Sheet As FarPoint.Win.Spread.SheetView) As Integer
        Dim Cell As FarPoint.Win.Spread.Cell
        Dim Line1, Line2, Line3, Line4 As FarPoint.Win.ComplexBorderSide
        Dim Border1 As FarPoint.Win.ComplexBorder
        Cell = Sheet.Cells(DongDau, CotDau, DongCuoi - 1, CotCuoi - 1)
        ' ComplexBorder takes its sides as left, top, right, bottom. Interior cells get a solid
        ' left line, zero-width top and right sides and a dotted bottom line of width 1, which
        ' puts dots between the rows.
        Line1 = New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black, 1, System.Drawing.Drawing2D.DashStyle.Solid)
        Line2 = New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black, 0, System.Drawing.Drawing2D.DashStyle.Dot)
        Line3 = New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black, 0, System.Drawing.Drawing2D.DashStyle.Solid)
        Line4 = New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black, 1, System.Drawing.Drawing2D.DashStyle.Dot)
        Border1 = New FarPoint.Win.ComplexBorder(Line1, Line2, Line3, Line4)
        Cell.Border = Border1
        ' The last row keeps the interior pattern except for a solid bottom side, which closes the
        ' block.
        Cell = Sheet.Cells(DongCuoi, CotDau, DongCuoi, CotCuoi - 1)
        Line1 = New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black, 1, System.Drawing.Drawing2D.DashStyle.Solid)
        Line2 = New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black, 0, System.Drawing.Drawing2D.DashStyle.Dot)
        Line3 = New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black, 0, System.Drawing.Drawing2D.DashStyle.Solid)
        Line4 = New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black, 1, System.Drawing.Drawing2D.DashStyle.Solid)
        Border1 = New FarPoint.Win.ComplexBorder(Line1, Line2, Line3, Line4)
        Cell.Border = Border1
        ' The last column widens its right side to 1 to form the solid right edge, while its
        ' bottom stays dotted.
        Cell = Sheet.Cells(DongDau, CotCuoi, DongCuoi - 1, CotCuoi)
        Line1 = New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black, 1, System.Drawing.Drawing2D.DashStyle.Solid)
        Line2 = New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black, 0, System.Drawing.Drawing2D.DashStyle.Dot)
        Line3 = New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black, 1, System.Drawing.Drawing2D.DashStyle.Solid)
        Line4 = New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black, 1, System.Drawing.Drawing2D.DashStyle.Dot)
        Border1 = New FarPoint.Win.ComplexBorder(Line1, Line2, Line3, Line4)
        Cell.Border = Border1
        ' The bottom-right cell takes both the solid right edge and the solid bottom edge.
        Cell = Sheet.Cells(DongCuoi, CotCuoi, DongCuoi, CotCuoi)
        Line1 = New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black, 1, System.Drawing.Drawing2D.DashStyle.Solid)
        Line2 = New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black, 0, System.Drawing.Drawing2D.DashStyle.Dot)
        Line3 = New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black, 1, System.Drawing.Drawing2D.DashStyle.Solid)
        Line4 = New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black, 1, System.Drawing.Drawing2D.DashStyle.Solid)
        Border1 = New FarPoint.Win.ComplexBorder(Line1, Line2, Line3, Line4)
        Cell.Border = Border1

        ' Clearing the locals only drops these references; the borders already assigned to the
        ' sheet remain.
        Line1 = Nothing
        Line2 = Nothing
        Line3 = Nothing
        Line4 = Nothing
        Cell = Nothing
        Border1 = Nothing
    End Function
    ''' <summary>
    ''' Draws the same four-part layout as the black KeLuoiNoiDung, with every side in Color. Sheet
    ''' is passed ByVal here, so setting it to Nothing at the end clears only the local copy and
    ''' leaves the caller's variable unchanged.
    ''' </summary>
    Friend Function KeLuoiNoiDung(ByVal Sheet As FarPoint.Win.Spread.SheetView, ByRef Color As System.Drawing.Color) As Integer
        Dim Cell As FarPoint.Win.Spread.Cell
        Dim Line1, Line2, Line3, Line4 As FarPoint.Win.ComplexBorderSide
        Dim Border1 As FarPoint.Win.ComplexBorder
        Cell = Sheet.Cells(DongDau, CotDau, DongCuoi - 1, CotCuoi - 1)
        Line1 = New FarPoint.Win.ComplexBorderSide(Color, 1, System.Drawing.Drawing2D.DashStyle.Solid)
        Line2 = New FarPoint.Win.ComplexBorderSide(Color, 0, System.Drawing.Drawing2D.DashStyle.Dot)
        Line3 = New FarPoint.Win.ComplexBorderSide(Color, 0, System.Drawing.Drawing2D.DashStyle.Solid)
        Line4 = New FarPoint.Win.ComplexBorderSide(Color, 1, System.Drawing.Drawing2D.DashStyle.Dot)
        Border1 = New FarPoint.Win.ComplexBorder(Line1, Line2, Line3, Line4)
        Cell.Border = Border1
        Cell = Sheet.Cells(DongCuoi, CotDau, DongCuoi, CotCuoi - 1)
        Line1 = New FarPoint.Win.ComplexBorderSide(Color, 1, System.Drawing.Drawing2D.DashStyle.Solid)
        Line2 = New FarPoint.Win.ComplexBorderSide(Color, 0, System.Drawing.Drawing2D.DashStyle.Dot)
        Line3 = New FarPoint.Win.ComplexBorderSide(Color, 0, System.Drawing.Drawing2D.DashStyle.Solid)
        Line4 = New FarPoint.Win.ComplexBorderSide(Color, 1, System.Drawing.Drawing2D.DashStyle.Solid)
        Border1 = New FarPoint.Win.ComplexBorder(Line1, Line2, Line3, Line4)
        Cell.Border = Border1
        Cell = Sheet.Cells(DongDau, CotCuoi, DongCuoi - 1, CotCuoi)
        Line1 = New FarPoint.Win.ComplexBorderSide(Color, 1, System.Drawing.Drawing2D.DashStyle.Solid)
        Line2 = New FarPoint.Win.ComplexBorderSide(Color, 0, System.Drawing.Drawing2D.DashStyle.Dot)
        Line3 = New FarPoint.Win.ComplexBorderSide(Color, 1, System.Drawing.Drawing2D.DashStyle.Solid)
        Line4 = New FarPoint.Win.ComplexBorderSide(Color, 1, System.Drawing.Drawing2D.DashStyle.Dot)
        Border1 = New FarPoint.Win.ComplexBorder(Line1, Line2, Line3, Line4)
        Cell.Border = Border1
        Cell = Sheet.Cells(DongCuoi, CotCuoi, DongCuoi, CotCuoi)
        Line1 = New FarPoint.Win.ComplexBorderSide(Color, 1, System.Drawing.Drawing2D.DashStyle.Solid)
        Line2 = New FarPoint.Win.ComplexBorderSide(Color, 0, System.Drawing.Drawing2D.DashStyle.Dot)
        Line3 = New FarPoint.Win.ComplexBorderSide(Color, 1, System.Drawing.Drawing2D.DashStyle.Solid)
        Line4 = New FarPoint.Win.ComplexBorderSide(Color, 1, System.Drawing.Drawing2D.DashStyle.Solid)
        Border1 = New FarPoint.Win.ComplexBorder(Line1, Line2, Line3, Line4)
        Cell.Border = Border1

        Line1 = Nothing
        Line2 = Nothing
        Line3 = Nothing
        Line4 = Nothing
        Cell = Nothing
        Border1 = Nothing
        Sheet = Nothing
    End Function
End Class
