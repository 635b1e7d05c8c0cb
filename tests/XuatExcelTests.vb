Imports NPOI.SS.UserModel

Public Class XuatExcelTests
    ''' <summary>Runs XuatExcel.exe on the dump Lines (| for the separator U+0083) with the output file Tep and Flag (4 .xlsx, 0 .xls).</summary>
    Private Shared Sub XuatExcel(ByVal Lines As String(), ByVal Tep As String, Optional ByVal Flag As Integer = 4)
        Dim Dump As String = IO.Path.Combine(JetFiles.NewFolder(), "bang.txt")
        IO.File.WriteAllLines(Dump, Lines.Select(Function(l) l.Replace("|", ChrW(131))))
        Dim Exe As String = IO.Path.Combine(JetFiles.Root(), "011_XuatExcel", "src", "bin", "Debug", "XuatExcel.exe")
        Using P As Process = Process.Start(New ProcessStartInfo("mono", """" & Exe & """ """ & Dump & """ """ & Tep & """ " & Flag) With {.UseShellExecute = False})
            P.WaitForExit()
            Assert.Equal(0, P.ExitCode)
        End Using
    End Sub

    Private Shared ReadOnly Bang As String() = {
        "Bảng dự toán", "0|0|1|1", "0|Dự toán|5|4|1|Arial|10|1", "0|x|4|3", "40|1", "220|1", "60|0", "100|1",
        "0|0|1|4|2|TBẢNG DỰ TOÁN|0||0||0||30|1",
        "-1|2|TSTT|0|TTên công tác|2|TĐơn vị|0|TKhối lượng|20|1",
        "-1|0|N1|0|TĐào móng|2|Tm3|0|N45.6|20|1",
        "-1|0|N2|0|TBê tông lót|2|Tm3|0|N3.2|20|1",
        "-1|0||0|TCộng|0||0|FSUM(D3:D4)|20|1"}

    ''' <summary>The command: the dump's sheet, widths, hidden column, spans, alignment, values and formulas in the
    ''' workbook, the rows down to "STT" in the bold title font.</summary>
    <Fact>
    Sub XuatExcel_WritesTheDumpAsWorkbook()
        Dim Tep As String = IO.Path.Combine(JetFiles.NewFolder(), "bang.xlsx")
        XuatExcel(Bang, Tep)
        Dim Book As IWorkbook
        Using S = IO.File.OpenRead(Tep)
            Book = WorkbookFactory.Create(S)
        End Using
        Dim Sheet As ISheet = Book.GetSheetAt(0)
        Assert.Equal("Dự toán", Sheet.SheetName)
        Assert.Equal("A1:D1", Sheet.GetMergedRegion(0).FormatAsString())
        Assert.Equal(HorizontalAlignment.Center, Sheet.GetRow(0).GetCell(0).CellStyle.Alignment)
        Assert.Equal("BẢNG DỰ TOÁN", Sheet.GetRow(0).GetCell(0).StringCellValue)
        Assert.Equal(45.6, Sheet.GetRow(2).GetCell(3).NumericCellValue)
        Assert.Equal("SUM(D3:D4)", Sheet.GetRow(4).GetCell(3).CellFormula)
        Assert.True(Sheet.IsColumnHidden(2))
        Assert.InRange(Sheet.GetColumnWidth(1) / 256.0, 30, 33)
        Assert.True(Sheet.GetRow(1).GetCell(0).CellStyle.GetFont(Book).IsBold)
        Assert.False(Sheet.GetRow(2).GetCell(1).CellStyle.GetFont(Book).IsBold)
    End Sub

    ''' <summary>Two sheets, the second active at B3: a hidden summary sheet, then the estimate above with zeros not shown.</summary>
    Private Shared ReadOnly HaiSheet As String() = {"Bảng dự toán", "1|1|2|1", "0|Tổng hợp|1|1|0|Arial|10|1", "1|Dự toán|5|4|1|Arial|10|0",
        "0|x|0|0", "200|1", "-1|0|TTổng hợp|20|1", "1|x|4|3"}.Concat(Bang.Skip(4)).ToArray()

    ''' <summary>The .xlsx and the .xls open on the dump's active sheet and cell, the summary hidden, the estimate's
    ''' zeros not shown; every sheet prints with 011's page setup: landscape, its margins (inches), the page number
    ''' centred in the footer, no grid.</summary>
    <Theory, InlineData("bang.xlsx", 4), InlineData("bang.xls", 0)>
    Sub XuatExcel_OpensOnActiveSheet_PrintsWithPageSetup(ByVal Ten As String, ByVal Flag As Integer)
        Dim Tep As String = IO.Path.Combine(JetFiles.NewFolder(), Ten)
        XuatExcel(HaiSheet, Tep, Flag)
        Dim Book As IWorkbook
        Using S = IO.File.OpenRead(Tep)
            Book = WorkbookFactory.Create(S)
        End Using
        Assert.Equal(1, Book.ActiveSheetIndex)
        Assert.Equal({False, True}, {Book.GetSheetAt(0).IsSelected, Book.GetSheetAt(1).IsSelected})
        Assert.Equal("B3", Book.GetSheetAt(1).ActiveCell.FormatAsString())
        Assert.Equal({True, False}, {Book.IsSheetHidden(0), Book.IsSheetHidden(1)})
        Assert.Equal({True, False}, {Book.GetSheetAt(0).DisplayZeros, Book.GetSheetAt(1).DisplayZeros})
        For Each Sheet As ISheet In {Book.GetSheetAt(0), Book.GetSheetAt(1)}
            Assert.True(Sheet.PrintSetup.Landscape)
            Assert.Equal({1.18, 0, 0.79, 0.79}, {Sheet.GetMargin(MarginType.LeftMargin), Sheet.GetMargin(MarginType.RightMargin), Sheet.GetMargin(MarginType.TopMargin), Sheet.GetMargin(MarginType.BottomMargin)})
            Assert.Equal({"", "&P", ""}, {Sheet.Footer.Left, Sheet.Footer.Center, Sheet.Footer.Right})
            Assert.False(Sheet.IsPrintGridlines)
        Next
    End Sub

    ''' <summary>A dump that ends early writes no workbook and leaves an older file where it is.</summary>
    <Fact>
    Sub XuatExcel_ShortDump_WritesNothing()
        Dim Tep As String = IO.Path.Combine(JetFiles.NewFolder(), "bang.xlsx")
        IO.File.WriteAllText(Tep, "cu")
        XuatExcel(Bang.Take(10).ToArray(), Tep)
        Assert.Equal("cu", IO.File.ReadAllText(Tep))
    End Sub
End Class
