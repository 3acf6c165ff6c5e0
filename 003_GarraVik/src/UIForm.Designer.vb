<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UIForm
#Region "Windows Form Designer generated code "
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
	Public WithEvents optBoxTypeSections As System.Windows.Forms.RadioButton
	Public WithEvents optZSectionsWithLips As System.Windows.Forms.RadioButton
	Public WithEvents optCSectionsWithoutLips As System.Windows.Forms.RadioButton
	Public WithEvents optZSectionsWithoutLips As System.Windows.Forms.RadioButton
	Public WithEvents optHatSectionsWithoutLips As System.Windows.Forms.RadioButton
	Public WithEvents optEqualLegAnglesWithoutLips As System.Windows.Forms.RadioButton
	Public WithEvents optEqualLegAnglesWithLips As System.Windows.Forms.RadioButton
	Public WithEvents optCSectionsWithLips As System.Windows.Forms.RadioButton
	Public WithEvents frameTypes As GroupBox
	Public WithEvents cboDesignation As ComboBox
	Public WithEvents txtLength As TextBox
	Public WithEvents PictureBox As PictureBox
	Public WithEvents lblNote As Label
	Public WithEvents lblDesignation As Label
	Public WithEvents lblLength As Label
	Public WithEvents frameParameters As GroupBox
	Public WithEvents cmdCancel As Button
	Public WithEvents cmdOK As Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UIForm))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.optBoxTypeSections = New System.Windows.Forms.RadioButton()
		Me.optZSectionsWithLips = New System.Windows.Forms.RadioButton()
		Me.optCSectionsWithoutLips = New System.Windows.Forms.RadioButton()
		Me.optZSectionsWithoutLips = New System.Windows.Forms.RadioButton()
		Me.optHatSectionsWithoutLips = New System.Windows.Forms.RadioButton()
		Me.optEqualLegAnglesWithoutLips = New System.Windows.Forms.RadioButton()
		Me.optEqualLegAnglesWithLips = New System.Windows.Forms.RadioButton()
		Me.optCSectionsWithLips = New System.Windows.Forms.RadioButton()
		Me.frameTypes = New System.Windows.Forms.GroupBox()
		Me.frameParameters = New System.Windows.Forms.GroupBox()
		Me.cboDesignation = New System.Windows.Forms.ComboBox()
		Me.txtLength = New System.Windows.Forms.TextBox()
		Me.PictureBox = New System.Windows.Forms.PictureBox()
		Me.lblNote = New System.Windows.Forms.Label()
		Me.lblDesignation = New System.Windows.Forms.Label()
		Me.lblLength = New System.Windows.Forms.Label()
		Me.cmdCancel = New System.Windows.Forms.Button()
		Me.cmdOK = New System.Windows.Forms.Button()
		Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
		Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
		Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
		Me.frameTypes.SuspendLayout()
		Me.frameParameters.SuspendLayout()
		CType(Me.PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.StatusStrip1.SuspendLayout()
		Me.SuspendLayout()
		'
		'optBoxTypeSections
		'
		resources.ApplyResources(Me.optBoxTypeSections, "optBoxTypeSections")
		Me.optBoxTypeSections.BackColor = System.Drawing.SystemColors.Control
		Me.optBoxTypeSections.Cursor = System.Windows.Forms.Cursors.Default
		Me.optBoxTypeSections.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optBoxTypeSections.Name = "optBoxTypeSections"
		Me.optBoxTypeSections.TabStop = True
		Me.ToolTip1.SetToolTip(Me.optBoxTypeSections, resources.GetString("optBoxTypeSections.ToolTip"))
		Me.optBoxTypeSections.UseVisualStyleBackColor = False
		'
		'optZSectionsWithLips
		'
		resources.ApplyResources(Me.optZSectionsWithLips, "optZSectionsWithLips")
		Me.optZSectionsWithLips.BackColor = System.Drawing.SystemColors.Control
		Me.optZSectionsWithLips.Cursor = System.Windows.Forms.Cursors.Default
		Me.optZSectionsWithLips.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optZSectionsWithLips.Name = "optZSectionsWithLips"
		Me.optZSectionsWithLips.TabStop = True
		Me.ToolTip1.SetToolTip(Me.optZSectionsWithLips, resources.GetString("optZSectionsWithLips.ToolTip"))
		Me.optZSectionsWithLips.UseVisualStyleBackColor = False
		'
		'optCSectionsWithoutLips
		'
		resources.ApplyResources(Me.optCSectionsWithoutLips, "optCSectionsWithoutLips")
		Me.optCSectionsWithoutLips.BackColor = System.Drawing.SystemColors.Control
		Me.optCSectionsWithoutLips.Cursor = System.Windows.Forms.Cursors.Default
		Me.optCSectionsWithoutLips.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optCSectionsWithoutLips.Name = "optCSectionsWithoutLips"
		Me.optCSectionsWithoutLips.TabStop = True
		Me.ToolTip1.SetToolTip(Me.optCSectionsWithoutLips, resources.GetString("optCSectionsWithoutLips.ToolTip"))
		Me.optCSectionsWithoutLips.UseVisualStyleBackColor = False
		'
		'optZSectionsWithoutLips
		'
		resources.ApplyResources(Me.optZSectionsWithoutLips, "optZSectionsWithoutLips")
		Me.optZSectionsWithoutLips.BackColor = System.Drawing.SystemColors.Control
		Me.optZSectionsWithoutLips.Cursor = System.Windows.Forms.Cursors.Default
		Me.optZSectionsWithoutLips.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optZSectionsWithoutLips.Name = "optZSectionsWithoutLips"
		Me.optZSectionsWithoutLips.TabStop = True
		Me.ToolTip1.SetToolTip(Me.optZSectionsWithoutLips, resources.GetString("optZSectionsWithoutLips.ToolTip"))
		Me.optZSectionsWithoutLips.UseVisualStyleBackColor = False
		'
		'optHatSectionsWithoutLips
		'
		resources.ApplyResources(Me.optHatSectionsWithoutLips, "optHatSectionsWithoutLips")
		Me.optHatSectionsWithoutLips.BackColor = System.Drawing.SystemColors.Control
		Me.optHatSectionsWithoutLips.Cursor = System.Windows.Forms.Cursors.Default
		Me.optHatSectionsWithoutLips.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optHatSectionsWithoutLips.Name = "optHatSectionsWithoutLips"
		Me.optHatSectionsWithoutLips.TabStop = True
		Me.ToolTip1.SetToolTip(Me.optHatSectionsWithoutLips, resources.GetString("optHatSectionsWithoutLips.ToolTip"))
		Me.optHatSectionsWithoutLips.UseVisualStyleBackColor = False
		'
		'optEqualLegAnglesWithoutLips
		'
		resources.ApplyResources(Me.optEqualLegAnglesWithoutLips, "optEqualLegAnglesWithoutLips")
		Me.optEqualLegAnglesWithoutLips.BackColor = System.Drawing.SystemColors.Control
		Me.optEqualLegAnglesWithoutLips.Cursor = System.Windows.Forms.Cursors.Default
		Me.optEqualLegAnglesWithoutLips.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optEqualLegAnglesWithoutLips.Name = "optEqualLegAnglesWithoutLips"
		Me.optEqualLegAnglesWithoutLips.TabStop = True
		Me.ToolTip1.SetToolTip(Me.optEqualLegAnglesWithoutLips, resources.GetString("optEqualLegAnglesWithoutLips.ToolTip"))
		Me.optEqualLegAnglesWithoutLips.UseVisualStyleBackColor = False
		'
		'optEqualLegAnglesWithLips
		'
		resources.ApplyResources(Me.optEqualLegAnglesWithLips, "optEqualLegAnglesWithLips")
		Me.optEqualLegAnglesWithLips.BackColor = System.Drawing.SystemColors.Control
		Me.optEqualLegAnglesWithLips.Cursor = System.Windows.Forms.Cursors.Default
		Me.optEqualLegAnglesWithLips.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optEqualLegAnglesWithLips.Name = "optEqualLegAnglesWithLips"
		Me.optEqualLegAnglesWithLips.TabStop = True
		Me.ToolTip1.SetToolTip(Me.optEqualLegAnglesWithLips, resources.GetString("optEqualLegAnglesWithLips.ToolTip"))
		Me.optEqualLegAnglesWithLips.UseVisualStyleBackColor = False
		'
		'optCSectionsWithLips
		'
		resources.ApplyResources(Me.optCSectionsWithLips, "optCSectionsWithLips")
		Me.optCSectionsWithLips.BackColor = System.Drawing.SystemColors.Control
		Me.optCSectionsWithLips.Cursor = System.Windows.Forms.Cursors.Default
		Me.optCSectionsWithLips.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optCSectionsWithLips.Name = "optCSectionsWithLips"
		Me.optCSectionsWithLips.TabStop = True
		Me.ToolTip1.SetToolTip(Me.optCSectionsWithLips, resources.GetString("optCSectionsWithLips.ToolTip"))
		Me.optCSectionsWithLips.UseVisualStyleBackColor = False
		'
		'frameTypes
		'
		Me.frameTypes.BackColor = System.Drawing.SystemColors.Control
		Me.frameTypes.Controls.Add(Me.optBoxTypeSections)
		Me.frameTypes.Controls.Add(Me.optZSectionsWithLips)
		Me.frameTypes.Controls.Add(Me.optCSectionsWithoutLips)
		Me.frameTypes.Controls.Add(Me.optZSectionsWithoutLips)
		Me.frameTypes.Controls.Add(Me.optHatSectionsWithoutLips)
		Me.frameTypes.Controls.Add(Me.optEqualLegAnglesWithoutLips)
		Me.frameTypes.Controls.Add(Me.optEqualLegAnglesWithLips)
		Me.frameTypes.Controls.Add(Me.optCSectionsWithLips)
		resources.ApplyResources(Me.frameTypes, "frameTypes")
		Me.frameTypes.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frameTypes.Name = "frameTypes"
		Me.frameTypes.TabStop = False
		'
		'frameParameters
		'
		Me.frameParameters.BackColor = System.Drawing.SystemColors.Control
		Me.frameParameters.Controls.Add(Me.cboDesignation)
		Me.frameParameters.Controls.Add(Me.txtLength)
		Me.frameParameters.Controls.Add(Me.PictureBox)
		Me.frameParameters.Controls.Add(Me.lblNote)
		Me.frameParameters.Controls.Add(Me.lblDesignation)
		Me.frameParameters.Controls.Add(Me.lblLength)
		resources.ApplyResources(Me.frameParameters, "frameParameters")
		Me.frameParameters.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frameParameters.Name = "frameParameters"
		Me.frameParameters.TabStop = False
		'
		'cboDesignation
		'
		Me.cboDesignation.BackColor = System.Drawing.SystemColors.Window
		Me.cboDesignation.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboDesignation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		resources.ApplyResources(Me.cboDesignation, "cboDesignation")
		Me.cboDesignation.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboDesignation.Name = "cboDesignation"
		'
		'txtLength
		'
		Me.txtLength.AcceptsReturn = True
		Me.txtLength.BackColor = System.Drawing.SystemColors.Window
		Me.txtLength.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtLength, "txtLength")
		Me.txtLength.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLength.Name = "txtLength"
		'
		'PictureBox
		'
		Me.PictureBox.BackColor = System.Drawing.Color.White
		Me.PictureBox.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.PictureBox.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.PictureBox, "PictureBox")
		Me.PictureBox.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PictureBox.Name = "PictureBox"
		Me.PictureBox.TabStop = False
		'
		'lblNote
		'
		Me.lblNote.BackColor = System.Drawing.SystemColors.Control
		Me.lblNote.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblNote, "lblNote")
		Me.lblNote.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblNote.Name = "lblNote"
		'
		'lblDesignation
		'
		Me.lblDesignation.BackColor = System.Drawing.SystemColors.Control
		Me.lblDesignation.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblDesignation, "lblDesignation")
		Me.lblDesignation.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDesignation.Name = "lblDesignation"
		'
		'lblLength
		'
		Me.lblLength.BackColor = System.Drawing.SystemColors.Control
		Me.lblLength.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.lblLength, "lblLength")
		Me.lblLength.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLength.Name = "lblLength"
		'
		'cmdCancel
		'
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.CausesValidation = False
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		resources.ApplyResources(Me.cmdCancel, "cmdCancel")
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.UseVisualStyleBackColor = False
		'
		'cmdOK
		'
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.cmdOK, "cmdOK")
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.UseVisualStyleBackColor = False
		'
		'StatusStrip1
		'
		Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
		resources.ApplyResources(Me.StatusStrip1, "StatusStrip1")
		Me.StatusStrip1.Name = "StatusStrip1"
		'
		'ToolStripStatusLabel1
		'
		Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
		resources.ApplyResources(Me.ToolStripStatusLabel1, "ToolStripStatusLabel1")
		'
		'ImageList
		'
		Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
		Me.ImageList.Images.SetKeyName(0, "Dim__C-Section_With_Lips.GIF")
		Me.ImageList.Images.SetKeyName(1, "Dim__C-Section_Without_Lips.GIF")
		Me.ImageList.Images.SetKeyName(2, "Dim__Z-Section_With_Lips.GIF")
		Me.ImageList.Images.SetKeyName(3, "Dim__Z-Section_Without_Lips.GIF")
		Me.ImageList.Images.SetKeyName(4, "Dim__Equal_Leg_Angles_With_Lips.GIF")
		Me.ImageList.Images.SetKeyName(5, "Dim__Equal_Leg_Angles_Without_Lips.GIF")
		Me.ImageList.Images.SetKeyName(6, "Dim__Hat_Sections_Without_Lips2.GIF")
		Me.ImageList.Images.SetKeyName(7, "Dim__Box-Type_Section.GIF")
		'
		'UIForm
		'
		Me.AcceptButton = Me.cmdOK
		resources.ApplyResources(Me, "$this")
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.cmdCancel
		Me.Controls.Add(Me.StatusStrip1)
		Me.Controls.Add(Me.frameTypes)
		Me.Controls.Add(Me.frameParameters)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.cmdOK)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "UIForm"
		Me.ShowInTaskbar = False
		Me.frameTypes.ResumeLayout(False)
		Me.frameParameters.ResumeLayout(False)
		Me.frameParameters.PerformLayout()
		CType(Me.PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
		Me.StatusStrip1.ResumeLayout(False)
		Me.StatusStrip1.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents StatusStrip1 As StatusStrip
	Friend WithEvents ToolStripStatusLabel1 As ToolStripStatusLabel
	Friend WithEvents ImageList As ImageList
#End Region
End Class
