<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class UIForm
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
    Public WithEvents txtBoreDiameter As System.Windows.Forms.TextBox
    Public WithEvents lblBoreDiameterUnits As System.Windows.Forms.Label
    Public WithEvents fraBoreDiameter As System.Windows.Forms.GroupBox
    Public WithEvents txtOutsideDiameter As System.Windows.Forms.TextBox
    Public WithEvents lblOutsideDiameterUnits As System.Windows.Forms.Label
    Public WithEvents fraOutsideDiameter As System.Windows.Forms.GroupBox
    Public WithEvents txtHeight As System.Windows.Forms.TextBox
    Public WithEvents lblHeightUnits As System.Windows.Forms.Label
    Public WithEvents fraHeight As System.Windows.Forms.GroupBox
    Public WithEvents chkSetOutsideDiameter As System.Windows.Forms.CheckBox
    Public WithEvents chkSetHeight As System.Windows.Forms.CheckBox
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents _optBallBearing_6 As System.Windows.Forms.RadioButton
    Public WithEvents _optBallBearing_5 As System.Windows.Forms.RadioButton
    Public WithEvents _optBallBearing_4 As System.Windows.Forms.RadioButton
    Public WithEvents _optBallBearing_3 As System.Windows.Forms.RadioButton
    Public WithEvents _optBallBearing_2 As System.Windows.Forms.RadioButton
    Public WithEvents _optBallBearing_1 As System.Windows.Forms.RadioButton
    Public WithEvents _optBallBearing_0 As System.Windows.Forms.RadioButton
    Public WithEvents fraBBearingTypes As System.Windows.Forms.GroupBox
    Public WithEvents _tabBearingTypes_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents _optRollerBearing_6 As System.Windows.Forms.RadioButton
    Public WithEvents _optRollerBearing_5 As System.Windows.Forms.RadioButton
    Public WithEvents _optRollerBearing_4 As System.Windows.Forms.RadioButton
    Public WithEvents _optRollerBearing_3 As System.Windows.Forms.RadioButton
    Public WithEvents _optRollerBearing_2 As System.Windows.Forms.RadioButton
    Public WithEvents _optRollerBearing_1 As System.Windows.Forms.RadioButton
    Public WithEvents _optRollerBearing_0 As System.Windows.Forms.RadioButton
    Public WithEvents fraRBearingTypes As System.Windows.Forms.GroupBox
    Public WithEvents _tabBearingTypes_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents _optThrustBearing_3 As System.Windows.Forms.RadioButton
    Public WithEvents _optThrustBearing_2 As System.Windows.Forms.RadioButton
    Public WithEvents _optThrustBearing_1 As System.Windows.Forms.RadioButton
    Public WithEvents _optThrustBearing_0 As System.Windows.Forms.RadioButton
    Public WithEvents fraTBearingTypes As System.Windows.Forms.GroupBox
    Public WithEvents _tabBearingTypes_TabPage2 As System.Windows.Forms.TabPage
    Public WithEvents tabBearingTypes As System.Windows.Forms.TabControl
    Public WithEvents fraParameters As System.Windows.Forms.GroupBox
    Public WithEvents optBallBearing As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents optRollerBearing As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents optThrustBearing As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UIForm))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.fraBoreDiameter = New System.Windows.Forms.GroupBox
        Me.txtBoreDiameter = New System.Windows.Forms.TextBox
        Me.lblBoreDiameterUnits = New System.Windows.Forms.Label
        Me.fraOutsideDiameter = New System.Windows.Forms.GroupBox
        Me.txtOutsideDiameter = New System.Windows.Forms.TextBox
        Me.lblOutsideDiameterUnits = New System.Windows.Forms.Label
        Me.fraHeight = New System.Windows.Forms.GroupBox
        Me.txtHeight = New System.Windows.Forms.TextBox
        Me.lblHeightUnits = New System.Windows.Forms.Label
        Me.chkSetOutsideDiameter = New System.Windows.Forms.CheckBox
        Me.chkSetHeight = New System.Windows.Forms.CheckBox
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.tabBearingTypes = New System.Windows.Forms.TabControl
        Me._tabBearingTypes_TabPage0 = New System.Windows.Forms.TabPage
        Me.fraBBearingTypes = New System.Windows.Forms.GroupBox
        Me._optBallBearing_6 = New System.Windows.Forms.RadioButton
        Me._optBallBearing_5 = New System.Windows.Forms.RadioButton
        Me._optBallBearing_4 = New System.Windows.Forms.RadioButton
        Me._optBallBearing_3 = New System.Windows.Forms.RadioButton
        Me._optBallBearing_2 = New System.Windows.Forms.RadioButton
        Me._optBallBearing_1 = New System.Windows.Forms.RadioButton
        Me._optBallBearing_0 = New System.Windows.Forms.RadioButton
        Me._tabBearingTypes_TabPage1 = New System.Windows.Forms.TabPage
        Me.fraRBearingTypes = New System.Windows.Forms.GroupBox
        Me._optRollerBearing_6 = New System.Windows.Forms.RadioButton
        Me._optRollerBearing_5 = New System.Windows.Forms.RadioButton
        Me._optRollerBearing_4 = New System.Windows.Forms.RadioButton
        Me._optRollerBearing_3 = New System.Windows.Forms.RadioButton
        Me._optRollerBearing_2 = New System.Windows.Forms.RadioButton
        Me._optRollerBearing_1 = New System.Windows.Forms.RadioButton
        Me._optRollerBearing_0 = New System.Windows.Forms.RadioButton
        Me._tabBearingTypes_TabPage2 = New System.Windows.Forms.TabPage
        Me.fraTBearingTypes = New System.Windows.Forms.GroupBox
        Me._optThrustBearing_3 = New System.Windows.Forms.RadioButton
        Me._optThrustBearing_2 = New System.Windows.Forms.RadioButton
        Me._optThrustBearing_1 = New System.Windows.Forms.RadioButton
        Me._optThrustBearing_0 = New System.Windows.Forms.RadioButton
        Me.fraParameters = New System.Windows.Forms.GroupBox
        Me.optBallBearing = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.optRollerBearing = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.optThrustBearing = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.StatusBar = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.fraBoreDiameter.SuspendLayout()
        Me.fraOutsideDiameter.SuspendLayout()
        Me.fraHeight.SuspendLayout()
        Me.tabBearingTypes.SuspendLayout()
        Me._tabBearingTypes_TabPage0.SuspendLayout()
        Me.fraBBearingTypes.SuspendLayout()
        Me._tabBearingTypes_TabPage1.SuspendLayout()
        Me.fraRBearingTypes.SuspendLayout()
        Me._tabBearingTypes_TabPage2.SuspendLayout()
        Me.fraTBearingTypes.SuspendLayout()
        Me.fraParameters.SuspendLayout()
        CType(Me.optBallBearing, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optRollerBearing, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optThrustBearing, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusBar.SuspendLayout()
        Me.SuspendLayout()
        '
        'fraBoreDiameter
        '
        Me.fraBoreDiameter.BackColor = System.Drawing.SystemColors.Control
        Me.fraBoreDiameter.Controls.Add(Me.txtBoreDiameter)
        Me.fraBoreDiameter.Controls.Add(Me.lblBoreDiameterUnits)
        resources.ApplyResources(Me.fraBoreDiameter, "fraBoreDiameter")
        Me.fraBoreDiameter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraBoreDiameter.Name = "fraBoreDiameter"
        Me.fraBoreDiameter.TabStop = False
        '
        'txtBoreDiameter
        '
        Me.txtBoreDiameter.AcceptsReturn = True
        Me.txtBoreDiameter.BackColor = System.Drawing.SystemColors.Window
        Me.txtBoreDiameter.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtBoreDiameter, "txtBoreDiameter")
        Me.txtBoreDiameter.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBoreDiameter.Name = "txtBoreDiameter"
        Me.txtBoreDiameter.Tag = "1"
        '
        'lblBoreDiameterUnits
        '
        Me.lblBoreDiameterUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lblBoreDiameterUnits.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.lblBoreDiameterUnits, "lblBoreDiameterUnits")
        Me.lblBoreDiameterUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBoreDiameterUnits.Name = "lblBoreDiameterUnits"
        '
        'fraOutsideDiameter
        '
        Me.fraOutsideDiameter.BackColor = System.Drawing.SystemColors.Control
        Me.fraOutsideDiameter.Controls.Add(Me.txtOutsideDiameter)
        Me.fraOutsideDiameter.Controls.Add(Me.lblOutsideDiameterUnits)
        resources.ApplyResources(Me.fraOutsideDiameter, "fraOutsideDiameter")
        Me.fraOutsideDiameter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraOutsideDiameter.Name = "fraOutsideDiameter"
        Me.fraOutsideDiameter.TabStop = False
        '
        'txtOutsideDiameter
        '
        Me.txtOutsideDiameter.AcceptsReturn = True
        Me.txtOutsideDiameter.BackColor = System.Drawing.SystemColors.Window
        Me.txtOutsideDiameter.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtOutsideDiameter, "txtOutsideDiameter")
        Me.txtOutsideDiameter.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOutsideDiameter.Name = "txtOutsideDiameter"
        Me.txtOutsideDiameter.Tag = "2"
        '
        'lblOutsideDiameterUnits
        '
        Me.lblOutsideDiameterUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lblOutsideDiameterUnits.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.lblOutsideDiameterUnits, "lblOutsideDiameterUnits")
        Me.lblOutsideDiameterUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOutsideDiameterUnits.Name = "lblOutsideDiameterUnits"
        '
        'fraHeight
        '
        Me.fraHeight.BackColor = System.Drawing.SystemColors.Control
        Me.fraHeight.Controls.Add(Me.txtHeight)
        Me.fraHeight.Controls.Add(Me.lblHeightUnits)
        resources.ApplyResources(Me.fraHeight, "fraHeight")
        Me.fraHeight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraHeight.Name = "fraHeight"
        Me.fraHeight.TabStop = False
        '
        'txtHeight
        '
        Me.txtHeight.AcceptsReturn = True
        Me.txtHeight.BackColor = System.Drawing.SystemColors.Window
        Me.txtHeight.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtHeight, "txtHeight")
        Me.txtHeight.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHeight.Name = "txtHeight"
        Me.txtHeight.Tag = "3"
        '
        'lblHeightUnits
        '
        Me.lblHeightUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lblHeightUnits.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.lblHeightUnits, "lblHeightUnits")
        Me.lblHeightUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeightUnits.Name = "lblHeightUnits"
        '
        'chkSetOutsideDiameter
        '
        Me.chkSetOutsideDiameter.BackColor = System.Drawing.SystemColors.Control
        Me.chkSetOutsideDiameter.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.chkSetOutsideDiameter, "chkSetOutsideDiameter")
        Me.chkSetOutsideDiameter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSetOutsideDiameter.Name = "chkSetOutsideDiameter"
        Me.chkSetOutsideDiameter.UseVisualStyleBackColor = False
        '
        'chkSetHeight
        '
        Me.chkSetHeight.BackColor = System.Drawing.SystemColors.Control
        Me.chkSetHeight.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.chkSetHeight, "chkSetHeight")
        Me.chkSetHeight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSetHeight.Name = "chkSetHeight"
        Me.chkSetHeight.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.CausesValidation = False
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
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
        'tabBearingTypes
        '
        resources.ApplyResources(Me.tabBearingTypes, "tabBearingTypes")
        Me.tabBearingTypes.Controls.Add(Me._tabBearingTypes_TabPage0)
        Me.tabBearingTypes.Controls.Add(Me._tabBearingTypes_TabPage1)
        Me.tabBearingTypes.Controls.Add(Me._tabBearingTypes_TabPage2)
        Me.tabBearingTypes.Name = "tabBearingTypes"
        Me.tabBearingTypes.SelectedIndex = 0
        '
        '_tabBearingTypes_TabPage0
        '
        Me._tabBearingTypes_TabPage0.Controls.Add(Me.fraBBearingTypes)
        resources.ApplyResources(Me._tabBearingTypes_TabPage0, "_tabBearingTypes_TabPage0")
        Me._tabBearingTypes_TabPage0.Name = "_tabBearingTypes_TabPage0"
        '
        'fraBBearingTypes
        '
        Me.fraBBearingTypes.BackColor = System.Drawing.SystemColors.Control
        Me.fraBBearingTypes.Controls.Add(Me._optBallBearing_6)
        Me.fraBBearingTypes.Controls.Add(Me._optBallBearing_5)
        Me.fraBBearingTypes.Controls.Add(Me._optBallBearing_4)
        Me.fraBBearingTypes.Controls.Add(Me._optBallBearing_3)
        Me.fraBBearingTypes.Controls.Add(Me._optBallBearing_2)
        Me.fraBBearingTypes.Controls.Add(Me._optBallBearing_1)
        Me.fraBBearingTypes.Controls.Add(Me._optBallBearing_0)
        resources.ApplyResources(Me.fraBBearingTypes, "fraBBearingTypes")
        Me.fraBBearingTypes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraBBearingTypes.Name = "fraBBearingTypes"
        Me.fraBBearingTypes.TabStop = False
        '
        '_optBallBearing_6
        '
        resources.ApplyResources(Me._optBallBearing_6, "_optBallBearing_6")
        Me._optBallBearing_6.BackColor = System.Drawing.SystemColors.Control
        Me._optBallBearing_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._optBallBearing_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optBallBearing.SetIndex(Me._optBallBearing_6, CType(6, Short))
        Me._optBallBearing_6.Name = "_optBallBearing_6"
        Me._optBallBearing_6.TabStop = True
        Me._optBallBearing_6.UseVisualStyleBackColor = False
        '
        '_optBallBearing_5
        '
        resources.ApplyResources(Me._optBallBearing_5, "_optBallBearing_5")
        Me._optBallBearing_5.BackColor = System.Drawing.SystemColors.Control
        Me._optBallBearing_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._optBallBearing_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optBallBearing.SetIndex(Me._optBallBearing_5, CType(5, Short))
        Me._optBallBearing_5.Name = "_optBallBearing_5"
        Me._optBallBearing_5.TabStop = True
        Me._optBallBearing_5.UseVisualStyleBackColor = False
        '
        '_optBallBearing_4
        '
        resources.ApplyResources(Me._optBallBearing_4, "_optBallBearing_4")
        Me._optBallBearing_4.BackColor = System.Drawing.SystemColors.Control
        Me._optBallBearing_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._optBallBearing_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optBallBearing.SetIndex(Me._optBallBearing_4, CType(4, Short))
        Me._optBallBearing_4.Name = "_optBallBearing_4"
        Me._optBallBearing_4.TabStop = True
        Me._optBallBearing_4.UseVisualStyleBackColor = False
        '
        '_optBallBearing_3
        '
        resources.ApplyResources(Me._optBallBearing_3, "_optBallBearing_3")
        Me._optBallBearing_3.BackColor = System.Drawing.SystemColors.Control
        Me._optBallBearing_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._optBallBearing_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optBallBearing.SetIndex(Me._optBallBearing_3, CType(3, Short))
        Me._optBallBearing_3.Name = "_optBallBearing_3"
        Me._optBallBearing_3.TabStop = True
        Me._optBallBearing_3.UseVisualStyleBackColor = False
        '
        '_optBallBearing_2
        '
        resources.ApplyResources(Me._optBallBearing_2, "_optBallBearing_2")
        Me._optBallBearing_2.BackColor = System.Drawing.SystemColors.Control
        Me._optBallBearing_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optBallBearing_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optBallBearing.SetIndex(Me._optBallBearing_2, CType(2, Short))
        Me._optBallBearing_2.Name = "_optBallBearing_2"
        Me._optBallBearing_2.TabStop = True
        Me._optBallBearing_2.UseVisualStyleBackColor = False
        '
        '_optBallBearing_1
        '
        resources.ApplyResources(Me._optBallBearing_1, "_optBallBearing_1")
        Me._optBallBearing_1.BackColor = System.Drawing.SystemColors.Control
        Me._optBallBearing_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optBallBearing_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optBallBearing.SetIndex(Me._optBallBearing_1, CType(1, Short))
        Me._optBallBearing_1.Name = "_optBallBearing_1"
        Me._optBallBearing_1.TabStop = True
        Me._optBallBearing_1.UseVisualStyleBackColor = False
        '
        '_optBallBearing_0
        '
        resources.ApplyResources(Me._optBallBearing_0, "_optBallBearing_0")
        Me._optBallBearing_0.BackColor = System.Drawing.SystemColors.Control
        Me._optBallBearing_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optBallBearing_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optBallBearing.SetIndex(Me._optBallBearing_0, CType(0, Short))
        Me._optBallBearing_0.Name = "_optBallBearing_0"
        Me._optBallBearing_0.TabStop = True
        Me._optBallBearing_0.UseVisualStyleBackColor = False
        '
        '_tabBearingTypes_TabPage1
        '
        Me._tabBearingTypes_TabPage1.Controls.Add(Me.fraRBearingTypes)
        resources.ApplyResources(Me._tabBearingTypes_TabPage1, "_tabBearingTypes_TabPage1")
        Me._tabBearingTypes_TabPage1.Name = "_tabBearingTypes_TabPage1"
        '
        'fraRBearingTypes
        '
        Me.fraRBearingTypes.BackColor = System.Drawing.SystemColors.Control
        Me.fraRBearingTypes.Controls.Add(Me._optRollerBearing_6)
        Me.fraRBearingTypes.Controls.Add(Me._optRollerBearing_5)
        Me.fraRBearingTypes.Controls.Add(Me._optRollerBearing_4)
        Me.fraRBearingTypes.Controls.Add(Me._optRollerBearing_3)
        Me.fraRBearingTypes.Controls.Add(Me._optRollerBearing_2)
        Me.fraRBearingTypes.Controls.Add(Me._optRollerBearing_1)
        Me.fraRBearingTypes.Controls.Add(Me._optRollerBearing_0)
        resources.ApplyResources(Me.fraRBearingTypes, "fraRBearingTypes")
        Me.fraRBearingTypes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraRBearingTypes.Name = "fraRBearingTypes"
        Me.fraRBearingTypes.TabStop = False
        '
        '_optRollerBearing_6
        '
        resources.ApplyResources(Me._optRollerBearing_6, "_optRollerBearing_6")
        Me._optRollerBearing_6.BackColor = System.Drawing.SystemColors.Control
        Me._optRollerBearing_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._optRollerBearing_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optRollerBearing.SetIndex(Me._optRollerBearing_6, CType(6, Short))
        Me._optRollerBearing_6.Name = "_optRollerBearing_6"
        Me._optRollerBearing_6.TabStop = True
        Me._optRollerBearing_6.UseVisualStyleBackColor = False
        '
        '_optRollerBearing_5
        '
        resources.ApplyResources(Me._optRollerBearing_5, "_optRollerBearing_5")
        Me._optRollerBearing_5.BackColor = System.Drawing.SystemColors.Control
        Me._optRollerBearing_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._optRollerBearing_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optRollerBearing.SetIndex(Me._optRollerBearing_5, CType(5, Short))
        Me._optRollerBearing_5.Name = "_optRollerBearing_5"
        Me._optRollerBearing_5.TabStop = True
        Me._optRollerBearing_5.UseVisualStyleBackColor = False
        '
        '_optRollerBearing_4
        '
        resources.ApplyResources(Me._optRollerBearing_4, "_optRollerBearing_4")
        Me._optRollerBearing_4.BackColor = System.Drawing.SystemColors.Control
        Me._optRollerBearing_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._optRollerBearing_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optRollerBearing.SetIndex(Me._optRollerBearing_4, CType(4, Short))
        Me._optRollerBearing_4.Name = "_optRollerBearing_4"
        Me._optRollerBearing_4.TabStop = True
        Me._optRollerBearing_4.UseVisualStyleBackColor = False
        '
        '_optRollerBearing_3
        '
        resources.ApplyResources(Me._optRollerBearing_3, "_optRollerBearing_3")
        Me._optRollerBearing_3.BackColor = System.Drawing.SystemColors.Control
        Me._optRollerBearing_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._optRollerBearing_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optRollerBearing.SetIndex(Me._optRollerBearing_3, CType(3, Short))
        Me._optRollerBearing_3.Name = "_optRollerBearing_3"
        Me._optRollerBearing_3.TabStop = True
        Me._optRollerBearing_3.UseVisualStyleBackColor = False
        '
        '_optRollerBearing_2
        '
        resources.ApplyResources(Me._optRollerBearing_2, "_optRollerBearing_2")
        Me._optRollerBearing_2.BackColor = System.Drawing.SystemColors.Control
        Me._optRollerBearing_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optRollerBearing_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optRollerBearing.SetIndex(Me._optRollerBearing_2, CType(2, Short))
        Me._optRollerBearing_2.Name = "_optRollerBearing_2"
        Me._optRollerBearing_2.TabStop = True
        Me._optRollerBearing_2.UseVisualStyleBackColor = False
        '
        '_optRollerBearing_1
        '
        resources.ApplyResources(Me._optRollerBearing_1, "_optRollerBearing_1")
        Me._optRollerBearing_1.BackColor = System.Drawing.SystemColors.Control
        Me._optRollerBearing_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optRollerBearing_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optRollerBearing.SetIndex(Me._optRollerBearing_1, CType(1, Short))
        Me._optRollerBearing_1.Name = "_optRollerBearing_1"
        Me._optRollerBearing_1.TabStop = True
        Me._optRollerBearing_1.UseVisualStyleBackColor = False
        '
        '_optRollerBearing_0
        '
        resources.ApplyResources(Me._optRollerBearing_0, "_optRollerBearing_0")
        Me._optRollerBearing_0.BackColor = System.Drawing.SystemColors.Control
        Me._optRollerBearing_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optRollerBearing_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optRollerBearing.SetIndex(Me._optRollerBearing_0, CType(0, Short))
        Me._optRollerBearing_0.Name = "_optRollerBearing_0"
        Me._optRollerBearing_0.TabStop = True
        Me._optRollerBearing_0.UseVisualStyleBackColor = False
        '
        '_tabBearingTypes_TabPage2
        '
        Me._tabBearingTypes_TabPage2.Controls.Add(Me.fraTBearingTypes)
        resources.ApplyResources(Me._tabBearingTypes_TabPage2, "_tabBearingTypes_TabPage2")
        Me._tabBearingTypes_TabPage2.Name = "_tabBearingTypes_TabPage2"
        '
        'fraTBearingTypes
        '
        Me.fraTBearingTypes.BackColor = System.Drawing.SystemColors.Control
        Me.fraTBearingTypes.Controls.Add(Me._optThrustBearing_3)
        Me.fraTBearingTypes.Controls.Add(Me._optThrustBearing_2)
        Me.fraTBearingTypes.Controls.Add(Me._optThrustBearing_1)
        Me.fraTBearingTypes.Controls.Add(Me._optThrustBearing_0)
        resources.ApplyResources(Me.fraTBearingTypes, "fraTBearingTypes")
        Me.fraTBearingTypes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraTBearingTypes.Name = "fraTBearingTypes"
        Me.fraTBearingTypes.TabStop = False
        '
        '_optThrustBearing_3
        '
        resources.ApplyResources(Me._optThrustBearing_3, "_optThrustBearing_3")
        Me._optThrustBearing_3.BackColor = System.Drawing.SystemColors.Control
        Me._optThrustBearing_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._optThrustBearing_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optThrustBearing.SetIndex(Me._optThrustBearing_3, CType(3, Short))
        Me._optThrustBearing_3.Name = "_optThrustBearing_3"
        Me._optThrustBearing_3.TabStop = True
        Me._optThrustBearing_3.UseVisualStyleBackColor = False
        '
        '_optThrustBearing_2
        '
        resources.ApplyResources(Me._optThrustBearing_2, "_optThrustBearing_2")
        Me._optThrustBearing_2.BackColor = System.Drawing.SystemColors.Control
        Me._optThrustBearing_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optThrustBearing_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optThrustBearing.SetIndex(Me._optThrustBearing_2, CType(2, Short))
        Me._optThrustBearing_2.Name = "_optThrustBearing_2"
        Me._optThrustBearing_2.TabStop = True
        Me._optThrustBearing_2.UseVisualStyleBackColor = False
        '
        '_optThrustBearing_1
        '
        resources.ApplyResources(Me._optThrustBearing_1, "_optThrustBearing_1")
        Me._optThrustBearing_1.BackColor = System.Drawing.SystemColors.Control
        Me._optThrustBearing_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optThrustBearing_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optThrustBearing.SetIndex(Me._optThrustBearing_1, CType(1, Short))
        Me._optThrustBearing_1.Name = "_optThrustBearing_1"
        Me._optThrustBearing_1.TabStop = True
        Me._optThrustBearing_1.UseVisualStyleBackColor = False
        '
        '_optThrustBearing_0
        '
        resources.ApplyResources(Me._optThrustBearing_0, "_optThrustBearing_0")
        Me._optThrustBearing_0.BackColor = System.Drawing.SystemColors.Control
        Me._optThrustBearing_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optThrustBearing_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optThrustBearing.SetIndex(Me._optThrustBearing_0, CType(0, Short))
        Me._optThrustBearing_0.Name = "_optThrustBearing_0"
        Me._optThrustBearing_0.TabStop = True
        Me._optThrustBearing_0.UseVisualStyleBackColor = False
        '
        'fraParameters
        '
        Me.fraParameters.BackColor = System.Drawing.SystemColors.Control
        Me.fraParameters.Controls.Add(Me.chkSetOutsideDiameter)
        Me.fraParameters.Controls.Add(Me.fraBoreDiameter)
        Me.fraParameters.Controls.Add(Me.chkSetHeight)
        Me.fraParameters.Controls.Add(Me.fraOutsideDiameter)
        Me.fraParameters.Controls.Add(Me.fraHeight)
        resources.ApplyResources(Me.fraParameters, "fraParameters")
        Me.fraParameters.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraParameters.Name = "fraParameters"
        Me.fraParameters.TabStop = False
        '
        'optBallBearing
        '
        '
        'optRollerBearing
        '
        '
        'optThrustBearing
        '
        '
        'StatusBar
        '
        Me.StatusBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        resources.ApplyResources(Me.StatusBar, "StatusBar")
        Me.StatusBar.Name = "StatusBar"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        resources.ApplyResources(Me.ToolStripStatusLabel1, "ToolStripStatusLabel1")
        '
        'UIForm
        '
        Me.AcceptButton = Me.cmdOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.StatusBar)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.tabBearingTypes)
        Me.Controls.Add(Me.fraParameters)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "UIForm"
        Me.fraBoreDiameter.ResumeLayout(False)
        Me.fraBoreDiameter.PerformLayout()
        Me.fraOutsideDiameter.ResumeLayout(False)
        Me.fraOutsideDiameter.PerformLayout()
        Me.fraHeight.ResumeLayout(False)
        Me.fraHeight.PerformLayout()
        Me.tabBearingTypes.ResumeLayout(False)
        Me._tabBearingTypes_TabPage0.ResumeLayout(False)
        Me.fraBBearingTypes.ResumeLayout(False)
        Me._tabBearingTypes_TabPage1.ResumeLayout(False)
        Me.fraRBearingTypes.ResumeLayout(False)
        Me._tabBearingTypes_TabPage2.ResumeLayout(False)
        Me.fraTBearingTypes.ResumeLayout(False)
        Me.fraParameters.ResumeLayout(False)
        CType(Me.optBallBearing, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optRollerBearing, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optThrustBearing, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusBar.ResumeLayout(False)
        Me.StatusBar.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusBar As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
#End Region
End Class
