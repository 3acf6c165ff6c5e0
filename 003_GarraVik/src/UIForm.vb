' Runs a dialog that picks a cold-formed steel section type, a designation and a length, then
' builds a beam or edits the one being replaced. Load creates the shared objStandard and cPosition
' and starts the expression server that owns the length field. The section option handlers set the
' type on those objects and call FillComboBox, and the designation handler redraws the preview
' from them. Length text is evaluated on validation and checked by IsValueOK through the server's
' events; OK reads the result back. All of these handlers need Load to have run first, which is
' why an initialising flag blocks them while the designer builds the controls.
Option Strict Off
Option Explicit On

Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports ICAOStandard
Imports ICAOCommon
Imports FendaLor
Imports System.Windows.Forms

''' <summary>
''' Holds the dialog's state between events: objStandard carries the chosen type and designation to
''' CreateBeam and to the preview drawing, and cPosition carries the section type to
''' DrawDynamicText.
''' </summary>
Friend Class UIForm
  Inherits System.Windows.Forms.Form

  Public objStandard As CFSStandards
  Public cPosition As TextPosition
  ''' <summary>
  ''' Declared WithEvents so the server's evaluation events are wired by the Handles clauses below.
  ''' It is Nothing until InitializeServer runs from Load, so GetFieldValue and SetFieldValue throw
  ''' if they are called earlier.
  ''' </summary>
  Private WithEvents m_cExpressionServer As ExpressionServer

  ''' <summary>
  ''' True only while InitializeComponent runs in New. The CheckedChanged and SelectedIndexChanged
  ''' handlers return at once while it is set, because objStandard and cPosition are only created
  ''' later, in Load.
  ''' </summary>
  Private m_bInitialzing As Boolean          'Flag to tell us if we are bInitialzing
  ''' <summary>
  ''' This 0-based index runs one below cPosition.CFSType. For example, Z sections with lips give 2
  ''' here and 3 there. It stays 0 until an option handler runs.
  ''' </summary>
  Private m_imageNumber As Integer           'Index of the image of the selected section type in the image list

  <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
    MyBase.New()

    'This call is required by the Windows Form Designer.
    m_bInitialzing = True
    InitializeComponent()
    m_bInitialzing = False
  End Sub

  ''' <summary>
  ''' Reads the server's stored number for the given field ID and is only usable after
  ''' InitializeServer.
  ''' </summary>
  Public Function GetFieldValue(ByRef UserID As Integer) As Double

    GetFieldValue = m_cExpressionServer.FieldValue(UserID)

  End Function

  Public Sub InitializeServer()

    m_cExpressionServer = New FendaLor.ExpressionServer
    ' Precision is taken from the application's DialogPrecision, reached through BeamMod.objPage.
    m_cExpressionServer.Precision = BeamMod.objPage.Application.DialogPrecision

    ' Registers txtLength as field FIELD_LENGTH under the name L, so the server handles its text
    ' and raises the events below with that ID. The default length of 5 is then written through
    ' the server rather than into the text box.
    m_cExpressionServer.AddField(Me.txtLength, FIELD_LENGTH, "L")
    m_cExpressionServer.FieldValue(FIELD_LENGTH) = 5


  End Sub

  ''' <summary>
  ''' Writes a value into a field through the server, which owns the text box content; the same
  ''' precondition applies as for GetFieldValue.
  ''' </summary>
  Public Sub SetFieldValue(ByRef UserID As Integer, ByRef Value As Double)

    m_cExpressionServer.FieldValue(UserID) = Value

  End Sub


  ' Load the form
  Private Sub UIForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

    Dim mSys As ICSystemUtils
    Dim mDialog As DialogUtils
    Dim Left As Integer
    Dim Top As Integer

    'Set the font
    mSys = New ICSystemUtils
    mSys.SetDefaultSystemFont(Me, True)

    'set the text for this form controls
    BeamMod.SetTextForControls()

    mDialog = New DialogUtils

    'UPGRADE_NOTE: Object cPosition may not be destroyed until it is garbage collected.
    cPosition = New TextPosition

    'UPGRADE_NOTE: Object objStandard may not be destroyed until it is garbage collected.
    objStandard = New CFSStandards

    ' GetStartPosition fills Left and Top for this dialog's key. FormClosed saves them back under
    ' the same key, so the dialog reopens where it was last left.
    mDialog.GetStartPosition(DialogUtils.ICToolDialogs.ICToolColdFormedSteel, Left, Top)
    Me.Top = Top
    Me.Left = Left

    ' The server starts after the standard and position objects exist, and it is enabled only once
    ' the length field is registered and holds its default.
    InitializeServer()

    m_cExpressionServer.Enabled = True

    mSys = Nothing

  End Sub

  ''' <summary>
  ''' Runs after every close, including Cancel and OK, so the position is saved on each path before
  ''' the references are dropped.
  ''' </summary>
  Public Sub UIForm_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    Dim mDialog As DialogUtils

    mDialog = New DialogUtils
    mDialog.SetStartPosition(DialogUtils.ICToolDialogs.ICToolColdFormedSteel, Me.Left, Me.Top)

    cPosition = Nothing
    objStandard = Nothing
    m_cExpressionServer = Nothing

  End Sub


  ' Close the form
  Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click

    ' Cancel changes nothing in the scene, and FormClosed still runs afterwards to save the
    ' position.
    cPosition = Nothing
    objStandard = Nothing

    Me.Close()
  End Sub

  ' Check for the errors and create the beam
  Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

    Dim mySceneUtilObj As SceneUtils
    Dim PartHistory As Object
    Dim ThisSolid As Object
    Dim SizeBoxComponent As Object
    Dim SolidComponent As Object
    Dim VariableValue As Double
    Dim UnitUtilObj As UnitUtils

    ' A failing step jumps to ErrorHandler, which reports the error and leaves the dialog open.
    On Error GoTo ErrorHandler

    ' Raises txtLength_Validating, so a typed expression is evaluated into field 1 before it is
    ' read below; an invalid length cancels it and leaves the dialog open.
    If Not Me.Validate() Then Exit Sub

    mySceneUtilObj = New SceneUtils
    UnitUtilObj = New UnitUtils

    'Check to see if we are editing the beam
    If Err.Number = 0 Then
      ' EditingBeam and the old values are set outside this form. If type, designation and length
      ' are all unchanged, the dialog closes without touching the scene. A new length with the
      ' same type and designation resizes the existing shape in place. Any other change falls
      ' through to delete the old beam and build a new one.
      If EditingBeam Then
        If intOldBeamType = objStandard.CFSType Then
          If StrComp(strOldDesignation, objStandard.DesignationString) = 0 Then
            ' This is an exact Double comparison. An old length of 5 against a field value of 5
            ' skips all work, while 5 against 5.0001 takes the resize branch.
            If dblOldLength = m_cExpressionServer.FieldValue(FIELD_LENGTH) Then
              GoTo ContinueBeamCreation
            Else
              SetDisplayText(My.Resources.IDS_SB_CHANGING_LENGTH)
              ' The solid is taken from the drop parent's history and the size box from the old
              ' beam's history; in each case the first item of the shape collection is the one
              ' changed.
              PartHistory = mySceneUtilObj.GetShapeHistory(objDropParent)
              ThisSolid = PartHistory.Shapes(DordaTra.EyeShapeTypes.eyeHistorySolid).Item(1)
              PartHistory = mySceneUtilObj.GetShapeHistory(OldBeam)
              SizeBoxComponent = PartHistory.Shapes(DordaTra.EyeShapeTypes.eyeHistoryBlock).Item(1)
              SolidComponent = SizeBoxComponent.Components(DordaTra.EyeShapeComponentTypes.eyeComponentSolid).Item(1)
              ' The length field value is converted with the page and the millimetre unit before
              ' being written to the solid component's length variable.
              VariableValue = UnitUtilObj.ConvertUnits((objPage), m_cExpressionServer.FieldValue(FIELD_LENGTH), UnitUtils.ICUnit.eyeUnitMillimeters, UnitUtils.ICUnit.eyeUnitDefaultAccuracy)
              SolidComponent.Variable(DordaTra.EyeSolidComponentVariables.eyeVariableLength).Value = VariableValue
              ' The size box component is updated and its box reset before the solid is, and the
              ' page is refreshed last so the change is shown.
              SizeBoxComponent.Update()
              SizeBoxComponent.ResetSizeBox()
              ThisSolid.Update()
              ThisSolid.ResetSizeBox()
              objPage.Update()
              GoTo ContinueBeamCreation
            End If
          End If
        End If
        ' Reached when the type or designation differs: the old beam is removed before CreateBeam
        ' builds a new one from objStandard.
        DeleteShape((OldBeam))
      End If

      'Now we can create the beam
      CreateBeam(objStandard)

      'Clean up
ContinueBeamCreation:
      ' Both the resize path and the create path end here and close the dialog.
      cPosition = Nothing
      objStandard = Nothing
      UnitUtilObj = Nothing

      Me.Close()
    End If

    ' Error handling is reset before the normal exit so the label below is reached only by a jump.
    On Error GoTo 0
    Exit Sub

ErrorHandler:
    ' Nothing is rolled back here, so any steps of a resize that ran before the failure stay
    ' applied.
    MessageBox.Show(Err.Description, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

  End Sub

  ' For determining the image to be displayed
  Private Sub cboDesignation_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboDesignation.SelectedIndexChanged
    Dim g As Graphics
    Dim MyBrush As SolidBrush
    Dim Img As Image

    If m_bInitialzing Then
      Exit Sub
    End If

    'Create new image
    MyBrush = New SolidBrush(Color.FromArgb(0, 0, 255))
    ' Works on a copy of the list image for the current section type so the stored image is never
    ' drawn on.
    Img = New Bitmap(ImageList.Images.Item(m_imageNumber))
    g = Graphics.FromImage(Img)

    ' The designation is stored on objStandard before drawing, so both DrawDynamicText and a later
    ' OK use the same text.
    objStandard.DesignationString = cboDesignation.SelectedItem.ToString()

    BeamMod.DrawDynamicText(g, MyBrush, PictureBox.Font, cPosition, objStandard)

    ' The old preview is disposed only after the new one is assigned, so the box never shows a
    ' disposed image. The brush and graphics are released on every selection.
    Dim oldImg As Image = PictureBox.Image
    PictureBox.Image = Img
    If oldImg IsNot Nothing Then oldImg.Dispose()
    MyBrush.Dispose()
    g.Dispose()

  End Sub

  ''' <summary>
  ''' Reports the cycle with a fixed message and changes no field value.
  ''' </summary>
  Private Sub m_cExpressionServer_CircularDependency(ByRef Field As Object, ByRef UserID As Integer) Handles m_cExpressionServer.CircularDependency

    MessageBox.Show(My.Resources.IDS_MB_EXPRESSION_ERROR_CIRC_DEPENDENCY, My.Resources.IDS_MB_EXPRESSION_ERROR_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)

  End Sub

  Private Sub m_cExpressionServer_DependentFieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String) Handles m_cExpressionServer.DependentFieldEvaluationFailed

    MessageBox.Show(ErrorDescription, My.Resources.IDS_MB_EXPRESSION_ERROR_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)

  End Sub

  ''' <summary>
  ''' Range check shared by both passed-evaluation events. Only FIELD_LENGTH is checked, and it must
  ''' be strictly positive: 0 or -2 show the length message and return False, while 0.5 returns
  ''' True. Any other ID is accepted.
  ''' </summary>
  Private Function IsValueOK(ByRef UserID As Integer, ByRef Value As Double) As Boolean

    Dim ValueOK As Boolean

    'Set to true by default.  Then if conditions are not met - then set to false
    ValueOK = True

    Select Case UserID
      Case FIELD_LENGTH
        If Value <= 0.0# Then
          MessageBox.Show(My.Resources.IDS_MB_EXPRESSION_ERROR_LENGTH, My.Resources.IDS_MB_EXPRESSION_ERROR_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
          ValueOK = False
        End If
    End Select

    IsValueOK = ValueOK

  End Function

  Private Sub m_cExpressionServer_DependentFieldEvaluationPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean) Handles m_cExpressionServer.DependentFieldEvaluationPassed

    ' ValueOK is ByRef, so the check's result goes back to the server.
    ValueOK = IsValueOK(UserID, Value)

  End Sub

  Private Sub m_cExpressionServer_FieldEvaluatedPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean) Handles m_cExpressionServer.FieldEvaluatedPassed

    ValueOK = IsValueOK(UserID, Value)

  End Sub

  Private Sub m_cExpressionServer_FieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String) Handles m_cExpressionServer.FieldEvaluationFailed

    MessageBox.Show(ErrorDescription, My.Resources.IDS_MB_EXPRESSION_ERROR_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)

  End Sub

  ''' <summary>
  ''' Left empty, so flag notifications from the server are ignored.
  ''' </summary>
  Private Sub m_cExpressionServer_FieldFlagImplemented(ByRef Field As Object, ByRef UserID As Integer, ByRef Flag As Integer) Handles m_cExpressionServer.FieldFlagImplemented


  End Sub

  'Based on the selection of the type of section, the objStandard type is updated
  'then sets the dimensions table to update the table with the correct values.
  ' Then fills the combobox to update the contents. It also sets the imagenumber
  Private Sub optCSectionsWithLips_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optCSectionsWithLips.CheckedChanged

    If m_bInitialzing Then
      Exit Sub
    End If

    ' CheckedChanged fires both for the button being cleared and for the one being set, and only
    ' the newly checked one acts.
    If eventSender.Checked Then
      ' SetDimensionsTable runs before FillComboBox, so the designation list is built for the new
      ' type.
      m_imageNumber = 0
      cPosition.CFSType = 1
      objStandard.CFSType = ICAOStandard.CFSStandards.CFSTypes.eCFSTypeCSectionsWithLips
      objStandard.SetDimensionsTable()
      FillComboBox(objStandard)
    End If

  End Sub

  Private Sub optCSectionsWithoutLips_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optCSectionsWithoutLips.CheckedChanged

    If m_bInitialzing Then
      Exit Sub
    End If

    If eventSender.Checked Then
      ' Follows the same sequence as the C sections with lips handler, with image 1 and type 2.
      m_imageNumber = 1
      cPosition.CFSType = 2
      objStandard.CFSType = ICAOStandard.CFSStandards.CFSTypes.eCFSTypeCSectionsWithoutLips
      objStandard.SetDimensionsTable()
      FillComboBox(objStandard)
    End If

  End Sub

  Private Sub optZSectionsWithLips_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optZSectionsWithLips.CheckedChanged

    If m_bInitialzing Then
      Exit Sub
    End If

    If eventSender.Checked Then

      ' Image 2 and type 3 follow the same sequence.
      m_imageNumber = 2
      cPosition.CFSType = 3
      objStandard.CFSType = ICAOStandard.CFSStandards.CFSTypes.eCFSTypeZSectionsWithLips
      objStandard.SetDimensionsTable()
      FillComboBox(objStandard)
    End If

  End Sub

  Private Sub optZSectionsWithoutLips_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optZSectionsWithoutLips.CheckedChanged

    If m_bInitialzing Then
      Exit Sub
    End If

    If eventSender.Checked Then
      ' Image 3 and type 4 follow the same sequence.
      m_imageNumber = 3
      cPosition.CFSType = 4
      objStandard.CFSType = ICAOStandard.CFSStandards.CFSTypes.eCFSTypeZSectionsWithoutLips
      objStandard.SetDimensionsTable()
      FillComboBox(objStandard)
    End If

  End Sub

  Private Sub optEqualLegAnglesWithLips_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optEqualLegAnglesWithLips.CheckedChanged

    If m_bInitialzing Then
      Exit Sub
    End If

    If eventSender.Checked Then
      ' Image 4 and type 5 follow the same sequence.
      m_imageNumber = 4
      cPosition.CFSType = 5
      objStandard.CFSType = ICAOStandard.CFSStandards.CFSTypes.eCFSTypeEqualLegAnglesWithLips
      objStandard.SetDimensionsTable()
      FillComboBox(objStandard)
    End If

  End Sub

  Private Sub optEqualLegAnglesWithoutLips_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optEqualLegAnglesWithoutLips.CheckedChanged

    If m_bInitialzing Then
      Exit Sub
    End If

    If eventSender.Checked Then
      ' Image 5 and type 6 follow the same sequence.
      m_imageNumber = 5
      cPosition.CFSType = 6
      objStandard.CFSType = ICAOStandard.CFSStandards.CFSTypes.eCFSTypeEqualLegAnglesWithoutLips
      objStandard.SetDimensionsTable()
      FillComboBox(objStandard)
    End If

  End Sub

  Private Sub optHatSectionsWithoutLips_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optHatSectionsWithoutLips.CheckedChanged

    If m_bInitialzing Then
      Exit Sub
    End If

    If eventSender.Checked Then
      ' Image 6 and type 7 follow the same sequence.
      m_imageNumber = 6
      cPosition.CFSType = 7
      objStandard.CFSType = ICAOStandard.CFSStandards.CFSTypes.eCFSTypeHatSectionsWithoutLips
      objStandard.SetDimensionsTable()
      FillComboBox(objStandard)
    End If

  End Sub

  Private Sub optBoxTypeSections_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optBoxTypeSections.CheckedChanged

    If m_bInitialzing Then
      Exit Sub
    End If

    If eventSender.Checked Then
      ' Image 7 and type 8 follow the same sequence.
      m_imageNumber = 7
      cPosition.CFSType = 8
      objStandard.CFSType = ICAOStandard.CFSStandards.CFSTypes.eCFSTypeBoxTypesSections
      objStandard.SetDimensionsTable()
      FillComboBox(objStandard)
    End If

  End Sub

  Private Sub cmdOK_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Enter


    ' Clears the status text because the buttons have no hint of their own.
    SetDisplayText("")
  End Sub

  Private Sub cmdCancel_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Enter


    SetDisplayText("")
  End Sub

  Private Sub txtLength_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLength.Enter

    ' The server is told the length field has focus before the hint is shown.
    m_cExpressionServer.OnFieldGotFocus(FIELD_LENGTH)
    SetDisplayText(My.Resources.IDS_SB_LENGTH)

  End Sub

  Private Sub cboDesignation_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboDesignation.Enter


    SetDisplayText(My.Resources.IDS_SB_DESIGNATION)
  End Sub

  Private Sub optCSectionsWithLips_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optCSectionsWithLips.Enter

    ' Each option button reuses its tooltip text as the status hint.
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

  ''' <summary>
  ''' Runs when focus leaves txtLength and from Me.Validate in cmdOK_Click. EvaluateField parses the
  ''' text and raises the passed or failed events, where IsValueOK may reject the value. When
  ''' ValueOK comes back False, setting Cancel keeps focus in the box until a usable length is
  ''' entered.
  ''' </summary>
  Private Sub txtLength_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtLength.Validating

    Dim Cancel As Boolean = eventArgs.Cancel

    Dim ValueOK As Boolean

    m_cExpressionServer.EvaluateField(FIELD_LENGTH, ValueOK, False)

    Cancel = Not ValueOK

    eventArgs.Cancel = Cancel

  End Sub

End Class
