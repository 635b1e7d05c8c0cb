Imports System.Data
Imports System.Drawing
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

''' <summary>The grid rules of the FarPoint stand-in that the parts rest on.</summary>
Public Class FarPointTests
    <Fact>
    Public Sub BindingReachesTheTableBothWays()
        Dim t As New DataTable
        t.Columns.Add("Ma") : t.Columns.Add("SoLuong", GetType(Double))
        t.Rows.Add("A1", 2.0) : t.Rows.Add("B2", 3.0) : t.AcceptChanges()
        Dim s As New SheetView With {.DataSource = t}
        s.ColumnCount = 3
        Assert.Equal(2, s.RowCount)
        Assert.Equal("SoLuong", s.Columns(1).Label)
        s.Cells(1, 1).Value = 7.5
        Assert.Equal(7.5, t.Rows(1)("SoLuong"))
        s.Cells(1, 2).Value = "extra"
        t.Rows.Add("C3", 1.0)
        Assert.Equal(3, s.RowCount)
        Assert.Equal("C3", s.Cells(2, 0).Text)
        s.Rows.Remove(0, 1)
        Assert.Equal(DataRowState.Deleted, t.Rows(0).RowState)
        Assert.Equal(2, s.RowCount)
        Assert.Equal("B2", s.GetValue(0, 0))
        Assert.Equal("extra", s.GetValue(0, 2))
    End Sub

    <Fact>
    Public Sub NumberCellsFormatTheirText()
        Dim s As New SheetView
        s.Cells(0, 0).CellType = New NumberCellType With {.DecimalPlaces = 2, .DecimalSeparator = ",", .Separator = ".", .ShowSeparator = True}
        s.Cells(0, 0).Value = 1234567.456
        Assert.Equal("1.234.567,46", s.Cells(0, 0).Text)
        s.Cells(0, 0).Text = "2.500,5"
        Assert.Equal(2500.5, s.GetValue(0, 0))
        s.Columns(1).CellType = New NumberCellType With {.DecimalPlaces = 3, .FixedPoint = False, .DecimalSeparator = "."}
        s.Cells(1, 1).Value = 0.5
        Assert.Equal("0.5", s.GetText(1, 1))
        s.Cells(2, 1).Value = 0
        Assert.Equal("0", s.GetText(2, 1))
        s.DisplayZero = False
        Assert.Equal("", s.GetText(2, 1))
        s.Cells(0, 2).CellType = New PercentCellType
        s.Cells(0, 2).Value = 0.25
        Assert.Equal("25%", s.GetText(0, 2))
    End Sub

    <Fact>
    Public Sub RangesSpansAndLastRow()
        Dim s As New SheetView With {.RowCount = 10, .ColumnCount = 5}
        Assert.Equal(-1, s.GetLastNonEmptyRow(NonEmptyItemFlag.Data))
        s.Cells(2, 1, 4, 3).Value = "x"
        s.Cells(2, 1, 4, 3).Locked = True
        Assert.Equal(4, s.GetLastNonEmptyRow(NonEmptyItemFlag.Data))
        Assert.Equal(3, s.GetLastNonEmptyColumn(NonEmptyItemFlag.Data))
        Assert.True(s.Cells(3, 2).Locked)
        Assert.False(s.Cells(5, 2).Locked)
        s.Cells(1, 0).ColumnSpan = 3
        Dim span = s.GetSpanCell(1, 2)
        Assert.Equal(New Integer() {1, 0, 1, 3}, {span.Row, span.Column, span.RowCount, span.ColumnCount})
        Assert.Null(s.GetSpanCell(1, 3))
        s.AddRows(0, 1)
        Assert.Equal(5, s.GetLastNonEmptyRow(NonEmptyItemFlag.Data))
        Assert.Equal(2, s.GetSpanCell(2, 1).Row)
        Assert.Equal({"A", "B", "Z", "AA"}, {s.Columns(0).Label, s.Columns(1).Label, s.ColumnHeader.Cells(0, 25).Text, SheetView.ColumnLetters(26)})
        s.Cells(9, 4).Formula = "=1+1"
        s.Cells(9, 4).Value = 5
        Assert.Equal("1+1", s.Cells(9, 4).Formula)
        s.ClearRange(9, 4, 1, 1, True)
        Assert.Equal(5, s.GetLastNonEmptyRow(NonEmptyItemFlag.Data))
    End Sub

    <Fact>
    Public Sub StylesComeFromCellRowColumnSheetAndNamedStyle()
        Dim grid As New FpSpread
        Dim s As New SheetView With {.RowCount = 4, .ColumnCount = 3}
        grid.Sheets.Add(s)
        grid.NamedStyles.Add(New NamedStyle("Khoa") With {.Locked = True})
        s.Columns(0).StyleName = "Khoa"
        s.DefaultStyle.ForeColor = Color.Green
        s.Rows(2).BackColor = Color.Red
        s.Columns(1).BackColor = Color.Yellow
        s.Cells(2, 2).BackColor = Color.Blue
        Assert.True(s.Cells(1, 0).Locked)
        Assert.False(s.Cells(1, 1).Locked)
        Assert.Equal({Color.Red, Color.Yellow, Color.Blue, Color.Green}, {s.Cells(2, 1).BackColor, s.Cells(1, 1).BackColor, s.Cells(2, 2).BackColor, s.Cells(3, 2).ForeColor})
    End Sub

    <Fact>
    Public Sub ClipboardCopiesTextAndPastesIntoUnlockedCells()
        Dim s As New SheetView With {.RowCount = 4, .ColumnCount = 3}
        s.Cells(0, 0).Value = "a" : s.Cells(0, 1).Value = 1.5 : s.Cells(1, 0).Value = "007"
        s.AddSelection(0, 0, 2, 2)
        s.ClipboardCopy()
        Assert.Equal("a" & vbTab & "1.5" & vbCrLf & "007" & vbTab & vbCrLf, Clipboard.GetText)
        s.ClearSelection()
        s.Cells(3, 2).Value = "keep" : s.Cells(3, 2).Locked = True
        s.SetActiveCell(2, 1)
        s.ClipboardPaste()
        Assert.Equal(New Object() {"a", 1.5, "007", "keep"}, {s.GetValue(2, 1), s.GetValue(2, 2), s.GetValue(3, 1), s.GetValue(3, 2)})
    End Sub
End Class
