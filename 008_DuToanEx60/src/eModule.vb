' The part's global constants (imported by clsMay.vb, used by ClsPLV.vb).
Module eModule
    ' An empty text.
    Public Const gcRong As String = ""
    ' The row count of an empty table.
    Public Const gCSDLRong As Integer = 0
End Module
