Module FunctionPlotterGlobals
#Region "Global Variables"
    Public bmpDrawingSurface As Bitmap     ' 'bmp' will be actually the buffer image.
    Public G As Graphics                   ' 'G' will be the graphics 'G' object of the surface you want to paint on

    'Public Controls
    Public Graphing As Boolean = True
    Public RadianFlag As Boolean = True
    Public DrawXYaxis As Boolean = True
    Public SavedFunctions As Boolean = True
    Public DrawGridLines As Boolean = True
    Public SameXYscale As Boolean = False
    Public DisplayDivisionByZeroError As Boolean = False
    Public counter As Integer = 0

    Public PreviousNumItemsChecked As Integer = 0

    'Registration
    Public MaxCount As Integer = 10
    Public MsgBoxTitle As String = "Function Plotter"
    Public quitProgram As Boolean = False
    Public RegistrationSuccessfull As Boolean = False
    Public Evaluation As Boolean = False

    Public Msg As String = Nothing
    Public SelectedFunction As String = String.Empty

    'Save Globals
    Public GraphLineColor As Color = Color.Black
    Public GraphLineStyle As Integer = 0
    Public GraphLineWidth As Integer = 1
    ''' <summary>
    ''' Opaque: alpha 255, red 255, green 255, blue 192.
    ''' </summary>
    Public GraphBackColor As Color = Color.FromArgb(255, 255, 255, 192)
    Public GraphAxisColor As Color = Color.Black
    Public StepSizeValue As Decimal = 0.05D
    Public XtickStepSize As Decimal = 1
    Public YtickStepSize As Decimal = 1
    Public XLabelTickStepSize As Decimal = 1
    Public YLabelTickStepSize As Decimal = 1
    Public PlotMargin As Integer = 0
    Public XaxisPlotRange1 As Decimal = -5
    Public XaxisPlotRange2 As Decimal = +5
    Public YaxisPlotRange1 As Decimal = -5
    Public YaxisPlotRange2 As Decimal = +5

    'Functions, labels and Properties
    Public IniFileName As String
    Public FunctionsFileName As String
    Public CurrentExpression As String
    Public NewCurrentExpression As String
    Public ItemToEditIndex As Integer
    Public ItemtoEdit As String

    Public GraphType As String
    'This will determine whether a cartesian function or a parametric function or polar function is used
    Public GraphID As String 'This is the Function Name
    Public GraphLineColorName As String
    Public ActionFlag As String
    Public EditFlag As Boolean
    Public AddFlag As Boolean
    Public DefaultFunctionProperties As String = "| |Black|0|1|Line"
    Public FunctionProperties As String = Nothing

    'plotter info
    Public xoffset As Decimal
    Public yoffset As Decimal
    Public xscaleValue As Decimal
    Public yscaleValue As Decimal


#End Region

#Region "Global Subs and Functions"

    'Subs and functions begin here

    Sub RemoveAddedControls()
        Dim x As Integer = 0
        ' x advances only when nothing is removed, because removing a control shifts the later
        ' ones down into index x.
        Do
            Dim cntrl As Control = MainForm.Controls(x)
            If cntrl.Name.ToString.StartsWith("FunctionLabel") Then
                MainForm.Controls.Remove(cntrl) 'remove the added control from the list of controls
                cntrl.Dispose() 'disposes the memory occupied by this individual control
            Else
                x += 1
            End If
        Loop While x < MainForm.Controls.Count
    End Sub
    Function getColorValue(ByVal cname As String) As Color
        ' get an array of the KnownColor values.
        Dim colors() As String = [Enum].GetNames(GetType(KnownColor))
        ' determine if the color name is in the list
        For Each cln As String In colors
            Dim ccname As Color = Color.FromName(cln)
            ' System colours never match, so names such as those of window or control colours fall
            ' back to Black.
            If ccname.IsSystemColor = False Then
                If ccname.Name = cname Then
                    Return ccname
                End If
            End If
        Next
        ' The color name is not a valid color
        Return Color.Black
    End Function
    Function ReplacePowerTerms(ByVal Exp As String) As String
        'replace x^4 like  with like eg x*x*x*x
        Dim Terms As Boolean = True
        Dim X As Char
        Dim N As Integer = -1
        Do
            N = Exp.IndexOf("x^", N + 1)
            If N > -1 Then
                Dim p As String = ""
                ' Only digits directly after a lowercase "x^" are collected.
                For M As Integer = N + 2 To Exp.Length - 1
                    X = Exp(M)
                    If IsNumeric(X) = False Then Exit For
                    p = p & X
                Next
                Dim ts As String = Nothing
                Dim otm As String = "x" & "^" & p
                ' The exponent becomes a count of x factors. For example, "x^3+1" becomes
                ' "x*x*x+1". Only this occurrence is replaced, so "x^12" keeps its digits when "x^1"
                ' is, and x^0, x^-1 or x^(2) stay as they are for the evaluator.
                Dim ptm As Decimal = CDec(Val(p))
                For tn As Decimal = 1 To ptm
                    If tn < ptm Then
                        ts = ts & "x*"
                    Else
                        ts = ts & "x"
                    End If
                Next
                If ptm > 0 Then Exp = Exp.Substring(0, N) & ts & Exp.Substring(N + otm.Length)
            Else
                Terms = False
            End If
        Loop Until Terms = False
        Return Exp
    End Function
    ''' <summary>
    ''' Line colour, style and width, PlotMargin and DrawXYaxis are not reset here.
    ''' </summary>
    Sub Defaultvalues()
        'Default values for the chart
        GraphBackColor = Color.FromArgb(255, 255, 255, 192)
        GraphAxisColor = Color.Black
        StepSizeValue = 0.05D
        XtickStepSize = 1
        YtickStepSize = 1

        XLabelTickStepSize = 1
        YLabelTickStepSize = 1
        XaxisPlotRange1 = -5
        XaxisPlotRange2 = +5
        YaxisPlotRange1 = -5
        YaxisPlotRange2 = +5
        DrawGridLines = True
        SameXYscale = False
        DisplayDivisionByZeroError = False
        MainForm.Use1ClickToolStripMenuItem.Checked = True
    End Sub


    ''' <summary>
    ''' The parameter G hides the module-level G, so all drawing goes to the Graphics passed in by
    ''' the caller.
    ''' </summary>
    Sub DrawAxis(ByVal G As Graphics)
        'This procedure draws the chart axis, tick marks and labels
        Dim sDisplay As String
        Dim FS As Integer = 5
        Dim PM As Integer = 5

        Dim XN As Short = 0
        Dim Ax As Decimal, Ay As Decimal
        Dim Bx As Decimal, By As Decimal
        Dim P As Pen = New Pen(GraphAxisColor, 2)
        Dim B As SolidBrush = New SolidBrush(GraphAxisColor)
        Dim F As Font = New Font("Arial", 10, FontStyle.Regular)
        ' Any exception silently stops the remaining axis, tick and label drawing.
        Try

            If DrawXYaxis = True Then
                'Draw X and Y axis
                'X axis determine the declaration below end points
                Ax = PlotMargin
                Bx = MainForm.PanelDraw.Width - PlotMargin
                Ay = yoffset
                By = Ay
                G.DrawLine(P, Ax, Ay, Bx, By)
                ' These two short lines form the arrowhead just past the right end of the x-axis.
                G.DrawLine(P, Bx - 1, By - 3, Bx + 4, By)
                G.DrawLine(P, Bx + 4, By, Bx - 1, By + 3)
                'Y-axis
                Ax = xoffset
                Bx = Ax
                Ay = PlotMargin
                By = MainForm.PanelDraw.Height - PlotMargin
                G.DrawLine(P, Ax, Ay, Bx, By)
                ' The y-axis arrowhead tip is at a fixed y of 1 to 2 pixels, the top edge of the
                ' panel, whatever PlotMargin is.
                G.DrawLine(P, Bx - 3, Ay + 1, Bx, 2)
                G.DrawLine(P, Bx, 1, Bx + 3, Ay + 1)
                'draw small segments as tick marks
                'all divisions along the x-axis
                Ay = yoffset
                XN = 0
                For X As Decimal = XaxisPlotRange1 To XaxisPlotRange2 Step XtickStepSize
                    Ax = X * xscaleValue + xoffset
                    'Draw Largest Tick Marks (Every 10th tick marks)
                    If XN Mod 10 = 0 Then
                        G.DrawLine(P, Ax, Ay - 4, Ax, Ay + 4)
                    Else
                        'Draw Medium Tick Marks (Every 5th tick marks)
                        If XN Mod 5 = 0 Then
                            G.DrawLine(P, Ax, Ay - 3, Ax, Ay + 3)
                        Else
                            'Draw Small Tick Marks
                            G.DrawLine(P, Ax, Ay - 2, Ax, Ay + 2)
                        End If
                    End If
                    XN += 1
                Next
                'draw Y-axis tick marks
                Ax = xoffset
                XN = 0
                For Y As Decimal = YaxisPlotRange1 To YaxisPlotRange2 Step YtickStepSize
                    ' Screen y grows downward, so the value is subtracted from yoffset to make
                    ' positive Y appear above the x-axis.
                    Ay = yoffset - Y * yscaleValue
                    'Draw Largest Tick Marks
                    If XN Mod 10 = 0 Then
                        G.DrawLine(P, Ax - 4, Ay, Ax + 4, Ay)
                    Else
                        'Draw Large Tick Marks
                        If XN Mod 5 = 0 Then
                            G.DrawLine(P, Ax - 3, Ay, Ax + 3, Ay)
                        Else
                            'Draw Small Tick Marks
                            G.DrawLine(P, Ax - 2, Ay, Ax + 2, Ay)
                        End If
                    End If
                    XN += 1
                Next
                'this code writes labels on the chart axis
                Ay = yoffset
                For X As Decimal = XaxisPlotRange1 To XaxisPlotRange2 Step XLabelTickStepSize
                    Ax = X * xscaleValue + xoffset
                    ' For example, 2 gives "2", 0.5 gives ".5" and -1.25 gives "-1.25". Digits
                    ' beyond three decimals are rounded away.
                    sDisplay = X.ToString("####.###")
                    ' Zero gets no label, so nothing is drawn at the origin where the two axes
                    ' cross. Format "####.###" also renders 0 as empty text.
                    If Math.Abs(X) > 0.00001 Then
                        ' X labels sit 3 pixels below the axis and are shifted PM pixels left. Y
                        ' labels below sit 3 pixels right of the axis and FS + 2 pixels above
                        ' their tick.
                        G.DrawString(sDisplay, F, B, Ax - PM, Ay + 3)
                    End If
                Next
                'now writes labels on Y-axis
                Ax = xoffset
                For Y As Decimal = YaxisPlotRange1 To YaxisPlotRange2 Step YLabelTickStepSize
                    Ay = yoffset - Y * yscaleValue
                    sDisplay = Y.ToString("####.###")
                    If Math.Abs(Y) > 0.00001 Then
                        G.DrawString(sDisplay, F, B, Ax + 3, Ay - FS - 2)
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
        P.Dispose()
        B.Dispose()
        F.Dispose()
    End Sub
    Sub DrawGrid(ByVal G As Graphics)
        'Draws the grid lines of the chart
        Dim dt As Double
        Dim x As Long
        Dim y As Long
        Dim y0 As Long
        Dim y1 As Long
        Dim ydMinor As Decimal
        Dim yd As Decimal
        Try
            If DrawGridLines = True Then
                'draw fine grid lines
                y0 = 0
                y1 = MainForm.PanelDraw.Height()
                ' Fine lines are placed at a quarter of the label step, so a label step of 1 gives
                ' a line every 0.25 units. Grid spacing follows the label steps, not the tick
                ' steps.
                For dt = XaxisPlotRange1 To XaxisPlotRange2 Step XLabelTickStepSize / 4
                    x = dt * xscaleValue + xoffset
                    G.DrawLine(Pens.Gainsboro, x, y0, x, y1)
                Next
                x = 0
                ' In this horizontal pass, x and y hold the left and right pixel ends of each
                ' line, and y0 holds its height.
                y = MainForm.PanelDraw.Width()
                For ydMinor = YaxisPlotRange1 To YaxisPlotRange2 Step YLabelTickStepSize / 4
                    y0 = yoffset - ydMinor * yscaleValue
                    G.DrawLine(Pens.Gainsboro, x, y0, y, y0)
                Next
            End If
        Catch ex As Exception
        End Try
        ' The main lines come after the fine ones so gray is painted over gainsboro where they
        ' coincide. The separate Try means a failure in the fine grid does not prevent the main
        ' grid.
        Try
            If DrawGridLines = True Then
                'draw main grid lines
                y0 = 0
                y1 = MainForm.PanelDraw.Height()
                For dt = XaxisPlotRange1 To XaxisPlotRange2 Step XLabelTickStepSize
                    x = dt * xscaleValue + xoffset
                    G.DrawLine(Pens.Gray, x, y0, x, y1)
                Next
                x = 0
                y = MainForm.PanelDraw.Width()
                For yd = YaxisPlotRange1 To YaxisPlotRange2 Step YLabelTickStepSize
                    y0 = yoffset - yd * yscaleValue
                    G.DrawLine(Pens.Gray, x, y0, y, y0)
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub
    Function InsertImpliedMultiplication(ByVal Exp As String, Optional ByVal UserVariable As String = "") As String
        'this function inserts missing * signs by looking at the neighbouring characters
        'this could be done better by user defining the functions then simple alphabet differentiation, be default indication a function or variable
        'special case is run if character after varible parameters is variable number, a random assumption that the variable preceded by a
        'number is case any number is acted on some x value else like 23x*23x
        Dim ip As Integer = 0
        Dim c1 As String
        Dim ch As Char = Nothing
        Dim problem As Boolean
        'remove all blank space append 12  space at the end
        Exp = Replace(Exp, Chr(32), String.Empty) & Space(12)
        ' With a UserVariable, only the variable checks run. The bracket, "e" and function-name
        ' checks in the Else branch run only when UserVariable is empty.
        If UserVariable <> "" Then
            ' Only UserVariable is lowercased, not Exp, so the variable must already be lower case
            ' in the expression to be matched.
            UserVariable = UserVariable.ToLower
            'this code just for x variable
            c1 = UserVariable & UserVariable
            'check xx
            Do
                ' The "*" goes after the first character of the match, which breaks that match, so
                ' each loop ends. For example, "xxx" becomes "x*xx", then "x*x*x".
                ip = Exp.IndexOf(c1)
                If ip > -1 Then Exp = Exp.Substring(0, ip + 1) & "*" & Exp.Substring(ip + 1)
            Loop Until ip = -1
            'check xe
            c1 = UserVariable & "e"
            Do
                ip = Exp.IndexOf(c1)
                If ip > -1 Then Exp = Exp.Substring(0, ip + 1) & "*" & Exp.Substring(ip + 1)
            Loop Until ip = -1
            'check xpi
            c1 = UserVariable & "pi"
            Do
                ip = Exp.IndexOf(c1)
                If ip > -1 Then Exp = Exp.Substring(0, ip + 1) & "*" & Exp.Substring(ip + 1)
            Loop Until ip = -1
            'check x radian
            c1 = UserVariable & "radian"
            Do
                ip = Exp.IndexOf(c1)
                If ip > -1 Then Exp = Exp.Substring(0, ip + 1) & "*" & Exp.Substring(ip + 1)
            Loop Until ip = -1

            'check x( but not the end of a function name such as cot( or fix(
            c1 = UserVariable & "("
            ip = -1
            Do
                ip = Exp.IndexOf(c1, ip + 1)
                If ip > -1 AndAlso (ip = 0 OrElse Not Char.IsLetter(Exp(ip - 1))) Then Exp = Exp.Substring(0, ip + 1) & "*" & Exp.Substring(ip + 1)
            Loop Until ip = -1
            'check )x
            c1 = ")" & UserVariable
            Do
                ip = Exp.IndexOf(c1)
                If ip > -1 Then Exp = Exp.Substring(0, ip + 1) & "*" & Exp.Substring(ip + 1)
            Loop Until ip = -1
            'check x2
            c1 = UserVariable
            ' Each pass inserts at most one "*" and then rescans from the start, because the
            ' insertion shifts every later index. problem stays True only after a full pass with
            ' no insertion, which ends the loop.
            Do
                problem = True
                For ib As Integer = 0 To Exp.Length - 1
                    ' A single character is compared with UserVariable, so this check and the "2x"
                    ' check below fire only when the variable is one character long.
                    If Exp.Substring(ib, 1) = c1 Then
                        ch = Exp.Substring(ib + 1, 1)
                        If (ch >= "0" And ch <= "9") Or ch = "." Then
                            Exp = Exp.Substring(0, ib + 1) & "*" & Exp.Substring(ib + 1)
                            problem = False
                            Exit For
                        End If
                    End If
                Next
            Loop Until problem = True
            'check 2x
            c1 = UserVariable
            Do
                problem = True
                For ib As Integer = 0 To Exp.Length - 1
                    ch = Exp.Substring(ib, 1)
                    If ch >= "0" And ch <= "9" Then
                        If Exp.Substring(ib + 1, 1) = c1 Then
                            Exp = Exp.Substring(0, ib + 1) & "*" & Exp.Substring(ib + 1)
                            problem = False
                            Exit For
                        End If
                    End If
                Next
            Loop Until problem = True
        Else
            'check )(
            c1 = ")("
            Do
                ip = Exp.IndexOf(c1)
                If ip > -1 Then Exp = Exp.Substring(0, ip + 1) & "*" & Exp.Substring(ip + 1)
            Loop Until ip = -1
            'check )1-9
            Do
                problem = True
                For ib As Integer = 0 To Exp.Length - 1
                    If Exp.Substring(ib, 1) = ")" Then
                        ch = Exp.Substring(ib + 1, 1)
                        If (ch >= "0" And ch <= "9") Or ch = "." Then
                            Exp = Exp.Substring(0, ib + 1) & "*" & Exp.Substring(ib + 1)
                            problem = False
                            Exit For
                        End If
                    End If
                Next
            Loop Until problem = True
            'check 1-9(
            Do
                problem = True
                For ib As Integer = 0 To Exp.Length - 1
                    ch = Exp.Substring(ib, 1)
                    If ch >= "0" And ch <= "9" Then
                        If Exp.Substring(ib + 1, 1) = "(" Then
                            Exp = Exp.Substring(0, ib + 1) & "*" & Exp.Substring(ib + 1)
                            problem = False
                            Exit For
                        End If
                    End If
                Next
            Loop Until problem = True
            'check 1-9e
            c1 = "e"
            Do
                problem = True
                For ib As Integer = 0 To Exp.Length - 1
                    ch = Exp.Substring(ib, 1)
                    If ch >= "0" And ch <= "9" Then
                        If Exp.Substring(ib + 1, 1) = c1 Then
                            Exp = Exp.Substring(0, ib + 1) & "*" & Exp.Substring(ib + 1)
                            problem = False
                            Exit For
                        End If
                    End If
                Next
            Loop Until problem = True
            'check xe
            c1 = "e"
            Do
                problem = True
                For ib As Integer = 0 To Exp.Length - 1
                    ch = Exp.Substring(ib, 1)
                    If ch = "x" Then
                        If Exp.Substring(ib + 1, 1) = c1 Then
                            Exp = Exp.Substring(0, ib + 1) & "*" & Exp.Substring(ib + 1)
                            problem = False
                            Exit For
                        End If
                    End If
                Next
            Loop Until problem = True

            'check )sin,cos..etc see argument in sin must be in () then implied times must be inserted for )
            Exp = Replace(Exp, Chr(32), String.Empty) & Space(12)
            Do
                problem = True
                ' The scan stops 12 characters short of the end, so Substring(ib + 1, 8) for the
                ' longest name, "arcsinh(", stays inside the padding.
                For ib As Integer = 0 To Exp.Length - 1 - 12
                    ch = Exp.Substring(ib, 1)
                    If ch >= "0" And ch <= "9" Then
                        ' For example, "2sin(x)" becomes "2*sin(x)".
                        If Exp.Substring(ib + 1, 4) = "sin(" Or
                          Exp.Substring(ib + 1, 4) = "cos(" Or
                          Exp.Substring(ib + 1, 4) = "tan(" Or
                          Exp.Substring(ib + 1, 4) = "csc(" Or
                          Exp.Substring(ib + 1, 4) = "sec(" Or
                          Exp.Substring(ib + 1, 4) = "cot(" Or
                          Exp.Substring(ib + 1, 5) = "sinh(" Or
                          Exp.Substring(ib + 1, 5) = "cosh(" Or
                          Exp.Substring(ib + 1, 5) = "tanh(" Or
                          Exp.Substring(ib + 1, 5) = "csch(" Or
                          Exp.Substring(ib + 1, 5) = "sech(" Or
                          Exp.Substring(ib + 1, 5) = "coth(" Or
                          Exp.Substring(ib + 1, 4) = "sqr(" Or
                          Exp.Substring(ib + 1, 4) = "log(" Or
                          Exp.Substring(ib + 1, 3) = "ln(" Or
                          Exp.Substring(ib + 1, 4) = "cot(" Or
                          Exp.Substring(ib + 1, 4) = "sqr(" Or
                          Exp.Substring(ib + 1, 7) = "arcsin(" Or
                          Exp.Substring(ib + 1, 7) = "arccos(" Or
                          Exp.Substring(ib + 1, 7) = "arctan(" Or
                          Exp.Substring(ib + 1, 7) = "arccsc(" Or
                          Exp.Substring(ib + 1, 7) = "arcsec(" Or
                          Exp.Substring(ib + 1, 7) = "arccot(" Or
                          Exp.Substring(ib + 1, 8) = "arcsinh(" Or
                          Exp.Substring(ib + 1, 8) = "arccosh(" Or
                          Exp.Substring(ib + 1, 8) = "arctanh(" Or
                          Exp.Substring(ib + 1, 8) = "arccsch(" Or
                          Exp.Substring(ib + 1, 8) = "arcsech(" Or
                          Exp.Substring(ib + 1, 8) = "arccoth(" Then
                            Exp = Exp.Substring(0, ib + 1) & "*" & Exp.Substring(ib + 1)
                            problem = False
                            Exit For
                        End If
                    End If
                Next
            Loop Until problem = True
            Do
                problem = True
                For ib As Integer = 0 To Exp.Length - 1 - 12
                    ch = Exp.Substring(ib, 1)
                    If ch = ")" Then
                        If Exp.Substring(ib + 1, 4) = "sin(" Or
                          Exp.Substring(ib + 1, 4) = "cos(" Or
                          Exp.Substring(ib + 1, 4) = "tan(" Or
                          Exp.Substring(ib + 1, 4) = "csc(" Or
                          Exp.Substring(ib + 1, 4) = "sec(" Or
                          Exp.Substring(ib + 1, 4) = "cot(" Or
                          Exp.Substring(ib + 1, 5) = "sinh(" Or
                          Exp.Substring(ib + 1, 5) = "cosh(" Or
                          Exp.Substring(ib + 1, 5) = "tanh(" Or
                          Exp.Substring(ib + 1, 5) = "csch(" Or
                          Exp.Substring(ib + 1, 5) = "sech(" Or
                          Exp.Substring(ib + 1, 5) = "coth(" Or
                          Exp.Substring(ib + 1, 4) = "sqr(" Or
                          Exp.Substring(ib + 1, 4) = "log(" Or
                          Exp.Substring(ib + 1, 3) = "ln(" Or
                          Exp.Substring(ib + 1, 4) = "sqr(" Or
                          Exp.Substring(ib + 1, 7) = "arcsin(" Or
                          Exp.Substring(ib + 1, 7) = "arccos(" Or
                          Exp.Substring(ib + 1, 7) = "arctan(" Or
                          Exp.Substring(ib + 1, 7) = "arccsc(" Or
                          Exp.Substring(ib + 1, 7) = "arcsec(" Or
                          Exp.Substring(ib + 1, 7) = "arccot(" Or
                          Exp.Substring(ib + 1, 8) = "arcsinh(" Or
                          Exp.Substring(ib + 1, 8) = "arccosh(" Or
                          Exp.Substring(ib + 1, 8) = "arctanh(" Or
                          Exp.Substring(ib + 1, 8) = "arccsch(" Or
                          Exp.Substring(ib + 1, 8) = "arcsech(" Or
                          Exp.Substring(ib + 1, 8) = "arccoth(" Then
                            Exp = Exp.Substring(0, ib + 1) & "*" & Exp.Substring(ib + 1)
                            problem = False
                            Exit For
                        End If
                    End If
                Next
            Loop Until problem = True
        End If
        ' Removes the padding spaces added above.
        Exp = RTrim(Exp)
        Return Exp
    End Function

    Function Xreplace(ByVal Exp As String, ByVal R As Char, ByVal value As String) As String
        'this function replaces each char R with (value), except where R is part of a name such as tan or exp
        Dim rp As Integer = -1
        Do
            rp = Exp.IndexOf(R, rp + 1)
            ' Wrapping the value in parentheses keeps it as one term. For example, substituting -2
            ' for x in "x*x" gives "(-2)*(-2)". Each pass searches on from the last R found.
            If rp > -1 AndAlso (rp = 0 OrElse Not Char.IsLetter(Exp(rp - 1))) AndAlso (rp = Exp.Length - 1 OrElse Not Char.IsLetter(Exp(rp + 1))) Then
                Exp = Exp.Substring(0, rp) & "(" & value & ")" & Exp.Substring(rp + 1)
            End If
        Loop Until rp = -1
        Return Exp
    End Function

    'Displays any errors in a message box
    Sub AnyErrors(ByVal Er As String)
        ' Empty or whitespace-only messages are ignored, so callers can pass accumulated error
        ' text unconditionally.
        If Er.Trim.Length > 0 Then
            Beep()
            Dim sr As String = Er & vbCrLf
            MessageBox.Show(sr, "Function Plotter", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End If
    End Sub
    'Below is function to save user variables in Globals.ini file that will save all properties to their last known condition when the program in intialized
    Sub SaveIniStrings(ByVal IniFileName As String)
        Try
            'Creates & saves changes to ini file where each variable is stored seperately
            Dim iniStrings As String
            'Into a string and then stored it in ini file in one write instead of multiple writes
            iniStrings = ("file=" & FunctionsFileName & vbCrLf)
            ' Name is the known-colour name for named colours, but the hex ARGB text for colours
            ' made with FromArgb, such as the default background.
            iniStrings = iniStrings & ("BackGroundColor=" & GraphBackColor.Name & vbCrLf)
            iniStrings = iniStrings & ("Axis-LineColor=" & GraphAxisColor.Name & vbCrLf)
            iniStrings = iniStrings & ("StepSize=" & StepSizeValue.ToString(Globalization.CultureInfo.InvariantCulture) & vbCrLf)
            iniStrings = iniStrings & ("X-axisTickStepSize=" & XtickStepSize.ToString(Globalization.CultureInfo.InvariantCulture) & vbCrLf)
            iniStrings = iniStrings & ("X-axisLabelStepSize=" & XLabelTickStepSize.ToString(Globalization.CultureInfo.InvariantCulture) & vbCrLf)
            iniStrings = iniStrings & ("X-axisPlotRangeMin=" & XaxisPlotRange1.ToString(Globalization.CultureInfo.InvariantCulture) & vbCrLf)
            iniStrings = iniStrings & ("X-axisPlotRangeMax=" & XaxisPlotRange2.ToString(Globalization.CultureInfo.InvariantCulture) & vbCrLf)
            iniStrings = iniStrings & ("Y-axisTickStepSize=" & YtickStepSize.ToString(Globalization.CultureInfo.InvariantCulture) & vbCrLf)
            iniStrings = iniStrings & ("Y-axisLabelStepSize=" & YLabelTickStepSize.ToString(Globalization.CultureInfo.InvariantCulture) & vbCrLf)
            iniStrings = iniStrings & ("Y-axisPlotRangeMin=" & YaxisPlotRange1.ToString(Globalization.CultureInfo.InvariantCulture) & vbCrLf)
            iniStrings = iniStrings & ("Y-axisPlotRangeMax=" & YaxisPlotRange2.ToString(Globalization.CultureInfo.InvariantCulture) & vbCrLf)
            iniStrings = iniStrings & ("SameXYscale=" & SameXYscale.ToString & vbCrLf)
            iniStrings = iniStrings & ("DrawGrid=" & DrawGridLines.ToString & vbCrLf)
            iniStrings = iniStrings & ("DisplayDivisionByZeroError=" & DisplayDivisionByZeroError.ToString & vbCrLf)
            ' The one-click menu item is saved as mode 1, anything else as 2. The plot mode is
            ' saved as 1 for one at a time and otherwise 0.
            If MainForm.Use1ClickToolStripMenuItem.Checked = True Then
                iniStrings = iniStrings & ("FunctionSelectMode=1" & vbCrLf)
            Else
                iniStrings = iniStrings & ("FunctionSelectMode=2" & vbCrLf)
            End If
            If MainForm.PlotOneAtaTimeToolStripMenuItem.Checked Then
                iniStrings = iniStrings & ("FunctionPlotMode=1" & vbCrLf)
            Else
                iniStrings = iniStrings & ("FunctionPlotMode=0" & vbCrLf)
            End If
            ' Write all strings and save into a file
            IO.File.WriteAllText(IniFileName, iniStrings)
        Catch ex As Exception
            ' A failed write is reported and leaves the settings in memory unchanged.
            MessageBox.Show(ex.Message, "Function Plotter", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try
    End Sub
    'reads and returns each user variable to the program
    Function GetIniString(ByVal StringID As String, ByVal filename As String) As String
        'this function reads and returns the current value to the caller of the program
        Dim FV As Integer
        Dim ss As String = String.Empty
        StringID = StringID.ToLower
        If IO.File.Exists(filename) Then
            FV = FreeFile()
            FileOpen(FV, filename, OpenMode.Input)
            Do While Not EOF(FV)
                ' The line is padded with 80 spaces so Substring(0, StringID.Length) does not
                ' throw on short lines. This holds for IDs up to 80 characters.
                Dim line As String = LineInput(FV) & Space(80)
                ' This is a case-insensitive prefix test, and the first matching line wins. The
                ' returned text is everything after StringID, so a StringID without its "="
                ' returns "=value".
                If line.Substring(0, StringID.Length).ToLower = StringID Then
                    ss = line.Substring(StringID.Length).Trim
                    Exit Do
                End If
            Loop
            FileClose(FV)
        End If
        ' If the file is missing or no line matches, String.Empty is returned.
        Return ss
    End Function
    'This function counts the number of times a substring occurs in a string
    Function incount(ByVal Source As String, ByVal Search As String) As Integer
        'count the number of times substring Search occurs in Source
        Dim counter As Integer = 0
        Dim pos As Integer = -1
        Do
            ' The search resumes one character after the last match, so overlapping matches count.
            ' Searching "aaa" for "aa" gives 2.
            pos = Source.IndexOf(Search, pos + 1)
            If pos = -1 Then Return counter
            counter += 1
        Loop
    End Function
#End Region
End Module
