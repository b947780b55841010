' Sets up the drawing scales and the colour, line-width and grid controls for the plot panel, and
' runs the licence check when the form first appears. setXYscales maps the chosen axis ranges onto
' the panel in pixels per unit. setSameScale instead makes a symmetric x range at the y scale. The
' colour combo box is filled by fillComboBoxes and painted item by item in ColorPicker_DrawItem.
' Each colour, width and clear control writes a shared field such as GraphLineColorName,
' GraphLineWidth or DrawGridLines, then either clicks PlotBtn or sets ActionFlag to "Draw" and
' invalidates PanelDraw, so the plot is redrawn from that state.
Partial Public Class MainForm

    Private Sub setSameScale()
        ' Copies the y scale across, then derives how many x units fit the panel width. For
        ' example, a width of 600 at 20 pixels per unit gives 30 units, so the range is -15 to 15.
        ' An odd length such as 31 becomes 15.5, which Int floors to 15.
        xscaleValue = yscaleValue
        Dim domainLength As Integer
        domainLength = Convert.ToInt32(PanelDraw.Width / xscaleValue)
        XaxisPlotRange1 = -Int(domainLength / 2)
        XaxisPlotRange2 = -XaxisPlotRange1
        DomainMin.Text = XaxisPlotRange1.ToString
        DomainMax.Text = XaxisPlotRange2.ToString
    End Sub

    Private Sub setXYscales()
        Try
            ' Scale is pixels per unit inside the margins. For example, a width of 600, a margin
            ' of 20 and a range of -10 to 10 give 560 / 20 = 28.
            xscaleValue = (PanelDraw.Width - 2 * PlotMargin) / (XaxisPlotRange2 - XaxisPlotRange1)
            yscaleValue = (PanelDraw.Height - 2 * PlotMargin) / (YaxisPlotRange2 - YaxisPlotRange1)
            ' where  do we place our origine 
            xoffset = -(PanelDraw.Width * XaxisPlotRange1) / (XaxisPlotRange2 - XaxisPlotRange1)
            yoffset = (PanelDraw.Height * YaxisPlotRange2) / (YaxisPlotRange2 - YaxisPlotRange1)
        Catch ex As Exception
            ' Any failure is only shown to the user. Values already assigned before the failing
            ' line stay in effect.
            Dim msg As String
            msg = ex.Message
            MessageBox.Show(msg, "Function Plotter", MessageBoxButtons.OKCancel, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub fillComboBoxes()
        Dim itemColor As Color
        ' Owner drawing hands all painting to ColorPicker_DrawItem. The items are Color values,
        ' not strings, so the handlers cast them back.
        ColorPicker.DrawMode = DrawMode.OwnerDrawVariable
        For Each colorname As String In [Enum].GetNames(GetType(KnownColor))
            itemColor = Color.FromName(colorname)
            ' KnownColor also lists Windows UI colours such as window and control colours. Those
            ' are left out, so only named colours are offered.
            If itemColor.IsSystemColor = False Then
                ColorPicker.Items.Add(itemColor)
            End If
        Next colorname
    End Sub

    Private Sub ColorPicker_DrawItem(ByVal sender As Object, _
        ByVal e As DrawItemEventArgs) Handles ColorPicker.DrawItem

        Dim itemColor As Color
        Dim clipRect As Rectangle
        Dim drawBrush As Brush

        ' An index of -1 means there is no item to paint, so nothing is drawn.
        If e.Index >= 0 Then
            itemColor = CType(CType(sender, _
                ComboBox).Items(e.Index), Color)
            ' A square swatch at the left, so the name drawn beside it stays readable.
            clipRect = New Rectangle(1, e.Bounds.Top, e.Bounds.Height, e.Bounds.Height)
            drawBrush = Brushes.White
            ' Draw the background of the item.
            e.DrawBackground()
            e.DrawFocusRectangle()

            ' White text for the highlighted or edit-box state, black otherwise, so the name stays
            ' readable against the background that DrawBackground painted.
            If e.State = DrawItemState.Selected OrElse e.State = DrawItemState.ComboBoxEdit Then
                drawBrush = Brushes.White
            Else
                drawBrush = Brushes.Black
            End If
            Using itemPen As New Pen(itemColor), itemBrush As New SolidBrush(itemColor)
                e.Graphics.DrawRectangle(itemPen, clipRect)
                e.Graphics.FillRectangle(itemBrush, clipRect)
            End Using
            ' Grows the swatch rectangle by one pixel on each side, so the black border sits just
            ' outside the filled colour.
            clipRect.Inflate(1, 1)
            e.Graphics.DrawRectangle(Pens.Black, clipRect)
            ' Text starts five pixels right of the square swatch and is centred vertically. For
            ' example, a 20-pixel item with a 14-pixel font gives (20 - 14) \ 2 = 3 below the item
            ' top.
            e.Graphics.DrawString(itemColor.Name, CType(sender, ComboBox).Font, drawBrush, _
                e.Bounds.Height + 5, _
                (e.Bounds.Height - CType(sender, ComboBox).Font.Height) \ 2 + e.Bounds.Top)
        End If


    End Sub

    Private Sub ColorPicker_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ColorPicker.SelectedIndexChanged
        Dim itemColor As Color
        itemColor = CType(ColorPicker.Items(ColorPicker.SelectedIndex), Color)

        ' Setting the panel colour raises PanelLineColor_BackColorChanged, which records the name
        ' and replots.
        Me.PanelLineColor.BackColor = itemColor
        GraphLineColorName = itemColor.Name
    End Sub

    ''' <summary>
    ''' One handler serves all nine preset colour buttons. It reads BackColor late-bound from
    ''' whichever button was clicked.
    ''' </summary>
    Private Sub ButtonRed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRed.Click, ButtonSkyBlue.Click, ButtonDarkGreen.Click, ButtonMaroon.Click, ButtonBlue.Click, ButtonBlack.Click, ButtonGold.Click, ButtonTan.Click, ButtonIndigo.Click
        PanelLineColor.BackColor = sender.backcolor
        GraphLineColorName = PanelLineColor.BackColor.Name
        PlotBtn.PerformClick()
    End Sub


    Private Sub DrawGridCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DrawGridCheckBox.CheckedChanged
        If DrawGridCheckBox.Checked = True Then
            DrawGridLines = True
        Else
            DrawGridLines = False
        End If
        ' ActionFlag is set before the repaint is requested, so the new grid setting is drawn with
        ' the current graphs.
        ActionFlag = "Draw"
        PanelDraw.Invalidate()
    End Sub

    Private Sub ClearPlotButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearPlotButton.Click
        ' Clicking the menu item runs ClearCheckBoxesToolStripMenuItem_Click, which unchecks the
        ' list and redraws; added controls are then removed.
        ClearCheckBoxesToolStripMenuItem.PerformClick()
        RemoveAddedControls()
    End Sub

    Private Sub line1Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles line1Button.Click, line2Button.Click, line3Button.Click
        Dim linex As String
        ' The control name is upper-cased, so the match does not depend on its casing. A name that
        ' matches none of the three keeps the current width.
        linex = sender.name.ToString.ToUpper
        If linex = "LINE1BUTTON" Then
            GraphLineWidth = 1
        ElseIf linex = "LINE2BUTTON" Then
            GraphLineWidth = 2
        ElseIf linex = "LINE3BUTTON" Then
            GraphLineWidth = 3
        End If

        PlotBtn.PerformClick()
    End Sub

    Private Sub ClearGraphToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFunctionClearGraph.Click
        ClearCheckBoxesToolStripMenuItem.PerformClick()
        RemoveAddedControls()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Blanks the stored key in the user settings and writes it out at once, so it persists
        ' across runs.
        My.Settings.RegistrationKey = ""
        My.Settings.Save()
    End Sub

    Private Sub MainForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim UserKey As String

' Jump target used to re-read the key after the registration dialog, so the check can repeat until
' a key is accepted or the user quits.
GetRegistrationKey:

        UserKey = GetRegistration.GetRegistrationcode

        ' Only the two sentinel strings are acted on. Any other returned value leaves the form
        ' running without prompts.
        Select Case UserKey

            Case "No Registration"

                ' Prompt to enter product key

                Dim tmp As Integer = My.Settings.UsageCount1

                ' The stored usage count is compared with MaxCount. Once past it, only the
                ' registration dialog is offered, and the count is not increased on this path.
                If tmp > MaxCount Then
                    Dim strmsg As String = "Your evaluation period of 10 attempts has expired. You may obtain a Registration Key by purchasing Function Plotter."
                    MessageBox.Show(strmsg, MsgBoxTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)

                    ' check to see if and when the user finally produces the key

                    RegistrationForm.ShowDialog()
                    ' quitProgram is read after the modal dialog closes. If it is set, the form
                    ' closes; otherwise the key is checked again from the label.
                    If quitProgram Then
                        Me.Close()
                    Else
                        GoTo GetRegistrationKey
                    End If


                    Exit Sub
                End If
                EvaluationForm.ShowDialog()
                ' On successful registration the key is fetched again. Otherwise this run counts
                ' as an evaluation, and the count is raised by one and saved. For example, a
                ' stored 3 is shown as 4/10 and saved as 4.
                If RegistrationSuccessfull Then
                    UserKey = GetRegistration.GetRegistrationcode
                Else
                    Evaluation = True
                    Dim tmp2 As Integer = tmp
                    tmp2 = tmp2 + 1
                    UserKey = "Evaluating Function Plotter.  You have used this software " + tmp2.ToString + "/10 times. Purchase Function Plotter to get a Registration Key at www.plotter-vendor.example"
                    tmp = tmp + 1
                    My.Settings.UsageCount1 = tmp
                    My.Settings.Save()
                End If

            Case "Bad Registration"

                ' An invalid key closes the form straight after the message, with no chance to
                ' re-enter it.
                Dim strmsg As String = "The product registration key is invalid.  Please purchase Function Plotter and obtain a valid registration key."
                MessageBox.Show(strmsg, MsgBoxTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)

                Me.Close()
                Exit Sub

        End Select

    End Sub

    Private Sub PanelLineColor_BackColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PanelLineColor.BackColorChanged
        ' Central point for colour changes: every assignment to PanelLineColor.BackColor ends
        ' here, updating the stored name and replotting. Assigning the same colour back does not
        ' raise the event again, because the value is unchanged.
        PanelLineColor.BackColor = sender.backcolor
        GraphLineColorName = PanelLineColor.BackColor.Name
        PlotBtn.PerformClick()
    End Sub


    Private Sub RemoveLabel(ByVal sender As Object _
      , ByVal e As MouseEventArgs)
        ' Only a right click hides the clicked control. Any button still leads to a redraw below.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            sender.Visible = False
        End If
        ' In edit or add mode the graph type is refreshed and the current function drawn.
        ' Otherwise the list click is replayed to redraw the listed graphs.
        If EditFlag Or AddFlag Then
            GraphType = GetGraphType()
            DrawFunction()
        Else
            Me.List1_Click(List1, e)
        End If

    End Sub

    Private Sub PanelContextRedraw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PanelContextRedraw.Click
        ActionFlag = "Draw"
        PanelDraw.Invalidate()
    End Sub

    Private Sub PanelContextClearGraphs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PanelContextClearGraphs.Click
        ClearCheckBoxesToolStripMenuItem.PerformClick()
        RemoveAddedControls()
    End Sub

    Private Sub PanelContextDiscardLabels_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PanelContextDiscardLabels.Click
        RemoveAddedControls()
        ' After the added controls are gone, the redraw follows the same edit/add split used in
        ' RemoveLabel.
        If EditFlag Or AddFlag Then
            ActionFlag = "Draw"
            DrawFunction()
        Else
            ActionFlag = "Draw"
            PanelDraw.Invalidate()
        End If
    End Sub

    Private Sub ClearCheckBoxesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearCheckBoxesToolStripMenuItem.Click
        Dim X As Integer
        ' Unchecks and deselects every entry. An empty list runs no iterations and only the redraw
        ' happens.
        For X = 0 To List1.Items.Count - 1
            List1.SetItemChecked(X, False)
            List1.SetSelected(X, False)
        Next
        RemoveAddedControls()
        ActionFlag = "Draw"
        PanelDraw.Invalidate()
    End Sub

    Private Sub PlotOneAtaTimeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlotOneAtaTimeToolStripMenuItem.Click
        If PlotOneAtaTimeToolStripMenuItem.Checked Then
            PlotOneAtaTimeToolStripMenuItem.Checked = False
        Else
            PlotOneAtaTimeToolStripMenuItem.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Besides returning the type name, this sets GraphID to match. Parametric is the fallback
    ''' whenever neither the Cartesian nor the Polar button is checked.
    ''' </summary>
    Private Function GetGraphType() As String
        Dim gtype As String
        If CartesianRadioButton.Checked Then
            gtype = "Cartesian"
            GraphID = "f(x)"
        ElseIf PolarRadioButton.Checked Then
            gtype = "Polar"
            GraphID = "r(a)"
        Else
            gtype = "Parametric"
            GraphID = "x(t)"
        End If
        Return gtype
    End Function

    Private Sub DisableToolStripButtons()
        ToolStrip1.Enabled = False
    End Sub

    Private Sub EnableToolStripButtons()
        ToolStrip1.Enabled = True
    End Sub

    Private Sub mnuYourTable_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The menu caption is reset before the table dialog opens modally.
        mnuDataTable.Text = "Data Table"
        TableForm2.ShowDialog()
    End Sub


    Private Sub FillFunctionListBox()
        ' The first entry is an unindented heading. The 27 function names after it are indented by
        ' two spaces.
        FunctionListBox.Items.Add("Functions")
        FunctionListBox.Items.Add("  sqr(x)")
        FunctionListBox.Items.Add("  log(x)")
        FunctionListBox.Items.Add("  ln(x)")
        FunctionListBox.Items.Add("  sin(x)")
        FunctionListBox.Items.Add("  cos(x)")
        FunctionListBox.Items.Add("  tan(x)")
        FunctionListBox.Items.Add("  csc(x)")
        FunctionListBox.Items.Add("  sec(x)")
        FunctionListBox.Items.Add("  cot(x)")
        FunctionListBox.Items.Add("  arcsin(x)")
        FunctionListBox.Items.Add("  arccos(x)")
        FunctionListBox.Items.Add("  arctan(x)")
        FunctionListBox.Items.Add("  arccsc(x)")
        FunctionListBox.Items.Add("  arcsec(x)")
        FunctionListBox.Items.Add("  arccot(x)")
        FunctionListBox.Items.Add("  sinh(x)")
        FunctionListBox.Items.Add("  cosh(x)")
        FunctionListBox.Items.Add("  tanh(x)")
        FunctionListBox.Items.Add("  csch(x)")
        FunctionListBox.Items.Add("  sech(x)")
        FunctionListBox.Items.Add("  coth(x)")
        FunctionListBox.Items.Add("  arcsinh(x)")
        FunctionListBox.Items.Add("  arccosh(x)")
        FunctionListBox.Items.Add("  arctanh(x)")
        FunctionListBox.Items.Add("  arccsch(x)")
        FunctionListBox.Items.Add("  arcsech(x)")
        FunctionListBox.Items.Add("  arccoth(x)")
    End Sub

    Private Sub FunctionListBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FunctionListBox.SelectedIndexChanged
    End Sub

End Class
