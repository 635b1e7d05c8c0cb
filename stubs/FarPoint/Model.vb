' Stands in for the FarPoint Spread for Windows Forms control: the model types.
Namespace FarPoint.Win.Spread.Model
    Public Enum ReferenceStyle
        A1 = 0 : R1C1 = 1
    End Enum
    Public Enum SelectionPolicy
        [Single] = 0 : Range = 1 : MultiRange = 2
    End Enum
    Public Enum SelectionUnit
        Cell = 0 : Row = 1 : Column = 2
    End Enum

    ''' <summary>A block of cells; Row or Column -1 stands for all rows or all columns.</summary>
    Public Class CellRange
        Public ReadOnly Row As Integer, Column As Integer, RowCount As Integer, ColumnCount As Integer

        Public Sub New(Row As Integer, Column As Integer, RowCount As Integer, ColumnCount As Integer)
            Me.Row = Row : Me.Column = Column : Me.RowCount = RowCount : Me.ColumnCount = ColumnCount
        End Sub

        Public Function Contains(Row As Integer, Column As Integer) As Boolean
            Return (Me.Row = -1 OrElse (Row >= Me.Row AndAlso Row < Me.Row + RowCount)) AndAlso
                (Me.Column = -1 OrElse (Column >= Me.Column AndAlso Column < Me.Column + ColumnCount))
        End Function
    End Class
End Namespace
