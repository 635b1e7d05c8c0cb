' Stands in for the FarPoint Spread for Windows Forms control's display and editing: painting of the
' active sheet, scrolling, sheet tabs, selection with mouse and keys, and in-place editing with the
' events the parts handle. Own code written from the callers in this repository.
Imports System.Drawing.Drawing2D
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model

Namespace FarPoint.Win.Spread
    ''' <summary>The colours, font and alignment a cell type paints a cell with.</summary>
    Public Class Appearance
        Public Property BackColor As Color
        Public Property ForeColor As Color
        Public Property Font As Font
        Public Property HorizontalAlignment As CellHorizontalAlignment
        Public Property VerticalAlignment As CellVerticalAlignment
    End Class

    Partial Public Class FpSpread
        Private WithEvents VBar As New VScrollBar With {.Visible = False}, HBar As New HScrollBar With {.Visible = False}
        Private WithEvents Editor As New TextBox With {.Visible = False, .BorderStyle = BorderStyle.None}
        Private WithEvents Combo As New ComboBox With {.Visible = False}
        ' Field initialisers run in the constructor: the scroll bars and editors become child controls there.
        Private ReadOnly ViewReady As Boolean = AddViewControls()
        Private EditRow As Integer = -1, EditCol As Integer = -1, AnchorRow As Integer, AnchorCol As Integer
        Private Dragging As Boolean, Laying As Boolean
        Private Const TabHeight As Integer = 18

        Private Function AddViewControls() As Boolean
            Controls.AddRange(New Control() {VBar, HBar, Editor, Combo})
            Return True
        End Function

        ''' <summary>True while a cell is being edited; setting False ends the edit and keeps what was typed.</summary>
        Public Property EditMode As Boolean
            Get
                Return EditRow >= 0
            End Get
            Set(value As Boolean)
                If value Then StartEdit(False, Nothing) Else StopEdit(True)
            End Set
        End Property

