''' <summary>
''' Evaluates a text formula such as "2*sin(30)+1" or "'ab' contains 'b'" and returns its value as
''' text, with errors given as text starting with "?". EvaluateExpression3 first rewrites digit-E
''' exponents through ScientificNotationToDecimal3. It then loads the module-level scanner fields
''' and reads the first character and token before calling ParseExpr. NextChar keeps CurrentChar one
''' character ahead, and NextToken sets type, value and startpos for the current token. ParseExpr
''' climbs operator priorities recursively and calls GetFunction for names, which re-enters
''' ParseExpr for a parenthesised argument. All calls share one set of fields, so one evaluation has
''' to finish before another starts.
''' </summary>
Module EvaluateExpression

    ''' <summary>
    ''' Text being scanned, set by EvaluateExpression3 before the first NextChar.
    ''' </summary>
    Dim Incoming As String
    ''' <summary>
    ''' Length of Incoming; NextChar stops reading at this point.
    ''' </summary>
    Dim IncomingLen As Integer
    ''' <summary>
    ''' Index of the next character NextChar will read, so it is one past the index of CurrentChar.
    ''' </summary>
    Dim CurrentPos As Integer
    ''' <summary>
    ''' One-character look-ahead; it holds vbNullChar once the text is used up, which NextToken
    ''' treats as the end of the formula.
    ''' </summary>
    Dim CurrentChar As Char
    ''' <summary>
    ''' Value of CurrentPos when NextToken began, which is the 1-based position of the first
    ''' character it looked at; in "1+x" the "+" token gets startpos 2. Error messages report this
    ''' number.
    ''' </summary>
    Dim startpos As Integer
    ''' <summary>
    ''' Kind of the current token; ParseExpr and GetFunction decide everything from it, and each
    ''' NextToken call overwrites it.
    ''' </summary>
    Dim type As eTokenType
    ''' <summary>
    ''' Text of the current token for numbers, strings and names; NextToken clears it before every
    ''' token.
    ''' </summary>
    Dim value As String

    ''' <summary>
    ''' Token kinds set by NextToken and read by ParseExpr and GetFunction.
    ''' </summary>
    Enum eTokenType
        none = 0
        end_of_formula
        operator_plus
        operator_minus
        operator_mul
        operator_div
        operator_integerdiv
        operator_power
        open_parenthesis
        dot
        close_parenthesis
        operator_ne
        operator_gt
        operator_ge
        operator_eq
        operator_le
        operator_lt
        operator_and
        operator_or
        operator_xor
        operator_not
        operator_mod
        operator_concat
        operator_contains
        value_identifier
        value_true
        value_false
        value_number
        value_string
        open_bracket
        close_bracket
    End Enum

    ''' <summary>
    ''' Binding strength of operators: ParseExpr handles an operator only while the priority it was
    ''' called with is below that operator's, so a higher number binds tighter. Equal values, such
    ''' as concat and contains, bind alike. unaryminus is above every binary level, so a unary minus
    ''' takes only the next operand: "-2^2" gives (-2)^2 = 4.
    ''' </summary>
    Enum ePriority
        none = 0
        concat = 1
        contains = 1
        [or] = 2
        [xor] = 2
        [and] = 3
        [not] = 4
        equality = 5
        plusminus = 6
        muldiv = 7
        power = 8
        unaryminus = 10
    End Enum

    ''' <summary>
    ''' Returns the value as text, empty text for an empty formula, or text starting with "?" that
    ''' describes an error. Exceptions are caught and returned the same way. RadianFlag picks
    ''' radians (True) or degrees (False) for the trigonometric functions.
    ''' </summary>
    Function EvaluateExpression3(ByVal Exp As String, ByVal GraphingFlag As Boolean, ByVal RadianFlag As Boolean) As String

        ' Empty input returns at once, before the shared fields are touched.
        If Exp.Length = 0 Then Return String.Empty
        ' Only uppercase E triggers the rewrite of forms like 1.5E3 into 1.5*E(3); lowercase e is
        ' left for GetFunction's Math.E.
        If Exp.Contains("E") = True Then
            Exp = ScientificNotationToDecimal3(Exp)
        End If

        Try
            ' These steps have to run in this order: the fields are set, then one character and
            ' one token are read. ParseExpr starts from the token already in type.
            Incoming = Exp
            IncomingLen = Exp.Length
            CurrentPos = 0
            NextChar()
            NextToken()
            ' Priority none lets every operator be taken. The Object result is converted to text
            ' here, so a Boolean becomes True or False.
            EvaluateExpression3 = ParseExpr(Nothing, ePriority.none, RadianFlag)
            ' Tokens left after the value parsed, such as a stray ")", are reported as an error.
            If type = eTokenType.end_of_formula Then
                If EvaluateExpression3.StartsWith("?") Then Exit Function
                ' Double text in exponent form, such as "1E+20", is passed through Decimal to get
                ' plain digits, "100000000000000000000". Text such as 'HELLO' is left as it is.
                ' Beyond the Decimal range CDec throws, and the catch below returns a "?" text.
                If EvaluateExpression3.Contains("E") AndAlso IsNumeric(EvaluateExpression3) Then EvaluateExpression3 = CDec(EvaluateExpression3)
                Exit Function
            Else
                'Expression must end with end of formula marker
                If Not EvaluateExpression3.StartsWith("?") Then EvaluateExpression3 = "? Unexpected text at position " & startpos.ToString
                Exit Function
            End If

        Catch ex As Exception
            ' Exceptions from the rewrite, from reading the first token (such as an unclosed
            ' string) or from CDec end here.
            Return "? " & ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Moves the look-ahead one character on. Past the end it keeps giving vbNullChar, so repeated
    ''' calls at the end do no harm. A NUL character inside the text also reads as the end.
    ''' </summary>
    Sub NextChar()
        If CurrentPos < IncomingLen Then
            CurrentChar = Incoming.Chars(CurrentPos)
            CurrentPos += 1
        Else
            CurrentChar = vbNullChar
        End If
    End Sub

    ''' <summary>
    ''' Reads the next token into type, value and startpos, starting from CurrentChar. Each case
    ''' that recognises a token moves CurrentChar past it, so on return CurrentChar is the first
    ''' character after the token.
    ''' </summary>
    Sub NextToken()
        startpos = CurrentPos
        value = String.Empty
        type = eTokenType.none
        ' Whitespace leaves type as none, so the loop steps one character and tries again; any
        ' other case sets type and exits.
        Do
            Select Case CurrentChar
                ' This case has to come before the whitespace range below, which also starts at
                ' vbNullChar.
                Case vbNullChar
                    type = eTokenType.end_of_formula
                Case "0"c To "9"c ' equiv of  Case "0"c, "1"c, "2"c, "3"c, "4"c, "5"c, "6"c, "7"c, "8"c, "9"c
                    ParseNumber()
                ' A leading point starts a number, so ".5" reads as 0.5. A lone "." gives text
                ' that Double.Parse rejects, and ParseExpr returns that as "?" text.
                Case "."c
                    ParseNumber()
                ' Minus is always returned as an operator, and ParseExpr decides whether it is
                ' unary or binary, so numbers never carry a sign.
                Case "-"c
                    NextChar()
                    type = eTokenType.operator_minus
                Case "+"c
                    NextChar()
                    type = eTokenType.operator_plus
                Case "*"c
                    NextChar()
                    type = eTokenType.operator_mul
                Case "/"c
                    NextChar()
                    type = eTokenType.operator_div
                Case "\"c
                    NextChar()
                    type = eTokenType.operator_integerdiv
                Case "^"c
                    NextChar()
                    type = eTokenType.operator_power
                Case "("c
                    NextChar()
                    type = eTokenType.open_parenthesis
                Case ")"c
                    NextChar()
                    type = eTokenType.close_parenthesis
                ' Looks one character further to tell "<", "<=" and "<>" apart.
                Case "<"c
                    NextChar()
                    If (CurrentChar = "="c) Then
                        NextChar()
                        type = eTokenType.operator_le
                    ElseIf (CurrentChar = ">"c) Then
                        NextChar()
                        type = eTokenType.operator_ne
                    Else
                        type = eTokenType.operator_lt
                    End If
                Case ">"c
                    NextChar()
                    If (CurrentChar = "="c) Then
                        NextChar()
                        type = eTokenType.operator_ge
                    Else
                        type = eTokenType.operator_gt
                    End If
                Case "="c
                    NextChar()
                    type = eTokenType.operator_eq
                ' ParseString uses this quote as the closing mark and leaves value holding the
                ' text without the quotes.
                Case "'"c
                    ParseString(True)
                    type = eTokenType.value_string
                Case "&"c
                    NextChar()
                    type = eTokenType.operator_concat
                Case "["c
                    NextChar()
                    type = eTokenType.open_bracket
                Case "]"c
                    NextChar()
                    type = eTokenType.close_bracket
                ' Every control character and the space land here.
                Case vbNullChar To " "c
                    ' eat up whitespace
                Case Else
                    ' Names, keywords and any character not listed above go to ParseIdentifier.
                    ParseIdentifier()
            End Select
            If type <> eTokenType.none Then
                Exit Do
            Else
                NextChar()
            End If
        Loop
    End Sub

    ''' <summary>
    ''' Reads digits with at most one decimal point into value. No sign and no exponent are read:
    ''' minus is a separate token, and E forms were rewritten earlier. "1.2.3" reads as "1.2", then
    ''' ".3" becomes a second number, which ParseExpr rejects as a number without a previous
    ''' operator.
    ''' </summary>
    Sub ParseNumber()
        type = eTokenType.value_number
        While (CurrentChar >= "0"c) And (CurrentChar <= "9"c)
            value += CurrentChar
            NextChar()
        End While
        If CurrentChar = "."c Then
            value += CurrentChar
            NextChar()
            While (CurrentChar >= "0"c) And (CurrentChar <= "9"c)
                value += CurrentChar
                NextChar()
            End While
        End If
    End Sub

    ''' <summary>
    ''' Reads a run of letters, digits, underscores and characters at or above Chr(128) into value,
    ''' then classes it as a keyword, a Boolean literal or a name. A character that matches none of
    ''' these, such as "$", gives an empty name without advancing, and GetFunction then reports it
    ''' as an unknown function.
    ''' </summary>
    Sub ParseIdentifier()
        While ((CurrentChar >= "0"c) And (CurrentChar <= "9"c)) Or _
              ((CurrentChar >= "a"c) And (CurrentChar <= "z"c)) Or _
              ((CurrentChar >= "A"c) And (CurrentChar <= "Z"c)) Or _
              ((CurrentChar >= "A"c) And (CurrentChar <= "Z"c)) Or _
              (CurrentChar >= Chr(128)) Or _
              (CurrentChar = "_"c)
            value += CurrentChar
            NextChar()
        End While
        ' The match is case-sensitive, so keywords and true, false, yes and no have to be
        ' lowercase. "AND" becomes a name and fails as an unknown function.
        Select Case value
            Case "mod"
                type = eTokenType.operator_mod
            Case "contains"
                type = eTokenType.operator_contains
            Case "and"
                type = eTokenType.operator_and
            Case "or"
                type = eTokenType.operator_or
            Case "xor"
                type = eTokenType.operator_xor
            Case "not"
                type = eTokenType.operator_not
            Case "true", "yes"
                type = eTokenType.value_true
            Case "false", "no"
                type = eTokenType.value_false
            Case Else
                type = eTokenType.value_identifier
        End Select
    End Sub

    ' @title PARSESTRING - Pull a string from buffer
    ' @func Void | ParseString | Boolean InQuote
    ' @rdesc Extracts a string from Incoming
    ' @parm  Boolean | InQuote | TRUE if we are Within a quoted string

    Sub ParseString(ByVal InQuote As Boolean)
        ' When InQuote is set, the current character is the opening quote and the same character
        ' closes the string. A doubled quote adds one quote to value, so 'it''s' yields it's.
        Dim endquote As Char
        If InQuote Then
            endquote = CurrentChar
            NextChar()
        End If
        ' Reaching the end without a closing quote leaves this loop and throws, and ParseExpr or
        ' EvaluateExpression3 return the exception as "?" text.
        While CurrentChar <> vbNullChar
            If InQuote AndAlso CurrentChar = endquote Then
                NextChar()
                If CurrentChar = endquote Then
                    ' double quote is just an escaped quote mark
                    value += CurrentChar
                    NextChar()
                Else
                    GoTo EndOfString
                End If
            Else
                value += CurrentChar
                NextChar()
            End If
        End While
        If InQuote Then
            Throw New Exception("Incomplete string. Missing " & endquote & " String started")
            ' unterminated illegal string
        End If
EndOfString:
    End Sub

    ''' <summary>
    ''' Parses and evaluates one expression from the current token. It stops at the first operator
    ''' whose priority is not above the one passed in and leaves that token in type for the caller.
    ''' The first loop reads one operand with any prefix operators. The second loop folds binary
    ''' operators into it, recursing with each operator's own priority for its right side. Errors
    ''' come back as text starting with "?" rather than as exceptions.
    ''' </summary>
    Friend Function ParseExpr(ByVal Acc As Object, ByVal priority As ePriority, ByVal RadianFlag As Boolean) As Object
        Dim operand As Object = Nothing
        ' leftoperand holds the value parsed to the right of the current binary operator.
        Dim leftoperand As Object = Nothing

        Try
            ' Prefix phase: a value token or a group sets operand and leaves the loop; unary plus
            ' and not go round again.
            While True
                Select Case type
                    Case eTokenType.operator_minus
                        NextToken()
                        ' Priority unaryminus is above every binary operator, so only the next
                        ' operand is taken: "-2*3" negates 2 and then multiplies, giving -6.
                        operand = ParseExpr(0, ePriority.unaryminus, RadianFlag)
                        If TypeOf operand Is Double Then
                            operand = -CDbl(operand)
                        Else
                            Return "? You can use minus only with numbers."
                        End If
                        Exit While
                    ' Unary plus is skipped, so "++5" is 5.
                    Case eTokenType.operator_plus
                        NextToken()
                    Case eTokenType.operator_not
                        NextToken()
                        ' Priority not is below equality, so "not 1=2" negates the whole
                        ' comparison and gives True.
                        operand = ParseExpr(0, ePriority.not, RadianFlag)
                        If TypeOf operand Is Boolean Then
                            operand = Not CBool(operand)
                        Else
                            Return "? You can use NOT only with boolean values."
                        End If
                    Case eTokenType.value_identifier
                        ' GetFunction consumes the name and any parenthesised argument itself.
                        operand = GetFunction(RadianFlag)
                        Exit While
                    Case eTokenType.value_true
                        operand = True
                        NextToken()
                        Exit While
                    Case eTokenType.value_false
                        operand = False
                        NextToken()
                        Exit While
                    Case eTokenType.value_string
                        operand = value.ToString
                        NextToken()
                        Exit While
                    Case eTokenType.value_number
                        ' ParseNumber reads "." as the decimal point, so the text is parsed the
                        ' same way whatever the current culture.
                        operand = Double.Parse(value.ToString, Globalization.CultureInfo.InvariantCulture)
                        NextToken()
                        Exit While
                    ' A group is parsed with priority none, so any operator inside it is taken,
                    ' and afterwards the closing parenthesis has to be the current token.
                    Case eTokenType.open_parenthesis
                        NextToken()
                        operand = ParseExpr(0, ePriority.none, RadianFlag)
                        If type = eTokenType.close_parenthesis Then
                            NextToken()
                        Else
                            Return "? End parenthesis not found."
                        End If
                        Exit While
                    ' Any other token leaves operand as Nothing, and the operator phase below
                    ' starts on that same token.
                    Case Else
                        Exit While
                End Select
            End While

            ' Operator phase: each pass applies one binary operator to operand and its right side,
            ' so operators of the same level group to the left.
            While True
                Select Case type
                    Case eTokenType.end_of_formula
                        ' Reaching the end returns the operand from any depth; each caller then
                        ' also sees the end and returns.
                        Return operand
                    Case eTokenType.value_number
                        ' A number directly after an operand, as in "2 3", is rejected here.
                        Return "? Unexpected number without previous operator."

                        ' OPERATORS
                    Case eTokenType.operator_plus
                        ' An operator at or below the caller's level is left for the caller. For
                        ' "2-3-4", the call for the right side of the first minus stops at the
                        ' second minus and returns 3. The outer call then computes 2-3 = -1, and
                        ' next -1-4 = -5.
                        If priority >= ePriority.plusminus Then Exit While
                        NextToken()
                        leftoperand = ParseExpr(operand, ePriority.plusminus, RadianFlag)
                        If (TypeOf operand Is Double) And (TypeOf leftoperand Is Double) Then
                            operand = CDbl(operand) + CDbl(leftoperand)
                        ElseIf leftoperand.ToString.StartsWith("?") Then
                            ' An error on the right is passed on, so the result still starts with "?".
                            Return leftoperand
                        Else
                            ' If either side is not a Double, plus joins the text of both, so
                            ' "'a'+1" gives "a1".
                            operand = operand.ToString & leftoperand.ToString
                        End If
                    Case eTokenType.operator_minus
                        If priority >= ePriority.plusminus Then Exit While
                        NextToken()
                        leftoperand = ParseExpr(operand, ePriority.plusminus, RadianFlag)
                        If (TypeOf operand Is Double) And (TypeOf leftoperand Is Double) Then
                            operand = CDbl(operand) - CDbl(leftoperand)
                        Else
                            Return "? You can use minus only with numbers."
                        End If
                    Case eTokenType.operator_concat
                        ' & always joins text, whatever the operand types, so "1&2" gives "12".
                        If priority >= ePriority.concat Then Exit While
                        NextToken()
                        leftoperand = ParseExpr(operand, ePriority.concat, RadianFlag)
                        If leftoperand.ToString.StartsWith("?") Then Return leftoperand
                        operand = operand.ToString & leftoperand.ToString
                    Case eTokenType.operator_mul, _
                         eTokenType.operator_div, _
                         eTokenType.operator_integerdiv
                        If priority >= ePriority.muldiv Then Exit While
                        Dim MulDivOp As eTokenType
                        ' The operator is kept because NextToken overwrites type before the two
                        ' sides are combined.
                        MulDivOp = type
                        NextToken()
                        leftoperand = ParseExpr(operand, ePriority.muldiv, RadianFlag)
                        If (TypeOf operand Is Double) And (TypeOf leftoperand Is Double) Then
                            Select Case MulDivOp
                                Case eTokenType.operator_mul
                                    operand = CDbl(operand) * CDbl(leftoperand)
                                Case eTokenType.operator_div
                                    ' Double division by zero gives an infinite or NaN value
                                    ' rather than an exception.
                                    operand = CDbl(operand) / CDbl(leftoperand)
                                Case Else
                                    ' Integer division first rounds each side with CInt, which
                                    ' rounds halves to even: 7.6\2 becomes 8\2 = 4. A zero divisor
                                    ' throws, and the catch below turns it into "?" text.
                                    operand = CDbl(CInt(operand) \ CInt(leftoperand))
                            End Select
                        Else
                            Return "? Error in trying to multiply or divide."
                        End If
                    Case eTokenType.operator_power
                        ' Equal priorities stop here too, so powers group to the left: "2^3^2"
                        ' gives (2^3)^2 = 64.
                        If priority >= ePriority.power Then Exit While
                        NextToken()
                        leftoperand = ParseExpr(operand, ePriority.power, RadianFlag)
                        If (TypeOf operand Is Double) And (TypeOf leftoperand Is Double) Then
                            operand = CDbl(operand) ^ CDbl(leftoperand)
                        Else
                            Return "? Error in trying to raise to the power."
                        End If
                    Case eTokenType.operator_mod
                        ' mod uses the or level, which is looser than + and *. So "5 mod 3+1"
                        ' takes 3+1 as its right side and gives 5 mod 4 = 1, while "1+5 mod 3"
                        ' gives (1+5) mod 3 = 0. The result keeps the sign of the left side, as
                        ' Mod does on Doubles.
                        If priority >= ePriority.or Then Exit While
                        NextToken()
                        leftoperand = ParseExpr(operand, ePriority.or, RadianFlag)
                        If (TypeOf operand Is Double) And (TypeOf leftoperand Is Double) Then
                            operand = CDbl(operand) Mod CDbl(leftoperand)
                        Else
                            Return "? Error in Modulus operation."
                        End If
                    Case eTokenType.operator_or
                        ' or and xor share a level, so a chain of them groups from left to right.
                        If priority >= ePriority.or Then Exit While
                        NextToken()
                        leftoperand = ParseExpr(operand, ePriority.or, RadianFlag)
                        If (TypeOf operand Is Boolean) And (TypeOf leftoperand Is Boolean) Then
                            operand = CBool(operand) Or CBool(leftoperand)
                        Else
                            Return "? Error in applying the OR operator. You can use OR only with boolean values."
                        End If
                    Case eTokenType.operator_contains
                        ' contains shares the lowest level with &, so "'ab'&'c' contains 'bc'"
                        ' first joins the text to "abc" and then gives True. Both sides are
                        ' compared as text, and the match is case-sensitive.
                        If priority >= ePriority.contains Then Exit While
                        NextToken()
                        leftoperand = ParseExpr(operand, ePriority.concat, RadianFlag)
                        operand = operand.ToString.Contains(leftoperand.ToString)
                    Case eTokenType.operator_xor
                        If priority >= ePriority.xor Then Exit While
                        NextToken()
                        leftoperand = ParseExpr(operand, ePriority.or, RadianFlag)
                        If (TypeOf operand Is Boolean) And (TypeOf leftoperand Is Boolean) Then
                            operand = CBool(operand) Xor CBool(leftoperand)
                        Else
                            Return "? Error in applying the XOR operator. You can use XOR only with boolean values."
                        End If
                    Case eTokenType.operator_and
                        ' and sits above or, so in "a or b and c" the and is applied first.
                        If priority >= ePriority.and Then Exit While
                        NextToken()
                        leftoperand = ParseExpr(operand, ePriority.and, RadianFlag)
                        If (TypeOf operand Is Boolean) And (TypeOf leftoperand Is Boolean) Then
                            operand = CBool(operand) And CBool(leftoperand)
                        Else
                            Return "? You can use AND only with boolean values."
                        End If
                    Case eTokenType.operator_lt, _
                         eTokenType.operator_le, _
                         eTokenType.operator_eq, _
                         eTokenType.operator_ge, _
                         eTokenType.operator_gt, _
                         eTokenType.operator_ne
                        ' Comparisons sit below arithmetic and above and, so "1+1=2 and 2<3" gives
                        ' True.
                        If priority >= ePriority.equality Then Exit While
                        Dim BinaryOp As eTokenType
                        BinaryOp = type
                        NextToken()
                        leftoperand = ParseExpr(operand, ePriority.equality, RadianFlag)
                        ' Both sides have to be of the same runtime type, so 1=1.0 is True but
                        ' 1='1' returns "? Wrong operator.". Strings are ordered by
                        ' String.CompareTo, which follows the current culture.
                        If (TypeOf operand Is IComparable) AndAlso (operand.GetType.Equals(leftoperand.GetType)) Then
                            ' CompareTo gives a negative, zero or positive number, and each case
                            ' below tests it against zero.
                            Dim result As Integer = (DirectCast(operand, IComparable)).CompareTo(leftoperand)
                            Select Case BinaryOp
                                Case eTokenType.operator_eq
                                    operand = (result = 0)
                                Case eTokenType.operator_ge
                                    operand = (result >= 0)
                                Case eTokenType.operator_gt
                                    operand = (result > 0)
                                Case eTokenType.operator_le
                                    operand = (result <= 0)
                                Case eTokenType.operator_lt
                                    operand = (result < 0)
                                Case eTokenType.operator_ne
                                    operand = (result <> 0)
                            End Select
                        Else
                            Return "? Wrong operator."
                        End If

                    Case Else
                        ' Any other token, such as a close parenthesis or a name, ends this level
                        ' and is left for the caller.
                        Exit While
                End Select
            End While
            Return operand
        Catch ex As Exception
            ' A Nothing value reaching an operator throws with a message beginning "object
            ' reference", which is replaced by a general message with the position. Other messages
            ' keep their own text.
            If ex.Message.ToLower.StartsWith("object reference") Then
                Return "? Unexpected error in expression at position " & startpos.ToString
            Else
                Return "? " & ex.Message & " at position " & startpos.ToString
            End If
        End Try
    End Function

    ''' <summary>
    ''' Evaluates the name held in value, either as a constant or as a function of one optional
    ''' argument in parentheses. An empty "()" or no parentheses leaves the argument Nothing.
    ''' Results are Doubles, and illegal arguments and unknown names return "?" text. Exceptions
    ''' from late-bound calls on the argument are caught and returned the same way.
    ''' </summary>
    Private Function GetFunction(ByVal RadianFlag As Boolean) As Object
        Dim functionname As String
        Dim operand As Object = Nothing
        Dim result As Double = 0
        functionname = value.ToString
        ' Moves past the name so that a following "(" can be seen.
        NextToken()
        Try
            If type = eTokenType.open_parenthesis Then
                NextToken()
                If type = eTokenType.close_parenthesis Then
                    NextToken()
                Else
                    ' The argument is a full expression, so "sin(30+60)" works.
                    operand = ParseExpr(0, ePriority.none, RadianFlag)
                    If type = eTokenType.close_parenthesis Then
                        NextToken()
                    Else
                        Return "? End parenthesis not found"
                    End If
                End If
            End If

            ' Uppercase E, matched case-sensitively, is the power-of-ten function that
            ' ScientificNotationToDecimal3 produces. "1.5E3" becomes "1.5*E(3)", E(3) gives 1000,
            ' and so the result is 1500.
            If functionname = "E" Then
                If operand Is Nothing Then
                    Return "? Nothing is an illegal value for scientific notation E. "
                Else
                    Return 10 ^ operand
                End If
            End If

            ' All other names match in any case. The constants below ignore any argument, so
            ' "pi(5)" is still pi.
            Select Case functionname.ToLower
                Case "e"
                    result = Math.E
                Case "pi"
                    result = Math.PI
                Case "radian"
                    ' This is the number of degrees in one radian, about 57.2958.
                    result = CDbl(180 / Math.PI)

                Case "abs"
                    result = Math.Abs(operand)
                Case "sqr"
                    ' The argument is late-bound, so these comparisons and Math calls work on a
                    ' Double, and a string argument that is not a number throws into the catch
                    ' below.
                    If operand < 0 Then
                        Return "? " & operand.ToString & " is an illegal value for Sqr. "
                    Else
                        result = Math.Sqrt(operand)
                    End If
                Case "val"
                    ' Val reads the leading number from the text of the argument, so "val('12ab')"
                    ' gives 12.
                    result = Val(operand)
                Case "ceiling"
                    result = Math.Ceiling(operand)
                Case "floor"
                    result = Math.Floor(operand)
                Case "int"
                    ' Int rounds down and Fix rounds toward zero: int(-2.5) is -3, while fix(-2.5)
                    ' is -2.
                    result = Int(operand)
                Case "fix"
                    result = Fix(operand)
                Case "ln"
                    If operand <= 0 Then
                        Return "? " & operand.ToString & " is an illegal value for natural log. "
                    Else
                        result = Math.Log(operand)
                    End If
                Case "log"
                    If operand <= 0 Then
                        Return "? " & operand.ToString & " is an illegal value for Log base10. "
                    Else
                        result = Math.Log10(operand)
                    End If


                Case "exp"
                    result = Math.Exp(operand)

                ' With RadianFlag False the argument is taken as degrees and converted first, so
                ' sin(30) becomes sin(pi/6), about 0.5.
                Case "sin"
                    result = Math.Sin(operand)
                    If RadianFlag = True Then
                        result = Math.Sin(operand)
                    Else
                        result = Math.Sin(operand * Math.PI / 180)
                    End If

                Case "cos"
                    result = Math.Cos(operand)
                    If RadianFlag = True Then
                        result = Math.Cos(operand)
                    Else
                        result = Math.Cos(operand * Math.PI / 180)
                    End If

                Case "tan"
                    If RadianFlag = True Then
                        result = Math.Tan(operand)
                    Else
                        result = Math.Tan(operand * Math.PI / 180)
                    End If
                    ' A result is turned into an error only if its text reads "infinity", in any
                    ' case; any finite result is returned.
                    If result.ToString.ToLower = "infinity" Then
                        Return "? " & operand.ToString & " is an illegal value for Tangent "
                    End If

                Case "sec"
                    If RadianFlag = True Then
                        result = 1 / (Math.Cos(operand))
                    Else
                        result = 1 / (Math.Cos(operand * Math.PI / 180))
                    End If
                    If result.ToString.ToLower = "infinity" Then
                        Return "? " & operand.ToString & " is an illegal value for Secant "
                    End If

                ' Secant, cosecant and cotangent are reciprocals, so in radians csc(0) divides 1
                ' by 0 and gives an infinite Double.
                Case "csc"
                    If RadianFlag = True Then
                        result = 1 / (Math.Sin(operand))
                    Else
                        result = 1 / (Math.Sin(operand * Math.PI / 180))
                    End If
                    If result.ToString.ToLower = "infinity" Then
                        Return "? " & operand.ToString & " is an illegal value for Cosecant "
                    End If


                Case "cot"
                    If RadianFlag = True Then
                        result = 1 / (Math.Tan(operand))
                    Else
                        result = 1 / (Math.Tan(operand * Math.PI / 180))
                    End If
                    If result.ToString.ToLower = "infinity" Then
                        Return "? " & operand.ToString & " is an illegal value for Cotangent "
                    End If

                Case "arcsin"
                    ' The inverse functions check their domain first. In degree mode the angle is
                    ' converted back afterwards, so arcsin(0.5) gives about 30.
                    If Math.Abs(operand) > 1.0 Then
                        Return "? " & operand.ToString & " is an illegal value for ArcSin"
                    End If
                    If RadianFlag = True Then
                        result = Math.Asin(operand)
                    Else
                        result = Math.Asin(operand) * 180 / Math.PI
                    End If

                Case "arccos"
                    If Math.Abs(operand) > 1.0 Then
                        Return "? " & operand.ToString & " is an illegal value for ArcCos."
                    End If
                    If RadianFlag = True Then
                        result = (Math.Acos(operand))
                    Else
                        result = (Math.Acos(operand) * 180 / Math.PI)
                    End If

                Case "arctan"
                    If RadianFlag = True Then
                        result = (Math.Atan(operand))
                    Else
                        result = (Math.Atan(operand) * 180 / Math.PI)
                    End If

                Case "arcsec"
                    ' arcsec and arccsc use acos and asin of 1/x, so they need |x| of at least 1;
                    ' arcsec(2) is acos(0.5), which is 60 degrees.
                    If Math.Abs(operand) < 1 Then
                        Return "? " & operand.ToString & " is an illegal value for ArcSec."
                    End If
                    If RadianFlag = True Then
                        result = Math.Acos(1 / operand)
                    Else
                        result = Math.Acos(1 / operand) * 180 / Math.PI
                    End If

                Case "arccsc"
                    If Math.Abs(operand) < 1 Then
                        Return "? " & operand.ToString & " is an illegal value for ArcCsc."
                    End If
                    If RadianFlag = True Then
                        result = Math.Asin(1 / operand)
                    Else
                        result = Math.Asin(1 / operand) * 180 / Math.PI
                    End If

                Case "arccot"
                    ' arccot(x) is atan(1/x), so zero is refused.
                    If operand = 0 Then
                        Return "? " & operand.ToString & " is an illegal value for ArcCot."
                    End If
                    If RadianFlag = True Then
                        result = Math.Atan(1 / operand)
                    Else
                        result = Math.Atan(1 / operand) * 180 / Math.PI
                    End If


                ' The hyperbolic functions are built from Math.Exp and ignore RadianFlag: sinh(0)
                ' = 0 and cosh(0) = 1.
                Case "sinh"
                    result = (Math.Exp(operand) - Math.Exp(-operand)) / 2

                Case "cosh"
                    result = (Math.Exp(operand) + Math.Exp(-operand)) / 2

                Case "tanh"
                    result = (Math.Exp(operand) - Math.Exp(-operand)) / (Math.Exp(operand) + Math.Exp(-operand))

                Case "sech"
                    result = 2 / (Math.Exp(operand) + Math.Exp(-operand))

                Case "csch"
                    ' At zero the denominator is 0, so both csch(0) and coth(0) compute 2/0 and
                    ' are checked the same way as tangent.
                    result = 2 / (Math.Exp(operand) - Math.Exp(-operand))
                    If result.ToString.ToLower = "infinity" Then
                        Return "? " & operand.ToString & " is illegal value for Csch."
                    End If

                Case "coth"
                    result = (Math.Exp(operand) + Math.Exp(-operand)) / (Math.Exp(operand) - Math.Exp(-operand))
                    If result.ToString.ToLower = "infinity" Then
                        Return "? " & operand.ToString & " is illegal value for Coth."
                    End If

                Case "arcsinh"
                    ' arcsinh is ln(x+sqrt(x^2+1)), which is defined for every x.
                    result = Math.Log(operand + Math.Sqrt(operand * operand + 1))

                Case "arccosh"
                    If operand < 1.0 Then
                        Return "? " & operand.ToString & " is an illegal value for ArcCosh."
                    End If
                    Try
                        ' At x = 1 this gives ln(1) = 0.
                        result = Math.Log(operand + Math.Sqrt(operand * operand - 1))
                    Catch ex As Exception
                        Return "? " & operand.ToString & " - " & ex.Message
                    End Try

                Case "arctanh"
                    If Math.Abs(operand) >= 1.0 Then
                        Return "? " & operand.ToString & " is an illegal value for ArcTanh."
                    End If
                    Try
                        ' arctanh(0.5) = 0.5*(ln 1.5 - ln 0.5) = 0.5*ln 3, about 0.5493.
                        result = 0.5 * (Math.Log(1 + operand) - Math.Log(1 - operand))
                    Catch ex As Exception
                        Return "? " & operand.ToString & " - " & ex.Message
                    End Try

                Case "arcsech"
                    ' The domain is 0 < x <= 1; arcsech(1) gives ln(2)-ln(1)... minus nothing more
                    ' than ln(1+0)-ln(1) = 0.
                    If operand <= 0 Or operand > 1.0 Then
                        Return "? " & operand.ToString & " is an illegal value for ArcSech. "
                    End If
                    Try
                        result = Math.Log(1 + Math.Sqrt(1 - operand * operand)) - Math.Log(operand)
                    Catch ex As Exception
                        Return "? " & operand.ToString & " - " & ex.Message
                    End Try

                Case "arccsch"
                    If operand = 0.0 Then
                        Return "? " & operand.ToString & " is an illegal value for ArcCsch."
                    End If
                    Try
                        result = Math.Log(Math.Sqrt(1 + (1 / (operand ^ 2))) + (1 / operand))
                    Catch ex As Exception
                        Return "? " & operand.ToString & " - " & ex.Message
                    End Try

                Case "arccoth"
                    If Math.Abs(operand) <= 1.0 Then
                        Return "? " & operand.ToString & " is an illegal value for ArcCoth."
                    End If
                    Try
                        ' arccoth(3) = 0.5*ln(4/2), about 0.3466.
                        result = (0.5) * Math.Log((operand + 1) / (operand - 1))
                    Catch ex As Exception
                        Return "? " & operand.ToString & " - " & ex.Message
                    End Try


                Case Else
                    ' Unknown names end here, including the empty name made from an unrecognised
                    ' character.
                    Return "? Unknown function."
            End Select

        Catch ex As Exception
            Return "? " & ex.Message
        End Try
        ' The Double result is returned as an Object.
        Return result
    End Function

    ''' <summary>
    ''' Rewrites each number written with an E exponent into a call of the E function that
    ''' GetFunction handles, so "1.5E-3" becomes "1.5*E(-3)". The first pass puts "*" before any E
    ''' that follows a digit. The second pass wraps the sign and digits after an E in parentheses.
    ''' An E whose neighbours fit neither rule, such as the E in SEC, is left as it is.
    ''' </summary>
    Function ScientificNotationToDecimal3(ByVal Exp As String) As String

        Dim AllowedChars As String
        Dim EachChar As Char
        Dim AllowedNumerals As String
        Dim LeftPart As String
        Dim RightPart As String
        Dim EPosn As Integer
        Dim PowerValue As String

        AllowedNumerals = "1234567890"

        ' The padding gives every E a character before and after it, so the look-back and the scan
        ' after E always find one.
        Exp = " " & Exp & " "

        'Default position is EPosn = 0
        EPosn = 0

        'This code changes the scientific notation
        'to multiplication of powers of 10 notation
        'If the letter E is immediately preceded or succeeded by
        'a symbol that is not an alpha numeric character than
        'is should be assumed that E is not a part of any alpha numeric word
        'hence no changes need to be made
        Do
            ' The search starts from EPosn, which moves on after each E, so an inserted "*" never
            ' makes the same E be found twice.
            EPosn = Exp.IndexOf("E", EPosn)
            If EPosn > -1 Then
                ' Looks back over spaces to the first other character. Only a digit there counts,
                ' so "2 E3" still gets the "*" and becomes "2 *E3".
                Dim StartOrder As Integer = EPosn - 1
                Do
                    EachChar = Exp.Substring(StartOrder, 1)
                    'Skip Spaces
                    If EachChar = " " Then
                        StartOrder -= 1
                        Continue Do
                    End If

                    'Changing the notation is necessary in this case to avoid 
                    'misinterpretation. For example 
                    'Cos(2)*1.2345E10 should be interpreted as
                    'Cos(2)*1.2345*10^(10) and not
                    'Cos(2)*1.2345*10^10
                    If AllowedNumerals.Contains(EachChar) Then
                        'Change E to *10^ by changing the string
                        'NOTE THAT Exp VALUE HERE WILL BE UPDATED!!!
                        'Inject * before E
                        'Example 123E4== > 123*E4
                        Exp = Exp.Substring(0, EPosn) & _
                                   "*" & _
                                   Exp.Substring(EPosn)
                    End If
                    Exit Do
                Loop While StartOrder > 0
                ' After an insertion the E sits one place right of EPosn, so adding 2 moves past
                ' it; without an insertion it also moves past.
                EPosn += 2
            End If
        Loop Until EPosn <= -1

        'New code to convert a*(10^b) style of notation to
        'a*(10^(b)) style of notation extending the 
        'condition from (b>=0) to any numeric string b
        EPosn = -1
        Do
            'Reset Power Value for next loop
            PowerValue = String.Empty
            'You can alter the allowed characters that delimit a power value here
            'I have disabled all delimiters except +,-,leading zeros and spaces
            AllowedChars = " 1234567890+-"
            ' Each pass looks for the next E after the one last handled.
            EPosn = Exp.IndexOf("E", EPosn + 1)
            If EPosn > -1 Then
                ' This holds everything up to and including the E, followed by the opening
                ' parenthesis.
                LeftPart = Exp.Substring(0, EPosn + 1) & "("
                ' For " 1.5*E-3 ", the "-" and the "3" are collected, and the space after them
                ' acts as the delimiter, giving " 1.5*E(-3) ".
                For StartPosn As Integer = EPosn + 1 To Exp.Length - 1
                    EachChar = Exp.Chars(StartPosn)
                    ' Any other character ends the exponent. If nothing was collected yet, as in
                    ' E(2) typed directly or the E of SEC, this E is left and the next one is looked at.
                    If AllowedChars.Contains(EachChar) Then
                        'append the eachchar to powervalue
                        PowerValue &= EachChar.ToString
                        'disable delimiters for rest of the string to preserve
                        'all digits entered by the user Change the value of string 
                        'allowedchars in main loop. I have disabled all
                        'delimiters except +,-,leading zeros and spaces
                        If AllowedNumerals.Contains(EachChar) Then
                            ' After the first digit only digits are taken, so in "1*E3-2" the
                            ' exponent is 3 and "-2" stays a subtraction, giving "1*E(3)-2".
                            AllowedChars = "1234567890"
                        End If
                    Else
                        'If power value is empty we should not end the power 
                        'value with a ")"
                        If PowerValue = String.Empty Then Continue Do
                        'Found a delimiter append the string again here
                        RightPart = Exp.Substring(StartPosn)
                        ' The rebuilt text replaces Exp. EPosn still points at this E, so the next
                        ' search starts after it.
                        Exp = LeftPart & PowerValue & ")" & RightPart
                        Exit For
                    End If
                Next
                ' An exponent made only of spaces stops the second pass here, which leaves any
                ' later E unchanged.
                If PowerValue.Trim = String.Empty Then Exit Do
            End If
        Loop Until EPosn <= -1
        ' Trimming removes the padding added at the start.
        Return Trim(Exp)

    End Function

End Module
