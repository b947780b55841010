Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPageSetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPrintPreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFunction = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAddFunction = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditFunction = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRemoveFunction = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDrawLabel = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.Use1ClickToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Use2ClicksToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlotOneAtaTimeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GraphToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTableTool = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDataTable = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.NewToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.OpenToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.PrintPreviewToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.FunctionToolStripButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.mnuFunctionAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFunctionEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFunctionRemove = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFunctionSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFunctionRedraw = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFunctionClearGraph = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.LeftToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.RightToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.UpToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.DownToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.ZoomInToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ZoomOutToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.GridToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.LabelToolStripButton = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.HelpToolStripButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.mnuAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.QuickHelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.List1 = New System.Windows.Forms.CheckedListBox()
        Me.List1ContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddFunctionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditFunctionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemoveFunctionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.List2 = New System.Windows.Forms.ListBox()
        Me.PanelDraw = New System.Windows.Forms.Panel()
        Me.PanelDrawContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ClearCheckBoxesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PanelContextRedraw = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.PanelContextClearGraphs = New System.Windows.Forms.ToolStripMenuItem()
        Me.PanelContextDiscardLabels = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusLabelX = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusLabely = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusLabelError = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusLabelExtra = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusLabelCopyright = New System.Windows.Forms.ToolStripStatusLabel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CartesianRadioButton = New System.Windows.Forms.RadioButton()
        Me.PolarRadioButton = New System.Windows.Forms.RadioButton()
        Me.ParametricRadioButton = New System.Windows.Forms.RadioButton()
        Me.fLabel1 = New System.Windows.Forms.Label()
        Me.EditFunctionTextBox = New System.Windows.Forms.TextBox()
        Me.fLabel2 = New System.Windows.Forms.Label()
        Me.EditFunctionTextBox2 = New System.Windows.Forms.TextBox()
        Me.PopFunctionLabel = New System.Windows.Forms.Label()
        Me.FunctionListBox = New System.Windows.Forms.ListBox()
        Me.ColorPicker = New System.Windows.Forms.ComboBox()
        Me.PanelLineColor = New System.Windows.Forms.Panel()
        Me.PlotBtn = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.DiscardButton = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.DomainMin = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.DomainMax = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.RangeMin = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.RangeMax = New System.Windows.Forms.TextBox()
        Me.DefaultRangeButton = New System.Windows.Forms.Button()
        Me.CentreAxesButton = New System.Windows.Forms.Button()
        Me.SameXYscaleButton = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.ButtonRed = New System.Windows.Forms.Button()
        Me.ButtonDarkGreen = New System.Windows.Forms.Button()
        Me.ButtonSkyBlue = New System.Windows.Forms.Button()
        Me.ButtonBlue = New System.Windows.Forms.Button()
        Me.ButtonMaroon = New System.Windows.Forms.Button()
        Me.ButtonBlack = New System.Windows.Forms.Button()
        Me.ButtonTan = New System.Windows.Forms.Button()
        Me.ButtonGold = New System.Windows.Forms.Button()
        Me.ButtonIndigo = New System.Windows.Forms.Button()
        Me.line1Button = New System.Windows.Forms.Button()
        Me.line2Button = New System.Windows.Forms.Button()
        Me.line3Button = New System.Windows.Forms.Button()
        Me.DrawGridCheckBox = New System.Windows.Forms.CheckBox()
        Me.ClearPlotButton = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.List1ContextMenu.SuspendLayout()
        Me.PanelDrawContextMenu.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.mnuFunction, Me.GraphToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1000, 24)
        Me.MenuStrip1.TabIndex = 0
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewMenuItem, Me.mnuOpen, Me.mnuSave, Me.mnuSaveAs, Me.ToolStripSeparator11, Me.mnuPageSetup, Me.mnuPrintPreview, Me.mnuPrint, Me.ToolStripMenuItem1, Me.mnuExit})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Text = "&File"
        Me.NewMenuItem.Name = "NewMenuItem"
        Me.NewMenuItem.Text = "&New"
        Me.mnuOpen.Name = "mnuOpen"
        Me.mnuOpen.Text = "&Open..."
        Me.mnuSave.Name = "mnuSave"
        Me.mnuSave.Text = "&Save"
        Me.mnuSaveAs.Name = "mnuSaveAs"
        Me.mnuSaveAs.Text = "Save &As..."
        Me.mnuPageSetup.Name = "mnuPageSetup"
        Me.mnuPageSetup.Text = "Page Set&up..."
        Me.mnuPrintPreview.Name = "mnuPrintPreview"
        Me.mnuPrintPreview.Text = "Print Pre&view..."
        Me.mnuPrint.Name = "mnuPrint"
        Me.mnuPrint.Text = "&Print..."
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Text = "E&xit"
        '
        'mnuFunction
        '
        Me.mnuFunction.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAddFunction, Me.mnuEditFunction, Me.mnuRemoveFunction, Me.ToolStripSeparator4, Me.mnuDrawLabel, Me.ToolStripSeparator10, Me.Use1ClickToolStripMenuItem, Me.Use2ClicksToolStripMenuItem, Me.PlotOneAtaTimeToolStripMenuItem})
        Me.mnuFunction.Name = "mnuFunction"
        Me.mnuFunction.Text = "F&unction"
        Me.mnuAddFunction.Name = "mnuAddFunction"
        Me.mnuAddFunction.Text = "&Add Function"
        Me.mnuEditFunction.Name = "mnuEditFunction"
        Me.mnuEditFunction.Text = "&Edit Function"
        Me.mnuRemoveFunction.Name = "mnuRemoveFunction"
        Me.mnuRemoveFunction.Text = "&Remove Function"
        Me.mnuDrawLabel.Name = "mnuDrawLabel"
        Me.mnuDrawLabel.Text = "Draw &Label"
        Me.Use1ClickToolStripMenuItem.Name = "Use1ClickToolStripMenuItem"
        Me.Use1ClickToolStripMenuItem.Text = "Use 1 Click"
        Me.Use2ClicksToolStripMenuItem.Name = "Use2ClicksToolStripMenuItem"
        Me.Use2ClicksToolStripMenuItem.Text = "Use 2 Clicks"
        Me.PlotOneAtaTimeToolStripMenuItem.Name = "PlotOneAtaTimeToolStripMenuItem"
        Me.PlotOneAtaTimeToolStripMenuItem.Text = "Plot One at a Time"
        '
        'GraphToolStripMenuItem
        '
        Me.GraphToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSettings, Me.mnuTableTool})
        Me.GraphToolStripMenuItem.Name = "GraphToolStripMenuItem"
        Me.GraphToolStripMenuItem.Text = "&Graph"
        Me.mnuSettings.Name = "mnuSettings"
        Me.mnuSettings.Text = "&Settings..."
        Me.mnuTableTool.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDataTable})
        Me.mnuTableTool.Name = "mnuTableTool"
        Me.mnuTableTool.Text = "&Table"
        Me.mnuDataTable.Name = "mnuDataTable"
        Me.mnuDataTable.Text = "Data Table"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripButton, Me.OpenToolStripButton, Me.SaveToolStripButton, Me.ToolStripSeparator2, Me.PrintToolStripButton, Me.PrintPreviewToolStripButton, Me.ToolStripSeparator7, Me.FunctionToolStripButton, Me.ToolStripSeparator3, Me.LeftToolStripButton, Me.RightToolStripButton, Me.UpToolStripButton, Me.DownToolStripButton, Me.toolStripSeparator, Me.ZoomInToolStripButton, Me.ZoomOutToolStripButton, Me.toolStripSeparator1, Me.GridToolStripButton, Me.LabelToolStripButton, Me.ToolStripSeparator9, Me.HelpToolStripButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1000, 25)
        Me.ToolStrip1.TabIndex = 1
        Me.NewToolStripButton.Name = "NewToolStripButton"
        Me.NewToolStripButton.Text = "New"
        Me.OpenToolStripButton.Name = "OpenToolStripButton"
        Me.OpenToolStripButton.Text = "Open"
        Me.SaveToolStripButton.Name = "SaveToolStripButton"
        Me.SaveToolStripButton.Text = "Save"
        Me.PrintToolStripButton.Name = "PrintToolStripButton"
        Me.PrintToolStripButton.Text = "Print"
        Me.PrintPreviewToolStripButton.Name = "PrintPreviewToolStripButton"
        Me.PrintPreviewToolStripButton.Text = "Preview"
        Me.FunctionToolStripButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFunctionAdd, Me.mnuFunctionEdit, Me.mnuFunctionRemove, Me.ToolStripSeparator6, Me.mnuFunctionSettings, Me.ToolStripSeparator5, Me.mnuFunctionRedraw, Me.mnuFunctionClearGraph})
        Me.FunctionToolStripButton.Name = "FunctionToolStripButton"
        Me.FunctionToolStripButton.Text = "Function"
        Me.mnuFunctionAdd.Name = "mnuFunctionAdd"
        Me.mnuFunctionAdd.Text = "Add"
        Me.mnuFunctionEdit.Name = "mnuFunctionEdit"
        Me.mnuFunctionEdit.Text = "Edit"
        Me.mnuFunctionRemove.Name = "mnuFunctionRemove"
        Me.mnuFunctionRemove.Text = "Remove"
        Me.mnuFunctionSettings.Name = "mnuFunctionSettings"
        Me.mnuFunctionSettings.Text = "Settings..."
        Me.mnuFunctionRedraw.Name = "mnuFunctionRedraw"
        Me.mnuFunctionRedraw.Text = "Redraw"
        Me.mnuFunctionClearGraph.Name = "mnuFunctionClearGraph"
        Me.mnuFunctionClearGraph.Text = "Clear Graphs"
        Me.LeftToolStripButton.Name = "LeftToolStripButton"
        Me.LeftToolStripButton.Text = "MoveLeft"
        Me.RightToolStripButton.Name = "RightToolStripButton"
        Me.RightToolStripButton.Text = "MoveRight"
        Me.UpToolStripButton.Name = "UpToolStripButton"
        Me.UpToolStripButton.Text = "MoveUp"
        Me.DownToolStripButton.Name = "DownToolStripButton"
        Me.DownToolStripButton.Text = "MoveDown"
        Me.ZoomInToolStripButton.Name = "ZoomInToolStripButton"
        Me.ZoomInToolStripButton.Text = "ZoomIn"
        Me.ZoomOutToolStripButton.Name = "ZoomOutToolStripButton"
        Me.ZoomOutToolStripButton.Text = "ZoomOut"
        Me.GridToolStripButton.Name = "GridToolStripButton"
        Me.GridToolStripButton.Text = "DrawGrid"
        Me.LabelToolStripButton.Name = "LabelToolStripButton"
        Me.LabelToolStripButton.Text = "Label"
        Me.HelpToolStripButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAbout, Me.QuickHelpToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.HelpToolStripButton.Name = "HelpToolStripButton"
        Me.HelpToolStripButton.Text = "Help"
        Me.mnuAbout.Name = "mnuAbout"
        Me.mnuAbout.Text = "About..."
        Me.QuickHelpToolStripMenuItem.Name = "QuickHelpToolStripMenuItem"
        Me.QuickHelpToolStripMenuItem.Text = "Quick Help"
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'List1
        '
        Me.List1.ContextMenuStrip = Me.List1ContextMenu
        Me.List1.FormattingEnabled = True
        Me.List1.IntegralHeight = False
        Me.List1.Location = New System.Drawing.Point(0, 52)
        Me.List1.Name = "List1"
        Me.List1.Size = New System.Drawing.Size(180, 536)
        Me.List1.TabIndex = 2
        '
        'List1ContextMenu
        '
        Me.List1ContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddFunctionToolStripMenuItem, Me.EditFunctionToolStripMenuItem, Me.RemoveFunctionToolStripMenuItem})
        Me.List1ContextMenu.Name = "List1ContextMenu"
        Me.AddFunctionToolStripMenuItem.Name = "AddFunctionToolStripMenuItem"
        Me.AddFunctionToolStripMenuItem.Text = "Add Function"
        Me.EditFunctionToolStripMenuItem.Name = "EditFunctionToolStripMenuItem"
        Me.EditFunctionToolStripMenuItem.Text = "Edit Function"
        Me.RemoveFunctionToolStripMenuItem.Name = "RemoveFunctionToolStripMenuItem"
        Me.RemoveFunctionToolStripMenuItem.Text = "Remove Function"
        '
        'List2
        '
        Me.List2.Location = New System.Drawing.Point(0, 52)
        Me.List2.Name = "List2"
        Me.List2.Size = New System.Drawing.Size(180, 30)
        Me.List2.Visible = False
        '
        'PanelDraw
        '
        Me.PanelDraw.ContextMenuStrip = Me.PanelDrawContextMenu
        Me.PanelDraw.Location = New System.Drawing.Point(184, 52)
        Me.PanelDraw.Name = "PanelDraw"
        Me.PanelDraw.Size = New System.Drawing.Size(578, 536)
        Me.PanelDraw.TabIndex = 3
        '
        'PanelDrawContextMenu
        '
        Me.PanelDrawContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ClearCheckBoxesToolStripMenuItem, Me.PanelContextRedraw, Me.ToolStripSeparator8, Me.PanelContextClearGraphs, Me.PanelContextDiscardLabels})
        Me.PanelDrawContextMenu.Name = "PanelDrawContextMenu"
        Me.ClearCheckBoxesToolStripMenuItem.Name = "ClearCheckBoxesToolStripMenuItem"
        Me.ClearCheckBoxesToolStripMenuItem.Text = "Clear Check Boxes"
        Me.PanelContextRedraw.Name = "PanelContextRedraw"
        Me.PanelContextRedraw.Text = "Redraw"
        Me.PanelContextClearGraphs.Name = "PanelContextClearGraphs"
        Me.PanelContextClearGraphs.Text = "Clear Graphs"
        Me.PanelContextDiscardLabels.Name = "PanelContextDiscardLabels"
        Me.PanelContextDiscardLabels.Text = "Discard Labels"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel, Me.StatusLabelX, Me.StatusLabely, Me.StatusLabelError, Me.StatusLabelExtra, Me.StatusLabelCopyright})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 618)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1000, 22)
        Me.StatusStrip1.TabIndex = 7
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Spring = True
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.StatusLabelX.Name = "StatusLabelX"
        Me.StatusLabely.Name = "StatusLabely"
        Me.StatusLabelError.Name = "StatusLabelError"
        Me.StatusLabelExtra.Name = "StatusLabelExtra"
        Me.StatusLabelCopyright.Name = "StatusLabelCopyright"
        Me.StatusLabelCopyright.Text = "©Jane Sample"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.FunctionListBox)
        Me.GroupBox1.Controls.Add(Me.CartesianRadioButton)
        Me.GroupBox1.Controls.Add(Me.PolarRadioButton)
        Me.GroupBox1.Controls.Add(Me.ParametricRadioButton)
        Me.GroupBox1.Controls.Add(Me.fLabel1)
        Me.GroupBox1.Controls.Add(Me.EditFunctionTextBox)
        Me.GroupBox1.Controls.Add(Me.fLabel2)
        Me.GroupBox1.Controls.Add(Me.EditFunctionTextBox2)
        Me.GroupBox1.Controls.Add(Me.PopFunctionLabel)
        Me.GroupBox1.Controls.Add(Me.ColorPicker)
        Me.GroupBox1.Controls.Add(Me.PanelLineColor)
        Me.GroupBox1.Controls.Add(Me.PlotBtn)
        Me.GroupBox1.Controls.Add(Me.SaveButton)
        Me.GroupBox1.Controls.Add(Me.DiscardButton)
        Me.GroupBox1.Location = New System.Drawing.Point(766, 52)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(230, 190)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Function"
        Me.CartesianRadioButton.Checked = True
        Me.CartesianRadioButton.Location = New System.Drawing.Point(6, 18)
        Me.CartesianRadioButton.Name = "CartesianRadioButton"
        Me.CartesianRadioButton.Size = New System.Drawing.Size(74, 20)
        Me.CartesianRadioButton.TabIndex = 0
        Me.CartesianRadioButton.TabStop = True
        Me.CartesianRadioButton.Text = "Cartesian"
        Me.PolarRadioButton.Location = New System.Drawing.Point(82, 18)
        Me.PolarRadioButton.Name = "PolarRadioButton"
        Me.PolarRadioButton.Size = New System.Drawing.Size(54, 20)
        Me.PolarRadioButton.TabIndex = 1
        Me.PolarRadioButton.Text = "Polar"
        Me.ParametricRadioButton.Location = New System.Drawing.Point(138, 18)
        Me.ParametricRadioButton.Name = "ParametricRadioButton"
        Me.ParametricRadioButton.Size = New System.Drawing.Size(88, 20)
        Me.ParametricRadioButton.TabIndex = 2
        Me.ParametricRadioButton.Text = "Parametric"
        Me.fLabel1.Location = New System.Drawing.Point(6, 46)
        Me.fLabel1.Name = "fLabel1"
        Me.fLabel1.Size = New System.Drawing.Size(42, 17)
        Me.fLabel1.Text = "f(x) ="
        Me.EditFunctionTextBox.Location = New System.Drawing.Point(48, 43)
        Me.EditFunctionTextBox.Name = "EditFunctionTextBox"
        Me.EditFunctionTextBox.Size = New System.Drawing.Size(174, 20)
        Me.EditFunctionTextBox.TabIndex = 3
        Me.fLabel2.Location = New System.Drawing.Point(6, 72)
        Me.fLabel2.Name = "fLabel2"
        Me.fLabel2.Size = New System.Drawing.Size(42, 17)
        Me.fLabel2.Text = "y(t) ="
        Me.fLabel2.Visible = False
        Me.EditFunctionTextBox2.Location = New System.Drawing.Point(48, 69)
        Me.EditFunctionTextBox2.Name = "EditFunctionTextBox2"
        Me.EditFunctionTextBox2.Size = New System.Drawing.Size(174, 20)
        Me.EditFunctionTextBox2.TabIndex = 4
        Me.EditFunctionTextBox2.Visible = False
        Me.PopFunctionLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PopFunctionLabel.Location = New System.Drawing.Point(6, 98)
        Me.PopFunctionLabel.Name = "PopFunctionLabel"
        Me.PopFunctionLabel.Size = New System.Drawing.Size(76, 21)
        Me.PopFunctionLabel.Text = "Functions"
        Me.PopFunctionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.FunctionListBox.Location = New System.Drawing.Point(88, 89)
        Me.FunctionListBox.Name = "FunctionListBox"
        Me.FunctionListBox.Size = New System.Drawing.Size(134, 120)
        Me.FunctionListBox.Visible = False
        Me.ColorPicker.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ColorPicker.Location = New System.Drawing.Point(88, 98)
        Me.ColorPicker.Name = "ColorPicker"
        Me.ColorPicker.Size = New System.Drawing.Size(134, 21)
        Me.ColorPicker.TabIndex = 5
        Me.PanelLineColor.BackColor = System.Drawing.Color.Black
        Me.PanelLineColor.Location = New System.Drawing.Point(6, 126)
        Me.PanelLineColor.Name = "PanelLineColor"
        Me.PanelLineColor.Size = New System.Drawing.Size(216, 12)
        Me.PlotBtn.Location = New System.Drawing.Point(6, 150)
        Me.PlotBtn.Name = "PlotBtn"
        Me.PlotBtn.Size = New System.Drawing.Size(70, 27)
        Me.PlotBtn.TabIndex = 6
        Me.PlotBtn.Text = "Plot"
        Me.SaveButton.Location = New System.Drawing.Point(79, 150)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(70, 27)
        Me.SaveButton.TabIndex = 7
        Me.SaveButton.Text = "Save"
        Me.DiscardButton.Location = New System.Drawing.Point(152, 150)
        Me.DiscardButton.Name = "DiscardButton"
        Me.DiscardButton.Size = New System.Drawing.Size(70, 27)
        Me.DiscardButton.TabIndex = 8
        Me.DiscardButton.Text = "Discard"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.DomainMin)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.DomainMax)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.RangeMin)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.RangeMax)
        Me.GroupBox2.Controls.Add(Me.DefaultRangeButton)
        Me.GroupBox2.Controls.Add(Me.CentreAxesButton)
        Me.GroupBox2.Controls.Add(Me.SameXYscaleButton)
        Me.GroupBox2.Location = New System.Drawing.Point(766, 246)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(230, 134)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Plot range"
        Me.Label4.Location = New System.Drawing.Point(6, 23)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(52, 17)
        Me.Label4.Text = "Domain"
        Me.DomainMin.Location = New System.Drawing.Point(60, 20)
        Me.DomainMin.Name = "DomainMin"
        Me.DomainMin.Size = New System.Drawing.Size(70, 20)
        Me.DomainMin.TabIndex = 0
        Me.Label5.Location = New System.Drawing.Point(134, 23)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(18, 17)
        Me.Label5.Text = "to"
        Me.DomainMax.Location = New System.Drawing.Point(152, 20)
        Me.DomainMax.Name = "DomainMax"
        Me.DomainMax.Size = New System.Drawing.Size(70, 20)
        Me.DomainMax.TabIndex = 1
        Me.Label6.Location = New System.Drawing.Point(6, 49)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(52, 17)
        Me.Label6.Text = "Range"
        Me.RangeMin.Location = New System.Drawing.Point(60, 46)
        Me.RangeMin.Name = "RangeMin"
        Me.RangeMin.Size = New System.Drawing.Size(70, 20)
        Me.RangeMin.TabIndex = 2
        Me.Label7.Location = New System.Drawing.Point(134, 49)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(18, 17)
        Me.Label7.Text = "to"
        Me.RangeMax.Location = New System.Drawing.Point(152, 46)
        Me.RangeMax.Name = "RangeMax"
        Me.RangeMax.Size = New System.Drawing.Size(70, 20)
        Me.RangeMax.TabIndex = 3
        Me.DefaultRangeButton.Location = New System.Drawing.Point(6, 74)
        Me.DefaultRangeButton.Name = "DefaultRangeButton"
        Me.DefaultRangeButton.Size = New System.Drawing.Size(105, 25)
        Me.DefaultRangeButton.TabIndex = 4
        Me.DefaultRangeButton.Text = "Default range"
        Me.CentreAxesButton.Location = New System.Drawing.Point(117, 74)
        Me.CentreAxesButton.Name = "CentreAxesButton"
        Me.CentreAxesButton.Size = New System.Drawing.Size(105, 25)
        Me.CentreAxesButton.TabIndex = 5
        Me.CentreAxesButton.Text = "Centre axes"
        Me.SameXYscaleButton.Location = New System.Drawing.Point(6, 102)
        Me.SameXYscaleButton.Name = "SameXYscaleButton"
        Me.SameXYscaleButton.Size = New System.Drawing.Size(105, 25)
        Me.SameXYscaleButton.TabIndex = 6
        Me.SameXYscaleButton.Text = "Same XY scale"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.ButtonRed)
        Me.GroupBox3.Controls.Add(Me.ButtonDarkGreen)
        Me.GroupBox3.Controls.Add(Me.ButtonSkyBlue)
        Me.GroupBox3.Controls.Add(Me.ButtonBlue)
        Me.GroupBox3.Controls.Add(Me.ButtonMaroon)
        Me.GroupBox3.Controls.Add(Me.ButtonBlack)
        Me.GroupBox3.Controls.Add(Me.ButtonTan)
        Me.GroupBox3.Controls.Add(Me.ButtonGold)
        Me.GroupBox3.Controls.Add(Me.ButtonIndigo)
        Me.GroupBox3.Controls.Add(Me.line1Button)
        Me.GroupBox3.Controls.Add(Me.line2Button)
        Me.GroupBox3.Controls.Add(Me.line3Button)
        Me.GroupBox3.Controls.Add(Me.DrawGridCheckBox)
        Me.GroupBox3.Controls.Add(Me.ClearPlotButton)
        Me.GroupBox3.Controls.Add(Me.Button2)
        Me.GroupBox3.Location = New System.Drawing.Point(766, 384)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(230, 116)
        Me.GroupBox3.TabIndex = 6
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Line and plot"
        Me.ButtonRed.BackColor = System.Drawing.Color.Red
        Me.ButtonRed.Location = New System.Drawing.Point(6, 20)
        Me.ButtonRed.Name = "ButtonRed"
        Me.ButtonRed.Size = New System.Drawing.Size(24, 24)
        Me.ButtonDarkGreen.BackColor = System.Drawing.Color.DarkGreen
        Me.ButtonDarkGreen.Location = New System.Drawing.Point(30, 20)
        Me.ButtonDarkGreen.Name = "ButtonDarkGreen"
        Me.ButtonDarkGreen.Size = New System.Drawing.Size(24, 24)
        Me.ButtonSkyBlue.BackColor = System.Drawing.Color.SkyBlue
        Me.ButtonSkyBlue.Location = New System.Drawing.Point(54, 20)
        Me.ButtonSkyBlue.Name = "ButtonSkyBlue"
        Me.ButtonSkyBlue.Size = New System.Drawing.Size(24, 24)
        Me.ButtonBlue.BackColor = System.Drawing.Color.Blue
        Me.ButtonBlue.Location = New System.Drawing.Point(78, 20)
        Me.ButtonBlue.Name = "ButtonBlue"
        Me.ButtonBlue.Size = New System.Drawing.Size(24, 24)
        Me.ButtonMaroon.BackColor = System.Drawing.Color.Maroon
        Me.ButtonMaroon.Location = New System.Drawing.Point(102, 20)
        Me.ButtonMaroon.Name = "ButtonMaroon"
        Me.ButtonMaroon.Size = New System.Drawing.Size(24, 24)
        Me.ButtonBlack.BackColor = System.Drawing.Color.Black
        Me.ButtonBlack.Location = New System.Drawing.Point(126, 20)
        Me.ButtonBlack.Name = "ButtonBlack"
        Me.ButtonBlack.Size = New System.Drawing.Size(24, 24)
        Me.ButtonTan.BackColor = System.Drawing.Color.Tan
        Me.ButtonTan.Location = New System.Drawing.Point(150, 20)
        Me.ButtonTan.Name = "ButtonTan"
        Me.ButtonTan.Size = New System.Drawing.Size(24, 24)
        Me.ButtonGold.BackColor = System.Drawing.Color.Gold
        Me.ButtonGold.Location = New System.Drawing.Point(174, 20)
        Me.ButtonGold.Name = "ButtonGold"
        Me.ButtonGold.Size = New System.Drawing.Size(24, 24)
        Me.ButtonIndigo.BackColor = System.Drawing.Color.Indigo
        Me.ButtonIndigo.Location = New System.Drawing.Point(198, 20)
        Me.ButtonIndigo.Name = "ButtonIndigo"
        Me.ButtonIndigo.Size = New System.Drawing.Size(24, 24)
        Me.line1Button.Location = New System.Drawing.Point(6, 50)
        Me.line1Button.Name = "line1Button"
        Me.line1Button.Size = New System.Drawing.Size(40, 25)
        Me.line1Button.Text = "1"
        Me.line2Button.Location = New System.Drawing.Point(50, 50)
        Me.line2Button.Name = "line2Button"
        Me.line2Button.Size = New System.Drawing.Size(40, 25)
        Me.line2Button.Text = "2"
        Me.line3Button.Location = New System.Drawing.Point(94, 50)
        Me.line3Button.Name = "line3Button"
        Me.line3Button.Size = New System.Drawing.Size(40, 25)
        Me.line3Button.Text = "3"
        Me.DrawGridCheckBox.AutoSize = True
        Me.DrawGridCheckBox.Location = New System.Drawing.Point(142, 54)
        Me.DrawGridCheckBox.Name = "DrawGridCheckBox"
        Me.DrawGridCheckBox.Text = "Draw grid"
        Me.ClearPlotButton.Location = New System.Drawing.Point(6, 82)
        Me.ClearPlotButton.Name = "ClearPlotButton"
        Me.ClearPlotButton.Size = New System.Drawing.Size(105, 25)
        Me.ClearPlotButton.Text = "Clear plot"
        Me.Button2.Location = New System.Drawing.Point(117, 82)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(105, 25)
        Me.Button2.Text = "Reset key"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "Function Files (*.graph)|*.graph"
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.Filter = "Function Files (*.graph)|*.graph"
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.Document = Me.PrintDocument1
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'PrintDialog1
        '
        Me.PrintDialog1.Document = Me.PrintDocument1
        '
        'PageSetupDialog1
        '
        Me.PageSetupDialog1.Document = Me.PrintDocument1
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.List1)
        Me.Controls.Add(Me.PanelDraw)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.List2)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "MainForm"
        Me.Text = "Function Plotter"
        Me.ClientSize = New System.Drawing.Size(1000, 640)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.List1ContextMenu.ResumeLayout(False)
        Me.PanelDrawContextMenu.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


    Friend WithEvents mnuPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PanelDrawContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ClearCheckBoxesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PanelContextRedraw As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFunctionRedraw As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPrintPreview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents mnuPageSetup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PrintToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PrintPreviewToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents HelpToolStripButton As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents mnuAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QuickHelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents List2 As System.Windows.Forms.ListBox
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Use1ClickToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Use2ClicksToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusLabelError As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents DefaultRangeButton As System.Windows.Forms.Button
    Friend WithEvents SameXYscaleButton As System.Windows.Forms.Button
    Friend WithEvents CentreAxesButton As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ParametricRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents PolarRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents CartesianRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents fLabel1 As System.Windows.Forms.Label
    Friend WithEvents EditFunctionTextBox As System.Windows.Forms.TextBox
    Friend WithEvents fLabel2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents DomainMax As System.Windows.Forms.TextBox
    Friend WithEvents DomainMin As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents RangeMax As System.Windows.Forms.TextBox
    Friend WithEvents RangeMin As System.Windows.Forms.TextBox
    Friend WithEvents ColorPicker As System.Windows.Forms.ComboBox
    Friend WithEvents PanelLineColor As System.Windows.Forms.Panel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Var1 As System.Windows.Forms.TextBox
    Friend WithEvents DiscardButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents Var3value As System.Windows.Forms.TextBox
    Friend WithEvents Var2value As System.Windows.Forms.TextBox
End Class
