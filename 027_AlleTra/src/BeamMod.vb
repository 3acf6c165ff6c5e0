' Holds the shared state and helpers for a beam-placement dialog. Constants index a per-beam
' variable array, and module-level fields hold the form, page, drop target and the values a beam
' had before an edit. SetTextForControls and FillComboBox fill objForm from resources and from a
' BeamStandards object, so objForm must be assigned before either runs. SetBehavior and
' DeleteShape change a scene shape's components and history through late-bound calls, which Option
' Strict Off allows on Object-typed shapes. MakeDesignationString turns numeric designation parts
' into the label text for a beam type.
Option Strict Off
Option Explicit On
Imports System.Math
Imports ICAOCommon.EyeTransmitSDK
Imports ICAOCommon.General
Imports ICAOCommon
Imports FendaLor
Imports DordaTra

Partial Module BeamMod
    
    '///////////////////////////////////////////////
    'Constants
    '///////////////////////////////////////////////

    Public Const FIELD_LENGTH As Short = 1

    Public Const PI As Double = 3.14159265358979
    ''' <summary>
    ''' BEAM_VERSION and BEAM_VERSION_31 are both 2, so code comparing against either gets the same
    ''' result, while BEAM_VERSION_ORIGINAL is a Double and compares as 1.3.
    ''' </summary>
    Public Const BEAM_VERSION_ORIGINAL As Double = 1.3
    Public Const BEAM_VERSION_31 As Short = 2
    Public Const BEAM_VERSION As Short = 2

    'Variant index for Beam object variables
    Public Const VAR_BEAM_VERSION As Short = 0
    ''' <summary>
    ''' Indexes 0 through 11 into a per-beam variable array; the six designation slots 4 through 9
    ''' sit between length and standard name, so adding a slot shifts every later index.
    ''' </summary>
    Public Const VAR_BEAM_TYPE As Short = 1
    Public Const VAR_BEAM_SHAPETYPE As Short = 2
    Public Const VAR_BEAM_LENGTH As Short = 3
    Public Const VAR_BEAM_DESIGNATION1 As Short = 4
    Public Const VAR_BEAM_DESIGNATION2 As Short = 5
    Public Const VAR_BEAM_DESIGNATION3 As Short = 6
    Public Const VAR_BEAM_DESIGNATION4 As Short = 7
    Public Const VAR_BEAM_DESIGNATION5 As Short = 8
    Public Const VAR_BEAM_DESIGNATION6 As Short = 9
    Public Const VAR_BEAM_STANDNAME As Short = 10
    Public Const VAR_BEAM_DESIGTYPE As Short = 11

    '///////////////////////////////////////////////
    'Module Variables
    '///////////////////////////////////////////////

    'The object variable references
    Public objPage As Object
    ''' <summary>
    ''' These fields are module-level, so every caller shares one drop parent and position;
    ''' assigning them affects all later uses in the module.
    ''' </summary>
    Public objDropParent As Object
    Public cDropPosition As ICAOCommon.ICPosition

    'Beam editing variables
    Public EditingBeam As Boolean
    Public EditCondition As Boolean
    Public OldBeam As Object    'dropcasting takes care of multiple selection for movement

    'Old variables for beam editting
    Public intOldBeamType As ICAOStandard.BeamStandards.BeamTypes
    ''' <summary>
    ''' Hold the beam's type, shape, designation and length as captured before an edit; none of the
    ''' routines shown here write them.
    ''' </summary>
    Public intOldShapeType As Short
    Public strOldDesignation As String
    Public dblOldLength As Double

    ''' <summary>
    ''' Typed String despite its prefix.
    ''' </summary>
    Public dblOldStandName As String                             ' the standard on a beam before edit, used when changing display in edit

    Public beamDesigType As Short

    'Beam variant arrays
    Private m_Variant(,) As Object
    Private m_Lengths() As String
    Private m_HeadLength, m_iBtnCol As Short

    'Old and new beam configuration variable arrays
    Public dblOldData(6) As Double
    Public dblCurData(6) As Double
    ''' <summary>
    ''' Upper bound 5 gives six slots, indices 0 through 5.
    ''' </summary>
    Public strFileName(5) As String

    Private m_dLengths(,) As String
    Public m_DataFromGrid() As Double

    'Delcare the previous button color
    Public m_PreBtnCol As Short

    Public Const LEN_MAX As Short = 30        ' maximum length allowed by MOF for resizing

    Public m_BOMpartNo As String        'What user asked for teh length of this beam
    Public m_CurBeamType As String        'current beam type, used for bimetal
    Public m_CurListName As String        'current List Box name, used for bimetal
    Public m_CurHeight As Double
    Public m_CurWidth As Double

    'Delcare the number of file names
    '//////////////////////////////////////////////////////
    '// Use these to call bimetal popup
    Public Const FN_HSTEEL As Short = 182
    ''' <summary>
    ''' Six consecutive codes, 182 through 187, one per steel family named in the constant.
    ''' </summary>
    Public Const FN_SSTEEL As Short = 183
    Public Const FN_CSTEEL As Short = 184
    Public Const FN_ANGSTEEL As Short = 185
    Public Const FN_ANGUNSTEEL As Short = 186
    Public Const FN_STSTEEL As Short = 187
    Public m_CurIndex As Short
    Public m_CurSteelbarName As String
    Public m_bUnAng As Boolean

    ''' <summary>
    ''' Every form routine below dereferences objForm directly, so it must point at a live UIForm
    ''' before SetTextForControls or FillComboBox is called.
    ''' </summary>
    Public objForm As UIForm
    Public objHFSForm1 As GBHotFormedSteel1
    Public objHFSForm2 As GBHotFormedSteel2
    ''' <summary>
    ''' Assigns window title, frame captions, tooltips, labels and button text from My.Resources, so
    ''' changing the displayed wording means editing the resource strings rather than this code.
    ''' </summary>
    Public Sub SetTextForControls()
        Debug.Print("SetTextForControls()")

        'Sets the text for the non-parameter controls on the UI
        objForm.Text = My.Resources.IDS_DG_WINDOW_TITLE

        objForm.frameTypes.Text = My.Resources.IDS_DG_FRAME_TYPES_CAPTION
        objForm.frameParameters.Text = My.Resources.IDS_DG_FRAME_PARAMETERS_CAPTION

        ' One shared ToolTip component serves all eighteen shape option buttons; each call binds
        ' one button to its resource text.
        objForm.ToolTip1.SetToolTip(objForm.optWMShapes, My.Resources.IDS_DG_OPT_WMSHAPES_TOOLTIP)
        objForm.ToolTip1.SetToolTip(objForm.optSShapes, My.Resources.IDS_DG_OPT_SSHAPES_TOOLTIP)
        objForm.ToolTip1.SetToolTip(objForm.optHPShapes, My.Resources.IDS_DG_OPT_HPSHAPES_TOOLTIP)
        objForm.ToolTip1.SetToolTip(objForm.optChannels, My.Resources.IDS_DG_OPT_CHANNELS_TOOLTIP)
        objForm.ToolTip1.SetToolTip(objForm.optComboWShapes, My.Resources.IDS_DG_OPT_COMBOWSHAPES_TOOLTIP)
        objForm.ToolTip1.SetToolTip(objForm.optComboSShapes, My.Resources.IDS_DG_OPT_COMBOSSHAPES_TOOLTIP)
        objForm.ToolTip1.SetToolTip(objForm.optComboTwoChannels, My.Resources.IDS_DG_OPT_COMBOTWOCHANNELS_TOOLTIP)
        objForm.ToolTip1.SetToolTip(objForm.optComboAngleChannelLong, My.Resources.IDS_DG_OPT_COMBOANGLECHANNELLONG_TOOLTIP)
        objForm.ToolTip1.SetToolTip(objForm.optComboAngleChannelShort, My.Resources.IDS_DG_OPT_COMBOANGLECHANNELSHORT_TOOLTIP)
        objForm.ToolTip1.SetToolTip(objForm.optWMTees, My.Resources.IDS_DG_OPT_WMTEES_TOOLTIP)
        objForm.ToolTip1.SetToolTip(objForm.optSTees, My.Resources.IDS_DG_OPT_STEES_TOOLTIP)
        objForm.ToolTip1.SetToolTip(objForm.optAngles, My.Resources.IDS_DG_OPT_ANGLES_TOOLTIP)
        objForm.ToolTip1.SetToolTip(objForm.optDoubleAnglesEqual, My.Resources.IDS_DG_OPT_DOUBLEANLGESEQUAL_TOOLTIP)
        objForm.ToolTip1.SetToolTip(objForm.optDoubleAnglesLong, My.Resources.IDS_DG_OPT_DOUBLEANGLESLONG_TOOLTIP)
        objForm.ToolTip1.SetToolTip(objForm.optDoubleAnglesShort, My.Resources.IDS_DG_OPT_DOUBLEANLGESSHORT_TOOLTIP)
        objForm.ToolTip1.SetToolTip(objForm.optPipe, My.Resources.IDS_DG_OPT_PIPE_TOOLTIP)
        objForm.ToolTip1.SetToolTip(objForm.optSquareTubing, My.Resources.IDS_DG_OPT_SQUARETUBING_TOOLTIP)
        objForm.ToolTip1.SetToolTip(objForm.optRectangularTubing, My.Resources.IDS_DG_OPT_RECTANGULARTUBING_TOOLTIP)

        objForm.lblLength.Text = My.Resources.IDS_DG_LBL_LENGTH_CAPTION
        objForm.lblNote.Text = My.Resources.IDS_DG_LBL_NOTE

        objForm.cmdOK.Text = My.Resources.IDS_DG_BTN_OK_CAPTION
        objForm.cmdCancel.Text = My.Resources.IDS_DG_BTN_CANCEL_CAPTION
    End Sub

    ''' <summary>
    ''' Fills the designation list from a BeamStandards object whose Designation items are read with
    ''' indices 1 through Designations, then selects the first entry.
    ''' </summary>
    Public Sub FillComboBox(ByRef objStandard As ICAOStandard.BeamStandards)
        Debug.Print("FillComboBox()")

        Dim i As Integer

        ' Clearing first keeps repeated calls, such as after a type change, from appending
        ' duplicates.
        objForm.cboDesignation.Items.Clear()

        For i = 1 To objStandard.Designations
            objForm.cboDesignation.Items.Add(objStandard.Designation(i))
        Next
        ' If Designations is 0 the loop adds nothing, and setting SelectedIndex to 0 on an empty
        ' list raises ArgumentOutOfRangeException.
        objForm.cboDesignation.SelectedIndex = 0
    End Sub


    ''' <summary>
    ''' Only writes the text to debug output; nothing on the form changes.
    ''' </summary>
    Public Sub SetDisplayText(ByRef strText As String)
        Debug.Print("SetDisplayText(" & strText & ")")
    End Sub


    ''' <summary>
    ''' Ensures the shape has a behavior component and an add-on component, reusing the first of
    ''' each if present, and sets their class IDs. The behavior class ID is always eyeBeamClass;
    ''' only the add-on receives strClassID.
    ''' </summary>
    Public Sub SetBehavior(ByRef objShape As Object, ByRef strClassID As String)
        Dim objBehaviorComp As Object
        Dim objAddOnComp As Object

        Debug.Print("BeamMod.SetBehavior(" & objShape.Name & "," & strClassID & ")")

        'Get the behavior component from the shape
        If (objShape.Components(EyeShapeComponentTypes.eyeBehaviorComponent).Count = 0) Then
            ' Adding only when the count is 0 keeps repeated calls from stacking extra components
            ' on the same shape.
            objBehaviorComp = objShape.Components(EyeShapeComponentTypes.eyeBehaviorComponent).Add
        Else
            objBehaviorComp = objShape.Components(EyeShapeComponentTypes.eyeBehaviorComponent).Item(1)
        End If

        'Set the properties of the behavior component
        objBehaviorComp.Variable(EyeBehaviorComponentVariables.eyeClassID).Value = eyeBeamClass

        'Get the add-on component from the shape
        If (objShape.Components(EyeShapeComponentTypes.eyeAddOnComponent).Count = 0) Then
            objAddOnComp = objShape.Components(EyeShapeComponentTypes.eyeAddOnComponent).Add
        Else
            objAddOnComp = objShape.Components(EyeShapeComponentTypes.eyeAddOnComponent).Item(1)
        End If

        'Set the properties of the add-on component
        objAddOnComp.Variable(EyeAddOnComponentVariables.eyeAddOnClassID).Value = strClassID

    End Sub

    ''' <summary>
    ''' Walks from the shape to its parent part, then to that part's history, and removes the shape
    ''' from the history's Shapes collection.
    ''' </summary>
    Public Sub DeleteShape(ByRef objShape As Object)

        Debug.Print("DeleteShape(" & objShape.Name & ")")

        'Removes the entity from the third party history
        Dim objUtils As New SceneUtils
        Dim objPart As Object
        Dim objHistory As Object

        ' The parent must be found first because the history is looked up from the part, not from
        ' the shape.
        objPart = objUtils.GetShapeParent(objShape)
        objHistory = objUtils.GetShapeHistory(objPart)
        objHistory.Shapes.Remove(objShape)
    End Sub


    ''' <summary>
    ''' Builds a designation label from dblDesignation, read with indices 1 through 5, for the given
    ''' beam type. Str puts a leading space before non-negative numbers and always uses a period as
    ''' decimal point, and Trim drops that space. For example a W shape with parts 12 and 26 gives
    ''' "W  12 x 26". The declared return type is Object, but every path returns a String.
    ''' </summary>
    Public Function MakeDesignationString(ByRef intBeamType As ICAOStandard.BeamStandards.BeamTypes, ByRef intShapeType As Short, ByRef dblDesignation() As Double) As Object
        Dim strDesignation, strTemp As String

        Debug.Print("MakeDesignationString(" & intBeamType & ", " & intShapeType & ")")

        ' Any beam type not matched below falls through the Select and returns this empty string.
        strDesignation = String.Empty

        Select Case intBeamType
            Case ICAOStandard.BeamStandards.BeamTypes.eyeWShapes
                If (intShapeType = ICAOStandard.BeamStandards.ShapeTypes.eyeShapeWShape) Then
                    strDesignation = "W  " & Trim(Str(dblDesignation(1))) & " x " & Trim(Str(dblDesignation(2)))
                Else
                    strDesignation = "M  " & Trim(Str(dblDesignation(1))) & " x " & Trim(Str(dblDesignation(2)))
                End If

            Case ICAOStandard.BeamStandards.BeamTypes.eySShapes
                strDesignation = "S  " & Trim(Str(dblDesignation(1))) & " x " & Trim(Str(dblDesignation(2)))

            Case ICAOStandard.BeamStandards.BeamTypes.eyeHPShapes
                strDesignation = "HP  " & Trim(Str(dblDesignation(1))) & " x " & Trim(Str(dblDesignation(2)))

            Case ICAOStandard.BeamStandards.BeamTypes.eyeChannels
                If (intShapeType = ICAOStandard.BeamStandards.ShapeTypes.eyeShapeCChannel) Then
                    strDesignation = "C  " & Trim(Str(dblDesignation(1))) & " x " & Trim(Str(dblDesignation(2)))
                Else
                    strDesignation = "MC  " & Trim(Str(dblDesignation(1))) & " x " & Trim(Str(dblDesignation(2)))
                End If

            Case ICAOStandard.BeamStandards.BeamTypes.eyeComboWShapes
                strTemp = "W  " & Trim(Str(dblDesignation(1))) & " x " & Trim(Str(dblDesignation(2)))
                ' A value of 18 in the third slot switches the second prefix from "C" to "MC"; any
                ' other value gives "C".
                If (dblDesignation(3) = 18) Then
                    ' The first part is padded with Space(15 - Len) so the second part starts at
                    ' column 16; "W  12 x 26" is 10 characters, so 5 spaces follow. A first part
                    ' longer than 15 characters makes the Space argument negative, which raises
                    ' ArgumentException.
                    strDesignation = strTemp & Space(15 - Len(strTemp)) & "MC " & Trim(Str(dblDesignation(3))) & " x " & Trim(Str(dblDesignation(4)))
                Else
                    strDesignation = strTemp & Space(15 - Len(strTemp)) & "C  " & Trim(Str(dblDesignation(3))) & " x " & Trim(Str(dblDesignation(4)))
                End If

            Case ICAOStandard.BeamStandards.BeamTypes.eyeComboSShapes
                strTemp = "S  " & Trim(Str(dblDesignation(1))) & " x " & Trim(Str(dblDesignation(2)))
                strDesignation = strTemp & Space(15 - Len(strTemp)) & "C  " & Trim(Str(dblDesignation(3))) & " x " & Trim(Str(dblDesignation(4)))

            Case ICAOStandard.BeamStandards.BeamTypes.eyeTwoChannels
                ' Each channel in the pair is checked on its own: slot 1 picks the first prefix
                ' and slot 3 the second, each using "MC" when the value is 18.
                If (dblDesignation(1) = 18) Then
                    strTemp = "MC " & Trim(Str(dblDesignation(1))) & " x " & Trim(Str(dblDesignation(2)))
                Else
                    strTemp = "C  " & Trim(Str(dblDesignation(1))) & " x " & Trim(Str(dblDesignation(2)))
                End If
                If (dblDesignation(3) = 18) Then
                    strDesignation = strTemp & Space(15 - Len(strTemp)) & "MC " & Trim(Str(dblDesignation(3))) & " x " & Trim(Str(dblDesignation(4)))
                Else
                    strDesignation = strTemp & Space(15 - Len(strTemp)) & "C  " & Trim(Str(dblDesignation(3))) & " x " & Trim(Str(dblDesignation(4)))
                End If

            ' The Long and Short channel-angle combinations produce identical text, so the string
            ' alone cannot tell them apart; only intBeamType does.
            Case ICAOStandard.BeamStandards.BeamTypes.eyeComboAngleChannelLong
                strTemp = "C  " & Trim(Str(dblDesignation(1))) & " x " & Trim(Str(dblDesignation(2)))
                strDesignation = strTemp & Space(15 - Len(strTemp)) & "L  " & Trim(Str(dblDesignation(3))) & " x " & Trim(Str(dblDesignation(4))) & " x " & Trim(Str(dblDesignation(5)))

            Case ICAOStandard.BeamStandards.BeamTypes.eyeComboAngleChannelShort
                strTemp = "C  " & Trim(Str(dblDesignation(1))) & " x " & Trim(Str(dblDesignation(2)))
                strDesignation = strTemp & Space(15 - Len(strTemp)) & "L  " & Trim(Str(dblDesignation(3))) & " x " & Trim(Str(dblDesignation(4))) & " x " & Trim(Str(dblDesignation(5)))

            Case ICAOStandard.BeamStandards.BeamTypes.eyeTees
                If (intShapeType = ICAOStandard.BeamStandards.ShapeTypes.eyeShapeWTTee) Then
                    strDesignation = "WT  " & Trim(Str(dblDesignation(1))) & " x " & Trim(Str(dblDesignation(2)))
                Else
                    strDesignation = "MT  " & Trim(Str(dblDesignation(1))) & " x " & Trim(Str(dblDesignation(2)))
                End If

            Case ICAOStandard.BeamStandards.BeamTypes.eySTees
                strDesignation = "ST  " & Trim(Str(dblDesignation(1))) & " x " & Trim(Str(dblDesignation(2)))

            ' Single angles and all three double-angle types share the same "L  a x b x c" format
            ' using slots 1 to 3.
            Case ICAOStandard.BeamStandards.BeamTypes.eyeAngles
                strDesignation = "L  " & Trim(Str(dblDesignation(1))) & " x " & Trim(Str(dblDesignation(2))) & " x " & Trim(Str(dblDesignation(3)))

            Case ICAOStandard.BeamStandards.BeamTypes.eyeDoubleAnglesEqual
                strDesignation = "L  " & Trim(Str(dblDesignation(1))) & " x " & Trim(Str(dblDesignation(2))) & " x " & Trim(Str(dblDesignation(3)))

            Case ICAOStandard.BeamStandards.BeamTypes.eyeDoubleAnglesLong
                strDesignation = "L  " & Trim(Str(dblDesignation(1))) & " x " & Trim(Str(dblDesignation(2))) & " x " & Trim(Str(dblDesignation(3)))

            Case ICAOStandard.BeamStandards.BeamTypes.eyeDoubleAnglesShort
                strDesignation = "L  " & Trim(Str(dblDesignation(1))) & " x " & Trim(Str(dblDesignation(2))) & " x " & Trim(Str(dblDesignation(3)))

            ' Pipes use only slot 1 and carry no prefix letters.
            Case ICAOStandard.BeamStandards.BeamTypes.eyePipes
                strDesignation = Trim(Str(dblDesignation(1)))

            ' Square and rectangular tubing both print three plain dimensions with no prefix, so
            ' their labels differ only by the numbers.
            Case ICAOStandard.BeamStandards.BeamTypes.eySquareTubing
                strDesignation = Trim(Str(dblDesignation(1))) & " x " & Trim(Str(dblDesignation(2))) & " x " & Trim(Str(dblDesignation(3)))

            Case ICAOStandard.BeamStandards.BeamTypes.eyeRectangularTubing
                strDesignation = Trim(Str(dblDesignation(1))) & " x " & Trim(Str(dblDesignation(2))) & " x " & Trim(Str(dblDesignation(3)))
        End Select

        Return strDesignation
    End Function

End Module
