''' <summary>
''' Shared constants for the numbers zero, one and minus one, and for common punctuation characters.
''' </summary>
Public Class cHangSo
    Public Const Khong As Byte = 0
    Public Const Mot As Byte = 1
    Public Const AmMot As SByte = -1
    Public Const DauCach As Char = " "
    Public Const Cham As Char = "."
    Public Const Phay As Char = ","
    Public Const Nhay As Char = "'"
    Public Const NhayKep As Char = """"
End Class
