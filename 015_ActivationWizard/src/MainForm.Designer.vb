<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class MainForm
	Inherits System.Windows.Forms.Form
	'Windows Form Designer generated code
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		m_bIsInitializing = False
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
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public cmndlg1Print As System.Windows.Forms.PrintDialog
	Public WithEvents btnQuit As System.Windows.Forms.Button
	Public WithEvents btnBack As System.Windows.Forms.Button
	Public WithEvents btnNext As System.Windows.Forms.Button
	Public WithEvents braratiaLogo As System.Windows.Forms.PictureBox
	Public WithEvents W As System.Windows.Forms.Label
	Public WithEvents txtExplanationWelcome As System.Windows.Forms.Label
	Public WithEvents framWelcome As System.Windows.Forms.Panel
    Public WithEvents txtFAX As System.Windows.Forms.TextBox
    Public WithEvents labelFAX As System.Windows.Forms.TextBox
    Public WithEvents labelVoice As System.Windows.Forms.TextBox
    Public WithEvents txtVoice As System.Windows.Forms.TextBox
    Public WithEvents txtLastName As System.Windows.Forms.TextBox
    Public WithEvents labelLastName As System.Windows.Forms.TextBox
    Public WithEvents labelFirstName As System.Windows.Forms.TextBox
    Public WithEvents labelCountry As System.Windows.Forms.TextBox
    Public WithEvents txtCountry As System.Windows.Forms.TextBox
    Public WithEvents labelState As System.Windows.Forms.TextBox
    Public WithEvents txtCity As System.Windows.Forms.TextBox
    Public WithEvents labelRegion As System.Windows.Forms.TextBox
    Public WithEvents txtStreet2 As System.Windows.Forms.TextBox
    Public WithEvents labelCompany As System.Windows.Forms.TextBox
    Public WithEvents txtCompany As System.Windows.Forms.TextBox
    Public WithEvents labelStreet As System.Windows.Forms.TextBox
    Public WithEvents labelCity As System.Windows.Forms.TextBox
    Public WithEvents txtState As System.Windows.Forms.TextBox
    Public WithEvents labelZip As System.Windows.Forms.TextBox
    Public WithEvents txtZip As System.Windows.Forms.TextBox
    Public WithEvents txtStreet As System.Windows.Forms.TextBox
    Public WithEvents labelRequiredFields As System.Windows.Forms.TextBox
    Public WithEvents labelEmail As System.Windows.Forms.TextBox
    Public WithEvents txtEmail As System.Windows.Forms.TextBox
    Public WithEvents txtFirstName As System.Windows.Forms.TextBox
    Public WithEvents txtExplanationContact As System.Windows.Forms.Label
    Public WithEvents framAddress As System.Windows.Forms.GroupBox
    Public WithEvents framInfo3 As System.Windows.Forms.Panel
    Public WithEvents chkCIDKey As System.Windows.Forms.CheckBox
    Public WithEvents txtSerial2 As System.Windows.Forms.TextBox
    Public WithEvents txtCodeword4 As System.Windows.Forms.TextBox
    Public WithEvents txtCodeword3 As System.Windows.Forms.TextBox
    Public WithEvents txtCodeword2 As System.Windows.Forms.TextBox
    Public WithEvents txtCodeword1 As System.Windows.Forms.TextBox
    Public WithEvents labelComments As System.Windows.Forms.TextBox
    Public WithEvents txtComments As System.Windows.Forms.TextBox
    Public WithEvents txtMachineid2 As System.Windows.Forms.TextBox
    Public WithEvents txtSerial1 As System.Windows.Forms.TextBox
    Public WithEvents labelSerial As System.Windows.Forms.TextBox
    Public WithEvents labelCodeword As System.Windows.Forms.TextBox
    Public WithEvents labelMachineid As System.Windows.Forms.TextBox
    Public WithEvents txtMachineid As System.Windows.Forms.TextBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents txtExplanationNumbers As System.Windows.Forms.Label
    Public WithEvents framNumbers As System.Windows.Forms.GroupBox
    Public WithEvents framInfo1 As System.Windows.Forms.Panel
    Public WithEvents optFaxFloppy As System.Windows.Forms.RadioButton
    Public WithEvents optFaxEmail As System.Windows.Forms.RadioButton
    Public WithEvents frameFaxOptions As System.Windows.Forms.GroupBox
    Public WithEvents optEmail As System.Windows.Forms.RadioButton
    Public WithEvents optFAX As System.Windows.Forms.RadioButton
    Public WithEvents optInternet As System.Windows.Forms.RadioButton
    Public WithEvents labelMethod As System.Windows.Forms.Label
    Public WithEvents framMethod As System.Windows.Forms.Panel
    Public WithEvents Command1 As System.Windows.Forms.Button
    Public WithEvents txtFaxInfo As System.Windows.Forms.TextBox
    Public WithEvents txtExplanationFax As System.Windows.Forms.Label
    Public WithEvents framFax As System.Windows.Forms.Panel
    Public WithEvents txtInternetInfo As System.Windows.Forms.TextBox
    Public WithEvents framInternet As System.Windows.Forms.Panel
    Public WithEvents txtPhoneInfo As System.Windows.Forms.TextBox
    Public WithEvents framPhone As System.Windows.Forms.Panel
    Public WithEvents chkRegistered As System.Windows.Forms.CheckBox
    Public WithEvents labelEmailOld As System.Windows.Forms.TextBox
    Public WithEvents txtEmailOld As System.Windows.Forms.TextBox
    Public WithEvents txtExplanationLogin As System.Windows.Forms.Label
    Public WithEvents framLogin As System.Windows.Forms.GroupBox
    Public WithEvents framInfo5 As System.Windows.Forms.Panel
    Public WithEvents txtEmailInfo As System.Windows.Forms.TextBox
    Public WithEvents txtExplainationEmail As System.Windows.Forms.Label
    Public WithEvents framEmail As System.Windows.Forms.Panel
    Public WithEvents txtCheck As System.Windows.Forms.TextBox
    Public WithEvents txtCheckLabel As System.Windows.Forms.Label
    Public WithEvents framCheck As System.Windows.Forms.Panel
    Friend WithEvents m_printDoc As System.Drawing.Printing.PrintDocument

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.cmndlg1Print = New System.Windows.Forms.PrintDialog()
		Me.btnQuit = New System.Windows.Forms.Button()
		Me.btnBack = New System.Windows.Forms.Button()
		Me.btnNext = New System.Windows.Forms.Button()
		Me.framWelcome = New System.Windows.Forms.Panel()
		Me.braratiaLogo = New System.Windows.Forms.PictureBox()
		Me.W = New System.Windows.Forms.Label()
		Me.txtExplanationWelcome = New System.Windows.Forms.Label()
		Me.framInfo3 = New System.Windows.Forms.Panel()
		Me.txtFAX = New System.Windows.Forms.TextBox()
		Me.labelFAX = New System.Windows.Forms.TextBox()
		Me.labelVoice = New System.Windows.Forms.TextBox()
		Me.txtVoice = New System.Windows.Forms.TextBox()
		Me.txtLastName = New System.Windows.Forms.TextBox()
		Me.labelLastName = New System.Windows.Forms.TextBox()
		Me.labelFirstName = New System.Windows.Forms.TextBox()
		Me.labelCountry = New System.Windows.Forms.TextBox()
		Me.txtCountry = New System.Windows.Forms.TextBox()
		Me.labelState = New System.Windows.Forms.TextBox()
		Me.txtCity = New System.Windows.Forms.TextBox()
		Me.labelRegion = New System.Windows.Forms.TextBox()
		Me.txtStreet2 = New System.Windows.Forms.TextBox()
		Me.labelCompany = New System.Windows.Forms.TextBox()
		Me.txtCompany = New System.Windows.Forms.TextBox()
		Me.labelStreet = New System.Windows.Forms.TextBox()
		Me.labelCity = New System.Windows.Forms.TextBox()
		Me.txtState = New System.Windows.Forms.TextBox()
		Me.labelZip = New System.Windows.Forms.TextBox()
		Me.txtZip = New System.Windows.Forms.TextBox()
		Me.txtStreet = New System.Windows.Forms.TextBox()
		Me.framAddress = New System.Windows.Forms.GroupBox()
		Me.labelRequiredFields = New System.Windows.Forms.TextBox()
		Me.labelEmail = New System.Windows.Forms.TextBox()
		Me.txtEmail = New System.Windows.Forms.TextBox()
		Me.txtFirstName = New System.Windows.Forms.TextBox()
		Me.txtExplanationContact = New System.Windows.Forms.Label()
		Me.framInfo1 = New System.Windows.Forms.Panel()
		Me.framNumbers = New System.Windows.Forms.GroupBox()
		Me.chkCIDKey = New System.Windows.Forms.CheckBox()
		Me.txtSerial2 = New System.Windows.Forms.TextBox()
		Me.txtCodeword4 = New System.Windows.Forms.TextBox()
		Me.txtCodeword3 = New System.Windows.Forms.TextBox()
		Me.txtCodeword2 = New System.Windows.Forms.TextBox()
		Me.txtCodeword1 = New System.Windows.Forms.TextBox()
		Me.labelComments = New System.Windows.Forms.TextBox()
		Me.txtComments = New System.Windows.Forms.TextBox()
		Me.txtMachineid2 = New System.Windows.Forms.TextBox()
		Me.txtSerial1 = New System.Windows.Forms.TextBox()
		Me.labelSerial = New System.Windows.Forms.TextBox()
		Me.labelCodeword = New System.Windows.Forms.TextBox()
		Me.labelMachineid = New System.Windows.Forms.TextBox()
		Me.txtMachineid = New System.Windows.Forms.TextBox()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.txtExplanationNumbers = New System.Windows.Forms.Label()
		Me.framMethod = New System.Windows.Forms.Panel()
		Me.frameFaxOptions = New System.Windows.Forms.GroupBox()
		Me.optFaxFloppy = New System.Windows.Forms.RadioButton()
		Me.optFaxEmail = New System.Windows.Forms.RadioButton()
		Me.optEmail = New System.Windows.Forms.RadioButton()
		Me.optFAX = New System.Windows.Forms.RadioButton()
		Me.optInternet = New System.Windows.Forms.RadioButton()
		Me.labelMethod = New System.Windows.Forms.Label()
		Me.framFax = New System.Windows.Forms.Panel()
		Me.Command1 = New System.Windows.Forms.Button()
		Me.txtFaxInfo = New System.Windows.Forms.TextBox()
		Me.txtExplanationFax = New System.Windows.Forms.Label()
		Me.framInternet = New System.Windows.Forms.Panel()
		Me.txtInternetInfo = New System.Windows.Forms.TextBox()
		Me.framPhone = New System.Windows.Forms.Panel()
		Me.txtPhoneInfo = New System.Windows.Forms.TextBox()
		Me.framInfo5 = New System.Windows.Forms.Panel()
		Me.framLogin = New System.Windows.Forms.GroupBox()
		Me.chkRegistered = New System.Windows.Forms.CheckBox()
		Me.labelEmailOld = New System.Windows.Forms.TextBox()
		Me.txtEmailOld = New System.Windows.Forms.TextBox()
		Me.txtExplanationLogin = New System.Windows.Forms.Label()
		Me.framEmail = New System.Windows.Forms.Panel()
		Me.txtEmailInfo = New System.Windows.Forms.TextBox()
		Me.txtExplainationEmail = New System.Windows.Forms.Label()
		Me.framCheck = New System.Windows.Forms.Panel()
		Me.txtCheck = New System.Windows.Forms.TextBox()
		Me.txtCheckLabel = New System.Windows.Forms.Label()
		Me.m_printDoc = New System.Drawing.Printing.PrintDocument()
		Me.framWelcome.SuspendLayout()
		CType(Me.braratiaLogo, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.framInfo3.SuspendLayout()
		Me.framAddress.SuspendLayout()
		Me.framInfo1.SuspendLayout()
		Me.framNumbers.SuspendLayout()
		Me.framMethod.SuspendLayout()
		Me.frameFaxOptions.SuspendLayout()
		Me.framFax.SuspendLayout()
		Me.framInternet.SuspendLayout()
		Me.framPhone.SuspendLayout()
		Me.framInfo5.SuspendLayout()
		Me.framLogin.SuspendLayout()
		Me.framEmail.SuspendLayout()
		Me.framCheck.SuspendLayout()
		Me.SuspendLayout()
		'
		'btnQuit
		'
		Me.btnQuit.BackColor = System.Drawing.SystemColors.Control
		Me.btnQuit.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.btnQuit, "btnQuit")
		Me.btnQuit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnQuit.Name = "btnQuit"
		Me.btnQuit.UseVisualStyleBackColor = False
		'
		'btnBack
		'
		Me.btnBack.BackColor = System.Drawing.SystemColors.Control
		Me.btnBack.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.btnBack, "btnBack")
		Me.btnBack.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnBack.Name = "btnBack"
		Me.btnBack.UseVisualStyleBackColor = False
		'
		'btnNext
		'
		Me.btnNext.BackColor = System.Drawing.SystemColors.Control
		Me.btnNext.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.btnNext, "btnNext")
		Me.btnNext.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnNext.Name = "btnNext"
		Me.btnNext.UseVisualStyleBackColor = False
		'
		'framWelcome
		'
		Me.framWelcome.BackColor = System.Drawing.SystemColors.Window
		Me.framWelcome.Controls.Add(Me.braratiaLogo)
		Me.framWelcome.Controls.Add(Me.W)
		Me.framWelcome.Controls.Add(Me.txtExplanationWelcome)
		Me.framWelcome.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.framWelcome, "framWelcome")
		Me.framWelcome.ForeColor = System.Drawing.SystemColors.ControlText
		Me.framWelcome.Name = "framWelcome"
		'
		'braratiaLogo
		'
		Me.braratiaLogo.BackColor = System.Drawing.SystemColors.Window
		Me.braratiaLogo.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.braratiaLogo, "braratiaLogo")
		Me.braratiaLogo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.braratiaLogo.Name = "braratiaLogo"
		Me.braratiaLogo.TabStop = False
		'
		'W
		'
		Me.W.BackColor = System.Drawing.SystemColors.Window
		Me.W.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.W, "W")
		Me.W.ForeColor = System.Drawing.SystemColors.ControlText
		Me.W.Name = "W"
		'
		'txtExplanationWelcome
		'
		Me.txtExplanationWelcome.BackColor = System.Drawing.SystemColors.Window
		Me.txtExplanationWelcome.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.txtExplanationWelcome, "txtExplanationWelcome")
		Me.txtExplanationWelcome.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtExplanationWelcome.Name = "txtExplanationWelcome"
		'
		'framInfo3
		'
		Me.framInfo3.BackColor = System.Drawing.SystemColors.Window
		Me.framInfo3.Controls.Add(Me.txtFAX)
		Me.framInfo3.Controls.Add(Me.labelFAX)
		Me.framInfo3.Controls.Add(Me.labelVoice)
		Me.framInfo3.Controls.Add(Me.txtVoice)
		Me.framInfo3.Controls.Add(Me.txtLastName)
		Me.framInfo3.Controls.Add(Me.labelLastName)
		Me.framInfo3.Controls.Add(Me.labelFirstName)
		Me.framInfo3.Controls.Add(Me.labelCountry)
		Me.framInfo3.Controls.Add(Me.txtCountry)
		Me.framInfo3.Controls.Add(Me.labelState)
		Me.framInfo3.Controls.Add(Me.txtCity)
		Me.framInfo3.Controls.Add(Me.labelRegion)
		Me.framInfo3.Controls.Add(Me.txtStreet2)
		Me.framInfo3.Controls.Add(Me.labelCompany)
		Me.framInfo3.Controls.Add(Me.txtCompany)
		Me.framInfo3.Controls.Add(Me.labelStreet)
		Me.framInfo3.Controls.Add(Me.labelCity)
		Me.framInfo3.Controls.Add(Me.txtState)
		Me.framInfo3.Controls.Add(Me.labelZip)
		Me.framInfo3.Controls.Add(Me.txtZip)
		Me.framInfo3.Controls.Add(Me.txtStreet)
		Me.framInfo3.Controls.Add(Me.framAddress)
		Me.framInfo3.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.framInfo3, "framInfo3")
		Me.framInfo3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.framInfo3.Name = "framInfo3"
		'
		'txtFAX
		'
		Me.txtFAX.AcceptsReturn = True
		Me.txtFAX.BackColor = System.Drawing.SystemColors.Window
		Me.txtFAX.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtFAX, "txtFAX")
		Me.txtFAX.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFAX.Name = "txtFAX"
		'
		'labelFAX
		'
		Me.labelFAX.AcceptsReturn = True
		Me.labelFAX.BackColor = System.Drawing.SystemColors.Window
		Me.labelFAX.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.labelFAX.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.labelFAX, "labelFAX")
		Me.labelFAX.ForeColor = System.Drawing.SystemColors.WindowText
		Me.labelFAX.Name = "labelFAX"
		Me.labelFAX.ReadOnly = True
		Me.labelFAX.TabStop = False
		'
		'labelVoice
		'
		Me.labelVoice.AcceptsReturn = True
		Me.labelVoice.BackColor = System.Drawing.SystemColors.Window
		Me.labelVoice.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.labelVoice.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.labelVoice, "labelVoice")
		Me.labelVoice.ForeColor = System.Drawing.SystemColors.WindowText
		Me.labelVoice.Name = "labelVoice"
		Me.labelVoice.ReadOnly = True
		Me.labelVoice.TabStop = False
		'
		'txtVoice
		'
		Me.txtVoice.AcceptsReturn = True
		Me.txtVoice.BackColor = System.Drawing.SystemColors.Window
		Me.txtVoice.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtVoice, "txtVoice")
		Me.txtVoice.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtVoice.Name = "txtVoice"
		'
		'txtLastName
		'
		Me.txtLastName.AcceptsReturn = True
		Me.txtLastName.BackColor = System.Drawing.SystemColors.Window
		Me.txtLastName.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtLastName, "txtLastName")
		Me.txtLastName.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLastName.Name = "txtLastName"
		'
		'labelLastName
		'
		Me.labelLastName.AcceptsReturn = True
		Me.labelLastName.BackColor = System.Drawing.SystemColors.Window
		Me.labelLastName.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.labelLastName.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.labelLastName, "labelLastName")
		Me.labelLastName.ForeColor = System.Drawing.SystemColors.WindowText
		Me.labelLastName.Name = "labelLastName"
		Me.labelLastName.ReadOnly = True
		Me.labelLastName.TabStop = False
		'
		'labelFirstName
		'
		Me.labelFirstName.AcceptsReturn = True
		Me.labelFirstName.BackColor = System.Drawing.SystemColors.Window
		Me.labelFirstName.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.labelFirstName.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.labelFirstName, "labelFirstName")
		Me.labelFirstName.ForeColor = System.Drawing.SystemColors.WindowText
		Me.labelFirstName.Name = "labelFirstName"
		Me.labelFirstName.ReadOnly = True
		Me.labelFirstName.TabStop = False
		'
		'labelCountry
		'
		Me.labelCountry.AcceptsReturn = True
		Me.labelCountry.BackColor = System.Drawing.SystemColors.Window
		Me.labelCountry.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.labelCountry.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.labelCountry, "labelCountry")
		Me.labelCountry.ForeColor = System.Drawing.SystemColors.WindowText
		Me.labelCountry.Name = "labelCountry"
		Me.labelCountry.ReadOnly = True
		Me.labelCountry.TabStop = False
		'
		'txtCountry
		'
		Me.txtCountry.AcceptsReturn = True
		Me.txtCountry.BackColor = System.Drawing.SystemColors.Window
		Me.txtCountry.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtCountry, "txtCountry")
		Me.txtCountry.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCountry.Name = "txtCountry"
		'
		'labelState
		'
		Me.labelState.AcceptsReturn = True
		Me.labelState.BackColor = System.Drawing.SystemColors.Window
		Me.labelState.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.labelState.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.labelState, "labelState")
		Me.labelState.ForeColor = System.Drawing.SystemColors.WindowText
		Me.labelState.Name = "labelState"
		Me.labelState.ReadOnly = True
		Me.labelState.TabStop = False
		'
		'txtCity
		'
		Me.txtCity.AcceptsReturn = True
		Me.txtCity.BackColor = System.Drawing.SystemColors.Window
		Me.txtCity.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtCity, "txtCity")
		Me.txtCity.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCity.Name = "txtCity"
		'
		'labelRegion
		'
		Me.labelRegion.AcceptsReturn = True
		Me.labelRegion.BackColor = System.Drawing.SystemColors.Window
		Me.labelRegion.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.labelRegion.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.labelRegion, "labelRegion")
		Me.labelRegion.ForeColor = System.Drawing.SystemColors.WindowText
		Me.labelRegion.Name = "labelRegion"
		Me.labelRegion.ReadOnly = True
		Me.labelRegion.TabStop = False
		'
		'txtStreet2
		'
		Me.txtStreet2.AcceptsReturn = True
		Me.txtStreet2.BackColor = System.Drawing.SystemColors.Window
		Me.txtStreet2.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtStreet2, "txtStreet2")
		Me.txtStreet2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtStreet2.Name = "txtStreet2"
		'
		'labelCompany
		'
		Me.labelCompany.AcceptsReturn = True
		Me.labelCompany.BackColor = System.Drawing.SystemColors.Window
		Me.labelCompany.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.labelCompany.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.labelCompany, "labelCompany")
		Me.labelCompany.ForeColor = System.Drawing.SystemColors.WindowText
		Me.labelCompany.Name = "labelCompany"
		Me.labelCompany.ReadOnly = True
		Me.labelCompany.TabStop = False
		'
		'txtCompany
		'
		Me.txtCompany.AcceptsReturn = True
		Me.txtCompany.BackColor = System.Drawing.SystemColors.Window
		Me.txtCompany.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtCompany, "txtCompany")
		Me.txtCompany.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCompany.Name = "txtCompany"
		'
		'labelStreet
		'
		Me.labelStreet.AcceptsReturn = True
		Me.labelStreet.BackColor = System.Drawing.SystemColors.Window
		Me.labelStreet.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.labelStreet.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.labelStreet, "labelStreet")
		Me.labelStreet.ForeColor = System.Drawing.SystemColors.WindowText
		Me.labelStreet.Name = "labelStreet"
		Me.labelStreet.ReadOnly = True
		Me.labelStreet.TabStop = False
		'
		'labelCity
		'
		Me.labelCity.AcceptsReturn = True
		Me.labelCity.BackColor = System.Drawing.SystemColors.Window
		Me.labelCity.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.labelCity.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.labelCity, "labelCity")
		Me.labelCity.ForeColor = System.Drawing.SystemColors.WindowText
		Me.labelCity.Name = "labelCity"
		Me.labelCity.ReadOnly = True
		Me.labelCity.TabStop = False
		'
		'txtState
		'
		Me.txtState.AcceptsReturn = True
		Me.txtState.BackColor = System.Drawing.SystemColors.Window
		Me.txtState.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtState, "txtState")
		Me.txtState.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtState.Name = "txtState"
		'
		'labelZip
		'
		Me.labelZip.AcceptsReturn = True
		Me.labelZip.BackColor = System.Drawing.SystemColors.Window
		Me.labelZip.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.labelZip.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.labelZip, "labelZip")
		Me.labelZip.ForeColor = System.Drawing.SystemColors.WindowText
		Me.labelZip.Name = "labelZip"
		Me.labelZip.ReadOnly = True
		Me.labelZip.TabStop = False
		'
		'txtZip
		'
		Me.txtZip.AcceptsReturn = True
		Me.txtZip.BackColor = System.Drawing.SystemColors.Window
		Me.txtZip.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtZip, "txtZip")
		Me.txtZip.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtZip.Name = "txtZip"
		'
		'txtStreet
		'
		Me.txtStreet.AcceptsReturn = True
		Me.txtStreet.BackColor = System.Drawing.SystemColors.Window
		Me.txtStreet.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtStreet, "txtStreet")
		Me.txtStreet.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtStreet.Name = "txtStreet"
		'
		'framAddress
		'
		Me.framAddress.BackColor = System.Drawing.SystemColors.Window
		Me.framAddress.Controls.Add(Me.labelRequiredFields)
		Me.framAddress.Controls.Add(Me.labelEmail)
		Me.framAddress.Controls.Add(Me.txtEmail)
		Me.framAddress.Controls.Add(Me.txtFirstName)
		Me.framAddress.Controls.Add(Me.txtExplanationContact)
		resources.ApplyResources(Me.framAddress, "framAddress")
		Me.framAddress.ForeColor = System.Drawing.SystemColors.ControlText
		Me.framAddress.Name = "framAddress"
		Me.framAddress.TabStop = False
		'
		'labelRequiredFields
		'
		Me.labelRequiredFields.AcceptsReturn = True
		Me.labelRequiredFields.BackColor = System.Drawing.SystemColors.Window
		Me.labelRequiredFields.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.labelRequiredFields.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.labelRequiredFields, "labelRequiredFields")
		Me.labelRequiredFields.ForeColor = System.Drawing.SystemColors.WindowText
		Me.labelRequiredFields.Name = "labelRequiredFields"
		'
		'labelEmail
		'
		Me.labelEmail.AcceptsReturn = True
		Me.labelEmail.BackColor = System.Drawing.SystemColors.Window
		Me.labelEmail.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.labelEmail.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.labelEmail, "labelEmail")
		Me.labelEmail.ForeColor = System.Drawing.SystemColors.WindowText
		Me.labelEmail.Name = "labelEmail"
		Me.labelEmail.ReadOnly = True
		'
		'txtEmail
		'
		Me.txtEmail.AcceptsReturn = True
		Me.txtEmail.BackColor = System.Drawing.SystemColors.Window
		Me.txtEmail.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtEmail, "txtEmail")
		Me.txtEmail.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtEmail.Name = "txtEmail"
		'
		'txtFirstName
		'
		Me.txtFirstName.AcceptsReturn = True
		Me.txtFirstName.BackColor = System.Drawing.SystemColors.Window
		Me.txtFirstName.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtFirstName, "txtFirstName")
		Me.txtFirstName.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFirstName.Name = "txtFirstName"
		'
		'txtExplanationContact
		'
		Me.txtExplanationContact.BackColor = System.Drawing.SystemColors.Window
		Me.txtExplanationContact.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.txtExplanationContact, "txtExplanationContact")
		Me.txtExplanationContact.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtExplanationContact.Name = "txtExplanationContact"
		'
		'framInfo1
		'
		Me.framInfo1.BackColor = System.Drawing.SystemColors.Window
		Me.framInfo1.Controls.Add(Me.framNumbers)
		Me.framInfo1.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.framInfo1, "framInfo1")
		Me.framInfo1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.framInfo1.Name = "framInfo1"
		'
		'framNumbers
		'
		Me.framNumbers.BackColor = System.Drawing.SystemColors.Window
		Me.framNumbers.Controls.Add(Me.chkCIDKey)
		Me.framNumbers.Controls.Add(Me.txtSerial2)
		Me.framNumbers.Controls.Add(Me.txtCodeword4)
		Me.framNumbers.Controls.Add(Me.txtCodeword3)
		Me.framNumbers.Controls.Add(Me.txtCodeword2)
		Me.framNumbers.Controls.Add(Me.txtCodeword1)
		Me.framNumbers.Controls.Add(Me.labelComments)
		Me.framNumbers.Controls.Add(Me.txtComments)
		Me.framNumbers.Controls.Add(Me.txtMachineid2)
		Me.framNumbers.Controls.Add(Me.txtSerial1)
		Me.framNumbers.Controls.Add(Me.labelSerial)
		Me.framNumbers.Controls.Add(Me.labelCodeword)
		Me.framNumbers.Controls.Add(Me.labelMachineid)
		Me.framNumbers.Controls.Add(Me.txtMachineid)
		Me.framNumbers.Controls.Add(Me.Label1)
		Me.framNumbers.Controls.Add(Me.txtExplanationNumbers)
		resources.ApplyResources(Me.framNumbers, "framNumbers")
		Me.framNumbers.ForeColor = System.Drawing.SystemColors.ControlText
		Me.framNumbers.Name = "framNumbers"
		Me.framNumbers.TabStop = False
		'
		'chkCIDKey
		'
		Me.chkCIDKey.BackColor = System.Drawing.SystemColors.Window
		Me.chkCIDKey.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.chkCIDKey, "chkCIDKey")
		Me.chkCIDKey.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkCIDKey.Name = "chkCIDKey"
		Me.chkCIDKey.UseVisualStyleBackColor = False
		'
		'txtSerial2
		'
		Me.txtSerial2.AcceptsReturn = True
		Me.txtSerial2.BackColor = System.Drawing.SystemColors.Window
		Me.txtSerial2.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtSerial2, "txtSerial2")
		Me.txtSerial2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSerial2.Name = "txtSerial2"
		'
		'txtCodeword4
		'
		Me.txtCodeword4.AcceptsReturn = True
		Me.txtCodeword4.BackColor = System.Drawing.SystemColors.Window
		Me.txtCodeword4.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtCodeword4, "txtCodeword4")
		Me.txtCodeword4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCodeword4.Name = "txtCodeword4"
		'
		'txtCodeword3
		'
		Me.txtCodeword3.AcceptsReturn = True
		Me.txtCodeword3.BackColor = System.Drawing.SystemColors.Window
		Me.txtCodeword3.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtCodeword3, "txtCodeword3")
		Me.txtCodeword3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCodeword3.Name = "txtCodeword3"
		'
		'txtCodeword2
		'
		Me.txtCodeword2.AcceptsReturn = True
		Me.txtCodeword2.BackColor = System.Drawing.SystemColors.Window
		Me.txtCodeword2.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtCodeword2, "txtCodeword2")
		Me.txtCodeword2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCodeword2.Name = "txtCodeword2"
		'
		'txtCodeword1
		'
		Me.txtCodeword1.AcceptsReturn = True
		Me.txtCodeword1.BackColor = System.Drawing.SystemColors.Window
		Me.txtCodeword1.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtCodeword1, "txtCodeword1")
		Me.txtCodeword1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCodeword1.Name = "txtCodeword1"
		'
		'labelComments
		'
		Me.labelComments.AcceptsReturn = True
		Me.labelComments.BackColor = System.Drawing.SystemColors.Window
		Me.labelComments.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.labelComments.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.labelComments, "labelComments")
		Me.labelComments.ForeColor = System.Drawing.SystemColors.WindowText
		Me.labelComments.Name = "labelComments"
		Me.labelComments.ReadOnly = True
		Me.labelComments.TabStop = False
		'
		'txtComments
		'
		Me.txtComments.AcceptsReturn = True
		Me.txtComments.BackColor = System.Drawing.SystemColors.Window
		Me.txtComments.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtComments, "txtComments")
		Me.txtComments.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtComments.Name = "txtComments"
		'
		'txtMachineid2
		'
		Me.txtMachineid2.AcceptsReturn = True
		Me.txtMachineid2.BackColor = System.Drawing.SystemColors.Window
		Me.txtMachineid2.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtMachineid2, "txtMachineid2")
		Me.txtMachineid2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMachineid2.Name = "txtMachineid2"
		'
		'txtSerial1
		'
		Me.txtSerial1.AcceptsReturn = True
		Me.txtSerial1.BackColor = System.Drawing.SystemColors.Window
		Me.txtSerial1.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtSerial1, "txtSerial1")
		Me.txtSerial1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSerial1.Name = "txtSerial1"
		'
		'labelSerial
		'
		Me.labelSerial.AcceptsReturn = True
		Me.labelSerial.BackColor = System.Drawing.SystemColors.Window
		Me.labelSerial.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.labelSerial.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.labelSerial, "labelSerial")
		Me.labelSerial.ForeColor = System.Drawing.SystemColors.WindowText
		Me.labelSerial.Name = "labelSerial"
		Me.labelSerial.ReadOnly = True
		Me.labelSerial.TabStop = False
		'
		'labelCodeword
		'
		Me.labelCodeword.AcceptsReturn = True
		Me.labelCodeword.BackColor = System.Drawing.SystemColors.Window
		Me.labelCodeword.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.labelCodeword.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.labelCodeword, "labelCodeword")
		Me.labelCodeword.ForeColor = System.Drawing.SystemColors.WindowText
		Me.labelCodeword.Name = "labelCodeword"
		Me.labelCodeword.ReadOnly = True
		Me.labelCodeword.TabStop = False
		'
		'labelMachineid
		'
		Me.labelMachineid.AcceptsReturn = True
		Me.labelMachineid.BackColor = System.Drawing.SystemColors.Window
		Me.labelMachineid.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.labelMachineid.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.labelMachineid, "labelMachineid")
		Me.labelMachineid.ForeColor = System.Drawing.SystemColors.WindowText
		Me.labelMachineid.Name = "labelMachineid"
		Me.labelMachineid.ReadOnly = True
		Me.labelMachineid.TabStop = False
		'
		'txtMachineid
		'
		Me.txtMachineid.AcceptsReturn = True
		Me.txtMachineid.BackColor = System.Drawing.SystemColors.Window
		Me.txtMachineid.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtMachineid, "txtMachineid")
		Me.txtMachineid.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMachineid.Name = "txtMachineid"
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Window
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.Label1, "Label1")
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Name = "Label1"
		'
		'txtExplanationNumbers
		'
		Me.txtExplanationNumbers.BackColor = System.Drawing.SystemColors.Window
		Me.txtExplanationNumbers.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.txtExplanationNumbers, "txtExplanationNumbers")
		Me.txtExplanationNumbers.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtExplanationNumbers.Name = "txtExplanationNumbers"
		'
		'framMethod
		'
		Me.framMethod.BackColor = System.Drawing.SystemColors.Window
		Me.framMethod.Controls.Add(Me.frameFaxOptions)
		Me.framMethod.Controls.Add(Me.optEmail)
		Me.framMethod.Controls.Add(Me.optFAX)
		Me.framMethod.Controls.Add(Me.optInternet)
		Me.framMethod.Controls.Add(Me.labelMethod)
		Me.framMethod.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.framMethod, "framMethod")
		Me.framMethod.ForeColor = System.Drawing.SystemColors.ControlText
		Me.framMethod.Name = "framMethod"
		'
		'frameFaxOptions
		'
		Me.frameFaxOptions.BackColor = System.Drawing.SystemColors.Window
		Me.frameFaxOptions.Controls.Add(Me.optFaxFloppy)
		Me.frameFaxOptions.Controls.Add(Me.optFaxEmail)
		resources.ApplyResources(Me.frameFaxOptions, "frameFaxOptions")
		Me.frameFaxOptions.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frameFaxOptions.Name = "frameFaxOptions"
		Me.frameFaxOptions.TabStop = False
		'
		'optFaxFloppy
		'
		Me.optFaxFloppy.BackColor = System.Drawing.SystemColors.Window
		Me.optFaxFloppy.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.optFaxFloppy, "optFaxFloppy")
		Me.optFaxFloppy.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optFaxFloppy.Name = "optFaxFloppy"
		Me.optFaxFloppy.TabStop = True
		Me.optFaxFloppy.UseVisualStyleBackColor = False
		'
		'optFaxEmail
		'
		Me.optFaxEmail.BackColor = System.Drawing.SystemColors.Window
		Me.optFaxEmail.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.optFaxEmail, "optFaxEmail")
		Me.optFaxEmail.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optFaxEmail.Name = "optFaxEmail"
		Me.optFaxEmail.TabStop = True
		Me.optFaxEmail.UseVisualStyleBackColor = False
		'
		'optEmail
		'
		Me.optEmail.BackColor = System.Drawing.SystemColors.Window
		Me.optEmail.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.optEmail, "optEmail")
		Me.optEmail.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optEmail.Name = "optEmail"
		Me.optEmail.TabStop = True
		Me.optEmail.UseVisualStyleBackColor = False
		'
		'optFAX
		'
		Me.optFAX.BackColor = System.Drawing.SystemColors.Window
		Me.optFAX.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.optFAX, "optFAX")
		Me.optFAX.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optFAX.Name = "optFAX"
		Me.optFAX.TabStop = True
		Me.optFAX.UseVisualStyleBackColor = False
		'
		'optInternet
		'
		Me.optInternet.BackColor = System.Drawing.SystemColors.Window
		Me.optInternet.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.optInternet, "optInternet")
		Me.optInternet.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optInternet.Name = "optInternet"
		Me.optInternet.TabStop = True
		Me.optInternet.UseVisualStyleBackColor = False
		'
		'labelMethod
		'
		Me.labelMethod.BackColor = System.Drawing.SystemColors.Window
		Me.labelMethod.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.labelMethod, "labelMethod")
		Me.labelMethod.ForeColor = System.Drawing.SystemColors.ControlText
		Me.labelMethod.Name = "labelMethod"
		'
		'framFax
		'
		Me.framFax.BackColor = System.Drawing.SystemColors.Window
		Me.framFax.Controls.Add(Me.Command1)
		Me.framFax.Controls.Add(Me.txtFaxInfo)
		Me.framFax.Controls.Add(Me.txtExplanationFax)
		Me.framFax.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.framFax, "framFax")
		Me.framFax.ForeColor = System.Drawing.SystemColors.ControlText
		Me.framFax.Name = "framFax"
		'
		'Command1
		'
		Me.Command1.BackColor = System.Drawing.SystemColors.Control
		Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.Command1, "Command1")
		Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command1.Name = "Command1"
		Me.Command1.UseVisualStyleBackColor = False
		'
		'txtFaxInfo
		'
		Me.txtFaxInfo.AcceptsReturn = True
		Me.txtFaxInfo.BackColor = System.Drawing.SystemColors.Window
		Me.txtFaxInfo.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtFaxInfo, "txtFaxInfo")
		Me.txtFaxInfo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFaxInfo.Name = "txtFaxInfo"
		Me.txtFaxInfo.ReadOnly = True
		'
		'txtExplanationFax
		'
		Me.txtExplanationFax.BackColor = System.Drawing.SystemColors.Window
		Me.txtExplanationFax.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.txtExplanationFax, "txtExplanationFax")
		Me.txtExplanationFax.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtExplanationFax.Name = "txtExplanationFax"
		'
		'framInternet
		'
		Me.framInternet.BackColor = System.Drawing.SystemColors.Window
		Me.framInternet.Controls.Add(Me.txtInternetInfo)
		Me.framInternet.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.framInternet, "framInternet")
		Me.framInternet.ForeColor = System.Drawing.SystemColors.ControlText
		Me.framInternet.Name = "framInternet"
		'
		'txtInternetInfo
		'
		Me.txtInternetInfo.AcceptsReturn = True
		Me.txtInternetInfo.BackColor = System.Drawing.SystemColors.Window
		Me.txtInternetInfo.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtInternetInfo, "txtInternetInfo")
		Me.txtInternetInfo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtInternetInfo.Name = "txtInternetInfo"
		'
		'framPhone
		'
		Me.framPhone.BackColor = System.Drawing.SystemColors.Window
		Me.framPhone.Controls.Add(Me.txtPhoneInfo)
		Me.framPhone.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.framPhone, "framPhone")
		Me.framPhone.ForeColor = System.Drawing.SystemColors.ControlText
		Me.framPhone.Name = "framPhone"
		'
		'txtPhoneInfo
		'
		Me.txtPhoneInfo.AcceptsReturn = True
		Me.txtPhoneInfo.BackColor = System.Drawing.SystemColors.Window
		Me.txtPhoneInfo.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtPhoneInfo, "txtPhoneInfo")
		Me.txtPhoneInfo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPhoneInfo.Name = "txtPhoneInfo"
		'
		'framInfo5
		'
		Me.framInfo5.BackColor = System.Drawing.SystemColors.Window
		Me.framInfo5.Controls.Add(Me.framLogin)
		Me.framInfo5.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.framInfo5, "framInfo5")
		Me.framInfo5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.framInfo5.Name = "framInfo5"
		'
		'framLogin
		'
		Me.framLogin.BackColor = System.Drawing.SystemColors.Window
		Me.framLogin.Controls.Add(Me.chkRegistered)
		Me.framLogin.Controls.Add(Me.labelEmailOld)
		Me.framLogin.Controls.Add(Me.txtEmailOld)
		Me.framLogin.Controls.Add(Me.txtExplanationLogin)
		resources.ApplyResources(Me.framLogin, "framLogin")
		Me.framLogin.ForeColor = System.Drawing.SystemColors.ControlText
		Me.framLogin.Name = "framLogin"
		Me.framLogin.TabStop = False
		'
		'chkRegistered
		'
		Me.chkRegistered.BackColor = System.Drawing.SystemColors.Window
		Me.chkRegistered.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.chkRegistered, "chkRegistered")
		Me.chkRegistered.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkRegistered.Name = "chkRegistered"
		Me.chkRegistered.UseVisualStyleBackColor = False
		'
		'labelEmailOld
		'
		Me.labelEmailOld.AcceptsReturn = True
		Me.labelEmailOld.BackColor = System.Drawing.SystemColors.Window
		Me.labelEmailOld.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.labelEmailOld.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.labelEmailOld, "labelEmailOld")
		Me.labelEmailOld.ForeColor = System.Drawing.SystemColors.WindowText
		Me.labelEmailOld.Name = "labelEmailOld"
		Me.labelEmailOld.ReadOnly = True
		Me.labelEmailOld.TabStop = False
		'
		'txtEmailOld
		'
		Me.txtEmailOld.AcceptsReturn = True
		Me.txtEmailOld.BackColor = System.Drawing.SystemColors.Window
		Me.txtEmailOld.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtEmailOld, "txtEmailOld")
		Me.txtEmailOld.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtEmailOld.Name = "txtEmailOld"
		'
		'txtExplanationLogin
		'
		Me.txtExplanationLogin.BackColor = System.Drawing.SystemColors.Window
		Me.txtExplanationLogin.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.txtExplanationLogin, "txtExplanationLogin")
		Me.txtExplanationLogin.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtExplanationLogin.Name = "txtExplanationLogin"
		'
		'framEmail
		'
		Me.framEmail.BackColor = System.Drawing.SystemColors.Window
		Me.framEmail.Controls.Add(Me.txtEmailInfo)
		Me.framEmail.Controls.Add(Me.txtExplainationEmail)
		Me.framEmail.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.framEmail, "framEmail")
		Me.framEmail.ForeColor = System.Drawing.SystemColors.ControlText
		Me.framEmail.Name = "framEmail"
		'
		'txtEmailInfo
		'
		Me.txtEmailInfo.AcceptsReturn = True
		Me.txtEmailInfo.BackColor = System.Drawing.SystemColors.Window
		Me.txtEmailInfo.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtEmailInfo, "txtEmailInfo")
		Me.txtEmailInfo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtEmailInfo.Name = "txtEmailInfo"
		'
		'txtExplainationEmail
		'
		Me.txtExplainationEmail.BackColor = System.Drawing.SystemColors.Window
		Me.txtExplainationEmail.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.txtExplainationEmail, "txtExplainationEmail")
		Me.txtExplainationEmail.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtExplainationEmail.Name = "txtExplainationEmail"
		'
		'framCheck
		'
		Me.framCheck.BackColor = System.Drawing.SystemColors.Window
		Me.framCheck.Controls.Add(Me.txtCheck)
		Me.framCheck.Controls.Add(Me.txtCheckLabel)
		Me.framCheck.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.framCheck, "framCheck")
		Me.framCheck.ForeColor = System.Drawing.SystemColors.ControlText
		Me.framCheck.Name = "framCheck"
		'
		'txtCheck
		'
		Me.txtCheck.AcceptsReturn = True
		Me.txtCheck.BackColor = System.Drawing.SystemColors.Window
		Me.txtCheck.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.txtCheck, "txtCheck")
		Me.txtCheck.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCheck.Name = "txtCheck"
		Me.txtCheck.ReadOnly = True
		'
		'txtCheckLabel
		'
		Me.txtCheckLabel.BackColor = System.Drawing.SystemColors.Window
		Me.txtCheckLabel.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.txtCheckLabel, "txtCheckLabel")
		Me.txtCheckLabel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtCheckLabel.Name = "txtCheckLabel"
		'
		'MainForm
		'
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.BackColor = System.Drawing.SystemColors.Window
		resources.ApplyResources(Me, "$this")
		Me.Controls.Add(Me.btnQuit)
		Me.Controls.Add(Me.btnBack)
		Me.Controls.Add(Me.btnNext)
		Me.Controls.Add(Me.framWelcome)
		Me.Controls.Add(Me.framInfo3)
		Me.Controls.Add(Me.framInfo1)
		Me.Controls.Add(Me.framMethod)
		Me.Controls.Add(Me.framFax)
		Me.Controls.Add(Me.framInternet)
		Me.Controls.Add(Me.framPhone)
		Me.Controls.Add(Me.framInfo5)
		Me.Controls.Add(Me.framEmail)
		Me.Controls.Add(Me.framCheck)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "MainForm"
		Me.framWelcome.ResumeLayout(False)
		CType(Me.braratiaLogo, System.ComponentModel.ISupportInitialize).EndInit()
		Me.framInfo3.ResumeLayout(False)
		Me.framInfo3.PerformLayout()
		Me.framAddress.ResumeLayout(False)
		Me.framAddress.PerformLayout()
		Me.framInfo1.ResumeLayout(False)
		Me.framNumbers.ResumeLayout(False)
		Me.framNumbers.PerformLayout()
		Me.framMethod.ResumeLayout(False)
		Me.frameFaxOptions.ResumeLayout(False)
		Me.framFax.ResumeLayout(False)
		Me.framFax.PerformLayout()
		Me.framInternet.ResumeLayout(False)
		Me.framInternet.PerformLayout()
		Me.framPhone.ResumeLayout(False)
		Me.framPhone.PerformLayout()
		Me.framInfo5.ResumeLayout(False)
		Me.framLogin.ResumeLayout(False)
		Me.framLogin.PerformLayout()
		Me.framEmail.ResumeLayout(False)
		Me.framEmail.PerformLayout()
		Me.framCheck.ResumeLayout(False)
		Me.framCheck.PerformLayout()
		Me.ResumeLayout(False)

	End Sub

End Class
