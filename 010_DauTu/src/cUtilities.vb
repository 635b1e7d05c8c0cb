Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Public Class cUtilities
    ''' <summary>
    ''' Loads the workbook TenTep into Grd, one sheet per worksheet. With CoCongThuc the formulas are
    ''' kept, else the cells get the results stored in the file. Returns 0 when the workbook is loaded.
    ''' </summary>
    Public Shared Function MoTepExcel(ByVal Grd As FpSpread, ByVal TenTep As String, ByVal CoCongThuc As Boolean, ByVal DuongDan As String, ByVal Tam As Object) As Integer
        If TenTep Is Nothing OrElse Not IO.File.Exists(TenTep) Then Return 53
        If Grd.OpenExcel(TenTep, If(CoCongThuc, FarPoint.Excel.ExcelOpenFlags.NoFlagsSet, FarPoint.Excel.ExcelOpenFlags.NoFormulas)) Then Return 0
        Return 1
    End Function

    Public Shared Function TaoPercentCellType(ByVal DecimalPlaces As Short) As PercentCellType
        Return New PercentCellType With {.DecimalPlaces = DecimalPlaces}
    End Function
End Class
