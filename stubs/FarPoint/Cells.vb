' Stands in for the FarPoint Spread for Windows Forms control: the cell, row, column and header objects
' through which a sheet is read and set. A setter applies to every cell, row or column of the block.
Imports FarPoint.Win.Spread.Model

Namespace FarPoint.Win.Spread
    ''' <summary>The style settings that a block of cells, a row and a column share.</summary>
    Public MustInherit Class StyledRange
        Friend MustOverride ReadOnly Property Style As StyleInfo
        Friend MustOverride Sub SetStyle(Action As Action(Of StyleInfo))

        Public Property Locked As Boolean
            Get
                Return Style.Locked
            End Get
            Set(v As Boolean)
                SetStyle(Sub(s) s.Locked = v)
            End Set
        End Property

        Public Property BackColor As Color
            Get
                Return Style.BackColor
            End Get
            Set(v As Color)
                SetStyle(Sub(s) s.BackColor = v)
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return Style.ForeColor
            End Get
            Set(v As Color)
                SetStyle(Sub(s) s.ForeColor = v)
            End Set
        End Property

        Public Property Font As Font
            Get
                Return Style.Font
            End Get
            Set(v As Font)
                SetStyle(Sub(s) s.Font = v)
            End Set
        End Property

        Public Property HorizontalAlignment As CellHorizontalAlignment
            Get
                Return Style.HorizontalAlignment
            End Get
            Set(v As CellHorizontalAlignment)
                SetStyle(Sub(s) s.HorizontalAlignment = v)
            End Set
        End Property

        Public Property VerticalAlignment As CellVerticalAlignment
            Get
                Return Style.VerticalAlignment
            End Get
            Set(v As CellVerticalAlignment)
                SetStyle(Sub(s) s.VerticalAlignment = v)
            End Set
        End Property

        Public Property Border As FarPoint.Win.Border
            Get
                Return Style.Border
            End Get
            Set(v As FarPoint.Win.Border)
                SetStyle(Sub(s) s.Border = v)
            End Set
        End Property

        Public Property CellType As CellType.BaseCellType
            Get
                Return Style.CellType
            End Get
            Set(v As CellType.BaseCellType)
                SetStyle(Sub(s) s.CellType = v)
            End Set
        End Property
    End Class

    ''' <summary>One cell, or a block of cells whose setters apply to every cell in it.</summary>
    Public Class Cell
        Inherits StyledRange
        Friend ReadOnly Sheet As SheetView, Area As SheetArea
        Friend ReadOnly Row1, Column1, Row2, Column2 As Integer

        Friend Sub New(Sheet As SheetView, Area As SheetArea, Row1 As Integer, Column1 As Integer, Row2 As Integer, Column2 As Integer)
            Me.Sheet = Sheet : Me.Area = Area : Me.Row1 = Row1 : Me.Column1 = Column1 : Me.Row2 = Row2 : Me.Column2 = Column2
        End Sub

        Private Sub ForEach(Action As Action(Of Integer, Integer))
            For r = Row1 To Row2
                For c = Column1 To Column2 : Action(r, c) : Next
            Next
            Sheet.Changed()
        End Sub

        Friend Overrides Sub SetStyle(Action As Action(Of StyleInfo))
            ForEach(Sub(r, c) Action(Sheet.Data(Area, r, c, True).Style))
        End Sub

        Friend Overrides ReadOnly Property Style As StyleInfo
            Get
                Return Sheet.GetStyle(Area, Row1, Column1)
            End Get
        End Property

        Public ReadOnly Property Row As Row
            Get
                Return New Row(Sheet, If(Area = SheetArea.ColumnHeader, SheetArea.ColumnHeader, SheetArea.Cells), Row1, Row1)
            End Get
        End Property

        Public ReadOnly Property Column As Column
            Get
                Return New Column(Sheet, If(Area = SheetArea.RowHeader, SheetArea.RowHeader, SheetArea.Cells), Column1, Column1)
            End Get
        End Property

        Public Property Value As Object
            Get
                Return Sheet.GetValue(Area, Row1, Column1)
            End Get
            Set(v As Object)
                ForEach(Sub(r, c) Sheet.SetValue(Area, r, c, v))
            End Set
        End Property

        Public Property Text As String
            Get
                Return Sheet.GetText(Area, Row1, Column1)
            End Get
            Set(v As String)
                ForEach(Sub(r, c) Sheet.SetText(Area, r, c, v))
            End Set
        End Property

        ''' <summary>The formula without its leading "=".</summary>
        Public Property Formula As String
            Get
                Return If(Sheet.Data(Area, Row1, Column1, False)?.Formula, "")
            End Get
            Set(v As String)
                ForEach(Sub(r, c) Sheet.SetFormula(r, c, v))
            End Set
        End Property

        Public Property Note As String
            Get
                Return Style.Note
            End Get
            Set(v As String)
                SetStyle(Sub(s) s.Note = v)
            End Set
        End Property

        Public Property Tag As Object
            Get
                Return Sheet.Data(Area, Row1, Column1, False)?.Tag
            End Get
            Set(v As Object)
                ForEach(Sub(r, c) Sheet.Data(Area, r, c, True).Tag = v)
            End Set
        End Property

        Public Property ColumnSpan As Integer
            Get
                Return If(Sheet.Data(Area, Row1, Column1, False)?.ColumnSpan, 1)
            End Get
            Set(v As Integer)
                Sheet.Data(Area, Row1, Column1, True).ColumnSpan = v
                Sheet.Changed()
            End Set
        End Property

        Public Property RowSpan As Integer
            Get
                Return If(Sheet.Data(Area, Row1, Column1, False)?.RowSpan, 1)
            End Get
            Set(v As Integer)
                Sheet.Data(Area, Row1, Column1, True).RowSpan = v
                Sheet.MaxRowSpan = Math.Max(Sheet.MaxRowSpan, v)
                Sheet.Changed()
            End Set
        End Property

        Public Property NoteIndicatorColor As Color
            Get
                Return Style.NoteIndicatorColor
            End Get
            Set(v As Color)
                SetStyle(Sub(s) s.NoteIndicatorColor = v)
            End Set
        End Property

        Public Property StyleName As String
            Get
                Return Sheet.Data(Area, Row1, Column1, False)?.Style.Name
            End Get
            Set(v As String)
                SetStyle(Sub(s) s.Name = v)
            End Set
        End Property
    End Class

    ''' <summary>The cells of a sheet or a header: Cells(r, c) or Cells(r1, c1, r2, c2).</summary>
    Public Class Cells
        Private ReadOnly Sheet As SheetView, Area As SheetArea

        Friend Sub New(Sheet As SheetView, Area As SheetArea)
            Me.Sheet = Sheet : Me.Area = Area
        End Sub

        Default Public ReadOnly Property Item(Row As Integer, Column As Integer) As Cell
            Get
                Return New Cell(Sheet, Area, Row, Column, Row, Column)
            End Get
        End Property

        Default Public ReadOnly Property Item(Row As Integer, Column As Integer, Row2 As Integer, Column2 As Integer) As Cell
            Get
                Return New Cell(Sheet, Area, Row, Column, Row2, Column2)
            End Get
        End Property

        ''' <summary>The cell at an A1 address such as "B12" ($ signs allowed).</summary>
        Default Public ReadOnly Property Item(Address As String) As Cell
            Get
                Dim m = Text.RegularExpressions.Regex.Match(Address.Replace("$", "").ToUpper, "^([A-Z]+)([0-9]+)$")
                Dim c = 0
                For Each ch In m.Groups(1).Value : c = c * 26 + Asc(ch) - 64 : Next
                Return Item(CInt(m.Groups(2).Value) - 1, c - 1)
            End Get
        End Property

        Public Function [Get](Row As Integer, Column As Integer) As Cell
            Return Item(Row, Column)
        End Function

        Public Function [Get](Row As Integer, Column As Integer, Row2 As Integer, Column2 As Integer) As Cell
            Return Item(Row, Column, Row2, Column2)
        End Function
    End Class

    ''' <summary>What a row and a column share: size, visibility, lock, label and style, over Index to Index2 (-1: the default).</summary>
    Public MustInherit Class RowColumnBase
        Inherits StyledRange
        Friend ReadOnly Sheet As SheetView, Area As SheetArea, IsRow As Boolean
        Friend ReadOnly Index1, Index2 As Integer

        Friend Sub New(Sheet As SheetView, Area As SheetArea, IsRow As Boolean, Index1 As Integer, Index2 As Integer)
            Me.Sheet = Sheet : Me.Area = Area : Me.IsRow = IsRow : Me.Index1 = Index1 : Me.Index2 = Index2
        End Sub

        Friend ReadOnly Property Data As AxisData
            Get
                Return If(Sheet.Axis(Area, IsRow, Index1, False), Sheet.AxisDefault(Area, IsRow))
            End Get
        End Property

        Friend Overrides ReadOnly Property Style As StyleInfo
            Get
                Return SheetView.AxisStyle(Data, Area, IsRow)
            End Get
        End Property

        Friend Overrides Sub SetStyle(Action As Action(Of StyleInfo))
            SetAll(Sub(a) Action(SheetView.AxisStyle(a, Area, IsRow)))
        End Sub

        Friend Sub SetAll(Action As Action(Of AxisData))
            For i = Index1 To Index2 : Action(Sheet.Axis(Area, IsRow, i, True)) : Next
            Sheet.Changed()
        End Sub

        Public ReadOnly Property Index As Integer
            Get
                Return Index1
            End Get
        End Property

        Friend Property Size As Single
            Get
                Dim s = Data.Size
                Return If(s < 0, Sheet.AxisDefault(Area, IsRow).Size, s)
            End Get
            Set(v As Single)
                SetAll(Sub(a) a.Size = v)
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return Data.Visible
            End Get
            Set(v As Boolean)
                SetAll(Sub(a) a.Visible = v)
            End Set
        End Property

        Public Property Resizable As Boolean
            Get
                Return Data.Resizable
            End Get
            Set(v As Boolean)
                SetAll(Sub(a) a.Resizable = v)
            End Set
        End Property

        Public Property PageBreak As Boolean
            Get
                Return Data.PageBreak
            End Get
            Set(v As Boolean)
                SetAll(Sub(a) a.PageBreak = v)
            End Set
        End Property

        Public Property Tag As Object
            Get
                Return Data.Tag
            End Get
            Set(v As Object)
                SetAll(Sub(a) a.Tag = v)
            End Set
        End Property

        Public Property StyleName As String
            Get
                Return Style.Name
            End Get
            Set(v As String)
                SetStyle(Sub(s) s.Name = v)
            End Set
        End Property
    End Class

    Public Class Row
        Inherits RowColumnBase

        Friend Sub New(Sheet As SheetView, Area As SheetArea, Index1 As Integer, Index2 As Integer)
            MyBase.New(Sheet, Area, True, Index1, Index2)
        End Sub

        Public Property Height As Single
            Get
                Return Size
            End Get
            Set(v As Single)
                Size = v
            End Set
        End Property

        ''' <summary>The row header text (its last header column).</summary>
        Public Property Label As String
            Get
                Return Sheet.GetText(SheetArea.RowHeader, Index1, Sheet.RowHeader.ColumnCount - 1)
            End Get
            Set(v As String)
                For i = Index1 To Index2 : Sheet.SetValue(SheetArea.RowHeader, i, Sheet.RowHeader.ColumnCount - 1, v) : Next
            End Set
        End Property

        Public Function GetPreferredHeight() As Single
            Return Sheet.GetPreferredRowHeight(Index1)
        End Function
    End Class

    Public Class Column
        Inherits RowColumnBase

        Friend Sub New(Sheet As SheetView, Area As SheetArea, Index1 As Integer, Index2 As Integer)
            MyBase.New(Sheet, Area, False, Index1, Index2)
        End Sub

        Public Property Width As Single
            Get
                Return Size
            End Get
            Set(v As Single)
                Size = v
            End Set
        End Property

        ''' <summary>The column header text (its last header row): A, B, … or the bound field unless set.</summary>
        Public Property Label As String
            Get
                Return Sheet.GetText(SheetArea.ColumnHeader, Sheet.ColumnHeader.RowCount - 1, Index1)
            End Get
            Set(v As String)
                For i = Index1 To Index2 : Sheet.SetValue(SheetArea.ColumnHeader, Sheet.ColumnHeader.RowCount - 1, i, v) : Next
            End Set
        End Property

        Public Property DataField As String
            Get
                Return Data.DataField
            End Get
            Set(v As String)
                SetAll(Sub(a) a.DataField = v)
            End Set
        End Property

        Public Function GetPreferredWidth() As Single
            Dim w As Single = 0
            For r = 0 To Sheet.RowCount - 1
                Dim s = Sheet.GetStyle(r, Index1)
                w = Math.Max(w, TextRenderer.MeasureText(Sheet.GetText(r, Index1), If(s.Font, SystemFonts.DefaultFont)).Width + 4)
            Next
            Return w
        End Function
    End Class

    ''' <summary>The rows or columns of a sheet or header: Count, Item, Get, Default, Add, Remove.</summary>
    Public MustInherit Class RowColumnCollection(Of T)
        Friend ReadOnly Sheet As SheetView, Area As SheetArea, IsRow As Boolean

        Friend Sub New(Sheet As SheetView, Area As SheetArea, IsRow As Boolean)
            Me.Sheet = Sheet : Me.Area = Area : Me.IsRow = IsRow
        End Sub

        Friend MustOverride Function Make(Index As Integer, Index2 As Integer) As T

        Default Public ReadOnly Property Item(Index As Integer) As T
            Get
                Return Make(Index, Index)
            End Get
        End Property

        Default Public ReadOnly Property Item(Index As Integer, Index2 As Integer) As T
            Get
                Return Make(Index, Index2)
            End Get
        End Property

        Public Function [Get](Index As Integer) As T
            Return Make(Index, Index)
        End Function

        Public ReadOnly Property [Default] As T
            Get
                Return Make(-1, -1)
            End Get
        End Property

        Public Property Count As Integer
            Get
                Return Sheet.AxisList(Area, IsRow).Count
            End Get
            Set(v As Integer)
                If Area <> SheetArea.Cells Then
                    SheetView.Resize(Sheet.AxisList(Area, IsRow), v)
                ElseIf IsRow Then
                    Sheet.RowCount = v
                Else
                    Sheet.ColumnCount = v
                End If
            End Set
        End Property

        Public Sub Add(Index As Integer, Count As Integer)
            If IsRow Then Sheet.AddRows(Index, Count) Else Sheet.AddColumns(Index, Count)
        End Sub

        Public Sub Remove(Index As Integer, Count As Integer)
            If IsRow Then Sheet.RemoveRows(Index, Count) Else Sheet.RemoveColumns(Index, Count)
        End Sub
    End Class

    Public Class Rows
        Inherits RowColumnCollection(Of Row)

        Friend Sub New(Sheet As SheetView, Area As SheetArea)
            MyBase.New(Sheet, Area, True)
        End Sub

        Friend Overrides Function Make(Index As Integer, Index2 As Integer) As Row
            Return New Row(Sheet, Area, Index, Index2)
        End Function
    End Class

    Public Class Columns
        Inherits RowColumnCollection(Of Column)

        Friend Sub New(Sheet As SheetView, Area As SheetArea)
            MyBase.New(Sheet, Area, False)
        End Sub

        Friend Overrides Function Make(Index As Integer, Index2 As Integer) As Column
            Return New Column(Sheet, Area, Index, Index2)
        End Function
    End Class

    ''' <summary>The column header, the row header or the corner of a sheet.</summary>
    Public Class SheetHeader
        Private ReadOnly Sheet As SheetView, Area As SheetArea

        Friend Sub New(Sheet As SheetView, Area As SheetArea)
            Me.Sheet = Sheet : Me.Area = Area
            Cells = New Cells(Sheet, Area)
            If Area = SheetArea.RowHeader Then AutoText = HeaderAutoText.Numbers
        End Sub

        Public ReadOnly Property Cells As Cells
        Public Property Visible As Boolean = True
        Public Property AutoText As HeaderAutoText = HeaderAutoText.Letters
        Public Property DefaultStyle As New StyleInfo
        Public Property AutoSortIndex As Integer = -1

        ''' <summary>Column header: its rows; sheet columns are shared. Row header: the sheet's rows.</summary>
        Public ReadOnly Property Rows As Rows
            Get
                Return New Rows(Sheet, Area)
            End Get
        End Property

        Public ReadOnly Property Columns As Columns
            Get
                Return New Columns(Sheet, Area)
            End Get
        End Property

        Public Property RowCount As Integer
            Get
                Return If(Area = SheetArea.RowHeader, Sheet.RowCount, Sheet.HeaderRowList.Count)
            End Get
            Set(v As Integer)
                If Area <> SheetArea.RowHeader Then SheetView.Resize(Sheet.HeaderRowList, v)
            End Set
        End Property

        Public Property ColumnCount As Integer
            Get
                Return If(Area = SheetArea.ColumnHeader, Sheet.ColumnCount, Sheet.HeaderColList.Count)
            End Get
            Set(v As Integer)
                If Area <> SheetArea.ColumnHeader Then SheetView.Resize(Sheet.HeaderColList, v)
            End Set
        End Property

        Public Property BackColor As Color
            Get
                Return DefaultStyle.BackColor
            End Get
            Set(v As Color)
                DefaultStyle.BackColor = v
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return DefaultStyle.ForeColor
            End Get
            Set(v As Color)
                DefaultStyle.ForeColor = v
            End Set
        End Property

        Public Property HorizontalAlignment As CellHorizontalAlignment
            Get
                Return DefaultStyle.HorizontalAlignment
            End Get
            Set(v As CellHorizontalAlignment)
                DefaultStyle.HorizontalAlignment = v
            End Set
        End Property
    End Class
End Namespace
