' Builds a table of numbered rows for a cartesian, polar or parametric expression, and lets the
' rows be copied to the clipboard or saved as a CSV file. Load fills the labels and text boxes
' from SelectedFunction, or shows FunctionGroupBox for a typed function. The radio handlers then
' rewrite Label1, and CalculateButton_Click switches on that text to pick the variable letter and
' the column layout. Every table ends with one blank row, and CreateData turns the ListView back
' into comma-separated text for both export buttons.
Option Explicit On

Imports System.Math
Imports System.IO

Public Class TableForm2
    '====================================================================
    ' Creates a table of  values for the given function
    '====================================================================

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        XYListView.Items.Clear()
        Me.Close()
    End Sub

    Private Sub TableForm2_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Activated fires every time the window regains focus, so the table is rebuilt from the
        ' current text boxes whenever the user comes back to it. Closing the message about a
        ' non-numeric box activates the window again, so that message comes only from the button.
        If IsNumeric(FromTextBox.Text) And IsNumeric(ToTextBox.Text) And IsNumeric(StepTextBox.Text) Then CalculateButton.PerformClick()
    End Sub

    Private Sub TableForm2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' The second label and box are shown only for a parametric selection, and FunctionGroupBox
        ' only when nothing was selected.
        Label2.Visible = False
        TextBox2.Visible = False
        FunctionGroupBox.Visible = False

        XYListView.View = View.Details
        XYListView.FullRowSelect = True
        XYListView.GridLines = True

        ' These headers are placeholders; CalculateButton_Click and the radio handlers overwrite
        ' them.
        XYListView.Columns(0).Text = "N"
        XYListView.Columns(1).Text = "X values"
        XYListView.Columns(2).Text = "Y values"

        XYListView.Columns(0).TextAlign = HorizontalAlignment.Center
        XYListView.Items.Clear()
        If SelectedFunction.Length > 0 Then
            'in case the function has been narrowed down from a multiple function string
            If SelectedFunction.IndexOf(";") > -1 Then
                ' Expects two ';'-separated parts, each of the form "name = body". For "x(t) =
                ' cos(t); y(t) = sin(t)", Label1 becomes "x(t) =", FunctionTextBox gets "cos(t)",
                ' Label2 becomes "y(t) =" and TextBox2 gets "sin(t)".
                Dim ss() As String = Split(SelectedFunction, ";")
                Dim sk() As String
                Dim s1 As String = ss(0).Trim
                Dim s2 As String = ss(1).Trim

                sk = Split(s1, "=")
                Dim fb As String = sk(0).Trim & " ="
                ' Only the piece after the first '=' is kept as the body.
                Dim fb2 As String = sk(1).Trim

                Label1.Text = fb
                FunctionTextBox.Text = fb2

                ' parametric radio
                sk = Split(s2, "=")
                fb = sk(0).Trim & " ="
                fb2 = sk(1).Trim

                Label2.Text = fb
                TextBox2.Text = fb2

                Label2.Visible = True
                TextBox2.Visible = True

            Else
                ' For "f(x) = x^2", Label1 becomes "f(x) =" and the box gets "x^2". Label1's text
                ' later selects the case in CalculateButton_Click, so it must match one of that
                ' method's three cases.
                Dim ss() As String = Split(SelectedFunction, "=")

                Dim fb, fb2 As String

                ' cartesian radio
                fb = ss(0)
                fb2 = ss(1)
                FunctionTextBox.Text = fb2.Trim
                Label1.Text = fb.Trim & " ="
            End If

            HelpLabel.Text = "The plot data may be exported to the clipboard (to provide data to some other app) or exported to Excel where the data may be plotted or processed as required."

        Else ' "USER FUNCTION"
            FunctionGroupBox.Visible = True
            HelpLabel.Text = "Enter your own function and generate plot data for that function.  The plot data may be exported to the clipboard (to provide data to some other app) or exported to Excel where the data may be plotted or processed as required."

        End If
    End Sub

    Private Sub CalculateButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalculateButton.Click
        '===========================================================================
        ' creates x and y values for user created or selected-from list function
        '===========================================================================
        If Not (IsNumeric(FromTextBox.Text) And IsNumeric(ToTextBox.Text)) Then
            MessageBox.Show("Domain values must be numeric!", "Function Plotter", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        If Not IsNumeric(StepTextBox.Text) Then
            MessageBox.Show("Step size value must be numeric!", "Function Plotter", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        XYListView.Items.Clear()

        Dim fx As String = String.Empty
        Dim gx As String = String.Empty   ' y(t) part of parametric function
        Try
            ' get function from text box
            fx = FunctionTextBox.Text.Trim.ToLower

            ' After lower-casing, a leading "y=" is dropped so only the right-hand side reaches
            ' the evaluator.
            If fx.StartsWith("y=") Then
                fx = fx.Substring(2)
            End If

            ' An empty expression returns before the wait cursor is set, so no cursor reset is
            ' needed here.
            If fx.Length = 0 Then
                Beep()
                Return
            End If

            fx = EvaluateExpression.ScientificNotationToDecimal3(fx) 'e-expansion

            ' format for implied multiplication
            Select Case Label1.Text.Trim.ToLower
                Case "f(x) ="
                    fx = InsertImpliedMultiplication(fx.ToLower, "x")
                    ' The rewritten expression is written back so the box shows what gets
                    ' evaluated, and the next Activated recalculation starts from it.
                    FunctionTextBox.Text = fx

                    ' polar expression
                Case "r(a) ="
                    fx = InsertImpliedMultiplication(fx.ToLower, "a")
                    FunctionTextBox.Text = fx

                Case "x(t) ="
                    fx = InsertImpliedMultiplication(fx.ToLower, "t")
                    FunctionTextBox.Text = fx

                    ' get y(t) part of parametric function
                    gx = TextBox2.Text.Trim.ToLower

                    If gx.Length = 0 Then
                        Beep()
                        Return
                    End If

                    gx = InsertImpliedMultiplication(gx.ToLower, "t")
                    TextBox2.Text = gx
            End Select

            ' iK is the index of the last row added. It starts at -1 so the first row lands at
            ' index 0, and after the loops iK + 1 is the index of the trailing blank row.
            Dim iK As Integer = -1
            Dim stepVal As Decimal = CDec(Val(StepTextBox.Text))
            ' Steps below 0.01, including zero and negatives, become 0.01, which keeps every For
            ' loop finite and ascending; a From above To then yields no rows. Val reads "0.005" as
            ' 0.005, which is raised to 0.01.
            If stepVal < 0.01 Then
                stepVal = 0.01D
            End If

            Dim dExpression As String
            Dim result As String
            Dim iTo As Decimal
            Dim iFrom As Decimal
            ' Decimal counters step without binary drift: From 0 To 1 Step 0.25 gives exactly 0,
            ' 0.25, 0.5, 0.75 and 1, five rows, with iK ending at 4.
            Dim x, y As Decimal
            Dim Xvalue As Decimal
            Dim Yvalue As Decimal
            Dim XString As String
            Dim YString As String

            Cursor = Cursors.WaitCursor

            Select Case Label1.Text.Trim.ToLower       ' standard function table
                Case "f(x) ="
                    XYListView.Columns(0).Text = "N"
                    XYListView.Columns(1).Text = "x"
                    XYListView.Columns(2).Text = "f(x)"

                    iFrom = CDec(FromTextBox.Text)
                    iTo = CDec(ToTextBox.Text)

                    For x = iFrom To iTo Step stepVal
                        Xvalue = x
                        ' Xreplace receives the expression, the variable letter and the current
                        ' value as text. Its result is passed to EvaluateExpression3 together with
                        ' the shared Graphing and RadianFlag settings.
                        dExpression = Xreplace(fx, "x"c, Xvalue.ToString)
                        result = EvaluateExpression.EvaluateExpression3(dExpression, Graphing, RadianFlag)

                        ' Only this case rounds to two places; a non-numeric result is shown as
                        ' returned.
                        If IsNumeric(result) Then
                            result = FormatNumber(result, 2)
                        End If

                        iK = iK + 1          ' count the iterations
                        ' The text passed to Add is replaced on the next line by "1.", "2." and so
                        ' on. That numbered text is what CreateData exports as each row's first
                        ' field.
                        XYListView.Items.Add(" " & (iK + 1).ToString)

                        XYListView.Items(iK).Text = (iK + 1).ToString & "."
                        ' Without this, the item's own style would cover every cell and the
                        ' per-cell colours below would not show.
                        XYListView.Items(iK).UseItemStyleForSubItems = False
                        ' column 2
                        XYListView.Items(iK).SubItems.Add(CStr(Xvalue))
                        ' column 3
                        XYListView.Items(iK).SubItems.Add(result)

                        XYListView.Items(iK).SubItems(0).BackColor = Color.LightBlue

                        XYListView.Items(iK).SubItems(1).ForeColor = Color.Green
                        XYListView.Items(iK).SubItems(2).ForeColor = Color.Green
                    Next x

                Case "r(a) ="
                    XYListView.Columns(0).Text = "N"
                    XYListView.Columns(1).Text = "a"
                    XYListView.Columns(2).Text = "r(a)"

                    iFrom = CDec(FromTextBox.Text)
                    iTo = CDec(ToTextBox.Text)

                    For y = iFrom To iTo Step stepVal
                        Yvalue = y
                        ' The angle is rounded to five decimals before substitution, while the a
                        ' column shows the unrounded value.
                        dExpression = Xreplace(fx, "a"c, CStr(Math.Round(Yvalue, 5)))
                        result = EvaluateExpression.EvaluateExpression3(dExpression, Graphing, RadianFlag)

                        iK = iK + 1          ' count the iterations
                        XYListView.Items.Add(" " & (iK + 1).ToString)

                        XYListView.Items(iK).Text = (iK + 1).ToString & "."
                        XYListView.Items(iK).UseItemStyleForSubItems = False
                        ' column 2
                        XYListView.Items(iK).SubItems.Add(CStr(Yvalue))
                        ' column 3
                        XYListView.Items(iK).SubItems.Add(result)

                        XYListView.Items(iK).SubItems(0).BackColor = Color.LightBlue

                        XYListView.Items(iK).SubItems(1).ForeColor = Color.Green
                        XYListView.Items(iK).SubItems(2).ForeColor = Color.Green
                    Next y

                Case "x(t) ="
                    XYListView.Columns(0).Text = "N"
                    XYListView.Columns(1).Text = "t"
                    XYListView.Columns(2).Text = "x(t)"
                    XYListView.Columns(3).Text = "y(t)"
                    ' This inner Try swallows an evaluation failure and ends the loop early.
                    ' Unlike the other two cases, the rows already built still get the trailing
                    ' blank row.
                    Try
                        XString = ""
                        YString = ""
                        iFrom = CDec(FromTextBox.Text)
                        iTo = CDec(ToTextBox.Text)

                        For t As Decimal = iFrom To iTo Step stepVal
                            Xvalue = t
                            dExpression = Xreplace(fx, "t"c, CStr(Math.Round(Xvalue, 5)))
                            XString = EvaluateExpression.EvaluateExpression3(dExpression, Graphing, RadianFlag)

                            ' parametric function
                            Dim y1 As String = Xreplace(gx, "t"c, CStr(Math.Round(Xvalue, 5)))

                            ' Both coordinates use the same rounded t, so each row pairs x(t) and
                            ' y(t) at one parameter value.
                            YString = EvaluateExpression.EvaluateExpression3(y1, Graphing, RadianFlag)

                            iK = iK + 1          ' count the iterations
                            XYListView.Items.Add(" " & (iK + 1).ToString)

                            XYListView.Items(iK).Text = (iK + 1).ToString & "."
                            XYListView.Items(iK).UseItemStyleForSubItems = False
                            ' column 2
                            XYListView.Items(iK).SubItems.Add(CStr(Xvalue))
                            ' column 3
                            XYListView.Items(iK).SubItems.Add(XString)
                            ' column 4
                            XYListView.Items(iK).SubItems.Add(YString)

                            XYListView.Items(iK).SubItems(0).BackColor = Color.LightBlue

                            XYListView.Items(iK).SubItems(1).ForeColor = Color.Green
                            XYListView.Items(iK).SubItems(2).ForeColor = Color.Green
                            XYListView.Items(iK).SubItems(3).ForeColor = Color.Green
                        Next t
                    Catch ex As Exception
                    End Try

            End Select

            ' This blank row, with two empty subitems, closes the table and reduces to an empty
            ' line in CreateData. If no rows were added, iK is -1 and this row becomes index 0.
            XYListView.Items.Add(String.Empty)
            XYListView.Items(iK + 1).SubItems.Add(String.Empty)
            XYListView.Items(iK + 1).SubItems.Add(String.Empty)

        Catch ex As Exception
        End Try

        ' The cursor is reset whether the loops finish or an exception was swallowed above.
        Cursor = Cursors.Arrow
    End Sub

    Private Sub CartesianRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CartesianRadioButton.CheckedChanged
        ' CheckedChanged fires both for the button being unchecked and for the one being checked,
        ' and only the checked one acts. Setting Label1 to "f(x) =" makes CalculateButton_Click
        ' use x. Column 3 is blanked because only the parametric case fills it.
        If CartesianRadioButton.Checked Then
            XYListView.Items.Clear()
            XYListView.Columns(0).Text = "N"
            XYListView.Columns(1).Text = "x values"
            XYListView.Columns(2).Text = "f(x) values"
            XYListView.Columns(3).Text = ""

            Label1.Text = "f(x) ="
            TextBox2.Visible = False
            Label2.Visible = False

        End If
    End Sub

    Private Sub PolarRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PolarRadioButton.CheckedChanged
        If PolarRadioButton.Checked Then
            XYListView.Items.Clear()
            XYListView.Columns(0).Text = "N"
            XYListView.Columns(1).Text = "a values"
            XYListView.Columns(2).Text = "r(a) values"
            XYListView.Columns(3).Text = ""

            ' Label1 must read exactly "r(a) =" for the polar case to run.
            Label1.Text = "r(a) ="
            TextBox2.Visible = False
            Label2.Visible = False
        End If
    End Sub

    Private Sub ParametricRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ParametricRadioButton.CheckedChanged
        If ParametricRadioButton.Checked Then
            XYListView.Items.Clear()
            XYListView.Columns(0).Text = "N"
            XYListView.Columns(1).Text = "x values"
            XYListView.Columns(2).Text = "f(t) values"
            XYListView.Columns(3).Text = "y(t) values"

            Label1.Text = "x(t) ="
            Label2.Text = "y(t) ="
            ' The y(t) box starts empty, so a calculation beeps and stops until it is filled.
            TextBox2.Text = ""
            TextBox2.Visible = True
            Label2.Visible = True
        End If
    End Sub

    Private Sub ClipboardExportButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClipboardExportButton.Click
        Dim myDataToExport As String = CreateData()
        ' A table holding only the trailing blank row reduces to an empty string, so nothing is
        ' copied.
        If myDataToExport <> String.Empty Then   ' at least one data pair exists
            Clipboard.SetText(myDataToExport)
            AnyErrors("Done exporting to clipboard.")
        End If
    End Sub

    Private Sub ExcelExportButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExcelExportButton.Click

        ' Personal is the user's documents folder, and FileMode.Create overwrites any earlier
        ' export with the same name.
        Dim s As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        Dim filename As String = s & "\FunctionPlotterData.csv"
        Dim myDataToExport As String = CreateData()

        Dim fs As New FileStream(filename, FileMode.Create, FileAccess.Write, FileShare.Write)
        Dim fw As New StreamWriter(fs)
        fw.WriteLine(myDataToExport)
        ' The writer is closed before Process.Start so the file is complete when the shell opens
        ' it with the program registered for .csv files.
        fw.Close()
        fs.Close()

        Process.Start(filename)

    End Sub

    ''' <summary>
    ''' Each row becomes its cell texts joined by ", " and ended with CRLF. For cells "1.", "0" and
    ''' "1.00", the inner loop builds "1., 0, 1.00, ", and the Do loop trims that and drops the
    ''' final comma to give "1., 0, 1.00".
    ''' </summary>
    Private Function CreateData() As String
        Dim s As String = String.Empty

        For Each lt As ListViewItem In XYListView.Items
            Dim ss As String = String.Empty
            For Each st As ListViewItem.ListViewSubItem In lt.SubItems
                ss &= st.Text & ", "
            Next

            ' This repeats because empty trailing cells leave several ", " pieces; the blank row's
            ' ", , " shrinks to an empty string.
            Do
                ss = ss.Trim
                If Not ss.EndsWith(",") Then
                    Exit Do
                End If
                ss = ss.Substring(0, ss.Length - 1)
            Loop
            s &= ss & vbCrLf
        Next

        ' Removes the final CRLF. An empty ListView returns an empty string, and a lone blank row
        ' gives a single CRLF, which also becomes empty.
        If s.Length >= 2 Then
            s = s.Substring(0, s.Length - 2)
        End If

        Return s
    End Function

    Private Sub HelpButn_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles HelpButn.MouseHover
        ' HelpLabel's text is chosen in Load, and the label is visible only while the pointer is
        ' over the help button.
        HelpLabel.Visible = True
    End Sub

    Private Sub HelpButn_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles HelpButn.MouseLeave
        HelpLabel.Visible = False
    End Sub

    Private Sub HelpButn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpButn.Click
    End Sub
End Class
