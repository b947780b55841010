' Prints the checked functions as graphs on a page, and loads the function list from a file or
' from embedded sample text. The print-page handler first calls PrintAxis to draw the border,
' optional grid, axes, ticks, labels and footer. It then draws each checked function on top in its
' own colour, dash style, width and mode. OpenFileofFunctions and OpenFunctions fill List1
' (function text) and List2 (property string) in step, so item i of List1 always owns item i of
' List2. Both print routines map plot values to page points with the same scale and offset,
' computed from XaxisPlotRange1/2, YaxisPlotRange1/2 and MarginBounds.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Partial Public Class MainForm


    ''' <summary>
    ''' Handles one printed page. For each checked function it picks a graph type from the text
    ''' before "=". It steps the variable across the x range, evaluates the expression as text,
    ''' scales each result to page coordinates and joins consecutive in-margin points. Each
    ''' function's label goes at the start of its last unbroken run, and a legend line listing every
    ''' function is printed under the margin.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim g As Graphics = e.Graphics
        ' Collects each function that has an "=" followed by ",   ". It starts as Nothing, which
        ' VB concatenation treats as an empty string.
        Dim StringToPrint As String = Nothing
        ' True when the next in-margin point starts a new run. That point is not joined to the
        ' previous one and becomes the label anchor.
        Dim FirstTime As Boolean
        ' Set after every plotted sample, so a point that follows one outside the margin is not
        ' joined to the last point inside.
        Dim OutsideMargin As Boolean
        Dim LineColor, FunctionEval As String


        Dim FuncLinePen As Pen
        Dim CurrentXvalue, PrevXvalue As Single
        Dim CurrentYvalue, PrevYvalue As Single
        Dim FunctionProperty() As String

        Dim radX As Decimal
        Dim sx, ox, osx, oox As String
        Dim decimalX, radT As Decimal

        Dim ConversionFactorX, ConversionFactorY, OffsetValueX, OffsetValueY As Single
        Dim FunctionOffsetX, FunctionOffsetY As Single
        Dim FunctionBrush As SolidBrush
        Dim FontforFunction As New Font("Arial", 10, FontStyle.Bold)

        ' Worked example: a 600-wide margin with x from -10 to 10 gives a factor of 30 and
        ' OffsetValueX = 300 + Left, so x = 0 lands mid-margin. A 800-high margin with y from -5
        ' to 5 gives 80 and OffsetValueY = 400 + Top. Y values are negated later because page y
        ' grows downward.
        ConversionFactorX = Convert.ToSingle(e.MarginBounds.Width / (XaxisPlotRange2 - XaxisPlotRange1))
        ConversionFactorY = Convert.ToSingle(e.MarginBounds.Height / (YaxisPlotRange2 - YaxisPlotRange1))
        OffsetValueX = Convert.ToSingle((-(e.MarginBounds.Width * XaxisPlotRange1) / (XaxisPlotRange2 - XaxisPlotRange1)) + e.MarginBounds.Left)
        OffsetValueY = Convert.ToSingle(((e.MarginBounds.Height * YaxisPlotRange2) / (YaxisPlotRange2 - YaxisPlotRange1)) + e.MarginBounds.Top)

        ' One brush serves both the per-function labels and the legend line, so both print in
        ' brown.
        FunctionBrush = New SolidBrush(Color.Brown)

        ' The grid and axes are drawn first so the curves print over them.
        PrintAxis(e)
        For Each ItemChecked As Object In List1.CheckedItems
            FunctionValue = ItemChecked.ToString
            ' Properties are found by the item's position in List1, which relies on List2 being
            ' filled in parallel. Because IndexOf returns the first match, two identical function
            ' texts both use the first one's properties.
            FunctionProperties = List2.Items(List1.Items.IndexOf(ItemChecked))
            ' The property string starts with "|", so field 0 is empty. Field 2 is the colour
            ' name, 3 the dash style, 4 the width and 5 the draw mode; field 1 is not read here.
            FunctionProperty = FunctionProperties.Split("|")
            LineColor = FunctionProperty(2)
            GraphLineColor = getColorValue(LineColor)
            FuncLinePen = New Pen(GraphLineColor)
            ' Style and width go through the form-level GraphLineStyle and GraphLineWidth before
            ' being applied to this function's pen.
            GraphLineStyle = FunctionProperty(3)
            GraphLineWidth = FunctionProperty(4)
            FuncLinePen.DashStyle = GraphLineStyle
            FuncLinePen.Width = GraphLineWidth
            ' Only the exact text "Line" draws connected segments; any other value draws a small
            ' circle at each point.
            FunctionEval = FunctionProperty(5)

            'Processing Line starts here ***************************************************************************
            Dim Position As Integer = FunctionValue.IndexOf("=")
            ' Entries without "=" are neither drawn nor added to the legend, but their pen is
            ' still disposed below.
            If Position > -1 Then
                ' The left side, trimmed and lower-cased, chooses the graph type. Any other name
                ' leaves GraphType empty, so nothing is drawn, yet the function still appears in
                ' the legend.
                GraphID = FunctionValue.Substring(0, Position).Trim.ToLower
                CurrentExpression = FunctionValue.Substring(Position + 1).Trim.ToLower
                Select Case GraphID
                    Case "f(x)"
                        GraphType = "Cartesian"
                    Case "r(a)"
                        GraphType = "Polar"
                    Case "x(t)"
                        GraphType = "Parametric"
                    Case Else
                        GraphType = String.Empty
                End Select
                ' Reset for every function so its first in-margin point becomes the label anchor.
                FirstTime = True
                'Cartesian ------------------------------------------------------------------------------------------------------------------
                Select Case GraphType
                    Case "Cartesian"
                        ' Because decimalX is a Decimal, steps such as 0.1 add exactly. The loop
                        ' therefore reaches XaxisPlotRange2 when the range is a whole number of
                        ' steps.
                        For decimalX = XaxisPlotRange1 To XaxisPlotRange2 Step StepSizeValue
                            sx = CurrentExpression
                            ' VB compares Nothing and an empty string as equal, so an empty
                            ' expression ends the loop at once.
                            If sx = Nothing Then Exit For
                            ' Every "x" outside a name such as exp is replaced. Rounding to 5
                            ' decimals keeps the substituted number short.
                            sx = Xreplace(sx, "x"c, Math.Round(decimalX, 5).ToString)
                            ' The evaluator answers with text. A result starting with "?", or
                            ' "NaN", or an empty result counts as no value: the sample is skipped
                            ' and FirstTime is raised, so the curve is not joined across the gap
                            ' (for example 1/x at x = 0), and the label moves to the first point
                            ' after the last such gap.
                            ox = EvaluateExpression.EvaluateExpression3(sx, Graphing, RadianFlag)
                            If ox.StartsWith("?") Or ox = "NaN" Or ox = String.Empty Then
                                FirstTime = True
                                Continue For
                            End If
                            ' With the example scale, x = 2 maps to 2 * 30 + 300 + Left = 360 +
                            ' Left.
                            CurrentXvalue = Convert.ToSingle(decimalX) * ConversionFactorX + OffsetValueX
                            ' Val reads the leading number in the result text. With the example
                            ' scale, y = 1 maps to -80 + 400 + Top = 320 + Top, above the x-axis.
                            CurrentYvalue = CSng(-Val(ox) * ConversionFactorY + OffsetValueY)
                            ' Points outside the margin are neither drawn nor stored as the
                            ' previous point. OutsideMargin keeps the next point inside from being
                            ' joined to the last one across the gap; the label anchor stays.
                            If CurrentYvalue >= e.MarginBounds.Top AndAlso CurrentYvalue <= e.MarginBounds.Top + e.MarginBounds.Height Then
                                If CurrentXvalue >= e.MarginBounds.Left AndAlso CurrentXvalue <= e.MarginBounds.Left + e.MarginBounds.Width Then
                                    If FirstTime Then
                                        FunctionOffsetX = CurrentXvalue
                                        FunctionOffsetY = CurrentYvalue
                                        FirstTime = False
                                    Else 'not first time
                                        ' A segment is drawn only when the previous sample was
                                        ' inside the margin. It is also skipped when the two page
                                        ' y values have opposite signs and their magnitudes add up
                                        ' to more than |YaxisPlotRange1| + |YaxisPlotRange2|.
                                        If Not OutsideMargin AndAlso Not (Math.Sign(PrevYvalue) + Math.Sign(CurrentYvalue) = 0 And (Math.Abs(PrevYvalue) + Math.Abs(CurrentYvalue) > (Math.Abs(YaxisPlotRange1) + Math.Abs(YaxisPlotRange2)))) Then
                                            If FunctionEval = "Line" Then
                                                g.DrawLine(FuncLinePen, PrevXvalue, PrevYvalue, CurrentXvalue, CurrentYvalue)
                                            Else
                                                ' The 6-pixel circle is centred on the previous
                                                ' point, so each point's dot is drawn when the next
                                                ' point in the same run arrives.
                                                g.DrawEllipse(FuncLinePen, PrevXvalue - 3, PrevYvalue - 3, 6, 6)
                                            End If
                                        End If
                                    End If
                                    ' Only in-margin points become the previous point for the next
                                    ' segment.
                                    PrevXvalue = CurrentXvalue
                                    PrevYvalue = CurrentYvalue
                                    OutsideMargin = False
                                Else
                                    OutsideMargin = True
                                End If
                            Else
                                OutsideMargin = True
                            End If
                        Next
                        ' Nudges the label off the axes and back inside the margin. An anchor
                        ' within 14 px right of the y-axis moves 14 right; within 10 px below the
                        ' x-axis it moves 20 up; at or below the bottom margin it moves 10 up; at
                        ' or above the top it moves 10 down.
                        If FunctionOffsetX >= OffsetValueX And FunctionOffsetX <= OffsetValueX + 14 Then FunctionOffsetX += 14
                        If FunctionOffsetY >= OffsetValueY And FunctionOffsetY <= OffsetValueY + 10 Then FunctionOffsetY -= 20
                        If FunctionOffsetY >= e.MarginBounds.Top + e.MarginBounds.Height Then FunctionOffsetY -= 10
                        If FunctionOffsetY <= e.MarginBounds.Top Then FunctionOffsetY += 10
                        g.DrawString(FunctionValue, FontforFunction, FunctionBrush, FunctionOffsetX, FunctionOffsetY)
                        'Polar------------------------------------------------------------------------------------------------------------------------
                    Case "Polar"
                        ' The x range is read in multiples of pi, so a range of -1 to 1 sweeps the
                        ' angle from -pi to pi. The angle is substituted for "a" rounded to 5
                        ' decimals.
                        For radX = XaxisPlotRange1 * Math.PI To XaxisPlotRange2 * Math.PI Step StepSizeValue
                            sx = CurrentExpression
                            sx = Xreplace(sx, "a"c, Math.Round(radX, 5).ToString)
                            ox = EvaluateExpression.EvaluateExpression3(sx, Graphing, RadianFlag)
                            If ox.StartsWith("?") Or ox = "NaN" Or ox = String.Empty Then
                                FirstTime = True
                                Continue For
                            End If
                            ' The radius r is placed at (r cos a, r sin a) before scaling. For
                            ' example, r = 2 at a = pi/2 gives x = 0 and y = 2, which maps to page
                            ' y = -160 + OffsetValueY. Unlike Val in the Cartesian branch, CDbl
                            ' throws if the result text is not a number.
                            CurrentXvalue = CSng(CDbl(ox) * Math.Cos(radX) * ConversionFactorX + OffsetValueX)
                            CurrentYvalue = CSng(-CDbl(ox) * Math.Sin(radX) * ConversionFactorY + OffsetValueY)
                            If CurrentYvalue >= e.MarginBounds.Top AndAlso CurrentYvalue <= e.MarginBounds.Top + e.MarginBounds.Height Then
                                If CurrentXvalue >= e.MarginBounds.Left AndAlso CurrentXvalue <= e.MarginBounds.Left + e.MarginBounds.Width Then
                                    If FirstTime Then
                                        FunctionOffsetX = CurrentXvalue
                                        FunctionOffsetY = CurrentYvalue
                                        FirstTime = False
                                    Else 'not first time
                                        If Not OutsideMargin AndAlso Not (Math.Sign(PrevYvalue) + Math.Sign(CurrentYvalue) = 0 And (Math.Abs(PrevYvalue) + Math.Abs(CurrentYvalue) > (Math.Abs(YaxisPlotRange1) + Math.Abs(YaxisPlotRange2)))) Then
                                            If FunctionEval = "Line" Then
                                                g.DrawLine(FuncLinePen, PrevXvalue, PrevYvalue, CurrentXvalue, CurrentYvalue)
                                            Else
                                                g.DrawEllipse(FuncLinePen, PrevXvalue - 3, PrevYvalue - 3, 6, 6)
                                            End If
                                        End If
                                    End If
                                    PrevXvalue = CurrentXvalue
                                    PrevYvalue = CurrentYvalue
                                    OutsideMargin = False
                                Else
                                    OutsideMargin = True
                                End If
                            Else
                                OutsideMargin = True
                            End If
                        Next
                        ' Same label nudging as for Cartesian graphs, applied to the polar anchor.
                        If FunctionOffsetX >= OffsetValueX And FunctionOffsetX <= OffsetValueX + 14 Then FunctionOffsetX += 14
                        If FunctionOffsetY >= OffsetValueY And FunctionOffsetY <= OffsetValueY + 10 Then FunctionOffsetY -= 20
                        If FunctionOffsetY >= e.MarginBounds.Top + e.MarginBounds.Height Then FunctionOffsetY -= 10
                        If FunctionOffsetY <= e.MarginBounds.Top Then FunctionOffsetY += 10
                        g.DrawString(FunctionValue, FontforFunction, FunctionBrush, FunctionOffsetX, FunctionOffsetY)
                        'Parametric----------------------------------------------------------------------------------------------------------
                    Case "Parametric"
                        ' CurrentExpression already excludes "x(t)=". It is split at the first ";"
                        ' and the second part keeps only what follows its "=". For example,
                        ' "cos(t); y(t)=sin(t)" gives expr1 "cos(t)" and expr2 "sin(t)". If there
                        ' is no "=", IndexOf returns -1 and Substring(0) keeps the whole second
                        ' part.
                        Dim expr1 As String = Nothing
                        Dim expr2 As String = Nothing
                        sx = CurrentExpression
                        Dim semipos As Integer = CurrentExpression.IndexOf(";")
                        ' semipos must be above zero, so a ";" as the first character also counts
                        ' as a bad format.
                        If semipos > 0 Then
                            expr1 = CurrentExpression.Substring(0, semipos)
                            expr2 = CurrentExpression.Substring(semipos + 1)
                            semipos = expr2.IndexOf("=")
                            expr2 = expr2.Substring(semipos + 1)
                        Else
                            Msg = "Incorrect format in Parametric equations. Use 'Edit Function' to correct."
                            MessageBox.Show(Msg, "Function Plotter", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            ' Exit Sub ends the whole page handler, so later checked functions and
                            ' the legend line are not drawn on this page.
                            Exit Sub
                        End If
                        ' t runs over the x-axis range. Both coordinates must evaluate for a point
                        ' to be plotted; a failure in either one breaks the run.
                        For radT = XaxisPlotRange1 To XaxisPlotRange2 Step StepSizeValue
                            osx = Xreplace(expr1, "t"c, Math.Round(radT, 5).ToString) 'X value
                            oox = EvaluateExpression.EvaluateExpression3(osx, Graphing, RadianFlag)
                            If oox.StartsWith("?") Or oox = "NaN" Or oox = String.Empty Then
                                FirstTime = True
                                Continue For
                            End If
                            sx = Xreplace(expr2, "t"c, Math.Round(radT, 5).ToString) 'Y value
                            ox = EvaluateExpression.EvaluateExpression3(sx, Graphing, RadianFlag)
                            If ox.StartsWith("?") Or ox = "NaN" Or ox = String.Empty Then
                                FirstTime = True
                                Continue For
                            End If

                            ' Both coordinates come straight from the two expressions and use the
                            ' same scale as Cartesian plots.
                            CurrentXvalue = CSng(CDbl(oox) * ConversionFactorX + OffsetValueX)
                            CurrentYvalue = CSng(-CDbl(ox) * ConversionFactorY + OffsetValueY)
                            If CurrentYvalue >= e.MarginBounds.Top AndAlso CurrentYvalue <= e.MarginBounds.Top + e.MarginBounds.Height Then
                                If CurrentXvalue >= e.MarginBounds.Left AndAlso CurrentXvalue <= e.MarginBounds.Left + e.MarginBounds.Width Then
                                    If FirstTime Then
                                        FunctionOffsetX = CurrentXvalue
                                        FunctionOffsetY = CurrentYvalue
                                        FirstTime = False
                                    Else 'not first time
                                        If Not OutsideMargin AndAlso Not (Math.Sign(PrevYvalue) + Math.Sign(CurrentYvalue) = 0 And (Math.Abs(PrevYvalue) + Math.Abs(CurrentYvalue) > (Math.Abs(YaxisPlotRange1) + Math.Abs(YaxisPlotRange2)))) Then
                                            If FunctionEval = "Line" Then
                                                g.DrawLine(FuncLinePen, PrevXvalue, PrevYvalue, CurrentXvalue, CurrentYvalue)
                                            Else
                                                g.DrawEllipse(FuncLinePen, PrevXvalue - 3, PrevYvalue - 3, 6, 6)
                                            End If
                                        End If
                                    End If
                                    PrevXvalue = CurrentXvalue
                                    PrevYvalue = CurrentYvalue
                                    OutsideMargin = False
                                Else
                                    OutsideMargin = True
                                End If
                            Else
                                OutsideMargin = True
                            End If
                        Next
                        ' Same label nudging as for the other graph types.
                        If FunctionOffsetX >= OffsetValueX And FunctionOffsetX <= OffsetValueX + 14 Then FunctionOffsetX += 14
                        If FunctionOffsetY >= OffsetValueY And FunctionOffsetY <= OffsetValueY + 10 Then FunctionOffsetY -= 20
                        If FunctionOffsetY >= e.MarginBounds.Top + e.MarginBounds.Height Then FunctionOffsetY -= 10
                        If FunctionOffsetY <= e.MarginBounds.Top Then FunctionOffsetY += 10
                        g.DrawString(FunctionValue, FontforFunction, FunctionBrush, FunctionOffsetX, FunctionOffsetY)

                End Select

                'End of processing line*********************************************************

                StringToPrint += FunctionValue + ",   "
            End If
            ' A new pen is created for each checked function, so each one is disposed before
            ' moving to the next.
            FuncLinePen.Dispose()
        Next

        ' The legend prints 10 px below the bottom margin and 10 px in from its left edge.
        g.DrawString(StringToPrint, FontforFunction, FunctionBrush, e.MarginBounds.Left + 10, e.MarginBounds.Top + e.MarginBounds.Height + 10)
        FunctionBrush.Dispose()
        FontforFunction.Dispose()
    End Sub

    ''' <summary>
    ''' Draws the page frame, an optional grid, both axes with ticks, numeric labels and a footer
    ''' line. It uses the same scale and offset formulas as the curve drawing, so grid and curves
    ''' line up.
    ''' </summary>
    Private Sub PrintAxis(ByVal e As PrintPageEventArgs)
        Dim g As Graphics = e.Graphics
        Dim spaceCount As Short = 0
        Dim GridLabelX As Integer
        Dim GridLabelY As Integer
        Dim CONTINUOUSy As Integer

        ' ********************************************Default settings for grid *******************************
        Dim YLinePen As New Pen(GraphAxisColor)
        Dim numBrush As New SolidBrush(GraphAxisColor)
        Dim Gridfont As New Font("Arial", 10, FontStyle.Regular)
        ' These step values only shift label text away from its tick, 5 px horizontally for x
        ' labels and about 7 px up for y labels.
        Dim GridStepy As Integer = 5
        Dim GridStepx As Integer = 5

        Dim sNumberToPrint As String

        Dim ConversionFactorX As Single = Convert.ToSingle(e.MarginBounds.Width / (XaxisPlotRange2 - XaxisPlotRange1))
        Dim ConversionFactorY As Single = Convert.ToSingle(e.MarginBounds.Height / (YaxisPlotRange2 - YaxisPlotRange1))

        Dim OffsetValueX, OffsetValueY As Single
        Dim PrintAppearanceTopy, PrintAppearanceLeftx, PrintAppearanceRightx, PrintAppearanceBottomy As Integer
        Dim XtickValue, XlabelValue As Single
        Dim LabelPageY As Single
        Dim YlabelValue As Decimal

        'Calculating Grid

        OffsetValueX = Convert.ToSingle((-(e.MarginBounds.Width * XaxisPlotRange1) / (XaxisPlotRange2 - XaxisPlotRange1)) + e.MarginBounds.Left)
        OffsetValueY = Convert.ToSingle(((e.MarginBounds.Height * YaxisPlotRange2) / (YaxisPlotRange2 - YaxisPlotRange1)) + e.MarginBounds.Top)
        'Draw Border
        e.Graphics.DrawRectangle(Pens.Black, e.MarginBounds)   'this draws a rectangle around the print image zone
        ' The black rectangle marks the plotting margin; this gray one outlines the whole page.
        e.Graphics.DrawRectangle(Pens.Gray, e.PageBounds)       'draws rectangle of border of the page

        'Grid LInes
        If DrawGridLines Then
            ' GridLabelY and GridLabelX are reused here as the top and bottom page y of each
            ' vertical grid line.
            GridLabelY = e.MarginBounds.Top
            GridLabelX = e.MarginBounds.Height + e.MarginBounds.Top
            ' Grid lines use the label step, so each line passes through a printed number. Lines
            ' whose page x falls outside the margin are skipped.
            For CONTINUOUSxGridlines As Single = XaxisPlotRange1 To XaxisPlotRange2 Step XLabelTickStepSize
                Dim CONTINUOUSX As Integer = CInt((CONTINUOUSxGridlines * ConversionFactorX + OffsetValueX))
                If CONTINUOUSX >= e.MarginBounds.Left And CONTINUOUSX <= e.MarginBounds.Width + e.MarginBounds.Left Then
                    g.DrawLine(Pens.DarkTurquoise, CONTINUOUSX, GridLabelY, CONTINUOUSX, GridLabelX)
                End If
            Next
            ' For horizontal grid lines the same two variables hold the left and right page x.
            GridLabelX = e.MarginBounds.Left
            GridLabelY = e.MarginBounds.Width + e.MarginBounds.Left
            ' A Decimal counter keeps the y steps exact, matching the y label loop.
            For CONTINUOUSyGridLines As Decimal = YaxisPlotRange1 To YaxisPlotRange2 Step YLabelTickStepSize
                CONTINUOUSy = CInt(OffsetValueY - CONTINUOUSyGridLines * ConversionFactorY)
                If CONTINUOUSy >= e.MarginBounds.Top And CONTINUOUSy <= e.MarginBounds.Height + e.MarginBounds.Top Then
                    g.DrawLine(Pens.DarkTurquoise, GridLabelX, CONTINUOUSy, GridLabelY, CONTINUOUSy)
                End If
            Next
        End If

        '-----------------------------------------------------------------Draw Axis

        GridLabelX = e.MarginBounds.Left                     'x start
        GridLabelY = e.MarginBounds.Width + e.MarginBounds.Left
        ' The x-axis is drawn at the page row where y = 0. It is drawn twice, one pixel apart, to
        ' print two pixels thick.
        PrintAppearanceTopy = CInt(OffsetValueY)
        PrintAppearanceBottomy = PrintAppearanceTopy
        g.DrawLine(YLinePen, GridLabelX, PrintAppearanceTopy, GridLabelY, PrintAppearanceBottomy)        'main x-axis
        'thicken line
        g.DrawLine(YLinePen, GridLabelX, PrintAppearanceTopy + 1, GridLabelY, PrintAppearanceBottomy + 1)

        'Drawing Y-axis
        PrintAppearanceLeftx = CInt(OffsetValueX)
        ' The y-axis sits at the page column where x = 0 and is also doubled for thickness.
        PrintAppearanceRightx = PrintAppearanceLeftx
        PrintAppearanceTopy = e.MarginBounds.Top
        PrintAppearanceBottomy = e.MarginBounds.Height + e.MarginBounds.Top
        g.DrawLine(YLinePen, PrintAppearanceLeftx, PrintAppearanceTopy, PrintAppearanceRightx, PrintAppearanceBottomy) 'main y-axis
        'thicken line
        g.DrawLine(YLinePen, PrintAppearanceLeftx + 1, PrintAppearanceTopy, PrintAppearanceRightx + 1, 
           PrintAppearanceBottomy)

        GridLabelY = CInt(OffsetValueY)
        spaceCount = 0

        ' spaceCount counts only ticks inside the margin, so the pattern starts at the first
        ' visible tick, not at zero. Counts 0, 10, 20 draw long ticks (±4 px), 5 and 15 medium
        ' ones (±3), and all others short ones (±2).
        For XtickValue = XaxisPlotRange1 To XaxisPlotRange2 Step XtickStepSize
            PrintAppearanceLeftx = CInt((XtickValue * ConversionFactorX + OffsetValueX))    'x position to mark on x-axis
            Const PatternsizeX As Decimal = 10
            If PrintAppearanceLeftx >= e.MarginBounds.Left And PrintAppearanceLeftx <= e.MarginBounds.Width + e.MarginBounds.Left Then
                If spaceCount Mod PatternsizeX = 0 Then      'TICK SIZE
                    g.DrawLine(YLinePen, PrintAppearanceLeftx, GridLabelY - 4, PrintAppearanceLeftx, GridLabelY + 4) 'Bigger Tick
                ElseIf spaceCount Mod (PatternsizeX / 2) = 0 Then        'halfsize 
                    g.DrawLine(YLinePen, PrintAppearanceLeftx, GridLabelY - 3, PrintAppearanceLeftx, GridLabelY + 3)     'med halfsize tick
                Else
                    g.DrawLine(YLinePen, PrintAppearanceLeftx, GridLabelY - 2, PrintAppearanceLeftx, GridLabelY + 2)        'small tick
                End If
                spaceCount += 1

            End If
        Next
        ' GridLabelY now holds the y-axis page x, so the y ticks straddle that axis.
        GridLabelY = CInt(OffsetValueX)
        spaceCount = 0
        ' The y ticks follow the same count-based 10/5 size pattern as the x ticks.
        For CONTINUOUSyGridLines As Decimal = YaxisPlotRange1 To YaxisPlotRange2 Step YtickStepSize
            CONTINUOUSy = CInt(OffsetValueY - CONTINUOUSyGridLines * ConversionFactorY)
            If CONTINUOUSy >= e.MarginBounds.Top And CONTINUOUSy <= e.MarginBounds.Height + e.MarginBounds.Top Then
                Const Patternsizey As Decimal = 10
                If spaceCount Mod Patternsizey = 0 Then       'TICK SIZE
                    g.DrawLine(YLinePen, GridLabelY - 4, CONTINUOUSy, GridLabelY + 4, CONTINUOUSy)      'Bigger Tick
                ElseIf spaceCount Mod (Patternsizey / 2) = 0 Then            'halfsize
                    g.DrawLine(YLinePen, GridLabelY - 3, CONTINUOUSy, GridLabelY + 3, CONTINUOUSy)    'med halfsize
                Else
                    g.DrawLine(YLinePen, GridLabelY - 2, CONTINUOUSy, GridLabelY + 2, CONTINUOUSy)    'small tick
                End If
                spaceCount += 1
            End If
        Next

        GridLabelY = CInt(OffsetValueY)                         'y position to mark on x-axis
        ' X labels go 3 px below the x-axis and 5 px left of their position. Any value within
        ' 0.00001 of zero is not labelled, so the origin carries no number.
        For XlabelValue = XaxisPlotRange1 To XaxisPlotRange2 Step XLabelTickStepSize
            PrintAppearanceLeftx = CInt((XlabelValue * ConversionFactorX + OffsetValueX))    'x position to mark on x-axis
            If PrintAppearanceLeftx >= e.MarginBounds.Left And PrintAppearanceLeftx <= e.MarginBounds.Width + 
                e.MarginBounds.Left Then
                sNumberToPrint = XlabelValue.ToString                                            'pos number to string
                If Math.Abs(XlabelValue) > 0.00001 Then
                    g.DrawString(sNumberToPrint, Gridfont, numBrush, PrintAppearanceLeftx - GridStepx, 
                        GridLabelY + 3)
                End If
            End If
        Next

        PrintAppearanceLeftx = CInt(OffsetValueX)      'X label variable moved to get new Xaxix
        ' A Decimal counter makes labels such as 0.5 print exactly. Each label sits 3 px right of
        ' the y-axis, just above its grid row, and zero is skipped as on the x-axis.
        For YlabelValue = YaxisPlotRange1 To YaxisPlotRange2 Step YLabelTickStepSize  'per unit on result
            ' The page y is rounded to a whole pixel before the margin test.
            LabelPageY = CInt(OffsetValueY - YlabelValue * ConversionFactorY)
            If LabelPageY >= e.MarginBounds.Top And LabelPageY <= e.MarginBounds.Height + 
                e.MarginBounds.Top Then        'if within print margin then print
                sNumberToPrint = YlabelValue.ToString                               'sets text to print
                If Math.Abs(YlabelValue) > 0.00001 Then
                    g.DrawString(sNumberToPrint, Gridfont, numBrush, PrintAppearanceLeftx + 3, 
                        CInt(LabelPageY - GridStepy - 2))        'whats printed
                End If
            End If
        Next

        'write date
        Dim stringtoprint1 As String
        Dim TimestampFont As Font
        stringtoprint1 = "Plotted on " + Now.ToString + " by Function Plotter ©Jane Sample"

        TimestampFont = New Font("Calibri", 8, FontStyle.Regular)
        ' The footer starts 200 px left of the page's horizontal centre and 20 px above the page
        ' bottom, using the axis colour.
        g.DrawString(stringtoprint1, TimestampFont, numBrush, CSng((e.PageBounds.Width / 2) - 200), 
        e.PageBounds.Height - 20)
        TimestampFont.Dispose()
        YLinePen.Dispose()
        numBrush.Dispose()
        Gridfont.Dispose()
    End Sub

    ''' <summary>
    ''' Lets the user pick a *.graph file and reloads both lists from it. On cancel, the lists and
    ''' filename stay as they were. After loading, the draw panel is invalidated so it repaints with
    ''' the new functions, and the set is marked as saved because it matches the file on disk.
    ''' </summary>
    Public Sub OpenFileofFunctions()
        Dim dialog As OpenFileDialog = New OpenFileDialog
        dialog.FileName = ""
        dialog.Filter = "Function Files (*.graph)|*.graph"

        If dialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Both lists must be empty before loading, because OpenFunctions counts items from
            ' index 0 when it sets each check state.
            List1.Items.Clear()                             'deletes all items
            List2.Items.Clear()
            FunctionsFileName = dialog.FileName             'assign filename
            OpenFunctions(FunctionsFileName)                'subrotine getting from the file
            ActionFlag = "Draw"
            PanelDraw.Invalidate()
            SavedFunctions = True
        End If
        dialog.Dispose()                                'gets rid of dialog box
    End Sub


    ''' <summary>
    ''' Builds List1 and List2 from lines of text, taken from the file or from the embedded sample
    ''' functions when the name is empty or the file does not exist. Each non-empty line becomes one
    ''' function with its property string. For example, "*f(x)=x^2|p|c|s|w|Line" gives the checked
    ''' function "f(x)=x^2" with properties "|p|c|s|w|Line".
    ''' </summary>
    Public Sub OpenFunctions(ByVal filename As String)
        Dim LineRead As List(Of String) = New List(Of String)                   'list of lines from file
        Dim LineCount As Integer
        Dim LineString As String
        Dim FunctionValueTxt As String
        Dim position As Integer
        Dim functionProperty As String
        Dim SampleText As String
        Dim SampleFunctions() As String
        Dim i As Integer
        Dim Fileread() As String
        Dim stringtoread As String
        Dim j As Integer

        ' Either an empty name or a missing file leads to the sample set, and the window title
        ' says which source is in use.
        If filename.Length = 0 Or Not System.IO.File.Exists(filename) Then  'if no function file then read sample function into the list
            Me.Text = "Function Plotter - Using Sample Functions"
            SampleText = My.Resources.SampleFunctions
            SampleFunctions = Split(SampleText, vbCrLf)

            For i = 0 To SampleFunctions.Count - 1
                LineRead.Add(SampleFunctions(i))
            Next
        Else                                                                'Function file-------------------------------
            Me.Text = "Function Plotter - Using " + filename
            stringtoread = System.IO.File.ReadAllText(filename)
            ' Lines are split on CR+LF only.
            Fileread = Split(stringtoread, vbCrLf) 'splits into string array
            For j = 0 To Fileread.Count - 1
                LineRead.Add(Fileread(j))                                       'adds stuff in stringarray to list
            Next
        End If
        ' LineCount is the index of the item just added to List1. It starts at -1 so the first
        ' item is 0, and it advances only for non-empty lines, exactly when an item is added.
        LineCount = -1
        For LineIndex As Integer = 0 To LineRead.Count - 1
            LineString = LineRead.Item(LineIndex)
            If LineString.Length > 0 Then
                position = LineString.IndexOf("|")                                 'function value
                If position > -1 Then
                    FunctionValueTxt = LineString.Substring(0, position)            'FunctionValueTxt holds function
                    ' Substring(position) keeps the leading "|". Splitting later therefore yields
                    ' an empty field 0 followed by fields 1 to 5.
                    functionProperty = LineString.Substring(position)               'holds function properties
                    ' Unless incount reports five "|" characters, the whole property string is
                    ' replaced by DefaultFunctionProperties, so a line with missing or extra
                    ' fields still gets a full set.
                    If incount(functionProperty, "|") <> 5 Then
                        functionProperty = DefaultFunctionProperties
                    End If
                Else
                    FunctionValueTxt = LineString
                    functionProperty = DefaultFunctionProperties
                End If
                LineCount = LineCount + 1
                ' A leading "*" marks the function as checked, so it is drawn. The asterisk is
                ' removed before the text is stored.
                If FunctionValueTxt.StartsWith("*") Then                            'if checked then delete asterisk
                    FunctionValueTxt = FunctionValueTxt.Substring(1)                'removes *
                    List1.Items.Add(FunctionValueTxt)                               'adds to list of checked items
                    List1.SetItemChecked(LineCount, True)                           'so graph is displayed
                    List2.Items.Add(functionProperty)
                Else
                    List1.Items.Add(FunctionValueTxt)                               'list = line
                    List1.SetItemChecked(LineCount, False)
                    List2.Items.Add(functionProperty)
                End If

            End If
        Next
    End Sub


End Class
