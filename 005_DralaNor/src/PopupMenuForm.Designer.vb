<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PopupMenuForm
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents mnuNumber0 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuNumber1 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuNumber2 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuNumber3 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuNumber4 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuNumber5 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuNumber6 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuNumber8 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuNumber10 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuNumber12 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSpace As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuMore As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuNominalSizes As System.Windows.Forms.ToolStripMenuItem
  Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(PopupMenuForm))
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
		Me.mnuNominalSizes = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuNumber0 = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuNumber1 = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuNumber2 = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuNumber3 = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuNumber4 = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuNumber5 = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuNumber6 = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuNumber8 = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuNumber10 = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuNumber12 = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSpace = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuMore = New System.Windows.Forms.ToolStripMenuItem()
		Me.MainMenu1.SuspendLayout()
		Me.SuspendLayout()
		'
		'ToolTip1
		'
		Me.ToolTip1.Active = True
		'
		'PopupMenuForm
		'
		Me.Text = "Form1"
		Me.ClientSize = New System.Drawing.Size(152, -1)
		Me.Location = New System.Drawing.Point(11, 49)
		Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultLocation
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
		Me.ControlBox = True
		Me.Enabled = True
		Me.KeyPreview = False
		Me.MaximizeBox = True
		Me.MinimizeBox = True
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = True
		Me.HelpButton = False
		Me.WindowState = System.Windows.Forms.FormWindowState.Normal
		Me.Name = "PopupMenuForm"
		'
		'mnuNominalSizes
		'
		Me.mnuNominalSizes.Name = "mnuNominalSizes"
		Me.mnuNominalSizes.Text = "&Nominal Sizes"
		Me.mnuNominalSizes.Checked = False
		Me.mnuNominalSizes.Enabled = True
		Me.mnuNominalSizes.Visible = True
		'
		'mnuNumber0
		'
		Me.mnuNumber0.Name = "mnuNumber0"
		Me.mnuNumber0.Text = "No. 0"
		Me.mnuNumber0.Checked = False
		Me.mnuNumber0.Enabled = True
		Me.mnuNumber0.Visible = True
		'
		'mnuNumber1
		'
		Me.mnuNumber1.Name = "mnuNumber1"
		Me.mnuNumber1.Text = "No. 1"
		Me.mnuNumber1.Checked = False
		Me.mnuNumber1.Enabled = True
		Me.mnuNumber1.Visible = True
		'
		'mnuNumber2
		'
		Me.mnuNumber2.Name = "mnuNumber2"
		Me.mnuNumber2.Text = "No. 2"
		Me.mnuNumber2.Checked = False
		Me.mnuNumber2.Enabled = True
		Me.mnuNumber2.Visible = True
		'
		'mnuNumber3
		'
		Me.mnuNumber3.Name = "mnuNumber3"
		Me.mnuNumber3.Text = "No. 3"
		Me.mnuNumber3.Checked = False
		Me.mnuNumber3.Enabled = True
		Me.mnuNumber3.Visible = True
		'
		'mnuNumber4
		'
		Me.mnuNumber4.Name = "mnuNumber4"
		Me.mnuNumber4.Text = "No. 4"
		Me.mnuNumber4.Checked = False
		Me.mnuNumber4.Enabled = True
		Me.mnuNumber4.Visible = True
		'
		'mnuNumber5
		'
		Me.mnuNumber5.Name = "mnuNumber5"
		Me.mnuNumber5.Text = "No. 5"
		Me.mnuNumber5.Checked = False
		Me.mnuNumber5.Enabled = True
		Me.mnuNumber5.Visible = True
		'
		'mnuNumber6
		'
		Me.mnuNumber6.Name = "mnuNumber6"
		Me.mnuNumber6.Text = "No. 6"
		Me.mnuNumber6.Checked = False
		Me.mnuNumber6.Enabled = True
		Me.mnuNumber6.Visible = True
		'
		'mnuNumber8
		'
		Me.mnuNumber8.Name = "mnuNumber8"
		Me.mnuNumber8.Text = "No. 8"
		Me.mnuNumber8.Checked = False
		Me.mnuNumber8.Enabled = True
		Me.mnuNumber8.Visible = True
		'
		'mnuNumber10
		'
		Me.mnuNumber10.Name = "mnuNumber10"
		Me.mnuNumber10.Text = "No. 10"
		Me.mnuNumber10.Checked = False
		Me.mnuNumber10.Enabled = True
		Me.mnuNumber10.Visible = True
		'
		'mnuNumber12
		'
		Me.mnuNumber12.Name = "mnuNumber12"
		Me.mnuNumber12.Text = "No. 12"
		Me.mnuNumber12.Checked = False
		Me.mnuNumber12.Enabled = True
		Me.mnuNumber12.Visible = True
		'
		'mnuSpace
		'
		Me.mnuSpace.Enabled = True
		Me.mnuSpace.Visible = True
		Me.mnuSpace.Name = "mnuSpace"
		'
		'mnuMore
		'
		Me.mnuMore.Name = "mnuMore"
		Me.mnuMore.Text = "&More..."
		Me.mnuMore.Checked = False
		Me.mnuMore.Enabled = True
		Me.mnuMore.Visible = True
		'
		'MainMenu1
		'
		Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem(){Me.mnuNominalSizes})
		Me.mnuNominalSizes.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem(){Me.mnuNumber0, Me.mnuNumber1, Me.mnuNumber2, Me.mnuNumber3, Me.mnuNumber4, Me.mnuNumber5, Me.mnuNumber6, Me.mnuNumber8, Me.mnuNumber10, Me.mnuNumber12, Me.mnuSpace, Me.mnuMore})
		Me.Controls.Add(MainMenu1)
		Me.MainMenu1.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region
End Class
