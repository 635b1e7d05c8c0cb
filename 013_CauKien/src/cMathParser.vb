''' <summary>
''' Evaluates arithmetic formulas written as text, in two passes. Scan runs a table-driven finite
''' state machine over the characters and queues cSymbol tokens, gathering identifier names into a
''' comma-separated list for the caller. A recursive-descent chain, one method pair per precedence
''' level, then consumes that same queue and computes values as it goes instead of building a tree.
''' The constructor must run init first, because both passes rely on what it builds: the transition
''' table, the column string, the sorted operator list and the sorted function names. Evaluate ties
''' the passes together.
''' </summary>
Public Class cMathParser
    Private m_tokens As Collection
    ''' <summary>
    ''' Transition table for Scan, filled by init. The row is the current state minus one and the
    ''' column is the character class minus one.
    ''' </summary>
    Private iState(,) As Integer
    ''' <summary>
    ''' A character's position in this string, plus 3, selects its Scan column: tab gives 3, space 4
    ''' and dot 5. Anything further along, including parentheses and operator tokens, is folded into
    ''' column 7.
    ''' </summary>
    Private sColstring As String
    Private Const ALPHA As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ"
    Private Const DIGITS As String = "0123456789"
    Private sFuncs As String() = {"sin", "cos", "tg", "sqrt"} 'This array of strings holds the functions names .You NEED to sort these before usage
    ''' <summary>
    ''' Holds cSymbol entries sorted by cSymbol's own comparer. Is_Operator binary-searches it by
    ''' token and precedence level together.
    ''' </summary>
    Private Aloperators As ArrayList
    Private oStack As New Stack
    Private TSo As String()



