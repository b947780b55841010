Imports System.IO                        'Needed for saving and opening functions. 
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Partial Public Class MainForm

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim bckClr As String
        Dim axisClr As String
        Dim drwGrid As String
        Dim OneClick As String

        Me.Top = 0      'Set upper left corner of the form to 0,0 so the form appears in the upper left-hand corner of the screen
        Me.Left = 0

        ActionFlag = "Draw"
        PanelDraw.Width = Me.Width - List1.Width - GroupBox3.Width - 50       'Set width of panel that will hold the drawn graph.
        PanelDraw.Height = ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height - StatusStrip1.Height
        ' The bitmap is sized to the panel at this moment. 24bpp RGB has no alpha channel.
        bmpDrawingSurface = New Bitmap(PanelDraw.Width, PanelDraw.Height, PixelFormat.Format24bppRgb)
        G = Graphics.FromImage(bmpDrawingSurface)

        GroupBox3.Left = List1.Width + PanelDraw.Width + 10         'Set left hand corner of the Groupboxes at the right of the panel.
        GroupBox1.Left = List1.Width + PanelDraw.Width + 10
        GroupBox2.Left = List1.Width + PanelDraw.Width + 10

        List1.Top = PanelDraw.Top                                   'Set top and Height of list1 the same as the graphic panel.
        List1.Height = PanelDraw.Height

        'Clear PanelDraw 
        G.Clear(GraphBackColor)
        ' G is disposed after the clear, so later drawing must create its own Graphics from
        ' bmpDrawingSurface.
        G.Dispose()
        PanelDraw.Invalidate()

        ' Pixel position of the origin. For a 600-pixel-wide panel and an X range of -10 to 10,
        ' xoffset = (0 - 600) * -10 / 20 = 300, the panel centre. For a 500-pixel-high panel and a
        ' Y range of -10 to 10, yoffset = 500 * 10 / 20 = 250. Equal minimum and maximum would
        ' divide by zero.
        xoffset = (0 - PanelDraw.Width) * XaxisPlotRange1 / (XaxisPlotRange2 - XaxisPlotRange1)
        yoffset = (PanelDraw.Height) * YaxisPlotRange2 / (YaxisPlotRange2 - YaxisPlotRange1)

        ' Printing defaults to A4 landscape.
        PrintDocument1.DefaultPageSettings.PaperSize.RawKind = System.Drawing.Printing.PaperKind.A4
        PrintDocument1.DefaultPageSettings.Landscape = True
        fillComboBoxes()

        Dim FP_Path As String
        FP_Path = Environment.GetFolderPath(System.Environment.SpecialFolder.MyDocuments) & "\FunctionPlotter"
        IniFileName = FP_Path & "\functionplotter.ini"
        StatusLabelExtra.Text = FP_Path            'Save location of functions in status bar.

        ' The folder must exist before the default ini file can be written into it.
        If Not Directory.Exists(FP_Path) Then                                       'If the directory does not exist, create it. 
            Directory.CreateDirectory(FP_Path)
        End If

        Dim iniStringToWrite As String
        ' Defaults are written only when no ini file exists, so an existing file is never
        ' overwritten here.
        If Not File.Exists(IniFileName) Then
            iniStringToWrite = "file=" & FP_Path & "\SampleFunctions.graph" & vbCrLf
            iniStringToWrite = iniStringToWrite & "BackGroundColor=White" & vbCrLf
            iniStringToWrite = iniStringToWrite & "Axis-LineColor=Black" & vbCrLf
            iniStringToWrite = iniStringToWrite & "StepSize=0.1" & vbCrLf
            iniStringToWrite = iniStringToWrite & "X-axisTickStepSize=1" & vbCrLf
            iniStringToWrite = iniStringToWrite & "X-axisLabelStepSize=2" & vbCrLf
            iniStringToWrite = iniStringToWrite & "X-axisPlotRangeMin=-10" & vbCrLf
            iniStringToWrite = iniStringToWrite & "X-axisPlotRangeMax=10" & vbCrLf
            iniStringToWrite = iniStringToWrite & "Y-axisTickStepSize=1" & vbCrLf
            iniStringToWrite = iniStringToWrite & "Y-axisLabelStepSize=2" & vbCrLf
            iniStringToWrite = iniStringToWrite & "Y-axisPlotRangeMin=-10" & vbCrLf
            iniStringToWrite = iniStringToWrite & "Y-axisPlotRangeMax=10" & vbCrLf
            iniStringToWrite = iniStringToWrite & "SameXYscale=False" & vbCrLf
            iniStringToWrite = iniStringToWrite & "DrawGrid=True" & vbCrLf
            iniStringToWrite = iniStringToWrite & "DisplayDivisionByZeroError=False" & vbCrLf
            iniStringToWrite = iniStringToWrite & "FunctionSelectMode=1" & vbCrLf
            iniStringToWrite = iniStringToWrite & "FunctionPlotMode=1" & vbCrLf
            File.WriteAllText(IniFileName, iniStringToWrite)
        End If

        If File.Exists(IniFileName) Then
            FunctionsFileName = GetIniString("file=", IniFileName)
            bckClr = GetIniString("BackGroundColor=", IniFileName)
            axisClr = GetIniString("Axis-LineColor=", IniFileName)

            ' Colours are resolved from the names stored in the ini file.
            GraphBackColor = getColorValue(bckClr)
            GraphAxisColor = getColorValue(axisClr)

            PanelDraw.BackColor = GraphBackColor

            ' Val reads "." as the decimal point whatever the culture, as SaveIniStrings writes
            ' them, and gives 0 for a missing or empty value, which the check below catches.
            StepSizeValue = CDec(Val(GetIniString("StepSize=", IniFileName)))
            XtickStepSize = CDec(Val(GetIniString("X-axisTickStepSize=", IniFileName)))
            XLabelTickStepSize = CDec(Val(GetIniString("X-axisLabelStepSize=", IniFileName)))
            XaxisPlotRange1 = CDec(Val(GetIniString("X-axisPlotRangeMin=", IniFileName)))
            DomainMin.Text = XaxisPlotRange1.ToString
            XaxisPlotRange2 = CDec(Val(GetIniString("X-axisPlotRangeMax=", IniFileName)))
            DomainMax.Text = XaxisPlotRange2.ToString
            YtickStepSize = CDec(Val(GetIniString("Y-axisTickStepSize=", IniFileName)))
            YLabelTickStepSize = CDec(Val(GetIniString("Y-axisLabelStepSize=", IniFileName)))
            YaxisPlotRange1 = CDec(Val(GetIniString("Y-axisPlotRangeMin=", IniFileName)))
            RangeMin.Text = YaxisPlotRange1.ToString
            YaxisPlotRange2 = CDec(Val(GetIniString("Y-axisPlotRangeMax=", IniFileName)))
            RangeMax.Text = YaxisPlotRange2.ToString

            '..................................................
            'If there is no data in the ini file then set the 
            'variables to default.
            '..................................................
            If StepSizeValue = 0 Or XtickStepSize = 0 Or XLabelTickStepSize = 0 Or YtickStepSize = 0 Or YLabelTickStepSize = 0 Then
                Defaultvalues()
                Exit Sub
            End If


            drwGrid = GetIniString("DrawGrid=", IniFileName)
            ' Only the exact, case-sensitive text "True" turns the grid on. Any other value,
            ' including an empty one, turns it off.
            If drwGrid = "True" Then
                DrawGridLines = True
            Else
                DrawGridLines = False
            End If


            DrawGridCheckBox.Checked = DrawGridLines
            SameXYscale = (GetIniString("SameXYscale=", IniFileName) = "True")

            OneClick = GetIniString("FunctionSelectMode=", IniFileName)
            ' Only "1" selects one-click mode. Any other value selects two-click mode.
            If OneClick = "1" Then
                Use1ClickToolStripMenuItem.Checked = True
                Use2ClicksToolStripMenuItem.Checked = False
            Else
                Use1ClickToolStripMenuItem.Checked = False
                Use2ClicksToolStripMenuItem.Checked = True
            End If

            Dim plotOneAtaTime As String
            plotOneAtaTime = GetIniString("FunctionPlotMode=", IniFileName)
            ' Only "1" checks plot-one-at-a-time. Any other value unchecks it.
            If plotOneAtaTime = "1" Then
                PlotOneAtaTimeToolStripMenuItem.Checked = True
            Else
                PlotOneAtaTimeToolStripMenuItem.Checked = False
            End If


        Else
            Defaultvalues()
        End If
        setXYscales()
        If SameXYscale = True Then      'do you want same scale for X and Y.
            setSameScale()
        End If

        'Fill list box with functions.
        FillFunctionListBox()
        ' Opens the functions file named in the ini file, or the one set by the defaults.
        OpenFunctions(FunctionsFileName)


    End Sub

    Private Sub MainForm_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        ' A minimized window has no client width to widen, so the loop below would never end.
        If WindowState = FormWindowState.Minimized Then Exit Sub
        ' Keeps the form at least 400 wide. Each pass widens it by 20 pixels until the drawing
        ' panel is at least 300 wide. Only then are the group boxes placed to the right of the
        ' panel.
        Do
            If ClientSize.Width < 400 Then
                Me.Width = 400
            End If


            PanelDraw.Width = ClientSize.Width - List1.Width - GroupBox1.Width - 12

            Dim leftcoord As Integer
            If PanelDraw.Width < 300 Then
                Me.Width = Me.Width + 20
            Else
                leftcoord = PanelDraw.Left + PanelDraw.Width + 4
                GroupBox1.Left = leftcoord
                GroupBox2.Left = leftcoord
                GroupBox3.Left = leftcoord
                Exit Do
            End If
        Loop

        ' Minimum form height of 664 pixels.
        If Me.Height < 664 Then
            Me.Height = 664
        End If

        ' The list and the drawing panel always share the same height, 104 pixels less than the
        ' client area.
        List1.Height = ClientSize.Height - 104
        PanelDraw.Height = List1.Height

    End Sub

    ''' <summary>
    ''' Scales depend on the panel size, so they are recomputed and the panel redrawn after every
    ''' size change.
    ''' </summary>
    Private Sub MainForm_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        setXYscales()
        ActionFlag = "Draw"                'Redraw Drawing Panel
        PanelDraw.Invalidate()
    End Sub


    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' SaveAsFlag makes the save prompt for a file name. SavedFunctions is set afterwards so
        ' the save is not repeated.
        If SavedFunctions = False Then       'SavedFunctions is declared false when the application starts running and is only True when a file is saved to disk or opened from disk.
            SaveAsFlag = True
            SaveFileofFunctions()
            SavedFunctions = True
        End If
        ' Settings are written back on every close, whether or not functions were saved.
        SaveIniStrings(IniFileName)
    End Sub

End Class
