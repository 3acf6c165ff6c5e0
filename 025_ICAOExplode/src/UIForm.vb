' Collects explosion options and, when confirmed, runs the explosion: explode type, animation
' time, optional minimum and maximum distance limits, and assembly scope. An ExpressionServer owns
' the three numeric text boxes. Their Validating handlers ask it to evaluate a field, and it
' raises events back into the form. IsFieldOK range-checks the value there and writes accepted
' distances into the shared tAdvacedOpt record. Load must call InitializeExpressionServer before
' any field handler runs, because they all dereference m_cExpressionServer. The dialog's screen
' position is stored on close and read back on the next Load.
Imports System.ComponentModel
Imports ICAOCommon
Imports ICAOCommon.DialogUtils
Imports FendaLor
Imports FendaLor.ExpressionServer
Imports ICAOExplode.My

Public Class UIForm

    ''' <summary>
    ''' Created only in InitializeExpressionServer, which Load calls. Until then it is Nothing, so
    ''' ServerStatus, GetFieldValue, SetFieldValue and the field handlers must not run before Load.
    ''' </summary>
    Private WithEvents m_cExpressionServer As ExpressionServer
    ''' <summary>
    ''' True only while InitializeComponent runs inside New. The change handlers test it so that
    ''' designer-set Checked and CheckState values do not touch tAdvacedOpt or the not yet created
    ''' expression server.
    ''' </summary>
    Private m_bInitialzing As Boolean
    ''' <summary>
    ''' Passes straight through to the server's Enabled. Load sets it True as its very last step,
    ''' after the distance boxes have been filled.
    ''' </summary>
    Property ServerStatus() As Boolean
        Get
            Return m_cExpressionServer.Enabled
        End Get
        Set(ByVal value As Boolean)
            m_cExpressionServer.Enabled = value
        End Set
    End Property
    Sub InitializeExpressionServer()
        m_cExpressionServer = New ExpressionServer
        ' The user IDs FIELD_MIN, FIELD_MAX and FIELD_TIME are also the cases of IsFieldOK and the
        ' ids the focus, validating and distance handlers use.
        m_cExpressionServer.AddField(txtMinDist, FIELD_MIN, "min")
        m_cExpressionServer.AddField(txtMaxDist, FIELD_MAX, "max")
        m_cExpressionServer.AddField(txtTime, FIELD_TIME, "time")
        ' Only min and max carry fvMustBeIndependent; time is registered with no flag.
        m_cExpressionServer.AddFieldFlag(FIELD_MIN, EFieldFlags.fvMustBeIndependent)
        m_cExpressionServer.AddFieldFlag(FIELD_MAX, EFieldFlags.fvMustBeIndependent)
    End Sub
    ''' <summary>
    ''' Thin wrapper over the server's FieldValue. Field is one of the FIELD_ ids registered in
    ''' InitializeExpressionServer.
    ''' </summary>
    Function GetFieldValue(ByRef Field As Integer) As Double

        Return m_cExpressionServer.FieldValue(Field)
    End Function
    ''' <summary>
    ''' Used by the distance check box handler to show a stored limit in its text box through the
    ''' server rather than by writing Text directly.
    ''' </summary>
    Sub SetFieldValue(ByRef Field As Integer, ByRef Value As Double)

        m_cExpressionServer.FieldValue(Field) = Value
    End Sub
    ''' <summary>
    ''' Applies the resource strings. cboIncludeAssembly must already hold at least two items from
    ''' the designer, or Items.Item(0) and Items.Item(1) throw. Index 0 is the include entry that
    ''' chkSelectedGroup selects by default.
    ''' </summary>
    Sub SetTextForControls()
        Text = Resources.IDS_DG_WINDOW_TITLE
        fraExplodeOptions.Text = Resources.IDS_DG_FRAME_EXPLODE_TYPE
        fraAnimation.Text = Resources.IDS_DG_FRAME_ANIMATION
        fraPositioning.Text = Resources.IDS_DG_FRAME_ADVANCED_OPTIONS
        fraDistance.Text = Resources.IDS_DG_FRAME_DISTANCE_OPTIONS
        OptionsFrame.Text = Resources.IDS_DG_FRAME_OPTIONS
        ProgressFrame.Text = Resources.IDS_DG_FRAME_PROGRESS

        optExplodeView.Text = Resources.IDS_DG_OPT_EXPLODE_SCENE
        optExplodeAnim.Text = Resources.IDS_DG_OPT_ASSEMBLED_EXPLODED
        optExplodeAssy.Text = Resources.IDS_DG_OPT_EXPLODED_ASSEMBLED
        chkResetAnchor.Text = Resources.IDS_DG_CHK_RESET_ANCHORS
        chkSpecifyDistance.Text = Resources.IDS_DG_CHK_RESTRICT_DISTANCES
        lblMinDist.Text = Resources.IDS_DG_LBL_MIN
        lblMaxDist.Text = Resources.IDS_DG_LBL_MAX
        chkSelectedGroup.Text = Resources.IDS_DG_CHK_USE_SELECTED_ASSEMBLY
        cboIncludeAssembly.Items.Item(0) = Resources.IDS_DG_OPT_INCLUDE_ASSEMBLY
        cboIncludeAssembly.Items.Item(1) = Resources.IDS_DG_OPT_EXCLUDE_ASSEMBLY
        chkNewScene.Text = Resources.IDS_DG_CHK_CREATE_IN_NEW_SCENE
        chkZNormal.Text = Resources.IDS_DG_CHK_REVERSE_ZNORMAL_AXIS
        lblTime.Text = Resources.IDS_DG_LBL_TIME
        cmdExplode.Text = Resources.IDS_DG_BTN_OK
        cmdExit.Text = Resources.IDS_DG_BTN_CANCEL
    End Sub
