Option Strict Off
Option Explicit On

Imports ICAOCommon.UnitUtils
Imports ICAOExpression.ExpressionServer
Imports VB = Microsoft.VisualBasic

''' <summary>
''' This dialog picks a steel section and places or edits a beam. The family radios sit in
''' frameTypes and the subtype radios sit directly on the form, so they form two independent radio
''' groups. The selection state lives in objStandard. cPosition controls where the preview text is
''' drawn.
''' </summary>
Friend Class UIForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Created in Load and set to Nothing on OK, Cancel and close. It is not usable outside that
    ''' span.
    ''' </summary>
    Public cPosition As TextPosition
    Public objStandard As ICAOStandard.BeamStandards

    Private WithEvents m_cExpressionServer As FendaLor.ExpressionServer
    ''' <summary>
    ''' This flag is True only while InitializeComponent runs. The designer sets
    ''' optSpecificType1.Checked = True during that call, and every CheckedChanged and
    ''' SelectedIndexChanged handler returns early on this flag. They would otherwise reach
    ''' objStandard and cPosition, which are still Nothing until Load.
    ''' </summary>
    Private m_bInitialzing As Boolean
    ''' <summary>
    ''' This is a 1-based picture number set by each family handler. The preview subtracts one to
    ''' index the ImageList. HP shapes share 1 with W/M shapes, so both show the W_M_HP picture.
    ''' </summary>
    Private m_imageNumber As Integer
    ''' <summary>
    ''' This must be called before the form loads. Load sets Enabled on the server, and the length
    ''' field, validation and OK path all read it.
    ''' </summary>
    Public Sub InitializeServer()
        m_cExpressionServer = New FendaLor.ExpressionServer

        ' CInt rounds a fractional DialogPrecision to the nearest integer, with halves going to
        ' the even number.
        m_cExpressionServer.Precision = CInt(BeamMod.objPage.Application.DialogPrecision)
        ' This registers txtLength with the EEFPositive flag. Every later FieldValue,
        ' EvaluateField and field event in this class addresses this single field by the
        ' eBeamLength id.
        m_cExpressionServer.AddField(txtLength, EEFPositive, "L")
        ' This comes after AddField, which registers the field it writes to. The default length
        ' shows until the user types a value.
        m_cExpressionServer.FieldValue(eBeamLength) = eBeamLengthDefault
    End Sub

    Function GetFieldValue(ByRef UserID As Integer) As Double
        ' Reads a field's current value by its user id. The length id is the only one registered
        ' here.
        GetFieldValue = m_cExpressionServer.FieldValue(UserID)
    End Function

    Sub SetFieldValue(ByRef UserID As Integer, ByRef Value As Double)

        ' Writes straight through to the server.
        m_cExpressionServer.FieldValue(UserID) = Value

    End Sub

    Private Sub UIForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        System.Diagnostics.Debug.Print("Entering Form_Load()")
        Dim bSuccess As Boolean
        Dim objDialogUtils As ICAOCommon.DialogUtils = New ICAOCommon.DialogUtils
        Dim giDialogLeft, giDialogTop As Integer
        Dim objSystemUtils As New ICAOCommon.ICSystemUtils

        objSystemUtils.SetDefaultSystemFont(Me, True)

        SetTextForControls()

        'Initialize cPosition and objStandard here
        cPosition = New TextPosition
        ' Every family and subtype handler dereferences cPosition and objStandard. No radio may
        ' change state between construction and Load, because the initializing flag is already
        ' False by then.
        objStandard = New ICAOStandard.BeamStandards

        'Position the dialog
        objDialogUtils.GetStartPosition(ICAOCommon.DialogUtils.ICToolDialogs.eUIFormDlg, giDialogLeft, giDialogTop)
        Top = giDialogTop
        Left = giDialogLeft

        'Enable the Expression Server
        m_cExpressionServer.Enabled = True

        objSystemUtils = Nothing
        System.Diagnostics.Debug.Print("Exiting Form_Load()")

    End Sub
    Sub UIForm_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        System.Diagnostics.Debug.Print("Entering Form_Unload()")
        Dim giLeft, giTop As Integer
        Dim objDialogUtils As New ICAOCommon.DialogUtils

        'Remember the position of this form to open next time at same position
        objDialogUtils.SetStartPosition(ICAOCommon.DialogUtils.ICToolDialogs.eUIFormDlg, Left, Top)

        cPosition = Nothing
        objStandard = Nothing

        ' After this, any focus or validation event that still reaches the length field would find
        ' no server.
        m_cExpressionServer = Nothing

        System.Diagnostics.Debug.Print("Exiting Form_Unload()")

    End Sub
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        System.Diagnostics.Debug.Print("Entering cmdCancel_Click()")

        ' cmdCancel has CausesValidation off, so Cancel closes even while the length box holds an
        ' invalid expression.
        cPosition = Nothing
        objStandard = Nothing

        Me.Close()
        System.Diagnostics.Debug.Print("Exiting cmdCancel_Click()" & vbCr)
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        System.Diagnostics.Debug.Print("Entering cmdOK_Click()")

        'Validate the dialog data...

        'If control has CausesValidation property set to TRUE then trap the
        'validate function here to force the validate to occur when the OK
        'button is clicked.

        On Error Resume Next
        ' A button raised through AcceptButton does not take focus, so txtLength's Validating
        ' handler would not otherwise run. This call makes the typed length expression get
        ' evaluated before FieldValue is read below.
        If Not Me.Validate() Then Exit Sub

        Dim oDefaultShape As Object
        Dim oTempShape As Object
        Dim oBeam As Object
        Dim oBeamComp As Object
        Dim oNewSolidVar As Object
        Dim dblLength As Double
        Dim objSceneUtils As New ICAOCommon.SceneUtils
        Dim objUnitUtils As New ICAOCommon.UnitUtils

        ' Any error raised so far, including during Validate, skips creating and resizing. The
        ' dialog then stays open.
        If Err.Number = 0 Then

            If EditingBeam Then

                ' The edit path compares beam type, shape type, designation and length in that
                ' order. The first mismatch among type, shape or designation drops through to
                ' delete-and-recreate. Only a length-only change resizes the existing shapes in
                ' place.
                If intOldBeamType = objStandard.BeamType Then
                    If intOldShapeType = objStandard.ShapeType Then

                        ' StrComp with no compare argument follows the module's Option Compare,
                        ' binary by default. A designation that differs only in letter case then
                        ' counts as a change and replaces the beam.
                        If StrComp(strOldDesignation, objStandard.DesignationString) = 0 Then

                            ' This is an exact Double comparison, so any difference in the
                            ' evaluated length counts as a resize. An identical value closes the
                            ' dialog without touching the page.
                            If dblOldLength = m_cExpressionServer.FieldValue(eBeamLength) Then
                                'No change in type and size, just check if orientation has changed
                                GoTo hell
                            Else

                                'Only difference is the Length, so resize.
                                SetDisplayText(My.Resources.IDS_SB_CHANGING_LENGTH)

                                'Get the beam segment 1 currently on page, edit length and update it
                                'Further, check if beam has 2 segments and update those lengths if so.

                                oDefaultShape = objSceneUtils.GetShapeHistory(objDropParent)
                                oTempShape = oDefaultShape.Shapes(SEshapeBEAM).Item(1)
                                oDefaultShape = objSceneUtils.GetShapeHistory(OldBeam)
                                oBeam = oDefaultShape.Shapes(SEshapeSOLID).Item(1)
                                oBeamComp = oBeam.Components(SEcompEXTRUSION).Item(1)
                                ' The field value passes through ConvertUnits with the millimetre
                                ' and inch unit ids before it is written to the extrusion. Both
                                ' segments get this one converted value.
                                dblLength = objUnitUtils.ConvertUnits(objPage, m_cExpressionServer.FieldValue(eBeamLength), ICAOCommon.UnitUtils.ICUnit.eUnitMilliMeters, ICAOCommon.UnitUtils.ICUnit.eUnitsInches)

                                oBeamComp.Variable(SEsolidEXTRUSIONLENGTH).Value = dblLength
                                'Checks if beam has another segment, find that and update it too
                                oBeam.Update()
                                oBeam.ResetSizeBox()
                                ' The second segment is resized only when the solid collection
                                ' holds exactly two entries. With one entry, oBeam still points at
                                ' segment 1, so the Update and ResetSizeBox below run on it a
                                ' second time.
                                If oDefaultShape.Shapes(SEshapeSOLID).count = 2 Then

                                    oBeam = oDefaultShape.Shapes(SEshapeSOLID).Item(2)
                                    oBeamComp = oBeam.Components(SEcompEXTRUSION).Item(1)
                                    oBeamComp.Variable(SEsolidEXTRUSIONLENGTH).Value = dblLength

                                End If
                                oBeam.Update()

                                oBeam.ResetSizeBox()

                                'Reconstruct boundind box for edited beam
                                oTempShape.Update()
                                oTempShape.ResetSizeBox()

                                objPage.Update()


                                GoTo hell
                            End If

                        End If

                    End If
                End If

                'If we are here is because there is a change in size or type or designation
                'Delete the Beam first
                DeleteShape(OldBeam)

            End If

            ' CreateBeam builds from objStandard as the family radios, subtype radios and
            ' designation list left it. A new beam and a replacement both go through here.
            CreateBeam(objStandard)

