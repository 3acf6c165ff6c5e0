Partial Friend Class UIForm
	Inherits System.Windows.Forms.Form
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
	Public WithEvents optMetric As System.Windows.Forms.RadioButton
	Public WithEvents optEnglish As System.Windows.Forms.RadioButton
	Public WithEvents cboMaterial As System.Windows.Forms.ComboBox
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents optBHeadRoundFin As System.Windows.Forms.RadioButton
	Public WithEvents optBHeadCounterSunk As System.Windows.Forms.RadioButton
	Public WithEvents optBHeadRoundSquare As System.Windows.Forms.RadioButton
	Public WithEvents optBHeadRound As System.Windows.Forms.RadioButton
	Public WithEvents optBHeadTHead As System.Windows.Forms.RadioButton
	Public WithEvents optBHeadSquare As System.Windows.Forms.RadioButton
	Public WithEvents optBHeadHexStruct As System.Windows.Forms.RadioButton
	Public WithEvents optBHeadHex As System.Windows.Forms.RadioButton
	Public WithEvents fraBHeadTypes As System.Windows.Forms.GroupBox
	Public WithEvents optBBodyReduced As System.Windows.Forms.RadioButton
	Public WithEvents optBBodyShoulder As System.Windows.Forms.RadioButton
	Public WithEvents optBBodyStandard As System.Windows.Forms.RadioButton
	Public WithEvents imgBBodyShoulderBody As System.Windows.Forms.PictureBox
	Public WithEvents imgBBodyReducedBody As System.Windows.Forms.PictureBox
	Public WithEvents imgBBodyReducedThread As System.Windows.Forms.PictureBox
	Public WithEvents imgBBodyShoulderThread As System.Windows.Forms.PictureBox
	Public WithEvents imgBBodyStandThread As System.Windows.Forms.PictureBox
	Public WithEvents imgBBodyStandBody As System.Windows.Forms.PictureBox
	Public WithEvents fraBBodyTypes As System.Windows.Forms.GroupBox
	Public WithEvents cmdBParamNSizes As System.Windows.Forms.Button
	Public WithEvents optBParamStandard As System.Windows.Forms.RadioButton
	Public WithEvents cboBParamBodyDiameter As System.Windows.Forms.ComboBox
	Public WithEvents cboBParamAddWasher As System.Windows.Forms.ComboBox
	Public WithEvents chkBParamAddWasher As System.Windows.Forms.CheckBox
	Public WithEvents cboBParamAddNut As System.Windows.Forms.ComboBox
	Public WithEvents chkBParamAddNut As System.Windows.Forms.CheckBox
	Public WithEvents cboBParamLength As System.Windows.Forms.ComboBox
	Public WithEvents cboBParamThreads As System.Windows.Forms.ComboBox
	Public WithEvents cboBParamNSize As System.Windows.Forms.ComboBox
	Public WithEvents optBParamHeavy As System.Windows.Forms.RadioButton
	Public WithEvents lblBParamBodyDiameter As System.Windows.Forms.Label
	Public WithEvents lblBParamLength As System.Windows.Forms.Label
	Public WithEvents lblBParamThreads As System.Windows.Forms.Label
	Public WithEvents lblBParamNSize As System.Windows.Forms.Label
	Public WithEvents imgBParamDgmBot As System.Windows.Forms.PictureBox
	Public WithEvents imgBParamDgmMid As System.Windows.Forms.PictureBox
	Public WithEvents imgBParamDgmTop As System.Windows.Forms.PictureBox
	Public WithEvents fraBParameters As System.Windows.Forms.GroupBox
	Public WithEvents cboBCallout As System.Windows.Forms.ComboBox
	Public WithEvents chkBTransferCallout As System.Windows.Forms.CheckBox
	Public WithEvents chkBTransferThread As System.Windows.Forms.CheckBox
	Public WithEvents lblBCallout As System.Windows.Forms.Label
	Public WithEvents fraBCosmeticThread As System.Windows.Forms.GroupBox
	Public WithEvents _ctlTabs_TabPage0 As System.Windows.Forms.TabPage
	Public WithEvents optSHeadNone As System.Windows.Forms.RadioButton
	Public WithEvents optSHeadThumb As System.Windows.Forms.RadioButton
	Public WithEvents optSHeadWing As System.Windows.Forms.RadioButton
	Public WithEvents optSHeadOval As System.Windows.Forms.RadioButton
	Public WithEvents optSHeadCountersunk As System.Windows.Forms.RadioButton
#End Region
End Class
