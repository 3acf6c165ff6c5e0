<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UIForm
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
        m_bInitialzing = True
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
    Public WithEvents optBoxTypeSections As System.Windows.Forms.RadioButton
    Public WithEvents optZSectionsWithLips As System.Windows.Forms.RadioButton
    Public WithEvents optCSectionsWithoutLips As System.Windows.Forms.RadioButton
    Public WithEvents optZSectionsWithoutLips As System.Windows.Forms.RadioButton
    Public WithEvents optHatSectionsWithoutLips As System.Windows.Forms.RadioButton
    Public WithEvents optEqualLegAnglesWithoutLips As System.Windows.Forms.RadioButton
    Public WithEvents optEqualLegAnglesWithLips As System.Windows.Forms.RadioButton
    Public WithEvents optCSectionsWithLips As System.Windows.Forms.RadioButton
    Public WithEvents frameTypes As System.Windows.Forms.GroupBox
    Public WithEvents cboDesignation As System.Windows.Forms.ComboBox
    Public WithEvents txtLength As System.Windows.Forms.TextBox
    Public WithEvents PictureBox As System.Windows.Forms.PictureBox
    Public WithEvents lblNote As System.Windows.Forms.Label
    Public WithEvents lblDesignation As System.Windows.Forms.Label
    Public WithEvents lblLength As System.Windows.Forms.Label
    Public WithEvents frameParameters As System.Windows.Forms.GroupBox
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UIForm))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.optBoxTypeSections = New System.Windows.Forms.RadioButton
        Me.optZSectionsWithLips = New System.Windows.Forms.RadioButton
        Me.optCSectionsWithoutLips = New System.Windows.Forms.RadioButton
        Me.optZSectionsWithoutLips = New System.Windows.Forms.RadioButton
        Me.optHatSectionsWithoutLips = New System.Windows.Forms.RadioButton
        Me.optEqualLegAnglesWithoutLips = New System.Windows.Forms.RadioButton
        Me.optEqualLegAnglesWithLips = New System.Windows.Forms.RadioButton
        Me.optCSectionsWithLips = New System.Windows.Forms.RadioButton
        Me.frameTypes = New System.Windows.Forms.GroupBox
        Me.frameParameters = New System.Windows.Forms.GroupBox
        Me.cboDesignation = New System.Windows.Forms.ComboBox
        Me.txtLength = New System.Windows.Forms.TextBox
        Me.PictureBox = New System.Windows.Forms.PictureBox
        Me.lblNote = New System.Windows.Forms.Label
        Me.lblDesignation = New System.Windows.Forms.Label
        Me.lblLength = New System.Windows.Forms.Label
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.frameTypes.SuspendLayout()
        Me.frameParameters.SuspendLayout()
        CType(Me.PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'optBoxTypeSections
        '
        Me.optBoxTypeSections.Appearance = System.Windows.Forms.Appearance.Button
        Me.optBoxTypeSections.BackColor = System.Drawing.SystemColors.Control
        Me.optBoxTypeSections.Cursor = System.Windows.Forms.Cursors.Default
        Me.optBoxTypeSections.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optBoxTypeSections.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optBoxTypeSections.Image = CType(resources.GetObject("optBoxTypeSections.Image"), System.Drawing.Image)
        Me.optBoxTypeSections.Location = New System.Drawing.Point(338, 22)
        Me.optBoxTypeSections.Name = "optBoxTypeSections"
        Me.optBoxTypeSections.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optBoxTypeSections.Size = New System.Drawing.Size(41, 41)
        Me.optBoxTypeSections.TabIndex = 8
        Me.optBoxTypeSections.TabStop = True
        Me.optBoxTypeSections.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.optBoxTypeSections, "Box-Type Sections")
        Me.optBoxTypeSections.UseVisualStyleBackColor = False
        '
        'optZSectionsWithLips
        '
        Me.optZSectionsWithLips.Appearance = System.Windows.Forms.Appearance.Button
        Me.optZSectionsWithLips.BackColor = System.Drawing.SystemColors.Control
        Me.optZSectionsWithLips.Cursor = System.Windows.Forms.Cursors.Default
        Me.optZSectionsWithLips.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optZSectionsWithLips.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optZSectionsWithLips.Image = CType(resources.GetObject("optZSectionsWithLips.Image"), System.Drawing.Image)
        Me.optZSectionsWithLips.Location = New System.Drawing.Point(106, 22)
        Me.optZSectionsWithLips.Name = "optZSectionsWithLips"
        Me.optZSectionsWithLips.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optZSectionsWithLips.Size = New System.Drawing.Size(41, 41)
        Me.optZSectionsWithLips.TabIndex = 3
        Me.optZSectionsWithLips.TabStop = True
        Me.optZSectionsWithLips.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.optZSectionsWithLips, "Z-Sections With Lips")
        Me.optZSectionsWithLips.UseVisualStyleBackColor = False
        '
        'optCSectionsWithoutLips
        '
        Me.optCSectionsWithoutLips.Appearance = System.Windows.Forms.Appearance.Button
        Me.optCSectionsWithoutLips.BackColor = System.Drawing.SystemColors.Control
        Me.optCSectionsWithoutLips.Cursor = System.Windows.Forms.Cursors.Default
        Me.optCSectionsWithoutLips.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optCSectionsWithoutLips.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optCSectionsWithoutLips.Image = CType(resources.GetObject("optCSectionsWithoutLips.Image"), System.Drawing.Image)
        Me.optCSectionsWithoutLips.Location = New System.Drawing.Point(60, 22)
        Me.optCSectionsWithoutLips.Name = "optCSectionsWithoutLips"
        Me.optCSectionsWithoutLips.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optCSectionsWithoutLips.Size = New System.Drawing.Size(40, 41)
        Me.optCSectionsWithoutLips.TabIndex = 2
        Me.optCSectionsWithoutLips.TabStop = True
        Me.optCSectionsWithoutLips.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.optCSectionsWithoutLips, "C-Sections Without Lips")
        Me.optCSectionsWithoutLips.UseVisualStyleBackColor = False
        '
        'optZSectionsWithoutLips
        '
        Me.optZSectionsWithoutLips.Appearance = System.Windows.Forms.Appearance.Button
        Me.optZSectionsWithoutLips.BackColor = System.Drawing.SystemColors.Control
        Me.optZSectionsWithoutLips.Cursor = System.Windows.Forms.Cursors.Default
        Me.optZSectionsWithoutLips.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optZSectionsWithoutLips.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optZSectionsWithoutLips.Image = CType(resources.GetObject("optZSectionsWithoutLips.Image"), System.Drawing.Image)
        Me.optZSectionsWithoutLips.Location = New System.Drawing.Point(153, 22)
        Me.optZSectionsWithoutLips.Name = "optZSectionsWithoutLips"
        Me.optZSectionsWithoutLips.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optZSectionsWithoutLips.Size = New System.Drawing.Size(41, 41)
        Me.optZSectionsWithoutLips.TabIndex = 4
        Me.optZSectionsWithoutLips.TabStop = True
        Me.optZSectionsWithoutLips.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.optZSectionsWithoutLips, "Z-Sections Without Lips")
        Me.optZSectionsWithoutLips.UseVisualStyleBackColor = False
        '
        'optHatSectionsWithoutLips
        '
        Me.optHatSectionsWithoutLips.Appearance = System.Windows.Forms.Appearance.Button
        Me.optHatSectionsWithoutLips.BackColor = System.Drawing.SystemColors.Control
        Me.optHatSectionsWithoutLips.Cursor = System.Windows.Forms.Cursors.Default
        Me.optHatSectionsWithoutLips.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optHatSectionsWithoutLips.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optHatSectionsWithoutLips.Image = CType(resources.GetObject("optHatSectionsWithoutLips.Image"), System.Drawing.Image)
        Me.optHatSectionsWithoutLips.Location = New System.Drawing.Point(292, 22)
        Me.optHatSectionsWithoutLips.Name = "optHatSectionsWithoutLips"
        Me.optHatSectionsWithoutLips.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optHatSectionsWithoutLips.Size = New System.Drawing.Size(41, 41)
        Me.optHatSectionsWithoutLips.TabIndex = 7
        Me.optHatSectionsWithoutLips.TabStop = True
        Me.optHatSectionsWithoutLips.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.optHatSectionsWithoutLips, "Hat Sections Without Lips")
        Me.optHatSectionsWithoutLips.UseVisualStyleBackColor = False
        '
        'optEqualLegAnglesWithoutLips
        '
        Me.optEqualLegAnglesWithoutLips.Appearance = System.Windows.Forms.Appearance.Button
        Me.optEqualLegAnglesWithoutLips.BackColor = System.Drawing.SystemColors.Control
        Me.optEqualLegAnglesWithoutLips.Cursor = System.Windows.Forms.Cursors.Default
        Me.optEqualLegAnglesWithoutLips.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optEqualLegAnglesWithoutLips.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optEqualLegAnglesWithoutLips.Image = CType(resources.GetObject("optEqualLegAnglesWithoutLips.Image"), System.Drawing.Image)
        Me.optEqualLegAnglesWithoutLips.Location = New System.Drawing.Point(245, 22)
        Me.optEqualLegAnglesWithoutLips.Name = "optEqualLegAnglesWithoutLips"
        Me.optEqualLegAnglesWithoutLips.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optEqualLegAnglesWithoutLips.Size = New System.Drawing.Size(41, 41)
        Me.optEqualLegAnglesWithoutLips.TabIndex = 6
        Me.optEqualLegAnglesWithoutLips.TabStop = True
        Me.optEqualLegAnglesWithoutLips.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.optEqualLegAnglesWithoutLips, "Equal Leg Angles Without Lips")
        Me.optEqualLegAnglesWithoutLips.UseVisualStyleBackColor = False
        '
        'optEqualLegAnglesWithLips
        '
        Me.optEqualLegAnglesWithLips.Appearance = System.Windows.Forms.Appearance.Button
        Me.optEqualLegAnglesWithLips.BackColor = System.Drawing.SystemColors.Control
        Me.optEqualLegAnglesWithLips.Cursor = System.Windows.Forms.Cursors.Default
        Me.optEqualLegAnglesWithLips.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optEqualLegAnglesWithLips.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optEqualLegAnglesWithLips.Image = CType(resources.GetObject("optEqualLegAnglesWithLips.Image"), System.Drawing.Image)
        Me.optEqualLegAnglesWithLips.Location = New System.Drawing.Point(199, 22)
        Me.optEqualLegAnglesWithLips.Name = "optEqualLegAnglesWithLips"
        Me.optEqualLegAnglesWithLips.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optEqualLegAnglesWithLips.Size = New System.Drawing.Size(41, 41)
        Me.optEqualLegAnglesWithLips.TabIndex = 5
        Me.optEqualLegAnglesWithLips.TabStop = True
        Me.optEqualLegAnglesWithLips.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.optEqualLegAnglesWithLips, "Equal Leg Angles With Lips")
        Me.optEqualLegAnglesWithLips.UseVisualStyleBackColor = False
        '
        'optCSectionsWithLips
        '
        Me.optCSectionsWithLips.Appearance = System.Windows.Forms.Appearance.Button
        Me.optCSectionsWithLips.BackColor = System.Drawing.SystemColors.Control
        Me.optCSectionsWithLips.Cursor = System.Windows.Forms.Cursors.Default
        Me.optCSectionsWithLips.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optCSectionsWithLips.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optCSectionsWithLips.Image = CType(resources.GetObject("optCSectionsWithLips.Image"), System.Drawing.Image)
        Me.optCSectionsWithLips.Location = New System.Drawing.Point(14, 22)
        Me.optCSectionsWithLips.Name = "optCSectionsWithLips"
        Me.optCSectionsWithLips.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optCSectionsWithLips.Size = New System.Drawing.Size(41, 41)
        Me.optCSectionsWithLips.TabIndex = 1
        Me.optCSectionsWithLips.TabStop = True
        Me.optCSectionsWithLips.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.optCSectionsWithLips, "C-Sections With Lips")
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
        Me.frameTypes.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameTypes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameTypes.Location = New System.Drawing.Point(8, 8)
        Me.frameTypes.Name = "frameTypes"
        Me.frameTypes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameTypes.Size = New System.Drawing.Size(392, 73)
        Me.frameTypes.TabIndex = 0
        Me.frameTypes.TabStop = False
        Me.frameTypes.Text = "Types"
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
        Me.frameParameters.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameParameters.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameParameters.Location = New System.Drawing.Point(8, 88)
        Me.frameParameters.Name = "frameParameters"
        Me.frameParameters.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameParameters.Size = New System.Drawing.Size(392, 185)
        Me.frameParameters.TabIndex = 16
        Me.frameParameters.TabStop = False
        Me.frameParameters.Text = "Parameters"
        '
        'cboDesignation
        '
        Me.cboDesignation.BackColor = System.Drawing.SystemColors.Window
        Me.cboDesignation.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboDesignation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDesignation.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDesignation.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboDesignation.Location = New System.Drawing.Point(168, 32)
        Me.cboDesignation.Name = "cboDesignation"
        Me.cboDesignation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboDesignation.Size = New System.Drawing.Size(218, 23)
        Me.cboDesignation.TabIndex = 10
        '
        'txtLength
        '
        Me.txtLength.AcceptsReturn = True
        Me.txtLength.BackColor = System.Drawing.SystemColors.Window
        Me.txtLength.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLength.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLength.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLength.Location = New System.Drawing.Point(168, 80)
        Me.txtLength.MaxLength = 0
        Me.txtLength.Name = "txtLength"
        Me.txtLength.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLength.Size = New System.Drawing.Size(81, 20)
        Me.txtLength.TabIndex = 12
        Me.txtLength.Text = "5"
        '
        'PictureBox
        '
        Me.PictureBox.BackColor = System.Drawing.Color.White
        Me.PictureBox.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureBox.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PictureBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PictureBox.Image = CType(resources.GetObject("PictureBox.Image"), System.Drawing.Image)
        Me.PictureBox.Location = New System.Drawing.Point(8, 16)
        Me.PictureBox.Name = "PictureBox"
        Me.PictureBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PictureBox.Size = New System.Drawing.Size(145, 161)
        Me.PictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox.TabIndex = 17
        Me.PictureBox.TabStop = False
        '
        'lblNote
        '
        Me.lblNote.BackColor = System.Drawing.SystemColors.Control
        Me.lblNote.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNote.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNote.Location = New System.Drawing.Point(156, 145)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNote.Size = New System.Drawing.Size(230, 36)
        Me.lblNote.TabIndex = 18
        Me.lblNote.Text = "Note:  All measurements are in inches."
        '
        'lblDesignation
        '
        Me.lblDesignation.BackColor = System.Drawing.SystemColors.Control
        Me.lblDesignation.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDesignation.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDesignation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDesignation.Location = New System.Drawing.Point(168, 16)
        Me.lblDesignation.Name = "lblDesignation"
        Me.lblDesignation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDesignation.Size = New System.Drawing.Size(193, 17)
        Me.lblDesignation.TabIndex = 9
        Me.lblDesignation.Text = "Designatio&n:"
        '
        'lblLength
        '
        Me.lblLength.BackColor = System.Drawing.SystemColors.Control
        Me.lblLength.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLength.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLength.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLength.Location = New System.Drawing.Point(168, 64)
        Me.lblLength.Name = "lblLength"
        Me.lblLength.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLength.Size = New System.Drawing.Size(81, 17)
        Me.lblLength.TabIndex = 11
        Me.lblLength.Text = "&Length (L):"
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.CausesValidation = False
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(319, 279)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancel.TabIndex = 14
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(231, 279)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(81, 25)
        Me.cmdOK.TabIndex = 13
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 311)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(408, 22)
        Me.StatusStrip1.TabIndex = 17
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 17)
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
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(408, 333)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.frameTypes)
        Me.Controls.Add(Me.frameParameters)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "UIForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Cold Formed Steel"
        Me.frameTypes.ResumeLayout(False)
        Me.frameParameters.ResumeLayout(False)
        Me.frameParameters.PerformLayout()
        CType(Me.PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
#End Region 
End Class
