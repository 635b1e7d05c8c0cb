' Holds shared constants: an error code of 9999, the comma, period and space characters, two
' single-letter characters and three fixed code strings.
Option Explicit On
Public Class cHangSo

    Public Const KhoatErr As Int32 = 9999
    Public Const Phay As Char = CChar(",")
    Public Const Cham As Char = CChar(".")
    Public Const DauCach As Char = CChar(" ")

    Public Const KtDauNC As Char = CChar("N")
    Public Const KtDauMay As Char = CChar("M")

    Public Const MaSoVLKhac As String = "Z999"
    Public Const MaSoMayKhac As String = "M999"

    Public Const VuaV884 As String = "V884"

End Class