' This label is reached after a plain create, a resize, or no change at all. VB labels ignore
' case, so GoTo hell lands here. Because of On Error Resume Next, a failing step above does not
' stop execution before this point. The dialog still reaches Close.
HELL:
            ' The references are dropped before Close. FormClosed clears them again and saves the
            ' dialog position.
            cPosition = Nothing
            objStandard = Nothing
            objUnitUtils = Nothing
            Me.Close()
        End If
        ' Error trapping goes back to normal here, so errors in the rest of this handler are no
        ' longer skipped.
        On Error GoTo 0
        System.Diagnostics.Debug.Print("Exiting cmdOK_Click()" & vbCr)

    End Sub

    Private Sub cboDesignation_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboDesignation.SelectedIndexChanged
        Dim bSuccess As Boolean

        System.Diagnostics.Debug.Print("Entering cboDesignation_Click()")
        If m_bInitialzing Then
            Return
        End If

        'Find the correct dimensions

        'Set this to point to the default square and redraw the text
        Dim SolidBrush As New Drawing.SolidBrush(Color.FromArgb(0, 0, 255))
        ' m_imageNumber counts from 1 and ImageList keys count from 0, so the index is one less.
        ' Pipe sets 15 and shows image 14, Dim__Pipe. Rectangular tubing sets 17 and shows 16, the
        ' last key. Before any family is picked the value is 0, and Math.Max keeps the index at 0
        ' rather than -1.
        Dim img As Image = New Bitmap(Me.ImageList.Images(Math.Max(m_imageNumber - 1, 0)))
        ' Drawing goes onto a new Bitmap copy, so each redraw starts from the blank dimension
        ' picture. Text from an earlier designation never piles up on it.
        Dim g As Graphics = Graphics.FromImage(img)
        ' The designation has to be stored before DrawDynamicText, which receives objStandard and
        ' draws from its current state.
        objStandard.DesignationString = cboDesignation.SelectedItem.ToString
        DrawDynamicText(g, SolidBrush, PictureBox.Font, cPosition, objStandard)
        PictureBox.Image = img
        SolidBrush.Dispose()
        g.Dispose()

        System.Diagnostics.Debug.Print("Exiting cboDesignation_Click()" & vbCr)

    End Sub

    ''' <summary>
    ''' This only informs the user. The field value is left as the server holds it.
    ''' </summary>
    Private Sub m_cExpressionServer_CircularDependency(ByRef Field As Object, ByRef UserID As Integer) Handles m_cExpressionServer.CircularDependency

        MessageBox.Show(My.Resources.IDS_MB_EXPRESSION_ERROR_CIRC_DEPENDENCY, My.Resources.IDS_MB_EXPRESSION_ERROR_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    Private Sub m_cExpressionServer_DependentFieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String) Handles m_cExpressionServer.DependentFieldEvaluationFailed

        ' The server's own error text is shown unchanged under the expression error title.
        MessageBox.Show(ErrorDescription, My.Resources.IDS_MB_EXPRESSION_ERROR_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub
    Private Function IsValueOK(ByRef UserID As Integer, ByRef Value As Double) As Boolean

        'Assume the best...
        IsValueOK = True

        ' Only the length id is checked. Any other id passes as OK.
        Select Case UserID

            Case eBeamLength
                'Value must be greater than 0
                If Value <= 0 Then
                    MessageBox.Show(My.Resources.IDS_MB_EXPRESSION_ERROR_LENGTH, My.Resources.IDS_MB_EXPRESSION_ERROR_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    IsValueOK = False
                End If

        End Select

    End Function
    Private Sub m_cExpressionServer_DependentFieldEvaluationPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean) Handles m_cExpressionServer.DependentFieldEvaluationPassed
        ' A value recomputed through a dependent expression obeys the same length rule as a value
        ' typed directly.
        ValueOK = IsValueOK(UserID, Value)

    End Sub

    Private Sub m_cExpressionServer_FieldEvaluatedPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean) Handles m_cExpressionServer.FieldEvaluatedPassed
        ' Directly evaluated values go through the same IsValueOK check as dependent ones.
        ValueOK = IsValueOK(UserID, Value)

    End Sub

    Private Sub m_cExpressionServer_FieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String) Handles m_cExpressionServer.FieldEvaluationFailed
        MessageBox.Show(ErrorDescription, My.Resources.IDS_MB_EXPRESSION_ERROR_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    Private Sub m_cExpressionServer_FieldFlagImplemented(ByRef Field As Object, ByRef UserID As Integer, ByRef Flag As Integer) Handles m_cExpressionServer.FieldFlagImplemented

        Select Case UserID

            Case eBeamLength


        End Select

    End Sub

    ''' <summary>
    ''' The subtype radios only refine ShapeType within the family already chosen. Select Case True
    ''' acts on the first checked family among W/M shapes, channels, W/M tees and pipe.
    ''' </summary>
    Private Sub optSpecificType1_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSpecificType1.CheckedChanged

        If m_bInitialzing Then
            Return
        End If
        'Need to add test for radio button being checked
        '          and return if it is not checked. this would occur
        '          when user clicks on a radio whose status is not
        '          checked. since radios are mutually exclusive, this
        '          also causes a change in status for the checked button
        '          (or any other) in the group and causes the click
        '          event handler for that button to be called
        '          (incorrectly) with Me.Checked = False
        If eventSender.Checked = False Then
            Return
        End If


        System.Diagnostics.Debug.Print("Entering optSpecificType1_Click()")


        Select Case True

            Case optWMShapes.Checked
                objStandard.ShapeType = ShapeTypeTubing.W_Shapes

            Case optChannels.Checked
                objStandard.ShapeType = ShapeTypeChannels1.ChannelsAmerican

            Case optWMTees.Checked
                objStandard.ShapeType = ShapeTypeSTees.W_Shapes

            Case optPipe.Checked

                objStandard.ShapeType = ShapeTypePipe.Standard


        End Select

        ' SetDimensionsTable depends on BeamType and ShapeType, so it always follows them and
        ' comes before FillComboBox, which lists the table's designations.
        objStandard.SetDimensionsTable()

        'List the appropriate dimensions in the list box.  Assume that
        'the objStandard.TypeDimensionsString is indeed what is wanted here

        FillComboBox(objStandard)

        System.Diagnostics.Debug.Print("Exiting optSpecificType1_Click()" & vbCr)

    End Sub

    Private Sub optSpecificType2_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSpecificType2.CheckedChanged
        If m_bInitialzing Then
            Return
        End If
        'Need to add test for radio button being checked
        '          and return if it is not checked. this would occur
        '          when user clicks on a radio whose status is not
        '          checked. since radios are mutually exclusive, this
        '          also causes a change in status for the checked button
        '          (or any other) in the group and causes the click
        '          event handler for that button to be called
        '          (incorrectly) with Me.Checked = False
        If eventSender.Checked = False Then
            Return
        End If

        System.Diagnostics.Debug.Print("Entering optSpecificType2_Click()")

        ' The same family order as in optSpecificType1 applies here, choosing the M or
        ' miscellaneous variant instead.
        Select Case True

            Case optWMShapes.Checked
                objStandard.ShapeType = ShapeTypeTubing.M_Shapes

            Case optChannels.Checked
                objStandard.ShapeType = ShapeTypeChannels1.ChannelsMisc

            Case optWMTees.Checked
                objStandard.ShapeType = ShapeTypeSTees.M_Shapes

            Case optPipe.Checked

                objStandard.ShapeType = ShapeTypePipe.Double


        End Select

        'List the appropriate dimensions in the list box.  Assume that
        'the objStandard.TypeDimensionsString is indeed what is wanted here

        objStandard.SetDimensionsTable()

        ' The dimensions table is rebuilt from the new ShapeType just before this, so the list
        ' matches the subtype.
        FillComboBox(objStandard)

        System.Diagnostics.Debug.Print("Exiting optSpecificType2_Click()" & vbCr)
    End Sub

    Private Sub optSpecificType3_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSpecificType3.CheckedChanged
        If m_bInitialzing Then
            Return
        End If
        'Need to add test for radio button being checked
        '          and return if it is not checked. this would occur
        '          when user clicks on a radio whose status is not
        '          checked. since radios are mutually exclusive, this
        '          also causes a change in status for the checked button
        '          (or any other) in the group and causes the click
        '          event handler for that button to be called
        '          (incorrectly) with Me.Checked = False
        If eventSender.Checked = False Then
            Return
        End If


        System.Diagnostics.Debug.Print("Entering optSpecificType3_Click()")

        ' DoubleExtra is set no matter which family is checked. Only the pipe family makes this
        ' radio visible.
        objStandard.ShapeType = ShapeTypePipe.DoubleExtra

        objStandard.SetDimensionsTable()

        FillComboBox(objStandard)

        System.Diagnostics.Debug.Print("Exiting optSpecificType3_Click()" & vbCr)

    End Sub

    Private Sub optWMShapes_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optWMShapes.CheckedChanged
        If m_bInitialzing Then
            Return
        End If
        'Need to add test for radio button being checked
        '          and return if it is not checked. this would occur
        '          when user clicks on a radio whose status is not
        '          checked. since radios are mutually exclusive, this
        '          also causes a change in status for the checked button
        '          (or any other) in the group and causes the click
        '          event handler for that button to be called
        '          (incorrectly) with Me.Checked = False
        If eventSender.Checked = False Then
            Return
        End If


        System.Diagnostics.Debug.Print("Entering optWMShapes_Click()")

        lblDesignation.Text = My.Resources.IDS_DG_LBL_DESIGNATION_CAPTION
        optSpecificType1.Visible = True
        optSpecificType2.Visible = True
        optSpecificType3.Visible = False

        optSpecificType1.Text = My.Resources.IDS_DG_OPT_WMSHAPES_WSHAPES_CAPTION
        optSpecificType2.Text = My.Resources.IDS_DG_OPT_WMSHAPES_MSHAPES_CAPTION
        m_imageNumber = 1
        cPosition.BeamType = TextPosition.BeamTypes.bmWMShapes
        objStandard.BeamType = BeamTypes.WMShapes_1_W_size
        'Don't depend on Me.Checked to have correct setting
        '          within this routine. when you check this button on, 
        '          you immediately turn off all the other radios. this puts
        '          the other radios in their OnClick handlers and they
        '          set this button's checked to false. explicitly set 'em
        '          all here to get correct behavior. otherwise you can
        '          sometimes get two shapes on the page after picking
        '          a type for which shapes can be created...
        optSpecificType1.Checked = False
        optSpecificType2.Checked = False
        optSpecificType3.Checked = False

        ' Setting the subtype to False and then to True always raises CheckedChanged, even when it
        ' was already checked. Its handler then reads optWMShapes.Checked, sets the W or M
        ' ShapeType and fills the list. BeamType and cPosition must already be set at that point,
        ' so they come first.
        optSpecificType1.Checked = True

        System.Diagnostics.Debug.Print("Exiting optWMShapes_Click()" & vbCr)

    End Sub

    Private Sub optSShapes_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSShapes.CheckedChanged
        If m_bInitialzing Then
            Return
        End If
        'Need to add test for radio button being checked
        '          and return if it is not checked. this would occur
        '          when user clicks on a radio whose status is not
        '          checked. since radios are mutually exclusive, this
        '          also causes a change in status for the checked button
        '          (or any other) in the group and causes the click
        '          event handler for that button to be called
        '          (incorrectly) with Me.Checked = False
        If eventSender.Checked = False Then
            Return
        End If


        System.Diagnostics.Debug.Print("Entering optSShapes_Click()")

        lblDesignation.Text = My.Resources.IDS_DG_LBL_DESIGNATION_CAPTION
        optSpecificType1.Visible = False
        optSpecificType2.Visible = False
        optSpecificType3.Visible = False
        'Don't depend on Me.Checked to have correct setting
        '          within this routine. when you check this button on, 
        '          you immediately turn off all the other radios. this puts
        '          the other radios in their OnClick handlers and they
        '          set this button's checked to false. explicitly set 'em
        '          all here to get correct behavior. otherwise you can
        '          sometimes get two shapes on the page after picking
        '          a type for which shapes can be created...
        optSpecificType1.Checked = False
        optSpecificType2.Checked = False
        optSpecificType3.Checked = False

        m_imageNumber = 2
        cPosition.BeamType = TextPosition.BeamTypes.bmSShapes
        objStandard.BeamType = BeamTypes.S_Shapes
        ' ShapeType stays on objStandard across family changes. It is zeroed here so a leftover
        ' subtype, such as a pipe schedule, is not combined with the S-shape table.
        objStandard.ShapeType = 0
        objStandard.SetDimensionsTable()

        FillComboBox(objStandard)

        System.Diagnostics.Debug.Print("Exiting optSShapes_Click()" & vbCr)

    End Sub

    Private Sub optHPShapes_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optHPShapes.CheckedChanged
        If m_bInitialzing Then
            Return
        End If
        'Need to add test for radio button being checked
        '          and return if it is not checked. this would occur
        '          when user clicks on a radio whose status is not
        '          checked. since radios are mutually exclusive, this
        '          also causes a change in status for the checked button
        '          (or any other) in the group and causes the click
        '          event handler for that button to be called
        '          (incorrectly) with Me.Checked = False
        If eventSender.Checked = False Then
            Return
        End If


        System.Diagnostics.Debug.Print("Entering optHPShapes_Click()")

        lblDesignation.Text = My.Resources.IDS_DG_LBL_DESIGNATION_CAPTION
        optSpecificType1.Visible = False
        optSpecificType2.Visible = False
        optSpecificType3.Visible = False
        'Don't depend on Me.Checked to have correct setting
        '          within this routine. when you check this button on, 
        '          you immediately turn off all the other radios. this puts
        '          the other radios in their OnClick handlers and they
        '          set this button's checked to false. explicitly set 'em
        '          all here to get correct behavior. otherwise you can
        '          sometimes get two shapes on the page after picking
        '          a type for which shapes can be created...
        optSpecificType1.Checked = False
        optSpecificType2.Checked = False
        optSpecificType3.Checked = False

        ' HP shapes reuse image 1, the same W/M/HP dimension picture.
        m_imageNumber = 1
        cPosition.BeamType = TextPosition.BeamTypes.bmHPShapes
        objStandard.BeamType = BeamTypes.HPShapes
        ' Reset to 0 for the same reason as S shapes, because HP has no subtype radios.
        objStandard.ShapeType = 0
        objStandard.SetDimensionsTable()


        FillComboBox(objStandard)

        System.Diagnostics.Debug.Print("Exiting optHPShapes_Click()" & vbCr)


    End Sub

    Private Sub optChannels_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optChannels.CheckedChanged
        If m_bInitialzing Then
            Return
        End If
        'Need to add test for radio button being checked
        '          and return if it is not checked. this would occur
        '          when user clicks on a radio whose status is not
        '          checked. since radios are mutually exclusive, this
        '          also causes a change in status for the checked button
        '          (or any other) in the group and causes the click
        '          event handler for that button to be called
        '          (incorrectly) with Me.Checked = False
        If eventSender.Checked = False Then
            Return
        End If


        System.Diagnostics.Debug.Print("Entering optChannels_Click()")

        lblDesignation.Text = My.Resources.IDS_DG_LBL_DESIGNATION_CAPTION
        optSpecificType1.Visible = True
        optSpecificType2.Visible = True
        optSpecificType3.Visible = False

        optSpecificType1.Text = My.Resources.IDS_DG_OPT_CHANNELS_AMERICAN_CAPTION
        optSpecificType2.Text = My.Resources.IDS_DG_OPT_CHANNELS_MISC_CAPTION
        ' Image 3 maps to index 2, Dim__Channels.
        m_imageNumber = 3

        cPosition.BeamType = TextPosition.BeamTypes.bmChannels
        objStandard.BeamType = BeamTypes.Channels1
        'Don't depend on Me.Checked to have correct setting
        '          within this routine. when you check this button on, 
        '          you immediately turn off all the other radios. this puts
        '          the other radios in their OnClick handlers and they
        '          set this button's checked to false. explicitly set 'em
        '          all here to get correct behavior. otherwise you can
        '          sometimes get two shapes on the page after picking
        '          a type for which shapes can be created...
        optSpecificType1.Checked = False
        optSpecificType2.Checked = False
        optSpecificType3.Checked = False

        ' Same unset-then-set cascade as for W/M shapes. optSpecificType1's handler matches
        ' optChannels.Checked and picks the American channel ShapeType before it fills the list.
        optSpecificType1.Checked = True

        System.Diagnostics.Debug.Print("Exiting optChannels_Click()" & vbCr)

    End Sub

    Private Sub optComboWShapes_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optComboWShapes.CheckedChanged
        If m_bInitialzing Then
            Return
        End If
        'Need to add test for radio button being checked
        '          and return if it is not checked. this would occur
        '          when user clicks on a radio whose status is not
        '          checked. since radios are mutually exclusive, this
        '          also causes a change in status for the checked button
        '          (or any other) in the group and causes the click
        '          event handler for that button to be called
        '          (incorrectly) with Me.Checked = False
        If eventSender.Checked = False Then
            Return
        End If


        System.Diagnostics.Debug.Print("Entering optComboWShapes_Click()")

        lblDesignation.Text = My.Resources.IDS_DG_LBL_DESIGNATION_CAPTION
        optSpecificType1.Visible = False
        optSpecificType2.Visible = False
        optSpecificType3.Visible = False
        'Don't depend on Me.Checked to have correct setting
        '          within this routine. when you check this button on, 
        '          you immediately turn off all the other radios. this puts
        '          the other radios in their OnClick handlers and they
        '          set this button's checked to false. explicitly set 'em
        '          all here to get correct behavior. otherwise you can
        '          sometimes get two shapes on the page after picking
        '          a type for which shapes can be created...
        optSpecificType1.Checked = False
        optSpecificType2.Checked = False
        optSpecificType3.Checked = False

        m_imageNumber = 4
        cPosition.BeamType = TextPosition.BeamTypes.bmComboWShapes
        objStandard.BeamType = BeamTypes.ComboWShapes
        ' Families without subtype radios always set ShapeType before SetDimensionsTable, then
        ' FillComboBox.
        objStandard.ShapeType = 0
        objStandard.SetDimensionsTable()

        FillComboBox(objStandard)

        System.Diagnostics.Debug.Print("Exiting optComboWShapes_Click()" & vbCr)

    End Sub

    Private Sub optComboSShapes_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optComboSShapes.CheckedChanged
        If m_bInitialzing Then
            Return
        End If
        'Need to add test for radio button being checked
        '          and return if it is not checked. this would occur
        '          when user clicks on a radio whose status is not
        '          checked. since radios are mutually exclusive, this
        '          also causes a change in status for the checked button
        '          (or any other) in the group and causes the click
        '          event handler for that button to be called
        '          (incorrectly) with Me.Checked = False
        If eventSender.Checked = False Then
            Return
        End If


        System.Diagnostics.Debug.Print("Entering optComboSShapes_Click()")


        lblDesignation.Text = My.Resources.IDS_DG_LBL_DESIGNATION_CAPTION
        optSpecificType1.Visible = False
        optSpecificType2.Visible = False
        optSpecificType3.Visible = False
        'Don't depend on Me.Checked to have correct setting
        '          within this routine. when you check this button on, 
        '          you immediately turn off all the other radios. this puts
        '          the other radios in their OnClick handlers and they
        '          set this button's checked to false. explicitly set 'em
        '          all here to get correct behavior. otherwise you can
        '          sometimes get two shapes on the page after picking
        '          a type for which shapes can be created...
        optSpecificType1.Checked = False
        optSpecificType2.Checked = False
        optSpecificType3.Checked = False

        m_imageNumber = 5
        cPosition.BeamType = TextPosition.BeamTypes.bmComboSShapes
        objStandard.BeamType = BeamTypes.ComboSShapes
        objStandard.ShapeType = 0
        objStandard.SetDimensionsTable()

        FillComboBox(objStandard)

        System.Diagnostics.Debug.Print("Exiting optComboSShapes_Click()" & vbCr)
    End Sub

    Private Sub optComboTwoChannels_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optComboTwoChannels.CheckedChanged
        If m_bInitialzing Then
            Return
        End If
        'Need to add test for radio button being checked
        '          and return if it is not checked. this would occur
        '          when user clicks on a radio whose status is not
        '          checked. since radios are mutually exclusive, this
        '          also causes a change in status for the checked button
        '          (or any other) in the group and causes the click
        '          event handler for that button to be called
        '          (incorrectly) with Me.Checked = False
        If eventSender.Checked = False Then
            Return
        End If


        System.Diagnostics.Debug.Print("Entering optComboTwoChannels_Click()")

        lblDesignation.Text = My.Resources.IDS_DG_LBL_DESIGNATION_CAPTION
        optSpecificType1.Visible = False
        optSpecificType2.Visible = False
        optSpecificType3.Visible = False
        'Don't depend on Me.Checked to have correct setting
        '          within this routine. when you check this button on, 
        '          you immediately turn off all the other radios. this puts
        '          the other radios in their OnClick handlers and they
        '          set this button's checked to false. explicitly set 'em
        '          all here to get correct behavior. otherwise you can
        '          sometimes get two shapes on the page after picking
        '          a type for which shapes can be created...
        optSpecificType1.Checked = False
        optSpecificType2.Checked = False
        optSpecificType3.Checked = False

        m_imageNumber = 6
        ' The two-channel combo uses a Channels2_Single table and its own text-position layout.
        cPosition.BeamType = TextPosition.BeamTypes.bmComboChannels_and_Angles2
        objStandard.BeamType = BeamTypes.Channels2_Single
        objStandard.ShapeType = 0
        objStandard.SetDimensionsTable()

        FillComboBox(objStandard)

        System.Diagnostics.Debug.Print("Exiting optComboTwoChannels_Click()" & vbCr)

    End Sub

    Private Sub optComboAngleChannelLong_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optComboAngleChannelLong.CheckedChanged
        If m_bInitialzing Then
            Return
        End If
        'Need to add test for radio button being checked
        '          and return if it is not checked. this would occur
        '          when user clicks on a radio whose status is not
        '          checked. since radios are mutually exclusive, this
        '          also causes a change in status for the checked button
        '          (or any other) in the group and causes the click
        '          event handler for that button to be called
        '          (incorrectly) with Me.Checked = False
        If eventSender.Checked = False Then
            Return
        End If


        System.Diagnostics.Debug.Print("Entering optComboAngleChannelLong_Click()")

        lblDesignation.Text = My.Resources.IDS_DG_LBL_DESIGNATION_CAPTION
        optSpecificType1.Visible = False
        optSpecificType2.Visible = False
        optSpecificType3.Visible = False
        'Don't depend on Me.Checked to have correct setting
        '          within this routine. when you check this button on, 
        '          you immediately turn off all the other radios. this puts
        '          the other radios in their OnClick handlers and they
        '          set this button's checked to false. explicitly set 'em
        '          all here to get correct behavior. otherwise you can
        '          sometimes get two shapes on the page after picking
        '          a type for which shapes can be created...
        optSpecificType1.Checked = False
        optSpecificType2.Checked = False
        optSpecificType3.Checked = False

        m_imageNumber = 7
        cPosition.BeamType = TextPosition.BeamTypes.bmComboChannels_and_Angles1
        objStandard.BeamType = BeamTypes.Angle_Channels_Long
        objStandard.ShapeType = 0
        objStandard.SetDimensionsTable()

        FillComboBox(objStandard)

        System.Diagnostics.Debug.Print("Exiting optComboAngleChannelLong_Click()" & vbCr)
    End Sub

    Private Sub optComboAngleChannelShort_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optComboAngleChannelShort.CheckedChanged
        If m_bInitialzing Then
            Return
        End If
        'Need to add test for radio button being checked
        '          and return if it is not checked. this would occur
        '          when user clicks on a radio whose status is not
        '          checked. since radios are mutually exclusive, this
        '          also causes a change in status for the checked button
        '          (or any other) in the group and causes the click
        '          event handler for that button to be called
        '          (incorrectly) with Me.Checked = False
        If eventSender.Checked = False Then
            Return
        End If


        System.Diagnostics.Debug.Print("Entering optComboAngleChannelShort_Click()")

        lblDesignation.Text = My.Resources.IDS_DG_LBL_DESIGNATION_CAPTION
        optSpecificType1.Visible = False
        optSpecificType2.Visible = False
        optSpecificType3.Visible = False
        'Don't depend on Me.Checked to have correct setting
        '          within this routine. when you check this button on, 
        '          you immediately turn off all the other radios. this puts
        '          the other radios in their OnClick handlers and they
        '          set this button's checked to false. explicitly set 'em
        '          all here to get correct behavior. otherwise you can
        '          sometimes get two shapes on the page after picking
        '          a type for which shapes can be created...
        optSpecificType1.Checked = False
        optSpecificType2.Checked = False
        optSpecificType3.Checked = False

        m_imageNumber = 8
        cPosition.BeamType = TextPosition.BeamTypes.bmComboChannels_and_Angles3
        objStandard.BeamType = BeamTypes.Angle_Channels_Short
        objStandard.ShapeType = 0
        objStandard.SetDimensionsTable()

        FillComboBox(objStandard)

        System.Diagnostics.Debug.Print("Exiting optComboAngleChannelShort_Click()" & vbCr)
    End Sub

    Private Sub optWMTees_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optWMTees.CheckedChanged
        If m_bInitialzing Then
            Return
        End If
        'Need to add test for radio button being checked
        '          and return if it is not checked. this would occur
        '          when user clicks on a radio whose status is not
        '          checked. since radios are mutually exclusive, this
        '          also causes a change in status for the checked button
        '          (or any other) in the group and causes the click
        '          event handler for that button to be called
        '          (incorrectly) with Me.Checked = False
        If eventSender.Checked = False Then
            Return
        End If


        System.Diagnostics.Debug.Print("Entering optWMTees_Click()")


        lblDesignation.Text = My.Resources.IDS_DG_LBL_DESIGNATION_CAPTION
        optSpecificType1.Visible = True
        optSpecificType2.Visible = True
        optSpecificType3.Visible = False

        optSpecificType1.Text = My.Resources.IDS_DG_OPT_WMTEES_WSHAPES_CAPTION
        optSpecificType2.Text = My.Resources.IDS_DG_OPT_WMTEES_MSHAPES_CAPTION
        ' Image 9 maps to index 8, the W/M structural tee picture. S tees use 10, which maps to
        ' index 9.
        m_imageNumber = 9
        cPosition.BeamType = TextPosition.BeamTypes.bmWMTees
        objStandard.BeamType = BeamTypes.STees_W_M
        'Don't depend on Me.Checked to have correct setting
        '          within this routine. when you check this button on, 
        '          you immediately turn off all the other radios. this puts
        '          the other radios in their OnClick handlers and they
        '          set this button's checked to false. explicitly set 'em
        '          all here to get correct behavior. otherwise you can
        '          sometimes get two shapes on the page after picking
        '          a type for which shapes can be created...
        optSpecificType1.Checked = False
        optSpecificType2.Checked = False
        optSpecificType3.Checked = False

        ' The cascade lands in optSpecificType1_CheckedChanged, which matches optWMTees.Checked.
        ' So STees_W_M must be the BeamType before this line.
        optSpecificType1.Checked = True


        System.Diagnostics.Debug.Print("Exiting optWMTees_Click()" & vbCr)
    End Sub

    Private Sub optSTees_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSTees.CheckedChanged
        If m_bInitialzing Then
            Return
        End If
        'Need to add test for radio button being checked
        '          and return if it is not checked. this would occur
        '          when user clicks on a radio whose status is not
        '          checked. since radios are mutually exclusive, this
        '          also causes a change in status for the checked button
        '          (or any other) in the group and causes the click
        '          event handler for that button to be called
        '          (incorrectly) with Me.Checked = False
        If eventSender.Checked = False Then
            Return
        End If


        System.Diagnostics.Debug.Print("Entering optSTees_Click()")

        'Difficult for now as there are two pages of definitions!

        lblDesignation.Text = My.Resources.IDS_DG_LBL_DESIGNATION_CAPTION
        optSpecificType1.Visible = False
        optSpecificType2.Visible = False
        optSpecificType3.Visible = False
        'Don't depend on Me.Checked to have correct setting
        '          within this routine. when you check this button on, 
        '          you immediately turn off all the other radios. this puts
        '          the other radios in their OnClick handlers and they
        '          set this button's checked to false. explicitly set 'em
        '          all here to get correct behavior. otherwise you can
        '          sometimes get two shapes on the page after picking
        '          a type for which shapes can be created...
        optSpecificType1.Checked = False
        optSpecificType2.Checked = False
        optSpecificType3.Checked = False

        ' S tees take their own picture and position set, apart from the W/M tees.
        m_imageNumber = 10
        cPosition.BeamType = TextPosition.BeamTypes.bmSTees
        objStandard.BeamType = BeamTypes.STees_S
        objStandard.ShapeType = 0
        objStandard.SetDimensionsTable()

        FillComboBox(objStandard)

        System.Diagnostics.Debug.Print("Exiting optSTees_Click()" & vbCr)

    End Sub

    Private Sub optAngles_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optAngles.CheckedChanged
        If m_bInitialzing Then
            Return
        End If
        'Need to add test for radio button being checked
        '          and return if it is not checked. this would occur
        '          when user clicks on a radio whose status is not
        '          checked. since radios are mutually exclusive, this
        '          also causes a change in status for the checked button
        '          (or any other) in the group and causes the click
        '          event handler for that button to be called
        '          (incorrectly) with Me.Checked = False
        If eventSender.Checked = False Then
            Return
        End If


        System.Diagnostics.Debug.Print("Entering optAngles_Click()")

        'Again, two pages of definitions!  Both shapes are "Single" in
        'terms of enum but the expression gets all the dimensions in one
        'combo box!
        '
        'Difficult for now as there are two pages of definitions!


        lblDesignation.Text = My.Resources.IDS_DG_LBL_DESIGNATION_CAPTION
        optSpecificType1.Visible = False
        optSpecificType2.Visible = False
        optSpecificType3.Visible = False
        'Don't depend on Me.Checked to have correct setting
        '          within this routine. when you check this button on, 
        '          you immediately turn off all the other radios. this puts
        '          the other radios in their OnClick handlers and they
        '          set this button's checked to false. explicitly set 'em
        '          all here to get correct behavior. otherwise you can
        '          sometimes get two shapes on the page after picking
        '          a type for which shapes can be created...
        optSpecificType1.Checked = False
        optSpecificType2.Checked = False
        optSpecificType3.Checked = False

        m_imageNumber = 11
        cPosition.BeamType = TextPosition.BeamTypes.bmAngles
        objStandard.BeamType = BeamTypes.Angles
        objStandard.ShapeType = 0 'Don't use L-shapes, use Line Shapes
        objStandard.SetDimensionsTable()

        FillComboBox(objStandard)

        System.Diagnostics.Debug.Print("Exiting optAngles_Click()" & vbCr)
    End Sub

    Private Sub optDoubleAnglesEqual_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optDoubleAnglesEqual.CheckedChanged
        If m_bInitialzing Then
            Return
        End If
        'Need to add test for radio button being checked
        '          and return if it is not checked. this would occur
        '          when user clicks on a radio whose status is not
        '          checked. since radios are mutually exclusive, this
        '          also causes a change in status for the checked button
        '          (or any other) in the group and causes the click
        '          event handler for that button to be called
        '          (incorrectly) with Me.Checked = False
        If eventSender.Checked = False Then
            Return
        End If


        System.Diagnostics.Debug.Print("Entering optDoubleAnglesEqual_Click()")


        lblDesignation.Text = My.Resources.IDS_DG_LBL_DESIGNATION_CAPTION
        optSpecificType1.Visible = False
        optSpecificType2.Visible = False
        optSpecificType3.Visible = False
        'Don't depend on Me.Checked to have correct setting
        '          within this routine. when you check this button on, 
        '          you immediately turn off all the other radios. this puts
        '          the other radios in their OnClick handlers and they
        '          set this button's checked to false. explicitly set 'em
        '          all here to get correct behavior. otherwise you can
        '          sometimes get two shapes on the page after picking
        '          a type for which shapes can be created...
        optSpecificType1.Checked = False
        optSpecificType2.Checked = False
        optSpecificType3.Checked = False

        m_imageNumber = 12
        cPosition.BeamType = TextPosition.BeamTypes.bmDoubleAnglesEqual
        objStandard.BeamType = BeamTypes.Double_Angles_Equal
        objStandard.ShapeType = 0 'No L-shapes
        objStandard.SetDimensionsTable()

        FillComboBox(objStandard)

        System.Diagnostics.Debug.Print("Exiting optDoubleAnglesEqual_Click()" & vbCr)
    End Sub

    Private Sub optDoubleAnglesLong_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optDoubleAnglesLong.CheckedChanged
        If m_bInitialzing Then
            Return
        End If
        'Need to add test for radio button being checked
        '          and return if it is not checked. this would occur
        '          when user clicks on a radio whose status is not
        '          checked. since radios are mutually exclusive, this
        '          also causes a change in status for the checked button
        '          (or any other) in the group and causes the click
        '          event handler for that button to be called
        '          (incorrectly) with Me.Checked = False
        If eventSender.Checked = False Then
            Return
        End If


        System.Diagnostics.Debug.Print("Entering optDoubleAnglesLong_Click()")

        lblDesignation.Text = My.Resources.IDS_DG_LBL_DESIGNATION_CAPTION
        optSpecificType1.Visible = False
        optSpecificType2.Visible = False
        optSpecificType3.Visible = False
        'Don't depend on Me.Checked to have correct setting
        '          within this routine. when you check this button on, 
        '          you immediately turn off all the other radios. this puts
        '          the other radios in their OnClick handlers and they
        '          set this button's checked to false. explicitly set 'em
        '          all here to get correct behavior. otherwise you can
        '          sometimes get two shapes on the page after picking
        '          a type for which shapes can be created...
        optSpecificType1.Checked = False
        optSpecificType2.Checked = False
        optSpecificType3.Checked = False

        m_imageNumber = 13
        cPosition.BeamType = TextPosition.BeamTypes.bmDoubleAnglesLong
        objStandard.BeamType = BeamTypes.Double_Angles_Long
        objStandard.ShapeType = 0 'No L-shapes
        objStandard.SetDimensionsTable()


        FillComboBox(objStandard)

        System.Diagnostics.Debug.Print("Exiting optDoubleAnglesLong_Click()" & vbCr)
    End Sub

    Private Sub optDoubleAnglesShort_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optDoubleAnglesShort.CheckedChanged
        If m_bInitialzing Then
            Return
        End If
        'Need to add test for radio button being checked
        '          and return if it is not checked. this would occur
        '          when user clicks on a radio whose status is not
        '          checked. since radios are mutually exclusive, this
        '          also causes a change in status for the checked button
        '          (or any other) in the group and causes the click
        '          event handler for that button to be called
        '          (incorrectly) with Me.Checked = False
        If eventSender.Checked = False Then
            Return
        End If


        System.Diagnostics.Debug.Print("Entering optDoubleAnglesShort_Click()")

        lblDesignation.Text = My.Resources.IDS_DG_LBL_DESIGNATION_CAPTION
        optSpecificType1.Visible = False
        optSpecificType2.Visible = False
        optSpecificType3.Visible = False
        'Don't depend on Me.Checked to have correct setting
        '          within this routine. when you check this button on, 
        '          you immediately turn off all the other radios. this puts
        '          the other radios in their OnClick handlers and they
        '          set this button's checked to false. explicitly set 'em
        '          all here to get correct behavior. otherwise you can
        '          sometimes get two shapes on the page after picking
        '          a type for which shapes can be created...
        optSpecificType1.Checked = False
        optSpecificType2.Checked = False
        optSpecificType3.Checked = False

        m_imageNumber = 14
        cPosition.BeamType = TextPosition.BeamTypes.bmDoubleAnglesShort
        objStandard.BeamType = BeamTypes.Double_Angles_Short
        objStandard.ShapeType = 0 'No L-shapes
        objStandard.SetDimensionsTable()


        FillComboBox(objStandard)

        System.Diagnostics.Debug.Print("Exiting optDoubleAnglesShort_Click()" & vbCr)
    End Sub

    Private Sub optPipe_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optPipe.CheckedChanged
        If m_bInitialzing Then
            Return
        End If
        'Need to add test for radio button being checked
        '          and return if it is not checked. this would occur
        '          when user clicks on a radio whose status is not
        '          checked. since radios are mutually exclusive, this
        '          also causes a change in status for the checked button
        '          (or any other) in the group and causes the click
        '          event handler for that button to be called
        '          (incorrectly) with Me.Checked = False
        If eventSender.Checked = False Then
            Return
        End If


        System.Diagnostics.Debug.Print("Entering optPipe_Click()")

        ' Pipe lists by nominal diameter, so the designation label changes with the family.
        lblDesignation.Text = My.Resources.IDS_DG_LBL_NOMINALDIAMETER_CAPTION

        optSpecificType1.Visible = True
        optSpecificType2.Visible = True
        ' Pipe is the only family that shows all three subtypes.
        optSpecificType3.Visible = True


        optSpecificType1.Text = My.Resources.IDS_DG_OPT_PIPE_STANDARD_CAPTION 'ID_SPECIFICOPTIONTYPE1_STANDARD
        optSpecificType2.Text = My.Resources.IDS_DG_OPT_PIPE_DOUBLE_CAPTION  'ID_SPECIFICOPTIONTYPE2_DOUBLE
        optSpecificType3.Text = My.Resources.IDS_DG_OPT_PIPE_DOUBLEEXTRA_CAPTION  'ID_SPECIFICOPTIONTYPE3_DOUBLEXTRA

        m_imageNumber = 15

        'Don't depend on Me.Checked to have correct setting
        '          within this routine. when you check this button on, 
        '          you immediately turn off all the other radios. this puts
        '          the other radios in their OnClick handlers and they
        '          set this button's checked to false. explicitly set 'em
        '          all here to get correct behavior. otherwise you can
        '          sometimes get two shapes on the page after picking
        '          a type for which shapes can be created...
        cPosition.BeamType = TextPosition.BeamTypes.bmPipe


        objStandard.BeamType = BeamTypes.Pipe
        optSpecificType1.Checked = False
        optSpecificType2.Checked = False
        optSpecificType3.Checked = False

        ' BeamType is set to Pipe above, before this cascade. The subtype handler then adds
        ' Standard, Double or DoubleExtra and builds the pipe table.
        optSpecificType1.Checked = True

        System.Diagnostics.Debug.Print("Exiting optPipe_Click()" & vbCr)


    End Sub

    Private Sub optSquareTubing_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSquareTubing.CheckedChanged
        If m_bInitialzing Then
            Return
        End If
        'Need to add test for radio button being checked
        '          and return if it is not checked. this would occur
        '          when user clicks on a radio whose status is not
        '          checked. since radios are mutually exclusive, this
        '          also causes a change in status for the checked button
        '          (or any other) in the group and causes the click
        '          event handler for that button to be called
        '          (incorrectly) with Me.Checked = False
        If eventSender.Checked = False Then
            Return
        End If


        System.Diagnostics.Debug.Print("Entering optSquareTubing_Click()")


        ' Both tubing families list by nominal size instead of designation.
        lblDesignation.Text = My.Resources.IDS_DB_LBL_NOMINALSIZE_CAPTION

        optSpecificType1.Visible = False
        optSpecificType2.Visible = False
        optSpecificType3.Visible = False

        ' Image 16 maps to index 15, square tubing.
        m_imageNumber = 16

        cPosition.BeamType = TextPosition.BeamTypes.bmSquareTube 'TypeSquareTubing
        objStandard.BeamType = BeamTypes.SquareTubing
        objStandard.ShapeType = 0
        'Don't depend on Me.Checked to have correct setting
        '          within this routine. when you check this button on, 
        '          you immediately turn off all the other radios. this puts
        '          the other radios in their OnClick handlers and they
        '          set this button's checked to false. explicitly set 'em
        '          all here to get correct behavior. otherwise you can
        '          sometimes get two shapes on the page after picking
        '          a type for which shapes can be created...
        optSpecificType1.Checked = False
        optSpecificType2.Checked = False
        optSpecificType3.Checked = False

        objStandard.SetDimensionsTable()

        FillComboBox(objStandard)

        System.Diagnostics.Debug.Print("Exiting optSquareTubing_Click()" & vbCr)
    End Sub

    Private Sub optRectangularTubing_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optRectangularTubing.CheckedChanged
        If m_bInitialzing Then
            Return
        End If
        'Return if this radio button is not the one being checked
        If eventSender.Checked = False Then
            Return
        End If

        System.Diagnostics.Debug.Print("Entering optRectangularTubing_Click()")

        lblDesignation.Text = My.Resources.IDS_DB_LBL_NOMINALSIZE_CAPTION

        optSpecificType1.Visible = False
        optSpecificType2.Visible = False
        optSpecificType3.Visible = False

        ' 17 is the highest picture number. Its index 16 is the last ImageList key.
        m_imageNumber = 17

        cPosition.BeamType = TextPosition.BeamTypes.bmRectangularTube 'TypeRectangularTubing
        objStandard.BeamType = BeamTypes.RectangularTubing
        objStandard.ShapeType = 0
        'Don't depend on Me.Checked to have correct setting
        '          within this routine. when you check this button on, 
        '          you immediately turn off all the other radios. this puts
        '          the other radios in their OnClick handlers and they
        '          set this button's checked to false. explicitly set 'em
        '          all here to get correct behavior. otherwise you can
        '          sometimes get two shapes on the page after picking
        '          a type for which shapes can be created...
        optSpecificType1.Checked = False
        optSpecificType2.Checked = False
        optSpecificType3.Checked = False

        objStandard.SetDimensionsTable()


        FillComboBox(objStandard)

        System.Diagnostics.Debug.Print("Exiting optRectangularTubing_Click()" & vbCr)
    End Sub

    Private Sub txtLength_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLength.Enter
        ' Tells the server by id which field has focus, before the status text changes.
        m_cExpressionServer.OnFieldGotFocus(eBeamLength)

        SetDisplayText(My.Resources.IDS_DG_TXT_LENGTH_STATUSBAR)
    End Sub

    Private Sub cboDesignation_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboDesignation.Enter
        SetDisplayText(My.Resources.IDS_DG_CBO_DESIGNATION_STATUSBAR)
    End Sub

    Private Sub optWMShapes_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optWMShapes.Enter
        ' The option's tooltip text doubles as its status bar hint, so one resource string feeds
        ' both.
        SetDisplayText(ToolTip1.GetToolTip(optWMShapes))
    End Sub

    Private Sub optSShapes_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSShapes.Enter
        SetDisplayText(ToolTip1.GetToolTip(optSShapes))
    End Sub

    Private Sub optHPShapes_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optHPShapes.Enter
        SetDisplayText(ToolTip1.GetToolTip(optHPShapes))
    End Sub

    Private Sub optChannels_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optChannels.Enter
        SetDisplayText(ToolTip1.GetToolTip(optChannels))
    End Sub

    Private Sub optComboWShapes_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optComboWShapes.Enter
        SetDisplayText(ToolTip1.GetToolTip(optComboWShapes))
    End Sub

    Private Sub optComboSShapes_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optComboSShapes.Enter
        SetDisplayText(ToolTip1.GetToolTip(optComboSShapes))
    End Sub

    Private Sub optComboTwoChannels_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optComboTwoChannels.Enter
        SetDisplayText(ToolTip1.GetToolTip(optComboTwoChannels))
    End Sub

    Private Sub optComboAngleChannelLong_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optComboAngleChannelLong.Enter
        SetDisplayText(ToolTip1.GetToolTip(optComboAngleChannelLong))
    End Sub

    Private Sub optComboAngleChannelShort_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optComboAngleChannelShort.Enter
        SetDisplayText(ToolTip1.GetToolTip(optComboAngleChannelShort))
    End Sub

    Private Sub optWMTees_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optWMTees.Enter
        SetDisplayText(ToolTip1.GetToolTip(optWMTees))
    End Sub

    Private Sub optSTees_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSTees.Enter
        SetDisplayText(ToolTip1.GetToolTip(optSTees))
    End Sub

    Private Sub optAngles_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optAngles.Enter
        SetDisplayText(ToolTip1.GetToolTip(optAngles))
    End Sub

    Private Sub optDoubleAnglesEqual_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optDoubleAnglesEqual.Enter
        SetDisplayText(ToolTip1.GetToolTip(optDoubleAnglesEqual))
    End Sub

    Private Sub optDoubleAnglesLong_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optDoubleAnglesLong.Enter
        SetDisplayText(ToolTip1.GetToolTip(optDoubleAnglesLong))
    End Sub

    Private Sub optDoubleAnglesShort_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optDoubleAnglesShort.Enter
        SetDisplayText(ToolTip1.GetToolTip(optDoubleAnglesShort))
    End Sub

    Private Sub optPipe_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optPipe.Enter
        SetDisplayText(ToolTip1.GetToolTip(optPipe))
    End Sub

    Private Sub optSquareTubing_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSquareTubing.Enter
        SetDisplayText(ToolTip1.GetToolTip(optSquareTubing))
    End Sub

    Private Sub optRectangularTubing_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optRectangularTubing.Enter
        SetDisplayText(ToolTip1.GetToolTip(optRectangularTubing))
    End Sub

    Private Sub cmdOK_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Enter
        ' Clears the hint, since the buttons have no status text of their own.
        SetDisplayText("")
    End Sub

    Private Sub cmdCancel_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Enter
        SetDisplayText("")
    End Sub

    Private Sub txtLength_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtLength.Validating
        Dim bCancel As Boolean
        ' The length expression is evaluated each time focus leaves the box, and again when OK
        ' calls Validate.
        m_cExpressionServer.EvaluateField(eBeamLength, bCancel, False)
        ' The outcome of EvaluateField comes back through bCancel, and its negation becomes the
        ' Cancel flag for this focus change.
        eventArgs.Cancel = CBool(bCancel = False)
    End Sub

End Class