#Region " Form Event Handlers "
    Sub New()
        MyBase.New()
        ' The flag is raised around InitializeComponent so handlers fired by designer defaults
        ' return at once.
        m_bInitialzing = True
        InitializeComponent()
        m_bInitialzing = False
    End Sub
    Private Sub m_cExpressionServer_CircularDependency(ByRef Field As Object, ByRef UserID As Integer) Handles m_cExpressionServer.CircularDependency
        DisplayValidationError(Resources.IDS_MB_VALIDATION_ERROR_CIRC_DEPENDENCY)
    End Sub
    Private Sub m_cExpressionServer_DependentFieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String) Handles m_cExpressionServer.DependentFieldEvaluationFailed
        DisplayValidationError(ErrorDescription)
    End Sub
    ''' <summary>
    ''' Fields that depend on the one just changed get the same range check. ValueOK is ByRef, so
    ''' the result goes back to the server.
    ''' </summary>
    Private Sub m_cExpressionServer_DependentFieldEvaluationPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean) Handles m_cExpressionServer.DependentFieldEvaluationPassed
        ValueOK = IsFieldOK(UserID, Value)
    End Sub
    ''' <summary>
    ''' The server has parsed the text to Value. ValueOK tells it whether the number is acceptable.
    ''' </summary>
    Private Sub m_cExpressionServer_FieldEvaluatedPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean) Handles m_cExpressionServer.FieldEvaluatedPassed
        ValueOK = IsFieldOK(UserID, Value)
    End Sub
    Private Sub m_cExpressionServer_FieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String) Handles m_cExpressionServer.FieldEvaluationFailed
        DisplayValidationError(ErrorDescription)
    End Sub
    ''' <summary>
    ''' Only fvMustBeIndependent produces a message; any other flag value passes silently.
    ''' </summary>
    Private Sub m_cExpressionServer_FieldFlagImplemented(ByRef Field As Object, ByRef UserID As Integer, ByRef Flag As Integer) Handles m_cExpressionServer.FieldFlagImplemented
        Select Case Flag
            Case EFieldFlags.fvMustBeIndependent
                DisplayValidationError(Resources.IDS_MB_VALIDATION_ERROR_CANNOT_BE_DEPENDENT)
        End Select
    End Sub
    ''' <summary>
    ''' Checks a value and, for distances, also stores it. Example with max restricted at 10: a min
    ''' of 12 fails, shows the message and leaves tAdvacedOpt unchanged. A min of 5 sets
    ''' bRestrictMinDist and dblMinDistance = 5. An id matching no case returns True.
    ''' </summary>
    Private Function IsFieldOK(ByVal Field As Integer, ByVal Value As Double) As Boolean
        Dim bOK As Boolean = True

        Select Case Field
            Case FIELD_MIN 'minimum distance
                'min must not be greater than max
                If (tAdvacedOpt.bRestrictMaxDist = True) Then
                    If Value > tAdvacedOpt.dblMaxDistance Then
                        bOK = False
                        DisplayValidationError(Resources.IDS_MB_VALIDATION_ERROR_MIN_DISTANCE)
                    Else
                        tAdvacedOpt.bRestrictMinDist = True
                        tAdvacedOpt.dblMinDistance = Value
                    End If
                Else
                    tAdvacedOpt.bRestrictMinDist = True
                    tAdvacedOpt.dblMinDistance = Value
                End If
            Case FIELD_MAX 'maximum distance
                'max must not be less than min
                If (tAdvacedOpt.bRestrictMinDist = True) Then
                    If Value < tAdvacedOpt.dblMinDistance Then
                        bOK = False
                        DisplayValidationError(Resources.IDS_MB_VALIDATION_ERROR_MAX_DISTANCE)
                    Else
                        tAdvacedOpt.bRestrictMaxDist = True
                        tAdvacedOpt.dblMaxDistance = Value
                    End If
                Else
                    tAdvacedOpt.bRestrictMaxDist = True
                    tAdvacedOpt.dblMaxDistance = Value
                End If
            Case FIELD_TIME 'time
                'time must be greater than zero
                If Value <= 0 Then
                    bOK = False
                    DisplayValidationError(Resources.IDS_MB_VALIDATION_ERROR_TIME)
                End If
        End Select
        Return bOK
    End Function
    ''' <summary>
    ''' Shows a modal message box, so evaluation waits until the user dismisses it.
    ''' </summary>
    Private Sub DisplayValidationError(ByVal strErrorMsg As String)
        'Display the error to the user
        MessageBox.Show(strErrorMsg, Resources.IDS_MB_VALIDATION_ERROR_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub
    Private Sub chkResetAnchor_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkResetAnchor.CheckStateChanged
        If m_bInitialzing Then Return
        ' Indeterminate falls into Case Else and counts as not resetting anchors.
        Select Case chkResetAnchor.CheckState
            Case CheckState.Checked
                tAdvacedOpt.bResetAnchors = True
            Case Else
                tAdvacedOpt.bResetAnchors = False
        End Select
    End Sub
    Private Sub chkSelectedGroup_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSelectedGroup.CheckStateChanged
        If m_bInitialzing Then Return
        ' Does nothing unless optExplodeView is chosen. With an animation option the combo stays
        ' as those handlers left it, disabled.
        If optExplodeView.Checked = True Then
            If chkSelectedGroup.CheckState = CheckState.Checked Then
                ' Checking the box first resets the combo to its include entry, then enables it.
                cboIncludeAssembly.SelectedIndex = 0
            End If
            If chkSelectedGroup.CheckState = CheckState.Checked Then
                cboIncludeAssembly.Enabled = True
            Else
                cboIncludeAssembly.Enabled = False
            End If
        End If
    End Sub
    Private Sub chkSpecifyDistance_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSpecifyDistance.CheckStateChanged
        If m_bInitialzing Then Return
        ' Case Else covers both Unchecked and Indeterminate.
        Select Case chkSpecifyDistance.CheckState
            Case CheckState.Checked
                fraDistance.Enabled = True
                lblMaxDist.Enabled = True
                lblMinDist.Enabled = True
                txtMaxDist.Enabled = True
                txtMinDist.Enabled = True

                'Set the distance values in the text boxes.
                Dim iField As Integer
                ' A limit already in tAdvacedOpt is shown as a number via the server. Otherwise
                ' the box shows IDS_MAX_DIST_UNLIMITED, and the min box uses that same text too.
                If tAdvacedOpt.bRestrictMaxDist = True Then
                    iField = FIELD_MAX
                    SetFieldValue(iField, tAdvacedOpt.dblMaxDistance)
                Else
                    txtMaxDist.Text = Resources.IDS_MAX_DIST_UNLIMITED
                End If
                If tAdvacedOpt.bRestrictMinDist = True Then
                    iField = FIELD_MIN
                    SetFieldValue(iField, tAdvacedOpt.dblMinDistance)
                Else
                    txtMinDist.Text = Resources.IDS_MAX_DIST_UNLIMITED
                End If
            Case Else
                ' Unchecking drops both limits, so a later re-check shows both boxes as unlimited
                ' until new values are validated.
                tAdvacedOpt.bRestrictMinDist = False
                tAdvacedOpt.bRestrictMaxDist = False
                txtMaxDist.Text = Resources.IDS_MAX_DIST_UNLIMITED
                txtMinDist.Text = Resources.IDS_MAX_DIST_UNLIMITED

                fraDistance.Enabled = False
                lblMaxDist.Enabled = False
                lblMinDist.Enabled = False
                txtMaxDist.Enabled = False
                txtMinDist.Enabled = False
        End Select
    End Sub
    Private Sub cmdExplode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExplode.Click
        ' With On Error Resume Next, any runtime error below is swallowed and execution continues
        ' at the next line. The Err.Number test therefore catches only an error raised by Validate
        ' itself.
        On Error Resume Next
        ' Validate runs the Validating handler of the focused control, so a pending edit in a
        ' numeric box is evaluated before the explosion starts.
        Validate()

        If Err.Number <> 0 Then
            Exit Sub
        End If

        'Display warning message...
        If MessageBox.Show(Resources.IDS_MSG_EXPLODE_WARNING, Resources.IDS_MSG_EXPLODE_WARNING_TITLE, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
            'Close down the form...
            cmdExit.Enabled = False

            ' update the Status bar for Explosion
            lblStatus.Text = Resources.IDS_SB_WORKING
            ProgressBar.Enabled = True

            ' Redraw the screen
            Refresh()

            ' When a new scene is requested, the original must be saved first. If saving fails,
            ' Exit is re-enabled and the status is cleared before anything is exploded.
            If chkNewScene.CheckState = CheckState.Checked Then
                If NewScene.SaveOriginal() = False Then
                    cmdExit.Enabled = True
                    lblStatus.Text = String.Empty
                    Exit Sub
                End If
            End If

            CheckSelection()
            ' Continue_Renamed, set True in Load, decides the branch once CheckSelection has run.
            If Continue_Renamed Then
                DetermineChoice()
                lblStatus.Text = String.Empty
            Else
                ' The message quotes lblSelectedGroup's text, indented five spaces and set off by
                ' blank lines.
                Dim strMsg As String = Resources.IDS_MB_SELECTION_ERROR_1 & Environment.NewLine & Environment.NewLine & _
                         "     " & lblSelectedGroup.Text & Environment.NewLine & Environment.NewLine & _
                          Resources.IDS_MB_SELECTION_ERROR_2 & Environment.NewLine & _
                         Resources.IDS_MB_SELECTION_ERROR_3 & Environment.NewLine & _
                         Resources.IDS_MB_SELECTION_ERROR_4

                MessageBox.Show(strMsg, Resources.IDS_MB_SELECTION_ERROR_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)

                Call DisableAll()
            End If

            ' CreateNewScene and Close run in both branches, including after a selection error.
            If chkNewScene.CheckState = CheckState.Checked Then
                NewScene.CreateNewScene()
            End If

            Me.Close()
        End If


        Exit Sub
    End Sub
    ''' <summary>
    ''' Stores the dialog position under ICToolDialogs.ICAOExplode. Load reads the same key.
    ''' </summary>
    Private Sub UIForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dim dlgPosition As DialogUtils
        dlgPosition = New DialogUtils
        Call dlgPosition.SetStartPosition(ICToolDialogs.ICAOExplode, Me.Left, Me.Top)
    End Sub
    Private Sub optExplodeAssy_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optExplodeAssy.CheckedChanged
        If m_bInitialzing Then Return
        ' sender is this option button. Checking it clears optExplodeView, enables the time entry
        ' and disables the assembly combo.
        If sender.Checked = True Then
            optExplodeView.Checked = False
            lblTime.Enabled = True
            txtTime.Enabled = True
            cboIncludeAssembly.Enabled = False
        End If
    End Sub
    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Order matters. Font and texts come first, then the expression server, which must exist
    ''' before the distance handler below calls SetFieldValue. The scene and group state follow,
    ''' then position and distance defaults.
    ''' </summary>
    Private Sub UIForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Determine the DialogUtils
        Dim dlgPosition As DialogUtils
        dlgPosition = New DialogUtils

        'Set the font
        Dim Font As ICSystemUtils
        Font = New ICSystemUtils
        Call Font.SetDefaultSystemFont(Me, True)
        Call SetTextForControls()

        Call InitializeExpressionServer()
        Continue_Renamed = True
        lblStatus.Text = String.Empty

        'Initialize form items
        cboIncludeAssembly.Enabled = False
        lblSelectedGroup.Enabled = False
        lblSelectedGroup.Text = String.Empty
        Call InitializeScene()

        ' The selected-assembly option is offered only when ActiveGroup is True.
        If ActiveGroup = True Then
            chkSelectedGroup.Enabled = True
        Else
            chkSelectedGroup.Enabled = False
        End If

        ' Initialize the Explosion Class Variables for the Distance Controls
        ' Set the position of the dialog
        Dim iLeft As Integer
        Dim iTop As Integer
        ' iLeft and iTop are filled ByRef by GetStartPosition and applied only at the end of Load.
        Call dlgPosition.GetStartPosition(ICToolDialogs.ICAOExplode, iLeft, iTop)

        ' Both limits are cleared first, so the Checked pass below writes the unlimited text into
        ' both boxes instead of calling SetFieldValue.
        tAdvacedOpt.bRestrictMinDist = False
        tAdvacedOpt.bRestrictMaxDist = False
        ' Setting a CheckState to its current value raises no event. Toggling Checked then
        ' Unchecked forces the handler's Else branch to run, leaving both boxes disabled and
        ' showing the unlimited text whatever the designer state was.
        chkSpecifyDistance.CheckState = CheckState.Checked
        chkSpecifyDistance.CheckState = CheckState.Unchecked

        Me.Top = iTop
        Me.Left = iLeft
        ServerStatus = True
    End Sub
    Private Sub optExplodeAnim_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optExplodeAnim.CheckedChanged
        If m_bInitialzing Then Return
        ' Same effect as optExplodeAssy's handler. The two animation options clear only
        ' optExplodeView.
        If sender.Checked = True Then
            optExplodeView.Checked = False
            lblTime.Enabled = True
            txtTime.Enabled = True
            cboIncludeAssembly.Enabled = False
        End If
    End Sub
    Private Sub optExplodeView_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optExplodeView.CheckedChanged
        If m_bInitialzing Then Return
        If sender.Checked = True Then
            ' The animations sit in a group of their own (fraAnimation), so the option chosen
            ' last clears the other group's, and DetermineChoice builds that one.
            optExplodeAnim.Checked = False
            optExplodeAssy.Checked = False
            lblTime.Enabled = False
            txtTime.Enabled = False

            ' The assembly combo is re-enabled only if the selected-assembly box is already
            ' checked.
            If chkSelectedGroup.CheckState = CheckState.Checked Then
                cboIncludeAssembly.Enabled = True
            End If
        End If
    End Sub
#End Region
#Region " Field Event Handlers "
    Private Sub txtMaxDist_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMaxDist.GotFocus

        ' Lets the server know which field is being edited before it is validated.
        m_cExpressionServer.OnFieldGotFocus(FIELD_MAX)
    End Sub
    Private Sub txtMaxDist_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMaxDist.LostFocus
        ' Drops any text selection so the box is not left highlighted after focus moves on.
        txtMaxDist.SelectionLength = 0
    End Sub
    Private Sub txtMaxDist_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles txtMaxDist.Validating
        ' The text is lower-cased and trimmed before comparing, so " Unlimited " matches only if
        ' the resource string itself is lower case. A match clears the limit and skips evaluation
        ' entirely.
        If txtMaxDist.Text.ToLower.Trim = Resources.IDS_MAX_DIST_UNLIMITED Then
            tAdvacedOpt.bRestrictMaxDist = False
            e.Cancel = False
            Exit Sub
        End If

        Dim bOK As Boolean
        ' A failed evaluation sets e.Cancel, which keeps focus in the box until the value is
        ' corrected.
        m_cExpressionServer.EvaluateField(FIELD_MAX, bOK, False) : e.Cancel = Not (bOK)
    End Sub
    Private Sub txtMinDist_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMinDist.GotFocus
        m_cExpressionServer.OnFieldGotFocus(FIELD_MIN)
    End Sub
    Private Sub txtMinDist_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMinDist.LostFocus
        txtMinDist.SelectionLength = 0
    End Sub
    Private Sub txtMinDist_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles txtMinDist.Validating
        ' Same unlimited shortcut as the max box: the min limit is dropped rather than evaluated.
        If txtMinDist.Text.ToLower.Trim = Resources.IDS_MAX_DIST_UNLIMITED Then
            tAdvacedOpt.bRestrictMinDist = False
            e.Cancel = False
            Exit Sub
        End If

        Dim bOK As Boolean
        m_cExpressionServer.EvaluateField(FIELD_MIN, bOK, False) : e.Cancel = Not (bOK)
    End Sub
    Private Sub txtTime_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTime.GotFocus
        m_cExpressionServer.OnFieldGotFocus(FIELD_TIME)
    End Sub
    ''' <summary>
    ''' Time has no unlimited shortcut; its text is always evaluated, and IsFieldOK rejects values
    ''' of zero or less.
    ''' </summary>
    Private Sub txtTime_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles txtTime.Validating
        Dim bOK As Boolean
        m_cExpressionServer.EvaluateField(FIELD_TIME, bOK, False) : e.Cancel = Not (bOK)
    End Sub
#End Region
End Class
