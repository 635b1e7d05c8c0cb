' Stands in for the FarPoint Spread for Windows Forms control: a sheet, the grid of cells it holds,
' its rows, columns, headers, spans, selections and its binding to a DataTable.
Imports System.ComponentModel
Imports System.Linq
Imports FarPoint.Win.Spread.Model

Namespace FarPoint.Win.Spread
    ''' <summary>What one cell holds.</summary>
    Friend Class CellData
        Public Value As Object, Formula As String, Tag As Object
        Public Style As New StyleInfo
        Public RowSpan As Integer = 1, ColumnSpan As Integer = 1

        Public Function Copy() As CellData
            Dim c = DirectCast(MemberwiseClone(), CellData)
            c.Style = Style.Copy
            Return c
        End Function
    End Class

    ''' <summary>What one row or column holds; a row also keeps its cells and its row-header cells.</summary>
    Friend Class AxisData
        Public Size As Single = -1, Visible As Boolean = True, PageBreak As Boolean
        Public Tag As Object, DataField As String, Resizable As Boolean = True
        Public Style As New StyleInfo, HeaderStyle As New StyleInfo
        Public Cells As New Dictionary(Of Integer, CellData)
        Public HeaderCells As New Dictionary(Of Integer, CellData)
    End Class

    Friend Enum SheetArea
        Cells = 0 : ColumnHeader = 1 : RowHeader = 2 : Corner = 3
    End Enum

    Partial Public Class SheetView
        Implements ISupportInitialize
        Friend Owner As FpSpread
        Friend RowList As New List(Of AxisData), ColList As New List(Of AxisData)
        ''' <summary>Columns set up before ColumnCount reaches them; they join ColList when it does.</summary>
        Friend LaterCols As New Dictionary(Of Integer, AxisData)
        Friend HeaderRowList As New List(Of AxisData), HeaderColList As New List(Of AxisData)
        Friend DefaultRow As New AxisData With {.Size = 20}, DefaultCol As New AxisData With {.Size = 60}
        Friend DefaultHeaderRow As New AxisData With {.Size = 20}, DefaultHeaderCol As New AxisData With {.Size = 35}
        Friend CornerCells As New Dictionary(Of Integer, CellData)
        Friend Selections As New List(Of CellRange)
        ''' <summary>The rows and columns on screen; the painter keeps them up to date.</summary>
        Friend TopRow, LeftColumn, BottomRow, RightColumn As Integer
        ''' <summary>The tallest span ever set: how far up GetSpanCell looks.</summary>
        Friend MaxRowSpan As Integer = 1
        Private mView As DataView, mDataSource As Object

        Public Property SheetName As String = "Sheet1"
        Public Property DefaultStyle As New StyleInfo
        Public Property Protect As Boolean = True
        Public Property DisplayZero As Boolean = True
        Public Property FrozenRowCount As Integer
        Public Property FrozenColumnCount As Integer
        Public Property ReferenceStyle As ReferenceStyle
        Public Property SelectionPolicy As SelectionPolicy = SelectionPolicy.MultiRange
        Public Property SelectionUnit As SelectionUnit
        Public Property OperationMode As OperationMode
        Public Property AutoGenerateColumns As Boolean = True
        Public Property DataAutoSizeColumns As Boolean = True
        Public Property DataAutoHeadings As Boolean = True
        Public Property DataMember As String
        Public Property Visible As Boolean = True
        Public Property GrayAreaBackColor As Color = SystemColors.ControlDark
        Public Property SelectionBackColor As Color = Color.FromArgb(80, SystemColors.Highlight)
        Public Property LockBackColor As Color = Color.Empty
        Public Property LockForeColor As Color = Color.Empty
        Public Property Tag As Object
        Public Property PrintInfo As New PrintInfo

        Public ReadOnly Property SheetCornerStyle As StyleInfo
            Get
                Return SheetCorner.DefaultStyle
            End Get
        End Property

        Public Property ActiveRowIndex As Integer
        Public Property ActiveColumnIndex As Integer

        Public Sub Dispose()
            DataSource = Nothing
        End Sub

        Public ReadOnly Property ColumnHeader As New SheetHeader(Me, SheetArea.ColumnHeader)
        Public ReadOnly Property RowHeader As New SheetHeader(Me, SheetArea.RowHeader)
        Public ReadOnly Property SheetCorner As New SheetHeader(Me, SheetArea.Corner)
        Public ReadOnly Property Cells As New Cells(Me, SheetArea.Cells)
        Public ReadOnly Property Rows As New Rows(Me, SheetArea.Cells)
        Public ReadOnly Property Columns As New Columns(Me, SheetArea.Cells)

        Public Sub New()
            RowCount = 3 : ColumnCount = 3
            ColumnHeader.RowCount = 1 : RowHeader.ColumnCount = 1
        End Sub

        Public Sub New(Name As String)
            Me.New()
            SheetName = Name
        End Sub

        ''' <summary>Back to a new sheet's state (the designer calls it first).</summary>
        Public Sub Reset()
            DataSource = Nothing
            RowList.Clear() : ColList.Clear() : LaterCols.Clear() : HeaderRowList.Clear() : HeaderColList.Clear() : CornerCells.Clear() : Selections.Clear()
            DefaultStyle = New StyleInfo : MaxRowSpan = 1
            DefaultRow = New AxisData With {.Size = 20} : DefaultCol = New AxisData With {.Size = 60}
            RowCount = 3 : ColumnCount = 3
            ColumnHeader.RowCount = 1 : RowHeader.ColumnCount = 1
            ActiveRowIndex = 0 : ActiveColumnIndex = 0
        End Sub

        Friend Sub Changed()
            If Owner IsNot Nothing Then Owner.Invalidate()
        End Sub