#Region "Layout"
        Private ReadOnly Property Sheet As SheetView
            Get
                Return ActiveSheet
            End Get
        End Property

        Private Function HeaderWidth() As Integer
            Dim w = 0
            If Sheet.RowHeader.Visible Then
                For i = 0 To Sheet.RowHeader.ColumnCount - 1 : w += CInt(Sheet.RowHeader.Columns(i).Width) : Next
            End If
            Return w
        End Function

        Private Function HeaderHeight() As Integer
            Dim h = 0
            If Sheet.ColumnHeader.Visible Then
                For i = 0 To Sheet.ColumnHeader.RowCount - 1 : h += CInt(Sheet.ColumnHeader.Rows(i).Height) : Next
            End If
            Return h
        End Function

        Private Function ShowTabs() As Boolean
            Return TabStripPolicy = TabStripPolicy.Always OrElse (TabStripPolicy = TabStripPolicy.AsNeeded AndAlso Sheets.Count > 1)
        End Function

        Private Function StripHeight() As Integer
            Return If(HBar.Visible OrElse ShowTabs(), Math.Max(TabHeight, HBar.Height), 0)
        End Function

        ''' <summary>The part of the control that shows cells and headers.</summary>
        Private Function GridArea() As Rectangle
            Return New Rectangle(0, 0, ClientSize.Width - If(VBar.Visible, VBar.Width, 0), ClientSize.Height - StripHeight())
        End Function

        Private Function FirstScrollRow() As Integer
            Return Math.Max(Sheet.TopRow, Sheet.FrozenRowCount)
        End Function

        ''' <summary>Rows on screen as {index, top, height}: the frozen rows, then the rows from the viewport's top row.</summary>
        Private Function ShownRows() As List(Of Integer())
            Dim list As New List(Of Integer()), y = HeaderHeight(), bottom = GridArea.Bottom, r = 0
            While r < Sheet.RowCount AndAlso y < bottom
                If r = Sheet.FrozenRowCount Then r = Math.Max(r, FirstScrollRow())
                If r >= Sheet.RowCount Then Exit While
                If Sheet.Rows(r).Visible Then
                    Dim h = CInt(Sheet.Rows(r).Height)
                    list.Add({r, y, h}) : y += h
                End If
                r += 1
            End While
            Return list
        End Function

        ''' <summary>Columns on screen as {index, left, width} from the viewport's left column.</summary>
        Private Function ShownColumns() As List(Of Integer())
            Dim list As New List(Of Integer()), x = HeaderWidth(), right = GridArea.Right
            For c = Math.Max(0, Sheet.LeftColumn) To Sheet.ColumnCount - 1
                If x >= right Then Exit For
                If Sheet.Columns(c).Visible Then
                    Dim w = CInt(Sheet.Columns(c).Width)
                    list.Add({c, x, w}) : x += w
                End If
            Next
            Return list
        End Function

        ''' <summary>The screen rectangle of a block of cells (the shown part of it); Empty when off screen.</summary>
        Private Function BlockRect(rows As List(Of Integer()), cols As List(Of Integer()), Row As Integer, Col As Integer, RowCount As Integer, ColCount As Integer) As Rectangle
            Dim y1 = -1, y2 = -1, x1 = -1, x2 = -1
            For Each r In rows
                If r(0) >= Row AndAlso r(0) < Row + RowCount Then
                    If y1 < 0 Then y1 = r(1)
                    y2 = r(1) + r(2)
                End If
            Next
            For Each c In cols
                If c(0) >= Col AndAlso c(0) < Col + ColCount Then
                    If x1 < 0 Then x1 = c(1)
                    x2 = c(1) + c(2)
                End If
            Next
            If y1 < 0 OrElse x1 < 0 Then Return Rectangle.Empty
            Return Rectangle.FromLTRB(x1, y1, x2, y2)
        End Function

        ''' <summary>The rectangle of a cell, or of the whole span that holds it.</summary>
        Private Function CellRect(Row As Integer, Col As Integer) As Rectangle
            Dim s = If(Sheet.GetSpanCell(Row, Col), New CellRange(Row, Col, 1, 1))
            Return BlockRect(ShownRows(), ShownColumns(), s.Row, s.Column, s.RowCount, s.ColumnCount)
        End Function

        ''' <summary>Row and column under a point: -1 on a header, -2 outside the cells.</summary>
        Private Sub HitTest(p As Point, ByRef Row As Integer, ByRef Col As Integer)
            Row = -2 : Col = -2
            If Not GridArea.Contains(p) Then Return
            If p.Y < HeaderHeight() Then Row = -1
            If p.X < HeaderWidth() Then Col = -1
            For Each r In ShownRows()
                If p.Y >= r(1) AndAlso p.Y < r(1) + r(2) Then Row = r(0)
            Next
            For Each c In ShownColumns()
                If p.X >= c(1) AndAlso p.X < c(1) + c(2) Then Col = c(0)
            Next
        End Sub

        ''' <summary>Shows and places the scroll bars and sets the viewport's last row and column.</summary>
        Private Sub LayoutView()
            If Laying OrElse Sheet Is Nothing Then Return
            Laying = True
            If Sheet.TopRow < Sheet.FrozenRowCount Then Sheet.TopRow = Sheet.FrozenRowCount
            Dim rows = ShownRows(), cols = ShownColumns(), area = GridArea()
            Dim lastRow = -1, lastCol = -1
            For r = Sheet.RowCount - 1 To 0 Step -1
                If Sheet.Rows(r).Visible Then lastRow = r : Exit For
            Next
            Sheet.BottomRow = FirstScrollRow() : Sheet.RightColumn = Math.Max(0, Sheet.LeftColumn)
            For Each r In rows
                If r(1) + r(2) <= area.Bottom OrElse r Is rows(rows.Count - 1) AndAlso Sheet.BottomRow = FirstScrollRow() Then Sheet.BottomRow = r(0)
            Next
            For Each c In cols
                If c(1) + c(2) <= area.Right OrElse c Is cols(cols.Count - 1) AndAlso Sheet.RightColumn = Sheet.LeftColumn Then Sheet.RightColumn = c(0)
            Next
            Dim vNeed = FirstScrollRow() > Sheet.FrozenRowCount OrElse Sheet.BottomRow < lastRow
            Dim hNeed = Sheet.LeftColumn > 0 OrElse Sheet.RightColumn < Sheet.ColumnCount - 1
            VBar.Visible = VerticalScrollBarPolicy = ScrollBarPolicy.Always OrElse (VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded AndAlso vNeed)
            HBar.Visible = HorizontalScrollBarPolicy = ScrollBarPolicy.Always OrElse (HorizontalScrollBarPolicy = ScrollBarPolicy.AsNeeded AndAlso hNeed)
            Dim strip = StripHeight(), tabsW = If(ShowTabs(), CInt(ClientSize.Width * TabStripRatio), 0)
            VBar.SetBounds(ClientSize.Width - VBar.Width, 0, VBar.Width, ClientSize.Height - strip)
            HBar.SetBounds(tabsW, ClientSize.Height - strip, Math.Max(0, ClientSize.Width - tabsW - If(VBar.Visible, VBar.Width, 0)), strip)
            VBar.Minimum = Sheet.FrozenRowCount : VBar.Maximum = Math.Max(Sheet.FrozenRowCount, Sheet.RowCount - 1)
            VBar.LargeChange = Math.Max(1, Sheet.BottomRow - FirstScrollRow() + 1)
            VBar.Value = Math.Min(FirstScrollRow(), VBar.Maximum)
            HBar.Minimum = 0 : HBar.Maximum = Math.Max(0, Sheet.ColumnCount - 1)
            HBar.LargeChange = Math.Max(1, Sheet.RightColumn - Sheet.LeftColumn + 1)
            HBar.Value = Math.Max(0, Math.Min(Sheet.LeftColumn, HBar.Maximum))
            Laying = False
            PlaceEditor()
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            LayoutView()
        End Sub
#End Region

#Region "Painting"
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g = e.Graphics
            g.Clear(If(Sheet Is Nothing, SystemColors.ControlDark, Sheet.GrayAreaBackColor))
            If Sheet Is Nothing Then Return
            LayoutView()
            Dim rows = ShownRows(), cols = ShownColumns(), area = GridArea(), hw = HeaderWidth(), hh = HeaderHeight()
            g.SetClip(area)
            ' Spans of the sheet, found once for this painting.
            Dim spans As New List(Of CellRange)
            For r = 0 To Sheet.RowList.Count - 1
                If Sheet.RowList(r) Is Nothing Then Continue For
                For Each p In Sheet.RowList(r).Cells
                    If p.Value.RowSpan > 1 OrElse p.Value.ColumnSpan > 1 Then spans.Add(New CellRange(r, p.Key, p.Value.RowSpan, p.Value.ColumnSpan))
                Next
            Next
            Dim done As New HashSet(Of CellRange)
            Using gridPen As New Pen(Color.FromArgb(208, 215, 229))
                For Each r In rows
                    For Each c In cols
                        Dim s = spans.Find(Function(x) x.Contains(r(0), c(0)))
                        If s IsNot Nothing AndAlso Not done.Add(s) Then Continue For
                        If s Is Nothing Then s = New CellRange(r(0), c(0), 1, 1)
                        PaintOneCell(g, s.Row, s.Column, BlockRect(rows, cols, s.Row, s.Column, s.RowCount, s.ColumnCount), gridPen)
                    Next
                Next
            End Using
            ' Selections, the active row in row mode, and the active cell.
            Using selBrush As New SolidBrush(Sheet.SelectionBackColor)
                For Each s In Sheet.GetSelections()
                    If s.Row = Sheet.ActiveRowIndex AndAlso s.Column = Sheet.ActiveColumnIndex AndAlso s.RowCount = 1 AndAlso s.ColumnCount = 1 Then Continue For
                    Dim rc = BlockRect(rows, cols, Math.Max(0, s.Row), Math.Max(0, s.Column), If(s.Row < 0, Sheet.RowCount, s.RowCount), If(s.Column < 0, Sheet.ColumnCount, s.ColumnCount))
                    If Not rc.IsEmpty Then g.FillRectangle(selBrush, rc)
                Next
                If Sheet.OperationMode = OperationMode.RowMode OrElse Sheet.OperationMode = OperationMode.SingleSelect OrElse Sheet.SelectionUnit = SelectionUnit.Row Then
                    Dim rc = BlockRect(rows, cols, Sheet.ActiveRowIndex, 0, 1, Sheet.ColumnCount)
                    If Not rc.IsEmpty Then g.FillRectangle(selBrush, rc)
                End If
            End Using
            If Sheet.ActiveRowIndex >= 0 AndAlso Sheet.ActiveColumnIndex >= 0 Then
                Dim s = If(spans.Find(Function(x) x.Contains(Sheet.ActiveRowIndex, Sheet.ActiveColumnIndex)), New CellRange(Sheet.ActiveRowIndex, Sheet.ActiveColumnIndex, 1, 1))
                Dim rc = BlockRect(rows, cols, s.Row, s.Column, s.RowCount, s.ColumnCount)
                If Not rc.IsEmpty Then
                    Using p As New Pen(Color.Black, 2) : g.DrawRectangle(p, rc.X + 1, rc.Y + 1, rc.Width - 2, rc.Height - 2) : End Using
                End If
            End If
            ' Column header rows (with their spans), row header columns, the corner.
            If hh > 0 Then
                Dim y = 0
                For hr = 0 To Sheet.ColumnHeader.RowCount - 1
                    For Each c In cols
                        Dim a = HeaderSpan(hr, c(0))
                        If a Is Nothing Then Continue For
                        Dim x1 = -1, x2 = 0, h = 0
                        For Each c2 In cols
                            If c2(0) >= a.Column AndAlso c2(0) < a.Column + a.ColumnCount Then x2 = c2(1) + c2(2) : If x1 < 0 Then x1 = c2(1)
                        Next
                        For i = a.Row To a.Row + a.RowCount - 1 : h += CInt(Sheet.ColumnHeader.Rows(i).Height) : Next
                        PaintHeader(g, SheetArea.ColumnHeader, a.Row, a.Column, New Rectangle(x1, y, x2 - x1, h), Sheet.ActiveColumnIndex >= a.Column AndAlso Sheet.ActiveColumnIndex < a.Column + a.ColumnCount)
                    Next
                    y += CInt(Sheet.ColumnHeader.Rows(hr).Height)
                Next
            End If
            If hw > 0 Then
                For Each r In rows
                    Dim x = 0
                    For hc = 0 To Sheet.RowHeader.ColumnCount - 1
                        Dim w = CInt(Sheet.RowHeader.Columns(hc).Width)
                        PaintHeader(g, SheetArea.RowHeader, r(0), hc, New Rectangle(x, r(1), w, r(2)), Sheet.ActiveRowIndex = r(0))
                        x += w
                    Next
                Next
            End If
            If hw > 0 AndAlso hh > 0 Then
                g.FillRectangle(SystemBrushes.Control, 0, 0, hw, hh)
                g.DrawRectangle(SystemPens.ControlDark, 0, 0, hw - 1, hh - 1)
            End If
            If Sheet.FrozenRowCount > 0 Then
                Dim fy = -1
                For Each r In rows
                    If r(0) < Sheet.FrozenRowCount Then fy = r(1) + r(2) - 1
                Next
                If fy > 0 Then g.DrawLine(Pens.Black, 0, fy, area.Right, fy)
            End If
            g.ResetClip()
            If ShowTabs() Then PaintTabs(g)
        End Sub

        Private Sub PaintOneCell(g As Graphics, Row As Integer, Col As Integer, rc As Rectangle, gridPen As Pen)
            Dim st = Sheet.GetStyle(Row, Col), locked = Sheet.Protect AndAlso st.Locked
            Dim app As New Appearance With {.BackColor = st.BackColor, .ForeColor = st.ForeColor, .Font = If(st.Font, Font),
                .HorizontalAlignment = st.HorizontalAlignment, .VerticalAlignment = st.VerticalAlignment}
            If locked AndAlso Not Sheet.LockBackColor.IsEmpty Then app.BackColor = Sheet.LockBackColor
            If locked AndAlso Not Sheet.LockForeColor.IsEmpty Then app.ForeColor = Sheet.LockForeColor
            If app.BackColor.IsEmpty Then app.BackColor = Color.White
            If app.ForeColor.IsEmpty Then app.ForeColor = Color.Black
            Using b As New SolidBrush(app.BackColor) : g.FillRectangle(b, rc) : End Using
            g.DrawLine(gridPen, rc.Left, rc.Bottom - 1, rc.Right - 1, rc.Bottom - 1)
            g.DrawLine(gridPen, rc.Right - 1, rc.Top, rc.Right - 1, rc.Bottom - 1)
            Dim ct = Sheet.GetCellType(Row, Col), v = Sheet.GetValue(SheetArea.Cells, Row, Col)
            ' What the sheet shows as no text (a zero with DisplayZero off) is painted as an empty cell.
            If Not TypeOf ct Is CheckBoxCellType AndAlso Not TypeOf v Is Image AndAlso Sheet.GetText(SheetArea.Cells, Row, Col) = "" Then v = Nothing
            If (Row = EditRow AndAlso Col = EditCol) Then v = Nothing
            ct.PaintCell(g, rc, app, v, Sheet.IsSelected(Row, Col), locked, 1)
            If st.Border Is Nothing Then Return
            For i = 0 To 3
                Dim s = st.Border.GetSide(i)
                If s Is Nothing Then Continue For
                Using p As New Pen(s.Color, Math.Max(1, s.Width))
                    p.DashStyle = s.DashStyle
                    If s.DashStyle = DashStyle.Custom AndAlso s.DashPattern IsNot Nothing Then p.DashPattern = s.DashPattern
                    Select Case i
                        Case 0 : g.DrawLine(p, rc.Left, rc.Top, rc.Left, rc.Bottom - 1)
                        Case 1 : g.DrawLine(p, rc.Left, rc.Top, rc.Right - 1, rc.Top)
                        Case 2 : g.DrawLine(p, rc.Right - 1, rc.Top, rc.Right - 1, rc.Bottom - 1)
                        Case 3 : g.DrawLine(p, rc.Left, rc.Bottom - 1, rc.Right - 1, rc.Bottom - 1)
                    End Select
                End Using
            Next
        End Sub

        ''' <summary>The span of column-header cells whose first cell is at (HeaderRow, Col), a 1×1 block when none; Nothing when another span covers it.</summary>
        Private Function HeaderSpan(HeaderRow As Integer, Col As Integer) As CellRange
            For r = 0 To HeaderRow
                For c = 0 To Col
                    Dim d = Sheet.Data(SheetArea.ColumnHeader, r, c, False)
                    If d Is Nothing OrElse (r = HeaderRow AndAlso c = Col) OrElse (d.RowSpan <= 1 AndAlso d.ColumnSpan <= 1) Then Continue For
                    If r + d.RowSpan > HeaderRow AndAlso c + d.ColumnSpan > Col Then
                        ' Covered by a span that starts off screen to the left: paint it from here.
                        If r = HeaderRow AndAlso c < Sheet.LeftColumn AndAlso Col = Sheet.LeftColumn Then Return New CellRange(r, c, d.RowSpan, d.ColumnSpan)
                        Return Nothing
                    End If
                Next
            Next
            Dim own = Sheet.Data(SheetArea.ColumnHeader, HeaderRow, Col, False)
            Return If(own Is Nothing, New CellRange(HeaderRow, Col, 1, 1), New CellRange(HeaderRow, Col, Math.Max(1, own.RowSpan), Math.Max(1, own.ColumnSpan)))
        End Function

        Private Sub PaintHeader(g As Graphics, Area As SheetArea, Row As Integer, Col As Integer, rc As Rectangle, Active As Boolean)
            Dim st = Sheet.GetStyle(Area, Row, Col), t = Sheet.GetText(Area, Row, Col)
            Dim app As New Appearance With {.BackColor = If(st.BackColor.IsEmpty, SystemColors.Control, st.BackColor), .ForeColor = If(st.ForeColor.IsEmpty, SystemColors.ControlText, st.ForeColor),
                .Font = If(st.Font, Font), .HorizontalAlignment = If(st.HorizontalAlignment = CellHorizontalAlignment.General, CellHorizontalAlignment.Center, st.HorizontalAlignment),
                .VerticalAlignment = If(st.VerticalAlignment = CellVerticalAlignment.General, CellVerticalAlignment.Center, st.VerticalAlignment)}
            If Active AndAlso st.BackColor.IsEmpty Then app.BackColor = Color.FromArgb(255, 222, 160)
            Using b As New SolidBrush(app.BackColor) : g.FillRectangle(b, rc) : End Using
            If st.CellType IsNot Nothing Then st.CellType.PaintCell(g, rc, app, t, False, False, 1) Else BaseCellType.DrawText(g, rc, app, t)
            g.DrawRectangle(SystemPens.ControlDark, rc.X, rc.Y, rc.Width - 1, rc.Height - 1)
        End Sub

        ''' <summary>The sheet tabs' rectangles, left to right, in the strip at the bottom.</summary>
        Private Function TabRects() As List(Of Rectangle)
            Dim list As New List(Of Rectangle), x = 2, y = ClientSize.Height - StripHeight()
            For i = 0 To Sheets.Count - 1
                Dim w = TextRenderer.MeasureText(Sheets(i).SheetName, Font).Width + 16
                list.Add(New Rectangle(x, y, w, TabHeight)) : x += w
            Next
            Return list
        End Function

        Private Sub PaintTabs(g As Graphics)
            Dim y = ClientSize.Height - StripHeight(), rects = TabRects()
            g.FillRectangle(SystemBrushes.Control, 0, y, If(HBar.Visible, HBar.Left, ClientSize.Width), StripHeight())
            Using bold As New Font(Font, FontStyle.Bold)
                For i = 0 To rects.Count - 1
                    Dim rc = rects(i), active = i = ActiveSheetIndex
                    g.FillRectangle(If(active, Brushes.White, SystemBrushes.ControlLight), rc)
                    g.DrawRectangle(SystemPens.ControlDarkDark, rc.X, rc.Y, rc.Width - 1, rc.Height - 1)
                    TextRenderer.DrawText(g, Sheets(i).SheetName, If(active, bold, Font), rc, Color.Black, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.NoPrefix)
                Next
            End Using
        End Sub
#End Region

#Region "Scrolling"
        ''' <summary>Scrolls the active sheet so that Row is its first row below the frozen rows.</summary>
        Private Sub SetTopRow(Row As Integer)
            ScrollTo(Sheet, Math.Max(Sheet.FrozenRowCount, Math.Min(Row, Sheet.RowCount - 1)), Sheet.LeftColumn)
        End Sub

        ''' <summary>After a scroll: lays out the new viewport and raises TopChange/LeftChange.</summary>
        Private Sub ViewportScrolled(Sheet As SheetView, OldTopRow As Integer, OldLeftColumn As Integer)
            If Sheet Is ActiveSheet Then LayoutView()
            If Sheet.TopRow <> OldTopRow Then RaiseEvent TopChange(Me, New TopChangeEventArgs(OldTopRow, Sheet.TopRow))
            If Sheet.LeftColumn <> OldLeftColumn Then RaiseEvent LeftChange(Me, New LeftChangeEventArgs(OldLeftColumn, Sheet.LeftColumn))
        End Sub

        Private Sub VBar_Scroll(sender As Object, e As ScrollEventArgs) Handles VBar.Scroll
            If Not Laying AndAlso e.Type <> ScrollEventType.EndScroll Then SetTopRow(e.NewValue)
        End Sub

        Private Sub HBar_Scroll(sender As Object, e As ScrollEventArgs) Handles HBar.Scroll
            If Not Laying AndAlso e.Type <> ScrollEventType.EndScroll Then ScrollTo(Sheet, Sheet.TopRow, e.NewValue)
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            If Sheet IsNot Nothing Then SetTopRow(FirstScrollRow() - Math.Sign(e.Delta) * 3)
        End Sub
#End Region

#Region "Moving the active cell and selecting"
        ''' <summary>Moves the active cell as the user does: LeaveCell (cancelable), then EnterCell.</summary>
        Private Function MoveTo(Row As Integer, Col As Integer) As Boolean
            If Sheet.RowCount = 0 OrElse Sheet.ColumnCount = 0 Then Return False
            Row = Math.Max(0, Math.Min(Row, Sheet.RowCount - 1)) : Col = Math.Max(0, Math.Min(Col, Sheet.ColumnCount - 1))
            Dim oldR = Sheet.ActiveRowIndex, oldC = Sheet.ActiveColumnIndex
            If Row <> oldR OrElse Col <> oldC Then
                If Not StopEdit(True) Then Return False
                Dim le As New LeaveCellEventArgs(oldR, oldC, Row, Col)
                RaiseEvent LeaveCell(Me, le)
                If le.Cancel Then Return False
                Sheet.SetActiveCell(Row, Col)
                RaiseEvent EnterCell(Me, New EnterCellEventArgs(Row, Col))
            End If
            ShowActiveCell(VerticalPosition.Nearest, HorizontalPosition.Nearest)
            ' Hidden rows or columns in view leave the cell short of the viewport's edge: step on to it.
            Do While Row > Sheet.BottomRow AndAlso Sheet.TopRow < Row
                SetTopRow(Sheet.TopRow + 1)
            Loop
            Do While Col > Sheet.RightColumn AndAlso Sheet.LeftColumn < Col
                ScrollTo(Sheet, Sheet.TopRow, Sheet.LeftColumn + 1)
            Loop
            Return True
        End Function

        Private Function NextVisible(Index As Integer, Dir As Integer, IsRow As Boolean) As Integer
            Dim i = Index + Dir, n = If(IsRow, Sheet.RowCount, Sheet.ColumnCount)
            While i >= 0 AndAlso i < n
                If If(IsRow, Sheet.Rows(i).Visible, Sheet.Columns(i).Visible) Then Return i
                i += Dir
            End While
            Return Index
        End Function

        ''' <summary>Selects the block from the anchor to the active cell.</summary>
        Private Sub SelectToActive()
            Sheet.ClearSelection()
            Sheet.AddSelection(Math.Min(AnchorRow, Sheet.ActiveRowIndex), Math.Min(AnchorCol, Sheet.ActiveColumnIndex),
                Math.Abs(AnchorRow - Sheet.ActiveRowIndex) + 1, Math.Abs(AnchorCol - Sheet.ActiveColumnIndex) + 1)
        End Sub

        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.Tab, Keys.Enter, Keys.Escape, Keys.PageUp, Keys.PageDown, Keys.Home, Keys.End
                    Return True
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        Private CtrlShortcut As Boolean

        Protected Overrides Sub OnPreviewKeyDown(e As PreviewKeyDownEventArgs)
            ' Set before the parts' handlers run: a dialog they open dispatches the key's character meanwhile.
            CtrlShortcut = e.Control AndAlso Not e.Alt
            MyBase.OnPreviewKeyDown(e)
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            ' The parts' KeyDown handlers run first; keys move and edit whatever they set (012 suppresses every key press only to keep typing out).
            MyBase.OnKeyDown(e)
            If Sheet Is Nothing Then Return
            If EditMode AndAlso Not EditKey(e) Then Return
            Navigate(e)
        End Sub

        ''' <summary>F2 (or the key the input map gives StartEditing) edits; Ctrl+C/X/V use the clipboard (AutoClipboard); arrows, Tab,
        ''' Enter, pages, Home and End move the active cell; Space ticks a check box.</summary>
        Private Sub Navigate(e As KeyEventArgs)
            If e.KeyCode = Keys.F2 OrElse Equals(GetInputMap(InputMapMode.WhenFocused).Get(New Keystroke(e.KeyCode, e.Modifiers)), SpreadActions.StartEditing) Then
                StartEdit(False, Nothing) : Return
            End If
            If e.Control AndAlso AutoClipboard Then
                Select Case e.KeyCode
                    Case Keys.C : Sheet.ClipboardCopy() : Return
                    Case Keys.X : Sheet.ClipboardCut() : Return
                    Case Keys.V : Sheet.ClipboardPaste() : Return
                End Select
            End If
            Dim r = Sheet.ActiveRowIndex, c = Sheet.ActiveColumnIndex, page = Math.Max(1, Sheet.BottomRow - FirstScrollRow())
            Select Case e.KeyCode
                Case Keys.Up : r = NextVisible(r, -1, True)
                Case Keys.Down, Keys.Enter : r = NextVisible(r, 1, True)
                Case Keys.Left : c = NextVisible(c, -1, False)
                Case Keys.Right : c = NextVisible(c, 1, False)
                Case Keys.Tab : c = NextVisible(c, If(e.Shift, -1, 1), False)
                Case Keys.PageUp : r = Math.Max(0, r - page) : If Not Sheet.Rows(r).Visible Then r = NextVisible(r, 1, True)
                Case Keys.PageDown : r = Math.Min(Sheet.RowCount - 1, r + page) : If Not Sheet.Rows(r).Visible Then r = NextVisible(r, -1, True)
                Case Keys.Home
                    c = NextVisible(-1, 1, False)
                    If e.Control Then r = NextVisible(-1, 1, True)
                Case Keys.End
                    c = NextVisible(Sheet.ColumnCount, -1, False)
                    If e.Control Then r = NextVisible(Sheet.RowCount, -1, True)
                Case Keys.Space
                    If TypeOf Sheet.GetCellType(r, c) Is CheckBoxCellType Then ToggleCheck(r, c) : e.Handled = True
                    Return
                Case Else : Return
            End Select
            e.Handled = True
            If Not e.Shift OrElse e.KeyCode = Keys.Tab OrElse e.KeyCode = Keys.Enter Then AnchorRow = r : AnchorCol = c
            If MoveTo(r, c) Then SelectToActive()
        End Sub

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse Sheet Is Nothing OrElse Char.IsControl(e.KeyChar) Then Return
            ' A letter typed with Ctrl (Ctrl+F …) is a shortcut, not text (Ctrl+Alt gives the AltGr characters).
            If CtrlShortcut Then Return
            ' A key that reaches the control while a cell is edited goes into the editor.
            If Editor.Visible Then Editor.SelectedText = e.KeyChar : e.Handled = True : Return
            If e.KeyChar = " "c AndAlso TypeOf Sheet.GetCellType(Sheet.ActiveRowIndex, Sheet.ActiveColumnIndex) Is CheckBoxCellType Then Return
            If StartEdit(True, e.KeyChar.ToString) Then e.Handled = True
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If Sheet Is Nothing Then Return
            Focus()
            If ShowTabs() AndAlso e.Y >= ClientSize.Height - StripHeight() Then
                Dim rects = TabRects()
                For i = 0 To rects.Count - 1
                    If Not rects(i).Contains(e.Location) Then Continue For
                    Dim te As New SheetTabClickEventArgs(i)
                    RaiseEvent SheetTabClick(Me, te)
                    If te.Cancel OrElse Not StopEdit(True) Then Return
                    ActiveSheetIndex = i
                    LayoutView()
                Next
                Return
            End If
            Dim r, c As Integer
            HitTest(e.Location, r, c)
            If r = -2 OrElse c = -2 OrElse (r = -1 AndAlso c = -1) Then Return
            Dim ce As New CellClickEventArgs(r, c, e.X, e.Y, e.Button, r = -1, c = -1)
            RaiseEvent CellClick(Me, ce)
            If ce.Cancel OrElse e.Button <> MouseButtons.Left Then Return
            If r = -1 Then
                If MoveTo(Sheet.ActiveRowIndex, c) Then Sheet.ClearSelection() : Sheet.AddSelection(-1, c, -1, 1)
            ElseIf c = -1 Then
                If MoveTo(r, Sheet.ActiveColumnIndex) Then Sheet.ClearSelection() : Sheet.AddSelection(r, -1, 1, -1)
            Else
                Dim wasActive = r = Sheet.ActiveRowIndex AndAlso c = Sheet.ActiveColumnIndex
                If (ModifierKeys And Keys.Shift) = 0 Then AnchorRow = r : AnchorCol = c
                If Not MoveTo(r, c) Then Return
                SelectToActive()
                Dragging = True
                Dim ct = Sheet.GetCellType(r, c)
                If TypeOf ct Is CheckBoxCellType Then ToggleCheck(r, c)
                If wasActive AndAlso TypeOf ct Is ComboBoxCellType Then StartEdit(False, Nothing)
            End If
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If Not Dragging OrElse Sheet Is Nothing Then Return
            Dim r, c As Integer
            HitTest(e.Location, r, c)
            If r >= 0 AndAlso c >= 0 AndAlso (r <> Sheet.ActiveRowIndex OrElse c <> Sheet.ActiveColumnIndex) AndAlso MoveTo(r, c) Then SelectToActive()
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            Dragging = False
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            If Sheet Is Nothing Then Return
            Dim r, c As Integer
            HitTest(e.Location, r, c)
            If r < 0 OrElse c < 0 Then Return
            Dim ce As New CellClickEventArgs(r, c, e.X, e.Y, e.Button, False, False)
            RaiseEvent CellDoubleClick(Me, ce)
            If Not ce.Cancel AndAlso e.Button = MouseButtons.Left AndAlso r = Sheet.ActiveRowIndex AndAlso c = Sheet.ActiveColumnIndex Then StartEdit(False, Nothing)
        End Sub
#End Region

#Region "Editing"
        Private Function CanEdit(Row As Integer, Col As Integer) As Boolean
            If Row < 0 OrElse Col < 0 OrElse Row >= Sheet.RowCount OrElse Col >= Sheet.ColumnCount Then Return False
            Select Case Sheet.OperationMode
                Case OperationMode.ReadOnly, OperationMode.RowMode, OperationMode.SingleSelect, OperationMode.MultiSelect, OperationMode.ExtendedSelect : Return False
            End Select
            Dim st = Sheet.GetStyle(Row, Col)
            If Sheet.Protect AndAlso st.Locked Then Return False
            Return Not (st.CellType IsNot Nothing AndAlso (st.CellType.ReadOnly OrElse TypeOf st.CellType Is CheckBoxCellType OrElse TypeOf st.CellType Is ImageCellType))
        End Function

        ''' <summary>Starts editing the active cell: its text kept, or replaced by what was Typed.</summary>
        Private Function StartEdit(Replace As Boolean, Typed As String) As Boolean
            If EditMode Then Return True
            Dim r = Sheet.ActiveRowIndex, c = Sheet.ActiveColumnIndex
            If Not CanEdit(r, c) Then Return False
            ShowActiveCell(VerticalPosition.Nearest, HorizontalPosition.Nearest)
            EditRow = r : EditCol = c
            Dim st = Sheet.GetStyle(r, c), cb = TryCast(st.CellType, ComboBoxCellType), old = Sheet.GetText(SheetArea.Cells, r, c)
            Dim ctl As Control = If(cb Is Nothing, DirectCast(Editor, Control), Combo)
            ctl.Font = If(st.Font, Font)
            If cb IsNot Nothing Then
                Combo.DropDownStyle = If(cb.Editable, ComboBoxStyle.DropDown, ComboBoxStyle.DropDownList)
                Combo.Items.Clear() : Combo.Items.AddRange(cb.Items)
                Combo.SelectedIndex = Array.IndexOf(cb.Items, old)
                If cb.Editable Then Combo.Text = If(Replace, Typed, old)
            Else
                Editor.Text = If(Replace, Typed, old)
                Editor.BackColor = If(st.BackColor.IsEmpty, Color.White, st.BackColor)
                Editor.TextAlign = If(st.HorizontalAlignment = CellHorizontalAlignment.Right, HorizontalAlignment.Right, If(st.HorizontalAlignment = CellHorizontalAlignment.Center, HorizontalAlignment.Center, HorizontalAlignment.Left))
            End If
            ctl.Visible = True
            PlaceEditor()
            ctl.Focus()
            If cb Is Nothing AndAlso EditModeReplace AndAlso Not Replace Then Editor.SelectAll() Else If cb Is Nothing Then Editor.Select(Editor.Text.Length, 0)
            Invalidate()
            RaiseEvent EditModeOn(Me, EventArgs.Empty)
            Return True
        End Function

        Private Sub PlaceEditor()
            If Not EditMode Then Return
            Dim rc = CellRect(EditRow, EditCol)
            If Combo.Visible Then
                Combo.SetBounds(rc.X, rc.Y, rc.Width, rc.Height)
            Else
                Editor.SetBounds(rc.X + 2, rc.Y + 2, Math.Max(1, rc.Width - 4), Math.Max(1, rc.Height - 4))
            End If
        End Sub

        ''' <summary>Ends editing. Commit writes the text through the cell type into the sheet (a bound row too, a typed value
        ''' replacing a formula) and raises Change;
        ''' text the cell cannot take keeps the editor open and gives False.</summary>
        Private Function StopEdit(Commit As Boolean) As Boolean
            If Not EditMode Then Return True
            Dim r = EditRow, c = EditCol, t = If(Combo.Visible, Combo.Text, Editor.Text)
            If Commit AndAlso t <> Sheet.GetText(SheetArea.Cells, r, c) Then
                Try
                    Sheet.Cells(r, c).Text = t
                    Sheet.SetFormula(r, c, Nothing)
                Catch ex As Exception When TypeOf ex Is ArgumentException OrElse TypeOf ex Is FormatException OrElse TypeOf ex Is InvalidCastException
                    Return False
                End Try
            Else
                Commit = False
            End If
            EditRow = -1 : EditCol = -1
            Editor.Visible = False : Combo.Visible = False
            If Commit Then RaiseEvent Change(Me, New ChangeEventArgs(r, c))
            Focus()
            Invalidate()
            RaiseEvent EditModeOff(Me, EventArgs.Empty)
            Return True
        End Function

        Private Sub ToggleCheck(Row As Integer, Col As Integer)
            Dim st = Sheet.GetStyle(Row, Col)
            If (Sheet.Protect AndAlso st.Locked) OrElse st.CellType.ReadOnly OrElse Sheet.OperationMode = OperationMode.ReadOnly Then Return
            Sheet.Cells(Row, Col).Value = Not CheckBoxCellType.IsChecked(Sheet.GetValue(SheetArea.Cells, Row, Col))
            RaiseEvent Change(Me, New ChangeEventArgs(Row, Col))
        End Sub

        ''' <summary>The editor's keys: Enter keeps, Escape drops what was typed; arrows and Tab keep it and move on.</summary>
        ''' <returns>True when the key, having ended the edit, goes on to move the active cell.</returns>
        Private Function EditKey(e As KeyEventArgs) As Boolean
            Select Case e.KeyCode
                Case Keys.Escape : StopEdit(False)
                Case Keys.Enter : StopEdit(True)
                Case Keys.Up, Keys.Down, Keys.Tab
                    If Combo.Visible AndAlso e.KeyCode <> Keys.Tab Then Return False
                    Return StopEdit(True)
                Case Else : Return False
            End Select
            e.Handled = True : e.SuppressKeyPress = True
            Return False
        End Function

        Private Sub Editor_KeyDown(sender As Object, e As KeyEventArgs) Handles Editor.KeyDown, Combo.KeyDown
            If EditKey(e) Then Navigate(e) : e.SuppressKeyPress = True
        End Sub

        Private Sub Editor_Leave(sender As Object, e As EventArgs) Handles Editor.Leave, Combo.Leave
            If EditMode AndAlso Not Combo.DroppedDown Then StopEdit(True)
        End Sub

        Private Sub Combo_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles Combo.SelectionChangeCommitted
            If Not Combo.DroppedDown Then StopEdit(True)
        End Sub
#End Region
    End Class
End Namespace

Namespace FarPoint.Win.Spread.CellType
    Partial Public Class BaseCellType
        ''' <summary>Paints the cell: the text Value is formatted to, placed as Appearance says (General: numbers right, text left).</summary>
        Public Overridable Sub PaintCell(g As Graphics, r As Rectangle, appearance As Appearance, value As Object, isSelected As Boolean, isLocked As Boolean, zoomFactor As Single)
            Dim app = appearance
            If app.HorizontalAlignment = CellHorizontalAlignment.General Then
                Dim d As Double
                app = New Appearance With {.ForeColor = appearance.ForeColor, .Font = appearance.Font, .VerticalAlignment = appearance.VerticalAlignment,
                    .HorizontalAlignment = If(Not TypeOf value Is String AndAlso ToDouble(value, d), CellHorizontalAlignment.Right, CellHorizontalAlignment.Left)}
            End If
            DrawText(g, r, app, Format(value), WordWrap)
        End Sub

        Friend Shared Sub DrawText(g As Graphics, r As Rectangle, app As Appearance, Text As String, Optional Wrap As Boolean = False)
            If String.IsNullOrEmpty(Text) Then Return
            Dim fl = TextFormatFlags.NoPrefix Or If(Wrap, TextFormatFlags.WordBreak, TextFormatFlags.SingleLine Or TextFormatFlags.EndEllipsis)
            Select Case app.HorizontalAlignment
                Case CellHorizontalAlignment.Center : fl = fl Or TextFormatFlags.HorizontalCenter
                Case CellHorizontalAlignment.Right : fl = fl Or TextFormatFlags.Right
            End Select
            Select Case app.VerticalAlignment
                Case CellVerticalAlignment.Top : fl = fl Or TextFormatFlags.Top
                Case CellVerticalAlignment.Bottom : fl = fl Or TextFormatFlags.Bottom
                Case Else : fl = fl Or TextFormatFlags.VerticalCenter
            End Select
            Dim tr = Rectangle.FromLTRB(r.Left + 2, r.Top + 1, r.Right - 3, r.Bottom - 2)
            ' Text wider than the cell shows its start.
            If Not Wrap AndAlso TextRenderer.MeasureText(g, Text, app.Font).Width > tr.Width Then fl = fl And Not (TextFormatFlags.Right Or TextFormatFlags.HorizontalCenter)
            TextRenderer.DrawText(g, Text, app.Font, tr, app.ForeColor, fl)
        End Sub
    End Class

    Partial Public Class CheckBoxCellType
        Public Overrides Sub PaintCell(g As Graphics, r As Rectangle, appearance As Appearance, value As Object, isSelected As Boolean, isLocked As Boolean, zoomFactor As Single)
            Dim box As New Rectangle(r.X + (r.Width - 13) \ 2, r.Y + (r.Height - 13) \ 2, 13, 13)
            If Caption <> "" Then box.X = r.X + 3
            ControlPaint.DrawCheckBox(g, box, If(IsChecked(value), ButtonState.Checked, ButtonState.Normal) Or ButtonState.Flat)
            If Caption <> "" Then DrawText(g, Rectangle.FromLTRB(box.Right + 2, r.Top, r.Right, r.Bottom),
                New Appearance With {.Font = appearance.Font, .ForeColor = appearance.ForeColor, .VerticalAlignment = CellVerticalAlignment.Center}, Caption)
        End Sub
    End Class

    Partial Public Class ImageCellType
        Public Overrides Sub PaintCell(g As Graphics, r As Rectangle, appearance As Appearance, value As Object, isSelected As Boolean, isLocked As Boolean, zoomFactor As Single)
            Dim img = TryCast(value, Image)
            If img Is Nothing Then Return
            If Style = RenderStyle.Normal Then g.DrawImage(img, r.X, r.Y, Math.Min(img.Width, r.Width), Math.Min(img.Height, r.Height)) Else g.DrawImage(img, r)
        End Sub
    End Class
End Namespace
