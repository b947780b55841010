''' <summary>
''' One short test for each thing the program does, driven through its own main window.
''' </summary>
Public Class JobTests

    <Fact>
    Sub Start_WritesDefaultSettingsAndListsTheSampleFunctions()
        ' On a first start the program should write its ini file with a default X minimum of -10,
        ' label the window as using the sample functions, and fill both lists with the same five
        ' entries. No dialog may appear.
        Run(Sub(form)
                Assert.True(File.Exists(Path.Combine(AppFolder, "functionplotter.ini")))
                Assert.Equal("-10", GetIniString("X-axisPlotRangeMin=", IniFileName))
                Assert.Equal("Function Plotter - Using Sample Functions", form.Text)
                Assert.Equal(5, form.List1.Items.Count)
                ' List1 holds the function text and List2 holds the line style at the same index,
                ' so the two counts must always match.
                Assert.Equal(form.List1.Items.Count, form.List2.Items.Count)
                Assert.Empty(Dialogs)
            End Sub)
    End Sub

    <Fact>
    Sub Plot_DrawsEachCheckedFunctionInItsColour()
        Run(Sub(form)
                ' Each of these sample colours must cover more than 50 pixels of the plot. Dark
                ' green must cover none, so an unchecked function must not be drawn. Gray pixels
                ' come from the grid.
                Assert.True(CountPixels(Color.Red) > 50)
                Assert.True(CountPixels(Color.Blue) > 50)
                Assert.True(CountPixels(Color.Maroon) > 50)
                Assert.True(CountPixels(Color.Indigo) > 50)
                Assert.Equal(0, CountPixels(Color.DarkGreen))
                Assert.True(CountPixels(Color.Gray) > 50)
                Assert.Contains("{sin(x)}", form.StatusLabel.Text)
                ' A repaint the program did not ask for (a dialog or menu closing over it) keeps the plot.
                ActionFlag = ""
                ' The panel is drawn again into a fresh bitmap after ActionFlag is cleared. Red
                ' must still appear, which shows that a repaint the program did not request keeps
                ' the existing plot.
                Dim shown As New Bitmap(form.PanelDraw.Width, form.PanelDraw.Height)
                form.PanelDraw.DrawToBitmap(shown, New Rectangle(0, 0, shown.Width, shown.Height))
                Assert.True(CountPixels(Color.Red, shown) > 50)
            End Sub)
    End Sub

    <Fact>
    Sub AddFunction_PreviewsWithImpliedMultiplicationAndSavesChecked()
        Run(Sub(form)
                ' Gold is chosen before typing, so the preview is drawn in gold as soon as the
                ' text changes.
                form.mnuAddFunction.PerformClick()
                form.ButtonGold.PerformClick()
                form.EditFunctionTextBox.Text = "2x"
                ' Setting the text alone triggers the rewrite from "2x" to "2*x"; no other call is
                ' made in between.
                Assert.Equal("2*x", form.EditFunctionTextBox.Text)
                Assert.True(CountPixels(Color.Gold) > 50)
                form.SaveButton.PerformClick()
                ' The five sample functions occupy indices 0 to 4, so the new one lands at 5. Its
                ' List2 entry starts with the gold colour and a 0 field.
                Assert.Equal("f(x) =2*x", form.List1.Items(5))
                Assert.True(form.List1.GetItemChecked(5))
                Assert.StartsWith("|  |Gold|0|", form.List2.Items(5))

                form.mnuFunctionAdd.PerformClick()
                ' Raising OnClick on the label opens the function list. Selecting index 4 and
                ' double-clicking it puts "sin(x)" into the empty editor.
                Raise(form.PopFunctionLabel, "OnClick", EventArgs.Empty)
                Assert.True(form.FunctionListBox.Visible)
                form.FunctionListBox.SelectedIndex = 4
                Raise(form.FunctionListBox, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0))
                Assert.Equal("sin(x)", form.EditFunctionTextBox.Text)
                ' The a of tan is not taken for the variable.
                form.PolarRadioButton.Checked = True
                form.ButtonDarkGreen.PerformClick()
                form.EditFunctionTextBox.Text = "tan(a)"
                Assert.True(CountPixels(Color.DarkGreen) > 50)
                ' Discard must leave six entries: the five samples plus the 2*x saved above, and
                ' not the tan(a) preview.
                form.DiscardButton.PerformClick()
                Assert.Equal(6, form.List1.Items.Count)
            End Sub)
    End Sub

    <Fact>
    Sub EditFunction_FillsTheEditorAndSaveReplacesIt()
        Run(Sub(form)
                ' With nothing selected, Edit must show exactly one message. Single fails if there
                ' are none or several.
                form.mnuEditFunction.PerformClick()
                Pump()
                Assert.Contains("No function is selected", Dialogs.Single())
                form.List1.SelectedIndex = 1
                form.mnuEditFunction.PerformClick()
                ' Editing item 1 loads its expression, its Cartesian type and its blue line colour
                ' into the editor. Save then replaces the item in place: the count stays at 5 and
                ' the colour stays blue.
                Assert.Equal("x^2/4-3", form.EditFunctionTextBox.Text)
                Assert.True(form.CartesianRadioButton.Checked)
                Assert.Equal(Color.Blue, form.PanelLineColor.BackColor)
                form.EditFunctionTextBox.Text = "x+1"
                form.SaveButton.PerformClick()
                Assert.Equal("f(x) =x+1", form.List1.Items(1))
                Assert.StartsWith("|  |Blue|", form.List2.Items(1))
                Assert.Equal(5, form.List1.Items.Count)
            End Sub)
    End Sub

    <Fact>
    Sub RemoveFunction_LeavesTheOthersInTheirOwnColours()
        Run(Sub(form)
                ' Remove with nothing selected must produce a single "Could not remove function"
                ' message.
                form.mnuRemoveFunction.PerformClick()
                Pump()
                Assert.Contains("Could not remove function", Dialogs.Single())
                ' The test turns on plot-one-at-a-time before selecting index 0, the red sin(x)
                ' item, then removes it.
                form.PlotOneAtaTimeToolStripMenuItem.PerformClick()
                form.List1.SelectedIndex = 0
                form.RemoveFunctionToolStripMenuItem.PerformClick()
                ' Both lists shrink together from 5 to 4. No red pixels may remain, while blue,
                ' the colour of the next item, must still be drawn, so the colours move with their
                ' functions.
                Assert.Equal(4, form.List1.Items.Count)
                Assert.Equal(4, form.List2.Items.Count)
                Pump()
                Assert.Equal(0, CountPixels(Color.Red))
                Assert.True(CountPixels(Color.Blue) > 50)
            End Sub)
    End Sub

    <Fact>
    Sub LineColourAndWidth_AreKeptWhenSaved()
        Run(Sub(form)
                form.AddFunctionToolStripMenuItem.PerformClick()
                form.EditFunctionTextBox.Text = "x"
                form.ButtonMaroon.PerformClick()
                Assert.True(CountPixels(Color.Maroon) > 50)
                ' Raising OnClick twice passes the function list and opens the colour picker.
                ' Picking Gold there changes the line colour panel at once.
                Raise(form.PopFunctionLabel, "OnClick", EventArgs.Empty)
                Raise(form.PopFunctionLabel, "OnClick", EventArgs.Empty)
                Assert.True(form.ColorPicker.Visible)
                form.ColorPicker.SelectedItem = Color.Gold
                Assert.Equal(Color.Gold, form.PanelLineColor.BackColor)
                form.line3Button.PerformClick()
                form.SaveButton.PerformClick()
                ' The fourth field holds the width, 3 from line3Button, and the colour comes from
                ' the picker, not the earlier maroon button.
                Assert.Equal("|  |Gold|0|3|Line", form.List2.Items(5))
            End Sub)
    End Sub

    <Fact>
    Sub PlotRange_BoxesAndButtonsSetTheDomainAndRange()
        Run(Sub(form)
                form.DomainMin.Text = "-2"
                form.DomainMax.Text = "6"
                ' Typing in the box updates XaxisPlotRange1 without any button press. Centre axes
                ' then keeps the width of -2..6, which is 8, and centres it: -4..4.
                Assert.Equal(-2D, XaxisPlotRange1)
                form.CentreAxesButton.PerformClick()
                Assert.Equal("-4", form.DomainMin.Text)
                Assert.Equal("4", form.DomainMax.Text)
                form.SameXYscaleButton.PerformClick()
                Assert.Equal("-" & form.DomainMax.Text, form.DomainMin.Text)
                ' Same XY scale makes the domain symmetric, with a half-width of the panel width
                ' in Y units, rounded and then integer-divided by 2. For example, a 600-pixel
                ' panel at a y scale of 30 gives 20 units, so the domain is -10..10.
                Assert.Equal(Convert.ToInt32(form.PanelDraw.Width / yscaleValue) \ 2, CInt(form.DomainMax.Text))
                ' Default range restores -10..10 on both axes.
                form.DefaultRangeButton.PerformClick()
                Assert.Equal("-10", form.DomainMin.Text)
                Assert.Equal("10", form.RangeMax.Text)
            End Sub)
    End Sub

    <Fact>
    Sub Toolbar_MovesZoomsAndTogglesTheGrid()
        Run(Sub(form)
                Click(form.LeftToolStripButton)
                ' Each move shifts the range by one unit: Left moves the domain minimum from -10
                ' to -11, and Up moves the range maximum from 10 to 11. Right and Down undo those
                ' shifts before the zoom checks.
                Assert.Equal("-11", form.DomainMin.Text)
                Click(form.RightToolStripButton)
                Click(form.UpToolStripButton)
                Assert.Equal("11", form.RangeMax.Text)
                Click(form.DownToolStripButton)
                form.RangeMin.Text = "-5"
                form.RangeMax.Text = "5"
                ' Zoom in halves the domain -10..10 to -5..5, and the label tick step must follow
                ' the tick step. Zoom out doubles it again, so a range set to -5..5 returns to -5
                ' after one zoom in and one zoom out. Val is used so that "-5" and "-5.0" compare
                ' equal.
                Click(form.ZoomInToolStripButton)
                Assert.Equal("5", form.DomainMax.Text)
                Assert.Equal(XtickStepSize, XLabelTickStepSize)
                Click(form.ZoomOutToolStripButton)
                Assert.Equal(-5.0, Val(form.RangeMin.Text))
                ' The grid button unchecks the grid check box. After the repaint, fewer than 50
                ' gray pixels may remain. Checking the box again sets DrawGridLines.
                Click(form.GridToolStripButton)
                Assert.False(form.DrawGridCheckBox.Checked)
                Pump()
                Assert.True(CountPixels(Color.Gray) < 50)
                form.DrawGridCheckBox.Checked = True
                Assert.True(DrawGridLines)
            End Sub)
    End Sub

    <Fact>
    Sub Labels_ShowTheFunctionAndAreHiddenOrDiscarded()
        Run(Sub(form)
                form.List1.SelectedIndex = 0
                ' The toolbar button and the menu item each add one RichLabel holding the selected
                ' function's text, which gives two labels.
                Click(form.LabelToolStripButton)
                form.mnuDrawLabel.PerformClick()
                Dim labels = form.Controls.OfType(Of RichLabel)().ToList()
                Assert.Equal(2, labels.Count)
                Assert.Equal("f(x) =sin(x)", labels(0).Text)
                ' A right click hides only that label. Discard labels then removes every RichLabel
                ' from the form, and Clear graph unchecks all functions, so no red remains.
                Raise(labels(0), "OnMouseClick", New MouseEventArgs(MouseButtons.Right, 1, 2, 2, 0))
                Assert.False(labels(0).Visible)
                form.PanelContextDiscardLabels.PerformClick()
                Assert.Empty(form.Controls.OfType(Of RichLabel)())
                form.mnuFunctionClearGraph.PerformClick()
                Assert.Empty(form.List1.CheckedItems)
                Pump()
                Assert.Equal(0, CountPixels(Color.Red))
            End Sub)
    End Sub

    <Fact>
    Sub ListOptions_ClickModeAndPlotOneAtATime()
        Run(Sub(form)
                ' Choosing two clicks clears the one-click option and leaves CheckOnClick off even
                ' after the list is clicked.
                form.Use2ClicksToolStripMenuItem.PerformClick()
                Assert.False(form.Use1ClickToolStripMenuItem.Checked)
                Raise(form.List1, "OnClick", EventArgs.Empty)
                Assert.False(form.List1.CheckOnClick)
                Assert.True(form.PlotOneAtaTimeToolStripMenuItem.Checked)
                ' With plot-one-at-a-time on, selecting index 2 leaves only sqr(x) checked.
                ' Clicking the option again turns it off.
                form.List1.SelectedIndex = 2
                Assert.Equal({"f(x) =sqr(x)"}, form.List1.CheckedItems.Cast(Of String)().ToArray())
                form.PlotOneAtaTimeToolStripMenuItem.PerformClick()
                Assert.False(form.PlotOneAtaTimeToolStripMenuItem.Checked)
            End Sub)
    End Sub

    <Fact>
    Sub Files_SaveNewOpenAndSettingsKeptAcrossStarts()
        Dim graph As String = Path.Combine(AppFolder, "SampleFunctions.graph")
        Dim other As String = Path.Combine(AppFolder, "Other.graph")
        Run(Sub(form)
                ' A saved line is the List1 text followed by the List2 fields. The first line is
                ' the red sin(x) sample with width 2.
                Click(form.SaveToolStripButton)
                Assert.Equal("*f(x) =sin(x)|  |Red|0|2|Line", File.ReadAllLines(graph)(0))
                form.DomainMax.Text = "7"
                form.List1.SelectedIndex = 2
                form.RemoveFunctionToolStripMenuItem.PerformClick()
                ' After the domain change and a removal, Exit asks for a file name exactly once.
                ' ChooseFile(other) answers it, so Other.graph receives the four remaining
                ' functions.
                form.mnuExit.PerformClick()
                Pump()
                Assert.Equal("Save Function List as ...: ", Dialogs.Single())
            End Sub, ChooseFile(other))
        Assert.Equal(4, File.ReadAllLines(other).Length)
        ' The second start keeps the domain maximum of 7 and still loads the sample file with five
        ' functions, because the removal was saved only to Other.graph. Its asserts depend on the
        ' files left by the first start.
        Run(Sub(form)
                Assert.Equal("7", form.DomainMax.Text)
                Assert.EndsWith("SampleFunctions.graph", form.Text)
                Assert.Equal(5, form.List2.Items.Count)
                ' New clears the plot. A gold function is then added alone, and Open of the sample
                ' file must replace it, bringing back five functions and no gold pixels.
                form.NewMenuItem.PerformClick()
                Pump()
                Assert.Equal(0, CountPixels(Color.Red))
                form.mnuAddFunction.PerformClick()
                form.ButtonGold.PerformClick()
                form.EditFunctionTextBox.Text = "x"
                form.SaveButton.PerformClick()
                Assert.StartsWith("|  |Gold|", form.List2.Items.Cast(Of String)().Single())
                form.mnuOpen.PerformClick()
                Pump()
                Assert.Equal("Open: ", Dialogs.Single())
                Assert.Equal(5, form.List2.Items.Count)
                Assert.Equal(0, CountPixels(Color.Gold))
            End Sub, ChooseFile(graph), keepFiles:=True)
    End Sub

    <Fact>
    Sub SettingsDialog_SwapsAReversedRangeClampsTheStepAndSavesOnOK()
        Run(Sub(form)
                form.mnuSettings.PerformClick()
                Pump()
                ' The first dialog enters the domain reversed (5 then -5) and a step of 5. The
                ' result must be the domain -5..5 with a step of 1, written to the ini file, and a
                ' bisque background.
                Assert.Equal("-5", form.DomainMin.Text)
                Assert.Equal(1D, StepSizeValue)
                Assert.Equal("-5", GetIniString("X-axisPlotRangeMin=", IniFileName))
                Assert.Equal("Bisque", GraphBackColor.Name)
                form.mnuSettings.PerformClick()
                Pump()
                ' The second dialog turns on the same XY scale and a lavender background. Both are
                ' saved, and the functions are drawn over the new background.
                Assert.Equal("True", GetIniString("SameXYscale=", IniFileName))
                Assert.True(CountPixels(Color.Lavender) > 1000)
                Assert.True(CountPixels(Color.Red) > 50)
                form.mnuSettings.PerformClick()
                Pump()
                ' The third dialog applies bisque and then cancels, so the background must be
                ' lavender again.
                Assert.True(CountPixels(Color.Lavender) > 1000)
            End Sub, Sub(dialog)
                         Dim settings = DirectCast(dialog, SettingsForm)
                         ' The dialog handler tells the three settings dialogs apart by how many
                         ' dialogs have been recorded so far.
                         If Dialogs.Count = 1 Then
                             settings.XaxisPlotRange1TextBox.Text = "5"
                             settings.XaxisPlotRange2Textbox.Text = "-5"
                             settings.GraphStepSizeComboBox.Text = "5"
                             settings.cboBgColor.SelectedItem = Color.Bisque
                         ElseIf Dialogs.Count = 2 Then
                             settings.SameXYscaleCheckBox.Checked = True
                             settings.cboBgColor.SelectedItem = Color.Lavender
                         Else
                             ' Apply shows Bisque; Cancel must bring Lavender back.
                             settings.cboBgColor.SelectedItem = Color.Bisque
                             settings.ApplyButton.PerformClick()
                             Pump()
                             settings.CancelBtn.PerformClick()
                             Exit Sub
                         End If
                         settings.OKButton.PerformClick()
                     End Sub)
        ' On the next start the saved same-XY-scale setting gives a symmetric domain computed from
        ' the panel, so the maximum is no longer the 5 typed earlier.
        Run(Sub(form)
                Assert.True(SameXYscale)
                Assert.Equal("-" & form.DomainMax.Text, form.DomainMin.Text)
                Assert.NotEqual("5", form.DomainMax.Text)
            End Sub, keepFiles:=True)
    End Sub

    <Fact>
    Sub DataTable_TabulatesTheSelectedFunctionAndExports()
        Dim rows As New List(Of String)
        Run(Sub(form)
                form.List1.SelectedIndex = 0
                form.mnuTableTool.PerformClick()
                ' Selecting item 0 and opening the table tool names the selected function in the
                ' data table menu item.
                Assert.Equal("Data table for: f(x) =sin(x)", form.mnuDataTable.Text)
                form.mnuDataTable.PerformClick()
                Pump()
            End Sub, Sub(dialog)
                         ' Any dialog other than the table is closed with OK, so only the table is
                         ' driven.
                         If TypeOf dialog IsNot TableForm2 Then
                             dialog.DialogResult = DialogResult.OK
                             Exit Sub
                         End If
                         Dim table = DirectCast(dialog, TableForm2)
                         ' Rows are read after Calculate runs. Each row joins its cells with
                         ' spaces.
                         table.CalculateButton.PerformClick()
                         For Each row As ListViewItem In table.XYListView.Items
                             rows.Add(String.Join(" ", row.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(cell) cell.Text)))
                         Next
                         table.ClipboardExportButton.PerformClick()
                         ' The spreadsheet export button may raise a Win32Exception. It is
                         ' ignored, and the test still expects the .csv file in the home folder.
                         Try
                             table.ExcelExportButton.PerformClick()
                         Catch ex As ComponentModel.Win32Exception
                         End Try
                         table.CloseButton.PerformClick()
                     End Sub)
        ' The first row is x = -5, where sin(-5) is about 0.9589, shown as 0.96. Row 101 is x =
        ' 5.0, where sin(5) is about -0.9589. The CSV's second row, x = -4.9, shows a step of 0.1.
        Assert.Equal(102, rows.Count)
        Assert.Equal("1. -5 0.96", rows(0))
        Assert.Equal("101. 5.0 -0.96", rows(100).Trim)
        Assert.Contains("Done exporting to clipboard.", Dialogs(1))
        Assert.StartsWith("1., -5, 0.96" & vbCrLf & "2., -4.9, 0.98", File.ReadAllText(Path.Combine(Home, "FunctionPlotterData.csv")))
    End Sub

    <Fact>
    Sub Print_PreviewsAndPrintsOnTheStandInPrinter()
        ' The home folder is the sixth colon-separated field of the current user's line in
        ' /etc/passwd. Printed output is looked for in its PDF subfolder.
        Dim pdfFolder As String = Path.Combine(File.ReadAllLines("/etc/passwd").First(Function(line) line.StartsWith(Environment.UserName & ":")).Split(":"c)(5), "PDF")
        ' Files already in the folder are counted first so that only a new file counts.
        Dim before As Integer = If(Directory.Exists(pdfFolder), Directory.GetFiles(pdfFolder).Length, 0)
        Run(Sub(form)
                form.mnuPageSetup.PerformClick()
                Click(form.PrintToolStripButton)
                Click(form.PrintPreviewToolStripButton)
                Pump()
            End Sub, Sub(dialog)
                         ' The Print dialog is confirmed with its OK button. The page setup and
                         ' preview dialogs are only closed, which gives three dialogs in all.
                         If dialog.Text = "Print" Then
                             Descendants(dialog).OfType(Of Button)().First(Function(button) button.Text = "OK").PerformClick()
                         Else
                             dialog.Close()
                         End If
                     End Sub)
        Assert.Equal(3, Dialogs.Count)
        Dim waited As Integer = 0
        ' Printing finishes on its own, so the folder is polled every 500 ms for up to 30 seconds
        ' until it holds more files than before.
        While waited < 30000 AndAlso (Not Directory.Exists(pdfFolder) OrElse Directory.GetFiles(pdfFolder).Length = before)
            Threading.Thread.Sleep(500)
            waited += 500
        End While
        Assert.True(Directory.GetFiles(pdfFolder).Length > before, String.Join(" | ", Dialogs))
    End Sub

    <Fact>
    Sub Help_ShowsAboutQuickHelpAndTheGuide()
        Dim help As String = ""
        Run(Sub(form)
                ' About, quick help and the guide are opened in that order, and the recorded
                ' dialogs follow that order. The quick help text is captured before its form is
                ' closed.
                form.mnuAbout.PerformClick()
                form.QuickHelpToolStripMenuItem.PerformClick()
                form.HelpToolStripMenuItem.PerformClick()
                Pump()
            End Sub, Sub(dialog)
                         If TypeOf dialog Is QuickHelpForm Then help = DirectCast(dialog, QuickHelpForm).HelpTextBox.Text
                         dialog.Close()
                     End Sub)
        Assert.Equal("About Function Plotter: ", Dialogs(0))
        Assert.Equal("Function Plotter Quick Help: ", Dialogs(1))
        Assert.Equal("Function Plotter: FunctionPlotter.pdf not found.", Dialogs(2))
        Assert.Contains("x(t) = 3*cos(t)", help)
        Assert.True(File.Exists(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "FunctionPlotter.pdf")))
    End Sub

    <Fact>
    Sub StatusBar_ShowsXAndYUnderThePointer()
        Run(Sub(form)
                ' The point (2, 3) is turned into pixels from the offsets and scales. The y term
                ' is subtracted because screen y grows downward. The status bar must read it back
                ' within 0.05.
                Raise(form.PanelDraw, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, CInt(xoffset + 2 * xscaleValue), CInt(yoffset - 3 * yscaleValue), 0))
                Assert.InRange(CDbl(form.StatusLabelX.Text.Replace(" x = ", "")), 1.95, 2.05)
                Assert.InRange(CDbl(form.StatusLabely.Text.Replace(" y = ", "")), 2.95, 3.05)
            End Sub)
    End Sub

    <Fact>
    Sub Registration_ResetClearsTheKeyAndNoKeyIsAccepted()
        Run(Sub(form)
                ' The reset button must clear a stored registration key.
                Global.FunctionPlotter.My.Settings.RegistrationKey = "Some Key"
                form.Button2.PerformClick()
                Assert.Equal("", Global.FunctionPlotter.My.Settings.RegistrationKey)
                Global.FunctionPlotter.My.MyProject.Forms.RegistrationForm.ShowDialog()
                ' Any key typed in the registration form is refused, and Quit sets quitProgram.
                ' The second recorded dialog is the refusal message.
                Assert.False(RegistrationSuccessfull)
                Assert.True(quitProgram)
                Global.FunctionPlotter.My.MyProject.Forms.EvaluationForm.ShowDialog()
            End Sub, Sub(dialog)
                         If TypeOf dialog Is RegistrationForm Then
                             DirectCast(dialog, RegistrationForm).KeyTextBox.Text = "ABCD-1234"
                             DirectCast(dialog, RegistrationForm).RegisterButton.PerformClick()
                             DirectCast(dialog, RegistrationForm).QuitButton.PerformClick()
                         ElseIf TypeOf dialog Is EvaluationForm Then
                             ' The evaluation form is left through its Continue button and must be
                             ' the last dialog recorded.
                             DirectCast(dialog, EvaluationForm).ContinueButton.PerformClick()
                         Else
                             dialog.DialogResult = DialogResult.OK
                         End If
                     End Sub)
        Assert.Contains("The product registration key is invalid.", Dialogs(1))
        Assert.Equal("Function Plotter Evaluation: ", Dialogs.Last())
    End Sub

End Class
