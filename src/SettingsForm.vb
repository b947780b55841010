''' <summary>
''' Edits the graph settings held in shared variables (tick and label step sizes, axis plot ranges,
''' curve step size, grid and equal-scale flags, background and axis colours) and redraws the main
''' form's drawing panel with them. Load copies each shared value into an incoming field and into
''' the controls. Apply reads the controls back into the shared values, checks both ranges,
''' recomputes the drawing offsets and repaints the main panel. Cancel writes the incoming copies
''' back and repaints, while OK runs Apply and saves only when it raised no input error. Colour
''' choices from the combo boxes or the colour dialog first go to temp fields, shown on ColorPanel,
''' and reach the shared colours only on Apply.
''' </summary>
Public Class SettingsForm 

    Private Sub SettingsForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Must run before the SelectedIndex assignments at the end, because getColorIndex searches
        ' the items this call adds.
        fillComboBoxes()

        PolarLabel.Text = "Note:For Polar functions X range values are multiplied by Pi."

        ' Copies the values as they stand on opening, so Cancel can restore them even after Apply
        ' has already overwritten the shared values.
        incomingXtickStepSize = Convert.ToSingle(XtickStepSize)
        incomingYtickStepSize = Convert.ToSingle(YtickStepSize)
        incomingXLabelTickStepSize = Convert.ToSingle(XLabelTickStepSize)
        incomingYLabelTickStepSize = Convert.ToSingle(YLabelTickStepSize)
        incomingXaxisPlotRange1 = Convert.ToSingle(XaxisPlotRange1)
        incomingXaxisPlotRange2 = Convert.ToSingle(XaxisPlotRange2)
        incomingYaxisPlotRange1 = Convert.ToSingle(YaxisPlotRange1)
        incomingYaxisPlotRange2 = Convert.ToSingle(YaxisPlotRange2)

        XaxisTickStepsizeTextbox.Text = XtickStepSize
        YaxisTickStepsizeTextbox.Text = YtickStepSize
        XlabelStepSizeTextBox.Text = Val(XLabelTickStepSize)
        YlabelStepSizeTextBox.Text = Val(YLabelTickStepSize)

        XaxisPlotRange1TextBox.Text = XaxisPlotRange1
        XaxisPlotRange2Textbox.Text = XaxisPlotRange2
        YaxisPlotRange1Textbox.Text = YaxisPlotRange1
        YaxisPlotRange2Textbox.Text = YaxisPlotRange2

        ' The same range of steps that Apply clamps to: a typed value above 1 becomes 1 and one
        ' below 0.01 becomes 0.01.
        GraphStepSizeComboBox.Items.Add("1")
        GraphStepSizeComboBox.Items.Add(".5")
        GraphStepSizeComboBox.Items.Add(".2")
        GraphStepSizeComboBox.Items.Add(".1")
        GraphStepSizeComboBox.Items.Add(".05")
        GraphStepSizeComboBox.Items.Add(".02")
        GraphStepSizeComboBox.Items.Add(".01")
        ' Set as text, so a saved step that is not one of the listed items still shows unchanged.
        GraphStepSizeComboBox.Text = StepSizeValue

        If DrawGridLines = True Then
            DrawGridCheckBox.Checked = True
        Else
            DrawGridCheckBox.Checked = False
        End If
        If SameXYscale = True Then
            SameXYscaleCheckBox.Checked = True
        Else
            SameXYscaleCheckBox.Checked = False
        End If

        incomingGraphBackColor = GraphBackColor
        incomingGraphAxisColor = GraphAxisColor
        incomingStepSizeValue = StepSizeValue
        incomingDrawGridLines = DrawGridLines
        incomingSameXYscale = SameXYscale
        ' A colour with no name in the lists, such as the default background, stays pending.
        tempGraphBackColor = GraphBackColor
        tempGraphAxisColor = GraphAxisColor

        ' Changing SelectedIndex from -1 fires SelectedIndexChanged, which sets the temp colours
        ' that Apply reads to the colour found.
        cboBgColor.SelectedIndex = getColorIndex((cboBgColor), GraphBackColor.Name)
        cboAxisColor.SelectedIndex = getColorIndex((cboAxisColor), GraphAxisColor.Name)
    End Sub

    Private Sub CancelBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBtn.Click
        XtickStepSize = incomingXtickStepSize
        YtickStepSize = incomingYtickStepSize
        XLabelTickStepSize = incomingXLabelTickStepSize
        YLabelTickStepSize = incomingYLabelTickStepSize
        XaxisPlotRange1 = incomingXaxisPlotRange1
        XaxisPlotRange2 = incomingXaxisPlotRange2
        YaxisPlotRange1 = incomingYaxisPlotRange1
        YaxisPlotRange2 = incomingYaxisPlotRange2
        GraphAxisColor = incomingGraphAxisColor
        GraphBackColor = incomingGraphBackColor
        StepSizeValue = incomingStepSizeValue
        DrawGridLines = incomingDrawGridLines
        SameXYscale = incomingSameXYscale
        ' The shared values are restored first, so the main form's range boxes and background show
        ' the restored settings.
        MainForm.PanelDraw.BackColor = GraphBackColor
        MainForm.DomainMin.Text = XaxisPlotRange1.ToString
        MainForm.DomainMax.Text = XaxisPlotRange2.ToString
        MainForm.RangeMin.Text = YaxisPlotRange1.ToString
        MainForm.RangeMax.Text = YaxisPlotRange2.ToString
        ' Set before Invalidate, as Apply does, so the repaint that follows sees them.
        DrawXYaxis = True
        ActionFlag = "Draw"
        MainForm.PanelDraw.Invalidate()
        Me.Close()
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        ' PerformClick runs Apply right away, and the inputError it leaves decides whether to save
        ' and close or to keep the form open for correction.
        ApplyButton.PerformClick()
        If inputError Then
            Exit Sub
        Else
            ' Reached only when both plot ranges passed Apply's checks.
            SaveIniStrings(IniFileName)
            Me.Close()
        End If
    End Sub

    Private Sub ApplyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
        ' Cleared first, so a failure from an earlier Apply does not block OK once the input is
        ' corrected.
        inputError = False
        ' Val reads the leading number and ignores the rest: "2.5cm" gives 2.5, and empty or
        ' non-numeric text gives 0.
        XtickStepSize = Val(XaxisTickStepsizeTextbox.Text)
        YtickStepSize = Val(YaxisTickStepsizeTextbox.Text)
        XLabelTickStepSize = Val(XlabelStepSizeTextBox.Text)
        YLabelTickStepSize = Val(YlabelStepSizeTextBox.Text)

        XaxisPlotRange1 = Val(XaxisPlotRange1TextBox.Text)
        XaxisPlotRange2 = Val(XaxisPlotRange2Textbox.Text)

        ' A reversed range is swapped, so 5 to -5 becomes -5 to 5. Equal ends, which include two
        ' empty boxes (0 and 0), are rejected because the offset below divides by the width of the
        ' range.
        If XaxisPlotRange1 > XaxisPlotRange2 Then
            Dim tempamount As Single
            tempamount = XaxisPlotRange1
            XaxisPlotRange1 = XaxisPlotRange2
            XaxisPlotRange2 = tempamount
        ElseIf XaxisPlotRange1 = XaxisPlotRange2 Then
            MessageBox.Show("Error in X-axis Plot Range (try -5 to 5)", "Error in Plot Range", MessageBoxButtons.OK, MessageBoxIcon.Information)
            inputError = True
            XaxisPlotRange1TextBox.Focus()
            ' The tick and label step sizes set above stay applied; the Y range, step size, flags
            ' and colours keep their old values.
            Exit Sub
        End If
        ' The main form's domain boxes are updated only after the X range passes, and they show
        ' the swapped order.
        MainForm.DomainMin.Text = XaxisPlotRange1.ToString
        MainForm.DomainMax.Text = XaxisPlotRange2.ToString

        YaxisPlotRange1 = Val(YaxisPlotRange1Textbox.Text)
        YaxisPlotRange2 = Val(YaxisPlotRange2Textbox.Text)
        If YaxisPlotRange1 > YaxisPlotRange2 Then
            Dim tempamount As Single
            tempamount = YaxisPlotRange1
            YaxisPlotRange1 = YaxisPlotRange2
            YaxisPlotRange2 = tempamount
        ElseIf YaxisPlotRange1 = YaxisPlotRange2 Then
            MessageBox.Show("Error in Y-axis Plot Range (try -5 to 5)", "Error in Plot Range", MessageBoxButtons.OK, MessageBoxIcon.Information)
            inputError = True
            YaxisPlotRange1Textbox.Focus()
            Exit Sub
        End If
        MainForm.RangeMin.Text = YaxisPlotRange1.ToString
        MainForm.RangeMax.Text = YaxisPlotRange2.ToString

        ' Pixel position of the origin. With a panel 400 wide and X from -5 to 5, xoffset is (-400
        ' * -5) / 10 = 200, the centre. With a panel 300 high and Y from 0 to 10, yoffset is 300 *
        ' 10 / 10 = 300, the bottom edge.
        xoffset = ((-MainForm.PanelDraw.Width) * XaxisPlotRange1) / (XaxisPlotRange2 - XaxisPlotRange1)
        yoffset = ((MainForm.PanelDraw.Height) * YaxisPlotRange2) / (YaxisPlotRange2 - YaxisPlotRange1)
        DrawXYaxis = True

        ' Val gives 0 for empty text, so an empty box ends as 0.01, and "5" ends as 1.
        StepSizeValue = Val(GraphStepSizeComboBox.Text)
        If StepSizeValue > 1 Then StepSizeValue = 1
        If StepSizeValue < 0.01 Then StepSizeValue = 0.01
        If DrawGridCheckBox.Checked = True Then
            DrawGridLines = True
        Else
            DrawGridLines = False
        End If
        If SameXYscaleCheckBox.Checked = True Then
            SameXYscale = True
        Else
            SameXYscale = False
        End If

        ' Here the pending colours become the applied ones; until then, combo and dialog choices
        ' only change the preview.
        GraphBackColor = tempGraphBackColor
        GraphAxisColor = tempGraphAxisColor
        MainForm.PanelDraw.BackColor = GraphBackColor
        ' GraphLineColor is not set on this form, so the panel takes whatever shared value it
        ' already holds.
        MainForm.PanelDraw.ForeColor = GraphLineColor
        ActionFlag = "Draw"
        MainForm.PanelDraw.Invalidate()

    End Sub

    ''' <summary>
    ''' The dialog opens on the applied background colour, not the pending one. A choice only sets
    ''' the pending colour and leaves the combo box selection as it was, and closing the dialog
    ''' without OK changes nothing.
    ''' </summary>
    Private Sub GraphBackgroundColorButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraphBackgroundColorButton.Click
        Try
            With ColorDialog1
                .Color = GraphBackColor
                .AllowFullOpen = True
                .AnyColor = True
                .FullOpen = False
                .ShowHelp = True
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    tempGraphBackColor = .Color
                End If
                ' Repaints the preview with the pending colour; the main panel still uses the
                ' applied colours until Apply.
                ColorPanel.Invalidate()
                MainForm.PanelDraw.Invalidate()
            End With
        Catch ex As Exception
            ' Any exception from the dialog is shown as a message, and the form stays open.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Works like the background button, but for the pending axis colour.
    ''' </summary>
    Private Sub AxisColorButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AxisColorButton.Click
        Try
            With ColorDialog1
                .Color = GraphAxisColor
                .AllowFullOpen = True
                .AnyColor = True
                .FullOpen = False
                .ShowHelp = True
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    tempGraphAxisColor = .Color
                End If
                ColorPanel.Invalidate()
                MainForm.PanelDraw.Invalidate()
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)

        End Try
    End Sub

    ''' <summary>
    ''' Preview of the pending colours: the panel background plus an axis cross through the centre,
    ''' which does not move with the plot ranges.
    ''' </summary>
    Private Sub ColorPanel_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ColorPanel.Paint
        Dim graph As Graphics = ColorPanel.CreateGraphics()
        ' Dividing with / and storing in Integer rounds, so a width of 101 gives 50 (50.5 rounds
        ' to even).
        Dim halfWidth As Integer = ColorPanel.Width / 2
        Dim halfHeight As Integer = ColorPanel.Height / 2
        Dim Xaxisstep As Single = 0
        Dim Yaxisstep As Single = ColorPanel.Height / 2
        ColorPanel.BackColor = tempGraphBackColor

        ' Created here and disposed before the handler ends, along with the Graphics from
        ' CreateGraphics.
        Dim GridPen As Pen = New Pen(tempGraphAxisColor)
        Xaxisstep = Convert.ToSingle(ColorPanel.Width / (XaxisPlotRange2 - XaxisPlotRange1))
        Yaxisstep = Convert.ToSingle(ColorPanel.Height / (YaxisPlotRange2 - YaxisPlotRange1))

        graph.SetClip(New Rectangle(0, 0, ColorPanel.Width, ColorPanel.Height))

        graph.DrawRectangle(Pens.Black, New Rectangle(0, 0, ColorPanel.Width - 1, ColorPanel.Height - 1))
        graph.DrawRectangle(Pens.Black, New Rectangle(0, 0, ColorPanel.Width, ColorPanel.Height))

        'draw x-axis line
        graph.DrawLine(GridPen, 5, halfHeight, ColorPanel.Width - 10, halfHeight)

        'draw y-axis line
        graph.DrawLine(GridPen, halfWidth, 5, halfWidth, ColorPanel.Height - 10)
        GridPen.Dispose()
        graph.Dispose()

    End Sub
    Private Sub fillComboBoxes()
        Dim tempColor As Color
        Dim tempString As String
        ' Owner drawing hands each item's painting to the DrawItem handlers below.
        cboBgColor.DrawMode = DrawMode.OwnerDrawVariable
        cboAxisColor.DrawMode = DrawMode.OwnerDrawVariable

        ' Adds every KnownColor name except the system colours, such as Control or WindowText, so
        ' that only named colours appear.
        For Each tempString In [Enum].GetNames(GetType(KnownColor))
            tempColor = Color.FromName(tempString)
            If tempColor.IsSystemColor = False Then
                ' Both boxes get the same colours in the same order, which lets getColorIndex take
                ' its bound from cboBgColor.
                cboBgColor.Items.Add(tempColor)
                cboAxisColor.Items.Add(tempColor)
            End If
        Next
    End Sub

    Private Sub cboBgColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cboBgColor.DrawItem
        Dim ComboBoxColors As Color
        Dim rectangle As Rectangle
        Dim forecolor As Brush

        ' An index of -1 means there is no item to draw, for example on an empty edit area.
        If e.Index >= 0 Then
            ComboBoxColors = CType(CType(sender, ComboBox).Items(e.Index), Color)
            ' A square swatch at the left, so the name drawn beside it stays readable.
            rectangle = New Rectangle(2, e.Bounds.Top + 2, e.Bounds.Height - 5, e.Bounds.Height - 5)
            forecolor = Brushes.White
            e.DrawBackground()
            e.DrawFocusRectangle()

            ' White text on the highlighted row or the edit area, black on the others, so the name
            ' stays readable over the background that DrawBackground painted.
            If e.State = DrawItemState.Selected OrElse e.State = DrawItemState.ComboBoxEdit Then
                forecolor = Brushes.White
            Else
                forecolor = Brushes.Black
            End If

            Using itemPen As New Pen(ComboBoxColors), itemBrush As New SolidBrush(ComboBoxColors)
                e.Graphics.DrawRectangle(itemPen, rectangle)
                e.Graphics.FillRectangle(itemBrush, rectangle)
            End Using

            ' Grows the swatch by one pixel on each side, so the black outline is drawn around the
            ' colour and not over it.
            rectangle.Inflate(1, 1)

            e.Graphics.DrawRectangle(Pens.Black, rectangle)

            ' Text starts just right of the swatch and is centred vertically with integer
            ' division: a row 20 high with a font 14 high starts the text 3 pixels below the row
            ' top.
            e.Graphics.DrawString(ComboBoxColors.Name, CType(sender, ComboBox).Font, forecolor, e.Bounds.Height + 5, (e.Bounds.Height - CType(sender, ComboBox).Font.Height) \ 2 + e.Bounds.Top)
        End If
    End Sub

    ''' <summary>
    ''' Draws the same way as cboBgColor_DrawItem; change the two together.
    ''' </summary>
    Private Sub cboAxisColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cboAxisColor.DrawItem
        Dim ComboBoxColors As Color
        Dim rectangle As Rectangle
        Dim forecolor As Brush

        If e.Index >= 0 Then
            ComboBoxColors = CType(CType(sender, ComboBox).Items(e.Index), Color)
            ' A square swatch at the left, so the name drawn beside it stays readable.
            rectangle = New Rectangle(2, e.Bounds.Top + 2, e.Bounds.Height - 5, e.Bounds.Height - 5)
            forecolor = Brushes.White
            e.DrawBackground()
            e.DrawFocusRectangle()

            If e.State = DrawItemState.Selected OrElse e.State = DrawItemState.ComboBoxEdit Then
                forecolor = Brushes.White
            Else
                forecolor = Brushes.Black
            End If

            Using itemPen As New Pen(ComboBoxColors), itemBrush As New SolidBrush(ComboBoxColors)
                e.Graphics.DrawRectangle(itemPen, rectangle)
                e.Graphics.FillRectangle(itemBrush, rectangle)
            End Using

            rectangle.Inflate(1, 1)

            e.Graphics.DrawRectangle(Pens.Black, rectangle)

            e.Graphics.DrawString(ComboBoxColors.Name, CType(sender, ComboBox).Font, forecolor, e.Bounds.Height + 5, (e.Bounds.Height - CType(sender, ComboBox).Font.Height) \ 2 + e.Bounds.Top)
        End If
    End Sub

    Private Sub cboBgColor_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBgColor.SelectedIndexChanged
        ' The item is a Color structure and not text, so the cast returns the colour that
        ' fillComboBoxes added.
        Dim tempColor As Color = CType(cboBgColor.Items(cboBgColor.SelectedIndex), Color)
        ' Updates the swatch beside the box and the pending colour; the shared background colour
        ' waits for Apply.
        PanelBgColor.BackColor = tempColor
        tempGraphBackColor = tempColor
        tempGraphBackColorName = tempColor.Name
        ColorPanel.Invalidate()
        ' The main panel is repainted at once, although the shared colours it uses are still the
        ' applied ones.
        MainForm.PanelDraw.Invalidate()
    End Sub

    Private Sub cboAxisColor_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAxisColor.SelectedIndexChanged
        ' Mirrors the background handler for the axis colour: swatch, pending colour, and name.
        Dim tempColor As Color = CType(cboAxisColor.Items(cboAxisColor.SelectedIndex), Color)
        PanelAxisColor.BackColor = tempColor
        tempGraphAxisColor = tempColor
        tempGraphAxisColorName = tempColor.Name
        ColorPanel.Invalidate()
        MainForm.PanelDraw.Invalidate()
    End Sub
    ''' <summary>
    ''' Both combo boxes are filled with the same list, so the bound taken from cboBgColor also fits
    ''' cboAxisColor. If no name matches, the function returns -1 and no colour is selected.
    ''' </summary>
    Private Function getColorIndex(ByVal obj As Object, ByVal colorname As String) As Integer
        Dim i As Integer
        Dim itemColor As String
        For i = 0 To cboBgColor.Items.Count - 1
            ' obj is typed Object, so Items and name are resolved at run time; a Color built from
            ' ARGB values carries a hex name, which matches no item in the list.
            itemColor = obj.Items.Item(i).name
            If itemColor = colorname Then
                Return i
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Set by Apply when a plot range is rejected and read by OK to decide whether to save and
    ''' close.
    ''' </summary>
    Private inputError As Boolean
    ''' <summary>
    ''' Copies taken in Load that Cancel writes back to the shared settings.
    ''' </summary>
    Private incomingXtickStepSize As Single
    Private incomingYtickStepSize As Single
    Private incomingXLabelTickStepSize As Single
    Private incomingYLabelTickStepSize As Single
    Private incomingGraphBackColor As Color
    Private incomingGraphAxisColor As Color
    Private incomingStepSizeValue As Decimal
    Private incomingDrawGridLines As Boolean
    Private incomingSameXYscale As Boolean
    Private incomingXaxisPlotRange1 As Single
    Private incomingXaxisPlotRange2 As Single
    Private incomingYaxisPlotRange1 As Single
    Private incomingYaxisPlotRange2 As Single
    ''' <summary>
    ''' Pending colours from the combo boxes or the dialog, drawn on ColorPanel and copied to the
    ''' shared colours only by Apply.
    ''' </summary>
    Private tempGraphAxisColor As Color
    Private tempGraphBackColor As Color
    Private tempGraphAxisColorName As String
    Private tempGraphBackColorName As String

End Class
