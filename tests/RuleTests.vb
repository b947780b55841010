''' <summary>
''' The rules the program rests on: the evaluator, the expression rewriting, the ini and .graph files,
''' the Settings dialog's checks and the data table's checks.
''' </summary>
Public Class RuleTests

    ''' <summary>
    ''' Radians are on unless a test passes False, so trigonometric cases elsewhere expect radian
    ''' results.
    ''' </summary>
    Private Function Evaluate(ByVal expression As String, Optional ByVal radians As Boolean = True) As String
        Return EvaluateExpression.EvaluateExpression3(expression, True, radians)
    End Function

    ''' <summary>
    ''' Each case pins a precedence or associativity rule, traced from the expected value. "8-3-2"
    ''' is 3, so subtraction runs left to right. "2^3^2" is 64, so powers are also taken left to
    ''' right, as (2^3)^2 and not 2^9. "-2^2" is 4, so unary minus binds tighter than ^. "7 mod 4 +
    ''' 1" is 2, so + is applied before mod, as 7 mod 5. Strings use single quotes, and &amp; joins
    ''' a string with a number.
    ''' </summary>
    <Theory>
    <InlineData("2+3*4", "14")>
    <InlineData("8-3-2", "3")>
    <InlineData("2^3^2", "64")>
    <InlineData("-2^2", "4")>
    <InlineData("(2+3)*4", "20")>
    <InlineData("7 mod 4 + 1", "2")>
    <InlineData("7\2", "3")>
    <InlineData("1<2 and 2<=3", "True")>
    <InlineData("not 1=2", "True")>
    <InlineData("1<>1 or 2>3", "False")>
    <InlineData("2E3+1", "2001")>
    <InlineData("1.5E-3", "0.0015")>
    <InlineData("'HELLO' & 1", "HELLO1")>
    Sub Evaluator_AppliesPrecedenceAndOperators(ByVal expression As String, ByVal expected As String)
        Assert.Equal(expected, Evaluate(expression))
    End Sub

    ''' <summary>
    ''' The cases show the function conventions: log is base 10 and ln is natural. int rounds down,
    ''' so -2.5 gives -3 and not -2. The arctan(1)*4 case shows results are written to 15
    ''' significant digits.
    ''' </summary>
    <Theory>
    <InlineData("sqr(16)", "4")>
    <InlineData("log(1000)", "3")>
    <InlineData("ln(e)", "1")>
    <InlineData("abs(-3)", "3")>
    <InlineData("int(-2.5)", "-3")>
    <InlineData("cos(pi)", "-1")>
    <InlineData("arctan(1)*4", "3.14159265358979")>
    <InlineData("cosh(0)+sinh(0)", "1")>
    <InlineData("arctanh(0)", "0")>
    Sub Evaluator_KnowsItsFunctionsAndConstants(ByVal expression As String, ByVal expected As String)
        Assert.Equal(expected, Evaluate(expression))
    End Sub

    ''' <summary>
    ''' With radians off, sin takes degrees (sin 30° = 0.5) and arcsin returns degrees. The third
    ''' assertion confirms that the flag really switches the unit.
    ''' </summary>
    <Fact>
    Sub Evaluator_TakesDegreesWhenRadiansAreOff()
        Assert.Equal("0.5", Evaluate("sin(30)", False))
        Assert.Equal("90", Evaluate("arcsin(1)", False))
        Assert.NotEqual("0.5", Evaluate("sin(30)", True))
    End Sub

    ''' <summary>
    ''' Every error comes back as a string starting with "? ". The exact text matters, including the
    ''' trailing spaces that differ between messages. An error raised inside an operand, as in
    ''' "1+sqr(-1)" or "'a' &amp; sqr(-1)", passes out unchanged instead of being combined by + or
    ''' &amp;. Text positions count from 1: the "(" in "2(3)" is at 2 and the stray ")" in "1+2)" is
    ''' at 4.
    ''' </summary>
    <Theory>
    <InlineData("sqr(-1)", "? -1 is an illegal value for Sqr. ")>
    <InlineData("ln(0)", "? 0 is an illegal value for natural log. ")>
    <InlineData("log(-2)", "? -2 is an illegal value for Log base10. ")>
    <InlineData("arcsin(2)", "? 2 is an illegal value for ArcSin")>
    <InlineData("arccosh(0.5)", "? 0.5 is an illegal value for ArcCosh.")>
    <InlineData("csch(0)", "? 0 is illegal value for Csch.")>
    <InlineData("foo(1)", "? Unknown function.")>
    <InlineData("(1+2", "? End parenthesis not found.")>
    <InlineData("1 = 'a'", "? Wrong operator.")>
    <InlineData("-'a'", "? You can use minus only with numbers.")>
    <InlineData("2 3", "? Unexpected number without previous operator.")>
    <InlineData("1+sqr(-1)", "? -1 is an illegal value for Sqr. ")>
    <InlineData("'a' & sqr(-1)", "? -1 is an illegal value for Sqr. ")>
    <InlineData("2(3)", "? Unexpected text at position 2")>
    <InlineData("1+2)", "? Unexpected text at position 4")>
    Sub Evaluator_AnswersErrorsWithAQuestionMarkText(ByVal expression As String, ByVal expected As String)
        Assert.Equal(expected, Evaluate(expression))
    End Sub

    <Fact>
    Sub Evaluator_ReadsThePointAsTheDecimalPointInAnyCulture()
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        ' The de-DE culture uses a comma as its decimal separator, so this checks that "1.5" is
        ' still read as one and a half. The Finally restores the thread's culture so later tests
        ' are unaffected.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            Assert.Equal("3", Evaluate("1.5*2"))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    <Fact>
    Sub Evaluator_ReportsAMissingOperandWithItsPosition()
        ' A dangling operator is reported at the position after the last token. An empty
        ' expression gives an empty string, not an error.
        Assert.Equal("? Unexpected error in expression at position 2", Evaluate("1+"))
        Assert.Equal(String.Empty, Evaluate(""))
    End Sub

    ''' <summary>
    ''' A multiplication sign is inserted between a number and the variable, between repeated
    ''' variables, and on either side of parentheses. It is also inserted before the constants pi
    ''' and e. Function names stay whole even when they contain the variable's letter: with t as the
    ''' variable, "cot(t)" is unchanged, while "t(1)" becomes "t*(1)". With an empty variable, only
    ''' the parenthesis, function and constant rules apply.
    ''' </summary>
    <Theory>
    <InlineData("2x", "x", "2*x")>
    <InlineData("xxx", "x", "x*x*x")>
    <InlineData("x(x+1)", "x", "x*(x+1)")>
    <InlineData("(x+1)x", "x", "(x+1)*x")>
    <InlineData("x2 + 3.5x", "x", "x*2+3.5*x")>
    <InlineData("xpi+xe", "x", "x*pi+x*e")>
    <InlineData("3a", "a", "3*a")>
    <InlineData("(1)(2)", "", "(1)*(2)")>
    <InlineData("2(3)+(4)5", "", "2*(3)+(4)*5")>
    <InlineData("2sin(1)+(1)cos(1)", "", "2*sin(1)+(1)*cos(1)")>
    <InlineData("2e", "", "2*e")>
    <InlineData("cot(t)+t(1)", "t", "cot(t)+t*(1)")>
    Sub InsertImpliedMultiplication_AddsTheMissingSigns(ByVal expression As String, ByVal variable As String, ByVal expected As String)
        Assert.Equal(expected, InsertImpliedMultiplication(expression, variable))
    End Sub

    <Fact>
    Sub Xreplace_PutsEachValueInParentheses()
        ' Each value is put in parentheses so a negative value keeps its sign as one factor: x*x
        ' with -2 evaluates to 4. The third assertion shows that letters inside function names
        ' (the x in exp, the a in tan) are left alone.
        Assert.Equal("(-2)*(-2)+1", Xreplace("x*x+1", "x"c, "-2"))
        Assert.Equal("4", Evaluate(Xreplace("x*x", "x"c, "-2")))
        Assert.Equal("exp((0))+tan((0))", Xreplace(Xreplace("exp(x)+tan(a)", "x"c, "0"), "a"c, "0"))
    End Sub

    <Fact>
    Sub ReplacePowerTerms_WritesEachWholePowerAsFactors()
        ' Only a whole positive exponent written right after ^ is expanded: x^1 becomes a single x
        ' and x^12 becomes twelve factors. Negative, zero and parenthesised exponents are kept as
        ' powers.
        Assert.Equal("x+x*x*x*x*x*x*x*x*x*x*x*x", ReplacePowerTerms("x^1+x^12"))
        Assert.Equal("x*x+x^-1+x^0+x^(2)", ReplacePowerTerms("x^2+x^-1+x^0+x^(2)"))
    End Sub

    <Fact>
    Sub GetIniString_MatchesTheKeyWithoutCaseAndTakesTheFirstLine()
        ' The file holds two spellings of the same key. The lookup ignores case, takes the first
        ' matching line ("drawgrid= True ") and trims the value. A missing key or a missing file
        ' gives "".
        Dim ini As String = Path.Combine(Home, "rules.ini")
        File.WriteAllText(ini, "StepSize=0.1" & vbCrLf & "drawgrid= True " & vbCrLf & "DrawGrid=False" & vbCrLf & "x" & vbCrLf)
        Assert.Equal("True", GetIniString("DrawGrid=", ini))
        Assert.Equal("0.1", GetIniString("StepSize=", ini))
        Assert.Equal("", GetIniString("Missing=", ini))
        Assert.Equal("", GetIniString("StepSize=", ini & ".none"))
    End Sub

    <Fact>
    Sub IniFile_KeepsThePointInAnyCultureAndFallsBackOnAMissingStep()
        Dim culture = Globalization.CultureInfo.DefaultThreadCurrentCulture
        ' DefaultThreadCurrentCulture is set instead of the current thread's culture because Run
        ' executes the body on a new worker thread, which takes the default. The first run starts
        ' with no files. The second keeps whatever the first left in AppFolder, and its step must
        ' still read back as 0.1 under de-DE.
        Globalization.CultureInfo.DefaultThreadCurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            Run(Sub(form) Assert.Equal(0.1D, StepSizeValue))
            Run(Sub(form) Assert.Equal(0.1D, StepSizeValue), keepFiles:=True)
        Finally
            Globalization.CultureInfo.DefaultThreadCurrentCulture = culture
        End Try
        File.WriteAllText(Path.Combine(AppFolder, "functionplotter.ini"), "StepSize=" & vbCrLf)
        ' An empty StepSize value falls back to 0.05 rather than to the 0.1 a first run gives.
        Run(Sub(form) Assert.Equal(0.05D, StepSizeValue), keepFiles:=True)
    End Sub

    <Fact>
    Sub Incount_CountsOverlappingMatches()
        ' Matches may overlap: "aa" occurs in "aaa" at positions 0 and 1, giving 2. The property
        ' string has five bars.
        Assert.Equal(5, incount("|  |Red|0|2|Line", "|"))
        Assert.Equal(2, incount("aaa", "aa"))
        Assert.Equal(0, incount("Line", "|"))
    End Sub

    <Fact>
    Sub GraphFile_MarksCheckedFunctionsAndReplacesPropertiesWithoutFiveBars()
        Dim graph As String = Path.Combine(Home, "rules.graph")
        ' A leading * checks the function, and the blank line is skipped. Each entry is split at
        ' its first bar. "|Red|1" has fewer than five bars and "r(a) =1" has none, so both get
        ' DefaultFunctionProperties.
        File.WriteAllText(graph, "*f(x) =x|  |Red|0|2|Line" & vbCrLf & vbCrLf & "f(x) =2|Red|1" & vbCrLf & "r(a) =1" & vbCrLf)
        Run(Sub(form)
                form.List1.Items.Clear()
                form.List2.Items.Clear()
                form.OpenFunctions(graph)
                Assert.Equal({"f(x) =x", "f(x) =2", "r(a) =1"}, form.List1.Items.Cast(Of String)().ToArray())
                Assert.Equal({"f(x) =x"}, form.List1.CheckedItems.Cast(Of String)().ToArray())
                Assert.Equal({"|  |Red|0|2|Line", DefaultFunctionProperties, DefaultFunctionProperties}, form.List2.Items.Cast(Of String)().ToArray())
            End Sub)
    End Sub

    <Fact>
    Sub SettingsDialog_RefusesEqualRangesAndCancelUndoesApply()
        ' The background Defaultvalues sets has no name in the colour list.
        Dim background As Color = Color.FromArgb(255, 255, 255, 192)
        ' The answer applies changes, then offers equal X limits (3 to 3), which OK refuses, and
        ' then cancels. The asserts after the dialog prove that Cancel also undid what Apply had
        ' already set: the Y range, step, grid and ini value are back to their defaults.
        Run(Sub(form)
                GraphBackColor = background
                form.mnuFunctionSettings.PerformClick()
                Pump()
                ' Dialogs(0) is the settings dialog itself, because Run records every modal form
                ' it answers. Dialogs(1) is the range error message.
                Assert.Equal("Error in Plot Range: Error in X-axis Plot Range (try -5 to 5)", Dialogs(1))
                Assert.Equal(-10D, XaxisPlotRange1)
                Assert.Equal(-10D, YaxisPlotRange1)
                Assert.Equal("-10", form.RangeMin.Text)
                Assert.Equal(0.1D, StepSizeValue)
                Assert.True(DrawGridLines)
                Assert.Equal("-10", GetIniString("X-axisPlotRangeMin=", IniFileName))
            End Sub, Sub(dialog)
                         ' The only other dialog here is the range error message box, answered
                         ' with OK so that the settings dialog stays open.
                         If TypeOf dialog IsNot SettingsForm Then
                             dialog.DialogResult = DialogResult.OK
                             Exit Sub
                         End If
                         Dim settings = DirectCast(dialog, SettingsForm)
                         settings.TabControl1.SelectedTab = settings.TabPage3
                         settings.YaxisPlotRange1Textbox.Text = "-4"
                         settings.GraphStepSizeComboBox.Text = ".5"
                         settings.DrawGridCheckBox.Checked = False
                         settings.ApplyButton.PerformClick()
                         Assert.Equal(-4D, YaxisPlotRange1)
                         ' Apply must keep a background colour that has no name in the colour
                         ' list, compared by its ARGB value.
                         Assert.Equal(background.ToArgb(), GraphBackColor.ToArgb())
                         Assert.Equal("-4", Main().RangeMin.Text)
                         Pump()
                         settings.XaxisPlotRange1TextBox.Text = "3"
                         settings.XaxisPlotRange2Textbox.Text = "3"
                         settings.OKButton.PerformClick()
                         Assert.True(settings.Visible)
                         settings.CancelBtn.PerformClick()
                     End Sub)
    End Sub

    <Fact>
    Sub PrintPage_BreaksACurveThatLeavesTheMarginAndTakesHugeValues()
        ' The page is 1100 by 850 units with margins at 100 and 750/1000, matching the
        ' PrintPageEventArgs below. The private handler is called through reflection. x^20 reaches
        ' 10^20 at x = 10, and printing must still succeed.
        Dim page As New Bitmap(1100, 850)
        Run(Sub(form)
                form.List1.Items.Clear()
                form.List2.Items.Clear()
                For Each entry As String In {"f(x) =x^20|  |Green|0|1|Line", "f(x) =tan(x)|  |Red|0|1|Line"}
                    form.List1.Items.Add(entry.Substring(0, entry.IndexOf("|")), True)
                    form.List2.Items.Add(entry.Substring(entry.IndexOf("|")))
                Next
                Using g As Graphics = Graphics.FromImage(page)
                    Dim e As New Printing.PrintPageEventArgs(g, New Rectangle(100, 100, 900, 650), New Rectangle(0, 0, 1100, 850), Nothing)
                    form.GetType().GetMethod("PrintDocument1_PrintPage", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form, New Object() {form.PrintDocument1, e})
                End Using
            End Sub)
        ' 45 page units per unit from x = -10 at 100: tan(x) leaves the margin after x = 1.4 (page
        ' x 613) and comes back at x = 1.7 (page x 626).
        Dim across As Integer = 0
        ' Columns 615 to 624 lie between tan's exit and re-entry points. Any red pixel there means
        ' the two branches were joined across the asymptote.
        For y As Integer = 100 To 750
            For x As Integer = 615 To 624
                If page.GetPixel(x, y).ToArgb() = Color.Red.ToArgb() Then across += 1
            Next
        Next
        Assert.Equal(0, across)
        ' The red count confirms that tan(x) was still drawn on both sides of the break.
        Assert.True(CountPixels(Color.Red, page) > 500)
    End Sub

    <Fact>
    Sub DataTable_ChecksItsNumbersAndTabulatesTypedFunctions()
        Dim rows As New List(Of String)
        Run(Sub(form)
                ' Dialogs(0) is the table form. The two number checks each add one message box, at
                ' Dialogs(1) and Dialogs(2).
                form.mnuDataTable.PerformClick()
                Pump()
            End Sub, Sub(dialog)
                         If TypeOf dialog IsNot TableForm2 Then
                             dialog.DialogResult = DialogResult.OK
                             Exit Sub
                         End If
                         Dim table = DirectCast(dialog, TableForm2)
                         Assert.True(table.FunctionGroupBox.Visible)
                         table.FromTextBox.Text = "a"
                         table.CalculateButton.PerformClick()
                         ' Coming back to the window does not repeat the message.
                         Raise(table, "OnActivated", EventArgs.Empty)
                         table.FromTextBox.Text = "0"
                         table.StepTextBox.Text = "x"
                         table.CalculateButton.PerformClick()
                         ' In parametric mode, FunctionTextBox holds x(t) = 2t and TextBox2 holds
                         ' y(t) = t^2, run from 0 to 1 with a step of 0.
                         table.ParametricRadioButton.Checked = True
                         table.FunctionTextBox.Text = "2t"
                         table.TextBox2.Text = "t^2"
                         table.ToTextBox.Text = "1"
                         table.StepTextBox.Text = "0"
                         table.CalculateButton.PerformClick()
                         For Each row As ListViewItem In table.XYListView.Items
                             rows.Add(String.Join(" ", row.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(cell) cell.Text)))
                         Next
                         table.CloseButton.PerformClick()
                     End Sub)
        Assert.Contains("Domain values must be numeric!", Dialogs(1))
        Assert.Contains("Step size value must be numeric!", Dialogs(2))
        Assert.Equal(102, rows.Count)
        ' Row 1 shows t = 0.01, x = 0.02 and y = 0.0001, so a step of 0 gives steps of 0.01. The
        ' first cell numbers rows from 1.
        Assert.Equal("2. 0.01 0.02 0.0001", rows(1))
    End Sub

End Class
