' Turns toolbar buttons and menu commands into actions on the plotter form: panning and zooming
' the axis window, adding, editing and removing functions, placing labels, and printing. The pan
' and zoom handlers change the shared X and Y plot ranges, recompute the pixel offsets or tick
' steps, and copy the new bounds into the range text boxes. They then set ActionFlag to "Draw" and
' either invalidate PanelDraw or call DrawFunction. Several toolbar and menu entries do no work of
' their own and call PerformClick on the menu item that holds the real handler.
Imports System
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports System.IO
Imports System.Math

Partial Public Class MainForm

#Region "Toolstrip"

    Private Sub ToolStrip1_ItemClicked _
        (ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked

        ' The button is chosen by its trimmed caption, so a caption that matches none of the
        ' branches below does nothing.
        Dim txt As String = e.ClickedItem.Text.Trim

        If txt = "New" Then

            NewMenuItem.PerformClick()

        ElseIf txt = "Open" Then

            OpenFileofFunctions()

        ElseIf txt = "Save" Then

            ' SaveAsFlag is cleared before the shared save routine runs, which separates this path
            ' from any caller that sets the flag.
            SaveAsFlag = False
            SaveFileofFunctions()

        ElseIf txt = "MoveRight" Then

            ActionFlag = "Draw"

            ' Panning moves both ends of the X window by one unit, so its width stays the same.
            ' For example, with [-10, 10] on a 500-pixel panel, the window becomes [-9, 11] and
            ' xoffset changes from 250 to -500*-9/20 = 225 pixels, the new screen position of x =
            ' 0.
            XaxisPlotRange2 = XaxisPlotRange2 + 1
            XaxisPlotRange1 = XaxisPlotRange1 + 1
            xoffset = -1 * PanelDraw.Width * XaxisPlotRange1 / (XaxisPlotRange2 - XaxisPlotRange1)

            DomainMax.Text = XaxisPlotRange2.ToString
            DomainMin.Text = XaxisPlotRange1.ToString

            DrawXYaxis = True
            PanelDraw.Invalidate()

        ElseIf txt = "MoveLeft" Then

            ActionFlag = "Draw"

            XaxisPlotRange2 = XaxisPlotRange2 - 1
            XaxisPlotRange1 = XaxisPlotRange1 - 1

            DomainMax.Text = XaxisPlotRange2.ToString
            DomainMin.Text = XaxisPlotRange1.ToString

            ' The offset uses the same formula as MoveRight but after the range shift, so it
            ' follows the new left edge. For example, [-10, 10] becomes [-11, 9] and gives an
            ' offset of 275 on a 500-pixel panel.
            xoffset = -1 * PanelDraw.Width * XaxisPlotRange1 / (XaxisPlotRange2 - XaxisPlotRange1)

            DrawXYaxis = True
            PanelDraw.Invalidate()

        ElseIf txt = "MoveUp" Then

            ActionFlag = "Draw"
            YaxisPlotRange2 = YaxisPlotRange2 + 1
            YaxisPlotRange1 = YaxisPlotRange1 + 1
            ' yoffset is the pixel distance from the top of the panel down to y = 0. For example,
            ' on a 400-pixel panel, [-9, 11] gives 400*11/20 = 220.
            yoffset = PanelDraw.Height * YaxisPlotRange2 / (YaxisPlotRange2 - YaxisPlotRange1)

            RangeMax.Text = YaxisPlotRange2.ToString
            RangeMin.Text = YaxisPlotRange1.ToString

            DrawXYaxis = True
            PanelDraw.Invalidate()

        ElseIf txt = "MoveDown" Then

            ActionFlag = "Draw"
            YaxisPlotRange2 = YaxisPlotRange2 - 1
            YaxisPlotRange1 = YaxisPlotRange1 - 1
            yoffset = PanelDraw.Height * YaxisPlotRange2 / (YaxisPlotRange2 - YaxisPlotRange1)

            RangeMax.Text = YaxisPlotRange2.ToString
            RangeMin.Text = YaxisPlotRange1.ToString

            DrawXYaxis = True
            PanelDraw.Invalidate()

        ElseIf txt = "ZoomIn" Then

            ' Zooming in stops once the X span is 0.1 or less. Halving both ends of each range
            ' shrinks the window toward the origin, so [-10, 10] becomes [-5, 5].
            If Math.Abs((XaxisPlotRange2 - XaxisPlotRange1)) > 0.1 Then

                YaxisPlotRange2 /= 2
                YaxisPlotRange1 /= 2

                XaxisPlotRange2 /= 2
                XaxisPlotRange1 /= 2

                ' Tick steps are recomputed as one tenth of the new span, so [-5, 5] gets ticks
                ' every 1 unit. Zoom out instead doubles the existing steps.
                XtickStepSize = (XaxisPlotRange2 - XaxisPlotRange1) / 10
                YtickStepSize = (YaxisPlotRange2 - YaxisPlotRange1) / 10
                XLabelTickStepSize = XtickStepSize
                YLabelTickStepSize = YtickStepSize

                RangeMax.Text = YaxisPlotRange2.ToString
                RangeMin.Text = YaxisPlotRange1.ToString
                DomainMax.Text = XaxisPlotRange2.ToString
                DomainMin.Text = XaxisPlotRange1.ToString

                ActionFlag = "Draw"

                ' When the function list has focus, only the axes are repainted. Otherwise
                ' DrawFunction replots the curves directly.
                Select Case Me.ActiveControl.Name
                    Case "List1"
                        DrawXYaxis = True
                        PanelDraw.Invalidate()
                    Case Else
                        DrawFunction()
                End Select

            End If

        ElseIf txt = "ZoomOut" Then

            ' Zooming out is allowed only while the X span is under 200. A span of 160 can still
            ' double to 320, and after that no further zoom out happens.
            If Math.Abs((XaxisPlotRange2 - XaxisPlotRange1)) < 200 Then

                YaxisPlotRange2 *= 2
                YaxisPlotRange1 *= 2

                XaxisPlotRange2 *= 2
                XaxisPlotRange1 *= 2

                XtickStepSize *= 2
                YtickStepSize *= 2
                XLabelTickStepSize *= 2
                YLabelTickStepSize *= 2

                RangeMax.Text = YaxisPlotRange2.ToString
                RangeMin.Text = YaxisPlotRange1.ToString
                DomainMax.Text = XaxisPlotRange2.ToString
                DomainMin.Text = XaxisPlotRange1.ToString

                ActionFlag = "Draw"

                Select Case Me.ActiveControl.Name
                    Case "List1"
                        DrawXYaxis = True
                        PanelDraw.Invalidate()
                    Case Else
                        DrawFunction()
                End Select

            End If

        ElseIf txt = "DrawGrid" Then

            'Toggle grid lines
            ActionFlag = "Draw"
            ' The check box is updated to match the toggled flag, so both controls show the same
            ' state before the repaint.
            DrawGridLines = Not DrawGridLines
            DrawGridCheckBox.Checked = DrawGridLines
            PanelDraw.Invalidate()

        ElseIf txt = "Label" Then

            'draw a label
            ApplyLabelToGraph()

        End If

    End Sub

#End Region

#Region "Menus"

    Private Sub mnuSettings_Click(ByVal sender As System.Object, _
                                           ByVal e As System.EventArgs) Handles mnuSettings.Click
        ' Forwards to the function settings menu item so that both entries run the same handler.
        mnuFunctionSettings.PerformClick()
    End Sub

    'Draw a label on the graph. Label will show current expression, but does not
    'change value if function's current value changes.
    Private Sub mnuDrawLabel_Click(ByVal sender As System.Object, _
                                           ByVal e As System.EventArgs) Handles mnuDrawLabel.Click
        ApplyLabelToGraph()
    End Sub

    'Set the data table menu caption for the selected function
    Private Sub mnuTableTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTableTool.Click

        ' The selection is read inside an empty Try, so any error leaves SelectedFunction empty.
        ' In that case the menu caption keeps its previous text.
        SelectedFunction = String.Empty
        Try
            If List1.SelectedIndex > -1 Then
                SelectedFunction = List1.SelectedItem.ToString
            End If
        Catch ex As Exception

        End Try

        If SelectedFunction.Length > 0 Then

            mnuDataTable.Text = "Data table for: " & SelectedFunction

        End If

    End Sub

    'Show a table of x and y values for a function
    Private Sub mnuDataTable_Click(ByVal sender As System.Object, _
                                   ByVal e As System.EventArgs) Handles mnuDataTable.Click

        ' The caption set when the menu opened is reset, and SelectedFunction is read again just
        ' before the modal table dialog opens. It is empty when nothing is selected.
        mnuDataTable.Text = "Data Table"

        SelectedFunction = String.Empty
        Try
            If List1.SelectedIndex > -1 Then
                SelectedFunction = List1.SelectedItem.ToString
            End If
        Catch ex As Exception

        End Try

        'Set form and Show form
        TableForm2.ShowDialog()

    End Sub

    'Add a function to the function list
    Private Sub mnuAddFunction_Click(ByVal sender As System.Object, _
                                     ByVal e As System.EventArgs) Handles mnuAddFunction.Click

        AddFunctionToolStripMenuItem.PerformClick()

    End Sub

    'Edit a function in the function list
    Private Sub mnuEditFunction_Click(ByVal sender As System.Object, _
                                      ByVal e As System.EventArgs) Handles mnuEditFunction.Click

        EditFunctionToolStripMenuItem.PerformClick()

    End Sub

    'Remove a function in the function list
    Private Sub mnuRemoveFunction_Click(ByVal sender As System.Object, _
                                        ByVal e As System.EventArgs) Handles mnuRemoveFunction.Click

        RemoveFunctionToolStripMenuItem.PerformClick()

    End Sub

#End Region

#Region "Delete, edit a function"

    'add a new function given the equation from the function list
    Private Sub AddFunctionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles AddFunctionToolStripMenuItem.Click

        ' The Add and Edit flags are mutually exclusive. ApplyLabelToGraph reads them to decide
        ' where the label text comes from.
        EditFlag = False
        AddFlag = True

        ' Properties are reset to the defaults so that a new function does not inherit settings
        ' from an earlier edit.
        FunctionProperties = DefaultFunctionProperties

        AddFunction(ActionFlag)

        ' Marks the function list as changed since the last save.
        SavedFunctions = False

    End Sub

    'Edit a selected function
    Private Sub EditFunctionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles EditFunctionToolStripMenuItem.Click

        Try

            EditFlag = True
            AddFlag = False

            ItemToEditIndex = List1.SelectedIndex

            If ItemToEditIndex = -1 Then
                ' SelectedIndex is -1 when no item is selected. Throwing here sends the guidance
                ' text to the message box in the Catch.
                Throw New Exception("No function is selected. Click on the function you wish to edit.")
            End If
            editFunction(ItemToEditIndex, ActionFlag)

            SavedFunctions = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Function Plotter", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try

        ' This assignment runs whether or not the edit succeeded.
        SavedFunctions = False

    End Sub

    'Remove the selected function from the function list
    Private Sub RemoveFunctionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles RemoveFunctionToolStripMenuItem.Click
        Try

            Dim ItemIndex As Integer = List1.SelectedIndex

            ' List1 and List2 are removed at the same index so the two lists stay aligned item for
            ' item. With no selection the index is -1, RemoveAt throws, and the Catch shows
            ' guidance instead.
            List1.Items.RemoveAt(ItemIndex)
            List2.Items.RemoveAt(ItemIndex)
            ActionFlag = "Draw"
            PanelDraw.Invalidate()

            SavedFunctions = False

        Catch ex As Exception
            Msg = "Could not remove function. Please click the function you wish to remove."
            Windows.Forms.MessageBox.Show(Msg, "Function Plotter", _
                MessageBoxButtons.OK, MessageBoxIcon.Information)

        End Try
    End Sub

    'Toggle use of 1 click, show or hide a function
    Private Sub Use1ClickToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles Use1ClickToolStripMenuItem.Click
        ' The two click-mode items act like a radio pair, so checking one always unchecks the
        ' other.
        Use1ClickToolStripMenuItem.Checked = True
        Use2ClicksToolStripMenuItem.Checked = False
    End Sub

    'toggle use of double click to edit a function
    Private Sub Use2ClicksToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles Use2ClicksToolStripMenuItem.Click
        Use2ClicksToolStripMenuItem.Checked = True
        Use1ClickToolStripMenuItem.Checked = False
    End Sub

#End Region

#Region "User-drawn Labels"

    'Draw a label on the graph
    Private Sub ApplyLabelToGraph()

        Dim LabelDesc As String = String.Empty

        Dim oItem As Object

        ' During an add or edit, the label describes the expression being entered. Calling
        ' GetGraphType first refreshes GraphType before the text is built.
        If EditFlag Or AddFlag Then

            GraphType = GetGraphType()
            LabelDesc = GraphID & " = " & NewCurrentExpression

        Else

            'Get the selected function from the function list
            For Each oItem In List1.SelectedItems
                ' If several items are selected, the last one in SelectedItems supplies the text.
                LabelDesc = oItem.ToString
            Next

        End If

        ' An empty description means there was no selection and no function being entered.
        Select Case LabelDesc
            'no function selected - display error message
            Case String.Empty
                MessageBox.Show("Unable to apply label. Function not selected. Click on function to select.", _
                                 "Function Plotter", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Case Else

                ' The counter gives each label a unique name, such as FunctionLabel1 and then
                ' FunctionLabel2.
                controlCount += 1
                '*************************************************************************
                'Define new user-drawn label object
                '*************************************************************************
                NewLabel = New RichLabel
                ' Clicking a label is routed to RemoveLabel.
                AddHandler NewLabel.MouseClick, AddressOf RemoveLabel
                NewLabel.Name = "FunctionLabel" & controlCount.ToString

                ' The text is copied once at creation, so the label does not follow later changes
                ' to the function.
                NewLabel.Text = LabelDesc
                NewLabel.BackColor = Color.AliceBlue
                NewLabel.ForeColor = GraphAxisColor
                NewLabel.BackColor2 = Color.LightBlue

                NewLabel.AutoSize = True
                NewLabel.Stretch = False
                NewLabel.Visible = True
                NewLabel.BorderStyle = BorderStyle.FixedSingle
                ' Each new label appears at the same fixed position on the form. BringToFront
                ' keeps it above the other controls, including the drawing panel.
                NewLabel.Location = New Point(540, 80)
                Me.Controls.Add(NewLabel)
                NewLabel.BringToFront()

        End Select

    End Sub

#End Region

#Region "Print"

    'Print the file of functions
    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles PrintToolStripButton.Click
        ' Forwards to the Print menu item so that the button and the menu share one handler.
        mnuPrint.PerformClick()
    End Sub

    'Print the file of functions
    Private Sub mnuPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrint.Click

        Dim g As PrinterSettings = New PrinterSettings

        Dim fSize As PaperSize


        fSize = Nothing

        ' The first installed paper size whose name contains "A4" is chosen. If none matches,
        ' fSize stays Nothing.
        For Each ps As PaperSize In g.PaperSizes

            If ps.PaperName.Contains("A4") Then

                fSize = ps
                Exit For

            End If

        Next

        PrintDocument1.DefaultPageSettings.PaperSize = fSize
        PrintDocument1.DefaultPageSettings.Landscape = True

        Try
            'Display print dialog box
            PrintDialog1.Document = PrintDocument1

            ' Printing starts only after the user confirms the dialog. Print then runs the
            ' document's page events.
            If PrintDialog1.ShowDialog(Me) = DialogResult.OK Then
                ' Do printing here.
                PrintDocument1.Print()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Function Plotter", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    'preview print.
    Private Sub PrintPreviewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles PrintPreviewToolStripButton.Click
        ' Forwards to the preview menu item so that the button and the menu share one handler.
        mnuPrintPreview.PerformClick()
    End Sub

    'preview print.
    Private Sub mnuPrintPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles mnuPrintPreview.Click
        Try
            PrintPreviewDialog1.Document = PrintDocument1
            ' The preview window is opened at a fixed size of 1000 by 700 pixels.
            PrintPreviewDialog1.Width = 1000
            PrintPreviewDialog1.Height = 700
            PrintPreviewDialog1.ShowDialog()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Function Plotter", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    'set up the page for A4 size or other.
    Private Sub mnuPageSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles mnuPageSetup.Click

        Try
            With PageSetupDialog1
                .Document = PrintDocument1
                .PageSettings = PrintDocument1.DefaultPageSettings

                ' The page settings are preset to A4, landscape and metric units before the dialog
                ' opens, so those values are shown as the starting choice.
                .PageSettings.PaperSize.RawKind = PaperKind.A4

                .PageSettings.Landscape = True

                .EnableMetric = True

            End With

            ' If the dialog is cancelled, the handler exits without changing the document. If the
            ' user clicks OK, the chosen settings become the document defaults used by printing
            ' and preview.
            If PageSetupDialog1.ShowDialog() <> DialogResult.OK Then
                Exit Sub
            Else
                PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Function Plotter", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

#End Region


End Class
