' Stands in for the FarPoint Spread control's Excel import and export (FarPoint.Excel and
' FpSpread.OpenExcel/SaveExcel). Own code written from the callers in this repository; the files are
' read and written by the NuGet package NPOI: .xls (BIFF8), or .xlsx with UseOOXMLFormat.
Imports System.IO
Imports NPOI.SS.UserModel
Imports NPOI.SS.Util
Imports XCellType = NPOI.SS.UserModel.CellType

Namespace FarPoint.Excel

    <Flags>
    Public Enum ExcelOpenFlags
        NoFlagsSet = 0
        ''' <summary>Cell values alone: formula cells get their stored results; no spans or widths.</summary>
        DataOnly = 1
        ''' <summary>Formula cells get their stored results.</summary>
        NoFormulas = 2
    End Enum

    <Flags>
    Public Enum ExcelSaveFlags
        NoFlagsSet = 0
        ''' <summary>Cell values alone: no formulas, spans, widths or fonts.</summary>
        DataOnly = 1
        ''' <summary>Formula cells are written as their values.</summary>
        NoFormulas = 2
        ''' <summary>Writes an Office Open XML workbook (.xlsx) instead of an Excel 97-2003 one (.xls).</summary>
        UseOOXMLFormat = 4
    End Enum

End Namespace

Namespace FarPoint.Win.Spread

    Partial Public Class FpSpread

        ''' <summary>Replaces the sheets with those of an .xls or .xlsx file; False when it cannot be read.</summary>
        Public Function OpenExcel(FileName As String, Flags As FarPoint.Excel.ExcelOpenFlags) As Boolean
            Dim Book As IWorkbook
            Try
                Using Stream = File.OpenRead(FileName)
                    Book = WorkbookFactory.Create(Stream)
                End Using
            Catch ex As Exception When TypeOf ex IsNot OutOfMemoryException
                Return False
            End Try
            Dim DataOnly = (Flags And FarPoint.Excel.ExcelOpenFlags.DataOnly) <> 0
            Dim Formulas = Not DataOnly AndAlso (Flags And FarPoint.Excel.ExcelOpenFlags.NoFormulas) = 0
            Sheets.Count = 0
            For I = 0 To Book.NumberOfSheets - 1
                Dim Source = Book.GetSheetAt(I)
                Dim Sheet As New SheetView With {.SheetName = Source.SheetName}
                Sheets.Add(Sheet)
                Dim Rows = Source.LastRowNum + 1, Columns = 1
                For R = 0 To Source.LastRowNum
                    If Source.GetRow(R) IsNot Nothing Then Columns = Math.Max(Columns, Source.GetRow(R).LastCellNum)
                Next
                For Each Merged In Source.MergedRegions
                    Rows = Math.Max(Rows, Merged.LastRow + 1) : Columns = Math.Max(Columns, Merged.LastColumn + 1)
                Next
                Sheet.RowCount = Rows
                Sheet.ColumnCount = Columns
                For R = 0 To Source.LastRowNum
                    Dim Row = Source.GetRow(R)
                    If Row Is Nothing Then Continue For
                    For Each Item In Row.Cells
                        If Formulas AndAlso Item.CellType = XCellType.Formula Then
                            Sheet.Cells(R, Item.ColumnIndex).Formula = Item.CellFormula
                        Else
                            Sheet.Cells(R, Item.ColumnIndex).Value = CellValue(Item, If(Item.CellType = XCellType.Formula, Item.CachedFormulaResultType, Item.CellType))
                        End If
                        ' Text that wraps in the workbook wraps in the grid.
                        If Not DataOnly AndAlso Item.CellStyle IsNot Nothing AndAlso Item.CellStyle.WrapText Then Sheet.Cells(R, Item.ColumnIndex).CellType = New CellType.GeneralCellType With {.WordWrap = True}
                    Next
                Next
                ' Besides word wrap, only merged regions and column widths are carried into the
                ' sheet; fonts, colours, alignment and row heights in the workbook are not read.
                ' FarPoint's own OpenExcel imports the workbook's cell formatting as well.
                If DataOnly Then Continue For
                For Each Merged In Source.MergedRegions
                    Sheet.Cells(Merged.FirstRow, Merged.FirstColumn).RowSpan = Merged.LastRow - Merged.FirstRow + 1
                    Sheet.Cells(Merged.FirstRow, Merged.FirstColumn).ColumnSpan = Merged.LastColumn - Merged.FirstColumn + 1
                Next
                For C = 0 To Columns - 1
                    Sheet.Columns(C).Width = Source.GetColumnWidthInPixels(C)
                Next
            Next
            Return True
        End Function

        Private Shared Function CellValue(Item As ICell, Kind As XCellType) As Object
            Select Case Kind
                Case XCellType.Numeric
                    If DateUtil.IsCellDateFormatted(Item) Then Return Item.DateCellValue
                    Return Item.NumericCellValue
                Case XCellType.String
                    Return Item.StringCellValue
                Case XCellType.Boolean
                    Return Item.BooleanCellValue
                Case Else
                    Return Nothing
            End Select
        End Function

        ''' <summary>Writes every sheet to FileName: values, formulas, spans, column widths, fonts, the active cell,
        ''' the page setup, hidden sheets, rows and columns, and whether zeros show; the workbook opens on the active sheet.</summary>
        Public Function SaveExcel(FileName As String, Flags As FarPoint.Excel.ExcelSaveFlags) As Boolean
            Dim Book As IWorkbook
            If (Flags And FarPoint.Excel.ExcelSaveFlags.UseOOXMLFormat) <> 0 Then
                Book = New NPOI.XSSF.UserModel.XSSFWorkbook()
            Else
                Book = New NPOI.HSSF.UserModel.HSSFWorkbook()
            End If
            Dim DataOnly = (Flags And FarPoint.Excel.ExcelSaveFlags.DataOnly) <> 0
            Dim Formulas = Not DataOnly AndAlso (Flags And FarPoint.Excel.ExcelSaveFlags.NoFormulas) = 0
            Dim Styles As New Dictionary(Of String, ICellStyle)
            For I = 0 To Sheets.Count - 1
                Dim Sheet As SheetView = Sheets(I)
                Dim Target = Book.CreateSheet(WorkbookUtil.CreateSafeSheetName(Sheet.SheetName))
                Dim LastRow = Math.Min(Sheet.GetLastNonEmptyRow(NonEmptyItemFlag.Data), Sheet.RowCount - 1)
                Dim LastColumn = Math.Min(Sheet.GetLastNonEmptyColumn(NonEmptyItemFlag.Data), Sheet.ColumnCount - 1)
                For R = 0 To Sheet.RowCount - 1
                    Dim Row As IRow = Nothing
                    For C = 0 To Sheet.ColumnCount - 1
                        Dim Source = Sheet.Cells(R, C)
                        If Not DataOnly AndAlso (Source.RowSpan > 1 OrElse Source.ColumnSpan > 1) Then
                            Target.AddMergedRegionUnsafe(New CellRangeAddress(R, R + Source.RowSpan - 1, C, C + Source.ColumnSpan - 1))
                        End If
                        If R > LastRow OrElse C > LastColumn Then Continue For
                        Dim Formula As String = Source.Formula
                        Dim Value = Source.Value
                        If String.IsNullOrEmpty(Formula) AndAlso (Value Is Nothing OrElse TypeOf Value Is DBNull) Then Continue For
                        If Row Is Nothing Then Row = Target.CreateRow(R)
                        Dim Cell = Row.CreateCell(C)
                        If Formulas AndAlso Not String.IsNullOrEmpty(Formula) Then
                            Try
                                Cell.SetCellFormula(Formula.Trim().TrimStart("="c))
                            Catch ex As Exception When TypeOf ex IsNot OutOfMemoryException
                                ' A formula NPOI cannot take is written as its value.
                            End Try
                        End If
                        ' On a formula cell the value is kept as the formula's stored result.
                        If TypeOf Value Is Boolean Then
                            Cell.SetCellValue(CBool(Value))
                        ElseIf TypeOf Value Is DateTime Then
                            Cell.SetCellValue(CDate(Value).ToOADate())
                        ElseIf TypeOf Value Is String OrElse TypeOf Value Is FarPoint.CalcEngine.CalcError Then
                            Cell.SetCellValue(Value.ToString())
                        ElseIf IsNumeric(Value) Then
                            Cell.SetCellValue(CDbl(Value))
                        ElseIf Value IsNot Nothing Then
                            Cell.SetCellValue(Value.ToString())
                        End If
                        If DataOnly OrElse Source.Font Is Nothing Then Continue For
                        ' The style written here holds only the font and the horizontal alignment,
                        ' and wrapping is turned on for every styled cell. The grid's colours,
                        ' borders and number formats are not exported, unlike FarPoint's
                        ' SaveExcel, which writes cell formatting.
                        Dim Key = Source.Font.Name & "|" & Source.Font.SizeInPoints & "|" & CInt(Source.Font.Style) & "|" & CInt(Source.HorizontalAlignment)
                        Dim Style As ICellStyle = Nothing
                        If Not Styles.TryGetValue(Key, Style) Then
                            Dim Font = Book.CreateFont()
                            Font.FontName = Source.Font.Name
                            Font.FontHeightInPoints = Source.Font.SizeInPoints
                            Font.IsBold = Source.Font.Bold
                            Font.IsItalic = Source.Font.Italic
                            Font.IsStrikeout = Source.Font.Strikeout
                            If Source.Font.Underline Then Font.Underline = FontUnderlineType.Single
                            Style = Book.CreateCellStyle()
                            Style.SetFont(Font)
                            Style.WrapText = True
                            Style.Alignment = CType({0, 1, 2, 3, 5, 7}(CInt(Source.HorizontalAlignment)), HorizontalAlignment)
                            Styles(Key) = Style
                        End If
                        Cell.CellStyle = Style
                    Next
                Next
                Target.ForceFormulaRecalculation = True
                Target.ActiveCell = New CellAddress(Math.Max(0, Sheet.ActiveRowIndex), Math.Max(0, Sheet.ActiveColumnIndex))
                If DataOnly Then Continue For
                PageSetup(Sheet.PrintInfo, Target)
                If Not Sheet.Visible Then Book.SetSheetHidden(I, SheetState.Hidden)
                Target.DisplayZeros = Sheet.DisplayZero
                For C = 0 To Math.Min(Sheet.ColumnCount, 255) - 1
                    Target.SetColumnWidth(C, CInt(Math.Min(255, Sheet.Columns(C).Width / 7.0) * 256))
                    If Not Sheet.Columns(C).Visible Then Target.SetColumnHidden(C, True)
                Next
                For R = 0 To LastRow
                    Dim Row = If(Target.GetRow(R), Target.CreateRow(R))
                    Row.HeightInPoints = Sheet.Rows(R).Height * 0.75F
                    If Not Sheet.Rows(R).Visible Then Row.ZeroHeight = True
                Next
            Next
            If ActiveSheetIndex >= 0 Then Book.SetActiveSheet(ActiveSheetIndex) : Book.SetSelectedTab(ActiveSheetIndex)
            Try
                Using Stream = File.Create(FileName)
                    Book.Write(Stream)
                End Using
            Catch ex As IOException
                Return False
            End Try
            Return True
        End Function

        ''' <summary>The sheet's PrintInfo as Target's page setup: orientation, margins (when any is set), header and
        ''' footer, grid.</summary>
        Private Shared Sub PageSetup(Info As PrintInfo, Target As ISheet)
            If Info.Orientation = PrintOrientation.Landscape Then Target.PrintSetup.Landscape = True
            Dim m = Info.Margin
            If m.Left <> 0 OrElse m.Right <> 0 OrElse m.Top <> 0 OrElse m.Bottom <> 0 OrElse m.Header <> 0 OrElse m.Footer <> 0 Then
                Target.SetMargin(MarginType.LeftMargin, m.Left / 100) : Target.SetMargin(MarginType.RightMargin, m.Right / 100)
                Target.SetMargin(MarginType.TopMargin, m.Top / 100) : Target.SetMargin(MarginType.BottomMargin, m.Bottom / 100)
                Target.PrintSetup.HeaderMargin = m.Header / 100 : Target.PrintSetup.FooterMargin = m.Footer / 100
            End If
            Dim h = ExcelSections(Info.Header), f = ExcelSections(Info.Footer)
            If Info.Header <> "" Then Target.Header.Left = h(0) : Target.Header.Center = h(1) : Target.Header.Right = h(2)
            If Info.Footer <> "" Then Target.Footer.Left = f(0) : Target.Footer.Center = f(1) : Target.Footer.Right = f(2)
            Target.IsPrintGridlines = Info.ShowGrid
        End Sub

        ''' <summary>A header or footer in the grid's codes (SheetPrinter.HeaderCodes) as Excel's left, centre and right
        ''' sections: /p &amp;P, /pc &amp;N, /d &amp;D, /t &amp;T, /n a line break, the font as &amp;"name", &amp;size, &amp;B, &amp;I, &amp;U, &amp;S.</summary>
        Private Shared Function ExcelSections(Text As String) As String()
            Dim Result = {"", "", ""}, Sec = 0, Style = 0, AfterSize = False
            For Each c In SheetPrinter.HeaderCodes(Text)
                ' A digit right after a size would read as part of it.
                Dim Sized = AfterSize : AfterSize = False
                Select Case c.Code
                    Case "" : Result(Sec) &= If(Sized AndAlso Char.IsDigit(c.Value(0)), " ", "") & c.Value.Replace("&", "&&")
                    Case "l" : Sec = 0
                    Case "c" : Sec = 1
                    Case "r" : Sec = 2
                    Case "n" : Result(Sec) &= vbLf
                    Case "/" : Result(Sec) &= "/"
                    Case "d" : Result(Sec) &= "&D"
                    Case "t" : Result(Sec) &= "&T"
                    Case "p" : Result(Sec) &= "&P"
                    Case "pc" : Result(Sec) &= "&N"
                    Case "fn" : If c.Value IsNot Nothing Then Result(Sec) &= "&""" & c.Value & """"
                    Case "fz" : If c.Value IsNot Nothing Then Result(Sec) &= "&" & Val(c.Value) : AfterSize = True
                    Case "fb", "fi", "fu", "fk"
                        ' Excel's codes switch a style over; the grid's set it on (1 or nothing) or off (0).
                        Dim k = "biuk".IndexOf(c.Code(1)), Flag = 1 << k, TurnOn = c.Value <> "0"
                        If TurnOn <> ((Style And Flag) <> 0) Then Result(Sec) &= "&" & "BIUS"(k) : Style = Style Xor Flag
                    Case Else : Result(Sec) &= "/" & c.Code
                End Select
            Next
            Return Result
        End Function

    End Class

End Namespace