#Region "Rows and columns"
        Public Property RowCount As Integer
            Get
                Return RowList.Count
            End Get
            Set(value As Integer)
                If mView Is Nothing Then Resize(RowList, value)
            End Set
        End Property

        Public Property ColumnCount As Integer
            Get
                Return ColList.Count
            End Get
            Set(value As Integer)
                Resize(ColList, value)
                For Each k In LaterCols.Keys.Where(Function(c) c < value).ToList
                    If ColList(k) Is Nothing Then ColList(k) = LaterCols(k)
                    LaterCols.Remove(k)
                Next
                For Each a In RowList
                    If a IsNot Nothing Then
                        For Each k In a.Cells.Keys.Where(Function(c) c >= value).ToList : a.Cells.Remove(k) : Next
                    End If
                Next
                Changed()
            End Set
        End Property

        Friend Shared Sub Resize(List As List(Of AxisData), Count As Integer)
            If Count < List.Count Then List.RemoveRange(Count, List.Count - Count)
            While List.Count < Count : List.Add(Nothing) : End While
        End Sub

        ''' <summary>The list, the default and the cell area of one kind of row or column.</summary>
        Friend Function AxisList(Area As SheetArea, IsRow As Boolean) As List(Of AxisData)
            If IsRow Then Return If(Area = SheetArea.ColumnHeader OrElse Area = SheetArea.Corner, HeaderRowList, RowList)
            Return If(Area = SheetArea.RowHeader OrElse Area = SheetArea.Corner, HeaderColList, ColList)
        End Function

        ''' <summary>A sheet row's style, or its style in the row header (likewise for columns and the column header).</summary>
        Friend Shared Function AxisStyle(A As AxisData, Area As SheetArea, IsRow As Boolean) As StyleInfo
            Return If((IsRow AndAlso Area = SheetArea.RowHeader) OrElse (Not IsRow AndAlso Area = SheetArea.ColumnHeader), A.HeaderStyle, A.Style)
        End Function

        Friend Function AxisDefault(Area As SheetArea, IsRow As Boolean) As AxisData
            If IsRow Then Return If(Area = SheetArea.ColumnHeader OrElse Area = SheetArea.Corner, DefaultHeaderRow, DefaultRow)
            Return If(Area = SheetArea.RowHeader OrElse Area = SheetArea.Corner, DefaultHeaderCol, DefaultCol)
        End Function

        Friend Function Axis(Area As SheetArea, IsRow As Boolean, Index As Integer, Create As Boolean) As AxisData
            If Index < 0 Then Return AxisDefault(Area, IsRow)
            Dim l = AxisList(Area, IsRow), a As AxisData = Nothing
            ' A column past the last keeps what is set on it until ColumnCount reaches it.
            If Index >= l.Count AndAlso l Is ColList Then
                If Not LaterCols.TryGetValue(Index, a) AndAlso Create Then a = New AxisData : LaterCols(Index) = a
                Return a
            End If
            ' Past the last row a setter's write goes nowhere, as the sheet keeps its size.
            If Index >= l.Count Then Return If(Create, New AxisData, Nothing)
            If l(Index) Is Nothing AndAlso Create Then l(Index) = New AxisData
            Return l(Index)
        End Function

        Public Sub AddRows(Row As Integer, Count As Integer)
            If mView IsNot Nothing Then
                For i = 1 To Count
                    Dim t = mView.Table
                    t.Rows.InsertAt(t.NewRow, Math.Min(Row, t.Rows.Count))
                Next
            Else
                For i = 1 To Count : RowList.Insert(Math.Min(Row, RowList.Count), Nothing) : Next
            End If
            ShiftSelection(Row, Count, True)
            Changed()
        End Sub

        ''' <summary>Removes rows; on a bound sheet the table rows are deleted.</summary>
        Public Sub RemoveRows(Row As Integer, Count As Integer)
            If mView IsNot Nothing Then
                ' Each deleted row moves the selection in ViewChanged.
                For i = Math.Min(Row + Count, mView.Count) - 1 To Row Step -1 : mView(i).Delete() : Next
            Else
                RowList.RemoveRange(Row, Math.Max(0, Math.Min(Count, RowList.Count - Row)))
                ShiftSelection(Row, -Count, True)
            End If
            Changed()
        End Sub

        Public Sub AddColumns(Column As Integer, Count As Integer)
            For i = 1 To Count : ColList.Insert(Math.Min(Column, ColList.Count), Nothing) : Next
            ShiftCells(Column, Count)
        End Sub

        Public Sub RemoveColumns(Column As Integer, Count As Integer)
            Count = Math.Max(0, Math.Min(Count, ColList.Count - Column))
            ColList.RemoveRange(Column, Count)
            For Each a In RowList
                If a IsNot Nothing Then
                    For i = Column To Column + Count - 1 : a.Cells.Remove(i) : Next
                End If
            Next
            ShiftCells(Column + Count, -Count)
        End Sub

        ''' <summary>Moves the cells of every row at and after From by Count columns.</summary>
        Private Sub ShiftCells(From As Integer, Count As Integer)
            For Each a In RowList
                If a Is Nothing Then Continue For
                Dim moved = a.Cells.Where(Function(p) p.Key >= From).ToList
                For Each p In moved : a.Cells.Remove(p.Key) : Next
                For Each p In moved : a.Cells(p.Key + Count) = p.Value : Next
            Next
            Changed()
        End Sub

        Private Sub ShiftSelection(From As Integer, Count As Integer, IsRow As Boolean)
            If IsRow AndAlso ActiveRowIndex >= From Then ActiveRowIndex = Math.Max(From, ActiveRowIndex + Count)
            ' Removing the last rows moves the active row up to the new last row.
            If IsRow AndAlso ActiveRowIndex >= RowCount AndAlso RowCount > 0 Then ActiveRowIndex = RowCount - 1
        End Sub
