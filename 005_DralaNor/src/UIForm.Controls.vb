Partial Friend Class UIForm
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Declaring these fields WithEvents lets handlers attach through Handles clauses. Assigning
	''' another control to a field moves those handlers onto it and detaches them from the old one,
	''' so replace a control only through its field.
	''' </summary>
	Public WithEvents optSHeadSocket As System.Windows.Forms.RadioButton
	''' <summary>
	''' Moving the check from one radio button to another raises CheckedChanged twice, once on the
	''' button being cleared and once on the one being set, so a handler shared by these options
	''' should act only when its sender's Checked is True.
	''' </summary>
	Public WithEvents optSHeadRound As System.Windows.Forms.RadioButton
	Public WithEvents optSHeadPan As System.Windows.Forms.RadioButton
	Public WithEvents optSHeadFillister As System.Windows.Forms.RadioButton
	Public WithEvents optSHeadCheese As System.Windows.Forms.RadioButton
	Public WithEvents optSHeadFlange As System.Windows.Forms.RadioButton
	Public WithEvents optSHeadWasher As System.Windows.Forms.RadioButton
	Public WithEvents optSHeadHex As System.Windows.Forms.RadioButton
	''' <summary>
	''' Radio buttons exclude one another only among siblings of the same parent container, so an
	''' option moved into another container stops clearing the others here.
	''' </summary>
	Public WithEvents fraSHeadTypes As System.Windows.Forms.GroupBox
	Public WithEvents optSBodyReduced As System.Windows.Forms.RadioButton
	Public WithEvents optSBodyNoBody As System.Windows.Forms.RadioButton
	Public WithEvents optSBodyShoulder As System.Windows.Forms.RadioButton
	Public WithEvents optSBodyStandard As System.Windows.Forms.RadioButton
	''' <summary>
	''' A picture box shows whatever its Image holds; setting Image to Nothing blanks it but keeps
	''' the control and any attached handlers.
	''' </summary>
	Public WithEvents imgSBodyReducedBody As System.Windows.Forms.PictureBox
	Public WithEvents imgSBodyReducedScrew As System.Windows.Forms.PictureBox
	Public WithEvents imgSBodyNoHead As System.Windows.Forms.PictureBox
	Public WithEvents imgSBodyShoulderScrew As System.Windows.Forms.PictureBox
	Public WithEvents imgSBodyShoulderBody As System.Windows.Forms.PictureBox
	Public WithEvents imgSBodyHexScrew As System.Windows.Forms.PictureBox
	Public WithEvents imgSBodyHexBody As System.Windows.Forms.PictureBox
	Public WithEvents fraSBodyTypes As System.Windows.Forms.GroupBox
	''' <summary>
	''' Handlers on these combo boxes also fire when code changes the selection, not only when the
	''' user does. Filling one list from another's handler can therefore trigger further handlers in
	''' turn.
	''' </summary>
	Public WithEvents cboSBDiamBodyDiameter As System.Windows.Forms.ComboBox
	''' <summary>
	''' Click fires for a mouse click, for keyboard activation and for PerformClick, so a handler
	''' here cannot assume the mouse was used.
	''' </summary>
	Public WithEvents cmdSParamNSizes As System.Windows.Forms.Button
	Public WithEvents cboSParamPointTypes As System.Windows.Forms.ComboBox
	''' <summary>
	''' When a list is empty or nothing is picked, SelectedIndex is -1 and SelectedItem is Nothing,
	''' so code reading these boxes must test for that before indexing a matching table.
	''' </summary>
	Public WithEvents cboSParamLength As System.Windows.Forms.ComboBox
	Public WithEvents cboSParamThreads As System.Windows.Forms.ComboBox
	Public WithEvents cboSParamNSize As System.Windows.Forms.ComboBox
	Public WithEvents lblSParamBodyDiameter As System.Windows.Forms.Label
	Public WithEvents lblSParamPointTypes As System.Windows.Forms.Label
	Public WithEvents lblSParamLength As System.Windows.Forms.Label
	Public WithEvents lblSParamThreads As System.Windows.Forms.Label
	Public WithEvents lblSParamNSize As System.Windows.Forms.Label
	Public WithEvents imgSParamDgmBottom As System.Windows.Forms.PictureBox
	Public WithEvents imgSParamDgmTop As System.Windows.Forms.PictureBox
	Public WithEvents fraSParameters As System.Windows.Forms.GroupBox
	''' <summary>
	''' These recess options share one exclusive set only while they sit directly in the same
	''' parent; checking one in code clears its siblings just as a click does.
	''' </summary>
	Public WithEvents optSCrossType1 As System.Windows.Forms.RadioButton
	Public WithEvents optSCrossType2 As System.Windows.Forms.RadioButton
	Public WithEvents optSCrossHex As System.Windows.Forms.RadioButton
	Public WithEvents optSCrossType3 As System.Windows.Forms.RadioButton
	Public WithEvents optSCrossType1A As System.Windows.Forms.RadioButton
	Public WithEvents optSCrossSlot As System.Windows.Forms.RadioButton
	Public WithEvents fraSCrossRecesses As System.Windows.Forms.GroupBox
	Public WithEvents cboSCallout As System.Windows.Forms.ComboBox
	''' <summary>
	''' Setting Checked from code raises CheckedChanged exactly as a user click does, so
	''' initialising these boxes also runs their handlers.
	''' </summary>
	Public WithEvents chkSTransferThread As System.Windows.Forms.CheckBox
	Public WithEvents chkSTransferCallout As System.Windows.Forms.CheckBox
	Public WithEvents lblSCallout As System.Windows.Forms.Label
	Public WithEvents fraSCosmeticThreads As System.Windows.Forms.GroupBox
	Public WithEvents _ctlTabs_TabPage1 As System.Windows.Forms.TabPage
	''' <summary>
	''' These options follow the same sibling rule, so they stay independent of the radio buttons
	''' above only while they have a different parent container.
	''' </summary>
	Public WithEvents optNTypesStandard As System.Windows.Forms.RadioButton
	Public WithEvents optNTypesWasherFace As System.Windows.Forms.RadioButton
	Public WithEvents optNTypesInsertLocking As System.Windows.Forms.RadioButton
	Public WithEvents optNTypesSelfLocking As System.Windows.Forms.RadioButton
	Public WithEvents optNTypesCastle As System.Windows.Forms.RadioButton
	Public WithEvents optNTypesDome As System.Windows.Forms.RadioButton
	Public WithEvents optNTypesWing As System.Windows.Forms.RadioButton
	Public WithEvents optNTypesSquare As System.Windows.Forms.RadioButton
	Public WithEvents fraNTypes As System.Windows.Forms.GroupBox
End Class
