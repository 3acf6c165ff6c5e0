<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogBOM
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<Global.System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
        InitializeComponent()
        m_bInitialzing = False
	End Sub
	'Form overrides dispose to clean up the component list.
	<Global.System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
	Public WithEvents _StatusBar_Panel1 As System.Windows.Forms.ToolStripStatusLabel
	Public WithEvents StatusBar As System.Windows.Forms.StatusStrip
	Public WithEvents GridBomList As System.Windows.Forms.DataGridView
    Public WithEvents FrmBOMList As System.Windows.Forms.GroupBox
    Public WithEvents ImageListCmd As System.Windows.Forms.ImageList
    Public WithEvents _ToolbarCMD_Button1 As System.Windows.Forms.ToolStripButton
    Public WithEvents _ToolbarCMD_Button2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _ToolbarCMD_Button3 As System.Windows.Forms.ToolStripButton
    Public WithEvents _ToolbarCMD_Button4 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _ToolbarCMD_Button5 As System.Windows.Forms.ToolStripButton
    Public WithEvents _ToolbarCMD_Button6 As System.Windows.Forms.ToolStripButton
    Public WithEvents _ToolbarCMD_Button7 As System.Windows.Forms.ToolStripButton
    Public WithEvents _ToolbarCMD_Button8 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _ToolbarCMD_Button9 As System.Windows.Forms.ToolStripButton
    Public WithEvents _ToolbarCMD_Button10 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _ToolbarCMD_Button11 As System.Windows.Forms.ToolStripButton
    Public WithEvents ToolbarCMD As System.Windows.Forms.ToolStrip
    Public WithEvents ImageListBOM As System.Windows.Forms.ImageList
    Public WithEvents TxtPathName As System.Windows.Forms.TextBox
    Public WithEvents TxtFileName As System.Windows.Forms.TextBox
    Public WithEvents TxtDocProperty As System.Windows.Forms.TextBox
    Public WithEvents GridDocProperty As System.Windows.Forms.DataGridView
    Public WithEvents LblSizeVal As System.Windows.Forms.Label
    Public WithEvents LblSize As System.Windows.Forms.Label
    Public WithEvents LblPath As System.Windows.Forms.Label
    Public WithEvents LblFile As System.Windows.Forms.Label
    Public WithEvents FrameDocProperty As System.Windows.Forms.GroupBox
    Public ComDlgSave As System.Windows.Forms.SaveFileDialog
	Public WithEvents _ToolbarBOM_Button1 As System.Windows.Forms.ToolStripButton
	Public WithEvents _ToolbarBOM_Button2 As System.Windows.Forms.ToolStripButton
	Public WithEvents _ToolbarBOM_Button3 As System.Windows.Forms.ToolStripButton
	Public WithEvents _ToolbarBOM_Button4 As System.Windows.Forms.ToolStripButton
	Public WithEvents _ToolbarBOM_Button5 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents _ToolbarBOM_Button6 As System.Windows.Forms.ToolStripButton
	Public WithEvents _ToolbarBOM_Button7 As System.Windows.Forms.ToolStripButton
	Public WithEvents _ToolbarBOM_Button8 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents ToolbarBOM As System.Windows.Forms.ToolStrip
	Public WithEvents ComboCustom As System.Windows.Forms.ComboBox
	Public WithEvents TxtBOM As System.Windows.Forms.TextBox
	Public WithEvents TxtCustom As System.Windows.Forms.TextBox
	Public WithEvents GridBOM As System.Windows.Forms.DataGridView
	Public WithEvents GridCustomData As System.Windows.Forms.DataGridView
	Public WithEvents FrameDataPart As System.Windows.Forms.GroupBox
	Public WithEvents IconList As System.Windows.Forms.ImageList
    Public WithEvents AssemblyTree As System.Windows.Forms.TreeView
    Public WithEvents PicSeparator As System.Windows.Forms.PictureBox
    Friend WithEvents PictureAssembly As System.Windows.Forms.PictureBox
	Friend WithEvents ComboAssemblyExpansion As System.Windows.Forms.ComboBox
    Friend WithEvents RightBtn As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents MenuExport As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents MenuFitColumn As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents MenuSelectPart As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents MenuSumColumn As System.Windows.Forms.ToolStripMenuItem
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogBOM))
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.StatusBar = New System.Windows.Forms.StatusStrip()
        Me._StatusBar_Panel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.FrmBOMList = New System.Windows.Forms.GroupBox()
        Me.GridBomList = New System.Windows.Forms.DataGridView()
        Me.RightBtn = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuFitColumn = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSelectPart = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSumColumn = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageListCmd = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolbarCMD = New System.Windows.Forms.ToolStrip()
        Me._ToolbarCMD_Button1 = New System.Windows.Forms.ToolStripButton()
        Me._ToolbarCMD_Button2 = New System.Windows.Forms.ToolStripSeparator()
        Me._ToolbarCMD_Button3 = New System.Windows.Forms.ToolStripButton()
        Me._ToolbarCMD_Button4 = New System.Windows.Forms.ToolStripSeparator()
        Me._ToolbarCMD_Button5 = New System.Windows.Forms.ToolStripButton()
        Me._ToolbarCMD_Button6 = New System.Windows.Forms.ToolStripButton()
        Me._ToolbarCMD_Button7 = New System.Windows.Forms.ToolStripButton()
        Me._ToolbarCMD_Button8 = New System.Windows.Forms.ToolStripSeparator()
        Me._ToolbarCMD_Button9 = New System.Windows.Forms.ToolStripButton()
        Me._ToolbarCMD_Button10 = New System.Windows.Forms.ToolStripSeparator()
        Me._ToolbarCMD_Button11 = New System.Windows.Forms.ToolStripButton()
        Me.ImageListBOM = New System.Windows.Forms.ImageList(Me.components)
        Me.FrameDocProperty = New System.Windows.Forms.GroupBox()
        Me.TxtPathName = New System.Windows.Forms.TextBox()
        Me.TxtFileName = New System.Windows.Forms.TextBox()
        Me.TxtDocProperty = New System.Windows.Forms.TextBox()
        Me.GridDocProperty = New System.Windows.Forms.DataGridView()
        Me.LblSizeVal = New System.Windows.Forms.Label()
        Me.LblSize = New System.Windows.Forms.Label()
        Me.LblPath = New System.Windows.Forms.Label()
        Me.LblFile = New System.Windows.Forms.Label()
        Me.ComDlgSave = New System.Windows.Forms.SaveFileDialog()
        Me.FrameDataPart = New System.Windows.Forms.GroupBox()
        Me.ComboAssemblyExpansion = New System.Windows.Forms.ComboBox()
        Me.PictureAssembly = New System.Windows.Forms.PictureBox()
        Me.ToolbarBOM = New System.Windows.Forms.ToolStrip()
        Me._ToolbarBOM_Button1 = New System.Windows.Forms.ToolStripButton()
        Me._ToolbarBOM_Button2 = New System.Windows.Forms.ToolStripButton()
        Me._ToolbarBOM_Button3 = New System.Windows.Forms.ToolStripButton()
        Me._ToolbarBOM_Button4 = New System.Windows.Forms.ToolStripButton()
        Me._ToolbarBOM_Button5 = New System.Windows.Forms.ToolStripSeparator()
        Me._ToolbarBOM_Button6 = New System.Windows.Forms.ToolStripButton()
        Me._ToolbarBOM_Button7 = New System.Windows.Forms.ToolStripButton()
        Me._ToolbarBOM_Button8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ComboCustom = New System.Windows.Forms.ComboBox()
        Me.TxtBOM = New System.Windows.Forms.TextBox()
        Me.TxtCustom = New System.Windows.Forms.TextBox()
        Me.GridBOM = New System.Windows.Forms.DataGridView()
        Me.GridCustomData = New System.Windows.Forms.DataGridView()
        Me.IconList = New System.Windows.Forms.ImageList(Me.components)
        Me.AssemblyTree = New System.Windows.Forms.TreeView()
        Me.PicSeparator = New System.Windows.Forms.PictureBox()
        Me.StatusBar.SuspendLayout()
        Me.FrmBOMList.SuspendLayout()
        CType(Me.GridBomList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RightBtn.SuspendLayout()
        Me.ToolbarCMD.SuspendLayout()
        Me.FrameDocProperty.SuspendLayout()
        CType(Me.GridDocProperty, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FrameDataPart.SuspendLayout()
        CType(Me.PictureAssembly, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolbarBOM.SuspendLayout()
        CType(Me.GridBOM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridCustomData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicSeparator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StatusBar
        '
        resources.ApplyResources(Me.StatusBar, "StatusBar")
        Me.StatusBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._StatusBar_Panel1})
        Me.StatusBar.Name = "StatusBar"
        '
        '_StatusBar_Panel1
        '
        resources.ApplyResources(Me._StatusBar_Panel1, "_StatusBar_Panel1")
        Me._StatusBar_Panel1.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me._StatusBar_Panel1.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me._StatusBar_Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me._StatusBar_Panel1.Name = "_StatusBar_Panel1"
        Me._StatusBar_Panel1.Spring = True
        '
        'FrmBOMList
        '
        Me.FrmBOMList.BackColor = System.Drawing.SystemColors.Control
        Me.FrmBOMList.Controls.Add(Me.GridBomList)
        resources.ApplyResources(Me.FrmBOMList, "FrmBOMList")
        Me.FrmBOMList.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrmBOMList.Name = "FrmBOMList"
        Me.FrmBOMList.TabStop = False
        '
        'GridBomList
        '
        Me.GridBomList.AllowUserToAddRows = False
        Me.GridBomList.ColumnHeadersVisible = False
        Me.GridBomList.ContextMenuStrip = Me.RightBtn
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 8.25!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.GridBomList.DefaultCellStyle = DataGridViewCellStyle2
        Me.GridBomList.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        resources.ApplyResources(Me.GridBomList, "GridBomList")
        Me.GridBomList.MultiSelect = False
        Me.GridBomList.Name = "GridBomList"
        Me.GridBomList.RowHeadersVisible = False
        '
        'RightBtn
        '
        Me.RightBtn.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuExport, Me.MenuFitColumn, Me.MenuSelectPart, Me.MenuSumColumn})
        Me.RightBtn.Name = "RightBtn"
        resources.ApplyResources(Me.RightBtn, "RightBtn")
        '
        'MenuExport
        '
        Me.MenuExport.Name = "MenuExport"
        resources.ApplyResources(Me.MenuExport, "MenuExport")
        '
        'MenuFitColumn
        '
        Me.MenuFitColumn.Name = "MenuFitColumn"
        resources.ApplyResources(Me.MenuFitColumn, "MenuFitColumn")
        '
        'MenuSelectPart
        '
        Me.MenuSelectPart.Name = "MenuSelectPart"
        resources.ApplyResources(Me.MenuSelectPart, "MenuSelectPart")
        '
        'MenuSumColumn
        '
        Me.MenuSumColumn.Name = "MenuSumColumn"
        resources.ApplyResources(Me.MenuSumColumn, "MenuSumColumn")
        '
        'ImageListCmd
        '
        Me.ImageListCmd.ImageStream = CType(resources.GetObject("ImageListCmd.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListCmd.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ImageListCmd.Images.SetKeyName(0, "")
        Me.ImageListCmd.Images.SetKeyName(1, "")
        Me.ImageListCmd.Images.SetKeyName(2, "")
        Me.ImageListCmd.Images.SetKeyName(3, "")
        Me.ImageListCmd.Images.SetKeyName(4, "")
        Me.ImageListCmd.Images.SetKeyName(5, "")
        Me.ImageListCmd.Images.SetKeyName(6, "")
        '
        'ToolbarCMD
        '
        Me.ToolbarCMD.ImageList = Me.ImageListCmd
        Me.ToolbarCMD.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._ToolbarCMD_Button1, Me._ToolbarCMD_Button2, Me._ToolbarCMD_Button3, Me._ToolbarCMD_Button4, Me._ToolbarCMD_Button5, Me._ToolbarCMD_Button6, Me._ToolbarCMD_Button7, Me._ToolbarCMD_Button8, Me._ToolbarCMD_Button9, Me._ToolbarCMD_Button10, Me._ToolbarCMD_Button11})
        resources.ApplyResources(Me.ToolbarCMD, "ToolbarCMD")
        Me.ToolbarCMD.Name = "ToolbarCMD"
        '
        '_ToolbarCMD_Button1
        '
        resources.ApplyResources(Me._ToolbarCMD_Button1, "_ToolbarCMD_Button1")
        Me._ToolbarCMD_Button1.CheckOnClick = True
        Me._ToolbarCMD_Button1.Name = "_ToolbarCMD_Button1"
        '
        '_ToolbarCMD_Button2
        '
        resources.ApplyResources(Me._ToolbarCMD_Button2, "_ToolbarCMD_Button2")
        Me._ToolbarCMD_Button2.Name = "_ToolbarCMD_Button2"
        '
        '_ToolbarCMD_Button3
        '
        resources.ApplyResources(Me._ToolbarCMD_Button3, "_ToolbarCMD_Button3")
        Me._ToolbarCMD_Button3.CheckOnClick = True
        Me._ToolbarCMD_Button3.Name = "_ToolbarCMD_Button3"
        '
        '_ToolbarCMD_Button4
        '
        resources.ApplyResources(Me._ToolbarCMD_Button4, "_ToolbarCMD_Button4")
        Me._ToolbarCMD_Button4.Name = "_ToolbarCMD_Button4"
        '
        '_ToolbarCMD_Button5
        '
        resources.ApplyResources(Me._ToolbarCMD_Button5, "_ToolbarCMD_Button5")
        Me._ToolbarCMD_Button5.Checked = True
        Me._ToolbarCMD_Button5.CheckState = System.Windows.Forms.CheckState.Checked
        Me._ToolbarCMD_Button5.Name = "_ToolbarCMD_Button5"
        '
        '_ToolbarCMD_Button6
        '
        resources.ApplyResources(Me._ToolbarCMD_Button6, "_ToolbarCMD_Button6")
        Me._ToolbarCMD_Button6.Name = "_ToolbarCMD_Button6"
        '
        '_ToolbarCMD_Button7
        '
        resources.ApplyResources(Me._ToolbarCMD_Button7, "_ToolbarCMD_Button7")
        Me._ToolbarCMD_Button7.Name = "_ToolbarCMD_Button7"
        '
        '_ToolbarCMD_Button8
        '
        resources.ApplyResources(Me._ToolbarCMD_Button8, "_ToolbarCMD_Button8")
        Me._ToolbarCMD_Button8.Name = "_ToolbarCMD_Button8"
        '
        '_ToolbarCMD_Button9
        '
        resources.ApplyResources(Me._ToolbarCMD_Button9, "_ToolbarCMD_Button9")
        Me._ToolbarCMD_Button9.CheckOnClick = True
        Me._ToolbarCMD_Button9.Name = "_ToolbarCMD_Button9"
        '
        '_ToolbarCMD_Button10
        '
        resources.ApplyResources(Me._ToolbarCMD_Button10, "_ToolbarCMD_Button10")
        Me._ToolbarCMD_Button10.Name = "_ToolbarCMD_Button10"
        '
        '_ToolbarCMD_Button11
        '
        resources.ApplyResources(Me._ToolbarCMD_Button11, "_ToolbarCMD_Button11")
        Me._ToolbarCMD_Button11.Name = "_ToolbarCMD_Button11"
        '
        'ImageListBOM
        '
        Me.ImageListBOM.ImageStream = CType(resources.GetObject("ImageListBOM.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListBOM.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ImageListBOM.Images.SetKeyName(0, "")
        Me.ImageListBOM.Images.SetKeyName(1, "")
        Me.ImageListBOM.Images.SetKeyName(2, "")
        Me.ImageListBOM.Images.SetKeyName(3, "")
        Me.ImageListBOM.Images.SetKeyName(4, "")
        Me.ImageListBOM.Images.SetKeyName(5, "")
        '
        'FrameDocProperty
        '
        Me.FrameDocProperty.BackColor = System.Drawing.SystemColors.Control
        Me.FrameDocProperty.Controls.Add(Me.TxtPathName)
        Me.FrameDocProperty.Controls.Add(Me.TxtFileName)
        Me.FrameDocProperty.Controls.Add(Me.TxtDocProperty)
        Me.FrameDocProperty.Controls.Add(Me.GridDocProperty)
        Me.FrameDocProperty.Controls.Add(Me.LblSizeVal)
        Me.FrameDocProperty.Controls.Add(Me.LblSize)
        Me.FrameDocProperty.Controls.Add(Me.LblPath)
        Me.FrameDocProperty.Controls.Add(Me.LblFile)
        resources.ApplyResources(Me.FrameDocProperty, "FrameDocProperty")
        Me.FrameDocProperty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrameDocProperty.Name = "FrameDocProperty"
        Me.FrameDocProperty.TabStop = False
        '
        'TxtPathName
        '
        Me.TxtPathName.AcceptsReturn = True
        Me.TxtPathName.BackColor = System.Drawing.SystemColors.Window
        Me.TxtPathName.CausesValidation = False
        Me.TxtPathName.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.TxtPathName, "TxtPathName")
        Me.TxtPathName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtPathName.Name = "TxtPathName"
        Me.TxtPathName.TabStop = False
        '
        'TxtFileName
        '
        Me.TxtFileName.AcceptsReturn = True
        Me.TxtFileName.BackColor = System.Drawing.SystemColors.Window
        Me.TxtFileName.CausesValidation = False
        Me.TxtFileName.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.TxtFileName, "TxtFileName")
        Me.TxtFileName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtFileName.Name = "TxtFileName"
        Me.TxtFileName.TabStop = False
        '
        'TxtDocProperty
        '
        Me.TxtDocProperty.AcceptsReturn = True
        Me.TxtDocProperty.BackColor = System.Drawing.SystemColors.Window
        Me.TxtDocProperty.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.TxtDocProperty, "TxtDocProperty")
        Me.TxtDocProperty.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtDocProperty.Name = "TxtDocProperty"
        '
        'GridDocProperty
        '
        Me.GridDocProperty.AllowUserToAddRows = False
        Me.GridDocProperty.AllowUserToDeleteRows = False
        Me.GridDocProperty.ColumnHeadersVisible = False
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial", 8.25!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.GridDocProperty.DefaultCellStyle = DataGridViewCellStyle3
        Me.GridDocProperty.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        resources.ApplyResources(Me.GridDocProperty, "GridDocProperty")
        Me.GridDocProperty.MultiSelect = False
        Me.GridDocProperty.Name = "GridDocProperty"
        Me.GridDocProperty.RowHeadersVisible = False
        '
        'LblSizeVal
        '
        Me.LblSizeVal.BackColor = System.Drawing.Color.White
        Me.LblSizeVal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblSizeVal.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.LblSizeVal, "LblSizeVal")
        Me.LblSizeVal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblSizeVal.Name = "LblSizeVal"
        '
        'LblSize
        '
        Me.LblSize.BackColor = System.Drawing.SystemColors.Control
        Me.LblSize.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblSize.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.LblSize, "LblSize")
        Me.LblSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblSize.Name = "LblSize"
        '
        'LblPath
        '
        Me.LblPath.BackColor = System.Drawing.SystemColors.Control
        Me.LblPath.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblPath.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.LblPath, "LblPath")
        Me.LblPath.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblPath.Name = "LblPath"
        '
        'LblFile
        '
        Me.LblFile.BackColor = System.Drawing.SystemColors.Control
        Me.LblFile.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblFile.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.LblFile, "LblFile")
        Me.LblFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblFile.Name = "LblFile"
        '
        'FrameDataPart
        '
        Me.FrameDataPart.BackColor = System.Drawing.SystemColors.Control
        Me.FrameDataPart.Controls.Add(Me.ComboAssemblyExpansion)
        Me.FrameDataPart.Controls.Add(Me.PictureAssembly)
        Me.FrameDataPart.Controls.Add(Me.ToolbarBOM)
        Me.FrameDataPart.Controls.Add(Me.ComboCustom)
        Me.FrameDataPart.Controls.Add(Me.TxtBOM)
        Me.FrameDataPart.Controls.Add(Me.TxtCustom)
        Me.FrameDataPart.Controls.Add(Me.GridBOM)
        Me.FrameDataPart.Controls.Add(Me.GridCustomData)
        resources.ApplyResources(Me.FrameDataPart, "FrameDataPart")
        Me.FrameDataPart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrameDataPart.Name = "FrameDataPart"
        Me.FrameDataPart.TabStop = False
        '
        'ComboAssemblyExpansion
        '
        Me.ComboAssemblyExpansion.FormattingEnabled = True
        resources.ApplyResources(Me.ComboAssemblyExpansion, "ComboAssemblyExpansion")
        Me.ComboAssemblyExpansion.Name = "ComboAssemblyExpansion"
        '
        'PictureAssembly
        '
        Me.PictureAssembly.Image = My.Resources.assieme_colore
        resources.ApplyResources(Me.PictureAssembly, "PictureAssembly")
        Me.PictureAssembly.Name = "PictureAssembly"
        Me.PictureAssembly.TabStop = False
        '
        'ToolbarBOM
        '
        Me.ToolbarBOM.ImageList = Me.ImageListBOM
        Me.ToolbarBOM.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._ToolbarBOM_Button1, Me._ToolbarBOM_Button2, Me._ToolbarBOM_Button3, Me._ToolbarBOM_Button4, Me._ToolbarBOM_Button5, Me._ToolbarBOM_Button6, Me._ToolbarBOM_Button7, Me._ToolbarBOM_Button8})
        resources.ApplyResources(Me.ToolbarBOM, "ToolbarBOM")
        Me.ToolbarBOM.Name = "ToolbarBOM"
        '
        '_ToolbarBOM_Button1
        '
        resources.ApplyResources(Me._ToolbarBOM_Button1, "_ToolbarBOM_Button1")
        Me._ToolbarBOM_Button1.Name = "_ToolbarBOM_Button1"
        '
        '_ToolbarBOM_Button2
        '
        resources.ApplyResources(Me._ToolbarBOM_Button2, "_ToolbarBOM_Button2")
        Me._ToolbarBOM_Button2.Name = "_ToolbarBOM_Button2"
        '
        '_ToolbarBOM_Button3
        '
        resources.ApplyResources(Me._ToolbarBOM_Button3, "_ToolbarBOM_Button3")
        Me._ToolbarBOM_Button3.Name = "_ToolbarBOM_Button3"
        '
        '_ToolbarBOM_Button4
        '
        resources.ApplyResources(Me._ToolbarBOM_Button4, "_ToolbarBOM_Button4")
        Me._ToolbarBOM_Button4.Name = "_ToolbarBOM_Button4"
        '
        '_ToolbarBOM_Button5
        '
        resources.ApplyResources(Me._ToolbarBOM_Button5, "_ToolbarBOM_Button5")
        Me._ToolbarBOM_Button5.Name = "_ToolbarBOM_Button5"
        '
        '_ToolbarBOM_Button6
        '
        resources.ApplyResources(Me._ToolbarBOM_Button6, "_ToolbarBOM_Button6")
        Me._ToolbarBOM_Button6.CheckOnClick = True
        Me._ToolbarBOM_Button6.Name = "_ToolbarBOM_Button6"
        '
        '_ToolbarBOM_Button7
        '
        resources.ApplyResources(Me._ToolbarBOM_Button7, "_ToolbarBOM_Button7")
        Me._ToolbarBOM_Button7.CheckOnClick = True
        Me._ToolbarBOM_Button7.Name = "_ToolbarBOM_Button7"
        '
        '_ToolbarBOM_Button8
        '
        resources.ApplyResources(Me._ToolbarBOM_Button8, "_ToolbarBOM_Button8")
        Me._ToolbarBOM_Button8.Name = "_ToolbarBOM_Button8"
        '
        'ComboCustom
        '
        Me.ComboCustom.BackColor = System.Drawing.SystemColors.Control
        Me.ComboCustom.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.ComboCustom, "ComboCustom")
        Me.ComboCustom.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboCustom.Name = "ComboCustom"
        '
        'TxtBOM
        '
        Me.TxtBOM.AcceptsReturn = True
        Me.TxtBOM.BackColor = System.Drawing.SystemColors.Window
        Me.TxtBOM.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.TxtBOM, "TxtBOM")
        Me.TxtBOM.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtBOM.Name = "TxtBOM"
        '
        'TxtCustom
        '
        Me.TxtCustom.AcceptsReturn = True
        Me.TxtCustom.BackColor = System.Drawing.SystemColors.Window
        Me.TxtCustom.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.TxtCustom, "TxtCustom")
        Me.TxtCustom.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtCustom.Name = "TxtCustom"
        '
        'GridBOM
        '
        Me.GridBOM.AllowUserToAddRows = False
        Me.GridBOM.AllowUserToDeleteRows = False
        Me.GridBOM.ColumnHeadersVisible = False
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial", 8.25!)
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.GridBOM.DefaultCellStyle = DataGridViewCellStyle4
        Me.GridBOM.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        resources.ApplyResources(Me.GridBOM, "GridBOM")
        Me.GridBOM.MultiSelect = False
        Me.GridBOM.Name = "GridBOM"
        Me.GridBOM.RowHeadersVisible = False
        '
        'GridCustomData
        '
        Me.GridCustomData.AllowUserToAddRows = False
        Me.GridCustomData.AllowUserToDeleteRows = False
        Me.GridCustomData.ColumnHeadersVisible = False
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Arial", 8.25!)
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.GridCustomData.DefaultCellStyle = DataGridViewCellStyle5
        Me.GridCustomData.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        resources.ApplyResources(Me.GridCustomData, "GridCustomData")
        Me.GridCustomData.MultiSelect = False
        Me.GridCustomData.Name = "GridCustomData"
        Me.GridCustomData.RowHeadersVisible = False
        '
        'IconList
        '
        Me.IconList.ImageStream = CType(resources.GetObject("IconList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.IconList.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.IconList.Images.SetKeyName(0, "Scene")
        Me.IconList.Images.SetKeyName(1, "Assembly")
        Me.IconList.Images.SetKeyName(2, "Inv_Part")
        Me.IconList.Images.SetKeyName(3, "Feature")
        Me.IconList.Images.SetKeyName(4, "Assembly_Suppressed")
        Me.IconList.Images.SetKeyName(5, "Inv_Part_Suppressed")
        Me.IconList.Images.SetKeyName(6, "Feature_suppressed")
        Me.IconList.Images.SetKeyName(7, "")
        Me.IconList.Images.SetKeyName(8, "Eng_Part")
        Me.IconList.Images.SetKeyName(9, "Eng_Part_Suppressed")
        '
        'AssemblyTree
        '
        Me.AssemblyTree.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.AssemblyTree, "AssemblyTree")
        Me.AssemblyTree.FullRowSelect = True
        Me.AssemblyTree.HideSelection = False
        Me.AssemblyTree.ImageList = Me.IconList
        Me.AssemblyTree.LabelEdit = True
        Me.AssemblyTree.Name = "AssemblyTree"
        '
        'PicSeparator
        '
        Me.PicSeparator.BackColor = System.Drawing.SystemColors.Control
        Me.PicSeparator.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.PicSeparator, "PicSeparator")
        Me.PicSeparator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PicSeparator.Name = "PicSeparator"
        Me.PicSeparator.TabStop = False
        '
        'DialogBOM
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.StatusBar)
        Me.Controls.Add(Me.FrmBOMList)
        Me.Controls.Add(Me.ToolbarCMD)
        Me.Controls.Add(Me.FrameDataPart)
        Me.Controls.Add(Me.FrameDocProperty)
        Me.Controls.Add(Me.AssemblyTree)
        Me.Controls.Add(Me.PicSeparator)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogBOM"
        Me.StatusBar.ResumeLayout(False)
        Me.StatusBar.PerformLayout()
        Me.FrmBOMList.ResumeLayout(False)
        CType(Me.GridBomList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RightBtn.ResumeLayout(False)
        Me.ToolbarCMD.ResumeLayout(False)
        Me.ToolbarCMD.PerformLayout()
        Me.FrameDocProperty.ResumeLayout(False)
        Me.FrameDocProperty.PerformLayout()
        CType(Me.GridDocProperty, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FrameDataPart.ResumeLayout(False)
        Me.FrameDataPart.PerformLayout()
        CType(Me.PictureAssembly, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolbarBOM.ResumeLayout(False)
        Me.ToolbarBOM.PerformLayout()
        CType(Me.GridBOM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridCustomData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicSeparator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