#Region "Private functions"

    'This is the Finite State machine!
    Private Sub init()
        ' States are 1 for start, 2 inside a letter run and 4 inside a digit or dot run. States 3,
        ' 5, 6 and 7 emit an identifier, number, punctuation or operator, and Scan resets them to
        ' 1, so their rows are never read. Columns are 1 letter, 2 digit, 3 tab, 4 space, 5 dot, 6
        ' any other character and 7 parenthesis or operator.
        Dim iState1(6, 6) As Integer

        iState1(0, 0) = 2 : iState1(0, 1) = 4
        iState1(0, 2) = 1 : iState1(0, 3) = 1
        iState1(0, 4) = 4 : iState1(0, 5) = 6
        iState1(0, 6) = 7

        ' From state 2 any non-letter, digits included, ends the identifier, so "x2" scans as
        ' identifier x followed by number 2.
        iState1(1, 0) = 2 : iState1(1, 1) = 3
        iState1(1, 2) = 3 : iState1(1, 3) = 3
        iState1(1, 4) = 3 : iState1(1, 5) = 3
        iState1(1, 6) = 3

        iState1(2, 0) = 1 : iState1(2, 1) = 1
        iState1(2, 2) = 1 : iState1(2, 3) = 1
        iState1(2, 4) = 1 : iState1(2, 5) = 1
        iState1(2, 6) = 1

        ' From state 4 a letter moves to state 2 without resetting the token start, so "2x"
        ' becomes the single identifier "2x". Digits and dots keep the number going.
        iState1(3, 0) = 2 : iState1(3, 1) = 4
        iState1(3, 2) = 5 : iState1(3, 3) = 5
        iState1(3, 4) = 4 : iState1(3, 5) = 5
        iState1(3, 6) = 5

        iState1(4, 0) = 1 : iState1(4, 1) = 1
        iState1(4, 2) = 1 : iState1(4, 3) = 1
        iState1(4, 4) = 1 : iState1(4, 5) = 1
        iState1(4, 6) = 1

        iState1(5, 0) = 1 : iState1(5, 1) = 1
        iState1(5, 2) = 1 : iState1(5, 3) = 1
        iState1(5, 4) = 1 : iState1(5, 5) = 1
        iState1(5, 6) = 1

        iState1(6, 0) = 1 : iState1(6, 1) = 1
        iState1(6, 2) = 1 : iState1(6, 3) = 1
        iState1(6, 4) = 1 : iState1(6, 5) = 1
        iState1(6, 6) = 1

        ' Must run before the loop below, which appends every operator token to sColstring.
        init_operators()

        iState = iState1

        ' The order of these first five characters is fixed by the +3 offset in Scan; inserting
        ' anything before them shifts every column.
        sColstring = (ControlChars.Tab & " .()")
        For Each symOp As cSymbol In Aloperators
            With symOp
                sColstring += symOp.Token
            End With
        Next

        ' Is_Function uses Array.BinarySearch, which needs this ascending order.
        Array.Sort(sFuncs)
        m_tokens = New Collection
    End Sub
    ''' <summary>
    ''' The same token can appear at several precedence levels, which is how the parser tells binary
    ''' plus and minus from unary ones.
    ''' </summary>
    Private Sub init_operators()
        Aloperators = New ArrayList
        Dim objSym As New cSymbol
        objSym.Token = "-" : objSym.Cls = cSymbol.TOKENCLASS.OPERATOR
        objSym.PrecedenceLevel = cSymbol.LEVEL.LEVEL1
        Aloperators.Add(objSym)

        objSym = New cSymbol
        objSym.Token = "+" : objSym.Cls = cSymbol.TOKENCLASS.OPERATOR
        objSym.PrecedenceLevel = cSymbol.LEVEL.LEVEL1
        Aloperators.Add(objSym)

        objSym = New cSymbol
        objSym.Token = "*" : objSym.Cls = cSymbol.TOKENCLASS.OPERATOR
        objSym.PrecedenceLevel = cSymbol.LEVEL.LEVEL2
        Aloperators.Add(objSym)

        objSym = New cSymbol
        objSym.Token = "/" : objSym.Cls = cSymbol.TOKENCLASS.OPERATOR
        objSym.PrecedenceLevel = cSymbol.LEVEL.LEVEL2
        Aloperators.Add(objSym)

        'Them vao dau :
        objSym = New cSymbol
        objSym.Token = ":" : objSym.Cls = cSymbol.TOKENCLASS.OPERATOR
        objSym.PrecedenceLevel = cSymbol.LEVEL.LEVEL2
        Aloperators.Add(objSym)

        objSym = New cSymbol
        objSym.Token = "^" : objSym.Cls = cSymbol.TOKENCLASS.OPERATOR
        objSym.PrecedenceLevel = cSymbol.LEVEL.LEVEL3
        Aloperators.Add(objSym)

        ' These second - and + entries at LEVEL4 are the unary signs. Level4_Prime picks them up,
        ' and Cal_op negates or passes its operand through.
        objSym = New cSymbol
        objSym.Token = "-" : objSym.Cls = cSymbol.TOKENCLASS.OPERATOR
        objSym.PrecedenceLevel = cSymbol.LEVEL.LEVEL4
        Aloperators.Add(objSym)

        objSym = New cSymbol
        objSym.Token = "+" : objSym.Cls = cSymbol.TOKENCLASS.OPERATOR
        objSym.PrecedenceLevel = cSymbol.LEVEL.LEVEL4
        Aloperators.Add(objSym)

        objSym = New cSymbol
        objSym.Token = "(" : objSym.Cls = cSymbol.TOKENCLASS.OPERATOR
        objSym.PrecedenceLevel = cSymbol.LEVEL.LEVEL5
        Aloperators.Add(objSym)

        objSym = New cSymbol
        objSym.Token = ")" : objSym.Cls = cSymbol.TOKENCLASS.OPERATOR
        objSym.PrecedenceLevel = cSymbol.LEVEL.LEVEL0
        Aloperators.Add(objSym)

        ' The last created symbol acts as the IComparer here. Is_Operator must search with a
        ' comparer that orders the same way, or BinarySearch results are undefined.
        Aloperators.Sort(objSym)
    End Sub

    ''' <summary>
    ''' Pairs the comma-separated names and values by position and substitutes each value by plain
    ''' string replacement. Values is indexed for every name, so it needs at least as many entries
    ''' as Parameters, or an IndexOutOfRangeException follows. Each value is converted to Integer.
    ''' Example: Parameters "a,b" with Values "3," gives a to 3 and b to 0 when StyleReplace is
    ''' True, and leaves b untouched when it is False.
    ''' </summary>
    Private Function AddParameterToExpression(ByVal Expression As String, ByVal Parameters As String, ByVal Values As String, Optional ByVal StyleReplace As Boolean = True) As String
        'StyleReplace: True for replace by 0 when not found in Values array
        '              False for igrone parameter if not found in values array (keep old value)

        If Parameters = String.Empty Then Return Expression
        Dim output As String = Expression
        Dim Par As String() = Parameters.Split(CType(",", Char))
        Dim Val As String() = Values.Split(CType(",", Char))
        Dim ValInteger As Integer = 0
        If StyleReplace Then
            For intI As Integer = 0 To Par.Length - 1
                If Val(intI) = String.Empty Then
                    ValInteger = 0
                Else
                    ValInteger = CType(Val(intI), Integer)
                End If
                ' Replacements run in list order on the already-updated text. Replace matches
                ' substrings, so a name that sits inside another name is replaced there too.
                output = output.Replace(Par(intI), CStr(ValInteger))
            Next
        Else
            For intI As Integer = 0 To Par.Length - 1
                If Val(intI) <> String.Empty Then
                    ValInteger = CType(Val(intI), Integer)
                    output = output.Replace(Par(intI), CStr(ValInteger))
                End If
            Next
        End If


        Return output
    End Function
    ''' <summary>
    ''' Evaluates a complete token queue, starting at the lowest precedence level. Any exception
    ''' from the parser goes on to Evaluate.
    ''' </summary>
    Private Function TinhGiaTri(ByVal QueueCongThuc As Queue) As Double
        Try
            Return Level1(QueueCongThuc)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Private Function Is_Function(ByVal token As String) As Boolean
        Try
            ' Only an exact match gives a non-negative index; a negative result means the token is
            ' not a function name.
            Dim KQtimKiem As Integer = Array.BinarySearch(sFuncs, token.ToLower)
            Return KQtimKiem > -1
        Catch
        End Try

        Return False
    End Function
    ''' <summary>
    ''' Looks up Token at exactly the given Level and returns the stored cSymbol through [operator],
    ''' so Cal_op sees the entry for that level. Any exception during the search counts as not
    ''' found.
    ''' </summary>
    Private Function Is_Operator(ByVal Token As String, Optional ByVal Level As cSymbol.LEVEL = cSymbol.LEVEL.LEVEL_NONE, Optional ByRef [operator] As cSymbol = Nothing) As Boolean
        Try
            Dim objSymbol As New cSymbol
            objSymbol.Token = Token
            objSymbol.PrecedenceLevel = Level

            'Level here is an exact match
            Dim KQtimKiem As Integer = Aloperators.BinarySearch(objSymbol, objSymbol)

            'If the symbol is found we return true
            If KQtimKiem > -1 Then
                [operator] = CType(Aloperators(KQtimKiem), cSymbol)
                Return True
            Else
                Return False
            End If
        Catch
            Return False
        End Try
    End Function

    'Scan a math expression and produce a queue of symbols
    Public Function Scan(ByVal CongThuc As String, ByRef QueueCongThuc As Queue, ByRef ThamSo As String) As Boolean
        Dim aux As Char
        Dim int_i As Integer
        Dim iCol As Integer = 0
        Dim objSymbol As cSymbol
        Dim iLast As Integer = 0
        Dim iRow As Integer
        iRow = 1
        ' The queue is always replaced with a new one, while ThamSo is only appended to. Evaluate
        ' clears ThamSo first; any other caller must do so too.
        QueueCongThuc = New Queue
        ' The trailing space forces a final transition out of states 2 and 4, so a formula that
        ' ends in a name or number still emits that token.
        CongThuc += " "
        While iCol <= (CongThuc.Length - 1)
            aux = CongThuc(iCol)
            ' A character not in sColstring gives -1+3 = 2, which is then refined to letter 1,
            ' digit 2 or other 6. Tab, space and dot give 3, 4 and 5, and anything past dot gives
            ' 6 or more and becomes 7.
            int_i = sColstring.IndexOf(aux) + 3
            Select Case int_i
                Case 2
                    If ALPHA.IndexOf(Char.ToUpper(aux)) >= 0 Then
                        int_i = 1
                    ElseIf DIGITS.IndexOf(Char.ToUpper(aux)) >= 0 Then
                        int_i = 2
                    Else
                        int_i = 6
                    End If
                Case Is > 5
                    int_i = 7
            End Select
            ' The array is zero-based, hence the minus one on both indexes.
            iRow = iState(iRow - 1, int_i - 1)
            Select Case iRow
                ' An identifier or keyword has ended at the current character, which is excluded
                ' from the token.
                Case 3
                    objSymbol = New cSymbol
                    objSymbol.Token = CongThuc.Substring(iLast, iCol - iLast)
                    If (Is_Function(objSymbol.Token.ToLower())) Then
                        objSymbol.Cls = cSymbol.TOKENCLASS.KEYWORD
                    Else
                        objSymbol.Cls = cSymbol.TOKENCLASS.IDENTIFIER
                        ' Every identifier occurrence is appended, so "x+x" yields ThamSo "x,x".
                        ' Function names are not collected.
                        If ThamSo = String.Empty Then
                            ThamSo = CongThuc.Substring(iLast, iCol - iLast)
                        Else
                            ThamSo = ThamSo & "," + CongThuc.Substring(iLast, iCol - iLast)
                        End If
                    End If
                    'Add symbol to the queue
                    QueueCongThuc.Enqueue(objSymbol)
                    ' Stepping back makes the loop reread the delimiter from state 1, so "x+"
                    ' emits x and then +.
                    iRow = 1 : iCol -= 1
                Case 5
                    objSymbol = New cSymbol
                    objSymbol.Token = CongThuc.Substring(iLast, iCol - iLast)
                    objSymbol.Cls = cSymbol.TOKENCLASS.NUMBER
                    QueueCongThuc.Enqueue(objSymbol)
                    iRow = 1 : iCol -= 1
                Case 6
                    objSymbol = New cSymbol
                    ' Punctuation and operators are one character long. iLast equals iCol here, so
                    ' a length of 1 takes only the current character, such as a comma between
                    ' function arguments.
                    objSymbol.Token = CongThuc.Substring(iLast, iCol - iLast + 1)
                    objSymbol.Cls = cSymbol.TOKENCLASS.PUNCTUATION
                    QueueCongThuc.Enqueue(objSymbol)
                    iRow = 1
                Case 7
                    objSymbol = New cSymbol
                    objSymbol.Token = CongThuc.Substring(iLast, iCol - iLast + 1)
                    objSymbol.Cls = cSymbol.TOKENCLASS.OPERATOR
                    QueueCongThuc.Enqueue(objSymbol)
                    iRow = 1
            End Select
            iCol += 1
            ' Whenever the machine returns to state 1, the next token starts at the next
            ' character, so whitespace never enters a token.
            If iRow = 1 Then iLast = iCol
        End While
        Return True
    End Function

    'Tinh gia tri
    Private Function Cal_op(ByVal Op As cSymbol, ByVal Operand1 As Double, Optional ByVal Operand2 As Double = 0) As Double
        ' Binary operators get the left operand as Operand1. Unary + and - at LEVEL4 use Operand1
        ' only: 8-3 gives 5, while unary - on 3 gives -3.
        Select Case Op.Token.ToLower
            Case "^"
                Return Math.Pow(Operand1, Operand2)
            Case "+"
                Select Case Op.PrecedenceLevel
                    Case cSymbol.LEVEL.LEVEL1
                        Return Operand2 + Operand1
                    Case cSymbol.LEVEL.LEVEL4
                        Return Operand1
                End Select
            Case "-"
                Select Case Op.PrecedenceLevel
                    Case cSymbol.LEVEL.LEVEL1
                        Return Operand1 - Operand2
                    Case cSymbol.LEVEL.LEVEL4
                        Return -Operand1
                End Select
            Case "*"
                Return Operand2 * Operand1
            ' ":" is a second division sign, so 6:3 and 6/3 both give 2. Division by zero follows
            ' Double rules and yields Infinity or NaN rather than throwing.
            Case "/", ":"
                Return Operand1 / Operand2
        End Select
    End Function
    ''' <summary>
    ''' Only the first argument is used, args(1) of the 1-based Collection. Angles are in radians,
    ''' and tg is computed as sin over cos.
    ''' </summary>
    Private Function Cal_Function(ByVal func As String, ByVal args As Collection) As Double
        Select Case func.ToLower
            Case "cos"
                Return Math.Cos(CDbl(args(1)))
            Case "sin"
                Return Math.Sin(CDbl(args(1)))
            Case "tg"
                Return (Math.Sin(CDbl(args(1)))) / (Math.Cos(CDbl(args(1))))
            Case "sqrt"
                Return Math.Sqrt(CDbl(args(1)))
            Case "log"
                Return Math.Log10(CDbl(args(1)))
        End Select
    End Function

    Private Function Cal_Identifier(ByVal token As String) As Double
        Select Case token.ToLower
        End Select
    End Function

    'Processing methods
    Private Function Level1(ByRef Queue As Queue) As Double
        ' Each level parses one operand at the next higher level and hands it to its Prime method,
        ' which recurses over the operators of its own level. All methods share the one queue, so
        ' every Dequeue is seen by every caller.
        Return Level1_Prime(Queue, level2(Queue))
    End Function
    Private Function Level1_Prime(ByRef Queue As Queue, ByVal Kq As Double) As Double
        Dim tmp As cSymbol = Nothing, tmpOp As cSymbol = Nothing
        If Queue.Count > 0 Then
            tmp = CType(Queue.Peek, cSymbol)
        Else
            Return Kq '|| epsilon production
        End If
        If Is_Operator(tmp.Token, cSymbol.LEVEL.LEVEL1, tmpOp) Then
            Queue.Dequeue()
            ' The running result is the left operand and one level2 term is the right, and then
            ' the recursion continues. So 8-3-2 computes (8-3)-2 = 3, left to right.
            Kq = Cal_op(tmpOp, Kq, level2(Queue))
            Kq = Level1_Prime(Queue, Kq)
        End If
        Return Kq
    End Function
    Private Function level2(ByRef Queue As Queue) As Double
        Return Level2_Prime(Queue, Level3(Queue))
    End Function
    Private Function Level2_Prime(ByRef Queue As Queue, ByVal Kq As Double) As Double
        Dim tmp As cSymbol = Nothing, tmpOp As cSymbol = Nothing
        If Queue.Count > 0 Then
            tmp = CType(Queue.Peek, cSymbol)
        Else
            Return Kq '| | epsilon production
        End If
        ' *, / and : all sit at LEVEL2, so 12/3*2 = 8.
        If Is_Operator(tmp.Token, cSymbol.LEVEL.LEVEL2, tmpOp) Then
            Queue.Dequeue()
            Kq = Cal_op(tmpOp, Kq, Level3(Queue))
            Kq = Level2_Prime(Queue, Kq)
        End If
        Return Kq
    End Function
    Private Function Level3(ByRef Queue As Queue) As Double
        Return Level3_Prime(Queue, Level4(Queue))
    End Function
    Private Function Level3_Prime(ByRef Queue As Queue, ByVal Kq As Double) As Double
        Dim tmp As cSymbol = Nothing, tmpOp As cSymbol = Nothing
        If Queue.Count > 0 Then
            tmp = CType(Queue.Peek, cSymbol)
        Else
            Return Kq '| | epsilon production
        End If
        ' ^ is also folded left to right: 2^3^2 gives (2^3)^2 = 64.
        If Is_Operator(tmp.Token, cSymbol.LEVEL.LEVEL3, tmpOp) Then
            Queue.Dequeue()
            Kq = Cal_op(tmpOp, Kq, Level4(Queue))
            Kq = Level3_Prime(Queue, Kq)
        End If
        Return Kq
    End Function
    Private Function Level4(ByRef Queue As Queue) As Double
        Return Level4_Prime(Queue)
    End Function
    Private Function Level4_Prime(ByRef Queue As Queue) As Double
        Dim tmp As cSymbol = Nothing, tmpOp As cSymbol = Nothing
        If Queue.Count > 0 Then
            tmp = CType(Queue.Peek, cSymbol)
        Else
            ' Running out of tokens where an operand is required, as in "2+", raises this error.
            Throw New Exception("Biểu thức không hợp lệ")
        End If

        ' Only one sign is consumed, and its operand comes from Level5, so a second sign reaches
        ' Level6 as an operator and is rejected. Level3 calls this for both sides of ^, so -2^2
        ' computes (-2)^2 = 4.
        If Is_Operator(tmp.Token, cSymbol.LEVEL.LEVEL4, tmpOp) Then
            Queue.Dequeue()
            Return Cal_op(tmpOp, Level5(Queue))
        End If
        Return Level5(Queue)
    End Function
    ''' <summary>
    ''' Queue is a reference type, so even passed ByVal, each Dequeue here removes tokens from the
    ''' caller's queue.
    ''' </summary>
    Private Function Level5(ByVal Queue As Queue) As Double
        Return Level5_prime(Queue, Level6(Queue))
    End Function
    Private Function Level5_prime(ByVal Queue As Queue, ByVal result As Double) As Double
        Dim tmp As cSymbol = Nothing, tmpOp As cSymbol = Nothing
        If Queue.Count > 0 Then
            tmp = CType(Queue.Peek, cSymbol)
        Else
            Return result '|| epsilon production
        End If
        If Is_Operator(tmp.Token, cSymbol.LEVEL.LEVEL5, tmpOp) Then
            Queue.Dequeue()
            Return Cal_op(tmpOp, result)
        End If
        Return result
    End Function
    Private Function Level6(ByRef Queue As Queue) As Double
        Dim tmp As cSymbol
        If Queue.Count > 0 Then
            tmp = CType(Queue.Peek, cSymbol)
        Else
            Throw New Exception("Biểu thức không hợp lệ")
        End If
        ' Sub expression start
        If tmp.Token = "(" Then
            ' A parenthesised subexpression restarts at Level1 and must be followed by ")". If the
            ' queue is already empty at that point, Queue.Dequeue throws InvalidOperationException
            ' instead.
            Dim aux As cSymbol
            Queue.Dequeue()
            Dim result As Double = Level1(Queue)
            aux = CType(Queue.Dequeue(), cSymbol)
            ' Sub expression end
            If aux.Token <> ")" Then
                Throw New Exception("Biểu thức không hợp lệ")
            End If
            Return result
        End If

        Select Case tmp.Cls
            Case cSymbol.TOKENCLASS.IDENTIFIER
                Queue.Dequeue()
                Return Cal_Identifier(tmp.Token)
            ' A function name must be followed by a parenthesised argument list, which Arguments
            ' parses.
            Case cSymbol.TOKENCLASS.KEYWORD
                Queue.Dequeue()
                'Cal_Function is your method to evaluate the funxtion
                Return Cal_Function(tmp.Token, Arguments(Queue))
            Case cSymbol.TOKENCLASS.NUMBER
                Queue.Dequeue()
                ' CDbl parses the text with the current culture's number format.
                oStack.Push(CDbl(tmp.Token))
                Return CDbl(tmp.Token)
            Case cSymbol.TOKENCLASS.OPERATOR
                Throw New Exception("Biểu thức không hợp lệ")

            Case Else

                Throw New Exception("Biểu thức không hợp lệ")

        End Select
    End Function
    ''' <summary>
    ''' Parses "(" expr {"," expr} ")" after a function name. Each argument is fully evaluated at
    ''' Level1 and added to the 1-based Collection in order.
    ''' </summary>
    Private Function Arguments(ByVal Queue As Queue) As Collection
        Arguments = New Collection
        Dim tmp As cSymbol
        If Queue.Count > 0 Then
            tmp = CType(Queue.Peek, cSymbol)
        Else
            Throw New Exception("Biểu thức không hợp lệ")
        End If
        If tmp.Token = "(" Then
            Queue.Dequeue()
            Arguments.Add(Level1(Queue))
            tmp = CType(Queue.Dequeue(), cSymbol)
            While (tmp.Token <> ")")
                ' Scan delivers commas as PUNCTUATION tokens; any other token between arguments is
                ' an error.
                If tmp.Token = "," Then
                    Arguments.Add(Level1(Queue))
                Else
                    Throw New Exception("Biểu thức không hợp lệ")
                End If
                tmp = CType(Queue.Dequeue(), cSymbol)
            End While
        Else
            Throw New Exception("Biểu thức không hợp lệ")
        End If
    End Function

