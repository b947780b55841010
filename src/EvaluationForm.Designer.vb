<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EvaluationForm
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
        Me.EvaluationLabel = New System.Windows.Forms.Label()
        Me.ContinueButton = New System.Windows.Forms.Button()
        Me.EnterKeyButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'EvaluationLabel
        '
        Me.EvaluationLabel.Location = New System.Drawing.Point(12, 12)
        Me.EvaluationLabel.Name = "EvaluationLabel"
        Me.EvaluationLabel.Size = New System.Drawing.Size(320, 40)
        Me.EvaluationLabel.Text = "This copy of Function Plotter is being evaluated."
        '
        'ContinueButton
        '
        Me.ContinueButton.Location = New System.Drawing.Point(12, 60)
        Me.ContinueButton.Name = "ContinueButton"
        Me.ContinueButton.Size = New System.Drawing.Size(150, 27)
        Me.ContinueButton.TabIndex = 0
        Me.ContinueButton.Text = "Continue evaluating"
        '
        'EnterKeyButton
        '
        Me.EnterKeyButton.Location = New System.Drawing.Point(182, 60)
        Me.EnterKeyButton.Name = "EnterKeyButton"
        Me.EnterKeyButton.Size = New System.Drawing.Size(150, 27)
        Me.EnterKeyButton.TabIndex = 1
        Me.EnterKeyButton.Text = "Enter Registration Key"
        '
        'EvaluationForm
        '
        Me.AcceptButton = Me.ContinueButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(344, 99)
        Me.Controls.Add(Me.EvaluationLabel)
        Me.Controls.Add(Me.ContinueButton)
        Me.Controls.Add(Me.EnterKeyButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EvaluationForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Function Plotter Evaluation"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents EvaluationLabel As System.Windows.Forms.Label
    Friend WithEvents ContinueButton As System.Windows.Forms.Button
    Friend WithEvents EnterKeyButton As System.Windows.Forms.Button
End Class
