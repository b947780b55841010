<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SettingsForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SettingsForm))
        Me.ApplyButton = New System.Windows.Forms.Button()
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.ColorDialog2 = New System.Windows.Forms.ColorDialog()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PanelBgColor = New System.Windows.Forms.Panel()
        Me.cboBgColor = New System.Windows.Forms.ComboBox()
        Me.PanelAxisColor = New System.Windows.Forms.Panel()
        Me.DivisionByZeroCheckBox = New System.Windows.Forms.CheckBox()
        Me.AxisColorButton = New System.Windows.Forms.Button()
        Me.ColorPanel = New System.Windows.Forms.Panel()
        Me.SameXYscaleCheckBox = New System.Windows.Forms.CheckBox()
        Me.cboAxisColor = New System.Windows.Forms.ComboBox()
        Me.DrawGridCheckBox = New System.Windows.Forms.CheckBox()
        Me.GraphStepSizeComboBox = New System.Windows.Forms.ComboBox()
        Me.GraphBackgroundColorButton = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.PolarLabel = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.YlabelStepSizeTextBox = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.YaxisPlotRange2Textbox = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.YaxisPlotRange1Textbox = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.YaxisTickStepsizeTextbox = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.XlabelStepSizeTextBox = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.XaxisPlotRange2Textbox = New System.Windows.Forms.TextBox()
        Me.XaxisPlotRange1TextBox = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.XaxisTickStepsizeTextbox = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.TabPage2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'ApplyButton
        '
        Me.ApplyButton.Location = New System.Drawing.Point(410, 327)
        Me.ApplyButton.Name = "ApplyButton"
        Me.ApplyButton.Size = New System.Drawing.Size(80, 27)
        Me.ApplyButton.TabIndex = 8
        Me.ApplyButton.Text = "Apply"
        Me.ApplyButton.UseVisualStyleBackColor = True
        '
        'CancelBtn
        '
        Me.CancelBtn.Location = New System.Drawing.Point(237, 327)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(80, 27)
        Me.CancelBtn.TabIndex = 7
        Me.CancelBtn.Text = "Cancel"
        Me.CancelBtn.UseVisualStyleBackColor = True
        '
        'OKButton
        '
        Me.OKButton.Location = New System.Drawing.Point(322, 327)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(80, 27)
        Me.OKButton.TabIndex = 6
        Me.OKButton.Text = "OK"
        Me.OKButton.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Controls.Add(Me.PanelBgColor)
        Me.TabPage2.Controls.Add(Me.cboBgColor)
        Me.TabPage2.Controls.Add(Me.PanelAxisColor)
        Me.TabPage2.Controls.Add(Me.DivisionByZeroCheckBox)
        Me.TabPage2.Controls.Add(Me.AxisColorButton)
        Me.TabPage2.Controls.Add(Me.ColorPanel)
        Me.TabPage2.Controls.Add(Me.SameXYscaleCheckBox)
        Me.TabPage2.Controls.Add(Me.cboAxisColor)
        Me.TabPage2.Controls.Add(Me.DrawGridCheckBox)
        Me.TabPage2.Controls.Add(Me.GraphStepSizeComboBox)
        Me.TabPage2.Controls.Add(Me.GraphBackgroundColorButton)
        Me.TabPage2.Controls.Add(Me.Label11)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(474, 281)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Graph, Colors"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(9, 155)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(107, 16)
        Me.Label2.TabIndex = 42
        Me.Label2.Text = "Graph axis Color"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(9, 83)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(156, 16)
        Me.Label1.TabIndex = 41
        Me.Label1.Text = "Graph Background Color"
        '
        'PanelBgColor
        '
        Me.PanelBgColor.BackColor = System.Drawing.Color.Black
        Me.PanelBgColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PanelBgColor.Location = New System.Drawing.Point(12, 105)
        Me.PanelBgColor.Name = "PanelBgColor"
        Me.PanelBgColor.Size = New System.Drawing.Size(132, 18)
        Me.PanelBgColor.TabIndex = 40
        Me.PanelBgColor.TabStop = True
        '
        'cboBgColor
        '
        Me.cboBgColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBgColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboBgColor.FormattingEnabled = True
        Me.cboBgColor.Location = New System.Drawing.Point(9, 102)
        Me.cboBgColor.Name = "cboBgColor"
        Me.cboBgColor.Size = New System.Drawing.Size(153, 24)
        Me.cboBgColor.TabIndex = 39
        '
        'PanelAxisColor
        '
        Me.PanelAxisColor.BackColor = System.Drawing.Color.Black
        Me.PanelAxisColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PanelAxisColor.Location = New System.Drawing.Point(12, 177)
        Me.PanelAxisColor.Name = "PanelAxisColor"
        Me.PanelAxisColor.Size = New System.Drawing.Size(132, 18)
        Me.PanelAxisColor.TabIndex = 38
        Me.PanelAxisColor.TabStop = True
        '
        'DivisionByZeroCheckBox
        '
        Me.DivisionByZeroCheckBox.AutoSize = True
        Me.DivisionByZeroCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DivisionByZeroCheckBox.Location = New System.Drawing.Point(6, 256)
        Me.DivisionByZeroCheckBox.Name = "DivisionByZeroCheckBox"
        Me.DivisionByZeroCheckBox.Size = New System.Drawing.Size(190, 19)
        Me.DivisionByZeroCheckBox.TabIndex = 20
        Me.DivisionByZeroCheckBox.Text = "Display Division by Zero errors"
        Me.DivisionByZeroCheckBox.UseVisualStyleBackColor = True
        Me.DivisionByZeroCheckBox.Visible = False
        '
        'AxisColorButton
        '
        Me.AxisColorButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AxisColorButton.Location = New System.Drawing.Point(361, 51)
        Me.AxisColorButton.Name = "AxisColorButton"
        Me.AxisColorButton.Size = New System.Drawing.Size(97, 36)
        Me.AxisColorButton.TabIndex = 18
        Me.AxisColorButton.Text = "Graph Axis Color"
        Me.AxisColorButton.UseVisualStyleBackColor = True
        Me.AxisColorButton.Visible = False
        '
        'ColorPanel
        '
        Me.ColorPanel.Location = New System.Drawing.Point(178, 102)
        Me.ColorPanel.Name = "ColorPanel"
        Me.ColorPanel.Size = New System.Drawing.Size(224, 114)
        Me.ColorPanel.TabIndex = 17
        '
        'SameXYscaleCheckBox
        '
        Me.SameXYscaleCheckBox.AutoSize = True
        Me.SameXYscaleCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SameXYscaleCheckBox.Location = New System.Drawing.Point(199, 49)
        Me.SameXYscaleCheckBox.Name = "SameXYscaleCheckBox"
        Me.SameXYscaleCheckBox.Size = New System.Drawing.Size(109, 19)
        Me.SameXYscaleCheckBox.TabIndex = 15
        Me.SameXYscaleCheckBox.Text = "Same XY scale"
        Me.SameXYscaleCheckBox.UseVisualStyleBackColor = True
        Me.SameXYscaleCheckBox.Visible = False
        '
        'cboAxisColor
        '
        Me.cboAxisColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAxisColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAxisColor.FormattingEnabled = True
        Me.cboAxisColor.Location = New System.Drawing.Point(9, 174)
        Me.cboAxisColor.Name = "cboAxisColor"
        Me.cboAxisColor.Size = New System.Drawing.Size(153, 24)
        Me.cboAxisColor.TabIndex = 32
        '
        'DrawGridCheckBox
        '
        Me.DrawGridCheckBox.AutoSize = True
        Me.DrawGridCheckBox.Checked = True
        Me.DrawGridCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.DrawGridCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DrawGridCheckBox.Location = New System.Drawing.Point(199, 26)
        Me.DrawGridCheckBox.Name = "DrawGridCheckBox"
        Me.DrawGridCheckBox.Size = New System.Drawing.Size(81, 19)
        Me.DrawGridCheckBox.TabIndex = 14
        Me.DrawGridCheckBox.Text = "Draw Grid"
        Me.DrawGridCheckBox.UseVisualStyleBackColor = True
        '
        'GraphStepSizeComboBox
        '
        Me.GraphStepSizeComboBox.FormattingEnabled = True
        Me.GraphStepSizeComboBox.Location = New System.Drawing.Point(72, 22)
        Me.GraphStepSizeComboBox.Name = "GraphStepSizeComboBox"
        Me.GraphStepSizeComboBox.Size = New System.Drawing.Size(63, 23)
        Me.GraphStepSizeComboBox.TabIndex = 11
        Me.GraphStepSizeComboBox.Text = ".02"
        '
        'GraphBackgroundColorButton
        '
        Me.GraphBackgroundColorButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GraphBackgroundColorButton.Location = New System.Drawing.Point(361, 9)
        Me.GraphBackgroundColorButton.Name = "GraphBackgroundColorButton"
        Me.GraphBackgroundColorButton.Size = New System.Drawing.Size(97, 36)
        Me.GraphBackgroundColorButton.TabIndex = 10
        Me.GraphBackgroundColorButton.Text = "Graph Background Color"
        Me.GraphBackgroundColorButton.UseVisualStyleBackColor = True
        Me.GraphBackgroundColorButton.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(6, 25)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(60, 16)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Stepsize"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(482, 309)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.PolarLabel)
        Me.TabPage3.Controls.Add(Me.Panel4)
        Me.TabPage3.Controls.Add(Me.Label33)
        Me.TabPage3.Controls.Add(Me.Panel3)
        Me.TabPage3.Controls.Add(Me.Label17)
        Me.TabPage3.Location = New System.Drawing.Point(4, 24)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(474, 281)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Axis"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'PolarLabel
        '
        Me.PolarLabel.AutoSize = True
        Me.PolarLabel.ForeColor = System.Drawing.Color.Teal
        Me.PolarLabel.Location = New System.Drawing.Point(3, 258)
        Me.PolarLabel.Name = "PolarLabel"
        Me.PolarLabel.Size = New System.Drawing.Size(121, 15)
        Me.PolarLabel.TabIndex = 12
        Me.PolarLabel.Text = "For Polar functions ..."
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.YlabelStepSizeTextBox)
        Me.Panel4.Controls.Add(Me.Label34)
        Me.Panel4.Controls.Add(Me.YaxisPlotRange2Textbox)
        Me.Panel4.Controls.Add(Me.Label35)
        Me.Panel4.Controls.Add(Me.YaxisPlotRange1Textbox)
        Me.Panel4.Controls.Add(Me.Label36)
        Me.Panel4.Controls.Add(Me.Label37)
        Me.Panel4.Controls.Add(Me.YaxisTickStepsizeTextbox)
        Me.Panel4.Controls.Add(Me.Label38)
        Me.Panel4.Location = New System.Drawing.Point(249, 32)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(178, 220)
        Me.Panel4.TabIndex = 8
        '
        'YlabelStepSizeTextBox
        '
        Me.YlabelStepSizeTextBox.Location = New System.Drawing.Point(100, 35)
        Me.YlabelStepSizeTextBox.Name = "YlabelStepSizeTextBox"
        Me.YlabelStepSizeTextBox.Size = New System.Drawing.Size(52, 21)
        Me.YlabelStepSizeTextBox.TabIndex = 10
        Me.YlabelStepSizeTextBox.Text = "1"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(4, 38)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(97, 16)
        Me.Label34.TabIndex = 9
        Me.Label34.Text = "Label Stepsize"
        '
        'YaxisPlotRange2Textbox
        '
        Me.YaxisPlotRange2Textbox.Location = New System.Drawing.Point(100, 107)
        Me.YaxisPlotRange2Textbox.Name = "YaxisPlotRange2Textbox"
        Me.YaxisPlotRange2Textbox.Size = New System.Drawing.Size(52, 21)
        Me.YaxisPlotRange2Textbox.TabIndex = 8
        Me.YaxisPlotRange2Textbox.Text = "10"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(56, 88)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(28, 15)
        Me.Label35.TabIndex = 7
        Me.Label35.Text = "Min"
        '
        'YaxisPlotRange1Textbox
        '
        Me.YaxisPlotRange1Textbox.Location = New System.Drawing.Point(100, 82)
        Me.YaxisPlotRange1Textbox.Name = "YaxisPlotRange1Textbox"
        Me.YaxisPlotRange1Textbox.Size = New System.Drawing.Size(52, 21)
        Me.YaxisPlotRange1Textbox.TabIndex = 7
        Me.YaxisPlotRange1Textbox.Text = "-10"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(53, 108)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(31, 15)
        Me.Label36.TabIndex = 5
        Me.Label36.Text = "Max"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(3, 65)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(75, 16)
        Me.Label37.TabIndex = 2
        Me.Label37.Text = "Plot Range"
        '
        'YaxisTickStepsizeTextbox
        '
        Me.YaxisTickStepsizeTextbox.Location = New System.Drawing.Point(100, 10)
        Me.YaxisTickStepsizeTextbox.Name = "YaxisTickStepsizeTextbox"
        Me.YaxisTickStepsizeTextbox.Size = New System.Drawing.Size(52, 21)
        Me.YaxisTickStepsizeTextbox.TabIndex = 1
        Me.YaxisTickStepsizeTextbox.Text = "1"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(3, 13)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(89, 16)
        Me.Label38.TabIndex = 0
        Me.Label38.Text = "Tick Stepsize"
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.White
        Me.Label33.Location = New System.Drawing.Point(249, 13)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(178, 20)
        Me.Label33.TabIndex = 7
        Me.Label33.Text = "Y Axis"
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.XlabelStepSizeTextBox)
        Me.Panel3.Controls.Add(Me.Label18)
        Me.Panel3.Controls.Add(Me.Label29)
        Me.Panel3.Controls.Add(Me.XaxisPlotRange2Textbox)
        Me.Panel3.Controls.Add(Me.XaxisPlotRange1TextBox)
        Me.Panel3.Controls.Add(Me.Label30)
        Me.Panel3.Controls.Add(Me.Label31)
        Me.Panel3.Controls.Add(Me.XaxisTickStepsizeTextbox)
        Me.Panel3.Controls.Add(Me.Label32)
        Me.Panel3.Location = New System.Drawing.Point(19, 32)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(196, 220)
        Me.Panel3.TabIndex = 6
        '
        'XlabelStepSizeTextBox
        '
        Me.XlabelStepSizeTextBox.Location = New System.Drawing.Point(100, 35)
        Me.XlabelStepSizeTextBox.Name = "XlabelStepSizeTextBox"
        Me.XlabelStepSizeTextBox.Size = New System.Drawing.Size(54, 21)
        Me.XlabelStepSizeTextBox.TabIndex = 11
        Me.XlabelStepSizeTextBox.Text = "1"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(3, 38)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(97, 16)
        Me.Label18.TabIndex = 10
        Me.Label18.Text = "Label Stepsize"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(53, 108)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(31, 15)
        Me.Label29.TabIndex = 9
        Me.Label29.Text = "Max"
        '
        'XaxisPlotRange2Textbox
        '
        Me.XaxisPlotRange2Textbox.Location = New System.Drawing.Point(100, 107)
        Me.XaxisPlotRange2Textbox.Name = "XaxisPlotRange2Textbox"
        Me.XaxisPlotRange2Textbox.Size = New System.Drawing.Size(54, 21)
        Me.XaxisPlotRange2Textbox.TabIndex = 6
        Me.XaxisPlotRange2Textbox.Text = "10"
        '
        'XaxisPlotRange1TextBox
        '
        Me.XaxisPlotRange1TextBox.Location = New System.Drawing.Point(100, 82)
        Me.XaxisPlotRange1TextBox.Name = "XaxisPlotRange1TextBox"
        Me.XaxisPlotRange1TextBox.Size = New System.Drawing.Size(54, 21)
        Me.XaxisPlotRange1TextBox.TabIndex = 5
        Me.XaxisPlotRange1TextBox.Text = "-10"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(56, 88)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(28, 15)
        Me.Label30.TabIndex = 4
        Me.Label30.Text = "Min"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(3, 65)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(81, 16)
        Me.Label31.TabIndex = 3
        Me.Label31.Text = "Plot Domain"
        '
        'XaxisTickStepsizeTextbox
        '
        Me.XaxisTickStepsizeTextbox.Location = New System.Drawing.Point(100, 10)
        Me.XaxisTickStepsizeTextbox.Name = "XaxisTickStepsizeTextbox"
        Me.XaxisTickStepsizeTextbox.Size = New System.Drawing.Size(54, 21)
        Me.XaxisTickStepsizeTextbox.TabIndex = 1
        Me.XaxisTickStepsizeTextbox.Text = "1"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(3, 13)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(89, 16)
        Me.Label32.TabIndex = 0
        Me.Label32.Text = "Tick Stepsize"
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.White
        Me.Label17.Location = New System.Drawing.Point(19, 13)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(196, 20)
        Me.Label17.TabIndex = 5
        Me.Label17.Text = "X Axis"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(97, 35)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(54, 20)
        Me.TextBox1.TabIndex = 11
        Me.TextBox1.Text = "1"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(3, 38)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(88, 15)
        Me.Label19.TabIndex = 10
        Me.Label19.Text = "Label Stepsize"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(53, 107)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(31, 15)
        Me.Label20.TabIndex = 9
        Me.Label20.Text = "Max"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(97, 107)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(54, 20)
        Me.TextBox2.TabIndex = 6
        Me.TextBox2.Text = "10"
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(97, 82)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(54, 20)
        Me.TextBox3.TabIndex = 5
        Me.TextBox3.Text = "-10"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(56, 88)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(28, 15)
        Me.Label21.TabIndex = 4
        Me.Label21.Text = "Min"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(3, 65)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(96, 16)
        Me.Label22.TabIndex = 3
        Me.Label22.Text = "Plotting Range"
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(97, 10)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(54, 20)
        Me.TextBox4.TabIndex = 1
        Me.TextBox4.Text = "1"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(3, 13)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(79, 15)
        Me.Label23.TabIndex = 0
        Me.Label23.Text = "Tick Stepsize"
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(96, 38)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(52, 20)
        Me.TextBox5.TabIndex = 10
        Me.TextBox5.Text = "1"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(3, 38)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(88, 15)
        Me.Label24.TabIndex = 9
        Me.Label24.Text = "Label Stepsize"
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(96, 107)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(52, 20)
        Me.TextBox6.TabIndex = 8
        Me.TextBox6.Text = "10"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(56, 82)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(28, 15)
        Me.Label25.TabIndex = 7
        Me.Label25.Text = "Min"
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(96, 82)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(52, 20)
        Me.TextBox7.TabIndex = 7
        Me.TextBox7.Text = "-10"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(53, 104)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(31, 15)
        Me.Label26.TabIndex = 5
        Me.Label26.Text = "Max"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(3, 65)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(96, 16)
        Me.Label27.TabIndex = 2
        Me.Label27.Text = "Plotting Range"
        '
        'TextBox8
        '
        Me.TextBox8.Location = New System.Drawing.Point(96, 11)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(52, 20)
        Me.TextBox8.TabIndex = 1
        Me.TextBox8.Text = "1"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(3, 13)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(79, 15)
        Me.Label28.TabIndex = 0
        Me.Label28.Text = "Tick Stepsize"
        '
        'SettingsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(506, 366)
        Me.Controls.Add(Me.ApplyButton)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.CancelBtn)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(200, 100)
        Me.MaximizeBox = False
        Me.Name = "SettingsForm"
        Me.Opacity = 0.9R
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Settings"
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ApplyButton As System.Windows.Forms.Button
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
    Friend WithEvents OKButton As System.Windows.Forms.Button
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents ColorDialog2 As System.Windows.Forms.ColorDialog
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents cboAxisColor As System.Windows.Forms.ComboBox
    Friend WithEvents AxisColorButton As System.Windows.Forms.Button
    Friend WithEvents ColorPanel As System.Windows.Forms.Panel
    Friend WithEvents SameXYscaleCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents DrawGridCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents GraphStepSizeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents GraphBackgroundColorButton As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents XlabelStepSizeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents XaxisPlotRange2Textbox As System.Windows.Forms.TextBox
    Friend WithEvents XaxisPlotRange1TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents XaxisTickStepsizeTextbox As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents YlabelStepSizeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents YaxisPlotRange2Textbox As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents YaxisPlotRange1Textbox As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents YaxisTickStepsizeTextbox As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents DivisionByZeroCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents PolarLabel As System.Windows.Forms.Label
    Friend WithEvents cboBgColor As System.Windows.Forms.ComboBox
    Friend WithEvents PanelAxisColor As System.Windows.Forms.Panel
    Friend WithEvents PanelBgColor As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
