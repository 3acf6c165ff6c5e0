' Backs the hole dialog: each combo box's Leave or Validating handler copies its text into
' DropBoxValue and passes it to ValidateInput, and threaded holes are then recomputed through
' ThreadRatio. The form holds a snapshot of the hole data for cancelling, the current threading
' standard, and two flags. m_bInitialzing mutes change handlers while InitializeComponent applies
' designer values. m_bFormClosedDirectly tells FormClosed whether to restore the snapshot through
' Commands.ClickCancel. Load must run StartProgram before SetValues, and OK closes only when
' Errors returns zero. Fit and taper-thread tables are read at the combo index plus one.
Option Strict Off
Option Explicit On

Imports ICAOCommon
Imports ICAOStandard.frmThreadTable
Imports ICAOStandard.ThreadingStandards
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Drawing.Image
Imports System.Windows
Imports System.Windows.Forms
Imports System.Windows.Forms.MessageBox

Partial Friend Class UIForm


#Region "Diagrams"
    ''' <summary>
    ''' Scratch text shared by the handlers; cboThreadDepth_Leave reads the value left here by the
    ''' depth combo's TextChanged or SelectedIndexChanged rather than rereading the box.
    ''' </summary>
    Public DropBoxValue As String
    ''' <summary>
    ''' Read and written only through ShownForInitialDrop; nothing in this form acts on it.
    ''' </summary>
    Private m_bShownForDrop As Boolean
    Private m_bSuppressDiameterWarning As Boolean
    ''' <summary>
    ''' Set by SetThreadingStandard, and replaced by a fresh empty standard when the hole diameter
    ''' is cleared. It is passed to every UpdateThreadsPerInch call.
    ''' </summary>
    Private m_pThreadStandards As ICAOStandard.ThreadingStandards
    ''' <summary>
    ''' Hole data kept for a cancel. StartProgram receives it on load, and FormClosed passes it to
    ''' ClickCancel unless OK closed the form.
    ''' </summary>
    Private m_pCancelData As HoleData
#End Region

    ''' <summary>
    ''' Starts True so the change handlers that fire while InitializeComponent sets designer
    ''' properties return at once; the constructor clears it before any user input can arrive.
    ''' </summary>
    Private m_bInitialzing As Boolean = True
    Private m_bFormClosedDirectly As Boolean

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        m_bInitialzing = False
        ' Runs after the flag is cleared, so the resets inside do not depend on the designer
        ' having raised any events.
        Form_Initialize_Renamed()
    End Sub

    Private Sub cboUnits_SelectedIndexChanged(eventSender As Object, eventArgs As EventArgs) Handles cboUnits.SelectedIndexChanged
        'set units to the hole data object
        If m_bInitialzing Then Return
        ' Skipped during construction, so selecting the default unit in the designer does not
        ' reach ClickUnits.
        Commands.ClickUnits(Me, cboUnits.SelectedIndex)
    End Sub

    Private Sub Form_Initialize_Renamed()
        m_bShownForDrop = False
        m_bSuppressDiameterWarning = False
        m_pCancelData = Nothing
        ' True means a close that did not go through OK (Cancel or the close box). FormClosed then
        ' treats it as a cancel.
        m_bFormClosedDirectly = True
    End Sub

    Public Property CancelHoleData As HoleData
        Get
            CancelHoleData = m_pCancelData
        End Get
        Set(ByVal Value As HoleData)
            m_pCancelData = Value
        End Set
    End Property

    Public Property DiameterWarningSuppressed As Boolean
        Get
            ' Also reports True while Initialize.Initializing is set. cmdSettingsApply sets that
            ' flag, so the transfer-thread prompt stays hidden while saved settings are applied.
            DiameterWarningSuppressed = m_bSuppressDiameterWarning Or Initialize.Initializing
        End Get
        Set(ByVal Value As Boolean)
            m_bSuppressDiameterWarning = Value
        End Set
    End Property

    Public Property ShownForInitialDrop As Boolean
        Get
            ShownForInitialDrop = m_bShownForDrop
        End Get
        Set(ByVal Value As Boolean)
            m_bShownForDrop = Value
        End Set
    End Property

    ''' <summary>
    ''' Replaces the stored standard with the caller's object. The parameter is ByRef, but this
    ''' method never assigns to it.
    ''' </summary>
    Public Sub SetThreadingStandard(ByRef pStandard As ICAOStandard.ThreadingStandards)
        If (m_pThreadStandards IsNot Nothing) Then
            m_pThreadStandards = Nothing
        End If
        m_pThreadStandards = pStandard
    End Sub

    Public Function GetTooltip() As Windows.Forms.ToolTip
        Return Me.ToolTip1
    End Function

    Private Sub cboBottomAngle_Enter(eventSender As Object, eventArgs As EventArgs) Handles cboBottomAngle.Enter
        pctDiagram.Image = My.Resources.bmp134
    End Sub

    Private Sub cboBottomAngle_Leave(eventSender As Object, eventArgs As EventArgs) Handles cboBottomAngle.Leave
        DropBoxValue = cboBottomAngle.Text
        If (Not IsNumeric(DropBoxValue) OrElse CDbl(DropBoxValue) <= 0 OrElse CDbl(DropBoxValue) > 180) Then
            ' An empty, non-numeric or out-of-range entry (anything outside 0 < angle <= 180) is
            ' replaced with 180 minus twice Variable(1, 6), formatted to four decimals. For
            ' example, a stored 59 gives 62.
            AddToBox(cboBottomAngle, AfxCDbl(String.Format("{0:#.####}", 180 - Initialize.HoleVariables.Variable(1, 6).Value * 2)), Me)
        Else
            ValidateInput(cboBottomAngle, DropBoxValue, Me)
        End If

        ' The picture is refreshed for the stored hole type, undoing the diagram the Enter handler
        ' swapped in.
        SetPictures(UIHelper.intHoleType, Me)
    End Sub

    Private Sub cboCBDepth_Enter(eventSender As Object, eventArgs As EventArgs) Handles cboCBDepth.Enter

    End Sub

    Private Sub cboCBDepth_Leave(eventSender As Object, eventArgs As EventArgs) Handles cboCBDepth.Leave
        DropBoxValue = cboCBDepth.Text
        ValidateInput(cboCBDepth, DropBoxValue, Me)

        'update thread ratio
        If (chkThread.CheckState = CheckState.Checked) Then ThreadRatio(Me)

    End Sub

    Private Sub cboCBDiameter_Enter(eventSender As Object, eventArgs As EventArgs) Handles cboCBDiameter.Enter

    End Sub

    Private Sub cboCBDiameter_Leave(eventSender As Object, eventArgs As EventArgs) Handles cboCBDiameter.Leave
        DropBoxValue = cboCBDiameter.Text
        ValidateInput(cboCBDiameter, DropBoxValue, Me)

        If (chkThread.CheckState = CheckState.Checked) Then ThreadRatio(Me)
    End Sub

    Private Sub cboCSAngle_Enter(eventSender As Object, eventArgs As EventArgs) Handles cboCSAngle.Enter

    End Sub

    Private Sub cboCSAngle_Leave(eventSender As Object, eventArgs As EventArgs) Handles cboCSAngle.Leave
        DropBoxValue = cboCSAngle.Text
        ValidateInput(cboCSAngle, DropBoxValue, Me)

        If (chkThread.CheckState = CheckState.Checked) Then ThreadRatio(Me)
    End Sub

    Private Sub cboHDepth_Enter(eventSender As Object, eventArgs As EventArgs) Handles cboHDepth.Enter

    End Sub

    Private Sub cboHDepth_Leave(eventSender As Object, eventArgs As EventArgs) Handles cboHDepth.Leave
        DropBoxValue = cboHDepth.Text

        ' For a taper thread the hole depth must exceed the thread depth. A hole depth of 10 with
        ' a thread depth of 12 shows the message and returns focus, but ValidateInput below still
        ' stores the value.
        If nHoleType = HoleData.EHoleTypes.HT_TaperThread Then
            If IsNumeric(DropBoxValue) AndAlso IsNumeric(cboThreadDepth.Text) AndAlso CDbl(DropBoxValue) <= CDbl(cboThreadDepth.Text) Then
                MessageBox.Show(My.Resources.IDS_TP_INVALID_INPUT, My.Resources.IDS_MB_INVALID_INPUT_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
                cboHDepth.Focus()
            End If
        End If
        ValidateInput(cboHDepth, DropBoxValue, Me)

        If (chkThread.CheckState = CheckState.Checked) Then ThreadRatio(Me)
    End Sub

    Private Sub cboHDiameter_Enter(eventSender As Object, eventArgs As EventArgs) Handles cboHDiameter.Enter

    End Sub

    Private Sub cboHDiameter_Validating(eventSender As Object, eventArgs As System.ComponentModel.CancelEventArgs) Handles cboHDiameter.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        ' pVariableSC is late-bound (Option Strict Off), and Item(1) expects the hole to already own this
        ' component.
        Dim pVariableSC As Object = objAppHole.Components(CType(34, DordaTra.EyeShapeComponentTypes)).Item(1)

        DropBoxValue = cboHDiameter.Text
        If (cboHDiameter.Text <> "") Then
            ValidateInput(cboHDiameter, DropBoxValue, Me)
        ElseIf (cboHDiameter.Text = Nothing) Then
            cboHDiameter.BackColor = Drawing.SystemColors.Window
            pVariableSC.Variable(1, 18).Expression = ""
            ' If the standard for threading has been found then take out standard
            ' holes from threads
            m_pThreadStandards = New ICAOStandard.ThreadingStandards
            If cboUnits.SelectedIndex = 1 Then
                m_pThreadStandards.Metric = True
            Else
                m_pThreadStandards.Metric = False
            End If
            m_pThreadStandards.MajorDiameter = -1
            m_pThreadStandards.SetDesignations()
            UpdateDesignationsFromStandard(m_pThreadStandards, Me, False)
        End If

        If (frameMain.Text = My.Resources.IDS_DG_PIC_SIMPLE_HOLE) Then
            ' For a simple hole, Variable(1, 3) is bound to an expression rather than a value,
            ' whatever the diameter branch did.
            pVariableSC.Variable(1, 3).Expression = "(Variable\Number[1])"
        End If
        ' Cancel is never set True here, so this validation never holds focus in the box.
        eventArgs.Cancel = Cancel

        If (chkThread.CheckState = CheckState.Checked) Then ThreadRatio(Me)
    End Sub

    Private Sub cboHExtent_SelectedIndexChanged(eventSender As Object, eventArgs As EventArgs) Handles cboHExtent.SelectedIndexChanged
        If m_bInitialzing Then Return

        ' Extent index 1 makes the depth field unusable. Any other extent enables it again.
        If (cboHExtent.SelectedIndex = 1) Then
            cboHDepth.Enabled = False
        Else
            cboHDepth.Enabled = True
        End If
    End Sub

    Private Sub cboSettingsSaved_SelectedIndexChanged(eventSender As Object, eventArgs As EventArgs) Handles cboSettingsSaved.SelectedIndexChanged
        If m_bInitialzing Then Return

        ' The buttons are enabled only when a named entry is selected. This handler never disables
        ' them; Load starts them disabled.
        If (cboSettingsSaved.SelectedIndex <> -1 And cboSettingsSaved.Text <> "") Then
            cmdSettingsApply.Enabled = True
            cmdSettingsClear.Enabled = True
        End If
    End Sub

    Private Sub cboTaperMethod_SelectedIndexChanged(eventSender As Object, eventArgs As EventArgs) Handles cboTaperMethod.SelectedIndexChanged
        If m_bInitialzing Then Return

        ' The taper is read before CheckTapered and SetBoxData can rewrite the box, so the typed
        ' value can be put back afterwards.
        Dim dTaper As Double = AfxCDbl(cboTaperTaper.Text)
        CheckTapered(Me, chkTaper.CheckState)

        SetBoxData(cboTaperTaper)

        ' The old value is kept only if it fits the new method. Method 0 accepts 0 to below 1 and
        ' method 1 accepts 0 to below 90, so 0.5 survives either switch while 45 survives only
        ' under method 1.
        If (cboTaperMethod.SelectedIndex = 0) Then
            If dTaper < 1 And dTaper >= 0 Then
                AddToBox(cboTaperTaper, dTaper, Me)
            End If
        ElseIf (cboTaperMethod.SelectedIndex = 1) Then
            If dTaper < 90 And dTaper >= 0 Then
                AddToBox(cboTaperTaper, dTaper, Me)
            End If
        End If
    End Sub

    Private Sub cboTaperMethod_Leave(eventSender As Object, eventArgs As EventArgs) Handles cboTaperMethod.Leave
        SetPictures(UIHelper.intHoleType, Me)
    End Sub

    Private Sub cboTaperTaper_Enter(eventSender As Object, eventArgs As EventArgs) Handles cboTaperTaper.Enter
        ' The diagram shown while the taper box has focus; Leave restores the hole-type picture.
        pctDiagram.Image = My.Resources.bmp133
    End Sub

    Private Sub cboTaperTaper_Leave(eventSender As Object, eventArgs As EventArgs) Handles cboTaperTaper.Leave
        DropBoxValue = cboTaperTaper.Text
        ValidateInput(cboTaperTaper, DropBoxValue, Me)
        SetPictures(UIHelper.intHoleType, Me)
    End Sub

    Private Sub cboThreadDepth_TextChanged(eventSender As Object, eventArgs As EventArgs) Handles cboThreadDepth.TextChanged
        If m_bInitialzing Then Return
        ' Only records the typed text. Depth checks and the list update wait for Leave.
        DropBoxValue = cboThreadDepth.Text
    End Sub

    Private Sub cboThreadDepth_SelectedIndexChanged(eventSender As Object, eventArgs As EventArgs) Handles cboThreadDepth.SelectedIndexChanged
        Dim dInsideDiameter As Double

        If m_bInitialzing Then Return
        DropBoxValue = cboThreadDepth.Text

        If (nHoleType = HoleData.EHoleTypes.HT_TaperThread) And (cboThreadType.SelectedIndex < nCountOfTaperThread) Then
            ' set depth value
            Dim dDepth As Double = AfxCDbl(DropBoxValue)
            If cboUnits.SelectedIndex = 0 Then
                ' Unit index 0 is the inch setting (fit sizes are divided by 25.4 for it). Both
                ' branches store centimetres: 0.5 in gives 1.27 and 12 mm gives 1.2.
                Initialize.HoleVariables.Variable(1, 7).Value = dDepth * 2.54
            Else
                Initialize.HoleVariables.Variable(1, 7).Value = dDepth / 10
            End If

            ' half of the 3.58 degree taper angle, in radians
            dInsideDiameter = TaperThreadDiameter(cboThreadType.SelectedIndex + 1) - 2 * dDepth * Math.Tan(0.031241393610698498)
            txtInsideDiameter.Text = String.Format("{0:0.###}", dInsideDiameter)
            ' While a hole is being loaded, the computed diameter does not overwrite the stored
            ' one.
            If g_bLoadProcess = False Then
                ValidateInput(cboHDiameter, Str(dInsideDiameter), Me)
            End If
            SetShape.UpdateThreadsPerInch(Me, cboThreadType.SelectedIndex, m_pThreadStandards, CUInt(chkThread.CheckState), CUInt(chkTransferThread.CheckState))
        End If
    End Sub

    Private Sub cboThreadDepth_Leave(eventSender As Object, eventArgs As EventArgs) Handles cboThreadDepth.Leave
        If nHoleType = HoleData.EHoleTypes.HT_TaperThread Then
            ' The reverse of the check in cboHDepth_Leave: a thread depth at or beyond the hole
            ' depth warns and refocuses, but the code below still runs.
            If IsNumeric(DropBoxValue) AndAlso CDbl(DropBoxValue) >= CDbl(cboHDepth.Text) Then
                MessageBox.Show(My.Resources.IDS_TP_INVALID_INPUT, My.Resources.IDS_MB_INVALID_INPUT_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
                cboThreadDepth.Focus()
            End If
        End If
        If IsNumeric(DropBoxValue) Then
            'insert 1st depth/mm
            If AfxCDbl(DropBoxValue) < CDbl(cboThreadDepth.Items(1)) Then
                cboThreadDepth.Items.Insert(1, CStr(AfxCDbl(DropBoxValue)))
            Else
                AddToBox(cboThreadDepth, AfxCDbl(DropBoxValue), Me)
            End If
        End If
        ThreadRatio(Me)
    End Sub

    Private Sub cboThreadType_SelectedIndexChanged(eventSender As Object, eventArgs As EventArgs) Handles cboThreadType.SelectedIndexChanged
        ' A per-instance re-entrancy guard. Selecting a depth and calling ValidateInput below can
        ' raise events that land back here, and the guard makes such nested calls return until the
        ' outer call finishes.
        Static m_bSelectedThreadManually As Boolean
        If m_bInitialzing Then Return
        If m_bSelectedThreadManually Then Return

        m_bSelectedThreadManually = True
        ' A diameter is derived from the thread designation only when the user has not typed one.
        If (Trim$(cboHDiameter.Text) = String.Empty) Then
            Threads.DetermineDiameter(cboThreadType.SelectedItem.ToString(), Me)
        End If

        ' if we are making a taper threading hole
        If (nHoleType = HoleData.EHoleTypes.HT_TaperThread) And (cboThreadType.SelectedIndex < nCountOfTaperThread) Then

            cboThreadDepth.Items.Clear()
            cboThreadDepth.Items.Add(TaperThreadMinDepth(cboThreadType.SelectedIndex + 1))
            cboThreadDepth.Items.Add(TaperThreadMaxDepth(cboThreadType.SelectedIndex + 1))
            ' Selecting entry 0 raises cboThreadDepth_SelectedIndexChanged, which stores the depth
            ' and fills in the inside diameter before the fields below are set.
            cboThreadDepth.SelectedIndex = 0

            Dim dDepth As Double = TaperThreadHoleDepth(cboThreadType.SelectedIndex + 1)
            If g_bLoadProcess = False Then ValidateInput(cboHDepth, Str(dDepth), Me)

            Dim dInnerDiameter As Double = TaperThreadDiameter(cboThreadType.SelectedIndex + 1)
            If g_bLoadProcess = False Then ValidateInput(cboCBDiameter, Str(dInnerDiameter), Me)

            ' The countersink angle is fixed at the same 3.58 degrees used for the inside-diameter
            ' taper, and the counterbore depth is zeroed.
            ValidateInput(cboCSAngle, 3.58, Me)
            ValidateInput(cboCBDepth, "0", Me)
        End If


        ' Runs for every hole type, including after the taper branch has changed the fields.
        SetShape.UpdateThreadsPerInch(Me, cboThreadType.SelectedIndex, m_pThreadStandards, CUInt(chkThread.CheckState), CUInt(chkTransferThread.CheckState))
        m_bSelectedThreadManually = False
    End Sub

    Private Sub chkTaper_CheckStateChanged(eventSender As Object, eventArgs As EventArgs) Handles chkTaper.CheckStateChanged
        If m_bInitialzing Then Return
        CheckTapered(Me, chkTaper.CheckState)
    End Sub

    Private Sub chkThread_CheckStateChanged(eventSender As Object, eventArgs As EventArgs) Handles chkThread.CheckStateChanged
        If m_bInitialzing Then Return
        CheckThreaded(Me, chkThread.CheckState)
        SetShape.UpdateThreadsPerInch(Me, cboThreadType.SelectedIndex, m_pThreadStandards, CUInt(chkThread.CheckState), CUInt(chkTransferThread.CheckState))
    End Sub

    Private Sub chkTransferThread_CheckStateChanged(eventSender As Object, eventArgs As EventArgs) Handles chkTransferThread.CheckStateChanged
        If m_bInitialzing Then Return

        ' Turning transfer threading on asks for confirmation unless warnings are suppressed. Any
        ' answer other than Yes unchecks the box again, which re-enters this handler with the box
        ' unchecked.
        If CBool(CUInt(chkTransferThread.CheckState)) And Not DiameterWarningSuppressed Then
            If (MessageBox.Show(My.Resources.IDS_WARNING_TRANSFER_THREAD, "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> System.Windows.Forms.DialogResult.Yes) Then chkTransferThread.CheckState = CheckState.Unchecked
        End If

        SetShape.UpdateThreadsPerInch(Me, cboThreadType.SelectedIndex, m_pThreadStandards, CUInt(chkThread.CheckState), CUInt(chkTransferThread.CheckState))
    End Sub

    Private Sub cmdCancel_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdCancel.Click
        ' FormClosed restores the hole from the data captured at start, as for the close box:
        ' Close validates the fields first, and their Validating writes the typed values back.
        nHoleType = 0
        ' m_bFormClosedDirectly is left True, so FormClosed treats this close as a cancel.
        g_bLoadProcess = True
        Me.Close()

    End Sub

    Private Sub cmdOK_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdOK.Click
        ' Any reported error keeps the dialog open with nothing written.
        If (Errors(Me) <> 0) Then Return
        ' Values are written before the thread ratio is recomputed, so ThreadRatio sees the final
        ' fields.
        SetValues(Me)

        If (chkThread.CheckState = CheckState.Checked) Then ThreadRatio(Me)
        m_bFormClosedDirectly = False  'leave the CAD document with hole
        g_bLoadProcess = True
        Me.Close()
    End Sub

    Private Sub cmdSaveSettings_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdSaveSettings.Click
        SaveSettings(Me)
    End Sub

    Private Sub cmdSettingsApply_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdSettingsApply.Click
        Initialize.Initializing = True
        ' Initialization is flagged for the whole apply, which also makes
        ' DiameterWarningSuppressed report True.
        If (cboSettingsSaved.SelectedIndex <> -1) Then Commands.ClickApplySettings(Me)
        Initialize.Initializing = False
    End Sub

    Private Sub cmdSettingsClear_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdSettingsClear.Click
        Commands.ClearSetting(Me)
    End Sub

    Private Sub UIForm_Load(eventSender As Object, eventArgs As EventArgs) Handles MyBase.Load

        Dim ICDialogUtil As New DialogUtils
        Dim iX As Integer
        Dim iY As Integer
        Dim SysUtils As New ICSystemUtils

        nHoleType = 0

        bHasInitTaperThreadData = False
        ' initialize taper threading data
        Dim nIndex As Integer = -1
        ' GetTaperThreadData leaves the index at -1 when no taper-thread data exists. In that case
        ' the taper picture is disabled, so that hole type cannot be chosen.
        GetTaperThreadData(nIndex)
        ' if there is no explain data for taper threading, do not show picture of taper threading and show message box for warning
        If nIndex = -1 Then
            pctTaperThread.Enabled = False
            MessageBox.Show(My.Resources.IDS_TAPER_THREAD_NO_DATA, My.Resources.IDS_MB_INVALID_INPUT_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        'fitting data
        cboFitTypes.Items.Clear()
        ' The insertion order sets the fit type indices used later: 0 is tight, 1 is normal and 2
        ' is loose.
        cboFitTypes.Items.Add(My.Resources.IDS_DG_FIT_TIGHT)
        cboFitTypes.Items.Add(My.Resources.IDS_DG_FIT_NORMAL)
        cboFitTypes.Items.Add(My.Resources.IDS_DG_FIT_LOOSE)

        SysUtils.SetDefaultSystemFont(Me, True)
        cmdSettingsApply.Enabled = False
        cmdSettingsClear.Enabled = False

        ' StartProgram runs before any values are read back, and SetValues below runs only if
        ' Errors finds nothing. On a first drop, a system locale other than 1033 switches units to
        ' index 1.
        Initialize.StartProgram(m_pCancelData, Me)
        If Initialize.InitialDrop Then
            If SysUtils.SystemDefaultLCID <> 1033 Then
                cboUnits.SelectedIndex = 1
            End If
        End If
        If (Errors(Me) = 0) Then SetValues(Me)

        ' The stored position for this dialog is applied before the form is shown; FormClosed
        ' saves it back.
        ICDialogUtil.GetStartPosition(ICAOCommon.DialogUtils.ICToolDialogs.ICDiaCustomHole, iX, iY)
        Top = iY  '--- Sets the start position
        Left = iX '--- Based on the dialog box
        SysUtils = Nothing
    End Sub

    Private Sub UIForm_FormClosed(eventSender As Object, eventArgs As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Cancel, or a close by the title bar or Alt+F4: the hole is restored.
        If m_bFormClosedDirectly Then
            Commands.ClickCancel(m_pCancelData)
            nHoleType = 0
        End If

        Dim IC_DialogUtil As New DialogUtils

        ' --- Remember the dialog position
        IC_DialogUtil.SetStartPosition(ICAOCommon.DialogUtils.ICToolDialogs.ICDiaCustomHole, Left, Top)
        ' Both references are dropped after the cancel has used the snapshot.
        m_pThreadStandards = Nothing
        m_pCancelData = Nothing
    End Sub

    Private Sub optBottomFlat_CheckedChanged(eventSender As Object, eventArgs As EventArgs) Handles optBottomFlat.CheckedChanged
        If m_bInitialzing Then Return
        ' CheckedChanged also fires on the radio button being cleared. Acting only on the checked
        ' one makes ClickBottomShape run once per switch. Checked is read late-bound through
        ' eventSender.
        If (eventSender.Checked) Then
            lblBottomAngle.Enabled = False
            cboBottomAngle.Enabled = False

            ClickBottomShape(Me)
        End If
    End Sub

    Private Sub optBottomVShape_CheckedChanged(eventSender As Object, eventArgs As EventArgs) Handles optBottomVShape.CheckedChanged
        If m_bInitialzing Then Return
        If (eventSender.Checked) Then
            lblBottomAngle.Enabled = True
            cboBottomAngle.Enabled = True

            ClickBottomShape(Me)
        End If
    End Sub

    Private Sub pctCBored_Click(eventSender As Object, eventArgs As EventArgs) Handles pctCBored.Click
        ' The fit selection is cleared before SetPictures switches the hole type, so no fit chosen
        ' for one type remains for the next.
        ClearFitContents()
        SetPictures(HoleData.EHoleTypes.HT_Counterbore, Me)
    End Sub

    Private Sub pctCDrilled_Click(eventSender As Object, eventArgs As EventArgs) Handles pctCDrilled.Click
        ClearFitContents()
        SetPictures(HoleData.EHoleTypes.HT_Counterdrilled, Me)
    End Sub

    Private Sub pctCSunk_Click(eventSender As Object, eventArgs As EventArgs) Handles pctCSunk.Click
        ' Save the current picture type for later use
        ClearFitContents()
        SetPictures(HoleData.EHoleTypes.HT_Countersunk, Me)

    End Sub

    Private Sub pctSimple_Click(eventSender As Object, eventArgs As EventArgs) Handles pctSimple.Click
        ' Save the current picture type for later use
        ClearFitContents()
        SetPictures(HoleData.EHoleTypes.HT_Simple, Me)
    End Sub

    Private Sub pctTaperThread_Click(sender As Object, e As EventArgs) Handles pctTaperThread.Click

        ' Clicking the taper picture while it is already the current type does nothing, so entered
        ' values are kept.
        If UIHelper.intHoleType <> HoleData.EHoleTypes.HT_TaperThread Then
            ClearFitContents()
            If cboUnits.SelectedIndex <> 1 Then
                ' Taper threads are entered in metric. Changing the index raises
                ' cboUnits_SelectedIndexChanged, which passes the unit change to ClickUnits before
                ' the pictures switch.
                cboUnits.SelectedIndex = 1
            End If
            SetPictures(HoleData.EHoleTypes.HT_TaperThread, Me)
        End If
    End Sub

    Private Sub cboFitObjectName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboFitObjectName.SelectedIndexChanged

        ' get the name of the fit object
        DropBoxValue = cboFitObjectName.Text
        cboFitObjectSize.Items.Clear()
        cboFitObjectSize.Enabled = True
        cboFitTypes.Enabled = True
        ' A blank name or the resource "empty" entry clears and disables size and fit type, so no
        ' diameter can be derived.
        If (DropBoxValue.Equals("") Or DropBoxValue.Equals(My.Resources.IDS_DG_EMPTY)) Then
            cboFitObjectSize.Text = String.Empty
            cboFitObjectSize.SelectedIndex = -1
            cboFitTypes.SelectedIndex = -1
            cboFitObjectSize.Enabled = False
            cboFitTypes.Enabled = False
        Else
            'Update the object size list box
            Dim nIndex As Integer = -1
            Dim strShapeName As String = ""
            ' The lookup sets nIndex to 1 when it finds data for the name, and only then is the
            ' size list rebuilt.
            GetFitCustomHoleData(strShapeName, DropBoxValue, nIndex)
            If (nIndex = 1) Then
                Dim nElements As Integer = 0
                nElements = HoleConstants.FitObjectSize.GetUpperBound(0)
                If nElements > 0 Then
                    ' Sizes are read from position 1 up to the upper bound; position 0 is never
                    ' listed. Selecting entry 0 then raises cboFitObjectSize_SelectedIndexChanged,
                    ' which fills in the diameters.
                    For x As Integer = 1 To nElements
                        cboFitObjectSize.Items.Add(HoleConstants.FitObjectSize(x))
                    Next x
                    cboFitObjectSize.SelectedIndex = 0
                End If
            End If
        End If

    End Sub

    Private Sub cboFitObjectSize_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboFitObjectSize.SelectedIndexChanged
        ' get the name of the fit object
        DropBoxValue = cboFitObjectSize.Text
        DropBoxValue = DropBoxValue.Trim()
        If DropBoxValue.IndexOf("M") >= 0 Or DropBoxValue.IndexOf("ST") >= 0 Then
            Dim strValue As String
            Dim dBasicSize As Double = 0.0
            ' The first character is dropped for an "M" size and the first two for an "ST" size,
            ' so "M6" gives 6 and "ST4.2" gives 4.2. Size strings are assumed to start with that
            ' prefix.
            If DropBoxValue.IndexOf("M") >= 0 Then
                strValue = DropBoxValue.Substring(1)
                dBasicSize = AfxCDbl(strValue)
            End If
            If DropBoxValue.IndexOf("ST") >= 0 Then
                strValue = DropBoxValue.Substring(2)
                dBasicSize = AfxCDbl(strValue)
            End If
            If cboFitTypes.SelectedIndex < 0 Then
                ' With no fit type chosen, normal is selected. This raises
                ' cboFitTypes_SelectedIndexChanged, which sets the hole diameter before this
                ' handler does.
                cboFitTypes.SelectedIndex = 1
            End If
            If (cboFitTypes.SelectedIndex = 0) Then
                ' The allowance comes from the row matching the size position plus one. With M6
                ' and a table allowance of 0.6, the diameter becomes 6.6 mm.
                dBasicSize += HoleConstants.FitTight(cboFitObjectSize.SelectedIndex + 1)
            ElseIf (cboFitTypes.SelectedIndex = 1) Then
                dBasicSize += HoleConstants.FitNormal(cboFitObjectSize.SelectedIndex + 1)
            ElseIf (cboFitTypes.SelectedIndex = 2) Then
                dBasicSize += HoleConstants.FitLoose(cboFitObjectSize.SelectedIndex + 1)
            End If
            Dim dBoreDiameter As Double = 0.0
            dBoreDiameter = HoleConstants.FitBoreDiameter((cboFitObjectSize.SelectedIndex + 1))

            Dim dBoreDepth As Double = 0.0
            dBoreDepth = HoleConstants.FitBoreDepth((cboFitObjectSize.SelectedIndex + 1))
            ' The tables hold millimetres; with inch units all three values are divided by 25.4,
            ' so 6.6 mm becomes about 0.2598 in.
            If cboUnits.SelectedIndex = 0 Then
                dBasicSize /= 25.4
                dBoreDiameter /= 25.4
                dBoreDepth /= 25.4
            End If
            ValidateInput(cboHDiameter, Str(dBasicSize), Me)
            ValidateInput(cboCBDiameter, Str(dBoreDiameter), Me)
            ValidateInput(cboCBDepth, Str(dBoreDepth), Me)
        End If
    End Sub

    Private Sub cboFitTypes_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboFitTypes.SelectedIndexChanged
        Dim sIndex As String = cboFitObjectSize.Text()
        ' With no size or no fit type there is nothing to recompute. This also covers the -1 reset
        ' done by ClearFitContents.
        If (sIndex.Equals(String.Empty) Or cboFitTypes.SelectedIndex < 0) Then
            'do nothing
        Else
            sIndex = sIndex.Trim()
            If sIndex.IndexOf("M") >= 0 Or sIndex.IndexOf("ST") >= 0 Then
                Dim strValue As String
                Dim dBasicSize As Double = 0
                If sIndex.IndexOf("M") >= 0 Then
                    strValue = sIndex.Substring(1)
                    dBasicSize = AfxCDbl(strValue)
                End If
                If sIndex.IndexOf("ST") >= 0 Then
                    strValue = sIndex.Substring(2)
                    dBasicSize = AfxCDbl(strValue)
                End If
                ' Same prefix and allowance rules as the size handler, but only the hole diameter
                ' changes here. The counterbore values stay as the size selection left them.
                If (cboFitTypes.SelectedIndex = 0) Then
                    dBasicSize += HoleConstants.FitTight(cboFitObjectSize.SelectedIndex + 1)
                ElseIf (cboFitTypes.SelectedIndex = 1) Then
                    dBasicSize += HoleConstants.FitNormal(cboFitObjectSize.SelectedIndex + 1)
                ElseIf (cboFitTypes.SelectedIndex = 2) Then
                    dBasicSize += HoleConstants.FitLoose(cboFitObjectSize.SelectedIndex + 1)
                End If
                If cboUnits.SelectedIndex = 0 Then
                    dBasicSize /= 25.4
                End If
                ValidateInput(cboHDiameter, Str(dBasicSize), Me)
            End If
        End If
    End Sub
    ''' <summary>
    ''' All three fit combos are left with no selection, and the name and size lists are left empty.
    ''' </summary>
    Private Sub ClearFitContents()
        cboFitObjectName.Items.Clear()
        cboFitObjectName.Text = String.Empty
        cboFitObjectSize.Items.Clear()
        cboFitObjectSize.Text = String.Empty
        cboFitObjectName.SelectedIndex = -1
        cboFitObjectSize.SelectedIndex = -1
        cboFitTypes.SelectedIndex = -1
    End Sub
End Class
