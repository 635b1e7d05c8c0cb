' Shares program-wide values through a module: four colours used as foreground colours, all
' starting black, and four strings starting empty, read and set from elsewhere.
Imports System.Data.OleDb
Friend Module HT
    ' doi mau: white ->Black
    Public ForeColorCDbo As Color = Color.Black
    Public ForeColorCDs As Color = Color.Black
    Public ForeColorCDbiet As Color = Color.Black
    Public ForeColorCTDat As Color = Color.Black
    Public PathDBCuocDbo As String = String.Empty
    Public PathDBCuocDsong As String = String.Empty
    Public TenBieuCuocDbo As String = String.Empty
    Public TenBieuCuocDs As String = String.Empty
End Module
