Option Strict Off
Option Explicit On

Imports System.Drawing.Font
Imports System.Drawing.FontFamily
Imports System.Windows.Forms.ControlCollection
Imports System.Drawing.Graphics
Imports System.Drawing
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmForming
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		m_bInitialzing = False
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
	Public WithEvents chkDirectionUp As System.Windows.Forms.CheckBox
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdHelp As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents pctDiagram As System.Windows.Forms.PictureBox
	Public WithEvents _txtFields_6 As System.Windows.Forms.TextBox
	Public WithEvents _txtFields_5 As System.Windows.Forms.TextBox
	Public WithEvents _txtFields_4 As System.Windows.Forms.TextBox
	Public WithEvents _txtFields_3 As System.Windows.Forms.TextBox
	Public WithEvents _txtFields_2 As System.Windows.Forms.TextBox
	Public WithEvents _txtFields_1 As System.Windows.Forms.TextBox
	Public WithEvents _txtFields_0 As System.Windows.Forms.TextBox
	Public WithEvents optStandard As System.Windows.Forms.RadioButton
	Public WithEvents optCustom As System.Windows.Forms.RadioButton
	Public WithEvents _lblDescriptions_3 As System.Windows.Forms.Label
	Public WithEvents _lblDescriptions_2 As System.Windows.Forms.Label
	Public WithEvents _lblDescriptions_1 As System.Windows.Forms.Label
	Public WithEvents _lblDescriptions_0 As System.Windows.Forms.Label
	Public WithEvents _lblDescriptions_6 As System.Windows.Forms.Label
	Public WithEvents _lblDescriptions_5 As System.Windows.Forms.Label
	Public WithEvents _lblDescriptions_4 As System.Windows.Forms.Label
	Public WithEvents frmKey As System.Windows.Forms.GroupBox
	Public WithEvents lvwStandards As System.Windows.Forms.ListView
	Public WithEvents _lblFields_6 As System.Windows.Forms.Label
	Public WithEvents _lblFields_5 As System.Windows.Forms.Label
	Public WithEvents _lblFields_4 As System.Windows.Forms.Label
	Public WithEvents _lblFields_3 As System.Windows.Forms.Label
	Public WithEvents _lblFields_2 As System.Windows.Forms.Label
	Public WithEvents _lblFields_1 As System.Windows.Forms.Label
	Public WithEvents _lblFields_0 As System.Windows.Forms.Label
	Public WithEvents lblInstructions As System.Windows.Forms.Label
	Public WithEvents lblDescriptions As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents lblFields As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents txtFields As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmForming))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.chkDirectionUp = New System.Windows.Forms.CheckBox
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.cmdHelp = New System.Windows.Forms.Button
		Me.cmdOK = New System.Windows.Forms.Button
		Me.pctDiagram = New System.Windows.Forms.PictureBox
		Me._txtFields_6 = New System.Windows.Forms.TextBox
		Me._txtFields_5 = New System.Windows.Forms.TextBox
		Me._txtFields_4 = New System.Windows.Forms.TextBox
		Me._txtFields_3 = New System.Windows.Forms.TextBox
		Me._txtFields_2 = New System.Windows.Forms.TextBox
		Me._txtFields_1 = New System.Windows.Forms.TextBox
		Me._txtFields_0 = New System.Windows.Forms.TextBox
		Me.optStandard = New System.Windows.Forms.RadioButton
		Me.optCustom = New System.Windows.Forms.RadioButton
		Me.frmKey = New System.Windows.Forms.GroupBox
		Me._lblDescriptions_3 = New System.Windows.Forms.Label
		Me._lblDescriptions_2 = New System.Windows.Forms.Label
		Me._lblDescriptions_1 = New System.Windows.Forms.Label
		Me._lblDescriptions_0 = New System.Windows.Forms.Label
		Me._lblDescriptions_6 = New System.Windows.Forms.Label
		Me._lblDescriptions_5 = New System.Windows.Forms.Label
		Me._lblDescriptions_4 = New System.Windows.Forms.Label
		Me.lvwStandards = New System.Windows.Forms.ListView
		Me._lblFields_6 = New System.Windows.Forms.Label
		Me._lblFields_5 = New System.Windows.Forms.Label
		Me._lblFields_4 = New System.Windows.Forms.Label
		Me._lblFields_3 = New System.Windows.Forms.Label
		Me._lblFields_2 = New System.Windows.Forms.Label
		Me._lblFields_1 = New System.Windows.Forms.Label
		Me._lblFields_0 = New System.Windows.Forms.Label
		Me.lblInstructions = New System.Windows.Forms.Label
		Me.lblDescriptions = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me.lblFields = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me.txtFields = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
		CType(Me.pctDiagram, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.frmKey.SuspendLayout()
		CType(Me.lblDescriptions, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblFields, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtFields, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		Me.chkDirectionUp.BackColor = System.Drawing.SystemColors.Control
		Me.chkDirectionUp.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.chkDirectionUp, "chkDirectionUp")
		Me.chkDirectionUp.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDirectionUp.Name = "chkDirectionUp"
		Me.chkDirectionUp.UseVisualStyleBackColor = False
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.CausesValidation = False
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.cmdCancel, "cmdCancel")
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.UseVisualStyleBackColor = False
		Me.cmdHelp.BackColor = System.Drawing.SystemColors.Control
		Me.cmdHelp.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.cmdHelp, "cmdHelp")
		Me.cmdHelp.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdHelp.Name = "cmdHelp"
		Me.cmdHelp.UseVisualStyleBackColor = False
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.cmdOK, "cmdOK")
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.UseVisualStyleBackColor = False
		Me.pctDiagram.BackColor = System.Drawing.SystemColors.Control
		Me.pctDiagram.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.pctDiagram.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.pctDiagram, "pctDiagram")
		Me.pctDiagram.ForeColor = System.Drawing.SystemColors.ControlText
		Me.pctDiagram.Name = "pctDiagram"
		Me.pctDiagram.TabStop = False
		Me._txtFields_6.AcceptsReturn = True
		Me._txtFields_6.BackColor = System.Drawing.SystemColors.Window
		Me._txtFields_6.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me._txtFields_6, "_txtFields_6")
		Me._txtFields_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFields.SetIndex(Me._txtFields_6, CType(6, Short))
		Me._txtFields_6.Name = "_txtFields_6"
		Me._txtFields_5.AcceptsReturn = True
		Me._txtFields_5.BackColor = System.Drawing.SystemColors.Window
		Me._txtFields_5.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me._txtFields_5, "_txtFields_5")
		Me._txtFields_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFields.SetIndex(Me._txtFields_5, CType(5, Short))
		Me._txtFields_5.Name = "_txtFields_5"
		Me._txtFields_4.AcceptsReturn = True
		Me._txtFields_4.BackColor = System.Drawing.SystemColors.Window
		Me._txtFields_4.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me._txtFields_4, "_txtFields_4")
		Me._txtFields_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFields.SetIndex(Me._txtFields_4, CType(4, Short))
		Me._txtFields_4.Name = "_txtFields_4"
		Me._txtFields_3.AcceptsReturn = True
		Me._txtFields_3.BackColor = System.Drawing.SystemColors.Window
		Me._txtFields_3.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me._txtFields_3, "_txtFields_3")
		Me._txtFields_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFields.SetIndex(Me._txtFields_3, CType(3, Short))
		Me._txtFields_3.Name = "_txtFields_3"
		Me._txtFields_2.AcceptsReturn = True
		Me._txtFields_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtFields_2.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me._txtFields_2, "_txtFields_2")
		Me._txtFields_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFields.SetIndex(Me._txtFields_2, CType(2, Short))
		Me._txtFields_2.Name = "_txtFields_2"
		Me._txtFields_1.AcceptsReturn = True
		Me._txtFields_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtFields_1.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me._txtFields_1, "_txtFields_1")
		Me._txtFields_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFields.SetIndex(Me._txtFields_1, CType(1, Short))
		Me._txtFields_1.Name = "_txtFields_1"
		Me._txtFields_0.AcceptsReturn = True
		Me._txtFields_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtFields_0.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me._txtFields_0, "_txtFields_0")
		Me._txtFields_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFields.SetIndex(Me._txtFields_0, CType(0, Short))
		Me._txtFields_0.Name = "_txtFields_0"
		Me.optStandard.BackColor = System.Drawing.SystemColors.Control
		Me.optStandard.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.optStandard, "optStandard")
		Me.optStandard.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optStandard.Name = "optStandard"
		Me.optStandard.TabStop = True
		Me.optStandard.UseVisualStyleBackColor = False
		Me.optCustom.BackColor = System.Drawing.SystemColors.Control
		Me.optCustom.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.optCustom, "optCustom")
		Me.optCustom.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optCustom.Name = "optCustom"
		Me.optCustom.TabStop = True
		Me.optCustom.UseVisualStyleBackColor = False
		Me.frmKey.BackColor = System.Drawing.SystemColors.Control
		Me.frmKey.Controls.Add(Me._lblDescriptions_3)
		Me.frmKey.Controls.Add(Me._lblDescriptions_2)
		Me.frmKey.Controls.Add(Me._lblDescriptions_1)
		Me.frmKey.Controls.Add(Me._lblDescriptions_0)
		Me.frmKey.Controls.Add(Me._lblDescriptions_6)
		Me.frmKey.Controls.Add(Me._lblDescriptions_5)
		Me.frmKey.Controls.Add(Me._lblDescriptions_4)
		resources.ApplyResources(Me.frmKey, "frmKey")
		Me.frmKey.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frmKey.Name = "frmKey"
		Me.frmKey.TabStop = False
		Me._lblDescriptions_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblDescriptions_3.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me._lblDescriptions_3, "_lblDescriptions_3")
		Me._lblDescriptions_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDescriptions.SetIndex(Me._lblDescriptions_3, CType(3, Short))
		Me._lblDescriptions_3.Name = "_lblDescriptions_3"
		Me._lblDescriptions_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblDescriptions_2.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me._lblDescriptions_2, "_lblDescriptions_2")
		Me._lblDescriptions_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDescriptions.SetIndex(Me._lblDescriptions_2, CType(2, Short))
		Me._lblDescriptions_2.Name = "_lblDescriptions_2"
		Me._lblDescriptions_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblDescriptions_1.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me._lblDescriptions_1, "_lblDescriptions_1")
		Me._lblDescriptions_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDescriptions.SetIndex(Me._lblDescriptions_1, CType(1, Short))
		Me._lblDescriptions_1.Name = "_lblDescriptions_1"
		Me._lblDescriptions_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblDescriptions_0.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me._lblDescriptions_0, "_lblDescriptions_0")
		Me._lblDescriptions_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDescriptions.SetIndex(Me._lblDescriptions_0, CType(0, Short))
		Me._lblDescriptions_0.Name = "_lblDescriptions_0"
		Me._lblDescriptions_6.BackColor = System.Drawing.SystemColors.Control
		Me._lblDescriptions_6.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me._lblDescriptions_6, "_lblDescriptions_6")
		Me._lblDescriptions_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDescriptions.SetIndex(Me._lblDescriptions_6, CType(6, Short))
		Me._lblDescriptions_6.Name = "_lblDescriptions_6"
		Me._lblDescriptions_5.BackColor = System.Drawing.SystemColors.Control
		Me._lblDescriptions_5.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me._lblDescriptions_5, "_lblDescriptions_5")
		Me._lblDescriptions_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDescriptions.SetIndex(Me._lblDescriptions_5, CType(5, Short))
		Me._lblDescriptions_5.Name = "_lblDescriptions_5"
		Me._lblDescriptions_4.BackColor = System.Drawing.SystemColors.Control
		Me._lblDescriptions_4.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me._lblDescriptions_4, "_lblDescriptions_4")
		Me._lblDescriptions_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDescriptions.SetIndex(Me._lblDescriptions_4, CType(4, Short))
		Me._lblDescriptions_4.Name = "_lblDescriptions_4"
		Me.lvwStandards.BackColor = System.Drawing.SystemColors.Window
		resources.ApplyResources(Me.lvwStandards, "lvwStandards")
		Me.lvwStandards.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lvwStandards.FullRowSelect = True
		Me.lvwStandards.HideSelection = False
		Me.lvwStandards.MultiSelect = False
		Me.lvwStandards.Name = "lvwStandards"
		Me.lvwStandards.UseCompatibleStateImageBehavior = False
		Me.lvwStandards.View = System.Windows.Forms.View.Details
		Me._lblFields_6.BackColor = System.Drawing.SystemColors.Control
		Me._lblFields_6.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me._lblFields_6, "_lblFields_6")
		Me._lblFields_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblFields.SetIndex(Me._lblFields_6, CType(6, Short))
		Me._lblFields_6.Name = "_lblFields_6"
		Me._lblFields_5.BackColor = System.Drawing.SystemColors.Control
		Me._lblFields_5.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me._lblFields_5, "_lblFields_5")
		Me._lblFields_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblFields.SetIndex(Me._lblFields_5, CType(5, Short))
		Me._lblFields_5.Name = "_lblFields_5"
		Me._lblFields_4.BackColor = System.Drawing.SystemColors.Control
		Me._lblFields_4.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me._lblFields_4, "_lblFields_4")
		Me._lblFields_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblFields.SetIndex(Me._lblFields_4, CType(4, Short))
		Me._lblFields_4.Name = "_lblFields_4"
		Me._lblFields_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblFields_3.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me._lblFields_3, "_lblFields_3")
		Me._lblFields_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblFields.SetIndex(Me._lblFields_3, CType(3, Short))
		Me._lblFields_3.Name = "_lblFields_3"
		Me._lblFields_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblFields_2.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me._lblFields_2, "_lblFields_2")
		Me._lblFields_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblFields.SetIndex(Me._lblFields_2, CType(2, Short))
		Me._lblFields_2.Name = "_lblFields_2"
		Me._lblFields_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblFields_1.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me._lblFields_1, "_lblFields_1")
		Me._lblFields_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblFields.SetIndex(Me._lblFields_1, CType(1, Short))
		Me._lblFields_1.Name = "_lblFields_1"
		Me._lblFields_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblFields_0.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me._lblFields_0, "_lblFields_0")
		Me._lblFields_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblFields.SetIndex(Me._lblFields_0, CType(0, Short))
		Me._lblFields_0.Name = "_lblFields_0"
		Me.lblInstructions.BackColor = System.Drawing.SystemColors.Control
		Me.lblInstructions.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblInstructions, "lblInstructions")
		Me.lblInstructions.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblInstructions.Name = "lblInstructions"
		Me.AcceptButton = Me.cmdOK
		resources.ApplyResources(Me, "$this")
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.Controls.Add(Me.chkDirectionUp)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.cmdHelp)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.pctDiagram)
		Me.Controls.Add(Me._txtFields_6)
		Me.Controls.Add(Me._txtFields_5)
		Me.Controls.Add(Me._txtFields_4)
		Me.Controls.Add(Me._txtFields_3)
		Me.Controls.Add(Me._txtFields_2)
		Me.Controls.Add(Me._txtFields_1)
		Me.Controls.Add(Me._txtFields_0)
		Me.Controls.Add(Me.optStandard)
		Me.Controls.Add(Me.optCustom)
		Me.Controls.Add(Me.frmKey)
		Me.Controls.Add(Me.lvwStandards)
		Me.Controls.Add(Me._lblFields_6)
		Me.Controls.Add(Me._lblFields_5)
		Me.Controls.Add(Me._lblFields_4)
		Me.Controls.Add(Me._lblFields_3)
		Me.Controls.Add(Me._lblFields_2)
		Me.Controls.Add(Me._lblFields_1)
		Me.Controls.Add(Me._lblFields_0)
		Me.Controls.Add(Me.lblInstructions)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmForming"
		Me.ShowInTaskbar = False
		CType(Me.pctDiagram, System.ComponentModel.ISupportInitialize).EndInit()
		Me.frmKey.ResumeLayout(False)
		CType(Me.lblDescriptions, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblFields, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtFields, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region 
End Class
