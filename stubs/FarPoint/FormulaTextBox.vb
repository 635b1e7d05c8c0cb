' Stands in for the FarPoint Spread for Windows Forms control: FormulaTextBox, the box above a grid that shows
' the active cell's formula (or its text) and, on Enter, writes what was typed into that cell.
Namespace FarPoint.Win.Spread

    Public Class FormulaTextBox
        Inherits TextBox
        Private Spread As FpSpread

        Public Sub Attach(Spread As FpSpread)
            Detach()
            Me.Spread = Spread
            AddHandler Spread.EnterCell, AddressOf CellChanged
            AddHandler Spread.Change, AddressOf CellChanged
            AddHandler Spread.SheetTabClick, AddressOf SheetChanged
            ShowCell()
        End Sub

        Public Sub Detach()
            If Spread Is Nothing Then Return
            RemoveHandler Spread.EnterCell, AddressOf CellChanged
            RemoveHandler Spread.Change, AddressOf CellChanged
            RemoveHandler Spread.SheetTabClick, AddressOf SheetChanged
            Spread = Nothing
            Text = ""
        End Sub

        Private Sub CellChanged(sender As Object, e As EventArgs)
            ShowCell()
        End Sub

        Private Sub SheetChanged(sender As Object, e As SheetTabClickEventArgs)
            ' The tab is clicked before the sheet switches.
            If IsHandleCreated Then BeginInvoke(New MethodInvoker(AddressOf ShowCell))
        End Sub

        Private Sub ShowCell()
            Dim Cell = If(Spread?.ActiveSheet Is Nothing, Nothing, Spread.ActiveSheet.ActiveCell)
            If Cell Is Nothing Then Text = "" : Return
            Text = If(String.IsNullOrEmpty(Cell.Formula), Cell.Text, "=" & Cell.Formula)
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.KeyCode <> Keys.Enter OrElse Spread Is Nothing OrElse Spread.ActiveSheet Is Nothing Then Return
            Dim Sheet = Spread.ActiveSheet
            Dim Row = Sheet.ActiveRowIndex, Column = Sheet.ActiveColumnIndex
            If Text.StartsWith("=") Then
                Sheet.Cells(Row, Column).Formula = Text.Substring(1)
            Else
                Sheet.SetFormula(Row, Column, Nothing)
                Sheet.Cells(Row, Column).Text = Text
            End If
            e.SuppressKeyPress = True
            Spread.OnFormulaBoxChange(Row, Column)
            Spread.Focus()
        End Sub
    End Class

    Partial Public Class FpSpread
        ''' <summary>A cell written from a FormulaTextBox changes as if edited in the grid.</summary>
        Friend Sub OnFormulaBoxChange(Row As Integer, Column As Integer)
            Invalidate()
            RaiseEvent Change(Me, New ChangeEventArgs(Row, Column))
        End Sub
    End Class

End Namespace
