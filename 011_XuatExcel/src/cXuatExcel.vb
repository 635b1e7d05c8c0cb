' Rebuilds a FarPoint spreadsheet from a UTF-8 text file whose lines hold fields separated by
' ChrW(131), then saves it as an Excel workbook. XuatSangExcel reads the file strictly in order: a
' skipped first line, a workbook header, one definition line per sheet, then for each sheet a
' header, its column lines and its row lines. The caller sets TenTepTXT, TenTepXLS and Flag before
' the call, and both file names are cleared afterwards. It returns 0 on success and otherwise an
' error code, with failure text left on the clipboard.
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms
Imports FarPoint.Excel
Imports FarPoint.Win.Spread
Friend Class cXuatExcel
    Friend TenTepTXT As String
    Friend TenTepXLS As String
    Friend Flag As ExcelSaveFlags

    ''' <summary>
    ''' Any runtime error jumps to Err_Control, which is also reached by falling through after the
    ''' save, so cleanup and clipboard reporting run on every path. Lh_KQ starts at 1 and becomes 0
    ''' only when SaveExcel reports success.
    ''' </summary>
    Friend Function XuatSangExcel() As Integer
        On Error GoTo Err_Control
        Dim Lh_KQ As Integer = 1
        Dim Lh_Left As Integer = 118
        Dim Lh_Top As Integer = 79
        Dim Lh_Bottom As Integer = Lh_Top
        Dim Lh_Char As Char
        Dim Lh_MessError As String
        Dim Lh_Left_MessError As Short
        Dim Lh_L_MessError As Short
        Dim Lh_LL_MessError As Short
        Dim Lh_Temp() As String
        Dim Lh_Font As Font

        Dim Lh_CellType As New FarPoint.Win.Spread.CellType.GeneralCellType()
        With Lh_CellType
            .WordWrap = True
        End With
        Dim Lh_Font_Header As New Font("Times New Roman", 11, FontStyle.Bold, GraphicsUnit.Point)

        Dim Lh_FileRowData As StreamReader
        Lh_FileRowData = New StreamReader(TenTepTXT, System.Text.Encoding.UTF8)

        Dim Lh_Spread As New FpSpread()
        Dim Lh_SheetView As SheetView
        Dim Lh_StyleInfo As StyleInfo
        Dim Lh_PrintInfo As PrintInfo

        With Lh_Spread
            .Sheets.Clear()

            Dim Lh_Line As String
            ' The first line is read and discarded; the workbook header is the second line.
            Lh_Line = Lh_FileRowData.ReadLine()
            ' Header of Row Data
            ' SoSheet, SheetActive
            ' RowActive, ColActive
            Lh_Line = Lh_FileRowData.ReadLine()
            ' Fields are converted from text, so a non-numeric field raises an error that ends the
            ' export through Err_Control.
            Lh_Temp = Lh_Line.Split(ChrW(131))
            Dim Lh_SoSheet As Short = Lh_Temp(0)
            Dim Lh_SheetActive As Short = Lh_Temp(1)
            Dim Lh_RowActive As Integer = Lh_Temp(2)
            Dim Lh_ColActive As Short = CInt(Lh_Temp(3))

            Dim Lh_SheetIndex As Short
            Dim Lh_SheetHR As Short
            Dim Lh_RowIndex As Integer
            Dim Lh_RowHR As Short
            Dim Lh_ColIndex As Short
            Dim Lh_ColHR As Short
            Dim Lh_RowCount As Integer
            Dim Lh_ColCount As Short

            Dim Lh_Point As Double
            ' Create Sheet
            For Lh_SheetIndex = 0 To Lh_SoSheet
                ' The loop bound is inclusive, so Lh_SoSheet acts as the last sheet index: a value
                ' of 2 reads three sheet definition lines.
                Lh_Line = Lh_FileRowData.ReadLine()
                ' - SheetHR, Name, RowCount, ColCount, Visible, Font, Font Size, DisplayZero
                Lh_Temp = Lh_Line.Split(ChrW(131))
                ' Field 1 names the sheet and field 0 is not used here; sheets are added in file
                ' order, so their indexes follow line order.
                Lh_SheetView = New SheetView(Lh_Temp(1))
                With Lh_SheetView
                    .ColumnCount = CShort(Lh_Temp(3))
                    .RowCount = CInt(Lh_Temp(2))
                    .Visible = (Lh_Temp(4) = "1")
                    Lh_Point = Val(Lh_Temp(6))
                    Lh_Font = New Font(Lh_Temp(5), Lh_Point, FontStyle.Regular, GraphicsUnit.Point)

                    ' Every sheet's default style shares the single word-wrapping cell type
                    ' created above, with its own font built from fields 5 and 6.
                    Lh_StyleInfo = .DefaultStyle
                    With Lh_StyleInfo
                        .CellType = Lh_CellType
                        .Font = Lh_Font
                        .VerticalAlignment = CellVerticalAlignment.Center
                    End With
                    .DisplayZero = (Lh_Temp(7) = "1")
                End With
                ' Print setup is the same for every sheet: landscape, no headers, grid, border or
                ' colour, and the margins from the locals above, with the bottom margin equal to
                ' the top.
                Lh_PrintInfo = Lh_SheetView.PrintInfo
                With Lh_PrintInfo
                    .ZoomFactor = 1
                    .ShowRowHeaders = False
                    .ShowColumnHeaders = False
                    .ShowColor = False
                    .ShowBorder = False
                    .ShowGrid = False
                    .ColStart = 0
                    .Orientation = PrintOrientation.Landscape
                    .Footer = "/c/p"
                    .PrintType = PrintType.CellRange
                    .PageOrder = PrintPageOrder.DownThenOver
                    .Margin.Left = Lh_Left
                    .Margin.Right = 0
                    .Margin.Top = Lh_Top
                    .Margin.Bottom = Lh_Bottom
                End With
                Lh_SheetView.Protect = False
                ' The result of Add goes into the module field KQ, which Main later overwrites
                ' with this function's return value.
                KQ = Lh_Spread.Sheets.Add(Lh_SheetView)
            Next

            ' The active sheet and cell come from the workbook header and are applied before any
            ' cell data is loaded.
            Lh_Spread.ActiveSheetIndex = Lh_SheetActive
            Lh_SheetView = Lh_Spread.Sheets(Lh_SheetActive)
            Lh_SheetView.SetActiveCell(Lh_RowActive, Lh_ColActive)
            Lh_Spread.ShowActiveCell(VerticalPosition.Nearest, HorizontalPosition.Nearest)

            For Lh_SheetIndex = 0 To Lh_SoSheet
                Lh_Line = Lh_FileRowData.ReadLine()
                ' Header of Sheet Data
                ' - SheetHR, a field not read here, RowCount, ColCount
                Lh_Temp = Lh_Line.Split(ChrW(131))
                Lh_SheetHR = Lh_Temp(0)
                ' Field 0 selects the target sheet by index, so each sheet block is matched by
                ' that value rather than by its position in the file.
                Lh_SheetView = Lh_Spread.Sheets(Lh_SheetHR)

                Lh_RowCount = Lh_Temp(2)
                Lh_ColCount = Lh_Temp(3)

                ' Column and row loops are inclusive, so the header counts act as last indexes: a
                ' column count of 4 reads five column lines.
                For Lh_ColIndex = 0 To Lh_ColCount
                    Lh_Line = Lh_FileRowData.ReadLine()

                    ' Col   - Width, Visible
                    Lh_Temp = Lh_Line.Split(ChrW(131))
                    With Lh_SheetView.Columns(Lh_ColIndex)
                        .Width = Val(Lh_Temp(0))
                        .Visible = (Lh_Temp(1) = "1")
                    End With
                Next

                For Lh_RowIndex = 0 To Lh_RowCount
                    Lh_Line = Lh_FileRowData.ReadLine()

                    ' Row data
                    ' - Height,   RowMerge        ColMerge        Visible

                    Lh_Temp = Lh_Line.Split(ChrW(131))
                    With Lh_SheetView.Rows(Lh_RowIndex)
                        ' Height and visibility are always the last two fields, so they are found
                        ' from the end of the array whatever the number of merge and cell fields
                        ' before them.
                        Lh_LL_MessError = Lh_Temp.Length - 1
                        Lh_L_MessError = Lh_LL_MessError - 1
                        .Height = Val(Lh_Temp(Lh_L_MessError))
                        .Visible = (Lh_Temp(Lh_LL_MessError) = "1")
                    End With
                    Lh_ColIndex = 0
                    ' Field 0 is the last merge index: 0 means one triple in fields 1 to 3, and -1
                    ' means none. Each triple is column, row span, column span, so 4, 2, 3 makes
                    ' the cell at column 4 span two rows and three columns. Spans of 1 or less are
                    ' not set.
                    Lh_Left_MessError = Lh_Temp(Lh_ColIndex)
                    For Lh_ColHR = 0 To Lh_Left_MessError
                        Lh_ColIndex = Lh_ColIndex + 1
                        Lh_ColActive = Lh_Temp(Lh_ColIndex)

                        Lh_ColIndex = Lh_ColIndex + 1
                        Lh_SheetHR = Lh_Temp(Lh_ColIndex)

                        Lh_ColIndex = Lh_ColIndex + 1
                        Lh_RowHR = Lh_Temp(Lh_ColIndex)

                        With Lh_SheetView.Cells(Lh_RowIndex, Lh_ColActive)
                            If Lh_SheetHR > 1 Then
                                .RowSpan = Lh_SheetHR
                            End If
                            If Lh_RowHR > 1 Then
                                .ColumnSpan = Lh_RowHR
                            End If
                        End With
                    Next
                    ' Cell fields continue from where the merge triples ended, as one alignment
                    ' and one value field per column; with one triple, the first cell's alignment
                    ' is field 4.
                    For Lh_ColHR = 0 To Lh_ColCount
                        With Lh_SheetView.Cells(Lh_RowIndex, Lh_ColHR)

                            Lh_ColIndex = Lh_ColIndex + 1
                            ' Alignment "0" keeps the default style; any other code is cast to the
                            ' alignment enum.
                            If Not Lh_Temp(Lh_ColIndex) = "0" Then
                                .HorizontalAlignment = CByte(Lh_Temp(Lh_ColIndex))
                            End If

                            Lh_ColIndex = Lh_ColIndex + 1
                            Lh_Line = Lh_Temp(Lh_ColIndex)
                            If Not Lh_Line = String.Empty Then
                                ' The first character is a type prefix: F stores a formula, N a
                                ' number via Val, D or T text, with vertical tabs turned back into
                                ' line breaks. A prefix alone or an unknown prefix leaves the cell
                                ' empty.
                                Lh_Char = Lh_Line.Substring(0, 1)
                                Lh_Line = Lh_Line.Substring(1)
                                If Not Lh_Line = String.Empty Then
                                    Select Case Lh_Char
                                        Case "F"c
                                            .Formula = Lh_Line.Replace(vbVerticalTab, vbCrLf)
                                        Case "N"c
                                            .Value = Val(Lh_Line)
                                        Case "D"c, "T"c
                                            .Value = Lh_Line.Replace(vbVerticalTab, vbLf)
                                    End Select
                                End If
                            End If
                        End With
                    Next
                Next

                ' title
                If Lh_RowCount > 20 Then
                    ' Only the first 20 rows are searched for the title row.
                    Lh_RowCount = 20
                End If
                For Lh_RowIndex = 1 To Lh_RowCount
                    With Lh_SheetView.Cells(Lh_RowIndex, 0)
                        ' The first row below row 0 whose column 0 reads STT in any letter case
                        ' ends the title block, and rows 0 through that row get the bold header
                        ' font.
                        If Not .Value Is Nothing AndAlso .Text.ToUpper = "STT" Then
                            Lh_SheetView.Rows(0, Lh_RowIndex).Font = Lh_Font_Header
                            Exit For
                        End If
                    End With
                Next
            Next
        End With

        Lh_CellType = Nothing

        Lh_SheetView = Nothing

        ' Any existing output file is removed first, so a failed save leaves no older file at that
        ' path.
        If File.Exists(TenTepXLS) Then File.Delete(TenTepXLS)
        If Lh_Spread.SaveExcel(TenTepXLS, Flag) Then
            Lh_KQ = 0
            Lh_MessError = String.Empty
        Else
            ' A false return from SaveExcel keeps Lh_KQ at 1 and reports this fixed message.
            Lh_MessError = "1#|#Lỗi OK = False"
        End If

Err_Control:
        ' Errors are reported as number#|#description. The clipboard is cleared first, so after a
        ' successful run it holds nothing from this export.
        If Err.Number <> 0 Then
            Lh_KQ = Err.Number
            Lh_MessError = CStr(Lh_KQ) & "#|#" & Err.Description
            Err.Clear()
        End If
        Clipboard.Clear()

        If Not Lh_MessError = String.Empty Then
            Clipboard.SetText(Lh_MessError)
        End If

        Lh_MessError = Nothing
        Lh_Temp = Nothing

        TenTepTXT = Nothing
        TenTepXLS = Nothing
        Lh_Font = Nothing
        Lh_Font_Header = Nothing

        Lh_CellType = Nothing
        Lh_SheetView = Nothing
        Lh_Spread = Nothing

        ' The reader is closed on every path; it is Nothing only if opening the text file failed.
        If Not Lh_FileRowData Is Nothing Then
            Lh_FileRowData.Close()
            Lh_FileRowData = Nothing
        End If
        XuatSangExcel = Lh_KQ

    End Function
End Class