#End Region

#Region "Binding"
        ''' <summary>A DataTable (or DataView, or DataSet with DataMember): sheet row i is the view's row i.</summary>
        Public Property DataSource As Object
            Get
                Return mDataSource
            End Get
            Set(value As Object)
                If mView IsNot Nothing Then RemoveHandler mView.ListChanged, AddressOf ViewChanged
                mView = Nothing
                mDataSource = value
                Dim ds = TryCast(value, DataSet)
                If ds IsNot Nothing AndAlso ds.Tables.Count > 0 Then value = If(String.IsNullOrEmpty(DataMember), ds.Tables(0), ds.Tables(DataMember))
                If TypeOf value Is DataTable Then mView = DirectCast(value, DataTable).DefaultView
                If TypeOf value Is DataView Then mView = DirectCast(value, DataView)
                If mView Is Nothing Then
                    RowList.Clear()
                    For Each a In ColList.Where(Function(x) x IsNot Nothing) : a.DataField = Nothing : Next
                Else
                    If AutoGenerateColumns Then
                        ColList.Clear()
                        For Each col As DataColumn In mView.Table.Columns
                            ColList.Add(New AxisData With {.DataField = col.ColumnName})
                        Next
                    End If
                    RowList.Clear()
                    Resize(RowList, mView.Count)
                    AddHandler mView.ListChanged, AddressOf ViewChanged
                End If
                Selections.Clear()
                Changed()
            End Set
        End Property

        Private Sub ViewChanged(sender As Object, e As ListChangedEventArgs)
            Select Case e.ListChangedType
                Case ListChangedType.ItemAdded : RowList.Insert(e.NewIndex, Nothing)
                Case ListChangedType.ItemDeleted : RowList.RemoveAt(e.NewIndex) : ShiftSelection(e.NewIndex, -1, True)
                Case ListChangedType.ItemMoved
                    Dim a = RowList(e.OldIndex) : RowList.RemoveAt(e.OldIndex) : RowList.Insert(e.NewIndex, a)
                Case ListChangedType.Reset : RowList.Clear() : Resize(RowList, mView.Count)
            End Select
            Changed()
        End Sub

        ''' <summary>The table row behind sheet row Row and the field of Column, when the cell is bound.</summary>
        Private Function BoundField(Row As Integer, Column As Integer, ByRef DataRow As DataRow) As String
            If mView Is Nothing OrElse Row < 0 OrElse Row >= mView.Count OrElse Column < 0 OrElse Column >= ColList.Count Then Return Nothing
            Dim a = ColList(Column)
            If a Is Nothing OrElse String.IsNullOrEmpty(a.DataField) OrElse Not mView.Table.Columns.Contains(a.DataField) Then Return Nothing
            DataRow = mView(Row).Row
            Return a.DataField
        End Function
