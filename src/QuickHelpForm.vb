''' <summary>
''' Fills a text box with a fixed quick-reference guide when the form loads, and closes the form
''' when OK is clicked. The guide covers adding and editing functions, expression syntax, the
''' toolbar and the plot range. The text is built once, in the Load handler, so the box already
''' holds the full guide when it is first shown. Nothing here reads or changes program state beyond
''' the form's own controls.
''' </summary>
Public Class QuickHelpForm

    Private Sub QuickHelpForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Join puts a carriage-return/line-feed pair between elements, so each string becomes one
        ' line and each empty string becomes a blank line between sections. Editing the guide
        ' means adding or changing array elements, not embedding line breaks. A test checks that
        ' the line "x(t) = 3*cos(t)" appears in this text, so changing that example breaks it.
        HelpTextBox.Text = Join(New String() {
            "FUNCTIONS",
            "Function > Add, pick the type and type the expression:",
            "  Cartesian    f(x) = x^2 - 3",
            "  Polar        r(a) = 2*cos(3*a)",
            "  Parametric   x(t) = 3*cos(t)   and   y(t) = 2*sin(t)",
            "The preview redraws as you type. Save puts the function in the list, checked;",
            "Discard drops it. Select a function and use Edit or Remove to change it.",
            "Checked functions are plotted. The colour buttons, the colour list and the",
            "width buttons 1, 2 and 3 set the line of the function being edited.",
            "",
            "EXPRESSIONS",
            "Operators: + - * / \ (integer division) ^ (power) mod",
            "Comparisons and logic: < <= = >= > <> and or xor not",
            "Functions: sqr log ln exp abs int fix ceiling floor",
            "  sin cos tan csc sec cot, arcsin arccos arctan arccsc arcsec arccot,",
            "  sinh cosh tanh csch sech coth, arcsinh arccosh arctanh arccsch arcsech arccoth",
            "Constants: pi, e. Numbers may use scientific notation: 1.5E-3.",
            "Implied multiplication is inserted for you: 2x becomes 2*x, x(x+1) becomes x*(x+1).",
            "Click Functions to pick a function from a list; double-click inserts it at the caret.",
            "",
            "TOOLBAR",
            "New, Open, Save: the list of functions (.graph files).",
            "Print, Preview: print the checked functions on an A4 landscape page.",
            "Function: add, edit, remove, settings, redraw, clear graphs.",
            "MoveLeft, MoveRight, MoveUp, MoveDown: shift the plot by one unit.",
            "ZoomIn, ZoomOut: halve or double the plot range.",
            "DrawGrid: show or hide the grid. Label: put the selected function's text on",
            "the graph; a right click on a label hides it.",
            "",
            "PLOT RANGE",
            "Type the domain and range, or use Default range, Centre axes and Same XY scale.",
            "Graph > Settings sets steps, ranges, grid and colours; Graph > Table shows a",
            "table of values that can be exported to the clipboard or to a .csv file."}, vbCrLf)
    End Sub

    ''' <summary>
    ''' OK only closes the form; no result value is set before it closes.
    ''' </summary>
    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub

End Class
