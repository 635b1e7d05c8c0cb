' Stands in for the FarPoint Spread for Windows Forms control: the control, its sheets, settings and
' events (painting, scrolling, editing and the raising of the events live in FpSpreadView.vb).
Imports System.ComponentModel

Namespace FarPoint.Win.Spread
    Partial Public Class FpSpread
        Inherits Control
        Implements ISupportInitialize

        Public ReadOnly Property Sheets As SheetViewCollection
        Private ReadOnly InputMaps As New Dictionary(Of InputMapMode, InputMap)
        Private mActiveSheetIndex As Integer

        Public Property HorizontalScrollBarPolicy As ScrollBarPolicy
        Public Property VerticalScrollBarPolicy As ScrollBarPolicy
        Public Property ScrollTipPolicy As ScrollTipPolicy
        Public Property ScrollBarShowMax As Boolean = True
        Public Property ScrollBarMaxAlign As Boolean = True
        Public Property TabStripPolicy As TabStripPolicy
        Public Property TabStripButtonPolicy As TabStripButtonPolicy
        Public Property TabStripInsertTab As Boolean = True
        Public Property TabStripRatio As Double = 0.5
        Public ReadOnly Property TabStrip As New TabStrip
        Public ReadOnly Property NamedStyles As New NamedStyleCollection
        Public Property TextTipAppearance As New TipAppearance
        Public Property TextTipPolicy As Integer
        Public Property ScrollTipAppearance As New TipAppearance
        Public Property EditModeReplace As Boolean
        Public Property EditModePermanent As Boolean
        Public Property AutoClipboard As Boolean = True
        Public Property BorderStyle As BorderStyle = BorderStyle.Fixed3D
        Public Property About As String = ""
        Public Property AllowDragDrop As Boolean
        Public Property ButtonDrawMode As Integer
        Public Property MoveActiveOnFocus As Boolean = True
        Public Property SelectionBlockOptions As Integer
        Public Property ClipboardOptions As Integer

        Public Sub New()
            Sheets = New SheetViewCollection(Me)
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.Selectable Or ControlStyles.UserPaint, True)
        End Sub

        Public Property ActiveSheetIndex As Integer
            Get
                Return If(Sheets.Count = 0, -1, Math.Min(mActiveSheetIndex, Sheets.Count - 1))
            End Get
            Set(value As Integer)
                mActiveSheetIndex = value
                Invalidate()
            End Set
        End Property

        Public Property ActiveSheet As SheetView
            Get
                Return If(ActiveSheetIndex < 0, Nothing, Sheets(ActiveSheetIndex))
            End Get
            Set(value As SheetView)
                ActiveSheetIndex = Sheets.IndexOf(value)
            End Set
        End Property

        ''' <summary>Binds the active sheet (the control's own DataSource is the first sheet's).</summary>
        Public Property DataSource As Object
            Get
                Return ActiveSheet?.DataSource
            End Get
            Set(value As Object)
                ActiveSheet.DataSource = value
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Invalidate()
        End Sub

        Public Function GetInputMap(Mode As InputMapMode) As InputMap
            If Not InputMaps.ContainsKey(Mode) Then InputMaps(Mode) = New InputMap
            Return InputMaps(Mode)
        End Function

#Region "Viewport"
        ''' <summary>
        ''' The viewport index is ignored because this stub keeps a single viewport per sheet, so
        ''' any index gives the active sheet's top row. FarPoint's control returns the top row of
        ''' the given viewport when the view is split. The same holds for the three getters that
        ''' follow.
        ''' </summary>
        Public Function GetViewportTopRow(RowViewportIndex As Integer) As Integer
            Return ActiveSheet.TopRow
        End Function

        Public Function GetViewportBottomRow(RowViewportIndex As Integer) As Integer
            Return ActiveSheet.BottomRow
        End Function

        Public Function GetViewportLeftColumn(ColumnViewportIndex As Integer) As Integer
            Return ActiveSheet.LeftColumn
        End Function

        Public Function GetViewportRightColumn(ColumnViewportIndex As Integer) As Integer
            Return ActiveSheet.RightColumn
        End Function

        ''' <summary>
        ''' The index is ignored here too, and only the active sheet's single viewport scrolls. In
        ''' FarPoint's control, each pane of a split view scrolls on its own.
        ''' </summary>
        Public Sub SetViewportTopRow(RowViewportIndex As Integer, Row As Integer)
            ScrollTo(ActiveSheet, Row, ActiveSheet.LeftColumn)
        End Sub

        Public Sub SetViewportLeftColumn(ColumnViewportIndex As Integer, Column As Integer)
            ScrollTo(ActiveSheet, ActiveSheet.TopRow, Column)
        End Sub

        ''' <summary>
        ''' The body is empty in this stub, where a sheet has only one viewport. In FarPoint's
        ''' control, this makes the given viewport the active one.
        ''' </summary>
        Public Sub SetActiveViewport(RowViewportIndex As Integer, ColumnViewportIndex As Integer)
        End Sub

        Public Sub SetActiveViewport(SheetIndex As Integer, RowViewportIndex As Integer, ColumnViewportIndex As Integer)
        End Sub

        ''' <summary>Scrolls so that the active cell is on screen, at the given place.</summary>
        Public Sub ShowActiveCell(Vertical As VerticalPosition, Horizontal As HorizontalPosition)
            Dim s = ActiveSheet
            ShowCell(s.ActiveRowIndex, s.ActiveColumnIndex, Vertical, Horizontal)
        End Sub

        ''' <summary>
        ''' The viewport index is ignored, and the row is shown in the active sheet's only viewport.
        ''' </summary>
        Public Sub ShowRow(RowViewportIndex As Integer, Row As Integer, Vertical As VerticalPosition)
            ShowCell(Row, ActiveSheet.LeftColumn, Vertical, HorizontalPosition.Nearest)
        End Sub

        Public Sub ShowColumn(ColumnViewportIndex As Integer, Column As Integer, Horizontal As HorizontalPosition)
            ShowCell(ActiveSheet.TopRow, Column, VerticalPosition.Nearest, Horizontal)
        End Sub

        Public Sub ShowCell(RowViewportIndex As Integer, ColumnViewportIndex As Integer, Row As Integer, Column As Integer, Vertical As VerticalPosition, Horizontal As HorizontalPosition)
            ShowCell(Row, Column, Vertical, Horizontal)
        End Sub

        Private Sub ShowCell(Row As Integer, Column As Integer, Vertical As VerticalPosition, Horizontal As HorizontalPosition)
            Dim s = ActiveSheet
            Dim top = s.TopRow, left = s.LeftColumn
            Dim shownRows = Math.Max(0, s.BottomRow - s.TopRow), shownCols = Math.Max(0, s.RightColumn - s.LeftColumn)
            Select Case Vertical
                Case VerticalPosition.Top : top = Row
                Case VerticalPosition.Center : top = Row - shownRows \ 2
                Case VerticalPosition.Bottom : top = Row - shownRows
                Case Else
                    If Row < top Then top = Row
                    If Row > s.BottomRow AndAlso s.BottomRow >= s.TopRow Then top = Row - shownRows
            End Select
            Select Case Horizontal
                Case HorizontalPosition.Left : left = Column
                Case HorizontalPosition.Center : left = Column - shownCols \ 2
                Case HorizontalPosition.Right : left = Column - shownCols
                Case Else
                    If Column < left Then left = Column
                    If Column > s.RightColumn AndAlso s.RightColumn >= s.LeftColumn Then left = Column - shownCols
            End Select
            ScrollTo(s, top, left)
        End Sub

        ''' <summary>Sets the first row and column on screen; the view part hears of it through ViewportScrolled.</summary>
        Friend Sub ScrollTo(Sheet As SheetView, TopRow As Integer, LeftColumn As Integer)
            TopRow = Math.Max(0, Math.Min(TopRow, Sheet.RowCount - 1))
            LeftColumn = Math.Max(0, Math.Min(LeftColumn, Sheet.ColumnCount - 1))
            Dim oldTop = Sheet.TopRow, oldLeft = Sheet.LeftColumn
            If oldTop = TopRow AndAlso oldLeft = LeftColumn Then Return
            Sheet.BottomRow += TopRow - oldTop : Sheet.RightColumn += LeftColumn - oldLeft
            Sheet.TopRow = TopRow : Sheet.LeftColumn = LeftColumn
            ViewportScrolled(Sheet, oldTop, oldLeft)
            Invalidate()
        End Sub

        ''' <summary>Implemented by the view part (lays out the new viewport, raises TopChange/LeftChange).</summary>
        Partial Private Sub ViewportScrolled(Sheet As SheetView, OldTopRow As Integer, OldLeftColumn As Integer)
        End Sub
#End Region

#Region "Events (raised by the view part)"
        Public Event LeaveCell As EventHandler(Of LeaveCellEventArgs)
        Public Event EnterCell As EventHandler(Of EnterCellEventArgs)
        Public Event Change As EventHandler(Of ChangeEventArgs)
        Public Event CellClick As EventHandler(Of CellClickEventArgs)
        Public Event CellDoubleClick As EventHandler(Of CellClickEventArgs)
        Public Event EditModeOn As EventHandler
        Public Event EditModeOff As EventHandler
        Public Event EditChange As EventHandler(Of EditorNotifyEventArgs)
        Public Event TopChange As EventHandler(Of TopChangeEventArgs)
        Public Event LeftChange As EventHandler(Of LeftChangeEventArgs)
        Public Event SheetTabClick As EventHandler(Of SheetTabClickEventArgs)
#End Region
    End Class

    ''' <summary>The sheets of a control; a sheet added gets the control as its owner.</summary>
    Public Class SheetViewCollection
        Inherits Collections.ObjectModel.Collection(Of SheetView)
        Private ReadOnly Owner As FpSpread

        Friend Sub New(Owner As FpSpread)
            Me.Owner = Owner
        End Sub

        Public Overloads Function Add(Sheet As SheetView) As Integer
            MyBase.Add(Sheet)
            Return Count - 1
        End Function

        Public Sub AddRange(Sheets As SheetView())
            For Each s In Sheets : MyBase.Add(s) : Next
        End Sub

        Public Shadows Property Count As Integer
            Get
                Return MyBase.Count
            End Get
            Set(value As Integer)
                While MyBase.Count > value : RemoveAt(MyBase.Count - 1) : End While
                While MyBase.Count < value : MyBase.Add(New SheetView("Sheet" & (MyBase.Count + 1))) : End While
            End Set
        End Property

        Public Function Find(Name As String) As SheetView
            For Each s In Me
                If String.Equals(s.SheetName, Name, StringComparison.OrdinalIgnoreCase) Then Return s
            Next
            Return Nothing
        End Function

        Protected Overrides Sub InsertItem(Index As Integer, Item As SheetView)
            Item.Owner = Owner
            MyBase.InsertItem(Index, Item)
            Owner.Invalidate()
        End Sub

        Protected Overrides Sub SetItem(Index As Integer, Item As SheetView)
            Me(Index).Owner = Nothing
            Item.Owner = Owner
            MyBase.SetItem(Index, Item)
            Owner.Invalidate()
        End Sub

        Protected Overrides Sub RemoveItem(Index As Integer)
            Me(Index).Owner = Nothing
            MyBase.RemoveItem(Index)
            Owner.Invalidate()
        End Sub

        Protected Overrides Sub ClearItems()
            For Each s In Me : s.Owner = Nothing : Next
            MyBase.ClearItems()
            Owner.Invalidate()
        End Sub
    End Class

    ''' <summary>The control's named styles, which a cell, row or column takes through its StyleName.</summary>
    Public Class NamedStyleCollection
        Inherits Collections.ObjectModel.Collection(Of NamedStyle)

        Public Sub AddRange(Styles As NamedStyle())
            For Each s In Styles : Add(s) : Next
        End Sub

        Public Function Find(Name As String) As NamedStyle
            For Each s In Me
                If s.Name = Name Then Return s
            Next
            Return Nothing
        End Function

        Default Public Overloads ReadOnly Property Item(Name As String) As NamedStyle
            Get
                Return Find(Name)
            End Get
        End Property
    End Class

    ''' <summary>The sheet tabs' settings.</summary>
    Public Class TabStrip
        Public Property ButtonPolicy As TabStripButtonPolicy
        Public Property BackColor As Color = SystemColors.Control
    End Class

    Public Class LeaveCellEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Public ReadOnly Property NewRow As Integer
        Public ReadOnly Property NewColumn As Integer
        Public Property Cancel As Boolean
        Public Sub New(Row As Integer, Column As Integer, NewRow As Integer, NewColumn As Integer)
            Me.Row = Row : Me.Column = Column : Me.NewRow = NewRow : Me.NewColumn = NewColumn
        End Sub
        ' The view (a SpreadView) is not kept: the parts pass Nothing.
        Public Sub New(View As Object, Row As Integer, Column As Integer, NewRow As Integer, NewColumn As Integer)
            Me.New(Row, Column, NewRow, NewColumn)
        End Sub
    End Class

    Public Class EnterCellEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Public Sub New(Row As Integer, Column As Integer)
            Me.Row = Row : Me.Column = Column
        End Sub
    End Class

    Public Class ChangeEventArgs
        Inherits EnterCellEventArgs
        Public Sub New(Row As Integer, Column As Integer)
            MyBase.New(Row, Column)
        End Sub
    End Class

    Public Class EditorNotifyEventArgs
        Inherits EnterCellEventArgs
        Public ReadOnly Property EditingControl As Control
        Public Sub New(Row As Integer, Column As Integer, EditingControl As Control)
            MyBase.New(Row, Column)
            Me.EditingControl = EditingControl
        End Sub
    End Class

    Public Class CellClickEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Public ReadOnly Property X As Integer
        Public ReadOnly Property Y As Integer
        Public ReadOnly Property Button As MouseButtons
        Public ReadOnly Property ColumnHeader As Boolean
        Public ReadOnly Property RowHeader As Boolean
        Public Property Cancel As Boolean
        Public Sub New(Row As Integer, Column As Integer, X As Integer, Y As Integer, Button As MouseButtons, ColumnHeader As Boolean, RowHeader As Boolean)
            Me.Row = Row : Me.Column = Column : Me.X = X : Me.Y = Y : Me.Button = Button : Me.ColumnHeader = ColumnHeader : Me.RowHeader = RowHeader
        End Sub
    End Class

    Public Class TopChangeEventArgs
        Inherits EventArgs
        Public ReadOnly Property OldTop As Integer
        Public ReadOnly Property NewTop As Integer
        Public Sub New(OldTop As Integer, NewTop As Integer)
            Me.OldTop = OldTop : Me.NewTop = NewTop
        End Sub
    End Class

    Public Class LeftChangeEventArgs
        Inherits EventArgs
        Public ReadOnly Property OldLeft As Integer
        Public ReadOnly Property NewLeft As Integer
        Public Sub New(OldLeft As Integer, NewLeft As Integer)
            Me.OldLeft = OldLeft : Me.NewLeft = NewLeft
        End Sub
    End Class

    Public Class SheetTabClickEventArgs
        Inherits EventArgs
        Public ReadOnly Property SheetTabIndex As Integer
        Public Property Cancel As Boolean
        Public Sub New(SheetTabIndex As Integer)
            Me.SheetTabIndex = SheetTabIndex
        End Sub
    End Class

    Public Enum InputMapMode
        WhenFocused = 0 : WhenAncestorOfFocused = 1
    End Enum

    ''' <summary>A key with its modifiers.</summary>
    Public Class Keystroke
        Public ReadOnly Property KeyCode As Keys
        Public ReadOnly Property Modifiers As Keys
        Public Sub New(KeyCode As Keys, Modifiers As Keys)
            Me.KeyCode = KeyCode : Me.Modifiers = Modifiers
        End Sub
        Public Overrides Function Equals(obj As Object) As Boolean
            Dim k = TryCast(obj, Keystroke)
            Return k IsNot Nothing AndAlso k.KeyCode = KeyCode AndAlso k.Modifiers = Modifiers
        End Function
        Public Overrides Function GetHashCode() As Integer
            Return KeyCode Or Modifiers
        End Function
    End Class

    ''' <summary>The actions a key can be mapped to.</summary>
    Public NotInheritable Class SpreadActions
        Public Shared ReadOnly None As String = "None"
        Public Shared ReadOnly StartEditing As String = "StartEditing"
        Public Shared ReadOnly StopEditing As String = "StopEditing"
        Public Shared ReadOnly CancelEditing As String = "CancelEditing"
        Public Shared ReadOnly MoveToNextRow As String = "MoveToNextRow"
        Public Shared ReadOnly MoveToNextColumn As String = "MoveToNextColumn"
        Public Shared ReadOnly ClipboardCopy As String = "ClipboardCopy"
        Public Shared ReadOnly ClipboardPaste As String = "ClipboardPaste"
        Public Shared ReadOnly ClipboardCut As String = "ClipboardCut"
    End Class

    ''' <summary>Which action a keystroke performs; the view part asks it with Get.</summary>
    Public Class InputMap
        Private ReadOnly Map As New Dictionary(Of Keystroke, Object)
        Public Sub Put(Key As Keystroke, Action As Object)
            Map(Key) = Action
        End Sub
        Public Function [Get](Key As Keystroke) As Object
            Dim a As Object = Nothing
            Return If(Map.TryGetValue(Key, a), a, Nothing)
        End Function
        Public Sub Remove(Key As Keystroke)
            Map.Remove(Key)
        End Sub
    End Class
End Namespace

Namespace FarPoint.Win.Spread.Data
    ''' <summary>Keeps the namespace that the parts import.</summary>
    Friend Module DataNamespace
    End Module
End Namespace

Namespace FarPoint.Win.Spread.DrawingSpace
    ''' <summary>Keeps the namespace that the parts import.</summary>
    Friend Module DrawingSpaceNamespace
    End Module
End Namespace
