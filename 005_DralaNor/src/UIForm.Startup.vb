' Sets up and drives the fastener dialog: loading it restores a saved screen position, fills every
' caption, tooltip and combo entry from the project resources, and limits the Tab-key order to the
' selected tab. Every method here works through the global g_pDlgInstance rather than Me, so that
' global must refer to this form. A control belongs to a tab when its Tag holds that tab's index
' as a number, and both InitializeTabWithFocus and the tab-change handler compare that Tag with
' ctlTabs.SelectedIndex. On a tab change the old and new indexes go to UIHelper.SetFormData before
' tab stops move. Closing saves the position under the same dialog key Load reads and clears the
' six server fields, while picture clicks pick a body type through UIHelper or check a nut size
' option directly.
Option Strict Off
Option Explicit On
Imports DralaNor.Globals_Renamed

Partial Friend Class UIForm
    Inherits System.Windows.Forms.Form

	#Region "Initialization and termination"
	
	
	#Region "General functions"
    'Sub-routine to set the text in the controls
    '-Parameters: none
    '-Return: none
    Public Sub SetControlsFromStringTable()
        ' Captions come from the resources at run time, not from the designer, so editing one
        ' resource string changes every control that shares it; the head types, body types,
        ' parameters, types and size frame captions are each reused on several tabs.
        fraBHeadTypes.Text = My.Resources.IDS_DG_FRAME_HEAD_TYPES ' IDS_DG_FRAME_HEAD_TYPES
        fraBBodyTypes.Text = My.Resources.IDS_DG_FRAME_BODY_TYPES ' IDS_DG_FRAME_BODY_TYPES
        fraBParameters.Text = My.Resources.IDS_DG_FRAME_PARAMETERS ' IDS_DG_FRAME_PARAMETERS
        fraSHeadTypes.Text = My.Resources.IDS_DG_FRAME_HEAD_TYPES ' IDS_DG_FRAME_HEAD_TYPES
        fraSBodyTypes.Text = My.Resources.IDS_DG_FRAME_BODY_TYPES ' IDS_DG_FRAME_BODY_TYPES
        ' Only the screw tab has a cross recess frame, so this string is used once.
        fraSCrossRecesses.Text = My.Resources.IDS_DG_FRAME_CROSS_RECESSES ' IDS_DG_FRAME_CROSS_RECESSES
        fraSParameters.Text = My.Resources.IDS_DG_FRAME_PARAMETERS ' IDS_DG_FRAME_PARAMETERS
        fraNTypes.Text = My.Resources.IDS_DG_FRAME_TYPES ' IDS_DG_FRAME_TYPES
        fraNSize.Text = My.Resources.IDS_DG_FRAME_SIZE ' IDS_DG_FRAME_SIZE
        fraWTypes.Text = My.Resources.IDS_DG_FRAME_TYPES ' IDS_DG_FRAME_TYPES
        fraWSize.Text = My.Resources.IDS_DG_FRAME_SIZE ' IDS_DG_FRAME_SIZE
        fraPinsType.Text = My.Resources.IDS_DG_FRAME_TYPES ' IDS_DG_FRAME_TYPES
        fraPSize.Text = My.Resources.IDS_DG_FRAME_SIZE ' IDS_DG_FRAME_SIZE
        fraRTypes.Text = My.Resources.IDS_DG_FRAME_TYPES ' IDS_DG_FRAME_TYPES
        fraRSize.Text = My.Resources.IDS_DG_FRAME_SIZE ' IDS_DG_FRAME_SIZE
        'Fary tooltips
        ToolTip1.SetToolTip(optBHeadHex, My.Resources.IDS_DG_BOLT_OPT_HEX)
        ' Head option buttons get only a tooltip here and no Text, so whatever caption or picture
        ' they show is left as it is; the bolt head group starts with optBHeadHex just above.
        ToolTip1.SetToolTip(optBHeadHexStruct, My.Resources.IDS_DG_BOLT_OPT_HEX_STRUCTURE)
        ToolTip1.SetToolTip(optBHeadSquare, My.Resources.IDS_DG_BOLT_OPT_SQUARE)
        ToolTip1.SetToolTip(optBHeadTHead, My.Resources.IDS_DG_BOLT_OPT_T_HEAD)
        ToolTip1.SetToolTip(optBHeadRound, My.Resources.IDS_DG_BOLT_OPT_ROUND)
        ToolTip1.SetToolTip(optBHeadRoundSquare, My.Resources.IDS_DG_BOLT_OPT_ROUND_HEAD_SQUARE_NECK)
        ToolTip1.SetToolTip(optBHeadCounterSunk, My.Resources.IDS_DG_BOLT_OPT_COUNTERSUNK)
        ToolTip1.SetToolTip(optBHeadRoundFin, My.Resources.IDS_DG_BOLT_OPT_ROUND_HEAD_FIN_NECK)
        'Screws (fary tooltips)
        ToolTip1.SetToolTip(optSHeadHex, My.Resources.IDS_DG_SCREW_OPT_HEX)
        ToolTip1.SetToolTip(optSHeadWasher, My.Resources.IDS_DG_SCREW_OPT_HEX_WASHER)
        ToolTip1.SetToolTip(optSHeadFlange, My.Resources.IDS_DG_SCREW_OPT_HEX_FLANGE)
        ToolTip1.SetToolTip(optSHeadCheese, My.Resources.IDS_DG_SCREW_OPT_CHEESE)
        ToolTip1.SetToolTip(optSHeadFillister, My.Resources.IDS_DG_SCREW_OPT_FILLISTER)
        ToolTip1.SetToolTip(optSHeadPan, My.Resources.IDS_DG_SCREW_OPT_PAN)
        ToolTip1.SetToolTip(optSHeadRound, My.Resources.IDS_DG_SCREW_OPT_ROUND)
        ToolTip1.SetToolTip(optSHeadSocket, My.Resources.IDS_DG_SCREW_OPT_SOCKET)
        ToolTip1.SetToolTip(optSHeadCountersunk, My.Resources.IDS_DG_SCREW_OPT_COUNTERSUNK)
        ToolTip1.SetToolTip(optSHeadOval, My.Resources.IDS_DG_SCREW_OPT_COUNTERSUNK_OVAL)
        ToolTip1.SetToolTip(optSHeadWing, My.Resources.IDS_DG_SCREW_OPT_WING)
        ToolTip1.SetToolTip(optSHeadThumb, My.Resources.IDS_DG_SCREW_OPT_THUMB)
        ToolTip1.SetToolTip(optSHeadNone, My.Resources.IDS_DG_SCREW_OPT_NO_HEAD)
        ' optSHeadNone is the only head option in this method that also gets a caption besides its
        ' tooltip, and it uses the shared IDS_NONE string rather than a dialog-specific one.
        optSHeadNone.Text = My.Resources.IDS_NONE
        'Screws (Pozidriv tooltips)
        ToolTip1.SetToolTip(optSCrossSlot, My.Resources.IDS_DG_SCREW_OPT_CR_SLOT)
        ' The cross recess options follow the same tooltip-only pattern, with optSCrossSlot, set
        ' just above, heading the group.
        ToolTip1.SetToolTip(optSCrossType2, My.Resources.IDS_DG_SCREW_OPT_CR_TYPE_II)
        ToolTip1.SetToolTip(optSCrossType1, My.Resources.IDS_DG_SCREW_OPT_CR_TYPE_1)
        ToolTip1.SetToolTip(optSCrossType1A, My.Resources.IDS_DG_SCREW_OPT_CR_TYPE_1A)
        ToolTip1.SetToolTip(optSCrossType3, My.Resources.IDS_DG_SCREW_OPT_CR_TYPE_III)
        ToolTip1.SetToolTip(optSCrossHex, My.Resources.IDS_DG_SCREW_OPT_CR_HEX)
        'Nuts
        ToolTip1.SetToolTip(optNTypesStandard, My.Resources.IDS_DG_NUTS_OPT_STANDARD)
        ToolTip1.SetToolTip(optNTypesWasherFace, My.Resources.IDS_DG_NUTS_OPT_WASHER_FACE)
        ToolTip1.SetToolTip(optNTypesInsertLocking, My.Resources.IDS_DG_NUTS_OPT_INSERT_LOCKING)
        ToolTip1.SetToolTip(optNTypesSelfLocking, My.Resources.IDS_DG_NUTS_OPT_SELF_LOCKING)
        ToolTip1.SetToolTip(optNTypesCastle, My.Resources.IDS_DG_NUTS_OPT_SLOTTED_CASTLE)
        ToolTip1.SetToolTip(optNTypesDome, My.Resources.IDS_DG_NUTS_OPT_DOME)
        ToolTip1.SetToolTip(optNTypesWing, My.Resources.IDS_DG_NUTS_OPT_WING)
        ToolTip1.SetToolTip(optNTypesSquare, My.Resources.IDS_DG_NUTS_OPT_SQUARE)
        'Washers
        ToolTip1.SetToolTip(optWTypesPlain, My.Resources.IDS_DG_WASHERS_OPT_PLAIN)
        ToolTip1.SetToolTip(optWTypesChamfered, My.Resources.IDS_DG_WASHERS_OPT_CHAMFERED)
        ToolTip1.SetToolTip(optWTypesSingleCoil, My.Resources.IDS_DG_WASHERS_OPT_SINGLE_COIL)
        ToolTip1.SetToolTip(optWTypesDoubleCoil, My.Resources.IDS_DG_WASHERS_OPT_DOUBLE_COIL)
        ToolTip1.SetToolTip(optWTypesRoundTaper, My.Resources.IDS_DG_WASHERS_OPT_ROUND_TAPER)
        ToolTip1.SetToolTip(optWTypesETeeth, My.Resources.IDS_DG_WASHERS_OPT_EXTERNAL_TEETH)
        ToolTip1.SetToolTip(optWTypesITeeth, My.Resources.IDS_DG_WASHERS_OPT_INTERNAL_TEETH)
        ToolTip1.SetToolTip(optWTypesCrinkle, My.Resources.IDS_DG_WASHERS_OPT_CRINKLE)
        ToolTip1.SetToolTip(optWTypesSquare, My.Resources.IDS_DG_WASHERS_OPT_SQUARE)
        'Pins
        ToolTip1.SetToolTip(optPTypesParallel, My.Resources.IDS_DG_PINS_OPT_PARALLEL)
        ToolTip1.SetToolTip(optPTypesCotter, My.Resources.IDS_DG_PINS_OPT_COTTER)
        ToolTip1.SetToolTip(optPTypesTaper, My.Resources.IDS_DG_PINS_OPT_TAPER)
        ToolTip1.SetToolTip(optPTypesSpring, My.Resources.IDS_DG_PINS_OPT_SPRING_TENSION)
        ToolTip1.SetToolTip(optPTypesGrooved, My.Resources.IDS_DG_PINS_OPT_GROOVED)
        'Rings
        ToolTip1.SetToolTip(optRTypesExternal, My.Resources.IDS_DG_RINGS_OPT_EXTERNAL)
        ToolTip1.SetToolTip(optRTypesLugExternal, My.Resources.IDS_DG_RINGS_OPT_LUG_EXTERNAL)
        ToolTip1.SetToolTip(optRTypesInternal, My.Resources.IDS_DG_RINGS_OPT_INTERNAL)
        ToolTip1.SetToolTip(optRTypesERing, My.Resources.IDS_DG_RINGS_OPT_ERING)
        ToolTip1.SetToolTip(optRTypesESL, My.Resources.IDS_DG_RINGS_OPT_EXTERNAL_SELF_LOCKING)
        ToolTip1.SetToolTip(optRTypesISL, My.Resources.IDS_DG_RINGS_OPT_INTERNAL_SELF_LOCKING)
        'Bolts
        optBBodyStandard.Text = My.Resources.IDS_DG_OPT_STANDARD ' IDS_DG_OPT_STANDARD
        optBBodyShoulder.Text = My.Resources.IDS_DG_OPT_SHOULDER ' IDS_DG_OPT_SHOULDER
        optBBodyReduced.Text = My.Resources.IDS_DG_OPT_REDUCED ' IDS_DG_OPT_REDUCED
        ' Items.Item(n) replaces an entry that already exists, so cboBParamWeight must hold at
        ' least two items from the designer; assigning an index past the end throws
        ' ArgumentOutOfRangeException. Replacing in place keeps the item count and order and
        ' changes only the text.
        cboBParamWeight.Items.Item(0) = My.Resources.IDS_DG_OPT_STANDARD
        cboBParamWeight.Items.Item(1) = My.Resources.IDS_DG_OPT_HEAVY
        lblBParamNSize.Text = My.Resources.IDS_DG_LBL_NOMINAL_SIZE ' IDS_DG_LBL_NOMINAL_SIZE
        lblBParamBodyDiameter.Text = My.Resources.IDS_DG_LBL_BODY_DIAMETER ' IDS_DG_LBL_BODY_DIAMETER
        lblBParamThreads.Text = My.Resources.IDS_DG_LBL_THREADS_PER_INCH ' IDS_DG_LBL_THREADS_PER_INCH
        lblBParamLength.Text = My.Resources.IDS_DG_LBL_LENGTH ' IDS_DG_LBL_LENGTH
        chkBParamAddNut.Text = My.Resources.IDS_DG_CHK_ADD_NUT ' IDS_DG_CHK_ADD_NUT
        chkBParamAddWasher.Text = My.Resources.IDS_DG_CHK_ADD_WASHER ' IDS_DG_CHK_ADD_WASHER
        'Screws
        optSBodyStandard.Text = My.Resources.IDS_DG_OPT_STANDARD ' IDS_DG_OPT_STANDARD
        optSBodyShoulder.Text = My.Resources.IDS_DG_OPT_SHOULDER ' IDS_DG_OPT_SHOULDER
        optSBodyReduced.Text = My.Resources.IDS_DG_OPT_REDUCED ' IDS_DG_OPT_REDUCED
        ' The no-body option exists only for screws, so bolts have three body captions and screws
        ' four.
        optSBodyNoBody.Text = My.Resources.IDS_DG_OPT_NO_BODY ' IDS_DG_OPT_NO_BODY
        lblSParamNSize.Text = My.Resources.IDS_DG_LBL_NOMINAL_SIZE ' IDS_DG_LBL_NOMINAL_SIZE
        lblSParamThreads.Text = My.Resources.IDS_DG_LBL_THREADS_PER_INCH ' IDS_DG_LBL_THREADS_PER_INCH
        lblSParamLength.Text = My.Resources.IDS_DG_LBL_LENGTH ' IDS_DG_LBL_LENGTH
        lblSParamPointTypes.Text = My.Resources.IDS_DG_LBL_POINT_TYPES
        lblSParamBodyDiameter.Text = My.Resources.IDS_DG_LBL_BODY_DIAMETER
        'Screw Point Types
        cboSParamPointTypes.Items.Item(0) = My.Resources.IDS_DG_CBO_POINT_TYPES_FLAT
        ' Indexes 0 to 4 give the point list the order flat, chamfered, round, cone, self-tapping;
        ' the combo must already hold five items, and moving a line here changes which text each
        ' index shows.
        cboSParamPointTypes.Items.Item(1) = My.Resources.IDS_DG_CBO_POINT_TYPES_CHAMFERED
        cboSParamPointTypes.Items.Item(2) = My.Resources.IDS_DG_CBO_POINT_TYPES_ROUND
        cboSParamPointTypes.Items.Item(3) = My.Resources.IDS_DG_CBO_POINT_TYPES_CONE
        cboSParamPointTypes.Items.Item(4) = My.Resources.IDS_DG_CBO_POINT_TYPES_SELF_TAPPING
        'Nuts
        optNSizeJam.Text = My.Resources.IDS_DG_OPT_JAM ' IDS_DG_OPT_JAM
        ' The nut size options run jam, standard, heavy, and the standard and heavy captions are
        ' the same strings used for the bolt weight combo.
        optNSizeStandard.Text = My.Resources.IDS_DG_OPT_STANDARD ' IDS_DG_OPT_STANDARD
        optNSizeHeavy.Text = My.Resources.IDS_DG_OPT_HEAVY ' IDS_DG_OPT_HEAVY
        lblNSizeNSize.Text = My.Resources.IDS_DG_LBL_NOMINAL_SIZE ' IDS_DG_LBL_NOMINAL_SIZE
        lblNSizeThreads.Text = My.Resources.IDS_DG_LBL_THREADS_PER_INCH ' IDS_DG_LBL_THREADS_PER_INCH
        'Washers
        lblWSizeNSize.Text = My.Resources.IDS_DG_LBL_NOMINAL_SIZE ' IDS_DG_LBL_NOMINAL_SIZE
        ' Washer widths get captions but no tooltips, unlike the washer type options above.
        optWSizeNarrow.Text = My.Resources.IDS_DG_OPT_NARROW ' IDS_DG_OPT_NARROW
        optWSizeRegular.Text = My.Resources.IDS_DG_OPT_REGULAR ' IDS_DG_OPT_REGULAR
        optWSizeWide.Text = My.Resources.IDS_DG_OPT_WIDE ' IDS_DG_OPT_WIDE
        'Pins
        lblPSizeNSize.Text = My.Resources.IDS_DG_LBL_NOMINAL_SIZE ' IDS_DG_LBL_NOMINAL_SIZE
        lblPSizeLength.Text = My.Resources.IDS_DG_LBL_LENGTH ' IDS_DG_LBL_LENGTH
        'Rings
        lblRSizeShaftDiameter.Text = My.Resources.IDS_DG_LBL_SHAFT_DIAMETER ' IDS_DG_LBL_SHAFT_DIAMETER
        ' Rings have no nominal size label, only shaft and housing diameter labels. The material
        ' label that follows is not tied to a tab-specific control name.
        lblRSizeHousingDiameter.Text = My.Resources.IDS_DG_LBL_HOUSING_DIAMETER ' IDS_DG_LBL_HOUSING_DIAMETER
        lblMaterial.Text = My.Resources.IDS_DG_LBL_MATERIAL ' IDS_DG_LBL_MATERIAL

		'Add unit options
		optEnglish.Text = My.Resources.IDS_DG_OPT_ENGLISH ' IDS_DG_OPT_ENGLISH
		' The unit options get captions only, with no tooltip.
		optMetric.Text = My.Resources.IDS_DG_OPT_METRIC ' IDS_DG_OPT_METRIC

		'Add OK and Cancel button captions
        cmdOK.Text = My.Resources.IDS_DG_BTN_OK ' IDS_DG_BTN_OK
        cmdCancel.Text = My.Resources.IDS_DG_BTN_CANCEL   'IDS_DG_BTN_CANCEL

        ' The bolt, screw and nut tabs each have a cosmetic thread frame that shares one caption;
        ' the transfer check boxes and callout labels below follow the same pattern of one string
        ' for three tabs.
        fraBCosmeticThread.Text = My.Resources.IDS_COSMETIC_THREADS
        fraSCosmeticThreads.Text = My.Resources.IDS_COSMETIC_THREADS
        fraNCosmeticThreads.Text = My.Resources.IDS_COSMETIC_THREADS

        'IR-014672
        chkBTransferThread.Text = My.Resources.IDS_CS_TRANSFER_THREAD
        ' The thread and callout transfer check boxes exist only on the bolt, screw and nut tabs,
        ' as do the callout labels.
        chkSTransferThread.Text = My.Resources.IDS_CS_TRANSFER_THREAD
        chkNTransferThread.Text = My.Resources.IDS_CS_TRANSFER_THREAD

        chkBTransferCallout.Text = My.Resources.IDS_CS_TRANSFER_CALLOUT
        chkSTransferCallout.Text = My.Resources.IDS_CS_TRANSFER_CALLOUT
        chkNTransferCallout.Text = My.Resources.IDS_CS_TRANSFER_CALLOUT

        lblBCallout.Text = My.Resources.IDS_THREAD_CALLOUT
        lblSCallout.Text = My.Resources.IDS_THREAD_CALLOUT
        lblNCallout.Text = My.Resources.IDS_THREAD_CALLOUT


        ' The bolt's add-nut list reuses the nut tooltip strings, but in its own order: square is
        ' at index 4, ahead of slotted castle, dome and wing, while on the nut tab square comes
        ' last. All eight items must already exist in the combo.
        cboBParamAddNut.Items.Item(0) = My.Resources.IDS_DG_NUTS_OPT_STANDARD
        cboBParamAddNut.Items.Item(1) = My.Resources.IDS_DG_NUTS_OPT_WASHER_FACE
        cboBParamAddNut.Items.Item(2) = My.Resources.IDS_DG_NUTS_OPT_INSERT_LOCKING
        cboBParamAddNut.Items.Item(3) = My.Resources.IDS_DG_NUTS_OPT_SELF_LOCKING
        cboBParamAddNut.Items.Item(4) = My.Resources.IDS_DG_NUTS_OPT_SQUARE
        cboBParamAddNut.Items.Item(5) = My.Resources.IDS_DG_NUTS_OPT_SLOTTED_CASTLE
        cboBParamAddNut.Items.Item(6) = My.Resources.IDS_DG_NUTS_OPT_DOME
        cboBParamAddNut.Items.Item(7) = My.Resources.IDS_DG_NUTS_OPT_WING
        'Bolt Add Washer
        cboBParamAddWasher.Items.Item(0) = My.Resources.IDS_DG_WASHERS_OPT_PLAIN
        ' Indexes 0 to 8 of the add-washer list, starting with plain at index 0 on the line above,
        ' follow the same order as the washer tab's tooltips, so the combo must already hold nine
        ' items.
        cboBParamAddWasher.Items.Item(1) = My.Resources.IDS_DG_WASHERS_OPT_CHAMFERED
        cboBParamAddWasher.Items.Item(2) = My.Resources.IDS_DG_WASHERS_OPT_SINGLE_COIL
        cboBParamAddWasher.Items.Item(3) = My.Resources.IDS_DG_WASHERS_OPT_DOUBLE_COIL
        cboBParamAddWasher.Items.Item(4) = My.Resources.IDS_DG_WASHERS_OPT_ROUND_TAPER
        cboBParamAddWasher.Items.Item(5) = My.Resources.IDS_DG_WASHERS_OPT_EXTERNAL_TEETH
        cboBParamAddWasher.Items.Item(6) = My.Resources.IDS_DG_WASHERS_OPT_INTERNAL_TEETH
        cboBParamAddWasher.Items.Item(7) = My.Resources.IDS_DG_WASHERS_OPT_CRINKLE
        cboBParamAddWasher.Items.Item(8) = My.Resources.IDS_DG_WASHERS_OPT_SQUARE
    End Sub
    'Sub-routine to initialize the first tab with focus
    '-Parameters: none
    '-Return: none
    Public Sub InitializeTabWithFocus()
        'Determine the index of the first tab and set the
        'focus to it
        Dim iIndex As Short
        ' Only the form's direct child controls are visited, so a control nested inside another
        ' container is not checked. A numeric Tag names the tab a control belongs to: for example,
        ' Tag "2" with SelectedIndex 2 gets TabStop True. Controls with a non-numeric Tag are
        ' skipped. This loop only turns tab stops on and never off, so the caller must clear stale
        ' stops first, as UIForm_Load does.
        For iIndex = 0 To g_pDlgInstance.Controls.Count - 1
            If IsNumeric(g_pDlgInstance.Controls(iIndex).Tag) Then
                If CShort(g_pDlgInstance.Controls(iIndex).Tag) = g_pDlgInstance.ctlTabs.SelectedIndex Then
                    g_pDlgInstance.Controls.Item(iIndex).TabStop = True
                End If
            End If
        Next iIndex
    End Sub

    ''' <summary>
    ''' Runs each time the selected tab changes. The index of the tab being left comes from a Static
    ''' local that keeps its value between calls and is rewritten at the end. The handler then
    ''' clears the display text and lets UIHelper.SetFormData act on the old and new indexes. Only
    ''' after that does it move tab stops from the old tab's tagged controls to the new tab's.
    ''' </summary>
    Private Sub ctlTabs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ctlTabs.SelectedIndexChanged
        'Save the previous tab index so as to be able to verify
        'the data while resetting the previous flag upon leaving
        'that tab
        Static iPrevTabIndex As Short = ctlTabs.SelectedIndex
        Dim iPreviousTabIndex As Integer
        Dim iCurrentTabIndex As Integer

        ' The saved index is copied before anything else runs, so SetFormData and the loop below
        ' work on the tab being left even though the Static is overwritten at the end.
        iPreviousTabIndex = iPrevTabIndex
        iCurrentTabIndex = g_pDlgInstance.ctlTabs.SelectedIndex

        'Clear the display text
        UIHelper.SetDisplayText("")

        'Verify the entered selections.  If no error, this flag is set to true
        'Branch to the tab selected
        UIHelper.SetFormData(iPreviousTabIndex, iCurrentTabIndex)

        Dim iIndex As Short
        ' Both checks run on every tagged control with no ElseIf. When the two indexes are equal,
        ' a control first loses its tab stop and then gets it back. For example, leaving tab 1 for
        ' tab 3 sets TabStop False on controls tagged 1 and True on those tagged 3, and leaves
        ' every other tag as it was.
        For iIndex = 0 To g_pDlgInstance.Controls.Count - 1
            If IsNumeric(g_pDlgInstance.Controls(iIndex).Tag) Then
                'Lose the focus from the tabstop for the previous tab
                If CShort(g_pDlgInstance.Controls(iIndex).Tag) = iPreviousTabIndex Then
                    g_pDlgInstance.Controls.Item(iIndex).TabStop = False
                End If
                'Give the tabstop to the controls of the current tab
                If CShort(g_pDlgInstance.Controls(iIndex).Tag) = g_pDlgInstance.ctlTabs.SelectedIndex Then
                    g_pDlgInstance.Controls.Item(iIndex).TabStop = True
                End If
            End If
        Next iIndex

        'Save current tab pressed to be used in tab_click
        'next time and set all other data
        iPrevTabIndex = ctlTabs.SelectedIndex
    End Sub
    'UPGRADE_WARNING: Event UIForm.Activate may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub UIForm_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        ' Activated fires each time the form becomes the active window, not only when it is first
        ' shown, so UIHelper.OnFormActivate can run many times while the dialog is open.
        UIHelper.OnFormActivate()
    End Sub

    ''' <summary>
    ''' Prepares the dialog in this order: apply the system font, restore the saved position, load
    ''' all strings, and then rebuild the tab order for the selected tab.
    ''' </summary>
    Private Sub UIForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim iIndex As Short
        Dim lTop As Integer
        Dim lLeft As Integer
        Dim tDialog As New ICAOCommon.DialogUtils
        Dim oSystemUtils As New ICAOCommon.ICSystemUtils
        oSystemUtils.SetDefaultSystemFont(Me, True)

        'Set the dialog position
        tDialog.GetStartPosition(ICAOCommon.DialogUtils.ICToolDialogs.icFastenerDlg, lLeft, lTop)
        ' lLeft and lTop are passed to GetStartPosition under the icFastenerDlg key and read back
        ' afterward. Whatever they hold then, starting from 0, becomes the form's Left and Top;
        ' FormClosed writes this same key.
        With g_pDlgInstance
            .Top = lTop
            .Left = lLeft
        End With
        'Since all dialogs share the same string table, there is one subroutine
        'to set the strings for all controls and frames. This sub-routine is
        'called for each dialog.
        SetControlsFromStringTable()

        ' Every tagged control is first removed from the tab order, because InitializeTabWithFocus
        ' only sets stops to True. Clearing first leaves just the selected tab's controls
        ' reachable with the Tab key.
        For iIndex = 0 To g_pDlgInstance.Controls.Count - 1
            If IsNumeric(g_pDlgInstance.Controls(iIndex).Tag) Then
                'Lose the focus from the tabstop for the previous tab
                g_pDlgInstance.Controls.Item(iIndex).TabStop = False
            End If
        Next iIndex
        InitializeTabWithFocus()
        ' The utility reference is dropped once the font is set; tDialog simply goes out of scope.
        oSystemUtils = Nothing
    End Sub
    'Since all forms handled in ANY task can fire an unload event at
    'any time, any control reference that needs to be saved without
    'causing a crash needs to be handled here.
    Private Sub UIForm_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As FormClosedEventArgs) Handles Me.FormClosed
        ' Saves the current Left and Top of g_pDlgInstance under the same icFastenerDlg key that
        ' UIForm_Load reads, so the next load starts from here.
        Dim tDialog As New ICAOCommon.DialogUtils
        tDialog.SetStartPosition(ICAOCommon.DialogUtils.ICToolDialogs.icFastenerDlg, g_pDlgInstance.Left, g_pDlgInstance.Top)

        ' The bolt, screw, nut, washer, pin and ring server fields are cleared after the position
        ' is saved, releasing this form's references to them when it closes.
        m_cBoltServer = Nothing
        m_cScrewServer = Nothing
        m_cNutServer = Nothing
        m_cWasherServer = Nothing
        m_cPinServer = Nothing
        m_cRingServer = Nothing

    End Sub
    #End Region
	
	#Region "Image click functions"
	
	'Bolt images
	
    Private Sub imgBBodyReducedBody_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles imgBBodyReducedBody.Click
		' The body picture and the thread picture of each bolt body style select the same
		' BoltBodyTypes value, so either half of the drawing can be clicked. The choice goes
		' through UIHelper.SetBoltBodyType rather than setting an option button here.
		UIHelper.SetBoltBodyType(Fastener.BoltBodyTypes.Reduced)
	End Sub
	
    Private Sub imgBBodyReducedThread_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles imgBBodyReducedThread.Click
		UIHelper.SetBoltBodyType(Fastener.BoltBodyTypes.Reduced)
	End Sub
	
    Private Sub imgBBodyShoulderBody_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles imgBBodyShoulderBody.Click
		' The shoulder pair maps to Shoulder, in the same way the reduced pair maps to Reduced.
		UIHelper.SetBoltBodyType(Fastener.BoltBodyTypes.Shoulder)
	End Sub
	
    Private Sub imgBBodyShoulderThread_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles imgBBodyShoulderThread.Click
		UIHelper.SetBoltBodyType(Fastener.BoltBodyTypes.Shoulder)
	End Sub
	
    Private Sub imgBBodyStandBody_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles imgBBodyStandBody.Click
		' The standard pair maps to Standard.
		UIHelper.SetBoltBodyType(Fastener.BoltBodyTypes.Standard)
	End Sub
	
    Private Sub imgBBodyStandThread_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles imgBBodyStandThread.Click
		UIHelper.SetBoltBodyType(Fastener.BoltBodyTypes.Standard)
	End Sub
	
	'Nut images
	
    Private Sub imgNSizeHeavy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles imgNSizeHeavy.Click
		' Nut size pictures check the matching option button directly instead of going through
		' UIHelper. Setting Checked to True on a RadioButton unchecks its siblings in the same
		' container and raises CheckedChanged when the value changes, so that button's handlers
		' run as if it had been clicked.
		g_pDlgInstance.optNSizeHeavy.Checked = True
	End Sub
	
    Private Sub imgNSizeJam_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles imgNSizeJam.Click
		g_pDlgInstance.optNSizeJam.Checked = True
	End Sub
	
    Private Sub imgNSizeStandard_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles imgNSizeStandard.Click
		g_pDlgInstance.optNSizeStandard.Checked = True
	End Sub
	
	'Screw images
	
    Private Sub imgSBodyHexBody_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles imgSBodyHexBody.Click
		' The hex body and hex screw pictures both map to ScrewBodyTypes.Standard, and
		' imgSBodyNoHead maps to NoBody, so the picture names do not follow the enum names. Go by
		' the value each handler passes.
		UIHelper.SetScrewBodyType(Fastener.ScrewBodyTypes.Standard)
	End Sub
	
    Private Sub imgSBodyHexScrew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles imgSBodyHexScrew.Click
		UIHelper.SetScrewBodyType(Fastener.ScrewBodyTypes.Standard)
	End Sub
	
    Private Sub imgSBodyNoHead_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles imgSBodyNoHead.Click
		UIHelper.SetScrewBodyType(Fastener.ScrewBodyTypes.NoBody)
	End Sub
	
    Private Sub imgSBodyReducedBody_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles imgSBodyReducedBody.Click
		' The two reduced screw pictures both map to Reduced.
		UIHelper.SetScrewBodyType(Fastener.ScrewBodyTypes.Reduced)
	End Sub
	
    Private Sub imgSBodyReducedScrew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles imgSBodyReducedScrew.Click
		UIHelper.SetScrewBodyType(Fastener.ScrewBodyTypes.Reduced)
	End Sub
	
    Private Sub imgSBodyShoulderBody_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles imgSBodyShoulderBody.Click
		' The two shoulder screw pictures both map to Shoulder through the same UIHelper call.
		UIHelper.SetScrewBodyType(Fastener.ScrewBodyTypes.Shoulder)
	End Sub
	
    Private Sub imgSBodyShoulderScrew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles imgSBodyShoulderScrew.Click
		UIHelper.SetScrewBodyType(Fastener.ScrewBodyTypes.Shoulder)
	End Sub
	#End Region
   	#End Region
    
End Class
