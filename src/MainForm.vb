Imports System
Imports System.Math

Imports System.Drawing
Imports System.Drawing.Drawing2D

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

	'Flag to let program know whether to invoke Save or SaveAs dialog.
	Dim SaveAsFlag As Boolean = False
	'String to hold selected function. (use ByRef)
	Dim FunctionValue As String
	''' <summary>
	''' Holds a text box identifier as a string rather than a control reference, and starts out
	''' empty until code assigns it.
	''' </summary>
	Dim TextBoxWithFocus As String = ""
	''' <summary>
	''' Counter that starts at zero for each new form instance, because it is an instance field and
	''' not Shared.
	''' </summary>
	Dim controlCount As Integer = 0
	''' <summary>
	''' One instance is created per form, and field initializers run before the constructor body, so
	''' this object already exists when InitializeComponent runs.
	''' </summary>
	Dim NewLabel As New RichLabel

	''' <summary>
	''' The field is named after the type SmoothingMode, so inside this class the bare name means
	''' the field; the type must stay qualified as Drawing2D.SmoothingMode wherever it is declared
	''' or compared. The initial value AntiAlias applies until code assigns another mode.
	''' </summary>
	Dim SmoothingMode As Drawing2D.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

    ''' <summary>
    ''' InitializeComponent must run before any member touches a designer control, because each
    ''' WithEvents field below is Nothing until it is assigned there.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base Form releases its window handle and child controls
        ' even if disposing the component container throws.
        Try
            ' The container is released only on an explicit Dispose call (disposing True), and
            ' only if the designer created it, so a finalizer-driven call with disposing False
            ' skips managed cleanup.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base call must come last so that the form's own resources are gone before the
            ' Form tears down its handle.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each WithEvents field lets methods declared with Handles on that name receive its events,
    ''' and assigning a different control to the field moves those handlers from the old instance to
    ''' the new one.
    ''' </summary>
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip

    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents mnuOpen As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents mnuSave As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator

    Friend WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' The file dialogs are separate component instances, so the open and save dialogs each keep
    ''' their own selected file name between uses.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog

    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog

    ''' <summary>
    ''' Declaring this context menu as a field only makes it reachable by name; it opens on a
    ''' control only when that control's ContextMenuStrip property is set to it.
    ''' </summary>
    Friend WithEvents List1ContextMenu As System.Windows.Forms.ContextMenuStrip

    Friend WithEvents RemoveFunctionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents ExpressionTextBox As System.Windows.Forms.TextBox

    ''' <summary>
    ''' A CheckedListBox keeps a checked state for each item, so code that reads it must tell the
    ''' full Items collection apart from CheckedItems.
    ''' </summary>
    Friend WithEvents List1 As System.Windows.Forms.CheckedListBox

    Friend WithEvents Label2 As System.Windows.Forms.Label

    ''' <summary>
    ''' Being a Panel, it redraws through its Paint event, and a Graphics object taken from it
    ''' outside that event is lost at the next repaint.
    ''' </summary>
    Friend WithEvents PanelDraw As System.Windows.Forms.Panel

    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip

    Friend WithEvents StatusLabel1 As System.Windows.Forms.ToolStripStatusLabel

    Friend WithEvents StatusLabel As System.Windows.Forms.ToolStripStatusLabel

    Friend WithEvents GraphToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents mnuSettings As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents mnuTableTool As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents mnuDataTable As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' StatusLabelX and StatusLabely are separate status strip items, so each must have its Text
    ''' set on its own.
    ''' </summary>
    Friend WithEvents StatusLabelX As System.Windows.Forms.ToolStripStatusLabel

    Friend WithEvents StatusLabely As System.Windows.Forms.ToolStripStatusLabel

    Friend WithEvents mnuFunction As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents mnuEditFunction As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents mnuRemoveFunction As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator

    Friend WithEvents mnuAddFunction As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents AddFunctionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents EditFunctionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents NewMenuItem As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents mnuDrawLabel As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' A single ColorDialog instance keeps its Color property between ShowDialog calls, so each
    ''' showing starts from the last colour picked.
    ''' </summary>
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    Friend WithEvents NewToolStripButton As System.Windows.Forms.ToolStripButton

    Friend WithEvents OpenToolStripButton As System.Windows.Forms.ToolStripButton

    Friend WithEvents SaveToolStripButton As System.Windows.Forms.ToolStripButton

    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator

    ''' <summary>
    ''' A ToolStripDropDownButton opens its DropDownItems list when clicked, rather than raising
    ''' only a Click like the plain ToolStripButton fields around it.
    ''' </summary>
    Friend WithEvents FunctionToolStripButton As System.Windows.Forms.ToolStripDropDownButton

    Friend WithEvents mnuFunctionAdd As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents mnuFunctionEdit As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents mnuFunctionRemove As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator

    Friend WithEvents mnuFunctionSettings As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator

    Friend WithEvents RightToolStripButton As System.Windows.Forms.ToolStripButton

    Friend WithEvents LeftToolStripButton As System.Windows.Forms.ToolStripButton

    Friend WithEvents DownToolStripButton As System.Windows.Forms.ToolStripButton

    Friend WithEvents UpToolStripButton As System.Windows.Forms.ToolStripButton

    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator

    Friend WithEvents ZoomInToolStripButton As System.Windows.Forms.ToolStripButton

    Friend WithEvents ZoomOutToolStripButton As System.Windows.Forms.ToolStripButton

    Friend WithEvents toolStripSeparator As System.Windows.Forms.ToolStripSeparator

    Friend WithEvents GridToolStripButton As System.Windows.Forms.ToolStripButton

    Friend WithEvents toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator

    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip

    ''' <summary>
    ''' A ToolStripLabel does not take focus the way a ToolStripButton does, even though its name
    ''' suggests a button.
    ''' </summary>
    Friend WithEvents LabelToolStripButton As System.Windows.Forms.ToolStripLabel

    ''' <summary>
    ''' TextBox.Text is always a string, so any numeric use of these three boxes needs a parse that
    ''' can fail on empty or non-numeric input.
    ''' </summary>
    Friend WithEvents Var1value As System.Windows.Forms.TextBox

    Friend WithEvents Var2 As System.Windows.Forms.TextBox

    Friend WithEvents Var3 As System.Windows.Forms.TextBox

    Friend WithEvents PlotBtn As System.Windows.Forms.Button

    ''' <summary>
    ''' Each colour button is a separate field, so a shared handler needs a Handles entry naming
    ''' every one of them, or must read the sender argument.
    ''' </summary>
    Friend WithEvents ButtonRed As System.Windows.Forms.Button

    Friend WithEvents Panel1 As System.Windows.Forms.Panel

    Friend WithEvents ButtonDarkGreen As System.Windows.Forms.Button

    Friend WithEvents ButtonSkyBlue As System.Windows.Forms.Button

    Friend WithEvents ButtonBlue As System.Windows.Forms.Button

    Friend WithEvents ButtonMaroon As System.Windows.Forms.Button

    Friend WithEvents ButtonBlack As System.Windows.Forms.Button

    Friend WithEvents ButtonTan As System.Windows.Forms.Button

    Friend WithEvents ButtonGold As System.Windows.Forms.Button

    Friend WithEvents ButtonIndigo As System.Windows.Forms.Button

    Friend WithEvents Panel2 As System.Windows.Forms.Panel

    Friend WithEvents line3Button As System.Windows.Forms.Button

    Friend WithEvents line2Button As System.Windows.Forms.Button

    Friend WithEvents line1Button As System.Windows.Forms.Button

    ''' <summary>
    ''' Unlike GridToolStripButton, this CheckBox holds its own Checked state and raises
    ''' CheckedChanged whenever that state changes.
    ''' </summary>
    Friend WithEvents DrawGridCheckBox As System.Windows.Forms.CheckBox

    Friend WithEvents ClearPlotButton As System.Windows.Forms.Button

    Friend WithEvents mnuSaveAs As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator

    ''' <summary>
    ''' This is a plain ListBox, unlike the CheckedListBox List1, so it has no per-item checked
    ''' state.
    ''' </summary>
    Friend WithEvents FunctionListBox As System.Windows.Forms.ListBox

    Friend WithEvents PopFunctionLabel As System.Windows.Forms.Label

    Friend WithEvents mnuFunctionClearGraph As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents Button2 As System.Windows.Forms.Button

    Friend WithEvents PanelContextClearGraphs As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents PanelContextDiscardLabels As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents StatusLabelExtra As System.Windows.Forms.ToolStripStatusLabel

    Friend WithEvents StatusLabelCopyright As System.Windows.Forms.ToolStripStatusLabel

    Friend WithEvents EditFunctionTextBox2 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Friend access lets other types in the same assembly reach this menu item and the other
    ''' controls directly, not just this form's own code.
    ''' </summary>
    Friend WithEvents PlotOneAtaTimeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
