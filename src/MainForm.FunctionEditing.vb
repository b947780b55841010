' Handles entering, previewing, storing and saving the function list that the main form graphs,
' and setting the plot range. The radio buttons set GraphType and the input labels. Every edit of
' a function box runs DrawFunction, which normalises the text, test-evaluates it at 1 and, if that
' works, redraws the off-screen bitmap and copies it to PanelDraw. SaveButton_Click puts the
' definition into List1 and its property string into List2 at the same index, so the two lists
' must stay parallel; SaveFunctions depends on that when it writes them out. AddFlag, EditFlag and
' ItemToEditIndex are set by the click and edit paths, and they decide whether a save appends an
' entry or replaces one.
Imports System.Math
Imports System.Drawing.Drawing2D
Imports System.IO

Partial Public Class MainForm


    ''' <summary>
    ''' Writes the list to FunctionsFileName when SaveAsFlag is False, and otherwise asks for a
    ''' target first. SavedFunctions becomes True only after a write has run, so cancelling the
    ''' dialog leaves the list marked as unsaved.
    ''' </summary>
    Sub SaveFileofFunctions()
        Dim SaveFileDlg As New SaveFileDialog

        ' An empty list returns before any file is opened, so an existing file is neither created
        ' nor truncated.
        If List1.Items.Count = 0 Then Exit Sub
        '================================================================================
        '   Save the list of functions if not yet saved
        '================================================================================

        If Not SaveAsFlag Then
            SaveFunctions(FunctionsFileName)
            SavedFunctions = True
            Exit Sub
        End If
        '================================================================================
        '   Save the list as..anotherfile
        '================================================================================

        With SaveFileDlg
            .Title = "Save Function List as ..."
            ' The dialog opens on the current file's folder and name. The chosen name is passed to
            ' SaveFunctions but not stored back into FunctionsFileName.
            .InitialDirectory = Path.GetDirectoryName(FunctionsFileName)
            .FileName = Path.GetFileName(FunctionsFileName)
            .Filter = "Function Files (*.graph)|*.graph"
            ' With the prompt turned off, choosing an existing .graph file replaces it without
            ' asking.
            .OverwritePrompt = False
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                SaveFunctions(.FileName)
                SavedFunctions = True
            End If
            .Dispose()
        End With
    End Sub
    ''' <summary>
    ''' Writes one line per List1 entry: a leading "*" when the entry is checked, then the
    ''' definition, then the matching List2 property string. For example, a checked "f(x) =x^2" with
    ''' properties "|  |Red|0|2|Line" becomes "*f(x) =x^2|  |Red|0|2|Line"; the property string's
    ''' leading "|" separates the two parts.
    ''' </summary>
    Sub SaveFunctions(ByVal filename As String)
        Dim i As Integer
        Dim sFunc As String
        Dim FileNo As Integer

        ' FreeFile supplies an unused file number for the Visual Basic file functions;
        ' OpenMode.Output truncates any existing file.
        FileNo = FreeFile()
        FileOpen(FileNo, filename, OpenMode.Output)

        ' The same index is used for List1 and List2, so List2 must hold at least as many items as
        ' List1.
        For i = 0 To List1.Items.Count - 1
            If List1.GetItemChecked(i) Then
                sFunc = "*" & List1.Items(i) & List2.Items(i)
            Else
                sFunc = List1.Items(i) & List2.Items(i)
            End If
            PrintLine(FileNo, sFunc)
        Next
        FileClose(FileNo)
    End Sub

    ''' <summary>
    ''' Resets both axes to -10..10, tick labels to every 2 units and tick marks to every unit, then
    ''' redraws. Writing the four range boxes runs their TextChanged handlers whenever the text
    ''' actually changes, and those handlers store the same values again and call setXYscales.
    ''' </summary>
    Private Sub DefaultRangeButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DefaultRangeButton.Click

        '================================================================================
        '   Set the default plot range
        '================================================================================

        '   x and y axis

        XaxisPlotRange1 = -10
        XaxisPlotRange2 = 10

        ' The fields are assigned before the boxes, so the TextChanged handlers read values that
        ' already agree with them.
        DomainMin.Text = XaxisPlotRange1.ToString
        DomainMax.Text = XaxisPlotRange2.ToString

        YaxisPlotRange1 = -10
        YaxisPlotRange2 = 10

        RangeMin.Text = YaxisPlotRange1.ToString
        RangeMax.Text = YaxisPlotRange2.ToString

        '   axis tick label step size

        XLabelTickStepSize = 2
        YLabelTickStepSize = 2

        '   axis tick mark step size

        XtickStepSize = 1
        YtickStepSize = 1

        '   plot range flags

        DrawXYaxis = True
        ActionFlag = "Draw"

        ' Invalidate repaints the panel with the new axes. PerformClick then runs PlotBtn_Click
        ' and DrawFunction, which draws nothing if the edit box is empty.
        PanelDraw.Invalidate()

        PlotBtn.PerformClick()
    End Sub

    ''' <summary>
    ''' Makes the domain and range symmetric about zero. Each half-width is the average of the
    ''' absolute values of the current ends, and the pixel origin is then placed at the panel
    ''' centre.
    ''' </summary>
    Private Sub CentreAxesButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CentreAxesButton.Click
        Dim Ax1, Ax2 As Single
        Dim Ay1, Ay2 As Single

        '================================================================================
        '   Centre axes so that the domain and range are symmetric about the x and y
        '   axes respectively
        '================================================================================

        Ax1 = Val(DomainMin.Text)
        Ax2 = Val(DomainMax.Text)
        Ay1 = Val(RangeMin.Text)
        Ay2 = Val(RangeMax.Text)

        '   Centre the x axis

        XaxisPlotRange1 = -(Abs(Ax1) + Abs(Ax2)) / 2
        XaxisPlotRange2 = Abs(XaxisPlotRange1)


        '   Centre the y axis

        YaxisPlotRange1 = -(Abs(Ay1) + Abs(Ay2)) / 2
        YaxisPlotRange2 = Abs(YaxisPlotRange1)

        '   Calculate the graph's X and Y origin

        DomainMin.Text = XaxisPlotRange1.ToString
        DomainMax.Text = XaxisPlotRange2.ToString
        RangeMin.Text = YaxisPlotRange1.ToString
        RangeMax.Text = YaxisPlotRange2.ToString

        ' With symmetric ends, xoffset = -W*(-h)/(2h) = W/2 and yoffset = H*h/(2h) = H/2, which
        ' puts the axes' crossing at the panel centre.
        xoffset = (-PanelDraw.Width) * XaxisPlotRange1 / (XaxisPlotRange2 - XaxisPlotRange1)
        yoffset = (PanelDraw.Height * YaxisPlotRange2) / (YaxisPlotRange2 - YaxisPlotRange1)

        DrawXYaxis = True
        PanelDraw.Invalidate()

        PlotBtn.PerformClick()
    End Sub

    ''' <summary>
    ''' Switches the editor to y = f(x) form and hides the second input. The second box keeps its
    ''' text while hidden.
    ''' </summary>
    Private Sub CartesianRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CartesianRadioButton.CheckedChanged
        If CartesianRadioButton.Checked Then
            fLabel1.Text = "f(x) ="
            GraphType = "Cartesian"

            EditFunctionTextBox2.Visible = False
            fLabel2.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Switches the editor to polar form, with the angle variable named a. The second input is
    ''' hidden as in Cartesian mode.
    ''' </summary>
    Private Sub PolarRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PolarRadioButton.CheckedChanged
        If PolarRadioButton.Checked Then
            fLabel1.Text = "r(a) ="
            GraphType = "Polar"

            EditFunctionTextBox2.Visible = False
            fLabel2.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Parametric form needs both x(t) and y(t). The second box is cleared before it is shown, and
    ''' that clearing runs EditFunctionTextBox2_TextChanged when the box had text.
    ''' </summary>
    Private Sub ParametricRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ParametricRadioButton.CheckedChanged
        If ParametricRadioButton.Checked Then
            fLabel1.Text = "x(t) ="
            fLabel2.Text = "y(t) ="
            EditFunctionTextBox2.Text = ""
            EditFunctionTextBox2.Visible = True
            fLabel2.Visible = True
            GraphType = "Parametric"
        End If
    End Sub

    ''' <summary>
    ''' Builds the stored definition from the label and the box text; each label already ends in
    ''' "=", so "f(x) =" and "x^2" give "f(x) =x^2". A parametric entry becomes "x(t) =&lt;x&gt;;
    ''' y(t) =&lt;y&gt;", the form editFunction splits apart again.
    ''' </summary>
    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Dim FunctionDefinition As String = Nothing
        Dim FunctionString1 As String
        Dim FunctionString2 As String
        Dim FunctionProperties As String
        ' Declared here so that the Catch clause below reuses this variable.
        Dim ex As Exception


        FunctionString1 = EditFunctionTextBox.Text
        FunctionString2 = EditFunctionTextBox2.Text

        ' Splitting on "|" puts the colour name in field 2 and the line width in field 4;
        ' editFunction reads field 2 back.
        FunctionProperties = "|  |" & PanelLineColor.BackColor.Name & "|0|" & GraphLineWidth.ToString & "|Line"
        '================================================================================
        '   Save the function being edited
        '================================================================================

        Try
            ' For any other GraphType, such as "3D", FunctionDefinition stays Nothing.
            Select Case GraphType

                '--------------------------------------------------------------------------------
                '   Cartesian
                '--------------------------------------------------------------------------------

                Case "Cartesian"

                    FunctionDefinition = fLabel1.Text & FunctionString1

                    '--------------------------------------------------------------------------------
                    '   Polar
                    '--------------------------------------------------------------------------------

                Case "Polar"

                    FunctionDefinition = fLabel1.Text & FunctionString1

                    '--------------------------------------------------------------------------------
                    '   Parametric
                    '--------------------------------------------------------------------------------

                Case "Parametric"

                    FunctionDefinition = fLabel1.Text & FunctionString1 & "; " & fLabel2.Text & FunctionString2

            End Select

            ' AddFlag and EditFlag are tested separately and neither is cleared here, so their
            ' values carry over into the next save.
            If AddFlag = True Then
                List1.Items.Add(FunctionDefinition)
                ' The new entry is the last item, and it is checked so that it is included when
                ' the list is plotted or saved.
                List1.SetItemChecked(List1.Items.Count - 1, True)
                List2.Items.Add(FunctionProperties)
            End If

            If EditFlag = True Then
                ' ItemToEditIndex must be a valid index in both lists; an out-of-range index
                ' raises an exception that the Catch reports as a message.
                List1.Items.Item(ItemToEditIndex) = FunctionDefinition
                List1.SetItemChecked(ItemToEditIndex, True)
                List2.Items.Item(ItemToEditIndex) = FunctionProperties

            End If

        Catch ex

            MessageBox.Show(ex.Message, "Save Function", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End Try

        ' The boxes are cleared even after an error. The resulting TextChanged runs DrawFunction,
        ' which returns at once on empty text.
        EditFunctionTextBox.Text = ""
        EditFunctionTextBox2.Text = ""
        ' The list is marked as changed so that a later save writes it.
        SavedFunctions = False

        '   Show the function list with checkboxes

        List1_Click(List1, e)

    End Sub

    ''' <summary>
    ''' Clears the inputs and both mode flags, so a later Save neither adds nor replaces an entry
    ''' until one of the flags is set again.
    ''' </summary>
    Private Sub DiscardButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DiscardButton.Click

        EditFunctionTextBox.Text = ""
        EditFunctionTextBox2.Text = ""
        AddFlag = False
        EditFlag = False

        '   Show the function list with checkboxes

        List1_Click(List1, e)

    End Sub

    ''' <summary>
    ''' Toggles FunctionListBox, which shares its screen position with ColorPicker, so only one of
    ''' the two is shown at a time.
    ''' </summary>
    Private Sub PopFunctionLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PopFunctionLabel.Click

        '   if already open then close

        If FunctionListBox.Visible = True Then
            FunctionListBox.Visible = False
            ColorPicker.Visible = True
            Exit Sub
        End If

        '   Close the colour picker if open

        ColorPicker.Visible = False

        '   Show the Function Listbox 

        If ParametricRadioButton.Checked Then
            ' In parametric mode the list drops below the lower (y) box, otherwise below the main
            ' box. In both cases it is 40 px to the right of and 40 px narrower than that box, and
            ' 120 px high.
            FunctionListBox.Top = EditFunctionTextBox2.Top + EditFunctionTextBox2.Height
            FunctionListBox.Left = EditFunctionTextBox2.Left + 40
            FunctionListBox.Width = EditFunctionTextBox2.Width - 40
            FunctionListBox.Height = 120
            FunctionListBox.BringToFront()
            FunctionListBox.Visible = True
        Else

            FunctionListBox.Top = EditFunctionTextBox.Top + EditFunctionTextBox.Height
            FunctionListBox.Left = EditFunctionTextBox.Left + 40
            FunctionListBox.Width = EditFunctionTextBox.Width - 40
            FunctionListBox.Height = 120
            FunctionListBox.BringToFront()
            FunctionListBox.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Clicking an empty box puts the editor into add mode; clicking a box that holds text just
    ''' refreshes the preview.
    ''' </summary>
    Private Sub EditFunctionTextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditFunctionTextBox.Click
        If EditFunctionTextBox.Text = String.Empty Then
            AddFlag = True
            EditFlag = False
        Else
            GraphType = GetGraphType()
            DrawFunction()
        End If
    End Sub

    ''' <summary>
    ''' Records this box as the insertion target for FunctionListBox_MouseDoubleClick, then previews
    ''' its content.
    ''' </summary>
    Private Sub EditFunctionTextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles EditFunctionTextBox.GotFocus

        '***************************************************
        '   Disable the graph toolstrip buttons while editing
        '   a function 
        '***************************************************

        DisableToolStripButtons()

        '   Draw the function now in the GotFocus event
        '   because its not being called for some reason
        '   in the Click() event.


        TextBoxWithFocus = "EditFunctionTextBox"

        ' GraphType is refreshed first because DrawFunction branches on it.
        GraphType = GetGraphType()
        DrawFunction()
    End Sub

    ''' <summary>
    ''' Every keystroke redraws. DrawFunction may rewrite this box's Text, which raises this event
    ''' again; the repeats stop once a rewrite leaves the text unchanged, since assigning identical
    ''' text raises no TextChanged.
    ''' </summary>
    Private Sub EditFunctionTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditFunctionTextBox.TextChanged
        GraphType = GetGraphType()
        DrawFunction()
    End Sub

    ''' <summary>
    ''' Only records the insertion target; no redraw happens when this box gets focus.
    ''' </summary>
    Private Sub EditFunctionTextBox2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles EditFunctionTextBox2.GotFocus

        TextBoxWithFocus = "EditFunctionTextBox2"

    End Sub

    ''' <summary>
    ''' Redraws on every y(t) edit but does not refresh GraphType, so it relies on the value already
    ''' set.
    ''' </summary>
    Private Sub EditFunctionTextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditFunctionTextBox2.TextChanged
        DrawFunction()
    End Sub

    ''' <summary>
    ''' Inserts the double-clicked list entry at the caret of whichever box last had focus. A "~"
    ''' marker is placed right after the inserted text so that the caret's new index can be found
    ''' once the text is rebuilt; the first "~" is then removed.
    ''' </summary>
    Private Sub FunctionListBox_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FunctionListBox.MouseDoubleClick
        Dim FunctionString As String
        Dim InsertionPointerPosition As Integer
        Dim AfterInsertionPointerPosition As Integer
        Dim TempString As String
        Const CaretMarker As Char = "~"c
        Dim Function2String As String
        Dim Function2InsertionPointerPosition As Integer
        Dim After2InsertionPointerPosition As Integer
        Dim TempString2 As String

        ' The list closes and the colour picker returns even when the chosen entry is then
        ' ignored.
        FunctionListBox.Visible = False
        ColorPicker.Visible = True

        ' Any value other than the first box's name, including the initial one, sends the
        ' insertion to the second box.
        If TextBoxWithFocus = "EditFunctionTextBox" Then
            '   Extract the text to be inserted at the insertion pointer

            TempString = "+"
            FunctionString = EditFunctionTextBox.Text.Trim
            InsertionPointerPosition = EditFunctionTextBox.SelectionStart
            ' Entry 0 inserts nothing.
            Select Case FunctionListBox.SelectedIndex
                Case 0
                    Exit Sub
                Case Else
                    TempString = CStr(FunctionListBox.SelectedItem)
            End Select

            '   Insert the text into the function string  

            If InsertionPointerPosition >= FunctionString.Length Then

                FunctionString = FunctionString & TempString & CaretMarker

            Else

                FunctionString = FunctionString.Substring(0, InsertionPointerPosition) & TempString & CaretMarker & FunctionString.Substring(InsertionPointerPosition)

            End If

            AfterInsertionPointerPosition = FunctionString.IndexOf(CaretMarker)

            '   Remove the marker

            FunctionString = Replace(FunctionString, CaretMarker, "", 1, 1)

            '  Change x to t for parametric or a for polar functions


            If PolarRadioButton.Checked Then
                ' Every "(x)" in the box is renamed, not only the inserted one. The swap keeps the
                ' length the same, so the marker index stays valid.
                FunctionString = Replace(FunctionString, "(x)", "(a)")
            ElseIf ParametricRadioButton.Checked Then
                FunctionString = Replace(FunctionString, "(x)", "(t)")
            End If

            '  Insert the function into the EditFunctionTextBox on the panel

            EditFunctionTextBox.Text = FunctionString
            ' Setting Text runs the TextChanged handler and DrawFunction, which may add
            ' multiplication signs and move the caret to the end. The caret is then set back to
            ' the marker index measured before that rewrite.
            Application.DoEvents()
            EditFunctionTextBox.Focus()
            EditFunctionTextBox.SelectionStart = AfterInsertionPointerPosition
            EditFunctionTextBox.SelectionLength = 0
        Else

            '   Add function to Function2 as needed for Parametric's Y function

            '   Extract the text to be inserted at the insertion pointer

            TempString2 = "+"
            ' Unlike the first box, this text is not trimmed, so the caret index matches it
            ' exactly.
            Function2String = EditFunctionTextBox2.Text
            Function2InsertionPointerPosition = EditFunctionTextBox2.SelectionStart
            Select Case FunctionListBox.SelectedIndex
                Case 0
                    Exit Sub
                Case Else
                    TempString2 = CStr(FunctionListBox.SelectedItem)
            End Select

            '   Insert the text into the function string  

            If Function2InsertionPointerPosition >= Function2String.Length Then

                ' SelectionStart cannot exceed the length here, so Substring(0, position) takes
                ' the whole string.
                Function2String = Function2String.Substring(0, Function2InsertionPointerPosition) & TempString2 & CaretMarker

            Else

                Function2String = Function2String.Substring(0, Function2InsertionPointerPosition) & TempString2 & CaretMarker & Function2String.Substring(Function2InsertionPointerPosition)

            End If

            After2InsertionPointerPosition = Function2String.IndexOf(CaretMarker)

            '   Remove the marker and change x to t

            Function2String = Replace(Function2String, CaretMarker, "", 1, 1)
            ' Here the rename is always to "(t)", whatever the graph type.
            Function2String = Replace(Function2String, "(x)", "(t)")

            '  Insert the function into the Function2TextBox on the panel

            EditFunctionTextBox2.Text = Function2String
            EditFunctionTextBox2.Focus()
            EditFunctionTextBox2.SelectionStart = After2InsertionPointerPosition
            EditFunctionTextBox2.SelectionLength = 0

        End If
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Resets the editor to an empty Cartesian function. Checking the radio button runs its
    ''' handler, which hides the second box; clearing the boxes triggers previews that return on
    ''' empty text. Focus runs the GotFocus handler, which disables the toolstrip buttons. AddFlag
    ''' is not set here; EditFunctionTextBox_Click sets it when the empty box is clicked.
    ''' </summary>
    Private Sub AddFunction(ByVal EditFlag As String)

        '   Set the graph type to cartesian

        GraphType = "Cartesian"
        CartesianRadioButton.Checked = True

        '   Prepare the textbox to add a function

        fLabel1.Text = "f(x) ="

        '   Clear the editing textboxes

        EditFunctionTextBox.Text = ""
        EditFunctionTextBox2.Text = ""

        EditFunctionTextBox.Focus()

    End Sub

    ''' <summary>
    ''' Loads an entry into the editor and records its index for SaveButton_Click. The text comes
    ''' from List1.SelectedItem, not from List1Idx, so the caller must have selected that same
    ''' entry.
    ''' </summary>
    Private Sub editFunction(ByVal List1Idx As Integer, ByVal EditFlag As String)
        Dim GraphTypeString As String
        Dim FunctionDefinition As String
        Dim EqualsPos As Integer
        Dim FunctionPropertySet() As String
        '================================================================================
        '   Edit an existing function from the function list
        '================================================================================

        '   Record the location of the graph to be edited

        ItemToEditIndex = List1Idx

        '   Extract the function to be edited from the List1 control box

        FunctionDefinition = List1.SelectedItem.ToString
        ' For example, "r(a) =sin(a)" gives EqualsPos 5, the prefix "r(a) =" and the body
        ' "sin(a)". Text without "=" gives -1 and an empty prefix, which matches no case and
        ' leaves GraphType as it was.
        EqualsPos = FunctionDefinition.IndexOf("=")

        '   Extract the function name and equalsign

        GraphTypeString = Trim(FunctionDefinition.Substring(0, EqualsPos + 1))

        '   Establish the graph type

        Select Case GraphTypeString
            Case "f(x) ="
                GraphType = "Cartesian"
            Case "r(a) ="
                GraphType = "Polar"
            Case "x(t) ="
                GraphType = "Parametric"
            Case "3D"
                GraphType = "3D"
        End Select

        '   Set the radio buttons and the text in the textboxes

        Select Case GraphType

            '--------------------------------------------------------------------------------
            '   Cartesian
            '--------------------------------------------------------------------------------

            Case "Cartesian"

                ' Checking the button runs its CheckedChanged handler, which sets the label and
                ' GraphType to the same values.
                CartesianRadioButton.Checked = True

                fLabel1.Text = GraphTypeString

                ' Setting the text runs the TextChanged handler, so the loaded function is
                ' previewed at once.
                EditFunctionTextBox.Text = Trim(FunctionDefinition.Substring(EqualsPos + 1))

                '--------------------------------------------------------------------------------
                '   Polar
                '--------------------------------------------------------------------------------

            Case "Polar"

                PolarRadioButton.Checked = True

                fLabel1.Text = GraphTypeString

                EditFunctionTextBox.Text = Trim(FunctionDefinition.Substring(EqualsPos + 1))

                '--------------------------------------------------------------------------------
                '   Parametric
                '--------------------------------------------------------------------------------

            Case "Parametric"

                ' Checking this button clears the second box, which is filled again below.
                ParametricRadioButton.Checked = True

                fLabel1.Text = GraphTypeString

                Try
                    ' For example, "x(t) =cos(t); y(t) =sin(t)" splits into two parts, and the
                    ' text after "=" in each part fills a box. If ";" or "=" is missing, the index
                    ' error is swallowed and the boxes keep their earlier text.
                    Dim FunctionDefinitionParts() As String = Split(FunctionDefinition, ";")
                    Dim FunctionXdefinitionParts() As String = Split(FunctionDefinitionParts(0), "=")
                    Dim FunctionYdefinitionParts() As String = Split(FunctionDefinitionParts(1), "=")

                    ' The y box is filled before the x box, so when the x box's TextChanged runs
                    ' DrawFunction, both halves are already there.
                    EditFunctionTextBox2.Text = FunctionYdefinitionParts(1).Trim
                    fLabel2.Text = "y(t) ="
                    EditFunctionTextBox.Text = FunctionXdefinitionParts(1).Trim
                Catch ex As Exception

                End Try

                EditFunctionTextBox2.Visible = True
                fLabel2.Visible = True

        End Select

        '   Extract the function's properties

        FunctionProperties = CStr(List2.Items.Item(ItemToEditIndex))

        '   Set the graph's line colour

        FunctionPropertySet = FunctionProperties.Split("|"c)

        ' Field 2 of the split property string is the colour name, as written by SaveButton_Click
        ' and DrawFunction; getColorValue turns it into a Color for the swatch and the pen.
        GraphLineColorName = FunctionPropertySet(2)
        GraphLineColor = getColorValue(GraphLineColorName)
        PanelLineColor.BackColor = GraphLineColor

        '  Place the focus on the textbox containing the function to be edited

        EditFunctionTextBox.Focus()
    End Sub

    ''' <summary>
    ''' Previews the function being edited. The text is normalised, implied multiplication signs are
    ''' written back into the box, and the expression is test-evaluated with its variable set to 1.
    ''' Only if that test succeeds are the bitmap and the panel redrawn. Nothing is drawn when the
    ''' first box is empty.
    ''' </summary>
    Private Sub DrawFunction()
        Dim Success As Boolean
        Dim PlotError As Boolean
        Dim FunctionString, Function2String As String
        Dim AdjustedFunctionString, AdjustedFunction2String As String
        Dim ModifiedFunctionString As String
        Dim Answer As String
        Dim Answer2 As String
        Dim PanelGraphics As Graphics

        '================================================================================
        '   Draw the current expression in the focused textbox
        '================================================================================

        '   Don't bother if the textbox is empty

        If EditFunctionTextBox.Text.Trim = String.Empty Then Exit Sub

        '   Store the graph's line colour

        GraphLineColorName = PanelLineColor.BackColor.Name
        ' The property string is rebuilt from the current swatch colour, so the preview and any
        ' later save use the same colour.
        FunctionProperties = "|  |" & GraphLineColorName & "|0|" & GraphLineWidth.ToString & "|Line"

        '   Initialise function strings

        FunctionString = EditFunctionTextBox.Text
        Function2String = EditFunctionTextBox2.Text
        ModifiedFunctionString = ""
        Answer = ""
        AdjustedFunctionString = ""
        Success = False
        PlotError = False
        '------------------------------------------------------------------------------------
        '   Check for invalid x the exponent
        '------------------------------------------------------------------------------------

        Try
            '   For the graph type

            Select Case GraphType

                '--------------------------------------------------------------------------------
                '   Cartesian
                '--------------------------------------------------------------------------------

                Case "Cartesian"

                    FunctionString = EvaluateExpression.ScientificNotationToDecimal3(FunctionString)
                    ' The text is lowercased before multiplication signs are inserted. A length
                    ' change is taken to mean that signs were added, and only then is the
                    ' lowercased result written back.
                    AdjustedFunctionString = InsertImpliedMultiplication(FunctionString.ToLower, "x")
                    '   check if the modified function is different =>
                    '   new function has implied multiplication so they must not be the same
                    If AdjustedFunctionString.Length <> FunctionString.Length Then Success = True

                    If Success Then
                        '   Insert the implied multiplication sign into the textbox
                        '   and reposition the insertion pointer
                        EditFunctionTextBox.Text = AdjustedFunctionString
                        ' The caret goes to the end because the inserted signs shift every later
                        ' position. Writing Text also raises TextChanged again.
                        EditFunctionTextBox.SelectionStart = EditFunctionTextBox.Text.Length
                    Else
                        ' Without inserted signs, the text keeps its case and changes only if the
                        ' scientific-notation conversion changed it.
                        EditFunctionTextBox.Text = FunctionString
                    End If

                    '--------------------------------------------------------------------------------
                    '   Polar
                    '--------------------------------------------------------------------------------

                Case "Polar"

                    FunctionString = EvaluateExpression.ScientificNotationToDecimal3(FunctionString)
                    AdjustedFunctionString = InsertImpliedMultiplication(FunctionString.ToLower, "a")

                    '   Polar modified function strings containing implied multiplication

                    If AdjustedFunctionString.Length <> FunctionString.Length Then Success = True

                    If Success Then

                        '   Insert the implied multiplication sign in the textbox
                        '   and reposition the insertion pointer

                        EditFunctionTextBox.Text = AdjustedFunctionString
                        EditFunctionTextBox.SelectionStart = EditFunctionTextBox.Text.Length
                    Else
                        EditFunctionTextBox.Text = FunctionString
                    End If

                    '--------------------------------------------------------------------------------
                    '   Parametric
                    '--------------------------------------------------------------------------------

                Case "Parametric"

                    FunctionString = EvaluateExpression.ScientificNotationToDecimal3(FunctionString)

                    AdjustedFunctionString = InsertImpliedMultiplication(FunctionString.ToLower, "t")

                    '   Parametric modified function strings containing implied multiplication

                    If AdjustedFunctionString.Length <> FunctionString.Length Then Success = True

                    If Success Then

                        '   Insert the implied multiplication sign in the textbox
                        '   and reposition the insertion pointer

                        EditFunctionTextBox.Text = AdjustedFunctionString
                        EditFunctionTextBox.SelectionStart = EditFunctionTextBox.Text.Length
                    Else
                        EditFunctionTextBox.Text = FunctionString
                    End If

                    ' Cleared so that the y(t) check starts fresh rather than inheriting the x(t)
                    ' result.
                    Success = False

                    '   check for empty Function2

                    If EditFunctionTextBox2.Text.Trim = String.Empty Then
                        ' With an empty y(t) nothing is drawn, though the x(t) box may already
                        ' have been rewritten.
                        Exit Sub
                    End If

                    '   Check Function2String for incomplete scientific notation  error

                    Function2String = EvaluateExpression.ScientificNotationToDecimal3(Function2String)

                    '   Parametric modified function2 strings containing implied multiplication

                    AdjustedFunction2String = InsertImpliedMultiplication(Function2String.ToLower, "t")

                    '   Check if the second modified function is different =>
                    '   new function has implied multiplication so they must not be the same
                    If AdjustedFunction2String.Length <> Function2String.Length Then Success = True

                    If Success Then
                        '   Insert the implied multiplication sign in the textbox
                        '   and reposition the insertion pointer
                        EditFunctionTextBox2.Text = AdjustedFunction2String
                        EditFunctionTextBox2.SelectionStart = EditFunctionTextBox2.Text.Length
                    Else
                        EditFunctionTextBox2.Text = Function2String
                    End If

            End Select
            '   Update string including the possibility that a multiplication sign
            '   needs to be added


            FunctionString = EditFunctionTextBox.Text
            ' The text is read back from the boxes so that the evaluation uses any signs just
            ' inserted.
            Function2String = EditFunctionTextBox2.Text

            '--------------------------------------------------------------------------------
            '   Test if the function can be evaluated just to make sure
            '--------------------------------------------------------------------------------

            Select Case GraphType

                '--------------------------------------------------------------------------------
                '   Cartesian
                '--------------------------------------------------------------------------------

                Case "Cartesian"

                    ' A single evaluation at x = 1 acts as the validity test, so an expression
                    ' whose value there comes back as NaN, infinity, empty or "?..." is not drawn
                    ' at all.
                    ModifiedFunctionString = Xreplace(FunctionString, "x"c, "1")
                    Answer = EvaluateExpression.EvaluateExpression3(ModifiedFunctionString, Graphing, RadianFlag)
                    NewCurrentExpression = FunctionString

                    If Answer.StartsWith("?") Or Answer = "NaN" Or Answer.ToLower = "infinity" Or Answer = String.Empty Then PlotError = True

                    '--------------------------------------------------------------------------------
                    '   Polar
                    '--------------------------------------------------------------------------------

                Case "Polar"

                    ModifiedFunctionString = Xreplace(FunctionString, "a"c, "1")
                    Answer = EvaluateExpression.EvaluateExpression3(ModifiedFunctionString, Graphing, RadianFlag)
                    NewCurrentExpression = FunctionString

                    If Answer.StartsWith("?") Or Answer = "NaN" Or Answer.ToLower = "infinity" Or Answer = String.Empty Then PlotError = True

                    '--------------------------------------------------------------------------------
                    '   Parametric
                    '--------------------------------------------------------------------------------

                Case "Parametric"

                    '   Plot the first function

                    ModifiedFunctionString = Xreplace(FunctionString, "t"c, "1")

                    ' Both halves are evaluated even if the first fails; PlotError stays True once
                    ' set.
                    Answer = EvaluateExpression.EvaluateExpression3(ModifiedFunctionString, Graphing, RadianFlag)

                    '   Don't plot second function if there is an error

                    If Answer.StartsWith("?") Or Answer = "NaN" Or Answer.ToLower = "infinity" Or Answer = String.Empty Then PlotError = True

                    '   Do second function now

                    ModifiedFunctionString = Xreplace(Function2String, "t"c, "1")

                    Answer2 = EvaluateExpression.EvaluateExpression3(ModifiedFunctionString, Graphing, RadianFlag)

                    If Answer2.StartsWith("?") Or Answer2 = "NaN" Or Answer2.ToLower = "infinity" Or Answer2 = String.Empty Then PlotError = True

                    ' The parametric expression drawn is "<x>; y(t) =<y>", without the "x(t) ="
                    ' prefix.
                    NewCurrentExpression = FunctionString & "; " & fLabel2.Text & Function2String

            End Select

        Catch

            ' Any exception from parsing or evaluation only suppresses the redraw.
            PlotError = True

        End Try

        '================================================================================
        '   If the entry is successful plot the data
        '================================================================================

        If PlotError = False Then

            ActionFlag = "Draw"

            '   Clear the screen and draw the axes

            G = Graphics.FromImage(bmpDrawingSurface)

            ' The drawing goes onto the off-screen bitmap through the shared G, which is disposed
            ' once the graph is drawn.
            G.Clear(GraphBackColor)
            Using BorderPen As New Pen(GraphAxisColor, 2)
                ' Width-1 and Height-1 keep the right and bottom border edges inside the bitmap.
                G.DrawRectangle(BorderPen, New Rectangle(0, 0, PanelDraw.Width - 1, PanelDraw.Height - 1))
            End Using

            ' The grid is drawn first, then the axes, then the graph, so each layer sits on top of
            ' the one before.
            If DrawGridLines Then DrawGrid(G)
            DrawAxis(G)

            '   Plot the new function

            DrawGraph(G, NewCurrentExpression.ToLower)
            G.Dispose()

            '   Show the plot on the screen

            PanelGraphics = PanelDraw.CreateGraphics()
            ' The finished bitmap is copied straight onto the panel rather than waiting for a
            ' Paint event.
            PanelGraphics.DrawImage(bmpDrawingSurface, 0, 0, bmpDrawingSurface.Width, bmpDrawingSurface.Height)
            PanelGraphics.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Redraws the current edit box content through DrawFunction.
    ''' </summary>
    Private Sub PlotBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlotBtn.Click

        ActionFlag = "Draw"
        DrawFunction()
    End Sub

    ''' <summary>
    ''' Val turns partial or invalid text such as "-" or "abc" into 0, so typing shifts the domain
    ''' as each key is pressed. Any exception is swallowed, leaving whatever state was already
    ''' updated.
    ''' </summary>
    Private Sub DomainMin_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DomainMin.TextChanged

        '================================================================================
        '   Set the graph domain min
        '================================================================================

        Try
            XaxisPlotRange1 = Val(DomainMin.Text)
            DrawXYaxis = True
            setXYscales()
            ActionFlag = "Draw"
            PanelDraw.Invalidate()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same as DomainMin_TextChanged but for the upper x end.
    ''' </summary>
    Private Sub DomainMax_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DomainMax.TextChanged

        '================================================================================
        '   Set the graph domain max
        '================================================================================

        Try
            XaxisPlotRange2 = Val(DomainMax.Text)
            DrawXYaxis = True
            setXYscales()
            ActionFlag = "Draw"
            PanelDraw.Invalidate()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sets the lower y end with the same parsing and silent error handling as the domain boxes.
    ''' </summary>
    Private Sub RangeMin_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RangeMin.TextChanged

        '================================================================================
        '   Set the graph range min
        '================================================================================

        Try
            YaxisPlotRange1 = Val(RangeMin.Text)
            DrawXYaxis = True
            setXYscales()
            ActionFlag = "Draw"
            PanelDraw.Invalidate()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sets the upper y end with the same parsing and silent error handling as the domain boxes.
    ''' </summary>
    Private Sub RangeMax_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RangeMax.TextChanged

        '================================================================================
        '   Set the graph range max
        '================================================================================

        Try
            YaxisPlotRange2 = Val(RangeMax.Text)
            DrawXYaxis = True
            setXYscales()
            ActionFlag = "Draw"
            PanelDraw.Invalidate()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Applies setSameScale, repaints the axes, then redraws the function through PlotBtn.
    ''' </summary>
    Private Sub SameXYscaleButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SameXYscaleButton.Click

        '================================================================================
        '   Use the same scale on the x and y axes
        '================================================================================

        setSameScale()
        ActionFlag = "Draw"
        PanelDraw.Invalidate()
        PlotBtn.PerformClick()
    End Sub

End Class
