''' <summary>
''' One token of a formula for cMathParser: its text, its class and, for an operator, its precedence
''' level. As the comparer of the operator list it orders by token text, then by level, so a
''' search finds the operator with exactly that text and level.
''' </summary>
Public Class cSymbol
    Implements IComparer

    Public Enum TOKENCLASS
        [OPERATOR]
        KEYWORD
        IDENTIFIER
        NUMBER
        PUNCTUATION
    End Enum

    Public Enum LEVEL
        LEVEL0
        LEVEL1
        LEVEL2
        LEVEL3
        LEVEL4
        LEVEL5
        LEVEL_NONE
    End Enum

    Public Token As String
    Public Cls As TOKENCLASS
    Public PrecedenceLevel As LEVEL

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Dim a As cSymbol = CType(x, cSymbol), b As cSymbol = CType(y, cSymbol)
        Dim kq As Integer = String.CompareOrdinal(a.Token, b.Token)
        If kq <> 0 Then Return kq
        Return a.PrecedenceLevel.CompareTo(b.PrecedenceLevel)
    End Function
End Class
