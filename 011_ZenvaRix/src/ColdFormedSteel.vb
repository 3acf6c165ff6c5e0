' Builds and edits cold-formed steel beam shapes as a COM-visible component. Drop and DblClick
' open the modal UIForm for a new or an existing beam, and Create builds the extruded shape from
' the chosen section type, the designation values and the length. Create looks up the section's
' dimensions through CFSStandards, converts them from inches, places the shape from the public Pos
' and Rot fields and then stores the type, designation and length on the shape with SetBeamData.
' GetBeamData reads those stored values back, so DblClick can preload the form with the existing
' beam. The page, drop parent and form references that the dialogs use are cleared by
' CleanupObjects after each dialog closes.
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.Marshal
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32
Imports ICAOCommon
Imports ICAOStandard
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports DordaTra
''' <summary>
''' The GUID here is the same value that ClassID returns in braces, and Create passes ClassID to
''' SetBehavior, so the two must be changed together.
''' </summary>
<Guid("4A8C4246-451B-445A-80D4-324BA7927ACC")> _
<ClassInterface(ClassInterfaceType.None)> _
<ProgId("ZenvaRix.ColdFormedSteel")> _
Public Class ColdFormedSteel
    ''' <summary>
    ''' Only elements 1 to 3 are used, because the Designation property rejects other indexes, so
    ''' element 0 always stays zero.
    ''' </summary>
    Private dblDesignation(3) As Double
    ''' <summary>
    ''' Holds the length in inches, as set by a caller or read by GetBeamData. Create overwrites
    ''' this field with the value converted to page units.
    ''' </summary>
    Private dblLength As Double
    ''' <summary>
    ''' Holds the shape that this instance last created or read. Delete removes it and GetBeamData
    ''' reads its position component.
    ''' </summary>
    Private objBeam As Object
    ''' <summary>
    ''' The section type chooses the form option button, the status text and the geometry branch in
    ''' Create.
    ''' </summary>
    Private intBeamType As CFSStandards.CFSTypes


    ''' <summary>
    ''' Placement values are filled by GetBeamData from the shape's position component and handed to
    ''' ICPosition by Create.
    ''' </summary>
    Public PosX As Double
    Public PosY As Double
    Public PosZ As Double

    ''' <summary>
    ''' The rotation axis components and angle are copied one for one to ICPosition in Create, after
    ''' the anchor position has been set.
    ''' </summary>
    Public RotX As Double
    Public RotY As Double
    Public RotZ As Double
    Public RotAngle As Double

    Public ReadOnly Property ClassID() As String
        Get
            ClassID = "{4A8C4246-451B-445A-80D4-324BA7927ACC}"
        End Get
    End Property

    Property ICBeam() As Object
        Get
            ICBeam = objBeam
        End Get
        Set(ByVal value As Object)
            objBeam = value
        End Set
    End Property

    Property BeamType() As CFSStandards.CFSTypes
        Get
            BeamType = intBeamType
        End Get
        Set(ByVal Value As CFSStandards.CFSTypes)
            intBeamType = Value
        End Set
    End Property


    Property Length() As Double
        Get
            Length = dblLength
        End Get
        Set(ByVal Value As Double)
            dblLength = Value
        End Set
    End Property

    ''' <summary>
    ''' Only indexes 1 to 3 are accepted. Outside that range the getter returns the Double default
    ''' of 0 and the setter does nothing, so Designation(4) = 1.5 is silently dropped.
    ''' </summary>
    Property Designation(ByVal Index As Integer) As Double
        Get
            If Index <= 3 And Index >= 1 Then
                Designation = dblDesignation(Index)
            End If
        End Get
        Set(ByVal Value As Double)
            If Index <= 3 And Index >= 1 Then
                dblDesignation(Index) = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Handles a freshly dropped placeholder shape. Its position and parent are recorded first, the
    ''' placeholder is then removed from the parent's history, and the form runs modally with
    ''' EditingBeam False. CleanupObjects runs only after the dialog returns.
    ''' </summary>
    Public Sub Drop(ByVal objShape As Object, ByVal X As Integer, Y As Integer)
        Call ICSystemUtils.SetUiCulture()
        Dim objSceneUtils As New SceneUtils

        objUIForm = New UIForm
        objPage = objShape.Application.ActivePage
        EditingBeam = False

        cDropPosition = New ICPosition()
        Call cDropPosition.GetPositionFromShape(objShape)

        objDropParent = objSceneUtils.GetShapeParent(objShape)
        ' Once the placeholder is removed, only the beam that Create builds later stays under the
        ' parent. The placeholder's position has already been read on the step above, so it is not
        ' needed any more.
        objSceneUtils.GetShapeHistory(objDropParent).Shapes.Remove(objShape)
        objUIForm.InitializeServer

        Call objUIForm.ShowDialog

        objShape = Nothing
        Call CleanupObjects()
    End Sub

    ''' <summary>
    ''' Reopens the form for an existing beam. objPage must be set before GetBeamData runs, because
    ''' its length conversion uses the page. GetBeamData must also run before the option buttons and
    ''' the designation combo are set, because both read intBeamType and dblDesignation.
    ''' </summary>
    Public Sub DblClick(ByVal objShape As Object, ByVal X As Integer, Y As Integer)
        Dim objSceneUtils As New SceneUtils
        Dim intI As Short
        Dim strDesignation As String
        Call ICSystemUtils.SetUiCulture()

        objUIForm = New UIForm
        objUIForm.cPosition = New TextPosition
        objUIForm.objStandard = New CFSStandards

        objPage = objShape.Application.ActivePage
        EditingBeam = True
        cDropPosition = New ICPosition()
        Call cDropPosition.GetPositionFromShape(objShape)
        objDropParent = objSceneUtils.GetShapeParent(objShape)
        OldBeam = objShape
        Call GetBeamData(objShape)
        objUIForm.InitializeServer
        ' A type that matches none of the cases leaves every option button unchecked.
        Select Case intBeamType
            Case CFSStandards.CFSTypes.C_Sect_W_lips
                objUIForm.optCSectionsWithLips.Checked = True
            Case CFSStandards.CFSTypes.C_Sect_W_O_lips
                objUIForm.optCSectionsWithoutLips.Checked = True
            Case CFSStandards.CFSTypes.Z_Sect_W_Lips
                objUIForm.optZSectionsWithLips.Checked = True
            Case CFSStandards.CFSTypes.Z_Sect_W_O_Lips
                objUIForm.optZSectionsWithoutLips.Checked = True
            Case CFSStandards.CFSTypes.L_Sect_W_Lips
                objUIForm.optEqualLegAnglesWithLips.Checked = True
            Case CFSStandards.CFSTypes.L_Sect_WO_Lips
                objUIForm.optEqualLegAnglesWithoutLips.Checked = True
            Case CFSStandards.CFSTypes.hat_section_W_O_lips
                objUIForm.optHatSectionsWithoutLips.Checked = True
            Case CFSStandards.CFSTypes.Box_type_Sect
                objUIForm.optBoxTypeSections.Checked = True
        End Select

        strDesignation = MakeDesignationString(intBeamType, dblDesignation)
        ' Searches for the item equal to the rebuilt designation string. If the last item is
        ' reached without a match, an error box is shown and the first item is selected instead.
        ' When the list is empty the loop body never runs and nothing is selected.
        For intI = 0 To objUIForm.cboDesignation.Items.Count - 1
            If strDesignation = objUIForm.cboDesignation.Items.Item(intI) Then
                objUIForm.cboDesignation.SelectedIndex = intI
                Exit For
            ElseIf intI = objUIForm.cboDesignation.Items.Count - 1 Then
                MessageBox.Show(My.Resources.Resources.IDS_MB_ERROR_BAD_DESIGNATION, My.Resources.Resources.IDS_DG_WINDOW_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
                objUIForm.cboDesignation.SelectedIndex = 0
                Exit For
            End If
        Next intI
        ' The length here is the inch value that GetBeamData read from the shape.
        Call objUIForm.SetFieldValue(FIELD_LENGTH, dblLength)

        ' The type, designation string and length from before editing are kept, so the pre-edit
        ' values stay available while the dialog is open.
        intOldBeamType = intBeamType
        strOldDesignation = strDesignation
        dblOldLength = dblLength
        Call objUIForm.ShowDialog

        objShape = Nothing
        Call CleanupObjects()
    End Sub

    ''' <summary>
    ''' Builds the beam shape under objParent from intBeamType, dblDesignation, dblLength and the
    ''' Pos and Rot fields, then returns it. For a type with no matching case, no status text is
    ''' shown and no profile is built, but the empty extrusion is still added, named, stored and
    ''' returned.
    ''' </summary>
    Public Function Create(ByVal objParent As Object) As Object
        Dim objSceneUtils As New SceneUtils
        Dim objUnitUtils As New UnitUtils
        Dim objPosition As New ICPosition
        Dim objShape As Object
        Dim objCFSStandards As New CFSStandards
        Dim dblWeight As Double
        Dim dblDepth As Double
        Dim dblWebHeight As Double
        Dim dblFlangeWidth As Double
        Dim dblLipWidth As Double
        Dim dblThickness As Double
        Dim Dim6 As Double

        Select Case intBeamType
            Case CFSStandards.CFSTypes.C_Sect_W_lips
                Call SetDisplayText(My.Resources.Resources.IDS_SB_CREATING_CSECTION_W_LIPS)
            Case CFSStandards.CFSTypes.C_Sect_W_O_lips
                Call SetDisplayText(My.Resources.Resources.IDS_SB_CREATING_CSECTION_WO_LIPS)
            Case CFSStandards.CFSTypes.Z_Sect_W_Lips
                Call SetDisplayText(My.Resources.Resources.IDS_SB_CREATING_ZSECTION_W_LIPS)
            Case CFSStandards.CFSTypes.Z_Sect_W_O_Lips
                Call SetDisplayText(My.Resources.Resources.IDS_SB_CREATING_ZSECTION_WO_LIPS)
            Case CFSStandards.CFSTypes.L_Sect_W_Lips
                Call SetDisplayText(My.Resources.Resources.IDS_SB_CREATING_ANGLE_W_LIPS)
            Case CFSStandards.CFSTypes.L_Sect_WO_Lips
                Call SetDisplayText(My.Resources.Resources.IDS_SB_CREATING_ANGLE_WO_LIPS)
            Case CFSStandards.CFSTypes.hat_section_W_O_lips
                Call SetDisplayText(My.Resources.Resources.IDS_SB_CREATING_HATSECTION_WO_LIPS)
            Case CFSStandards.CFSTypes.Box_type_Sect
                Call SetDisplayText(My.Resources.Resources.IDS_SB_CREATING_BOXSECTION)
        End Select
        objPage = objParent.Application.ActivePage
        ' The standards object needs the type and the designation string before SetDimensionsTable
        ' runs, and each GetDimension call below reads from that table.
        objCFSStandards.CFSType = Int(intBeamType)
        objCFSStandards.DesignationString = MakeDesignationString(intBeamType, dblDesignation)
        objCFSStandards.SetDimensionsTable()
        ' The new extrusion is added to the parent's history. It becomes objBeam and takes the
        ' designation string as its name.
        objShape = objSceneUtils.GetShapeHistory(objParent).Shapes(EyeShapeTypes.eyeShapeExtrusion).Add
        objShape.Name = objCFSStandards.DesignationString
        objBeam = objShape

        ' The anchor is set before the position and rotation values are assigned, and
        ' SetShapePosition then applies them together.
        objPosition.Shape = objShape
        objPosition.SetAnchorPosition()
        objPosition.PosX = PosX
        objPosition.PosY = PosY
        objPosition.PosZ = PosZ

        objPosition.RotX = RotX
        objPosition.RotY = RotY
        objPosition.RotZ = RotZ
        objPosition.RotAngle = RotAngle
        objPosition.SetShapePosition()

        ' Table dimensions and the length are taken as inches and converted to the page's length
        ' units (eCm) before the geometry is built. For example, 6 inches becomes 152.4 on a
        ' millimetre page.
        Select Case intBeamType
            ' Every branch reads the table dimensions by position, converts each one from inches
            ' and passes them with the converted length to that section's builder.
            Case CFSStandards.CFSTypes.C_Sect_W_lips
                dblWeight = objCFSStandards.GetDimension(1)
                dblDepth = objCFSStandards.GetDimension(2)
                dblWebHeight = objCFSStandards.GetDimension(3)
                dblFlangeWidth = objCFSStandards.GetDimension(4)
                dblLipWidth = objCFSStandards.GetDimension(5)

                dblWeight = objUnitUtils.ConvertUnits(objPage, dblWeight, UnitUtils.ICUnit.eInch, UnitUtils.ICUnit.eCm)
                dblDepth = objUnitUtils.ConvertUnits(objPage, dblDepth, UnitUtils.ICUnit.eInch, UnitUtils.ICUnit.eCm)
                dblWebHeight = objUnitUtils.ConvertUnits(objPage, dblWebHeight, UnitUtils.ICUnit.eInch, UnitUtils.ICUnit.eCm)
                dblFlangeWidth = objUnitUtils.ConvertUnits(objPage, dblFlangeWidth, UnitUtils.ICUnit.eInch, UnitUtils.ICUnit.eCm)
                dblLipWidth = objUnitUtils.ConvertUnits(objPage, dblLipWidth, UnitUtils.ICUnit.eInch, UnitUtils.ICUnit.eCm)
                ' This assignment writes to the field itself, so after Create the Length property
                ' returns page units rather than inches.
                dblLength = objUnitUtils.ConvertUnits(objPage, dblLength, UnitUtils.ICUnit.eInch, UnitUtils.ICUnit.eCm)

                Call CreateCSectionWithLips(objShape, objCFSStandards, dblLength, dblWeight, dblDepth, dblWebHeight, dblFlangeWidth, dblLipWidth)
            Case CFSStandards.CFSTypes.C_Sect_W_O_lips
                dblWeight = objCFSStandards.GetDimension(1)
                dblDepth = objCFSStandards.GetDimension(2)
                dblWebHeight = objCFSStandards.GetDimension(3)
                dblFlangeWidth = objCFSStandards.GetDimension(4)

                dblWeight = objUnitUtils.ConvertUnits(objPage, dblWeight, UnitUtils.ICUnit.eInch, UnitUtils.ICUnit.eCm)
                dblDepth = objUnitUtils.ConvertUnits(objPage, dblDepth, UnitUtils.ICUnit.eInch, UnitUtils.ICUnit.eCm)
                dblWebHeight = objUnitUtils.ConvertUnits(objPage, dblWebHeight, UnitUtils.ICUnit.eInch, UnitUtils.ICUnit.eCm)
                dblFlangeWidth = objUnitUtils.ConvertUnits(objPage, dblFlangeWidth, UnitUtils.ICUnit.eInch, UnitUtils.ICUnit.eCm)
                dblLength = objUnitUtils.ConvertUnits(objPage, dblLength, UnitUtils.ICUnit.eInch, UnitUtils.ICUnit.eCm)

                Call CreateCSectionWithoutLips(objShape, objCFSStandards, dblLength, dblWeight, dblDepth, dblWebHeight, dblFlangeWidth)
            Case CFSStandards.CFSTypes.Z_Sect_W_Lips
                dblWeight = objCFSStandards.GetDimension(1)
                dblDepth = objCFSStandards.GetDimension(2)
                dblWebHeight = objCFSStandards.GetDimension(3)
                dblFlangeWidth = objCFSStandards.GetDimension(4)
                dblLipWidth = objCFSStandards.GetDimension(5)
                ' Z sections with lips are the only type that reads a sixth table dimension, and
                ' it goes to the builder as a separate argument.
                Dim6 = objCFSStandards.GetDimension(6)

                dblWeight = objUnitUtils.ConvertUnits(objPage, dblWeight, UnitUtils.ICUnit.eInch, UnitUtils.ICUnit.eCm)
                dblDepth = objUnitUtils.ConvertUnits(objPage, dblDepth, UnitUtils.ICUnit.eInch, UnitUtils.ICUnit.eCm)
                dblWebHeight = objUnitUtils.ConvertUnits(objPage, dblWebHeight, UnitUtils.ICUnit.eInch, UnitUtils.ICUnit.eCm)
                dblFlangeWidth = objUnitUtils.ConvertUnits(objPage, dblFlangeWidth, UnitUtils.ICUnit.eInch, UnitUtils.ICUnit.eCm)
                dblLipWidth = objUnitUtils.ConvertUnits(objPage, dblLipWidth, UnitUtils.ICUnit.eInch, UnitUtils.ICUnit.eCm)
                dblLength = objUnitUtils.ConvertUnits(objPage, dblLength, UnitUtils.ICUnit.eInch, UnitUtils.ICUnit.eCm)
                Call CreateZSectionWithLips(objShape, objCFSStandards, dblLength, dblWeight, dblDepth, dblWebHeight, dblFlangeWidth, dblLipWidth, Dim6)
            Case CFSStandards.CFSTypes.Z_Sect_W_O_Lips
                dblWeight = objCFSStandards.GetDimension(1)
                dblDepth = objCFSStandards.GetDimension(2)
                dblWebHeight = objCFSStandards.GetDimension(3)
                dblFlangeWidth = objCFSStandards.GetDimension(4)

                dblWeight = objUnitUtils.ConvertUnits(objPage, dblWeight, UnitUtils.ICUnit.eInch, UnitUtils.ICUnit.eCm)
                dblDepth = objUnitUtils.ConvertUnits(objPage, dblDepth, UnitUtils.ICUnit.eInch, UnitUtils.ICUnit.eCm)
                dblWebHeight = objUnitUtils.ConvertUnits(objPage, dblWebHeight, UnitUtils.ICUnit.eInch, UnitUtils.ICUnit.eCm)
                dblFlangeWidth = objUnitUtils.ConvertUnits(objPage, dblFlangeWidth, UnitUtils.ICUnit.eInch, UnitUtils.ICUnit.eCm)
                dblLength = objUnitUtils.ConvertUnits(objPage, dblLength, UnitUtils.ICUnit.eInch, UnitUtils.ICUnit.eCm)

                Call CreateZSectionWithoutLips(objShape, objCFSStandards, dblLength, dblWeight, dblDepth, dblWebHeight, dblFlangeWidth)
            Case CFSStandards.CFSTypes.L_Sect_W_Lips
                dblWeight = objCFSStandards.GetDimension(1)
                dblDepth = objCFSStandards.GetDimension(2)
                dblWebHeight = objCFSStandards.GetDimension(3)
                dblFlangeWidth = objCFSStandards.GetDimension(4)
                dblLipWidth = objCFSStandards.GetDimension(5)

                dblWeight = objUnitUtils.ConvertUnits(objPage, dblWeight, UnitUtils.ICUnit.eInch, UnitUtils.ICUnit.eCm)
                dblDepth = objUnitUtils.ConvertUnits(objPage, dblDepth, UnitUtils.ICUnit.eInch, UnitUtils.ICUnit.eCm)
                dblWebHeight = objUnitUtils.ConvertUnits(objPage, dblWebHeight, UnitUtils.ICUnit.eInch, UnitUtils.ICUnit.eCm)
                dblFlangeWidth = objUnitUtils.ConvertUnits(objPage, dblFlangeWidth, UnitUtils.ICUnit.eInch, UnitUtils.ICUnit.eCm)
                dblLipWidth = objUnitUtils.ConvertUnits(objPage, dblLipWidth, UnitUtils.ICUnit.eInch, UnitUtils.ICUnit.eCm)
                dblLength = objUnitUtils.ConvertUnits(objPage, dblLength, UnitUtils.ICUnit.eInch, UnitUtils.ICUnit.eCm)
                Call CreateEqualLegAngleWithLips(objShape, objCFSStandards, dblLength, dblWeight, dblDepth, dblWebHeight, dblFlangeWidth, dblLipWidth)
            Case CFSStandards.CFSTypes.L_Sect_WO_Lips
                dblWeight = objCFSStandards.GetDimension(1)
                dblDepth = objCFSStandards.GetDimension(2)
                dblWebHeight = objCFSStandards.GetDimension(3)
                dblFlangeWidth = objCFSStandards.GetDimension(4)

                dblWeight = objUnitUtils.ConvertUnits(objPage, dblWeight, UnitUtils.ICUnit.eInch, UnitUtils.ICUnit.eCm)
                dblDepth = objUnitUtils.ConvertUnits(objPage, dblDepth, UnitUtils.ICUnit.eInch, UnitUtils.ICUnit.eCm)
                dblWebHeight = objUnitUtils.ConvertUnits(objPage, dblWebHeight, UnitUtils.ICUnit.eInch, UnitUtils.ICUnit.eCm)
                dblFlangeWidth = objUnitUtils.ConvertUnits(objPage, dblFlangeWidth, UnitUtils.ICUnit.eInch, UnitUtils.ICUnit.eCm)
                dblLength = objUnitUtils.ConvertUnits(objPage, dblLength, UnitUtils.ICUnit.eInch, UnitUtils.ICUnit.eCm)
                Call CreateEqualLegAngleWithoutLips(objShape, objCFSStandards, dblLength, dblWeight, dblDepth, dblWebHeight, dblFlangeWidth)
            Case CFSStandards.CFSTypes.hat_section_W_O_lips
                dblWeight = objCFSStandards.GetDimension(1)
                dblDepth = objCFSStandards.GetDimension(2)
                dblWebHeight = objCFSStandards.GetDimension(3)
                dblFlangeWidth = objCFSStandards.GetDimension(4)
                dblLipWidth = objCFSStandards.GetDimension(5)

                dblWeight = objUnitUtils.ConvertUnits(objPage, dblWeight, UnitUtils.ICUnit.eInch, UnitUtils.ICUnit.eCm)
                dblDepth = objUnitUtils.ConvertUnits(objPage, dblDepth, UnitUtils.ICUnit.eInch, UnitUtils.ICUnit.eCm)
                dblWebHeight = objUnitUtils.ConvertUnits(objPage, dblWebHeight, UnitUtils.ICUnit.eInch, UnitUtils.ICUnit.eCm)
                dblFlangeWidth = objUnitUtils.ConvertUnits(objPage, dblFlangeWidth, UnitUtils.ICUnit.eInch, UnitUtils.ICUnit.eCm)
                dblLipWidth = objUnitUtils.ConvertUnits(objPage, dblLipWidth, UnitUtils.ICUnit.eInch, UnitUtils.ICUnit.eCm)
                dblLength = objUnitUtils.ConvertUnits(objPage, dblLength, UnitUtils.ICUnit.eInch, UnitUtils.ICUnit.eCm)
                Call CreateHatSectionWithoutLips(objShape, objCFSStandards, dblLength, dblWeight, dblDepth, dblWebHeight, dblFlangeWidth, dblLipWidth)
            Case CFSStandards.CFSTypes.Box_type_Sect
                ' For box sections the fourth table dimension is taken as the thickness, and no
                ' lip value is read.
                dblWeight = objCFSStandards.GetDimension(1)
                dblDepth = objCFSStandards.GetDimension(2)
                dblWebHeight = objCFSStandards.GetDimension(3)
                dblThickness = objCFSStandards.GetDimension(4)

                dblWeight = objUnitUtils.ConvertUnits(objPage, dblWeight, UnitUtils.ICUnit.eInch, UnitUtils.ICUnit.eCm)
                dblDepth = objUnitUtils.ConvertUnits(objPage, dblDepth, UnitUtils.ICUnit.eInch, UnitUtils.ICUnit.eCm)
                dblWebHeight = objUnitUtils.ConvertUnits(objPage, dblWebHeight, UnitUtils.ICUnit.eInch, UnitUtils.ICUnit.eCm)
                dblThickness = objUnitUtils.ConvertUnits(objPage, dblThickness, UnitUtils.ICUnit.eInch, UnitUtils.ICUnit.eCm)
                dblLength = objUnitUtils.ConvertUnits(objPage, dblLength, UnitUtils.ICUnit.eInch, UnitUtils.ICUnit.eCm)
                Call CreateBoxTypeSection(objShape, objCFSStandards, dblLength, dblWeight, dblDepth, dblWebHeight, dblThickness)
        End Select

        ' Update and ResetSizeBox run before SetBeamData, whose stored length is an expression
        ' that refers to the size box height.
        objShape.Update()
        objShape.ResetSizeBox()
        Call SetBeamData(objShape)
        Call SetBehavior(objShape, ClassID)
        ' The returned object is the new extrusion, the same one that was assigned to objBeam
        ' above.
        Create = objBeam

    End Function

    ''' <summary>
    ''' Removes the current objBeam from its parent's history. objBeam must already be set by
    ''' Create, by GetBeamData or through ICBeam, or there is no shape to find a parent for.
    ''' </summary>
    Public Sub Delete()
        Dim objSceneUtils As New SceneUtils
        Dim objFatherShape As Object
        Dim objShape As Object
        objShape = objBeam
        objFatherShape = objSceneUtils.GetShapeParent(objBeam)
        objSceneUtils.GetShapeHistory(objFatherShape).Shapes.Remove(objShape)
    End Sub


    ''' <summary>
    ''' Reads the layout that SetBeamData writes into the first formula part. Variable 0 is a format
    ''' marker, variable 1 the type, variable 2 the length and variables 3 to 5 the designation
    ''' values. If the shape has no formula parts, nothing is read and every field keeps its
    ''' previous value.
    ''' </summary>
    Public Sub GetBeamData(ByVal objShape As Object)
        Dim intComponent As Integer
        Dim objUnitUtils As UnitUtils
        Dim objExpression As Object

        objUnitUtils = New UnitUtils
        If objShape.Components(EyeShapeComponentTypes.eyeComponentFormulaParts).count <> 0 Then
            objBeam = objShape
            objExpression = objShape.Components(EyeShapeComponentTypes.eyeComponentFormulaParts).Item(1)
            intComponent = objExpression.Variable(1, 0S).Value

            'To check if the Ib defined by the user is  a CS.LS/ CS or LS
            'If the Ib is CS.LS/CS/LS then len format will be in "11" else "2"
            If intComponent < CFSStandards.CFSTypes.C_Sect_W_O_lips Then
                ' When the marker is below C_Sect_W_O_lips, the stored length is converted from
                ' millimetres to inches; otherwise it is converted from metres. Both conversions
                ' depend on objPage.
                dblLength = objUnitUtils.ConvertUnits(objPage, objExpression.Variable(1, 2S).Value, UnitUtils.ICUnit.eMm, UnitUtils.ICUnit.eInch)
            ElseIf intComponent >= CFSStandards.CFSTypes.C_Sect_W_O_lips Then
                dblLength = objUnitUtils.ConvertUnits(objPage, objExpression.Variable(1, 2S).Value, UnitUtils.ICUnit.eMeter, UnitUtils.ICUnit.eInch)
            End If

            ' The type and the designation values are copied without conversion, because they
            ' identify a table entry rather than a size.
            intBeamType = objExpression.Variable(1, 1S).Value
            dblDesignation(1) = objExpression.Variable(1, 3S).Value
            dblDesignation(2) = objExpression.Variable(1, 4S).Value
            dblDesignation(3) = objExpression.Variable(1, 5S).Value
            Dim objExpPos As Object
            ' The position is read from objBeam, which was set to objShape a few steps earlier in
            ' this same branch.
            objExpPos = objBeam.Components(EyeShapeComponentTypes.eyeComponentPositions).Item(1)
            PosX = objExpPos.Variable(EyePositionAndAnchorComponentVariables.eyeVCSX).Value
            PosY = objExpPos.Variable(EyePositionAndAnchorComponentVariables.eyeVCSY).Value
            PosZ = objExpPos.Variable(EyePositionAndAnchorComponentVariables.eyeVCSZ).Value
            RotX = objExpPos.Variable(EyePositionAndAnchorComponentVariables.eyeVCRotX).Value
            RotY = objExpPos.Variable(EyePositionAndAnchorComponentVariables.eyeVCRotY).Value
            RotZ = objExpPos.Variable(EyePositionAndAnchorComponentVariables.eyeVCRotZ).Value
            RotAngle = objExpPos.Variable(EyePositionAndAnchorComponentVariables.eyeVCAngle).Value
        End If
        objUnitUtils = Nothing

    End Sub

    ''' <summary>
    ''' Reuses the first formula part or adds one when there is none, so a shape saved a second time
    ''' keeps a single record.
    ''' </summary>
    Private Sub SetBeamData(ByVal objShape As Object)
        Dim objExpression As Object
        Dim objUnitUtils As Object
        objUnitUtils = New UnitUtils
        If objShape.Components(EyeShapeComponentTypes.eyeComponentFormulaParts).count = 0 Then
            objExpression = objShape.Components(EyeShapeComponentTypes.eyeComponentFormulaParts).Add
        Else
            objExpression = objShape.Components(EyeShapeComponentTypes.eyeComponentFormulaParts).Item(1)
        End If

        ' The marker is always written as 2, so any later GetBeamData call picks its length branch
        ' by comparing 2 with C_Sect_W_O_lips.
        objExpression.Variable(1, 0S).Value = 2S
        objExpression.Variable(1, 1S).Value = Int(intBeamType)
        ' The length is stored as an expression on the size box height rather than as a fixed
        ' number, so the value read back follows the shape's current height.
        objExpression.Variable(1, 2S).Expression = "Shape1\Sizebox\Height"
        objExpression.Variable(1, 3S).Value = dblDesignation(1)
        objExpression.Variable(1, 4S).Value = dblDesignation(2)
        objExpression.Variable(1, 5S).Value = dblDesignation(3)


    End Sub

    ''' <summary>
    ''' Drops the page, parent and old-beam references that the form uses, disposes the form if one
    ''' exists and forces a garbage collection. Drop and DblClick both call it after ShowDialog
    ''' returns.
    ''' </summary>
    Private Sub CleanupObjects()
        objPage = Nothing
        objDropParent = Nothing
        OldBeam = Nothing

        ' The check lets cleanup run safely even when no form was created.
        If Not objUIForm Is Nothing Then
            Call objUIForm.Dispose()
            objUIForm = Nothing
        End If

        Call GC.Collect()
    End Sub

End Class