#End Region

#Region "Cell data"
        Friend Function Data(Area As SheetArea, Row As Integer, Column As Integer, Create As Boolean) As CellData
            Dim d As Dictionary(Of Integer, CellData), key As Integer
            Select Case Area
                Case SheetArea.Cells : d = Axis(Area, True, Row, Create)?.Cells : key = Column
                Case SheetArea.ColumnHeader : d = Axis(Area, False, Column, Create)?.HeaderCells : key = Row
                Case SheetArea.RowHeader : d = Axis(Area, True, Row, Create)?.HeaderCells : key = Column
                Case Else : d = CornerCells : key = Row * 1000 + Column
            End Select
            If d Is Nothing OrElse Row < 0 OrElse Column < 0 Then Return Nothing
            Dim c As CellData = Nothing
            If Not d.TryGetValue(key, c) AndAlso Create Then
                c = New CellData : d(key) = c
            End If
            Return c
        End Function

        Friend Function GetValue(Area As SheetArea, Row As Integer, Column As Integer) As Object
            Dim d = Data(Area, Row, Column, False)
            If Area = SheetArea.Cells Then
                If d IsNot Nothing AndAlso Not String.IsNullOrEmpty(d.Formula) Then Return FarPoint.CalcEngine.Evaluator.Evaluate(Me, Row, Column, d.Formula)
                Dim dr As DataRow = Nothing, f = BoundField(Row, Column, dr)
                If f IsNot Nothing Then
                    Dim v = dr(f)
                    Return If(TypeOf v Is DBNull, Nothing, v)
                End If
            End If
            If d IsNot Nothing AndAlso d.Value IsNot Nothing Then Return d.Value
            If Area = SheetArea.ColumnHeader AndAlso Row = ColumnHeader.RowCount - 1 Then Return DefaultColumnLabel(Column)
            If Area = SheetArea.RowHeader AndAlso Column = RowHeader.ColumnCount - 1 AndAlso RowHeader.AutoText <> HeaderAutoText.Blank Then Return (Row + 1).ToString
            Return Nothing
        End Function

        ''' <summary>Sets the value; a formula the cell holds stays and is still what the cell reads (ClearRange and SetFormula remove it).</summary>
        Friend Sub SetValue(Area As SheetArea, Row As Integer, Column As Integer, Value As Object)
            If TypeOf Value Is DBNull Then Value = Nothing
            Dim dr As DataRow = Nothing, f = If(Area = SheetArea.Cells, BoundField(Row, Column, dr), Nothing)
            Dim d = Data(Area, Row, Column, f Is Nothing OrElse Data(Area, Row, Column, False) IsNot Nothing)
            If f IsNot Nothing Then
                dr(f) = If(Value Is Nothing, DBNull.Value, If(TypeOf Value Is String AndAlso CStr(Value) = "" AndAlso dr.Table.Columns(f).DataType IsNot GetType(String), DBNull.Value, Value))
            ElseIf d IsNot Nothing Then
                d.Value = Value
            End If
            Changed()
        End Sub

        Friend Function DefaultColumnLabel(Column As Integer) As String
            Dim a = Axis(SheetArea.Cells, False, Column, False)
            If a IsNot Nothing AndAlso Not String.IsNullOrEmpty(a.DataField) AndAlso DataAutoHeadings Then Return a.DataField
            If ColumnHeader.AutoText = HeaderAutoText.Blank Then Return Nothing
            If ColumnHeader.AutoText = HeaderAutoText.Numbers Then Return (Column + 1).ToString
            Return ColumnLetters(Column)
        End Function

        ''' <summary>A, B, … Z, AA, AB, … for column 0, 1, …</summary>
        Public Shared Function ColumnLetters(Column As Integer) As String
            Dim s = ""
            Column += 1
            While Column > 0
                s = Chr(65 + (Column - 1) Mod 26) & s
                Column = (Column - 1) \ 26
            End While
            Return s
        End Function

        ''' <summary>The cell's style with what it leaves unset taken from its row, then its column, then the sheet
        ''' (or header); each level's named style (the control's NamedStyles) comes right after it.</summary>
        Friend Function GetStyle(Area As SheetArea, Row As Integer, Column As Integer) As StyleInfo
            Dim s As New StyleInfo
            AddLevel(s, Data(Area, Row, Column, False)?.Style)
            Dim ra = Axis(Area, True, Row, False), ca = Axis(Area, False, Column, False)
            If ra IsNot Nothing Then AddLevel(s, AxisStyle(ra, Area, True))
            If ca IsNot Nothing Then AddLevel(s, AxisStyle(ca, Area, False))
            Select Case Area
                Case SheetArea.Cells : AddLevel(s, DefaultRow.Style) : AddLevel(s, DefaultCol.Style) : AddLevel(s, DefaultStyle)
                Case SheetArea.ColumnHeader : AddLevel(s, ColumnHeader.DefaultStyle)
                Case SheetArea.RowHeader : AddLevel(s, RowHeader.DefaultStyle)
                Case Else : AddLevel(s, SheetCorner.DefaultStyle)
            End Select
            Return s
        End Function

        Private Sub AddLevel(S As StyleInfo, Level As StyleInfo)
            If Level Is Nothing Then Return
            S.Inherit(Level)
            Dim name = If(String.IsNullOrEmpty(Level.Name), Level.Parent, Level.Name)
            For depth = 1 To 5
                Dim n = If(Owner Is Nothing OrElse String.IsNullOrEmpty(name), Nothing, Owner.NamedStyles.Find(name))
                If n Is Nothing Then Return
                S.Inherit(n) : name = n.Parent
            Next
        End Sub

        Friend Function GetStyle(Row As Integer, Column As Integer) As StyleInfo
            Return GetStyle(SheetArea.Cells, Row, Column)
        End Function

        Private Shared ReadOnly GeneralType As New CellType.GeneralCellType

        ''' <summary>The cell type that formats the cell: its own, else its row's, column's or the sheet's, else general.</summary>
        Friend Function GetCellType(Row As Integer, Column As Integer) As CellType.BaseCellType
            Return If(GetStyle(SheetArea.Cells, Row, Column).CellType, GeneralType)
        End Function

        Friend Function GetText(Area As SheetArea, Row As Integer, Column As Integer) As String
            Dim v = GetValue(Area, Row, Column)
            If Not DisplayZero AndAlso Area = SheetArea.Cells AndAlso Not TypeOf v Is String AndAlso Not TypeOf v Is Boolean Then
                Dim d As Double
                If CellType.BaseCellType.ToDouble(v, d) AndAlso d = 0 Then Return ""
            End If
            If Area <> SheetArea.Cells Then Return If(v Is Nothing, "", Convert.ToString(v))
            Return GetCellType(Row, Column).Format(v)
        End Function

        Friend Sub SetText(Area As SheetArea, Row As Integer, Column As Integer, Text As String)
            SetValue(Area, Row, Column, If(Area = SheetArea.Cells, GetCellType(Row, Column).Parse(Text), Text))
        End Sub

        Public Function GetValue(Row As Integer, Column As Integer) As Object
            Return GetValue(SheetArea.Cells, Row, Column)
        End Function

        Public Sub SetValue(Row As Integer, Column As Integer, Value As Object)
            SetValue(SheetArea.Cells, Row, Column, Value)
        End Sub

        Public Function GetText(Row As Integer, Column As Integer) As String
            Return GetText(SheetArea.Cells, Row, Column)
        End Function

        Public Sub SetText(Row As Integer, Column As Integer, Text As String)
            SetText(SheetArea.Cells, Row, Column, Text)
        End Sub

        Public Function GetFormula(Row As Integer, Column As Integer) As String
            Return If(Data(SheetArea.Cells, Row, Column, False)?.Formula, "")
        End Function

        Public Sub SetFormula(Row As Integer, Column As Integer, Formula As String)
            Dim d = Data(SheetArea.Cells, Row, Column, True)
            If Formula IsNot Nothing AndAlso Formula.StartsWith("=") Then Formula = Formula.Substring(1)
            d.Formula = If(String.IsNullOrEmpty(Formula), Nothing, Formula)
            Changed()
        End Sub

        Public Function GetNote(Row As Integer, Column As Integer) As String
            Return Data(SheetArea.Cells, Row, Column, False)?.Style.Note
        End Function

        Public Sub SetNote(Row As Integer, Column As Integer, Note As String)
            Data(SheetArea.Cells, Row, Column, True).Style.Note = Note
        End Sub

        Public Function GetTag(Row As Integer, Column As Integer) As Object
            Return Data(SheetArea.Cells, Row, Column, False)?.Tag
        End Function

        Public Sub SetTag(Row As Integer, Column As Integer, Tag As Object)
            Data(SheetArea.Cells, Row, Column, True).Tag = Tag
        End Sub

        ''' <summary>Clears values and formulas of a block (Row or Column -1: all), and the styles too unless DataOnly.</summary>
        Public Sub ClearRange(Row As Integer, Column As Integer, RowCount As Integer, ColumnCount As Integer, DataOnly As Boolean)
            If Row = -1 Then Row = 0 : RowCount = Me.RowCount
            If Column = -1 Then Column = 0 : ColumnCount = Me.ColumnCount
            For r = Row To Math.Min(Row + RowCount, Me.RowCount) - 1
                For c = Column To Math.Min(Column + ColumnCount, Me.ColumnCount) - 1
                    Dim d = Data(SheetArea.Cells, r, c, False)
                    Dim dr As DataRow = Nothing
                    If d Is Nothing AndAlso BoundField(r, c, dr) Is Nothing Then Continue For
                    If DataOnly AndAlso d IsNot Nothing AndAlso d.Value Is Nothing AndAlso d.Formula Is Nothing AndAlso dr Is Nothing Then Continue For
                    SetValue(r, c, Nothing)
                    If d IsNot Nothing Then d.Formula = Nothing
                    If Not DataOnly AndAlso d IsNot Nothing Then RowList(r).Cells.Remove(c)
                Next
            Next
            Changed()
        End Sub

        ''' <summary>Copies (or moves) a block of cells to another place; DataOnly copies values and formulas alone.</summary>
        Public Sub CopyRange(FromRow As Integer, FromColumn As Integer, ToRow As Integer, ToColumn As Integer, RowCount As Integer, ColumnCount As Integer, DataOnly As Boolean)
            CopyOrMove(FromRow, FromColumn, ToRow, ToColumn, RowCount, ColumnCount, DataOnly, False)
        End Sub

        Public Sub MoveRange(FromRow As Integer, FromColumn As Integer, ToRow As Integer, ToColumn As Integer, RowCount As Integer, ColumnCount As Integer, DataOnly As Boolean)
            CopyOrMove(FromRow, FromColumn, ToRow, ToColumn, RowCount, ColumnCount, DataOnly, True)
        End Sub

        Private Sub CopyOrMove(FromRow As Integer, FromColumn As Integer, ToRow As Integer, ToColumn As Integer, RowCount As Integer, ColumnCount As Integer, DataOnly As Boolean, Move As Boolean)
            Dim values(RowCount - 1, ColumnCount - 1) As Object, datas(RowCount - 1, ColumnCount - 1) As CellData
            For r = 0 To RowCount - 1
                For c = 0 To ColumnCount - 1
                    datas(r, c) = Data(SheetArea.Cells, FromRow + r, FromColumn + c, False)?.Copy
                    values(r, c) = If(datas(r, c)?.Formula IsNot Nothing, Nothing, GetValue(FromRow + r, FromColumn + c))
                Next
            Next
            If Move Then ClearRange(FromRow, FromColumn, RowCount, ColumnCount, DataOnly)
            For r = 0 To RowCount - 1
                For c = 0 To ColumnCount - 1
                    SetValue(ToRow + r, ToColumn + c, values(r, c))
                    Dim src = datas(r, c), d = Data(SheetArea.Cells, ToRow + r, ToColumn + c, src IsNot Nothing)
                    If d IsNot Nothing Then d.Formula = src?.Formula
                    If src Is Nothing Then Continue For
                    If Not DataOnly Then d.Style = src.Style : d.Tag = src.Tag : d.RowSpan = src.RowSpan : d.ColumnSpan = src.ColumnSpan : MaxRowSpan = Math.Max(MaxRowSpan, src.RowSpan)
                Next
            Next
        End Sub

        ''' <summary>The last row (or column) holding what Flag names, -1 when none.</summary>
        Public Function GetLastNonEmptyRow(Flag As NonEmptyItemFlag) As Integer
            For r = RowCount - 1 To 0 Step -1
                For c = 0 To ColumnCount - 1
                    If Not IsEmptyCell(r, c, Flag) Then Return r
                Next
            Next
            Return -1
        End Function

        Public Function GetLastNonEmptyColumn(Flag As NonEmptyItemFlag) As Integer
            For c = ColumnCount - 1 To 0 Step -1
                For r = 0 To RowCount - 1
                    If Not IsEmptyCell(r, c, Flag) Then Return c
                Next
            Next
            Return -1
        End Function

        Private Function IsEmptyCell(Row As Integer, Column As Integer, Flag As NonEmptyItemFlag) As Boolean
            Dim d = Data(SheetArea.Cells, Row, Column, False)
            If (Flag And NonEmptyItemFlag.Data) <> 0 Then
                If d IsNot Nothing AndAlso (d.Value IsNot Nothing OrElse d.Formula IsNot Nothing) Then Return False
                Dim dr As DataRow = Nothing, f = BoundField(Row, Column, dr)
                If f IsNot Nothing AndAlso Not dr.IsNull(f) Then Return False
            End If
            If d Is Nothing Then Return True
            If (Flag And NonEmptyItemFlag.Formula) <> 0 AndAlso d.Formula IsNot Nothing Then Return False
            If (Flag And NonEmptyItemFlag.Tag) <> 0 AndAlso d.Tag IsNot Nothing Then Return False
            If (Flag And NonEmptyItemFlag.Comment) <> 0 AndAlso d.Style.mNote IsNot Nothing Then Return False
            If (Flag And NonEmptyItemFlag.Style) <> 0 AndAlso Not d.Style.IsEmpty Then Return False
            Return True
        End Function
