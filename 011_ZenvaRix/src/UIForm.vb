' Provides a dialog where the user picks a section type with option buttons, picks a designation
' from a combo box and types a length into an expression-evaluated text field, then creates a beam
' or edits the one being edited when OK is pressed. InitializeServer must run before the form
' loads, because Load enables the expression server it creates, and GetFieldValue and
' SetFieldValue also need it. Each option handler sets the preview image index and the type number
' on cPosition and objStandard, then calls SetDimensionsTable and FillComboBox. Picking a
' designation redraws the preview. The expression server reports results through events, where
' IsValueOK accepts or rejects the length, and closing stores the window position and releases the
' shared objects.
Option Strict Off
Option Explicit On
Imports ICAOCommon
Imports ICAOStandard
Imports FendaLor
Imports DordaTra
Imports System.Windows.Forms
Imports System.Drawing
Imports System.ComponentModel

Friend Class UIForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Callers may set objStandard and cPosition before the form is shown; Load creates defaults
    ''' only when they are still Nothing, and OK, Cancel and FormClosed all set them back to
    ''' Nothing.
    ''' </summary>
    Public objStandard As ICAOStandard.CFSStandards
    Public cPosition As TextPosition

    ''' <summary>
    ''' Declared WithEvents so the evaluation events below are handled here; it is created in
    ''' InitializeServer and released in FormClosed, so field access is only valid between those two
    ''' points.
    ''' </summary>
    Private WithEvents m_cExpressionServer As ExpressionServer
    ''' <summary>
    ''' While this is True, the option and designation handlers return at once, so controls can be
    ''' set without rebuilding the standard, the combo box or the preview.
    ''' </summary>
    Private m_bInitialzing As Boolean
    ''' <summary>
    ''' Index into ImageList for the preview picture; the option handlers set it to 0 to 7, always
    ''' one less than the type number they store.
    ''' </summary>
    Private m_imageNumber As Integer
    Private m_bWindowInitialised As Boolean

    ''' <summary>
    ''' Reads the server's current value for the field registered under UserID, so it fails if
    ''' InitializeServer has not run or the form has closed.
    ''' </summary>
    Public Function GetFieldValue(ByRef UserID As Integer) As Double

        GetFieldValue = m_cExpressionServer.FieldValue(UserID)

    End Function

    Public Sub InitializeServer()

        m_cExpressionServer = New ExpressionServer
        ' Values are shown and evaluated with the application's dialog precision taken from the
        ' page.
        m_cExpressionServer.Precision = BeamMod.objPage.Application.DialogPrecision
        ' Registers txtLength as the length field under the name "L", then gives it a starting
        ' value of 5.
        m_cExpressionServer.AddField(txtLength, FieldType.ICPARAM_LENGTH, "L")
        m_cExpressionServer.FieldValue(FieldType.ICPARAM_LENGTH) = 5

    End Sub

    Public Sub SetFieldValue(ByRef UserID As Integer, ByRef Value As Double)

        m_cExpressionServer.FieldValue(UserID) = Value

    End Sub

    Private Sub UIForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim objSystemUtils As New ICSystemUtils
        Dim X As Integer
        Dim Y As Integer

        ' Applies the system font before placing the form, and BeamMod then sets the control
        ' texts.
        objSystemUtils.SetDefaultSystemFont(Me, True)
        BeamMod.SetTextForControls()

        Dim objDialogUtils As New DialogUtils

        ' Missing shared objects are replaced with fresh defaults so the option and designation
        ' handlers always have objects to write to.
        If (cPosition Is Nothing) Then
            cPosition = New TextPosition
        End If
        If (objStandard Is Nothing) Then
            objStandard = New ICAOStandard.CFSStandards
        End If

        ' The start position is read under the same dialog key that FormClosed writes, so the
        ' dialog reopens where it was last closed.
        objDialogUtils.GetStartPosition(DialogUtils.ICToolDialogs.ICCFSDLG, X, Y)
        Top = Y
        Left = X

        ' Enabling here assumes InitializeServer already created the server; with no server this
        ' line raises an error.
        m_cExpressionServer.Enabled = True

    End Sub

    Public Sub UIForm_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Dim objDialogUtils As New DialogUtils

        ' Runs on every close, whether from OK, Cancel or the window's close box, so the position
        ' is always saved.
        objDialogUtils.SetStartPosition(DialogUtils.ICToolDialogs.ICCFSDLG, Left, Top)

        cPosition = Nothing
        objStandard = Nothing


        m_cExpressionServer = Nothing

    End Sub

    ''' <summary>
    ''' Cancel only drops the shared references and closes; FormClosed still saves the position and
    ''' releases the server.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        cPosition = Nothing
        objStandard = Nothing
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        ' A run-time error in Validate is resumed past and Err.Number is checked right after it,
        ' so a failure there, or a failed validation, leaves the form open with nothing changed.
        ' A run-time error while the new beam is built is reported and the form stays open.
        On Error Resume Next
        ' Validate raises txtLength_Validating, which cancels when the length fails evaluation, so
        ' a bad length returns False here and the form stays open.
        If Not Me.Validate() Then Exit Sub

        Dim Item As Object
        Dim colItem As Object
        Dim solidItem As Object
        Dim lenItem As Object
        Dim objSceneUtils As New SceneUtils
        Dim objUnitUtils As New UnitUtils
        Dim dblValue As Double
        Dim strSave As String

        If Err.Number = 0 Then

            ' When no beam is being edited, the comparisons are skipped and a new beam is built
            ' straight away.
            If Not EditingBeam Then
                GoTo CreateBeam
            End If

            ' Three nested tests choose the path: type, designation and length all unchanged
            ' closes with nothing done; only the length changed edits the length in place; a
            ' changed type or designation falls through to delete and rebuild. Example: old length
            ' 5, field now 8, same type and designation, so only the solid's length variable is
            ' rewritten.
            If (intOldBeamType = objStandard.CFSType) Then
                If (strOldDesignation = objStandard.DesignationString) Then
                    ' The Double values are compared exactly, so any difference in the evaluated
                    ' length counts as a change.
                    If (dblOldLength = m_cExpressionServer.FieldValue(FieldType.ICPARAM_LENGTH)) Then
                        GoTo FormUnload
                    Else
                        'Changing the length.
                        strSave = My.Resources.Resources.IDS_SB_CHANGING_LENGTH
                        SetDisplayText(strSave)
                        ' Both the drop parent's shape and the old beam's solid are looked up so
                        ' that each can be updated and have its size box reset after the length
                        ' changes.
                        colItem = objSceneUtils.GetShapeHistory(objDropParent)
                        Item = colItem.Shapes(DordaTra.EyeShapeTypes.EyeShape).Item(1)
                        colItem = objSceneUtils.GetShapeHistory(OldBeam)
                        solidItem = colItem.Shapes(DordaTra.EyeShapeTypes.EyeSolid).Item(1)
                        lenItem = solidItem.Components(DordaTra.EyeShapeComponentTypes.EyeSolidComponent).Item(1)
                        ' The field holds the length in inches, as Create reads it. It is
                        ' converted to system length units before being written into the solid's
                        ' length variable.
                        dblValue = objUnitUtils.ConvertUnits(objPage, m_cExpressionServer.FieldValue(FieldType.ICPARAM_LENGTH), UnitUtils.ICUnit.eInch, UnitUtils.ICUnit.ICSYSUNITLENGTH)
                        lenItem.Variable(DordaTra.EyeSolidComponentVariables.EyeVariableLength).Value = dblValue
                        ' The solid is updated before the parent shape that contains it, and the
                        ' page is updated last so the new length shows.
                        solidItem.Update()
                        solidItem.ResetSizeBox()
                        Item.Update()
                        Item.ResetSizeBox()
                        objPage.Update()
                        GoTo FormUnload
                    End If
                End If
            End If
            ' Still under Resume Next, so an error while deleting the old beam is skipped and the
            ' new beam is built anyway.
            DeleteShape(OldBeam)

CreateBeam:

            ' From here on, an error jumps to BeamFailed, which skips the FormUnload steps, so the
            ' form stays open with its values intact.
            On Error GoTo BeamFailed
            Call CreateBeam(objStandard)

' The unchanged path, the length-edit path and a successful build all end here and close the form.
FormUnload:

            cPosition = Nothing
            objStandard = Nothing
            objUnitUtils = Nothing
            Me.Close()

        End If
        On Error GoTo 0
        Exit Sub

BeamFailed:
        ' After the message the sub ends, leaving the dialog open so the user can change the input
        ' and press OK again.
        MessageBox.Show(Err.Description, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)

    End Sub

    Private Sub cboDesignation_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboDesignation.SelectedIndexChanged
        Dim objImage As Image
        Dim objBrush As SolidBrush
        Dim objGrp As Graphics

        ' Skipped while initialising so the preview is not drawn before a type and its image index
        ' are chosen.
        If m_bInitialzing Then Exit Sub

        objBrush = New SolidBrush(Color.FromArgb(0, 0, 255))
        ' Drawing on a new Bitmap copy keeps the ImageList entry clean for the next redraw.
        objImage = New Bitmap(ImageList.Images.Item(m_imageNumber))
        objGrp = Graphics.FromImage(objImage)

        ' The designation is stored before drawing so DrawDynamicText draws the newly picked one.
        objStandard.DesignationString = cboDesignation.SelectedItem.ToString
        With PictureBox

            DrawDynamicText(objGrp, objBrush, .Font, cPosition, objStandard)

        End With
        ' The old image is disposed only after the picture box holds the new one, so the box never
        ' shows a disposed image.
        Dim objOldImage As Image = PictureBox.Image
        PictureBox.Image = objImage
        If objOldImage IsNot Nothing Then objOldImage.Dispose()
        objBrush.Dispose()
        objGrp.Dispose()

    End Sub

    Private Sub m_cExpressionServer_CircularDependency(ByRef Field As Object, ByRef UserID As Integer) Handles m_cExpressionServer.CircularDependency

        MessageBox.Show(My.Resources.Resources.IDS_MB_EXPRESSION_ERROR_CIRC_DEPENDENCY, My.Resources.Resources.IDS_MB_EXPRESSION_ERROR_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)

    End Sub

    Private Sub m_cExpressionServer_DependentFieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String) Handles m_cExpressionServer.DependentFieldEvaluationFailed

        MessageBox.Show(ErrorDescription, My.Resources.Resources.IDS_MB_EXPRESSION_ERROR_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)

    End Sub

    ''' <summary>
    ''' Only the length is checked: 0 or -2 shows the length message and returns False, while 0.5
    ''' passes; any other field ID is always accepted.
    ''' </summary>
    Private Function IsValueOK(ByRef UserID As Integer, ByRef Value As Double) As Boolean

        Dim bValueOK As Boolean = True

        Select Case UserID
            Case FieldType.ICPARAM_LENGTH
                If (Value <= 0) Then
                    MessageBox.Show(My.Resources.Resources.IDS_MB_EXPRESSION_ERROR_LENGTH, My.Resources.Resources.IDS_MB_EXPRESSION_ERROR_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    bValueOK = False
                End If

        End Select
        IsValueOK = bValueOK

    End Function

    ''' <summary>
    ''' Both passed events send the server the verdict of IsValueOK through the ByRef ValueOK, so
    ''' dependent fields and the length field itself follow the same rule.
    ''' </summary>
    Private Sub m_cExpressionServer_DependentFieldEvaluationPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean) Handles m_cExpressionServer.DependentFieldEvaluationPassed

        ValueOK = IsValueOK(UserID, Value)

    End Sub

    Private Sub m_cExpressionServer_FieldEvaluatedPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean) Handles m_cExpressionServer.FieldEvaluatedPassed

        ValueOK = IsValueOK(UserID, Value)

    End Sub

    Private Sub m_cExpressionServer_FieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String) Handles m_cExpressionServer.FieldEvaluationFailed

        MessageBox.Show(ErrorDescription, My.Resources.Resources.IDS_MB_EXPRESSION_ERROR_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)

    End Sub

    ''' <summary>
    ''' The flag event is handled with no action.
    ''' </summary>
    Private Sub m_cExpressionServer_FieldFlagImplemented(ByRef Field As Object, ByRef UserID As Integer, ByRef Flag As Integer) Handles m_cExpressionServer.FieldFlagImplemented

    End Sub

    ''' <summary>
    ''' The eight option handlers follow one pattern, each with its own pair, here image 0 and type
    ''' 1, through box sections with image 7 and type 8.
    ''' </summary>
    Private Sub optCSectionsWithLips_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optCSectionsWithLips.CheckedChanged

        If m_bInitialzing Then Exit Sub

        ' CheckedChanged fires on both the button being cleared and the one being set; acting only
        ' when Checked is True makes one switch do the work once.
        If eventSender.Checked Then
            m_imageNumber = 0
            cPosition.CFSType = 1
            objStandard.CFSType = 1
            ' The type is set before SetDimensionsTable and FillComboBox so both use the new type.
            objStandard.SetDimensionsTable()
            FillComboBox(objStandard)
        End If

    End Sub

    Private Sub optCSectionsWithoutLips_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optCSectionsWithoutLips.CheckedChanged

        If m_bInitialzing Then Exit Sub

        If eventSender.Checked Then
            m_imageNumber = 1
            cPosition.CFSType = 2
            objStandard.CFSType = 2
            objStandard.SetDimensionsTable()
            FillComboBox(objStandard)
        End If

    End Sub

    Private Sub optZSectionsWithLips_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optZSectionsWithLips.CheckedChanged

        If m_bInitialzing Then Exit Sub

        If eventSender.Checked Then
            m_imageNumber = 2
            cPosition.CFSType = 3
            objStandard.CFSType = 3
            objStandard.SetDimensionsTable()
            FillComboBox(objStandard)
        End If

    End Sub

    Private Sub optZSectionsWithoutLips_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optZSectionsWithoutLips.CheckedChanged

        If m_bInitialzing Then Exit Sub

        If eventSender.Checked Then
            m_imageNumber = 3
            cPosition.CFSType = 4
            objStandard.CFSType = 4
            objStandard.SetDimensionsTable()
            FillComboBox(objStandard)
        End If

    End Sub

    Private Sub optEqualLegAnglesWithLips_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optEqualLegAnglesWithLips.CheckedChanged

        If m_bInitialzing Then Exit Sub

        If eventSender.Checked Then
            m_imageNumber = 4
            cPosition.CFSType = 5
            objStandard.CFSType = 5
            objStandard.SetDimensionsTable()
            FillComboBox(objStandard)
        End If

    End Sub

    Private Sub optEqualLegAnglesWithoutLips_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optEqualLegAnglesWithoutLips.CheckedChanged

        If m_bInitialzing Then Exit Sub

        If eventSender.Checked Then
            m_imageNumber = 5
            cPosition.CFSType = 6
            objStandard.CFSType = 6
            objStandard.SetDimensionsTable()
            FillComboBox(objStandard)
        End If

    End Sub

    Private Sub optHatSectionsWithoutLips_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optHatSectionsWithoutLips.CheckedChanged

        If m_bInitialzing Then Exit Sub

        If eventSender.Checked Then
            m_imageNumber = 6
            cPosition.CFSType = 7
            objStandard.CFSType = 7
            objStandard.SetDimensionsTable()
            FillComboBox(objStandard)
        End If

    End Sub

    Private Sub optBoxTypeSections_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optBoxTypeSections.CheckedChanged

        If m_bInitialzing Then Exit Sub

        If eventSender.Checked Then
            m_imageNumber = 7
            cPosition.CFSType = 8
            objStandard.CFSType = 8
            objStandard.SetDimensionsTable()
            FillComboBox(objStandard)
        End If

    End Sub

    Private Sub cmdOK_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Enter

        ' Entering OK or Cancel clears the status text left by the last field.
        SetDisplayText("")

    End Sub

    Private Sub cmdCancel_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Enter

        SetDisplayText("")

    End Sub

    Private Sub txtLength_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLength.Enter

        ' The server is told the length field got focus before the status text is set.
        m_cExpressionServer.OnFieldGotFocus(FieldType.ICPARAM_LENGTH)
        SetDisplayText(My.Resources.Resources.IDS_SB_LENGTH)

    End Sub

    Private Sub cboDesignation_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboDesignation.Enter

        SetDisplayText(My.Resources.Resources.IDS_SB_DESIGNATION)

    End Sub

    Private Sub optCSectionsWithLips_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optCSectionsWithLips.Enter

        ' Each option button shows its own tooltip text as the status text, so the two stay the
        ' same.
        SetDisplayText(ToolTip1.GetToolTip(optCSectionsWithLips))

    End Sub

    Private Sub optCSectionsWithoutLips_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optCSectionsWithoutLips.Enter

        SetDisplayText(ToolTip1.GetToolTip(optCSectionsWithoutLips))

    End Sub

    Private Sub optZSectionsWithLips_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optZSectionsWithLips.Enter

        SetDisplayText(ToolTip1.GetToolTip(optZSectionsWithLips))

    End Sub

    Private Sub optZSectionsWithoutLips_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optZSectionsWithoutLips.Enter

        SetDisplayText(ToolTip1.GetToolTip(optZSectionsWithoutLips))

    End Sub

    Private Sub optEqualLegAnglesWithLips_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optEqualLegAnglesWithLips.Enter

        SetDisplayText(ToolTip1.GetToolTip(optEqualLegAnglesWithLips))

    End Sub

    Private Sub optEqualLegAnglesWithoutLips_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optEqualLegAnglesWithoutLips.Enter

        SetDisplayText(ToolTip1.GetToolTip(optEqualLegAnglesWithoutLips))

    End Sub

    Private Sub optHatSectionsWithoutLips_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optHatSectionsWithoutLips.Enter

        SetDisplayText(ToolTip1.GetToolTip(optHatSectionsWithoutLips))

    End Sub

    Private Sub optBoxTypeSections_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optBoxTypeSections.Enter

        SetDisplayText(ToolTip1.GetToolTip(optBoxTypeSections))

    End Sub

    Private Sub txtLength_Validating(ByVal eventSender As System.Object, ByVal eventArgs As CancelEventArgs) Handles txtLength.Validating

        Dim Cancel As Boolean = eventArgs.Cancel
        Dim valueOk As Boolean

        ' Evaluating the field raises the passed or failed events above, which decide valueOk
        ' through IsValueOK or report the error.
        m_cExpressionServer.EvaluateField(FieldType.ICPARAM_LENGTH, valueOk, False)

        ' Cancelling keeps focus in txtLength until the length evaluates to a value above zero.
        Cancel = Not valueOk
        eventArgs.Cancel = Cancel

    End Sub

End Class
