Imports Infragistics.Win.UltraWinTabControl
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgRevisionMgr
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgRevisionMgr))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.TabRevision = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage2 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.txtDate = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtNote = New System.Windows.Forms.TextBox()
        Me.txtRevDescr = New System.Windows.Forms.TextBox()
        Me.txtUser = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtRevision = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.PicPreview = New System.Windows.Forms.PictureBox()
        Me.ToolStripRevision = New System.Windows.Forms.ToolStrip()
        Me.tsAddNewRevision = New System.Windows.Forms.ToolStripButton()
        Me.tsEditRevision = New System.Windows.Forms.ToolStripButton()
        Me.tsRemoveAllRevisions = New System.Windows.Forms.ToolStripButton()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnInfo = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.txtPN = New System.Windows.Forms.TextBox()
        Me.txtDescr = New System.Windows.Forms.TextBox()
        Me.TabMainRevision = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.UltraTabPageControl1.SuspendLayout()
        CType(Me.TabRevision, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabRevision.SuspendLayout()
        Me.UltraTabSharedControlsPage2.SuspendLayout()
        CType(Me.PicPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStripRevision.SuspendLayout()
        CType(Me.TabMainRevision, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabMainRevision.SuspendLayout()
        Me.SuspendLayout()
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.TabRevision)
        Me.UltraTabPageControl1.Controls.Add(Me.ToolStripRevision)
        resources.ApplyResources(Me.UltraTabPageControl1, "UltraTabPageControl1")
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        '
        'TabRevision
        '
        resources.ApplyResources(Me.TabRevision, "TabRevision")
        Appearance1.BackColor = System.Drawing.SystemColors.Control
        Me.TabRevision.ClientAreaAppearance = Appearance1
        Me.TabRevision.Controls.Add(Me.UltraTabSharedControlsPage2)
        Me.TabRevision.Name = "TabRevision"
        Me.TabRevision.SharedControls.AddRange(New System.Windows.Forms.Control() {Me.txtDate, Me.Label7, Me.Label8, Me.txtNote, Me.txtRevDescr, Me.txtUser, Me.Label5, Me.Label4, Me.txtRevision, Me.Label6, Me.PicPreview})
        Me.TabRevision.SharedControlsPage = Me.UltraTabSharedControlsPage2
        Me.TabRevision.TabOrientation = Infragistics.Win.UltraWinTabs.TabOrientation.TopLeft
        '
        'UltraTabSharedControlsPage2
        '
        Me.UltraTabSharedControlsPage2.Controls.Add(Me.txtDate)
        Me.UltraTabSharedControlsPage2.Controls.Add(Me.Label7)
        Me.UltraTabSharedControlsPage2.Controls.Add(Me.Label8)
        Me.UltraTabSharedControlsPage2.Controls.Add(Me.txtNote)
        Me.UltraTabSharedControlsPage2.Controls.Add(Me.txtRevDescr)
        Me.UltraTabSharedControlsPage2.Controls.Add(Me.txtUser)
        Me.UltraTabSharedControlsPage2.Controls.Add(Me.Label5)
        Me.UltraTabSharedControlsPage2.Controls.Add(Me.Label4)
        Me.UltraTabSharedControlsPage2.Controls.Add(Me.txtRevision)
        Me.UltraTabSharedControlsPage2.Controls.Add(Me.Label6)
        Me.UltraTabSharedControlsPage2.Controls.Add(Me.PicPreview)
        resources.ApplyResources(Me.UltraTabSharedControlsPage2, "UltraTabSharedControlsPage2")
        Me.UltraTabSharedControlsPage2.Name = "UltraTabSharedControlsPage2"
        '
        'txtDate
        '
        resources.ApplyResources(Me.txtDate, "txtDate")
        Me.txtDate.Name = "txtDate"
        Me.txtDate.ReadOnly = True
        Me.txtDate.TabStop = False
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Name = "Label7"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Name = "Label8"
        '
        'txtNote
        '
        resources.ApplyResources(Me.txtNote, "txtNote")
        Me.txtNote.Name = "txtNote"
        Me.txtNote.ReadOnly = True
        '
        'txtRevDescr
        '
        resources.ApplyResources(Me.txtRevDescr, "txtRevDescr")
        Me.txtRevDescr.Name = "txtRevDescr"
        Me.txtRevDescr.ReadOnly = True
        '
        'txtUser
        '
        resources.ApplyResources(Me.txtUser, "txtUser")
        Me.txtUser.Name = "txtUser"
        Me.txtUser.ReadOnly = True
        Me.txtUser.TabStop = False
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Name = "Label5"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Name = "Label4"
        '
        'txtRevision
        '
        resources.ApplyResources(Me.txtRevision, "txtRevision")
        Me.txtRevision.Name = "txtRevision"
        Me.txtRevision.ReadOnly = True
        Me.txtRevision.TabStop = False
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Name = "Label6"
        '
        'PicPreview
        '
        resources.ApplyResources(Me.PicPreview, "PicPreview")
        Me.PicPreview.BackColor = System.Drawing.Color.Transparent
        Me.PicPreview.Name = "PicPreview"
        Me.PicPreview.TabStop = False
        '
        'ToolStripRevision
        '
        Me.ToolStripRevision.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsAddNewRevision, Me.tsEditRevision, Me.tsRemoveAllRevisions})
        resources.ApplyResources(Me.ToolStripRevision, "ToolStripRevision")
        Me.ToolStripRevision.Name = "ToolStripRevision"
        '
        'tsAddNewRevision
        '
        Me.tsAddNewRevision.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsAddNewRevision.Image = My.Resources.Resources.add
        resources.ApplyResources(Me.tsAddNewRevision, "tsAddNewRevision")
        Me.tsAddNewRevision.Margin = New System.Windows.Forms.Padding(0, 1, 10, 2)
        Me.tsAddNewRevision.Name = "tsAddNewRevision"
        '
        'tsEditRevision
        '
        Me.tsEditRevision.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsEditRevision.Image = My.Resources.Resources.edit
        resources.ApplyResources(Me.tsEditRevision, "tsEditRevision")
        Me.tsEditRevision.Name = "tsEditRevision"
        '
        'tsRemoveAllRevisions
        '
        Me.tsRemoveAllRevisions.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsRemoveAllRevisions.Image = My.Resources.Resources.table_delete
        resources.ApplyResources(Me.tsRemoveAllRevisions, "tsRemoveAllRevisions")
        Me.tsRemoveAllRevisions.Name = "tsRemoveAllRevisions"
        '
        'btnOk
        '
        resources.ApplyResources(Me.btnOk, "btnOk")
        Me.btnOk.FlatAppearance.BorderSize = 0
        Me.btnOk.Image = My.Resources.Resources.IpMech_04
        Me.btnOk.Name = "btnOk"
        Me.btnOk.TabStop = False
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnInfo
        '
        resources.ApplyResources(Me.btnInfo, "btnInfo")
        Me.btnInfo.FlatAppearance.BorderSize = 0
        Me.btnInfo.Image = My.Resources.Resources.IpMech_06
        Me.btnInfo.Name = "btnInfo"
        Me.btnInfo.TabStop = False
        Me.btnInfo.UseVisualStyleBackColor = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'txtName
        '
        resources.ApplyResources(Me.txtName, "txtName")
        Me.txtName.Name = "txtName"
        Me.txtName.ReadOnly = True
        Me.txtName.TabStop = False
        '
        'txtPN
        '
        resources.ApplyResources(Me.txtPN, "txtPN")
        Me.txtPN.Name = "txtPN"
        Me.txtPN.ReadOnly = True
        Me.txtPN.TabStop = False
        '
        'txtDescr
        '
        resources.ApplyResources(Me.txtDescr, "txtDescr")
        Me.txtDescr.Name = "txtDescr"
        Me.txtDescr.ReadOnly = True
        Me.txtDescr.TabStop = False
        '
        'TabMainRevision
        '
        resources.ApplyResources(Me.TabMainRevision, "TabMainRevision")
        Appearance2.BackColor = System.Drawing.SystemColors.Control
        Me.TabMainRevision.ClientAreaAppearance = Appearance2
        Me.TabMainRevision.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.TabMainRevision.Controls.Add(Me.UltraTabPageControl1)
        Me.TabMainRevision.Name = "TabMainRevision"
        Me.TabMainRevision.SharedControlsPage = Me.UltraTabSharedControlsPage1
        UltraTab2.TabPage = Me.UltraTabPageControl1
        resources.ApplyResources(UltraTab2, "UltraTab2")
        UltraTab2.ForceApplyResources = ""
        Me.TabMainRevision.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab2})
        '
        'UltraTabSharedControlsPage1
        '
        resources.ApplyResources(Me.UltraTabSharedControlsPage1, "UltraTabSharedControlsPage1")
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        '
        'StatusStrip
        '
        resources.ApplyResources(Me.StatusStrip, "StatusStrip")
        Me.StatusStrip.Name = "StatusStrip"
        '
        'dlgRevisionMgr
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.StatusStrip)
        Me.Controls.Add(Me.TabMainRevision)
        Me.Controls.Add(Me.txtDescr)
        Me.Controls.Add(Me.txtPN)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnInfo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgRevisionMgr"
        Me.UltraTabPageControl1.ResumeLayout(False)
        Me.UltraTabPageControl1.PerformLayout()
        CType(Me.TabRevision, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabRevision.ResumeLayout(False)
        Me.UltraTabSharedControlsPage2.ResumeLayout(False)
        Me.UltraTabSharedControlsPage2.PerformLayout()
        CType(Me.PicPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStripRevision.ResumeLayout(False)
        Me.ToolStripRevision.PerformLayout()
        CType(Me.TabMainRevision, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabMainRevision.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnInfo As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtPN As System.Windows.Forms.TextBox
    Friend WithEvents txtDescr As System.Windows.Forms.TextBox
    Friend WithEvents TabMainRevision As UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As UltraTabSharedControlsPage
    Friend WithEvents UltraTabPageControl1 As UltraTabPageControl
    Friend WithEvents ToolStripRevision As System.Windows.Forms.ToolStrip
    Friend WithEvents tsAddNewRevision As System.Windows.Forms.ToolStripButton
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents tsEditRevision As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsRemoveAllRevisions As System.Windows.Forms.ToolStripButton
    Friend WithEvents TabRevision As UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage2 As UltraTabSharedControlsPage
    Friend WithEvents txtUser As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtRevision As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PicPreview As System.Windows.Forms.PictureBox
    Friend WithEvents txtDate As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
    Friend WithEvents txtRevDescr As System.Windows.Forms.TextBox
End Class