#End Region

#Region "Spans"
        Public Sub AddSpanCell(Row As Integer, Column As Integer, RowCount As Integer, ColumnCount As Integer)
            Dim d = Data(SheetArea.Cells, Row, Column, True)
            d.RowSpan = RowCount : d.ColumnSpan = ColumnCount
            MaxRowSpan = Math.Max(MaxRowSpan, RowCount)
            Changed()
        End Sub

        Public Sub RemoveSpanCell(Row As Integer, Column As Integer)
            Dim d = Data(SheetArea.Cells, Row, Column, False)
            If d IsNot Nothing Then d.RowSpan = 1 : d.ColumnSpan = 1
            Changed()
        End Sub

        ''' <summary>The span that covers the cell, Nothing when it is in none.</summary>
        Public Function GetSpanCell(Row As Integer, Column As Integer) As CellRange
            For r = Math.Min(Row, RowList.Count - 1) To Math.Max(0, Row - MaxRowSpan + 1) Step -1
                Dim a = RowList(r)
                If a Is Nothing Then Continue For
                For Each p In a.Cells
                    Dim d = p.Value
                    If (d.RowSpan > 1 OrElse d.ColumnSpan > 1) AndAlso r + d.RowSpan > Row AndAlso p.Key <= Column AndAlso p.Key + d.ColumnSpan > Column Then
                        Return New CellRange(r, p.Key, d.RowSpan, d.ColumnSpan)
                    End If
                Next
            Next
            Return Nothing
        End Function
#End Region

#Region "Active cell and selections"
        Public Sub SetActiveCell(Row As Integer, Column As Integer)
            ActiveRowIndex = Row : ActiveColumnIndex = Column
            Changed()
        End Sub

        Public Sub SetActiveCell(Row As Integer, Column As Integer, ClearSelection As Boolean)
            If ClearSelection Then Me.ClearSelection()
            SetActiveCell(Row, Column)
        End Sub

        Public ReadOnly Property ActiveCell As Cell
            Get
                If ActiveRowIndex < 0 OrElse ActiveColumnIndex < 0 OrElse ActiveRowIndex >= RowCount OrElse ActiveColumnIndex >= ColumnCount Then Return Nothing
                Return Cells(ActiveRowIndex, ActiveColumnIndex)
            End Get
        End Property

        Public ReadOnly Property ActiveRow As Row
            Get
                Return Rows(ActiveRowIndex)
            End Get
        End Property

        Public ReadOnly Property ActiveColumn As Column
            Get
                Return Columns(ActiveColumnIndex)
            End Get
        End Property

        Public ReadOnly Property SelectionCount As Integer
            Get
                Return Selections.Count
            End Get
        End Property

        Public Sub AddSelection(Row As Integer, Column As Integer, RowCount As Integer, ColumnCount As Integer)
            If SelectionPolicy = SelectionPolicy.Single OrElse SelectionPolicy = SelectionPolicy.Range Then Selections.Clear()
            Selections.Add(New CellRange(Row, Column, RowCount, ColumnCount))
            Changed()
        End Sub

        Public Function GetSelection(Index As Integer) As CellRange
            Return If(Index >= 0 AndAlso Index < Selections.Count, Selections(Index), Nothing)
        End Function

        Public Function GetSelections() As CellRange()
            Return Selections.ToArray
        End Function

        Public Sub ClearSelection()
            Selections.Clear()
            Changed()
        End Sub

        Public Function IsSelected(Row As Integer, Column As Integer) As Boolean
            Return Selections.Any(Function(s) s.Contains(Row, Column))
        End Function

        ''' <summary>Copies the selection (else the active cell) as tab-separated text.</summary>
        Public Sub ClipboardCopy()
            Dim s = If(GetSelection(0), New CellRange(ActiveRowIndex, ActiveColumnIndex, 1, 1))
            Dim r0 = Math.Max(s.Row, 0), c0 = Math.Max(s.Column, 0)
            Dim r1 = If(s.Row = -1, RowCount, s.Row + s.RowCount) - 1, c1 = If(s.Column = -1, ColumnCount, s.Column + s.ColumnCount) - 1
            Dim sb As New Text.StringBuilder
            For r = r0 To r1
                For c = c0 To c1
                    If c > c0 Then sb.Append(vbTab)
                    sb.Append(GetText(r, c))
                Next
                sb.Append(vbCrLf)
            Next
            Clipboard.SetText(sb.ToString)
        End Sub

        ''' <summary>Copies, then clears the copied cells that are not locked.</summary>
        Public Sub ClipboardCut()
            ClipboardCopy()
            Dim s = If(GetSelection(0), New CellRange(ActiveRowIndex, ActiveColumnIndex, 1, 1))
            ClearRange(s.Row, s.Column, s.RowCount, s.ColumnCount, True)
        End Sub

        ''' <summary>Pastes tab-separated clipboard text from the selection's corner (else the active cell) on; locked cells of a protected sheet keep their values.</summary>
        Public Sub ClipboardPaste(Optional Options As ClipboardPasteOptions = ClipboardPasteOptions.All)
            If Not Clipboard.ContainsText Then Return
            Dim lines = Clipboard.GetText.Replace(vbCrLf, vbLf).TrimEnd(ChrW(10)).Split(ChrW(10))
            Dim sel = GetSelection(0), r0 = If(sel Is Nothing OrElse sel.Row < 0, ActiveRowIndex, sel.Row), c0 = If(sel Is Nothing OrElse sel.Column < 0, ActiveColumnIndex, sel.Column)
            For i = 0 To lines.Length - 1
                Dim r = r0 + i
                If r >= RowCount Then Exit For
                Dim parts = lines(i).Split(ChrW(9))
                For j = 0 To parts.Length - 1
                    Dim c = c0 + j
                    If c >= ColumnCount Then Exit For
                    If Protect AndAlso GetStyle(r, c).Locked Then Continue For
                    SetFormula(r, c, Nothing)
                    SetText(r, c, parts(j))
                Next
            Next
        End Sub
