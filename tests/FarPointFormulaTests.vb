Imports System.IO
Imports FarPoint.Win.Spread
Imports FarPoint.CalcEngine

''' <summary>Formulas of the FarPoint stand-in as the parts write them, and its Excel files.</summary>
Public Class FarPointFormulaTests
    Private Shared Function Book() As FpSpread
        Dim Spread As New FpSpread
        Dim Work As New SheetView("Công trình") With {.RowCount = 6, .ColumnCount = 4}
        Dim Report As New SheetView("Sheet2") With {.RowCount = 6, .ColumnCount = 4}
        Spread.Sheets.Add(Work) : Spread.Sheets.Add(Report)
        Work.Cells(0, 0).Value = 2.0 : Work.Cells(1, 0).Value = 3.5 : Work.Cells(2, 0).Value = "x"
        Work.Cells(0, 1).Value = "Thép" : Work.Cells(3, 0).Formula = "A1+A2*2^2"
        Work.AddSpanCell(4, 0, 1, 3)
        Report.Cells(0, 0).Formula = "Round(Sum('Công trình'!A1:A4)/3,2)"
        Report.Cells(0, 1).Formula = "If('Công trình'!B1=""thép"",""D""&""12"",""?"")"
        Report.Cells(0, 2).Formula = " ROUND(A1*-1.5%,1)"
        Report.Cells(1, 0).Formula = "Max('Công trình'!A1:A2)+Count('Công trình'!A1:B4)*100"
        Report.Cells(1, 1).Formula = "Text(A1,""0.0"")&""T""" & vbCrLf & "&Left(B1,1)"
        Report.Cells(1, 2).Formula = "Sheet2!A1<>0"
        Return Spread
    End Function

    <Fact>
    Public Sub FormulasEvaluateWhenRead()
        Dim Report = Book().Sheets(1)
        Assert.Equal(16.0, Book().Sheets(0).GetValue(3, 0))
        Assert.Equal(7.17, Report.GetValue(0, 0))
        Assert.Equal("D12", Report.GetValue(0, 1))
        Assert.Equal(-0.1, Report.GetValue(0, 2))
        Assert.Equal(303.5, Report.GetValue(1, 0))
        Assert.Equal((7.2).ToString("0.0") & "TD", Report.Cells(1, 1).Text)
        Assert.Equal(True, Report.GetValue(1, 2))
    End Sub

    <Fact>
    Public Sub ErrorsAndCyclesGiveCalcError()
        Dim Sheet = Book().Sheets(0)
        For Each Formula In {"A3*2", "1/(A6-0)", "'Nope'!A1", "Foo(1)", "1+", "D4", "Sum(A1:A3)+A3"}
            Sheet.Cells(3, 3).Formula = Formula
            Assert.IsType(Of CalcError)(Sheet.GetValue(3, 3))
        Next
        Sheet.Cells(3, 3).Formula = "A1/0"
        Assert.Equal("#DIV/0!", Sheet.Cells(3, 3).Text)
        Sheet.Cells(3, 3).Formula = "If(A6="""",Len(A6&""ab""),0)"
        Assert.Equal(2.0, Sheet.GetValue(3, 3))
    End Sub

    <Theory>
    <InlineData(".xls", FarPoint.Excel.ExcelSaveFlags.NoFlagsSet)>
    <InlineData(".xlsx", FarPoint.Excel.ExcelSaveFlags.UseOOXMLFormat)>
    Public Sub ExcelFilesKeepValuesAndFormulas(Extension As String, Flags As FarPoint.Excel.ExcelSaveFlags)
        Dim FileName = Path.Combine(Path.GetTempPath(), "FarPointFormula" & Extension)
        Assert.True(Book().SaveExcel(FileName, Flags))
        Dim Spread As New FpSpread
        Assert.True(Spread.OpenExcel(FileName, FarPoint.Excel.ExcelOpenFlags.NoFlagsSet))
        Assert.Equal({"Công trình", "Sheet2"}, Spread.Sheets.Select(Function(s) s.SheetName))
        Dim Work = Spread.Sheets(0), Report = Spread.Sheets(1)
        Assert.Equal("Thép", Work.GetValue(0, 1))
        Assert.Equal("A1+A2*2^2", Work.Cells(3, 0).Formula)
        Assert.Equal(3, Work.Cells(4, 0).ColumnSpan)
        Assert.Equal("ROUND(SUM('CÔNG TRÌNH'!A1:A4)/3,2)", Report.Cells(0, 0).Formula.ToUpper())
        Assert.Equal(7.17, Report.GetValue(0, 0))
        Assert.Equal("D12", Report.GetValue(0, 1))
        Spread.OpenExcel(FileName, FarPoint.Excel.ExcelOpenFlags.DataOnly)
        Assert.Equal("", Spread.Sheets(1).Cells(0, 0).Formula)
        Assert.Equal(7.17, Spread.Sheets(1).GetValue(0, 0))
        File.Delete(FileName)
    End Sub
End Class
