<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TableForm2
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
        Dim _ListViewItem6 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("")
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TableForm2))
        Me.XYListView = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CalculateButton = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.FunctionTextBox = New System.Windows.Forms.TextBox()
        Me.ToTextBox = New System.Windows.Forms.TextBox()
        Me.FromTextBox = New System.Windows.Forms.TextBox()
        Me.StepTextBox = New System.Windows.Forms.TextBox()
        Me.ClipboardExportButton = New System.Windows.Forms.Button()
        Me.ExcelExportButton = New System.Windows.Forms.Button()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.FunctionGroupBox = New System.Windows.Forms.GroupBox()
        Me.PolarRadioButton = New System.Windows.Forms.RadioButton()
        Me.ParametricRadioButton = New System.Windows.Forms.RadioButton()
        Me.CartesianRadioButton = New System.Windows.Forms.RadioButton()
        Me.HelpButn = New System.Windows.Forms.Button()
        Me.HelpLabel = New System.Windows.Forms.Label()
        Me.FunctionGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'XYListView
        '
        Me.XYListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
        Me.XYListView.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XYListView.GridLines = True
        Me.XYListView.Items.AddRange(New System.Windows.Forms.ListViewItem() {_ListViewItem6})
        Me.XYListView.Location = New System.Drawing.Point(15, 82)
        Me.XYListView.Name = "XYListView"
        Me.XYListView.Size = New System.Drawing.Size(382, 491)
        Me.XYListView.TabIndex = 53
        Me.XYListView.UseCompatibleStateImageBehavior = False
        Me.XYListView.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = ""
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "x"
        Me.ColumnHeader2.Width = 100
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "x(t)"
        Me.ColumnHeader3.Width = 100
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = ""
        Me.ColumnHeader4.Width = 100
        '
        'CloseButton
        '
        Me.CloseButton.Location = New System.Drawing.Point(478, 546)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(86, 29)
        Me.CloseButton.TabIndex = 54
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 18)
        Me.Label1.TabIndex = 55
        Me.Label1.Text = "f(x) ="
        '
        'CalculateButton
        '
        Me.CalculateButton.Image = CType(resources.GetObject("CalculateButton.Image"), System.Drawing.Image)
        Me.CalculateButton.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CalculateButton.Location = New System.Drawing.Point(447, 151)
        Me.CalculateButton.Name = "CalculateButton"
        Me.CalculateButton.Size = New System.Drawing.Size(117, 47)
        Me.CalculateButton.TabIndex = 56
        Me.CalculateButton.Text = "Calculate Table Values for Function"
        Me.CalculateButton.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(55, 45)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(46, 13)
        Me.Label7.TabIndex = 57
        Me.Label7.Text = "Domain:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(301, 45)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(27, 13)
        Me.Label3.TabIndex = 58
        Me.Label3.Text = "step"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(210, 45)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(16, 13)
        Me.Label4.TabIndex = 59
        Me.Label4.Text = "to"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(118, 45)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(27, 13)
        Me.Label5.TabIndex = 60
        Me.Label5.Text = "from"
        '
        'FunctionTextBox
        '
        Me.FunctionTextBox.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FunctionTextBox.Location = New System.Drawing.Point(58, 5)
        Me.FunctionTextBox.Name = "FunctionTextBox"
        Me.FunctionTextBox.Size = New System.Drawing.Size(160, 27)
        Me.FunctionTextBox.TabIndex = 61
        Me.FunctionTextBox.Text = " x^2"
        '
        'ToTextBox
        '
        Me.ToTextBox.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToTextBox.Location = New System.Drawing.Point(236, 38)
        Me.ToTextBox.Name = "ToTextBox"
        Me.ToTextBox.Size = New System.Drawing.Size(50, 26)
        Me.ToTextBox.TabIndex = 63
        Me.ToTextBox.Text = "5"
        Me.ToTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'FromTextBox
        '
        Me.FromTextBox.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FromTextBox.Location = New System.Drawing.Point(148, 38)
        Me.FromTextBox.Name = "FromTextBox"
        Me.FromTextBox.Size = New System.Drawing.Size(50, 26)
        Me.FromTextBox.TabIndex = 64
        Me.FromTextBox.Text = "-5"
        Me.FromTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'StepTextBox
        '
        Me.StepTextBox.BackColor = System.Drawing.Color.SteelBlue
        Me.StepTextBox.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StepTextBox.ForeColor = System.Drawing.Color.White
        Me.StepTextBox.Location = New System.Drawing.Point(329, 38)
        Me.StepTextBox.Name = "StepTextBox"
        Me.StepTextBox.Size = New System.Drawing.Size(46, 26)
        Me.StepTextBox.TabIndex = 65
        Me.StepTextBox.Text = "0.1"
        Me.StepTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ClipboardExportButton
        '
        Me.ClipboardExportButton.Location = New System.Drawing.Point(447, 252)
        Me.ClipboardExportButton.Name = "ClipboardExportButton"
        Me.ClipboardExportButton.Size = New System.Drawing.Size(117, 29)
        Me.ClipboardExportButton.TabIndex = 66
        Me.ClipboardExportButton.Text = "Export to Clipboard"
        Me.ClipboardExportButton.UseVisualStyleBackColor = True
        '
        'ExcelExportButton
        '
        Me.ExcelExportButton.Location = New System.Drawing.Point(447, 217)
        Me.ExcelExportButton.Name = "ExcelExportButton"
        Me.ExcelExportButton.Size = New System.Drawing.Size(117, 29)
        Me.ExcelExportButton.TabIndex = 67
        Me.ExcelExportButton.Text = "Export to Excel"
        Me.ExcelExportButton.UseVisualStyleBackColor = True
        '
        'TextBox2
        '
        Me.TextBox2.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(272, 5)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(160, 27)
        Me.TextBox2.TabIndex = 69
        Me.TextBox2.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(226, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 18)
        Me.Label2.TabIndex = 68
        Me.Label2.Text = "y(t) ="
        Me.Label2.Visible = False
        '
        'FunctionGroupBox
        '
        Me.FunctionGroupBox.Controls.Add(Me.PolarRadioButton)
        Me.FunctionGroupBox.Controls.Add(Me.ParametricRadioButton)
        Me.FunctionGroupBox.Controls.Add(Me.CartesianRadioButton)
        Me.FunctionGroupBox.Font = New System.Drawing.Font("Segoe Print", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FunctionGroupBox.Location = New System.Drawing.Point(448, 9)
        Me.FunctionGroupBox.Name = "FunctionGroupBox"
        Me.FunctionGroupBox.Size = New System.Drawing.Size(116, 105)
        Me.FunctionGroupBox.TabIndex = 70
        Me.FunctionGroupBox.TabStop = False
        Me.FunctionGroupBox.Text = "Function Type"
        Me.FunctionGroupBox.Visible = False
        '
        'PolarRadioButton
        '
        Me.PolarRadioButton.AutoSize = True
        Me.PolarRadioButton.Location = New System.Drawing.Point(9, 51)
        Me.PolarRadioButton.Name = "PolarRadioButton"
        Me.PolarRadioButton.Size = New System.Drawing.Size(59, 25)
        Me.PolarRadioButton.TabIndex = 2
        Me.PolarRadioButton.Text = "Polar"
        Me.PolarRadioButton.UseVisualStyleBackColor = True
        '
        'ParametricRadioButton
        '
        Me.ParametricRadioButton.AutoSize = True
        Me.ParametricRadioButton.Location = New System.Drawing.Point(9, 74)
        Me.ParametricRadioButton.Name = "ParametricRadioButton"
        Me.ParametricRadioButton.Size = New System.Drawing.Size(95, 25)
        Me.ParametricRadioButton.TabIndex = 1
        Me.ParametricRadioButton.Text = "Parametric"
        Me.ParametricRadioButton.UseVisualStyleBackColor = True
        '
        'CartesianRadioButton
        '
        Me.CartesianRadioButton.AutoSize = True
        Me.CartesianRadioButton.Checked = True
        Me.CartesianRadioButton.Location = New System.Drawing.Point(9, 29)
        Me.CartesianRadioButton.Name = "CartesianRadioButton"
        Me.CartesianRadioButton.Size = New System.Drawing.Size(84, 25)
        Me.CartesianRadioButton.TabIndex = 0
        Me.CartesianRadioButton.TabStop = True
        Me.CartesianRadioButton.Text = "Cartesian"
        Me.CartesianRadioButton.UseVisualStyleBackColor = True
        '
        'HelpButn
        '
        Me.HelpButn.BackgroundImage = CType(resources.GetObject("HelpButn.BackgroundImage"), System.Drawing.Image)
        Me.HelpButn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.HelpButn.Location = New System.Drawing.Point(537, 307)
        Me.HelpButn.Name = "HelpButn"
        Me.HelpButn.Size = New System.Drawing.Size(26, 27)
        Me.HelpButn.TabIndex = 71
        Me.HelpButn.UseVisualStyleBackColor = True
        '
        'HelpLabel
        '
        Me.HelpLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.HelpLabel.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpLabel.Location = New System.Drawing.Point(416, 337)
        Me.HelpLabel.Name = "HelpLabel"
        Me.HelpLabel.Size = New System.Drawing.Size(146, 167)
        Me.HelpLabel.TabIndex = 72
        Me.HelpLabel.Visible = False
        '
        'TableForm2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(578, 585)
        Me.Controls.Add(Me.HelpLabel)
        Me.Controls.Add(Me.HelpButn)
        Me.Controls.Add(Me.FunctionGroupBox)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ExcelExportButton)
        Me.Controls.Add(Me.ClipboardExportButton)
        Me.Controls.Add(Me.StepTextBox)
        Me.Controls.Add(Me.FromTextBox)
        Me.Controls.Add(Me.ToTextBox)
        Me.Controls.Add(Me.FunctionTextBox)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.CalculateButton)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.XYListView)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(200, 100)
        Me.MaximizeBox = False
        Me.Name = "TableForm2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "User Table"
        Me.FunctionGroupBox.ResumeLayout(False)
        Me.FunctionGroupBox.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents XYListView As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CalculateButton As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents FunctionTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ToTextBox As System.Windows.Forms.TextBox
    Friend WithEvents FromTextBox As System.Windows.Forms.TextBox
    Friend WithEvents StepTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ClipboardExportButton As System.Windows.Forms.Button
    Friend WithEvents ExcelExportButton As System.Windows.Forms.Button
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents FunctionGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents CartesianRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents PolarRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents ParametricRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents HelpButn As System.Windows.Forms.Button
    Friend WithEvents HelpLabel As System.Windows.Forms.Label
End Class
