''' <summary>
''' One short test a job of the program, driven through its own main window.
''' </summary>
Public Class JobTests

    <Fact>
    Sub Start_WritesDefaultSettingsAndListsTheSampleFunctions()
        Run(Sub(form)
                Assert.True(File.Exists(Path.Combine(AppFolder, "functionplotter.ini")))
                Assert.Equal("-10", GetIniString("X-axisPlotRangeMin=", IniFileName))
                Assert.Equal("Function Plotter - Using Sample Functions", form.Text)
                Assert.Equal(5, form.List1.Items.Count)
                Assert.Equal(form.List1.Items.Count, form.List2.Items.Count)
                Assert.Empty(Dialogs)
            End Sub)
    End Sub

    <Fact>
    Sub Plot_DrawsEachCheckedFunctionInItsColour()
        Run(Sub(form)
                Assert.True(CountPixels(Color.Red) > 50)
                Assert.True(CountPixels(Color.Blue) > 50)
                Assert.True(CountPixels(Color.Maroon) > 50)
                Assert.True(CountPixels(Color.Indigo) > 50)
                Assert.Equal(0, CountPixels(Color.DarkGreen))
                Assert.Contains("{sin(x)}", form.StatusLabel.Text)
            End Sub)
    End Sub

    <Fact>
    Sub AddFunction_PreviewsWithImpliedMultiplicationAndSavesChecked()
        Run(Sub(form)
                form.mnuAddFunction.PerformClick()
                form.ButtonGold.PerformClick()
                form.EditFunctionTextBox.Text = "2x"
                Assert.Equal("2*x", form.EditFunctionTextBox.Text)
                Assert.True(CountPixels(Color.Gold) > 50)
                form.SaveButton.PerformClick()
                Assert.Equal("f(x) =2*x", form.List1.Items(5))
                Assert.True(form.List1.GetItemChecked(5))
                Assert.StartsWith("|  |Gold|0|", form.List2.Items(5))

                form.mnuFunctionAdd.PerformClick()
                Raise(form.PopFunctionLabel, "OnClick", EventArgs.Empty)
                Assert.True(form.FunctionListBox.Visible)
                form.FunctionListBox.SelectedIndex = 4
                Raise(form.FunctionListBox, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0))
                Assert.Equal("sin(x)", form.EditFunctionTextBox.Text)
                form.DiscardButton.PerformClick()
                Assert.Equal(6, form.List1.Items.Count)
            End Sub)
    End Sub

    <Fact>
    Sub EditFunction_FillsTheEditorAndSaveReplacesIt()
        Run(Sub(form)
                form.mnuEditFunction.PerformClick()
                Pump()
                Assert.Contains("No function is selected", Dialogs.Single())
                form.List1.SelectedIndex = 1
                form.mnuEditFunction.PerformClick()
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
                form.mnuRemoveFunction.PerformClick()
                Pump()
                Assert.Contains("Could not remove function", Dialogs.Single())
                form.PlotOneAtaTimeToolStripMenuItem.PerformClick()
                form.List1.SelectedIndex = 0
                form.RemoveFunctionToolStripMenuItem.PerformClick()
                Assert.Equal(4, form.List1.Items.Count)
                Assert.Equal(4, form.List2.Items.Count)
                form.PanelContextRedraw.PerformClick()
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
                form.ColorPicker.SelectedItem = Color.Gold
                Assert.Equal(Color.Gold, form.PanelLineColor.BackColor)
                form.line3Button.PerformClick()
                form.SaveButton.PerformClick()
                Assert.Equal("|  |Gold|0|3|Line", form.List2.Items(5))
            End Sub)
    End Sub

    <Fact>
    Sub PlotRange_BoxesAndButtonsSetTheDomainAndRange()
        Run(Sub(form)
                form.DomainMin.Text = "-2"
                form.DomainMax.Text = "6"
                Assert.Equal(-2D, XaxisPlotRange1)
                form.CentreAxesButton.PerformClick()
                Assert.Equal("-4", form.DomainMin.Text)
                Assert.Equal("4", form.DomainMax.Text)
                form.SameXYscaleButton.PerformClick()
                Assert.Equal("-" & form.DomainMax.Text, form.DomainMin.Text)
                Assert.Equal(Convert.ToInt32(form.PanelDraw.Width / yscaleValue) \ 2, CInt(form.DomainMax.Text))
                form.DefaultRangeButton.PerformClick()
                Assert.Equal("-10", form.DomainMin.Text)
                Assert.Equal("10", form.RangeMax.Text)
            End Sub)
    End Sub

    <Fact>
    Sub Toolbar_MovesZoomsAndTogglesTheGrid()
        Run(Sub(form)
                Click(form.LeftToolStripButton)
                Assert.Equal("-11", form.DomainMin.Text)
                Click(form.RightToolStripButton)
                Click(form.UpToolStripButton)
                Assert.Equal("11", form.RangeMax.Text)
                Click(form.DownToolStripButton)
                Click(form.ZoomInToolStripButton)
                Assert.Equal("5", form.DomainMax.Text)
                Click(form.ZoomOutToolStripButton)
                Assert.Equal("-10", form.RangeMin.Text)
                Click(form.GridToolStripButton)
                Assert.False(form.DrawGridCheckBox.Checked)
                form.DrawGridCheckBox.Checked = True
                Assert.True(DrawGridLines)
            End Sub)
    End Sub

    <Fact>
    Sub Labels_ShowTheFunctionAndAreHiddenOrDiscarded()
        Run(Sub(form)
                form.List1.SelectedIndex = 0
                Click(form.LabelToolStripButton)
                form.mnuDrawLabel.PerformClick()
                Dim labels = form.Controls.OfType(Of RichLabel)().ToList()
                Assert.Equal(2, labels.Count)
                Assert.Equal("f(x) =sin(x)", labels(0).Text)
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
                form.Use2ClicksToolStripMenuItem.PerformClick()
                Assert.False(form.Use1ClickToolStripMenuItem.Checked)
                Raise(form.List1, "OnClick", EventArgs.Empty)
                Assert.False(form.List1.CheckOnClick)
                Assert.True(form.PlotOneAtaTimeToolStripMenuItem.Checked)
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
                Click(form.SaveToolStripButton)
                Assert.Equal("*f(x) =sin(x)|  |Red|0|2|Line", File.ReadAllLines(graph)(0))
                form.DomainMax.Text = "7"
                form.List1.SelectedIndex = 2
                form.RemoveFunctionToolStripMenuItem.PerformClick()
                form.mnuExit.PerformClick()
                Pump()
                Assert.Equal("Save Function List as ...: ", Dialogs.Single())
            End Sub, ChooseFile(other))
        Assert.Equal(4, File.ReadAllLines(other).Length)
        Run(Sub(form)
                Assert.Equal("7", form.DomainMax.Text)
                Assert.EndsWith("SampleFunctions.graph", form.Text)
                Assert.Equal(5, form.List2.Items.Count)
                form.NewMenuItem.PerformClick()
                Assert.Empty(form.List2.Items)
                form.mnuOpen.PerformClick()
                Pump()
                Assert.Equal("Open: ", Dialogs.Single())
                Assert.Equal(5, form.List2.Items.Count)
            End Sub, ChooseFile(graph), keepFiles:=True)
    End Sub

End Class
