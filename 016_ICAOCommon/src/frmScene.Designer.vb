<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmScene
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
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
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents txtExpression As System.Windows.Forms.TextBox
	Public WithEvents txtValue As System.Windows.Forms.TextBox
	Public WithEvents lstVariables As System.Windows.Forms.ListBox
	Public WithEvents lstComponents As System.Windows.Forms.ListBox
	Public WithEvents lblActiveComponent As System.Windows.Forms.Label
	Public WithEvents lblExpression As System.Windows.Forms.Label
	Public WithEvents lblValue As System.Windows.Forms.Label
	Public WithEvents fraComponent As System.Windows.Forms.GroupBox
	Public WithEvents lblShapeID As System.Windows.Forms.Label
	Public WithEvents lblSystemID As System.Windows.Forms.Label
	Public WithEvents lblType As System.Windows.Forms.Label
	Public WithEvents lblShapeType As System.Windows.Forms.Label
	Public WithEvents fraShapeInfo As System.Windows.Forms.GroupBox
	Public WithEvents fraShapeFrame As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmScene))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip()
		Me.cmdOK = New System.Windows.Forms.Button()
		Me.fraShapeFrame = New System.Windows.Forms.GroupBox()
		Me.fraComponent = New System.Windows.Forms.GroupBox()
		Me.txtExpression = New System.Windows.Forms.TextBox()
		Me.txtValue = New System.Windows.Forms.TextBox()
		Me.lstVariables = New System.Windows.Forms.ListBox()
		Me.lstComponents = New System.Windows.Forms.ListBox()
		Me.lblActiveComponent = New System.Windows.Forms.Label()
		Me.lblExpression = New System.Windows.Forms.Label()
		Me.lblValue = New System.Windows.Forms.Label()
		Me.fraShapeInfo = New System.Windows.Forms.GroupBox()
		Me.lblShapeID = New System.Windows.Forms.Label()
		Me.lblSystemID = New System.Windows.Forms.Label()
		Me.lblType = New System.Windows.Forms.Label()
		Me.lblShapeType = New System.Windows.Forms.Label()
		Me.TreeView = New System.Windows.Forms.TreeView()
		Me.fraShapeFrame.SuspendLayout()
		Me.fraComponent.SuspendLayout()
		Me.fraShapeInfo.SuspendLayout()
		Me.SuspendLayout()
		'
		'cmdOK
		'
		resources.ApplyResources(Me.cmdOK, "cmdOK")
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.UseVisualStyleBackColor = False
		'
		'fraShapeFrame
		'
		resources.ApplyResources(Me.fraShapeFrame, "fraShapeFrame")
		Me.fraShapeFrame.BackColor = System.Drawing.SystemColors.Control
		Me.fraShapeFrame.Controls.Add(Me.fraComponent)
		Me.fraShapeFrame.Controls.Add(Me.fraShapeInfo)
		Me.fraShapeFrame.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraShapeFrame.Name = "fraShapeFrame"
		Me.fraShapeFrame.TabStop = False
		'
		'fraComponent
		'
		Me.fraComponent.BackColor = System.Drawing.SystemColors.Control
		Me.fraComponent.Controls.Add(Me.txtExpression)
		Me.fraComponent.Controls.Add(Me.txtValue)
		Me.fraComponent.Controls.Add(Me.lstVariables)
		Me.fraComponent.Controls.Add(Me.lstComponents)
		Me.fraComponent.Controls.Add(Me.lblActiveComponent)
		Me.fraComponent.Controls.Add(Me.lblExpression)
		Me.fraComponent.Controls.Add(Me.lblValue)
		resources.ApplyResources(Me.fraComponent, "fraComponent")
		Me.fraComponent.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraComponent.Name = "fraComponent"
		Me.fraComponent.TabStop = False
		'
		'txtExpression
		'
		Me.txtExpression.AcceptsReturn = True
		resources.ApplyResources(Me.txtExpression, "txtExpression")
		Me.txtExpression.BackColor = System.Drawing.SystemColors.Window
		Me.txtExpression.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtExpression.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtExpression.Name = "txtExpression"
		'
		'txtValue
		'
		Me.txtValue.AcceptsReturn = True
		resources.ApplyResources(Me.txtValue, "txtValue")
		Me.txtValue.BackColor = System.Drawing.SystemColors.Window
		Me.txtValue.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtValue.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtValue.Name = "txtValue"
		'
		'lstVariables
		'
		resources.ApplyResources(Me.lstVariables, "lstVariables")
		Me.lstVariables.BackColor = System.Drawing.SystemColors.Window
		Me.lstVariables.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstVariables.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstVariables.Name = "lstVariables"
		'
		'lstComponents
		'
		resources.ApplyResources(Me.lstComponents, "lstComponents")
		Me.lstComponents.BackColor = System.Drawing.SystemColors.Window
		Me.lstComponents.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstComponents.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstComponents.Name = "lstComponents"
		'
		'lblActiveComponent
		'
		Me.lblActiveComponent.BackColor = System.Drawing.SystemColors.Control
		Me.lblActiveComponent.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblActiveComponent, "lblActiveComponent")
		Me.lblActiveComponent.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblActiveComponent.Name = "lblActiveComponent"
		'
		'lblExpression
		'
		Me.lblExpression.BackColor = System.Drawing.SystemColors.Control
		Me.lblExpression.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblExpression, "lblExpression")
		Me.lblExpression.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblExpression.Name = "lblExpression"
		'
		'lblValue
		'
		Me.lblValue.BackColor = System.Drawing.SystemColors.Control
		Me.lblValue.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblValue, "lblValue")
		Me.lblValue.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblValue.Name = "lblValue"
		'
		'fraShapeInfo
		'
		Me.fraShapeInfo.BackColor = System.Drawing.SystemColors.Control
		Me.fraShapeInfo.Controls.Add(Me.lblShapeID)
		Me.fraShapeInfo.Controls.Add(Me.lblSystemID)
		Me.fraShapeInfo.Controls.Add(Me.lblType)
		Me.fraShapeInfo.Controls.Add(Me.lblShapeType)
		resources.ApplyResources(Me.fraShapeInfo, "fraShapeInfo")
		Me.fraShapeInfo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraShapeInfo.Name = "fraShapeInfo"
		Me.fraShapeInfo.TabStop = False
		'
		'lblShapeID
		'
		Me.lblShapeID.BackColor = System.Drawing.SystemColors.Control
		Me.lblShapeID.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblShapeID, "lblShapeID")
		Me.lblShapeID.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShapeID.Name = "lblShapeID"
		'
		'lblSystemID
		'
		Me.lblSystemID.BackColor = System.Drawing.SystemColors.Control
		Me.lblSystemID.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblSystemID, "lblSystemID")
		Me.lblSystemID.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSystemID.Name = "lblSystemID"
		'
		'lblType
		'
		Me.lblType.BackColor = System.Drawing.SystemColors.Control
		Me.lblType.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblType, "lblType")
		Me.lblType.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblType.Name = "lblType"
		'
		'lblShapeType
		'
		Me.lblShapeType.BackColor = System.Drawing.SystemColors.Control
		Me.lblShapeType.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblShapeType, "lblShapeType")
		Me.lblShapeType.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShapeType.Name = "lblShapeType"
		'
		'TreeView
		'
		resources.ApplyResources(Me.TreeView, "TreeView")
		Me.TreeView.Name = "TreeView"
		'
		'frmScene
		'
		Me.AcceptButton = Me.cmdOK
		resources.ApplyResources(Me, "$this")
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.Controls.Add(Me.TreeView)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.fraShapeFrame)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Name = "frmScene"
		Me.fraShapeFrame.ResumeLayout(False)
		Me.fraComponent.ResumeLayout(False)
		Me.fraComponent.PerformLayout()
		Me.fraShapeInfo.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents TreeView As System.Windows.Forms.TreeView
#End Region 
End Class
