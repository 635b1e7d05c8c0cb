' Stands in for the FarPoint Spread for Windows Forms control: printing a sheet (FpSpread.PrintSheet,
' GetPrintPageCount). Own code written from the callers in this repository: the pages are laid out from the
' sheet's PrintInfo (area, repeat rows and columns, zoom or fit to pages, margins, centering, page order, header
' and footer codes, grid, border, colour and header flags) and printed through System.Drawing.Printing on the
' default printer, or shown in the WinForms print preview when PrintInfo.Preview is set.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Namespace FarPoint.Win.Spread

    Partial Public Class FpSpread

        ''' <summary>Prints the sheet at Index; -1 prints every sheet.</summary>
        Public Sub PrintSheet(Index As Integer)
            If Index >= 0 Then PrintSheet(Sheets(Index)) : Return
            For i = 0 To Sheets.Count - 1 : PrintSheet(Sheets(i)) : Next
        End Sub

        Public Sub PrintSheet(Sheet As SheetView)
            Dim Pages As New SheetPrinter(Sheet, Font)
            Using Doc = Pages.Document()
                If Sheet.PrintInfo.Preview Then
                    Using Dlg As New PrintPreviewDialog With {.Document = Doc, .Width = 900, .Height = 700}
                        ' Mono's preview leaves its print button (the toolbar's first) unwired.
                        For Each Bar In Dlg.Controls.OfType(Of ToolBar)()
                            AddHandler Bar.ButtonClick, Sub(s, e) If e.Button Is Bar.Buttons(0) Then Doc.PrintController = New StandardPrintController : Doc.Print()
                        Next
                        Dlg.ShowDialog(FindForm())
                    End Using
                Else
                    Doc.PrintController = New StandardPrintController
                    Doc.Print()
                End If
            End Using
        End Sub

        Public Function GetPrintPageCount(Index As Integer) As Integer
            Return New SheetPrinter(Sheets(Index), Font).Pages.Count
        End Function
    End Class

    Partial Public Class PrintInfo
        ''' <summary>With it the sheet is scaled to fit SmartPrintPagesWide × SmartPrintPagesTall pages.</summary>
        Public Property UseSmartPrint As Boolean
    End Class

    ''' <summary>One sheet laid out in pages: sizes in pixels (1/96 inch) on the sheet, in 1/100 inch on paper.</summary>
    Friend Class SheetPrinter
        Private ReadOnly Sheet As SheetView, Info As PrintInfo, DefaultFont As Font
        Private ReadOnly Settings As New PrinterSettings
        ''' <summary>Each page's rows and columns (repeated ones first).</summary>
        Friend ReadOnly Pages As New List(Of List(Of Integer)())
        Private Zoom As Single = 1
        Private PaperW As Integer = 827, PaperH As Integer = 1169
        Private Body As RectangleF
        Private Printed As Integer

        Public Sub New(Sheet As SheetView, DefaultFont As Font)
            Me.Sheet = Sheet : Info = Sheet.PrintInfo : Me.DefaultFont = DefaultFont
            If Not String.IsNullOrEmpty(Info.Printer) Then Settings.PrinterName = Info.Printer
            Dim Paper = Info.PaperSize
            ' With no printer installed the page is A4.
            If Paper Is Nothing AndAlso Settings.IsValid Then Paper = Settings.DefaultPageSettings.PaperSize
            If Paper IsNot Nothing Then PaperW = Paper.Width : PaperH = Paper.Height
            If Info.Orientation = PrintOrientation.Landscape Then
                Dim t = PaperW : PaperW = PaperH : PaperH = t
            End If
            Dim m = Info.Margin
            Dim HeaderH = HeightOf(Info.Header), FooterH = HeightOf(Info.Footer)
            Body = RectangleF.FromLTRB(m.Left, Math.Max(m.Top, m.Header + HeaderH), PaperW - m.Right, Math.Min(PaperH - m.Bottom, PaperH - m.Footer - FooterH))
            Layout()
        End Sub

#Region "Layout"
        Private Function Visible(IsRow As Boolean, First As Integer, Last As Integer) As List(Of Integer)
            Dim l As New List(Of Integer)
            For i = Math.Max(0, First) To Last
                If IsRow AndAlso Sheet.Rows(i).Visible AndAlso Sheet.Rows(i).Height > 0 Then l.Add(i)
                If Not IsRow AndAlso Sheet.Columns(i).Visible AndAlso Sheet.Columns(i).Width > 0 Then l.Add(i)
            Next
            Return l
        End Function

        Private Function Size(IsRow As Boolean, l As IEnumerable(Of Integer)) As Single
            Dim s As Single
            For Each i In l : s += If(IsRow, Sheet.Rows(i).Height, Sheet.Columns(i).Width) : Next
            Return s
        End Function

        Private Function RowHeaderWidth() As Single
            If Not Info.ShowRowHeaders Then Return 0
            Dim w As Single
            For i = 0 To Sheet.RowHeader.ColumnCount - 1 : w += Sheet.RowHeader.Columns(i).Width : Next
            Return w
        End Function

        Private Function ColumnHeaderHeight() As Single
            If Not Info.ShowColumnHeaders Then Return 0
            Dim h As Single
            For i = 0 To Sheet.ColumnHeader.RowCount - 1 : h += Sheet.ColumnHeader.Rows(i).Height : Next
            Return h
        End Function

        ''' <summary>The printed rows (or columns) split into bands that fit Room; a band after the repeated ones starts with them.</summary>
        Private Function Bands(IsRow As Boolean, Items As List(Of Integer), Repeat As List(Of Integer), Room As Single) As List(Of List(Of Integer))
            Dim Result As New List(Of List(Of Integer)), Band As List(Of Integer) = Nothing, Used As Single
            Dim LastRepeat = If(Repeat.Count = 0, -1, Repeat.Max)
            For Each i In Items
                Dim s = If(IsRow, Sheet.Rows(i).Height, Sheet.Columns(i).Width)
                If Band IsNot Nothing AndAlso Used + s > Room AndAlso Band.Count > 0 Then Band = Nothing
                If Band Is Nothing Then
                    Band = New List(Of Integer) : Result.Add(Band) : Used = 0
                    If i > LastRepeat Then Band.AddRange(Repeat) : Used = Size(IsRow, Repeat)
                End If
                Band.Add(i) : Used += s
            Next
            If Result.Count = 0 Then Result.Add(New List(Of Integer))
            Return Result
        End Function

        Private Sub Layout()
            Dim FirstRow = 0, FirstCol = 0, LastRow = Sheet.RowCount - 1, LastCol = Sheet.ColumnCount - 1
            If Info.PrintType = PrintType.CellRange Then
                If Info.RowStart >= 0 Then FirstRow = Info.RowStart
                If Info.RowEnd >= 0 Then LastRow = Math.Min(Info.RowEnd, LastRow)
                If Info.ColStart >= 0 Then FirstCol = Info.ColStart
                If Info.ColEnd >= 0 Then LastCol = Math.Min(Info.ColEnd, LastCol)
            End If
            ' UseMax: no further than the last row and column holding data.
            If Info.UseMax Then
                LastRow = Math.Min(LastRow, Sheet.GetLastNonEmptyRow(NonEmptyItemFlag.Data))
                LastCol = Math.Min(LastCol, Sheet.GetLastNonEmptyColumn(NonEmptyItemFlag.Data))
            End If
            Dim Rows = Visible(True, FirstRow, LastRow), Cols = Visible(False, FirstCol, LastCol)
            Dim RepRows = If(Info.RepeatRowStart >= 0 AndAlso Info.RepeatRowEnd >= Info.RepeatRowStart, Visible(True, Info.RepeatRowStart, Math.Min(Info.RepeatRowEnd, Sheet.RowCount - 1)), New List(Of Integer))
            Dim RepCols = If(Info.RepeatColStart >= 0 AndAlso Info.RepeatColEnd >= Info.RepeatColStart, Visible(False, Info.RepeatColStart, Math.Min(Info.RepeatColEnd, Sheet.ColumnCount - 1)), New List(Of Integer))
            ' Room on the paper, in sheet pixels at zoom 1.
            Dim RoomW = Body.Width * 96 / 100, RoomH = Body.Height * 96 / 100
            Zoom = If(Info.ZoomFactor > 0, Info.ZoomFactor, 1)
            If Info.UseSmartPrint Then
                Dim Wide = Math.Max(1, Info.SmartPrintPagesWide), Tall = Math.Max(1, Info.SmartPrintPagesTall)
                ' Each page but the first, and the first too when the area starts after them, repeats the rows (columns).
                Dim w = (RowHeaderWidth() + Size(False, RepCols)) * Wide + Size(False, Cols), h = (ColumnHeaderHeight() + Size(True, RepRows)) * Tall + Size(True, Rows)
                If Cols.Count > 0 AndAlso RepCols.Count > 0 AndAlso Cols(0) <= RepCols.Max Then w -= Size(False, RepCols)
                If Rows.Count > 0 AndAlso RepRows.Count > 0 AndAlso Rows(0) <= RepRows.Max Then h -= Size(True, RepRows)
                Zoom = 0.999F * Math.Min(1, Math.Min(RoomW * Wide / Math.Max(1, w), RoomH * Tall / Math.Max(1, h)))
            End If
            Dim RowBands = Bands(True, Rows, RepRows, RoomH / Zoom - ColumnHeaderHeight())
            Dim ColBands = Bands(False, Cols, RepCols, RoomW / Zoom - RowHeaderWidth())
            If Info.PageOrder = PrintPageOrder.OverThenDown Then
                For Each rb In RowBands
                    For Each cb In ColBands : Pages.Add({rb, cb}) : Next
                Next
            Else
                For Each cb In ColBands
                    For Each rb In RowBands : Pages.Add({rb, cb}) : Next
                Next
            End If
        End Sub
#End Region

#Region "Header and footer codes"
        ''' <summary>A piece of header or footer text in one font; NewLine starts a line before it.</summary>
        Friend Class Run
            Public Text As String, Font As Font, NewLine As Boolean
        End Class

        ''' <summary>One code of a header or footer: Code "" is plain text (Value), else the letters after the /
        ''' ("l", "c", "r", "n", "p", "pc", "d", "t", any other letter; "fn" and "fz" with the quoted Value, Nothing
        ''' when not quoted; "fb", "fi", "fu", "fk" with the Value "0", "1" or "").</summary>
        Friend Structure HeaderCode
            Public Code As String, Value As String
        End Structure

        ''' <summary>The codes of a header or footer text in order (read by Sections and by SaveExcel).</summary>
        Friend Shared Iterator Function HeaderCodes(Text As String) As IEnumerable(Of HeaderCode)
            Dim p = 0
            Text = If(Text, "")
            Do While p < Text.Length
                If Text(p) <> "/"c OrElse p + 1 >= Text.Length Then
                    Dim e = Text.IndexOf("/"c, p + 1)
                    If e < 0 Then e = Text.Length
                    Yield New HeaderCode With {.Code = "", .Value = Text.Substring(p, e - p)}
                    p = e
                    Continue Do
                End If
                Dim Code As String = Text(p + 1), Value As String = Nothing
                p += 2
                If Code = "p" AndAlso p < Text.Length AndAlso Text(p) = "c"c Then Code = "pc" : p += 1
                If Code = "f" Then
                    If p >= Text.Length Then Exit Do
                    Code &= Text(p) : p += 1
                    Select Case Code
                        Case "fn", "fz"
                            Dim e = If(p < Text.Length AndAlso Text(p) = """"c, Text.IndexOf(""""c, p + 1), -1)
                            If e >= 0 Then Value = Text.Substring(p + 1, e - p - 1) : p = e + 1
                        Case "fb", "fi", "fu", "fk"
                            Value = ""
                            If p < Text.Length AndAlso (Text(p) = "0"c OrElse Text(p) = "1"c) Then Value = Text(p) : p += 1
                        Case Else : Continue Do
                    End Select
                End If
                Yield New HeaderCode With {.Code = Code, .Value = Value}
            Loop
        End Function

        ''' <summary>
        ''' The three sections (left, centre, right) of a header or footer. Codes: /l /c /r choose the section,
        ''' /n a new line, // a slash, /p the page number, /pc the page count, /d the date, /t the time,
        ''' /fn"name" /fz"size" the font, /fb /fi /fu /fk followed by 1 or 0 bold, italic, underline, strikeout.
        ''' </summary>
        Friend Shared Function Sections(Text As String, Page As Integer, PageCount As Integer) As List(Of Run)()
            Dim Result = {New List(Of Run), New List(Of Run), New List(Of Run)}
            Dim Sec = 0, Name = "Arial", Size As Single = 10, Style = FontStyle.Regular, NewLine = False
            Dim Add = Sub(t As String)
                          Result(Sec).Add(New Run With {.Text = t, .Font = WorldFont(New Font(Name, Size, Style), 100), .NewLine = NewLine})
                          NewLine = False
                      End Sub
            For Each c In HeaderCodes(Text)
                Select Case c.Code
                    Case "" : Add(c.Value)
                    Case "l" : Sec = 0
                    Case "c" : Sec = 1
                    Case "r" : Sec = 2
                    Case "n" : NewLine = True : Add("")
                    Case "/" : Add("/")
                    Case "d" : Add(Date.Now.ToShortDateString)
                    Case "t" : Add(Date.Now.ToShortTimeString)
                    Case "p" : Add(Page.ToString)
                    Case "pc" : Add(PageCount.ToString)
                    Case "fn" : Name = c.Value & ""
                    Case "fz"
                        Single.TryParse(c.Value, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, Size)
                        If Size <= 0 Then Size = 10
                    Case "fb", "fi", "fu", "fk"
                        Dim Flag = {FontStyle.Bold, FontStyle.Italic, FontStyle.Underline, FontStyle.Strikeout}("biuk".IndexOf(c.Code(1)))
                        If c.Value = "0" Then Style = Style And Not Flag Else Style = Style Or Flag
                    Case Else : Add("/" & c.Code)
                End Select
            Next
            Return Result
        End Function

        ''' <summary>Each line of a section: its runs.</summary>
        Private Shared Function Lines(Runs As List(Of Run)) As List(Of List(Of Run))
            Dim l As New List(Of List(Of Run)) From {New List(Of Run)}
            For Each r In Runs
                If r.NewLine Then l.Add(New List(Of Run))
                If r.Text <> "" Then l(l.Count - 1).Add(r)
            Next
            Return l
        End Function

        Private Shared Function LineHeight(Line As List(Of Run)) As Single
            Dim h As Single = 0
            For Each r In Line : h = Math.Max(h, r.Font.Size * r.Font.FontFamily.GetLineSpacing(r.Font.Style) / r.Font.FontFamily.GetEmHeight(r.Font.Style)) : Next
            Return h
        End Function

        ''' <summary>The height in 1/100 inch of a header or footer.</summary>
        Private Shared Function HeightOf(Text As String) As Single
            Dim h As Single = 0
            For Each s In Sections(Text, 1, 1)
                Dim t As Single = 0
                For Each l In Lines(s) : t += LineHeight(l) : Next
                h = Math.Max(h, t)
            Next
            Return h
        End Function

        ''' <summary>Draws a header (top edge at Y) or a footer (bottom edge at Y).</summary>
        Private Sub DrawHeaderFooter(g As Graphics, Text As String, Y As Single, IsFooter As Boolean, Page As Integer)
            Dim Secs = Sections(Text, Info.FirstPageNumber + Page, Pages.Count)
            Dim Fmt = CType(StringFormat.GenericTypographic.Clone(), StringFormat)
            Fmt.FormatFlags = Fmt.FormatFlags Or StringFormatFlags.MeasureTrailingSpaces
            For s = 0 To 2
                Dim ls = Lines(Secs(s)), Total As Single = 0
                For Each l In ls : Total += LineHeight(l) : Next
                Dim Top = If(IsFooter, Y - Total, Y)
                For Each l In ls
                    Dim w As Single = 0
                    For Each r In l : w += g.MeasureString(r.Text, r.Font, PointF.Empty, Fmt).Width : Next
                    Dim x = If(s = 0, Body.Left, If(s = 1, (PaperW - w) / 2, Body.Right - w))
                    For Each r In l
                        g.DrawString(r.Text, r.Font, Brushes.Black, x, Top, Fmt)
                        x += g.MeasureString(r.Text, r.Font, PointF.Empty, Fmt).Width
                    Next
                    Top += LineHeight(l)
                Next
            Next
        End Sub
#End Region

#Region "Drawing"
        ''' <summary>The font sized in drawing units (UnitsPerInch of them an inch).</summary>
        Private Shared Function WorldFont(f As Font, UnitsPerInch As Single) As Font
            Return New Font(f.FontFamily, f.SizeInPoints * UnitsPerInch / 72, f.Style, GraphicsUnit.World)
        End Function

        Friend Function Document() As PrintDocument
            Dim Doc As New PrintDocument With {.PrinterSettings = Settings, .DocumentName = If(Info.JobName <> "", Info.JobName, Sheet.SheetName)}
            If Info.PaperSize IsNot Nothing Then Doc.DefaultPageSettings.PaperSize = Info.PaperSize
            ' Landscape goes as paper of the turned size, not as PageSettings.Landscape: Mono's preview draws each
            ' page upright on its paper size, and Mono hands a landscape job to CUPS with its "landscape" option,
            ' which turns every page after the first once more.
            If Info.Orientation = PrintOrientation.Landscape Then Doc.DefaultPageSettings.PaperSize = New PaperSize(Doc.DefaultPageSettings.PaperSize.PaperName, PaperW, PaperH)
            AddHandler Doc.BeginPrint, Sub() Printed = 0
            AddHandler Doc.PrintPage, AddressOf PrintPage
            Return Doc
        End Function

        Private Sub PrintPage(sender As Object, e As PrintPageEventArgs)
            ' The page is drawn on a 200 dpi picture that then goes to the printer: Mono's printer graphics lose
            ' text drawn into a rectangle.
            Using Pic As New Bitmap(PaperW * 2, PaperH * 2), g = Graphics.FromImage(Pic)
                g.Clear(Color.White)
                g.ScaleTransform(2, 2)
                g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
                DrawHeaderFooter(g, Info.Header, Info.Margin.Header, False, Printed)
                DrawHeaderFooter(g, Info.Footer, PaperH - Info.Margin.Footer, True, Printed)
                DrawBody(g, Pages(Printed)(0), Pages(Printed)(1))
                e.Graphics.PageUnit = GraphicsUnit.Display
                ' Printers draw from their printable area's corner; the layout is from the paper's.
                e.Graphics.DrawImage(Pic, -e.PageSettings.HardMarginX, -e.PageSettings.HardMarginY, PaperW, PaperH)
            End Using
            Printed += 1
            e.HasMorePages = Printed < Pages.Count
        End Sub

        Private Sub DrawBody(g As Graphics, Rows As List(Of Integer), Cols As List(Of Integer))
            Dim hw = RowHeaderWidth(), hh = ColumnHeaderHeight()
            Dim w = (hw + Size(False, Cols)) * Zoom * 100 / 96, h = (hh + Size(True, Rows)) * Zoom * 100 / 96
            Dim x0 = Body.Left, y0 = Body.Top
            If Info.Centering = Centering.Horizontal OrElse Info.Centering = Centering.Both Then x0 += Math.Max(0, (Body.Width - w) / 2)
            If Info.Centering = Centering.Vertical OrElse Info.Centering = Centering.Both Then y0 += Math.Max(0, (Body.Height - h) / 2)
            Dim State = g.Save()
            g.TranslateTransform(x0, y0)
            g.ScaleTransform(Zoom * 100 / 96, Zoom * 100 / 96)
            ' Where each printed row and column starts on the page.
            Dim Xs As New Dictionary(Of Integer, Single), Ys As New Dictionary(Of Integer, Single)
            Dim x = hw, y = hh
            For Each c In Cols : Xs(c) = x : x += Sheet.Columns(c).Width : Next
            For Each r In Rows : Ys(r) = y : y += Sheet.Rows(r).Height : Next
            If hh > 0 Then
                Dim Last = Sheet.ColumnHeader.RowCount - 1
                For Each c In Cols
                    DrawHeaderCell(g, Sheet.GetText(SheetArea.ColumnHeader, Last, c), New RectangleF(Xs(c), 0, Sheet.Columns(c).Width, hh))
                Next
            End If
            If hw > 0 Then
                Dim Last = Sheet.RowHeader.ColumnCount - 1
                For Each r In Rows
                    DrawHeaderCell(g, Sheet.GetText(SheetArea.RowHeader, r, Last), New RectangleF(0, Ys(r), hw, Sheet.Rows(r).Height))
                Next
            End If
            Dim Done As New HashSet(Of String)
            Using GridPen As New Pen(Color.LightGray, 0)
                For Each r In Rows
                    For Each c In Cols
                        Dim Span = Sheet.GetSpanCell(r, c), rc As RectangleF
                        If Span Is Nothing Then
                            rc = New RectangleF(Xs(c), Ys(r), Sheet.Columns(c).Width, Sheet.Rows(r).Height)
                        Else
                            If Not Done.Add(Span.Row & "," & Span.Column) Then Continue For
                            Dim Right = Xs(c), Bottom = Ys(r)
                            For Each c2 In Cols
                                If c2 >= Span.Column AndAlso c2 < Span.Column + Span.ColumnCount Then Right = Xs(c2) + Sheet.Columns(c2).Width
                            Next
                            For Each r2 In Rows
                                If r2 >= Span.Row AndAlso r2 < Span.Row + Span.RowCount Then Bottom = Ys(r2) + Sheet.Rows(r2).Height
                            Next
                            rc = RectangleF.FromLTRB(Xs(c), Ys(r), Right, Bottom)
                        End If
                        DrawCell(g, Span, If(Span Is Nothing, r, Span.Row), If(Span Is Nothing, c, Span.Column), rc, GridPen)
                    Next
                Next
            End Using
            If Info.ShowBorder Then g.DrawRectangle(Pens.Black, 0, 0, x, y)
            g.Restore(State)
        End Sub

        Private Sub DrawHeaderCell(g As Graphics, Text As String, rc As RectangleF)
            If Info.ShowColor Then g.FillRectangle(SystemBrushes.Control, rc)
            g.DrawRectangle(Pens.Gray, rc.X, rc.Y, rc.Width, rc.Height)
            Using f As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
                g.DrawString(Text, WorldFont(DefaultFont, 96), Brushes.Black, rc, f)
            End Using
        End Sub

        Private Sub DrawCell(g As Graphics, Span As Model.CellRange, Row As Integer, Col As Integer, rc As RectangleF, GridPen As Pen)
            Dim st = Sheet.GetStyle(Row, Col)
            If Info.ShowColor AndAlso Not st.BackColor.IsEmpty AndAlso st.BackColor <> Color.White Then
                Using b As New SolidBrush(st.BackColor) : g.FillRectangle(b, rc) : End Using
            End If
            If Info.ShowGrid Then
                g.DrawLine(GridPen, rc.Left, rc.Bottom, rc.Right, rc.Bottom)
                g.DrawLine(GridPen, rc.Right, rc.Top, rc.Right, rc.Bottom)
            End If
            Dim Text = Sheet.GetText(SheetArea.Cells, Row, Col)
            If Text <> "" Then
                Dim Align = st.HorizontalAlignment
                If Align = CellHorizontalAlignment.General Then
                    Dim v = Sheet.GetValue(SheetArea.Cells, Row, Col)
                    Align = If(TypeOf v Is String OrElse v Is Nothing OrElse Not IsNumeric(v), CellHorizontalAlignment.Left, CellHorizontalAlignment.Right)
                End If
                Using f As New StringFormat
                    f.Alignment = If(Align = CellHorizontalAlignment.Center, StringAlignment.Center, If(Align = CellHorizontalAlignment.Right, StringAlignment.Far, StringAlignment.Near))
                    f.LineAlignment = If(st.VerticalAlignment = CellVerticalAlignment.Top, StringAlignment.Near, If(st.VerticalAlignment = CellVerticalAlignment.Bottom, StringAlignment.Far, StringAlignment.Center))
                    If Not Sheet.GetCellType(Row, Col).WordWrap Then f.FormatFlags = StringFormatFlags.NoWrap
                    Dim Fore = If(Info.ShowColor AndAlso Not st.ForeColor.IsEmpty, st.ForeColor, Color.Black)
                    Using b As New SolidBrush(Fore)
                        g.DrawString(Text, WorldFont(If(st.Font, DefaultFont), 96), b, RectangleF.FromLTRB(rc.Left + 2, rc.Top + 1, rc.Right - 2, rc.Bottom - 1), f)
                    End Using
                End Using
            End If
            If st.Border Is Nothing Then Return
            For i = 0 To 3
                Dim s = st.Border.GetSide(i)
                If s Is Nothing Then Continue For
                Using p As New Pen(If(Info.ShowColor, s.Color, Color.Black), Math.Max(1, s.Width))
                    p.DashStyle = s.DashStyle
                    If s.DashStyle = DashStyle.Custom AndAlso s.DashPattern IsNot Nothing Then p.DashPattern = s.DashPattern
                    Select Case i
                        Case 0 : g.DrawLine(p, rc.Left, rc.Top, rc.Left, rc.Bottom)
                        Case 1 : g.DrawLine(p, rc.Left, rc.Top, rc.Right, rc.Top)
                        Case 2 : g.DrawLine(p, rc.Right, rc.Top, rc.Right, rc.Bottom)
                        Case 3 : g.DrawLine(p, rc.Left, rc.Bottom, rc.Right, rc.Bottom)
                    End Select
                End Using
            Next
        End Sub
#End Region
    End Class

End Namespace