#End Region

        ''' <summary>The height that shows the row's text whole, wrapped where the cell wraps.</summary>
        Public Function GetPreferredRowHeight(Row As Integer, Optional IgnoreHiddenColumns As Boolean = False, Optional IgnoreMergedCells As Boolean = False) As Single
            Dim h As Single = 0
            For c = 0 To ColumnCount - 1
                If IgnoreHiddenColumns AndAlso Not Columns(c).Visible Then Continue For
                If IgnoreMergedCells AndAlso GetSpanCell(Row, c) IsNot Nothing Then Continue For
                Dim s = GetStyle(Row, c), f = If(s.Font, If(Owner?.Font, SystemFonts.DefaultFont))
                Dim t = GetText(Row, c)
                Dim flags = TextFormatFlags.NoPadding Or If(GetCellType(Row, c).WordWrap, TextFormatFlags.WordBreak, TextFormatFlags.SingleLine)
                Dim sz = TextRenderer.MeasureText(If(t = "", " ", t), f, New Size(Math.Max(1, CInt(Columns(c).Width) - 4), Integer.MaxValue), flags)
                h = Math.Max(h, sz.Height + 4)
            Next
            Return h
        End Function

        Public Overrides Function ToString() As String
            Return SheetName
        End Function

        ' The designer brackets its settings with these; the sheet needs nothing done there.
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
