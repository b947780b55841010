Imports System.Math
Imports System.Drawing.Drawing2D

Partial Public Class MainForm

    Private Sub PanelDraw_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelDraw.MouseMove
        'Put current x and y coordinates on status bar when going into draw area.
        'Convert pixel coordinates to x and y values based on current x and y scales.
        Dim xValue As String = (e.X / xscaleValue - xoffset / xscaleValue).ToString

        Try
            If xValue <> "NaN" Then
                ' Pixel to graph value: x = (pixel - xoffset) / xscaleValue. Example: pixel 250,
                ' xoffset 200 and xscaleValue 50 give 1.00.
                StatusLabelX.Text = " x = " & Format(e.X / xscaleValue - xoffset / xscaleValue, "####0.00")
                ' Rows grow downward, so y = (yoffset - pixel) / yscaleValue. Example: yoffset
                ' 150, pixel 50 and yscaleValue 50 give 2.00.
                StatusLabely.Text = " y = " & Format(yoffset / yscaleValue - e.Y / yscaleValue, "####0.00")
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub NewMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewMenuItem.Click
        If Not SavedFunctions Then
            SaveFileofFunctions()
        End If
        List1.Items.Clear()
        List2.Items.Clear()
        ActionFlag = "Draw"
        PanelDraw.Invalidate()
    End Sub

    Private Sub mnuOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpen.Click
        OpenFileofFunctions()
    End Sub

    Private Sub mnuSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveAs.Click
        SaveAsFlag = True
        SaveFileofFunctions()
    End Sub

    Private Sub mnuSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSave.Click
        SaveAsFlag = False
        SaveFileofFunctions()
    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        If Not SavedFunctions Then
            ' Exit always goes through the Save As path when functions are unsaved.
            SaveAsFlag = True
            SaveFileofFunctions()
            SavedFunctions = True
        End If
        Me.Close()
    End Sub

    Private Sub mnuFunctionAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFunctionAdd.Click
        AddFunctionToolStripMenuItem.PerformClick()
    End Sub

    Private Sub mnuFunctionEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFunctionEdit.Click
        EditFunctionToolStripMenuItem.PerformClick()
    End Sub

    Private Sub mnuFunctionRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFunctionRemove.Click
        RemoveFunctionToolStripMenuItem.PerformClick()
    End Sub

    Private Sub mnuFunctionSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFunctionSettings.Click
        ' ShowDialog blocks, so setXYscales runs only after the settings dialog closes.
        SettingsForm.ShowDialog()
        setXYscales()
    End Sub

    Private Sub mnuFunctionRedraw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFunctionRedraw.Click
        ActionFlag = "Draw"
        PanelDraw.Invalidate()
    End Sub

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        AboutBox1.ShowDialog()
    End Sub

    Private Sub QuickHelpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuickHelpToolStripMenuItem.Click
        QuickHelpForm.ShowDialog()
    End Sub

    Private Sub HelpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem.Click
        Try
            ' Process.Start with a bare file name opens it with its associated program, relative
            ' to the current directory. Any failure, a missing file or no viewer, shows the same
            ' message.
            System.Diagnostics.Process.Start("FunctionPlotter.pdf")
        Catch ex As Exception
            MessageBox.Show("FunctionPlotter.pdf not found.", "Function Plotter", MessageBoxButtons.OK)
        End Try
    End Sub

    ''' <summary>
    ''' Only a paint requested with ActionFlag = "Draw" rebuilds bmpDrawingSurface; any other paint
    ''' copies the last drawing to the panel. The flag is cleared at the end, so each request gives
    ''' one rebuild.
    ''' </summary>
    Private Sub PanelDraw_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelDraw.Paint
        'Draw graphing region. If ActionFlag = "Draw" then draw all checked functions to terminal.
        ' Else only copy the last drawing, so that a repaint the program did not ask for keeps it.

        If ActionFlag <> "Draw" Then
            e.Graphics.DrawImage(bmpDrawingSurface, 0, 0, bmpDrawingSurface.Width, bmpDrawingSurface.Height)
            Return
        End If
        Dim i As Integer
        Dim AllFunctions As String = Nothing
        Dim G As Graphics
        Dim CheckItem As Object
        Dim iChecked As Integer
        For Each CheckItem In List1.CheckedItems
            iChecked = iChecked + 1
        Next
        ' Stored so that SelectedIndexChanged redraws only when the checked count really changes.
        PreviousNumItemsChecked = iChecked
        G = Graphics.FromImage(bmpDrawingSurface)
        G.Clear(GraphBackColor)
        If DrawGridLines Then DrawGrid(G)
        If DrawXYaxis Then DrawAxis(G)
        ' Width - 1 and Height - 1 keep the right and bottom edges of the border inside the
        ' bitmap.
        Using BorderPen As New Pen(GraphAxisColor, 2)
            G.DrawRectangle(BorderPen, New Rectangle(0, 0, PanelDraw.Width - 1, PanelDraw.Height - 1))
        End Using
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ''' draw all checked functions
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        Try
            For Each CheckItem In List1.CheckedItems
                FunctionValue = CheckItem.ToString
                ' List2 runs parallel to List1: the entry at the same index holds the "|"
                ' separated properties. IndexOf finds the first equal text, so two identical
                ' function lines both use the first one's properties.
                FunctionProperties = CStr(List2.Items(List1.Items.IndexOf(CheckItem)))
                ' Items with no "=" are skipped entirely and left out of the status text.
                i = FunctionValue.IndexOf("=")
                If i > -1 Then
                    GraphID = FunctionValue.Substring(0, i).Trim.ToLower
                    ' An unknown name before "=" gives no GraphType, so DrawGraph draws nothing.
                    Select Case GraphID
                        Case "f(x)"                 '  f(x) = x^2
                            GraphType = "Cartesian"
                        Case "r(a)"                 ' r(a) = 2*cos(a)
                            GraphType = "Polar"
                        Case "x(t)"                 ' x(t) = t + sin(t) ; y(t) = t + cos(t)
                            GraphType = "Parametric"
                        Case Else
                            GraphType = String.Empty
                    End Select
                    CurrentExpression = FunctionValue.Substring(i + 1)
                    ' Lowercased so the letters match the lowercase "x", "a" and "t" given to
                    ' Xreplace. The status text below keeps the user's casing.
                    DrawGraph(G, CurrentExpression.ToLower)
                    AllFunctions &= "{" & CurrentExpression & "},  "
                End If
            Next 'CheckItem
            StatusLabel.Text = "Plotting Functions: " & AllFunctions
        Catch ex As Exception

        End Try
        G.Dispose()
        G = e.Graphics
        G.DrawImage(bmpDrawingSurface, 0, 0, bmpDrawingSurface.Width, bmpDrawingSurface.Height)
        ActionFlag = ""
    End Sub

    ''' <summary>
    ''' Draws one expression onto G in the style held in FunctionProperties. Its "|" fields are: 1
    ''' expression text, 2 colour name, 3 dash style number, 4 pen width, 5 "Line", with anything
    ''' else meaning points. A non-numeric field 3 or 4 makes CInt throw out of this sub into the
    ''' caller's Try, so the remaining checked functions are not drawn.
    ''' </summary>
    Public Sub DrawGraph(ByVal G As Graphics, ByVal CurrentExpression As String)
        Dim prevxx As Int64
        Dim prevyy As Int64
        counter = counter + 1
        Dim ColorArray(1) As Color
        ColorArray(0) = Color.Black
        ColorArray(1) = Color.White
        Dim FunctionProperties As String = FunctionPlotterGlobals.FunctionProperties
        Dim GraphLineType As String
        Dim functionexception As Boolean
        Dim myPen As Pen
        Dim answerX As String
        Dim tempStoreExpression As String
        Dim xx As Int64
        Dim yy As Int64

        ' Split into strings using the '|' as a delimiter.
        Dim Vals() As String = FunctionProperties.Split(New Char() {"|"c})
        GraphLineColorName = Vals(2)
        GraphLineStyle = CInt(Vals(3))
        GraphLineWidth = CInt(Vals(4))
        GraphLineType = Vals(5)

        GraphLineColor = getColorValue(GraphLineColorName)
        ' A line in the background colour would be invisible. Fall back to black, or to white when
        ' the background itself is black.
        If GraphLineColor = GraphBackColor Then
            GraphLineColor = ColorArray(0)
            If GraphLineColor = GraphBackColor Then
                GraphLineColor = ColorArray(1)
            End If
        End If

        myPen = New Pen(GraphLineColor, GraphLineWidth)
        ' The number maps onto DashStyle: 0 Solid, 1 Dash, 2 Dot, 3 DashDot, 4 DashDotDot.
        myPen.DashStyle = CType(GraphLineStyle, DashStyle)
        StatusLabelError.Text = Nothing

        setXYscales()
        'For same x and y scale proportions set x,y scales equal
        If SameXYscale Then setSameScale()

        'Set clipping region
        G.SetClip(New Rectangle(0, 0, PanelDraw.Width, PanelDraw.Height))
        G.SmoothingMode = Me.SmoothingMode
        'mark functionexception as true at first
        functionexception = True

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ''                 Draw the function in the indicated coordinate system.
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Graphing = True
        Select Case GraphType
            Case "Cartesian"
                Dim decimalX As Decimal
                Try
                    'start with f(x) for x = xaxisrange1 to x=xaxisrange2
                    For decimalX = XaxisPlotRange1 To XaxisPlotRange2 Step StepSizeValue
                        tempStoreExpression = CurrentExpression
                        ' For a String, = Nothing is also true for "", so an empty expression ends
                        ' the Cartesian case without drawing.
                        If tempStoreExpression = Nothing Then
                            Exit Select
                        End If
                        'replace x with current decimal value.
                        tempStoreExpression = Xreplace(tempStoreExpression, "x"c, Math.Round(decimalX, 5).ToString)
                        'Evaluate function at each decimal value
                        answerX = EvaluateExpression.EvaluateExpression3(tempStoreExpression, Graphing, RadianFlag)
                        If answerX.StartsWith("?") Or answerX = "NaN" Or (answerX.ToLower = "infinity") Or (answerX = String.Empty) Then
                            'we have an error in the expression, go to next value
                            functionexception = True
                        Else
                            'convert results to integers so we can plot them in the panelgraph panel.
                            xx = CLng(decimalX * xscaleValue + xoffset)
                            ' Screen rows grow downward, hence the minus. Example: answer 2,
                            ' yscaleValue 50 and yoffset 150 give row 50; answer -2 gives row 250.
                            yy = CLng(-Val(answerX) * yscaleValue + yoffset)
                            ' A vertical jump of more than 2000 pixels from the last accepted
                            ' point, as across an asymptote, breaks the curve. The previous point
                            ' is not moved here, so the next sample is still compared with it.
                            If Math.Abs(yy - prevyy) > 2000 Then
                                functionexception = True
                            Else
                                ' functionexception starts True, so the first valid sample at the
                                ' start, or after any invalid one, only becomes the previous
                                ' point. Drawing resumes with the sample after it.
                                If functionexception Then
                                    'reset flag
                                    functionexception = False
                                Else 'draw the line
                                    Try
                                        If Math.Sign(prevyy) + Math.Sign(yy) = 0 And Math.Abs(prevyy) + Math.Abs(yy) > Math.Abs(YaxisPlotRange1) + Math.Abs(YaxisPlotRange2) Then
                                            ' if abs(prevyy) + abs(yy) is greater than max range, then we
                                            ' have crossed 0 or infinity so don't connect the dots
                                            Using GapPen As New Pen(PanelDraw.BackColor)
                                                G.DrawLine(GapPen, prevxx, prevyy, xx, yy)
                                            End Using
                                        Else
                                            If GraphLineType = "Line" Then
                                                G.DrawLine(myPen, prevxx, prevyy, xx, yy)
                                            Else  ' plot point is selected so do not connect the dots
                                                ' In point mode each valid sample draws a circle 6
                                                ' pixels across, centred on the previous point,
                                                ' instead of a segment.
                                                G.DrawEllipse(myPen, prevxx - 3, prevyy - 3, 6, 6)
                                            End If
                                        End If
                                    Catch ex As Exception

                                    End Try
                                End If
                                prevxx = xx
                                prevyy = yy
                            End If
                        End If
                    Next 'decimalX
                Catch ex As Exception

                End Try
                ''''''''''''''''''''''''''''''''''''''''' Cartesian Graph
            Case "Polar"
                Dim radX As Decimal
                Try
                    ' The angle a runs over the x axis plot range, and each radius r becomes x = r
                    ' cos a, y = r sin a. Example: r = 2 at a = 0 plots (2, 0). Unlike the
                    ' Cartesian case, there is no 2000 pixel jump test.
                    For radX = XaxisPlotRange1 To XaxisPlotRange2 Step StepSizeValue
                        tempStoreExpression = CurrentExpression ' always start with the original expression; replace the "a" with an argument from range.
                        tempStoreExpression = Xreplace(tempStoreExpression, "a"c, Math.Round(radX, 5).ToString)
                        'Evaluate function at each decimal value
                        answerX = EvaluateExpression.EvaluateExpression3(tempStoreExpression, Graphing, RadianFlag)
                        If answerX.StartsWith("?") Or answerX = "NaN" Or (answerX.ToLower = "infinity") Or (answerX = String.Empty) Then
                            'we have an error in the expression, go to next value
                            functionexception = True
                        Else
                            'convert results to integers so we can plot them in the panelgraph panel.
                            xx = CLng(answerX * Cos(radX) * xscaleValue + xoffset)
                            yy = CLng(-answerX * Sin(radX) * yscaleValue + yoffset)

                            If functionexception Then
                                'reset flag
                                functionexception = False
                            Else 'draw the line
                                If Math.Sign(prevyy) + Math.Sign(yy) = 0 And Math.Abs(prevyy) + Math.Abs(yy) > Math.Abs(YaxisPlotRange1) + Math.Abs(YaxisPlotRange2) Then
                                    ' if abs(prevyy) + abs(yy) is greater than max range, then we
                                    ' have crossed 0 or infinity so don't connect the dots
                                Else
                                    If GraphLineType = "Line" Then
                                        G.DrawLine(myPen, prevxx, prevyy, xx, yy)
                                    Else  ' plot point is selected so do not connect the dots
                                        G.DrawEllipse(myPen, prevxx - 3, prevyy - 3, 6, 6)
                                    End If
                                End If
                            End If
                            prevxx = xx
                            prevyy = yy
                        End If
                    Next
                Catch ex As Exception
                End Try
                '-------------- x(t), Parametric Graph
            Case "Parametric"
                ' draw the x(t), y(t) function at a specific value of t1 to t2
                Dim radT As Decimal
                Dim xExpression As String
                Dim answerTx As String
                Dim yExpression As String
                Dim answerTy As String
                Dim tpos As Integer

                Try
                    Dim tx As String = Nothing
                    Dim ty As String = Nothing
                    tempStoreExpression = CurrentExpression
                    ' The expected form after "x(t)=" is "tx ; y(t) = ty". Example: "t + sin(t) ;
                    ' y(t) = t + cos(t)" gives tx "t + sin(t) " and ty " t + cos(t)". A ";" in
                    ' first position is also rejected, since tpos must be above 0.
                    tpos = CurrentExpression.IndexOf(";")
                    If tpos > 0 Then
                        tx = CurrentExpression.Substring(0, tpos) ' left of ;
                        ty = CurrentExpression.Substring(tpos + 1)  ' right of ;
                        ' With no "=" after the ";", IndexOf returns -1 and Substring(0) keeps the
                        ' whole right part as the y expression.
                        tpos = ty.IndexOf("=") ' = should be after first x(t)=
                        ty = ty.Substring(tpos + 1)  ' right of = sign
                    Else
                        Msg = "Incorrect format in Parametric equations. Use 'Edit Function' to correct."
                        MessageBox.Show(Msg, "Function Plotter", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' Exit Sub ends only this function; the Paint loop goes on with the next
                        ' checked one.
                        Exit Sub
                    End If
                    'just use tstart = XaxisPlotRange1;  tend = XaxisPlotRange2;  and step StepSizeValue;
                    For radT = XaxisPlotRange1 To XaxisPlotRange2 Step StepSizeValue
                        xExpression = Xreplace(tx, "t"c, Math.Round(radT, 5).ToString)     ' replace t with current decimal value.
                        answerTx = EvaluateExpression.EvaluateExpression3(xExpression, Graphing, RadianFlag)    ' Evaluate function at each decimal value
                        If answerTx.StartsWith("?") Or answerTx = "NaN" Or (answerTx.ToLower = "infinity") Or (answerTx = String.Empty) Then
                            'we have an error in the expression, go to next value
                            functionexception = True
                        Else
                            yExpression = Xreplace(ty, "t"c, Math.Round(radT, 5).ToString)     ' replace t with current decimal value.
                            answerTy = EvaluateExpression.EvaluateExpression3(yExpression, Graphing, RadianFlag)    ' Evaluate function at each decimal value
                            ' y(t) is evaluated only when x(t) gave a number. Either one failing
                            ' breaks the curve at this t.
                            If answerTy.StartsWith("?") Or answerTy = "NaN" Or (answerTy.ToLower = "infinity") Or (answerTy = String.Empty) Then
                                'we have an error in the expression, go to next value
                                functionexception = True
                            Else
                                'convert results to integers so we can plot them in the panelgraph panel.
                                xx = CLng(answerTx * xscaleValue + xoffset)
                                yy = CLng(-answerTy * yscaleValue + yoffset)

                                If functionexception Then
                                    'reset flag
                                    functionexception = False
                                Else 'draw the line
                                    If Math.Sign(prevyy) + Math.Sign(yy) = 0 And Math.Abs(prevyy) + Math.Abs(yy) > Math.Abs(YaxisPlotRange1) + Math.Abs(YaxisPlotRange2) Then
                                        ' if abs(prevyy) + abs(yy) is greater than max range, then we
                                        ' have crossed 0 or infinity so don't connect the dots
                                    Else
                                        If GraphLineType = "Line" Then
                                            G.DrawLine(myPen, prevxx, prevyy, xx, yy)
                                        Else  ' plot point is selected so do not connect the dots
                                            G.DrawEllipse(myPen, prevxx - 3, prevyy - 3, 6, 6)
                                        End If
                                    End If
                                End If

                                prevxx = xx
                                prevyy = yy
                            End If
                        End If
                    Next
                Catch ex As Exception
                End Try
            Case "3D"
        End Select
        myPen.Dispose()
    End Sub

    ''' <summary>
    ''' Clears the panel surface directly, not bmpDrawingSurface; the next "Draw" paint replaces it.
    ''' Axes are switched back on for that paint.
    ''' </summary>
    Public Sub ClearDrawingPanel()
        Dim G As Graphics
        'clear drawing panel
        G = PanelDraw.CreateGraphics
        G.Clear(GraphBackColor)
        G.Dispose()
        DrawXYaxis = True
    End Sub

    ''' <summary>
    ''' Redraw when clicked.
    ''' </summary>
    Private Sub List1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles List1.Click
        EditFunctionTextBox.Text = ""
        EditFunctionTextBox2.Text = ""
        EditFlag = False
        AddFlag = False
        EnableToolStripButtons()
        If Use1ClickToolStripMenuItem.Checked Then
            List1.CheckOnClick = True
        Else
            List1.CheckOnClick = False
        End If
        ActionFlag = "Draw"
        PanelDraw.Invalidate()
    End Sub

    'User selects one item to view or if plot one at a time option is selected.
    Private Sub List1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles List1.SelectedIndexChanged
        Dim iSelIndex As Integer = List1.SelectedIndex
        If iSelIndex < 0 Then Exit Sub
        Dim i As Integer
        ' Plot one at a time: clear every check, then check only the selected item.
        If PlotOneAtaTimeToolStripMenuItem.Checked Then
            For i = 0 To List1.Items.Count - 1
                List1.SetItemChecked(i, False)
            Next i
            List1.SetItemChecked(iSelIndex, True)
        End If

        Dim iChecked As Integer = 0
        Dim CheckItem As Object
        For Each CheckItem In List1.CheckedItems
            iChecked = iChecked + 1
        Next
        ' A plain selection that leaves the checks unchanged does not redraw here; List1_Click
        ' asks for its own redraw.
        If iChecked <> PreviousNumItemsChecked Then
            PreviousNumItemsChecked = iChecked
            ActionFlag = "Draw"
            PanelDraw.Invalidate()
        End If

    End Sub
End Class
