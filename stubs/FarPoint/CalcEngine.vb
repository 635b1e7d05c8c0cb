' Stands in for the FarPoint Spread control's calculation engine (FarPoint.CalcEngine): the error value
' CalcError and the evaluator of cell formulas. Own code written from the callers in this repository:
' A1 references (with $), ranges, 'Sheet name'!A1 and Sheet1!A1, the operators + - * / ^ & % and the
' comparisons, string, number and boolean literals, and the functions the parts write.
Imports System.Globalization
Imports FarPoint.Win.Spread

Namespace FarPoint.CalcEngine

    ''' <summary>An error value that a formula gives, such as #VALUE! or #DIV/0!.</summary>
    Public Class CalcError
        Public Shared ReadOnly DivideByZero As New CalcError("#DIV/0!")
        Public Shared ReadOnly Value As New CalcError("#VALUE!")
        Public Shared ReadOnly Reference As New CalcError("#REF!")
        Public Shared ReadOnly Name As New CalcError("#NAME?")
        Public Shared ReadOnly Number As New CalcError("#NUM!")
        Private ReadOnly Text As String

        Private Sub New(Text As String)
            Me.Text = Text
        End Sub

        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    Friend Module Evaluator

        ''' <summary>A parsed formula: a constant, a reference or range, an operator or a function call.</summary>
        Private Class Node
            Public Kind As Char     ' c constant, r reference, u unary minus, % percent, b binary, f function
            Public Value As Object  ' the constant, the operator or the function name
            Public Args As New List(Of Node)
            Public SheetName As String
            Public Row1, Col1, Row2, Col2 As Integer
        End Class

        ''' <summary>A range as a function argument receives it.</summary>
        Private Class Area
            Public Sheet As SheetView
            Public Row1, Col1, Row2, Col2 As Integer
        End Class

        Private ReadOnly Parsed As New Dictionary(Of String, Node)
        <ThreadStatic> Private Busy As HashSet(Of (SheetView, Integer, Integer))

        ''' <summary>The value of Formula in cell (Row, Column) of Sheet: a Double, String, Boolean or CalcError.</summary>
        Function Evaluate(Sheet As SheetView, Row As Integer, Column As Integer, Formula As String) As Object
            Dim Tree As Node = Nothing
            SyncLock Parsed
                If Not Parsed.TryGetValue(Formula, Tree) Then
                    Try
                        Tree = New Parser(Formula).ParseAll()
                    Catch ex As FormatException
                        Tree = Nothing
                    End Try
                    If Parsed.Count > 20000 Then Parsed.Clear()
                    Parsed(Formula) = Tree
                End If
            End SyncLock
            ' A formula this parser cannot read gives #NAME? here. That includes one that uses a
            ' custom name (a named cell or range) in place of an A1 address. The FarPoint engine
            ' resolves custom names defined on the spreadsheet, so the same formula would evaluate
            ' there.
            If Tree Is Nothing Then Return CalcError.Name
            If Busy Is Nothing Then Busy = New HashSet(Of (SheetView, Integer, Integer))
            Dim Key = (Sheet, Row, Column)
            If Not Busy.Add(Key) Then Return CalcError.Reference
            Try
                Dim Result = Scalar(Eval(Tree, Sheet))
                If Result Is Nothing Then Return 0.0
                If TypeOf Result Is Double AndAlso (Double.IsNaN(Result) OrElse Double.IsInfinity(Result)) Then Return CalcError.Number
                Return Result
            Finally
                Busy.Remove(Key)
            End Try
        End Function

        ' ---- parsing --------------------------------------------------------------------------------

        Private Class Parser
            Private ReadOnly S As String
            Private P As Integer

            Sub New(Formula As String)
                S = Formula.TrimStart()
                If S.StartsWith("=") Then S = S.Substring(1)
            End Sub

            Function ParseAll() As Node
                Dim N = Expression()
                SkipSpaces()
                If P < S.Length Then Throw New FormatException()
                Return N
            End Function

            Private Sub SkipSpaces()
                While P < S.Length AndAlso Char.IsWhiteSpace(S(P))
                    P += 1
                End While
            End Sub

            Private Function Accept(Op As String) As Boolean
                SkipSpaces()
                If String.CompareOrdinal(S, P, Op, 0, Op.Length) <> 0 Then Return False
                P += Op.Length
                Return True
            End Function

            Private Function Binary(Op As String, Left As Node, Right As Node) As Node
                Dim N As New Node With {.Kind = "b"c, .Value = Op}
                N.Args.Add(Left) : N.Args.Add(Right)
                Return N
            End Function

            ''' <summary>Binary operators from the loosest to the tightest; each level left-associative.</summary>
            Private Shared ReadOnly Levels As String()() = {New String() {"<>", "<=", ">=", "=", "<", ">"}, New String() {"&"}, New String() {"+", "-"}, New String() {"*", "/"}, New String() {"^"}}

            Private Function Expression(Optional Level As Integer = 0) As Node
                If Level = Levels.Length Then Return Unary()
                Dim N = Expression(Level + 1)
                Do
                    Dim Op = Levels(Level).FirstOrDefault(Function(o) Accept(o))
                    If Op Is Nothing Then Return N
                    N = Binary(Op, N, Expression(Level + 1))
                Loop
            End Function

            Private Function Unary() As Node
                If Accept("-") Then
                    Dim N As New Node With {.Kind = "u"c}
                    N.Args.Add(Unary())
                    Return N
                End If
                If Accept("+") Then Return Unary()
                Dim Result = Primary()
                While Accept("%")
                    Dim N As New Node With {.Kind = "%"c}
                    N.Args.Add(Result)
                    Result = N
                End While
                Return Result
            End Function

            Private Function Primary() As Node
                SkipSpaces()
                If P >= S.Length Then Throw New FormatException()
                Dim C = S(P)
                If C = "("c Then
                    P += 1
                    Dim N = Expression()
                    If Not Accept(")") Then Throw New FormatException()
                    Return N
                End If
                If C = """"c Then Return New Node With {.Kind = "c"c, .Value = Quoted(""""c)}
                If Char.IsDigit(C) OrElse C = "."c Then
                    Dim Start = P
                    While P < S.Length AndAlso (Char.IsDigit(S(P)) OrElse S(P) = "."c)
                        P += 1
                    End While
                    If P < S.Length AndAlso (S(P) = "E"c OrElse S(P) = "e"c) Then
                        P += 1
                        If P < S.Length AndAlso (S(P) = "+"c OrElse S(P) = "-"c) Then P += 1
                        While P < S.Length AndAlso Char.IsDigit(S(P))
                            P += 1
                        End While
                    End If
                    Return New Node With {.Kind = "c"c, .Value = Double.Parse(S.Substring(Start, P - Start), CultureInfo.InvariantCulture)}
                End If
                Dim SheetName As String = Nothing
                If C = "'"c Then
                    SheetName = Quoted("'"c)
                    If Not Accept("!") Then Throw New FormatException()
                    Return Reference(SheetName, Word())
                End If
                Dim W = Word()
                If W = "" Then Throw New FormatException()
                If P < S.Length AndAlso S(P) = "!"c Then
                    P += 1
                    Return Reference(W, Word())
                End If
                If Accept("(") Then
                    Dim N As New Node With {.Kind = "f"c, .Value = W.ToUpperInvariant()}
                    If Not Accept(")") Then
                        Do
                            N.Args.Add(Expression())
                        Loop While Accept(",")
                        If Not Accept(")") Then Throw New FormatException()
                    End If
                    Return N
                End If
                If W.Equals("TRUE", StringComparison.OrdinalIgnoreCase) Then Return New Node With {.Kind = "c"c, .Value = True}
                If W.Equals("FALSE", StringComparison.OrdinalIgnoreCase) Then Return New Node With {.Kind = "c"c, .Value = False}
                Return Reference(Nothing, W)
            End Function

            ''' <summary>A literal between Quote characters, a doubled quote standing for one.</summary>
            Private Function Quoted(Quote As Char) As String
                Dim Text As New System.Text.StringBuilder()
                P += 1
                Do
                    If P >= S.Length Then Throw New FormatException()
                    If S(P) = Quote Then
                        If P + 1 < S.Length AndAlso S(P + 1) = Quote Then
                            Text.Append(Quote) : P += 2
                        Else
                            P += 1
                            Return Text.ToString()
                        End If
                    Else
                        Text.Append(S(P)) : P += 1
                    End If
                Loop
            End Function

            Private Function Word() As String
                Dim Start = P
                While P < S.Length AndAlso (Char.IsLetterOrDigit(S(P)) OrElse S(P) = "_"c OrElse S(P) = "$"c OrElse S(P) = "."c)
                    P += 1
                End While
                Return S.Substring(Start, P - Start)
            End Function

            ''' <summary>Cell Address on sheet SheetName (Nothing: the formula's own sheet), and ":Address" after it.</summary>
            Private Function Reference(SheetName As String, Address As String) As Node
                Dim N As New Node With {.Kind = "r"c, .SheetName = SheetName}
                If Not Cell(Address, N.Row1, N.Col1) Then Throw New FormatException()
                N.Row2 = N.Row1 : N.Col2 = N.Col1
                If Accept(":") Then
                    SkipSpaces()
                    If Not Cell(Word(), N.Row2, N.Col2) Then Throw New FormatException()
                    Dim R1 = N.Row1, C1 = N.Col1
                    N.Row1 = Math.Min(R1, N.Row2) : N.Row2 = Math.Max(R1, N.Row2)
                    N.Col1 = Math.Min(C1, N.Col2) : N.Col2 = Math.Max(C1, N.Col2)
                End If
                Return N
            End Function

            ''' <summary>Reads an A1 address such as B12 or $AB$3 into 0-based Row and Column.</summary>
            Private Shared Function Cell(Address As String, ByRef Row As Integer, ByRef Column As Integer) As Boolean
                Dim I = 0
                If I < Address.Length AndAlso Address(I) = "$"c Then I += 1
                Column = 0
                Dim Letters = 0
                While I < Address.Length AndAlso Letters < 3 AndAlso Char.ToUpperInvariant(Address(I)) >= "A"c AndAlso Char.ToUpperInvariant(Address(I)) <= "Z"c
                    Column = Column * 26 + AscW(Char.ToUpperInvariant(Address(I))) - 64
                    I += 1 : Letters += 1
                End While
                If I < Address.Length AndAlso Address(I) = "$"c Then I += 1
                Column -= 1
                If Letters = 0 OrElse I >= Address.Length OrElse Not Integer.TryParse(Address.Substring(I), NumberStyles.None, CultureInfo.InvariantCulture, Row) Then Return False
                Row -= 1
                Return Row >= 0
            End Function
        End Class

        ' ---- evaluation ---------------------------------------------------------------------------

        ''' <summary>The value of N: Nothing for an empty cell, Double, String, Boolean, CalcError or Area.</summary>
        Private Function Eval(N As Node, Sheet As SheetView) As Object
            Select Case N.Kind
                Case "c"c
                    Return N.Value
                Case "r"c
                    Dim Target = Sheet
                    If N.SheetName IsNot Nothing AndAlso Not String.Equals(N.SheetName, Sheet.SheetName, StringComparison.OrdinalIgnoreCase) Then
                        Target = Sheet.Owner?.Sheets.Find(N.SheetName)
                        If Target Is Nothing Then Return CalcError.Reference
                    End If
                    If N.Row1 = N.Row2 AndAlso N.Col1 = N.Col2 Then Return CellValue(Target, N.Row1, N.Col1)
                    Return New Area With {.Sheet = Target, .Row1 = N.Row1, .Col1 = N.Col1, .Row2 = N.Row2, .Col2 = N.Col2}
                Case "u"c, "%"c
                    Dim V = ToNumber(Scalar(Eval(N.Args(0), Sheet)))
                    If TypeOf V Is CalcError Then Return V
                    Return If(N.Kind = "u"c, -CDbl(V), CDbl(V) / 100)
                Case "b"c
                    Return Operate(CStr(N.Value), Scalar(Eval(N.Args(0), Sheet)), Scalar(Eval(N.Args(1), Sheet)))
                Case Else
                    Return CallFunction(CStr(N.Value), N.Args, Sheet)
            End Select
        End Function

        ''' <summary>The evaluated value of a cell, numbers as Double; outside the sheet #REF!.</summary>
        Private Function CellValue(Sheet As SheetView, Row As Integer, Column As Integer) As Object
            If Row >= Sheet.RowCount OrElse Column >= Sheet.ColumnCount Then Return CalcError.Reference
            Dim V = Sheet.GetValue(Row, Column)
            If V Is Nothing OrElse TypeOf V Is DBNull Then Return Nothing
            If TypeOf V Is String OrElse TypeOf V Is Boolean OrElse TypeOf V Is CalcError Then Return V
            If TypeOf V Is DateTime Then Return CDate(V).ToOADate()
            If IsNumeric(V) Then Return Convert.ToDouble(V, CultureInfo.InvariantCulture)
            Return V.ToString()
        End Function

        ''' <summary>A range where one value is wanted gives #VALUE!.</summary>
        Private Function Scalar(V As Object) As Object
            Return If(TypeOf V Is Area, CalcError.Value, V)
        End Function

        Private Function ToNumber(V As Object) As Object
            If V Is Nothing Then Return 0.0
            If TypeOf V Is Double OrElse TypeOf V Is CalcError Then Return V
            If TypeOf V Is Boolean Then Return If(CBool(V), 1.0, 0.0)
            Dim D As Double
            If Double.TryParse(CStr(V), NumberStyles.Float, CultureInfo.CurrentCulture, D) OrElse
               Double.TryParse(CStr(V), NumberStyles.Float, CultureInfo.InvariantCulture, D) Then Return D
            Return CalcError.Value
        End Function

        Private Function ToText(V As Object) As String
            If V Is Nothing Then Return ""
            If TypeOf V Is Double Then Return CDbl(V).ToString("G15", CultureInfo.CurrentCulture)
            If TypeOf V Is Boolean Then Return If(CBool(V), "TRUE", "FALSE")
            Return CStr(V)
        End Function

        Private Function ToBoolean(V As Object) As Object
            If TypeOf V Is Boolean OrElse TypeOf V Is CalcError Then Return V
            If TypeOf V Is String Then
                If CStr(V).Equals("TRUE", StringComparison.OrdinalIgnoreCase) Then Return True
                If CStr(V).Equals("FALSE", StringComparison.OrdinalIgnoreCase) Then Return False
                Return CalcError.Value
            End If
            Return CDbl(ToNumber(V)) <> 0
        End Function

        Private Function Operate(Op As String, A As Object, B As Object) As Object
            If TypeOf A Is CalcError Then Return A
            If TypeOf B Is CalcError Then Return B
            If Op = "&" Then Return ToText(A) & ToText(B)
            If Op.Length = 1 AndAlso "+-*/^".Contains(Op) Then
                A = ToNumber(A) : B = ToNumber(B)
                If TypeOf A Is CalcError Then Return A
                If TypeOf B Is CalcError Then Return B
                Dim X = CDbl(A), Y = CDbl(B)
                Select Case Op
                    Case "+" : Return X + Y
                    Case "-" : Return X - Y
                    Case "*" : Return X * Y
                    Case "/" : Return If(Y = 0, CType(CalcError.DivideByZero, Object), X / Y)
                    Case Else : Return Math.Pow(X, Y)
                End Select
            End If
            ' Comparison: an empty side takes the other side's kind; numbers < texts < booleans.
            If A Is Nothing Then A = If(TypeOf B Is String, "", If(TypeOf B Is Boolean, CObj(False), 0.0))
            If B Is Nothing Then B = If(TypeOf A Is String, "", If(TypeOf A Is Boolean, CObj(False), 0.0))
            Dim Order As Integer = Rank(A).CompareTo(Rank(B))
            If Order = 0 Then
                If TypeOf A Is String Then
                    Order = String.Compare(CStr(A), CStr(B), StringComparison.CurrentCultureIgnoreCase)
                ElseIf TypeOf A Is Boolean Then
                    Order = CBool(A).CompareTo(CBool(B))
                Else
                    Order = CDbl(A).CompareTo(CDbl(B))
                End If
            End If
            Select Case Op
                Case "=" : Return Order = 0
                Case "<>" : Return Order <> 0
                Case "<" : Return Order < 0
                Case ">" : Return Order > 0
                Case "<=" : Return Order <= 0
                Case Else : Return Order >= 0
            End Select
        End Function

        Private Function Rank(V As Object) As Integer
            Return If(TypeOf V Is String, 1, If(TypeOf V Is Boolean, 2, 0))
        End Function

        ''' <summary>The values a function's arguments hold, ranges cell by cell (FromRange tells which).</summary>
        Private Iterator Function Values(Args As List(Of Node), Sheet As SheetView) As IEnumerable(Of (Value As Object, FromRange As Boolean))
            For Each A In Args
                Dim V = Eval(A, Sheet)
                If TypeOf V Is Area Then
                    Dim R = DirectCast(V, Area)
                    For Row = R.Row1 To Math.Min(R.Row2, R.Sheet.RowCount - 1)
                        For Column = R.Col1 To Math.Min(R.Col2, R.Sheet.ColumnCount - 1)
                            Yield (CellValue(R.Sheet, Row, Column), True)
                        Next
                    Next
                Else
                    Yield (V, False)
                End If
            Next
        End Function

        ''' <summary>The numbers among the arguments: in ranges only numeric cells, given values converted.</summary>
        Private Function Numbers(Args As List(Of Node), Sheet As SheetView, ByRef Failure As CalcError) As List(Of Double)
            Dim Result As New List(Of Double)
            For Each Item In Values(Args, Sheet)
                Dim V = Item.Value
                If Not Item.FromRange Then V = ToNumber(V)
                If TypeOf V Is CalcError Then Failure = V : Return Result
                If TypeOf V Is Double Then Result.Add(CDbl(V))
            Next
            Return Result
        End Function

        Private Function CallFunction(Name As String, Args As List(Of Node), Sheet As SheetView) As Object
            Dim Failure As CalcError = Nothing
            Select Case Name
                Case "SUM", "MAX", "MIN", "COUNT", "AVERAGE"
                    Dim L = Numbers(Args, Sheet, Failure)
                    If Name = "COUNT" Then Return CDbl(L.Count)
                    If Failure IsNot Nothing Then Return Failure
                    If L.Count = 0 Then Return If(Name = "AVERAGE", CType(CalcError.DivideByZero, Object), 0.0)
                    Select Case Name
                        Case "SUM" : Return L.Sum()
                        Case "MAX" : Return L.Max()
                        Case "MIN" : Return L.Min()
                        Case Else : Return L.Average()
                    End Select
                Case "AND", "OR"
                    Dim Result As Boolean = (Name = "AND")
                    For Each Item In Values(Args, Sheet)
                        If Item.Value Is Nothing OrElse (Item.FromRange AndAlso TypeOf Item.Value Is String) Then Continue For
                        Dim B = ToBoolean(Item.Value)
                        If TypeOf B Is CalcError Then Return B
                        If Name = "AND" Then Result = Result And CBool(B) Else Result = Result Or CBool(B)
                    Next
                    Return Result
                Case "IF"
                    If Args.Count < 2 OrElse Args.Count > 3 Then Return CalcError.Value
                    Dim Condition = ToBoolean(Scalar(Eval(Args(0), Sheet)))
                    If TypeOf Condition Is CalcError Then Return Condition
                    If CBool(Condition) Then Return Eval(Args(1), Sheet)
                    Return If(Args.Count = 3, Eval(Args(2), Sheet), CObj(False))
            End Select
            ' The rest take single values.
            Dim A As New List(Of Object)
            For Each Arg In Args
                Dim V = Scalar(Eval(Arg, Sheet))
                If TypeOf V Is CalcError Then Return V
                A.Add(V)
            Next
            Select Case Name
                Case "NOT"
                    If A.Count <> 1 Then Return CalcError.Value
                    Dim B = ToBoolean(A(0))
                    Return If(TypeOf B Is CalcError, B, CObj(Not CBool(B)))
                Case "LEN"
                    If A.Count <> 1 Then Return CalcError.Value
                    Return CDbl(ToText(A(0)).Length)
                Case "VALUE"
                    If A.Count <> 1 Then Return CalcError.Value
                    Return ToNumber(If(A(0), ""))
                Case "TEXT"
                    If A.Count <> 2 Then Return CalcError.Value
                    Dim X = ToNumber(A(0))
                    If TypeOf X Is CalcError Then Return ToText(A(0))
                    ' The format is applied as a .NET numeric format string. The FarPoint TEXT
                    ' function follows spreadsheet format codes instead, so a date code such as
                    ' dd/mm/yyyy gives no date here: .NET copies those letters literally.
                    Return CDbl(X).ToString(ToText(A(1)), CultureInfo.CurrentCulture)
                Case "LEFT", "RIGHT", "MID"
                    If A.Count < If(Name = "MID", 3, 1) OrElse A.Count > If(Name = "MID", 3, 2) Then Return CalcError.Value
            End Select
            ' Numeric arguments from here on (after a text for LEFT, RIGHT and MID).
            Dim First = If(Name = "LEFT" OrElse Name = "RIGHT" OrElse Name = "MID", 1, 0)
            Dim N As New List(Of Double)
            For I = First To A.Count - 1
                Dim V = ToNumber(A(I))
                If TypeOf V Is CalcError Then Return V
                N.Add(CDbl(V))
            Next
            Select Case Name
                Case "LEFT", "RIGHT", "MID"
                    Dim Text = ToText(A(0))
                    Dim Start = If(Name = "MID", CInt(Math.Floor(N(0))) - 1, 0)
                    Dim Count = If(N.Count = 0, 1, CInt(Math.Floor(N(N.Count - 1))))
                    If Start < 0 OrElse Count < 0 Then Return CalcError.Value
                    If Name = "RIGHT" Then Start = Math.Max(0, Text.Length - Count)
                    If Start >= Text.Length Then Return ""
                    Return Text.Substring(Start, Math.Min(Count, Text.Length - Start))
                Case "ABS"
                    If N.Count <> 1 Then Return CalcError.Value
                    Return Math.Abs(N(0))
                Case "INT"
                    If N.Count <> 1 Then Return CalcError.Value
                    Return Math.Floor(N(0))
                Case "ROUND"
                    If N.Count <> 2 Then Return CalcError.Value
                    Return Round(N(0), CInt(Math.Truncate(N(1))))
                Case Else
                    ' Any function not handled above gives #NAME? in this stub. The FarPoint
                    ' engine evaluates a large built-in function library, including ROUNDUP,
                    ' VLOOKUP and DATE, that this stub does not implement.
                    Return CalcError.Name
            End Select
        End Function

        ''' <summary>Rounds half away from zero on the value's 15 significant digits; Digits may be negative.</summary>
        Private Function Round(X As Double, Digits As Integer) As Double
            Try
                Dim D = CDec(X)
                Dim Scale = CDec(Math.Pow(10, Math.Abs(Digits)))
                If Digits >= 0 Then Return CDbl(Math.Round(D * Scale, MidpointRounding.AwayFromZero) / Scale)
                Return CDbl(Math.Round(D / Scale, MidpointRounding.AwayFromZero) * Scale)
            Catch ex As OverflowException
                Return X
            End Try
        End Function

    End Module

End Namespace
