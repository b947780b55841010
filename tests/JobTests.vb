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

End Class
