' Draws cell borders on a FarPoint Spread SheetView for one rectangular block of cells, held as
' start and end row and column indices. A caller sets up the block, either through a constructor
' or by setting the fields, and then calls one drawing method with the sheet. Each method assigns
' borders to sub-ranges in a fixed order, so where ranges overlap the later assignment replaces
' the earlier one. The block's first column is handled apart from the others and gets a left edge
' that the other columns lack.
Imports FarPoint.Win.Spread
Imports FarPoint.Win
Imports System.Drawing.Drawing2D


Friend Class cVungDinhDang


#Region "Bien rieng"
    ''' <summary>
    ''' DongDau..DongCuoi are the inclusive row span and CotDau..CotCuoi the inclusive column span
    ''' passed to Sheet.Cells. The methods expect each start to be no greater than its end.
    ''' </summary>
    Friend DongDau As UShort
    Friend DongCuoi As UShort
    Friend CotDau As UShort
    Friend CotCuoi As UShort
#End Region


#Region "Bien cong cong"
    ''' <summary>
    ''' Leaves all four bounds at zero, so the fields must be set before any drawing call.
    ''' </summary>
    Friend Sub New()
    End Sub

    ''' <summary>
    ''' The arguments come as two corners, first row and column and then last row and column, which
    ''' differs from the field order.
    ''' </summary>
    Friend Sub New(ByVal Dong1 As UShort, ByVal Cot1 As UShort, ByVal Dong2 As UShort, ByVal Cot2 As UShort)
        DongDau = Dong1
        DongCuoi = Dong2
        CotDau = Cot1
        CotCuoi = Cot2
    End Sub
#End Region

#Region "Chuc nang rieng"

    ''' <summary>
    ''' The LineBorder flags run left, top, right, bottom. Example with rows 2..4 and columns 0..3:
    ''' the whole block first gets top, right and bottom lines. Row 4 is then reset to right and
    ''' bottom only. Last, column 0 in rows 2..4 gets a full box, which overwrites both earlier
    ''' steps.
    ''' </summary>
    Friend Function KeLuoiTieuDe(ByRef Sheet As SheetView) As Integer
        Dim r As Cell

        r = Sheet.Cells(DongDau, CotDau, DongCuoi, CotCuoi)
        r.Border = New LineBorder(Color.Black, 1, False, True, True, True)
        ' With a single row, only the first cell is boxed, and the rest keep their top, right and
        ' bottom lines.
        If DongDau = DongCuoi Then
            r = Sheet.Cells(DongDau, CotDau)
            r.Border = New LineBorder(Color.Black, 1, True, True, True, True)
        Else
            r = Sheet.Cells(DongCuoi, CotDau, DongCuoi, CotCuoi)
            r.Border = New LineBorder(Color.Black, 1, False, False, True, True)
            r = Sheet.Cells(DongDau, CotDau, DongCuoi, CotDau)
            r.Border = New LineBorder(Color.Black, 1, True, True, True, True)
        End If

        r = Nothing

    End Function

    ''' <summary>
    ''' Touches only the last row. Every cell gets solid right and bottom lines, and the first cell
    ''' also gets a solid left line so the row's outer edge closes.
    ''' </summary>
    Friend Function KeDongCuoi(ByRef Sheet As SheetView) As Integer
        Dim Left As FarPoint.Win.ComplexBorderSide = Nothing
        Dim Right As FarPoint.Win.ComplexBorderSide = New FarPoint.Win.ComplexBorderSide(Color.Black, 1, Drawing2D.DashStyle.Solid)
        Dim Top As FarPoint.Win.ComplexBorderSide = Nothing
        Dim Bottom As FarPoint.Win.ComplexBorderSide = New FarPoint.Win.ComplexBorderSide(Color.Black, 1, Drawing2D.DashStyle.Solid)
        Dim newBorder As FarPoint.Win.ComplexBorder
        Dim chircell As Cell

        ' A Nothing side leaves that edge without a line.
        newBorder = New FarPoint.Win.ComplexBorder(Left, Top, Right, Bottom)
        chircell = Sheet.Cells(DongCuoi, CotDau + 1, DongCuoi, CotCuoi)
        chircell.Border = newBorder

        Left = New FarPoint.Win.ComplexBorderSide(Color.Black, 1, Drawing2D.DashStyle.Solid)
        newBorder = New FarPoint.Win.ComplexBorder(Left, Top, Right, Bottom)
        chircell = Sheet.Cells(DongCuoi, CotDau)
        chircell.Border = newBorder

        Left = Nothing
        Right = Nothing
        Top = Nothing
        Bottom = Nothing
        newBorder = Nothing
        chircell = Nothing
    End Function

    ''' <summary>
    ''' Unlike KeLuoiNoiDung, every row here gets the dotted bottom line, including the last row.
    ''' </summary>
    Friend Function KeLuoiNoiDungGiua(ByRef Sheet As SheetView) As Integer
        ' The dash pattern draws one unit and skips one unit, which gives a dotted line.
        Dim nhacodinh As Single() = {1.0F, 1.0F}
        Dim mangghep As Single()
        Dim Left As FarPoint.Win.ComplexBorderSide = Nothing
        Dim Right As FarPoint.Win.ComplexBorderSide = New FarPoint.Win.ComplexBorderSide(Color.Black, 1, Drawing2D.DashStyle.Solid)
        Dim Top As FarPoint.Win.ComplexBorderSide = Nothing
        Dim Bottom As FarPoint.Win.ComplexBorderSide = New FarPoint.Win.ComplexBorderSide(Color.Black, 1, Drawing2D.DashStyle.Custom, nhacodinh, mangghep)
        Dim newBorder As FarPoint.Win.ComplexBorder
        Dim chircell As Cell


        newBorder = New FarPoint.Win.ComplexBorder(Left, Top, Right, Bottom)
        chircell = Sheet.Cells(DongDau, CotDau + 1, DongCuoi, CotCuoi)
        chircell.Border = newBorder

        Left = New FarPoint.Win.ComplexBorderSide(Color.Black, 1, Drawing2D.DashStyle.Solid)
        newBorder = New FarPoint.Win.ComplexBorder(Left, Top, Right, Bottom)
        chircell = Sheet.Cells(DongDau, CotDau, DongCuoi, CotDau)
        chircell.Border = newBorder

        nhacodinh = Nothing

        Left = Nothing
        Right = Nothing
        Top = Nothing
        Bottom = Nothing
        newBorder = Nothing
        chircell = Nothing
    End Function

    ''' <summary>
    ''' Example with rows 5..7 and columns 1..4: rows 5 and 6 get dotted bottoms and row 7 gets a
    ''' solid bottom. Column 1 also carries a solid left line in every row.
    ''' </summary>
    Friend Function KeLuoiNoiDung(ByRef Sheet As SheetView) As Integer
        Dim nhacodinh As Single() = {1.0F, 1.0F}
        Dim mangghep As Single()
        Dim Left As FarPoint.Win.ComplexBorderSide = Nothing
        Dim Right As FarPoint.Win.ComplexBorderSide
        Dim Top As FarPoint.Win.ComplexBorderSide = Nothing
        Dim Bottom As FarPoint.Win.ComplexBorderSide
        Dim newBorder As FarPoint.Win.ComplexBorder
        Dim chircell As Cell

        ' The guard skips this step for a single-row block, where DongCuoi - 1 would end the range
        ' above its start row. The block then gets only the solid-bottom steps.
        If DongCuoi > DongDau Then
            chircell = Sheet.Cells(DongDau, CotDau + 1, DongCuoi - 1, CotCuoi)
            Left = Nothing
            Top = Nothing
            Right = New FarPoint.Win.ComplexBorderSide(Color.Black, 1, Drawing2D.DashStyle.Solid)
            Bottom = New FarPoint.Win.ComplexBorderSide(Color.Black, 1, Drawing2D.DashStyle.Custom, nhacodinh, mangghep)
            newBorder = New FarPoint.Win.ComplexBorder(Left, Top, Right, Bottom)
            chircell.Border = newBorder
        End If

        ' The last row is drawn after the upper rows so that its solid bottom closes the block.
        chircell = Sheet.Cells(DongCuoi, CotDau + 1, DongCuoi, CotCuoi)
        Left = Nothing
        Top = Nothing
        Right = New FarPoint.Win.ComplexBorderSide(Color.Black, 1, Drawing2D.DashStyle.Solid)
        Bottom = New FarPoint.Win.ComplexBorderSide(Color.Black, 1, Drawing2D.DashStyle.Solid)
        newBorder = New FarPoint.Win.ComplexBorder(Left, Top, Right, Bottom)
        chircell.Border = newBorder

        If DongCuoi > DongDau Then
            chircell = Sheet.Cells(DongDau, CotDau, DongCuoi - 1, CotDau)
            Left = New FarPoint.Win.ComplexBorderSide(Color.Black, 1, Drawing2D.DashStyle.Solid)
            Top = Nothing
            Right = New FarPoint.Win.ComplexBorderSide(Color.Black, 1, Drawing2D.DashStyle.Solid)
            Bottom = New FarPoint.Win.ComplexBorderSide(Color.Black, 1, Drawing2D.DashStyle.Custom, nhacodinh, mangghep)
            newBorder = New FarPoint.Win.ComplexBorder(Left, Top, Right, Bottom)
            chircell.Border = newBorder
        End If

        ' The first column's last cell is set last, so it keeps solid left, right and bottom
        ' lines.
        chircell = Sheet.Cells(DongCuoi, CotDau)
        Left = New FarPoint.Win.ComplexBorderSide(Color.Black, 1, Drawing2D.DashStyle.Solid)
        Top = Nothing
        Right = New FarPoint.Win.ComplexBorderSide(Color.Black, 1, Drawing2D.DashStyle.Solid)
        Bottom = New FarPoint.Win.ComplexBorderSide(Color.Black, 1, Drawing2D.DashStyle.Solid)
        newBorder = New FarPoint.Win.ComplexBorder(Left, Top, Right, Bottom)
        chircell.Border = newBorder

        nhacodinh = Nothing
        Left = Nothing
        Right = Nothing
        Top = Nothing
        Bottom = Nothing
        newBorder = Nothing
        chircell = Nothing
    End Function

#End Region
End Class
