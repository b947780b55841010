''' <summary>
''' One short test a job of the program, driven through its own main window.
''' </summary>
Public Class JobTests

    <Fact>
    Sub Start_WritesDefaultSettingsAndPlotsTheSampleFunctions()
        Run(Sub(form)
                Assert.True(File.Exists(Path.Combine(AppFolder, "functionplotter.ini")))
                Assert.Equal("-10", GetIniString("X-axisPlotRangeMin=", IniFileName))
                Assert.Equal(5, form.List1.Items.Count)
                Assert.Equal(form.List1.Items.Count, form.List2.Items.Count)
                Assert.Equal("Function Plotter - Using Sample Functions", form.Text)
                Assert.True(CountPixels(Color.Red) > 50)
            End Sub)
    End Sub

End Class