#End Region

#Region "Public Functions"

    Public Sub New()
        init()
    End Sub
    ''' <summary>
    ''' The text before the first "|" is returned in ViTriLoi, and the text after it is evaluated.
    ''' Identifier names found by Scan come back in ThamSo.
    ''' </summary>
    Public Function Evaluate(ByVal Expression As String, ByRef ThamSo As String, ByRef ViTriLoi As String) As Double

        Dim QueueCongThuc As Queue = Nothing
        'Reset Dieu kien
        ThamSo = String.Empty
        Dim Index As Integer = 0
        ' An empty input returns 0 with ViTriLoi "0,0" and skips scanning.
        If Expression = String.Empty Then
            ViTriLoi = "0,0"
            Return 0
        End If
        'Lay vi tri loi
        Index = Expression.IndexOf("|")
        ' Without a "|", IndexOf gives -1 and Substring(0, -1) throws ArgumentOutOfRangeException
        ' before the Try block.
        ViTriLoi = Expression.Substring(0, Index)
        Expression = Expression.Substring(Index + 1)
        Try
            ' A purely numeric formula skips scanning, so ThamSo stays empty: "p|2.5" returns 2.5
            ' with ViTriLoi "p".
            If IsNumeric(Expression) Then
                Return CDbl(Expression)
            End If
            ' Scan must run first, because evaluation reads only the queue it fills.
            Scan(Expression, QueueCongThuc, ThamSo)
            Dim a As Double = TinhGiaTri(QueueCongThuc)
            Return a
        Catch ex As Exception
            Evaluate = 0
            Throw ex
        End Try
    End Function

#End Region

End Class
