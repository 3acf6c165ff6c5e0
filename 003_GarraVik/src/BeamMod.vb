' Builds cold-formed steel beam sections for a 3D scene and drives the two selection forms that
' feed them. UpdateGbColdSteelbarForm1 loads eleven section names into strFileName and fills the
' sub-type list. For a chosen entry, GetCurrentBeamType sets the section type, BOM part number and
' m_bUnFlag, and UpdateGbColdSteelbarForm2 parses that section's '|'-separated data file into
' m_Variant for the grid and sizes m_DataFromGrid. CreateBeam turns grid values, the drop position
' and the length field into a ColdFormedSteel object, while each CreateXxx routine adds an extrude
' shape with a filleted closed profile. All state is shared through module fields, so forms, drop
' parent and position must be assigned first.
Option Strict Off
Option Explicit On

Imports ICAOCommon
Imports ICAOStandard

'
'
'PURPOSE:

'Definition and functions for Beam object

'
'-----------------------------------------------------------------------------


Module BeamMod


''' <summary>
''' Field index that CreateBeam passes to objCFSForm2.GetFieldValue to read the beam length entered
''' on the form.
''' </summary>
Public Const FIELD_LENGTH As Short = 1


'UPGRADE_WARNING: Array has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-D2E0-403A-B6AD-30E286AC2EBB"'
Public dblOldData(4) As Double
'UPGRADE_WARNING: Array has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-D2E0-403A-B6AD-30E286AC2EBB"'
Public dblCurData(4) As Double 'the added new data.


Public objPage As Object
''' <summary>
''' Dialog that SetTextForControls and FillComboBox write into; both use it directly, so it must be
''' assigned before either runs.
''' </summary>
Public objUIForm As UIForm
''' <summary>
''' Sub-type list form; UpdateGbColdSteelbarForm2 reads its selected item and cmdCancel_Click closes
''' it.
''' </summary>
Public objCFSForm1 As GbColdSteelbarForm1
''' <summary>
''' Data grid form; CreateBeam reads the length field from it and cmdCancel_Click closes it.
''' </summary>
Public objCFSForm2 As GbColdSteelbarForm2 'GB Cold-Formed Steel
''' <summary>
''' Scene object that CreateBeam passes to Create as the parent of the new beam.
''' </summary>
Public objDropParent As Object
''' <summary>
''' Drop location and rotation that CreateBeam copies onto each new beam, so it must be set before
''' CreateBeam runs.
''' </summary>
Public cDropPosition As ICPosition


Public EditingBeam As Boolean
Public EditCondition As Boolean
Public OldBeam As Object

Public intOldBeamType As ICAOStandard.CFSStandards.CFSTypes

Public strOldDesignation As String

Public dblOldLength As Double
Public dblOldStandName As String
'CSN means CXAO IDs in string table.
'REV 1.3
Public Const BEAM_VERSION_ORIGINAL As Double = 1.3

Public Const BEAM_VERSION_31 As Short = 2

''' <summary>
''' Current version value, equal to BEAM_VERSION_31.
''' </summary>
Public Const BEAM_VERSION As Short = 2

''' <summary>
''' Slot indices 0 to 8 for beam variables: version, type, length, four designation values, standard
''' name and designation type.
''' </summary>
Public Const VAR_BEAM_VERSION As Short = 0
Public Const VAR_BEAM_TYPE As Short = 1
Public Const VAR_BEAM_LENGTH As Short = 2
Public Const VAR_BEAM_DESIGNATION1 As Short = 3
Public Const VAR_BEAM_DESIGNATION2 As Short = 4
Public Const VAR_BEAM_DESIGNATION3 As Short = 5
Public Const VAR_BEAM_DESIGNATION4 As Short = 6
Public Const VAR_BEAM_STANDNAME As Short = 7
Public Const VAR_BEAM_DESIGTYPE As Short = 8

Public beamDesigType As Short

Public Const PI As Double = 3.14159265358979

''' <summary>
''' The numbers 140 to 150 match the resource names str140 to str150 that UpdateGbColdSteelbarForm1
''' loads into strFileName(0) to strFileName(10), so CSN_ANG pairs with strFileName(0) and CSN_BOX4
''' with strFileName(10).
''' </summary>
Public Const CSN_ANG As Short = 140 'angle
Public Const CSN_ANGUN As Short = 141 'angle unequal
Public Const CSN_CHA As Short = 142 'channel
Public Const CSN_CHAUN As Short = 143 'channel unequal
Public Const CSN_CHAIN As Short = 144 'channel inside
Public Const CSN_CHAOU As Short = 145 'channel outside
Public Const CSN_CHAZ As Short = 146 'Z section
Public Const CSN_BOX1 As Short = 147 'box 1
Public Const CSN_BOX2 As Short = 148 'box 2
Public Const CSN_BOX3 As Short = 149 'box 3
Public Const CSN_BOX4 As Short = 150 'box 4

''' <summary>
''' Parsed grid table with one row per data line and columns 0 to m_HeadLength.
''' GetDataGridDataForBeam fills it and SetDataGridDataForBeam hands it to the form. Cells for empty
''' or surplus fields stay Nothing.
''' </summary>
Private m_Variant(,) As Object
''' <summary>
''' Column bound for m_Variant. It is passed by reference into the grid header setup before the rows
''' are parsed.
''' </summary>
Private m_HeadLength As Short
''' <summary>
''' Table that GetLengths copies out to callers.
''' </summary>
Private m_dLengths(,) As String
''' <summary>
''' UpdateGbColdSteelbarForm2 resizes this to the grid's column count, discarding old contents.
''' CreateBeam reads indices 0 to 3 for C, Z-with-lips and hat sections, so those need at least four
''' columns.
''' </summary>
Public m_DataFromGrid() As Double 'the current data for the new beam to be dropped or the exist beam to be edited
Public m_BOMpartNo As String
Public m_CurBeamType As String
Public m_CurListName As String
Public m_CurHeight As Double
Public m_CurWidth As Double
''' <summary>
''' List position that GetCurrentBeamType reads from objCFSForm1's list. It must be a valid item
''' index there.
''' </summary>
Public m_CurIndex As Short
Public m_CurSteelbarName As String
''' <summary>
''' Highest column index of the table built by SetLenArrayFormStr, so each row holds up to 31
''' entries (0 to 30).
''' </summary>
Public Const LEN_MAX As Short = 30
''' <summary>
''' GetCurrentBeamType sets this for list entries 1, 3, 8 and 10. For angle and box sections,
''' CreateBeam then reads three separate grid values instead of repeating the first.
''' </summary>
Public m_bUnFlag As Boolean 'check whether the cold steelbar is with the adjective U
''' <summary>
''' Eleven section names at indices 0 to 10, loaded from resources by UpdateGbColdSteelbarForm1.
''' UpdateGbColdSteelbarForm2 and GetCurrentBeamType match the selected list text against them, and
''' the matching position decides the file and the type.
''' </summary>
Public strFileName(10) As String
''' <summary>
''' Applies captions and tooltips from the resource file to objUIForm; objUIForm must already be
''' assigned.
''' </summary>
Public Sub SetTextForControls()
    objUIForm.Text = My.Resources.IDS_DG_WINDOW_TITLE
    objUIForm.frameTypes.Text = My.Resources.IDS_DG_FRAME_TYPES_CAPTION
    objUIForm.frameParameters.Text = My.Resources.IDS_DG_FRAME_PARAMETERS_CAPTION
    
    ' Each of the eight section option buttons gets its own tooltip; these are the same eight
    ' section types that MakeDesignationString and DrawDynamicText handle.
    objUIForm.ToolTip1.SetToolTip(objUIForm.optCSectionsWithLips, My.Resources.IDS_DG_OPT_CSECTION_W_LIPS_TOOLTIP)
    objUIForm.ToolTip1.SetToolTip(objUIForm.optCSectionsWithoutLips, My.Resources.IDS_DG_OPT_CSECTION_WO_LIPS_TOOLTIP)
    objUIForm.ToolTip1.SetToolTip(objUIForm.optZSectionsWithLips, My.Resources.IDS_DG_OPT_ZSECTION_W_LIPS_TOOLTIP)
    objUIForm.ToolTip1.SetToolTip(objUIForm.optZSectionsWithoutLips, My.Resources.IDS_DG_OPT_ZSECTION_WO_LIPS_TOOLTIP)
    objUIForm.ToolTip1.SetToolTip(objUIForm.optEqualLegAnglesWithLips, My.Resources.IDS_DG_OPT_ANGLES_W_LIPS_TOOLTIP)
    objUIForm.ToolTip1.SetToolTip(objUIForm.optEqualLegAnglesWithoutLips, My.Resources.IDS_DG_OPT_ANGLES_WO_LIPS_TOOLTIP)
    objUIForm.ToolTip1.SetToolTip(objUIForm.optHatSectionsWithoutLips, My.Resources.IDS_DG_OPT_HATSECTION_WO_LIPS_TOOLTIP)
    objUIForm.ToolTip1.SetToolTip(objUIForm.optBoxTypeSections, My.Resources.IDS_DG_OPT_BOXSECTION_TOOLTIP)
        
    ' Labels and buttons come after the tooltips and also take their text from My.Resources.
    objUIForm.lblDesignation.Text = My.Resources.IDS_DG_LBL_DESIGNATION_CAPTION
    objUIForm.lblLength.Text = My.Resources.IDS_DG_LBL_LENGTH_CAPTION
    objUIForm.lblNote.Text = My.Resources.IDS_DG_LBL_NOTE_CAPTION
    objUIForm.cmdOK.Text = My.Resources.IDS_DG_BTN_OK_CAPTION
    objUIForm.cmdCancel.Text = My.Resources.IDS_DG_BTN_CANCEL_CAPTION

End Sub

''' <summary>
''' Replaces the designation list with the standard's entries, read 1-based from 1 to Designations,
''' and then selects the first one.
''' </summary>
Public Sub FillComboBox(ByRef objStandard As ICAOStandard.CFSStandards)
    Dim i As Integer
    objUIForm.cboDesignation.Items.Clear()
    For i = 1 To objStandard.Designations
        objUIForm.cboDesignation.Items.Add(objStandard.Designation(i))
    Next
    ' Needs at least one designation: on an empty list, index 0 is out of range and the combo box
    ' raises an exception.
    objUIForm.cboDesignation.SelectedIndex = 0
End Sub

Public Sub SetDisplayText(ByRef strText As String)

End Sub

''' <summary>
''' Gets or creates the shape's behavior component and its add-on component, then writes the
''' workflow behavior value and tags the add-on with strClassID. When a component already exists,
''' Item(1) is reused, so repeated calls overwrite the values rather than stacking new components.
''' </summary>
Public Sub SetBehavior(ByRef objShape As Object, ByRef strClassID As String)
Dim objComp As Object
Dim objAddOn As Object

If objShape.Components(DordaTra.EyeShapeComponentTypes.eyeBehaviorComponent).count = 0 Then
    objComp = objShape.Components(DordaTra.EyeShapeComponentTypes.eyeBehaviorComponent).Add
Else
    objComp = objShape.Components(DordaTra.EyeShapeComponentTypes.eyeBehaviorComponent).Item(1)
End If
objComp.Variable(DordaTra.EyeBehaviorComponentVariables.eyeBehaviorWorkflowBehavior).Value = 5

If objShape.Components(DordaTra.EyeShapeComponentTypes.eyeAddOnComponent).count = 0 Then
    objAddOn = objShape.Components(DordaTra.EyeShapeComponentTypes.eyeAddOnComponent).Add
Else
    objAddOn = objShape.Components(DordaTra.EyeShapeComponentTypes.eyeAddOnComponent).Item(1)
End If
objAddOn.Variable(DordaTra.EyeAddOnComponentVariables.eyeAddOnVariableID).Value = strClassID
End Sub

''' <summary>
''' Removes a shape from the shape history of its parent, the same history the CreateXxx routines
''' add to. The parent is looked up first because the history is obtained from the parent, not from
''' the shape.
''' </summary>
Public Sub DeleteShape(ByRef objShape As Object)

    Dim objScene As New ICAOCommon.SceneUtils
    
    Dim objParent As Object
    Dim objHistory As Object
    
    objParent = objScene.GetShapeParent(objShape)
    objHistory = objScene.GetShapeHistory(objParent)
    
    objHistory.Shapes.Remove(objShape)
    
End Sub

''' <summary>
''' Builds a display designation from elements 1 to 3: the first number, a two-letter code for the
''' section type, padding, the second number, " x " and the third value times 1000. Example for a C
''' section with lips and values 100, 50 and 0.025: the pieces are "100", "50" and "25" padded to
''' "025", and Space(2+3) gives "100CS     50 x 025".
''' </summary>
Public Function MakeDesignationString(ByRef intBeamType As ICAOStandard.CFSStandards.CFSTypes, ByRef dblDesignation() As Double) As String
Dim strDesignation1 As String
Dim strDesignation2 As String
Dim strDesignation3 As String

' Str puts a leading space before non-negative numbers, so Trim is needed before the string
' lengths are used for padding.
strDesignation1 = Trim(Str(dblDesignation(1)))
strDesignation2 = Trim(Str(dblDesignation(2)))
strDesignation3 = Trim(Str(dblDesignation(3) * 1000))
' Pads a two-digit third value to three digits, for example 0.08 gives 80 and then "080".
' One-digit values and values of three or more digits stay unchanged.
If Len(strDesignation3) = 2 Then strDesignation3 = "0" & strDesignation3

    ' The result stays empty for any section type without a case below.
    MakeDesignationString = String.Empty
    Select Case intBeamType
    Case ICAOStandard.CFSStandards.CFSTypes.eyeCSectionWithLips
        ' The padding makes the first and second numbers span ten characters together. Their
        ' combined length must not exceed ten, because Space rejects a negative count.
        MakeDesignationString = strDesignation1 & "CS" & Space((5 - Len(strDesignation1)) + (5 - Len(strDesignation2))) & strDesignation2 & " x " & strDesignation3
    
    Case ICAOStandard.CFSStandards.CFSTypes.eyeCSectionWithoutLips
        MakeDesignationString = strDesignation1 & "CU" & Space((5 - Len(strDesignation1)) + (5 - Len(strDesignation2))) & strDesignation2 & " x " & strDesignation3
    
    Case ICAOStandard.CFSStandards.CFSTypes.eyeZSectionWithLips
        MakeDesignationString = strDesignation1 & "ZS" & Space((5 - Len(strDesignation1)) + (5 - Len(strDesignation2))) & strDesignation2 & " x " & strDesignation3
    
    Case ICAOStandard.CFSStandards.CFSTypes.eyeZSectionWithoutLips
        MakeDesignationString = strDesignation1 & "ZU" & Space((5 - Len(strDesignation1)) + (5 - Len(strDesignation2))) & strDesignation2 & " x " & strDesignation3
    
    Case ICAOStandard.CFSStandards.CFSTypes.eyeEqualLegAngleWithLips
        MakeDesignationString = strDesignation1 & "LS" & Space((5 - Len(strDesignation1)) + (5 - Len(strDesignation2))) & strDesignation2 & " x " & strDesignation3
    
    Case ICAOStandard.CFSStandards.CFSTypes.eyeEqualLegAngleWithoutLips
        MakeDesignationString = strDesignation1 & "LU" & Space((5 - Len(strDesignation1)) + (5 - Len(strDesignation2))) & strDesignation2 & " x " & strDesignation3
        
    Case ICAOStandard.CFSStandards.CFSTypes.eyeHatSectionWithoutLips
        MakeDesignationString = strDesignation1 & "HU" & Space((5 - Len(strDesignation1)) + (5 - Len(strDesignation2))) & strDesignation2 & " x " & strDesignation3
       
    Case ICAOStandard.CFSStandards.CFSTypes.eyeBoxTypeSection
        MakeDesignationString = strDesignation1 & "BU" & Space((5 - Len(strDesignation1)) + (5 - Len(strDesignation2))) & strDesignation2 & " x " & strDesignation3
    End Select
    
End Function

''' <summary>
''' Draws the dimension labels for the section type by reusing one TextPosition. Each step sets the
''' dimension type and its value from objStandard and then draws, so each pair of assignments must
''' come before its DrawText call. Lip length is drawn for C, Z and angle with lips and for the hat.
''' Lip angle is drawn only for the Z with lips. Types without a case draw nothing.
''' </summary>
Public Sub DrawDynamicText(ByRef gr As System.Drawing.Graphics, ByRef tb As System.Drawing.SolidBrush, ByRef font As System.Drawing.Font, ByRef cPosition As TextPosition, ByRef objStandard As ICAOStandard.CFSStandards)
    Select Case cPosition.CFSType
    Case ICAOStandard.CFSStandards.CFSTypes.eyeCSectionWithLips
        cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.eyeCFSLength
        cPosition.Value = objStandard.GetDimension(ICAOStandard.CFSStandards.CFSDimensions.eyeCFSLength)
        cPosition.DrawText(gr, tb, font)
        
        cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.eyeCFSHeight
        cPosition.Value = objStandard.GetDimension(ICAOStandard.CFSStandards.CFSDimensions.eyeCFSHeight)
        cPosition.DrawText(gr, tb, font)
        
        cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.eyeCFSWidth
        cPosition.Value = objStandard.GetDimension(ICAOStandard.CFSStandards.CFSDimensions.eyeCFSWidth)
        ' Some calls pass a trailing 0 or 2 and others pass nothing. The choice differs by section
        ' and by dimension, so keep it as it is when editing a case.
        cPosition.DrawText(gr, tb, font, 0)
        
        cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.eyeCFSThickness
        cPosition.Value = objStandard.GetDimension(ICAOStandard.CFSStandards.CFSDimensions.eyeCFSThickness)
        cPosition.DrawText(gr, tb, font, 0)
        
        cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.eyeCFSLipLength
        cPosition.Value = objStandard.GetDimension(ICAOStandard.CFSStandards.CFSDimensions.eyeCFSLipLength)
        cPosition.DrawText(gr, tb, font, 2)
    
        
    Case ICAOStandard.CFSStandards.CFSTypes.eyeCSectionWithoutLips
        cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.eyeCFSLength
        cPosition.Value = objStandard.GetDimension(ICAOStandard.CFSStandards.CFSDimensions.eyeCFSLength)
        cPosition.DrawText(gr, tb, font)
        
        cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.eyeCFSHeight
        cPosition.Value = objStandard.GetDimension(ICAOStandard.CFSStandards.CFSDimensions.eyeCFSHeight)
        cPosition.DrawText(gr, tb, font)
        
        cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.eyeCFSWidth
        cPosition.Value = objStandard.GetDimension(ICAOStandard.CFSStandards.CFSDimensions.eyeCFSWidth)
        cPosition.DrawText(gr, tb, font, 0)
        
        cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.eyeCFSThickness
        cPosition.Value = objStandard.GetDimension(ICAOStandard.CFSStandards.CFSDimensions.eyeCFSThickness)
        cPosition.DrawText(gr, tb, font, 0)
        
    ' The only case that also draws the lip angle, giving six labels in all.
    Case ICAOStandard.CFSStandards.CFSTypes.eyeZSectionWithLips
        cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.eyeCFSLength
        cPosition.Value = objStandard.GetDimension(ICAOStandard.CFSStandards.CFSDimensions.eyeCFSLength)
        cPosition.DrawText(gr, tb, font)
        
        cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.eyeCFSHeight
        cPosition.Value = objStandard.GetDimension(ICAOStandard.CFSStandards.CFSDimensions.eyeCFSHeight)
        cPosition.DrawText(gr, tb, font, 0)
        
        cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.eyeCFSWidth
        cPosition.Value = objStandard.GetDimension(ICAOStandard.CFSStandards.CFSDimensions.eyeCFSWidth)
        cPosition.DrawText(gr, tb, font, 0)
        
        cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.eyeCFSThickness
        cPosition.Value = objStandard.GetDimension(ICAOStandard.CFSStandards.CFSDimensions.eyeCFSThickness)
        cPosition.DrawText(gr, tb, font, 2)
        
        cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.eyeCFSLipLength
        cPosition.Value = objStandard.GetDimension(ICAOStandard.CFSStandards.CFSDimensions.eyeCFSLipLength)
        cPosition.DrawText(gr, tb, font, 2)
        
        cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.eyeCFSLipAngle
        cPosition.Value = objStandard.GetDimension(ICAOStandard.CFSStandards.CFSDimensions.eyeCFSLipAngle)
        cPosition.DrawText(gr, tb, font, 0)
        
    
    ' Only four labels here, and no lip dimension is drawn.
    Case ICAOStandard.CFSStandards.CFSTypes.eyeZSectionWithoutLips
        cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.eyeCFSLength
        cPosition.Value = objStandard.GetDimension(ICAOStandard.CFSStandards.CFSDimensions.eyeCFSLength)
        cPosition.DrawText(gr, tb, font)
        
        cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.eyeCFSHeight
        cPosition.Value = objStandard.GetDimension(ICAOStandard.CFSStandards.CFSDimensions.eyeCFSHeight)
        cPosition.DrawText(gr, tb, font)
        
        cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.eyeCFSWidth
        cPosition.Value = objStandard.GetDimension(ICAOStandard.CFSStandards.CFSDimensions.eyeCFSWidth)
        cPosition.DrawText(gr, tb, font, 2)
        
        cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.eyeCFSThickness
        cPosition.Value = objStandard.GetDimension(ICAOStandard.CFSStandards.CFSDimensions.eyeCFSThickness)
        cPosition.DrawText(gr, tb, font, 2)
        
    Case ICAOStandard.CFSStandards.CFSTypes.eyeEqualLegAngleWithLips
        cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.eyeCFSLength
        cPosition.Value = objStandard.GetDimension(ICAOStandard.CFSStandards.CFSDimensions.eyeCFSLength)
        cPosition.DrawText(gr, tb, font, 0)
        
        cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.eyeCFSHeight
        cPosition.Value = objStandard.GetDimension(ICAOStandard.CFSStandards.CFSDimensions.eyeCFSHeight)
        cPosition.DrawText(gr, tb, font)
        
        cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.eyeCFSWidth
        cPosition.Value = objStandard.GetDimension(ICAOStandard.CFSStandards.CFSDimensions.eyeCFSWidth)
        cPosition.DrawText(gr, tb, font, 0)
        
        cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.eyeCFSThickness
        cPosition.Value = objStandard.GetDimension(ICAOStandard.CFSStandards.CFSDimensions.eyeCFSThickness)
        cPosition.DrawText(gr, tb, font, 0)
        
        cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.eyeCFSLipLength
        cPosition.Value = objStandard.GetDimension(ICAOStandard.CFSStandards.CFSDimensions.eyeCFSLipLength)
        cPosition.DrawText(gr, tb, font)
        
    Case ICAOStandard.CFSStandards.CFSTypes.eyeEqualLegAngleWithoutLips
        cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.eyeCFSLength
        cPosition.Value = objStandard.GetDimension(ICAOStandard.CFSStandards.CFSDimensions.eyeCFSLength)
        cPosition.DrawText(gr, tb, font, 0)
        
        cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.eyeCFSHeight
        cPosition.Value = objStandard.GetDimension(ICAOStandard.CFSStandards.CFSDimensions.eyeCFSHeight)
        cPosition.DrawText(gr, tb, font)
        
        cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.eyeCFSWidth
        cPosition.Value = objStandard.GetDimension(ICAOStandard.CFSStandards.CFSDimensions.eyeCFSWidth)
        cPosition.DrawText(gr, tb, font, 0)
        
        cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.eyeCFSThickness
        cPosition.Value = objStandard.GetDimension(ICAOStandard.CFSStandards.CFSDimensions.eyeCFSThickness)
        cPosition.DrawText(gr, tb, font, 0)
        
    Case ICAOStandard.CFSStandards.CFSTypes.eyeHatSectionWithoutLips
        cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.eyeCFSLength
        cPosition.Value = objStandard.GetDimension(ICAOStandard.CFSStandards.CFSDimensions.eyeCFSLength)
        cPosition.DrawText(gr, tb, font)
        
        cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.eyeCFSHeight
        cPosition.Value = objStandard.GetDimension(ICAOStandard.CFSStandards.CFSDimensions.eyeCFSHeight)
        cPosition.DrawText(gr, tb, font)
        
        cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.eyeCFSWidth
        cPosition.Value = objStandard.GetDimension(ICAOStandard.CFSStandards.CFSDimensions.eyeCFSWidth)
        cPosition.DrawText(gr, tb, font, 0)
        
        cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.eyeCFSThickness
        cPosition.Value = objStandard.GetDimension(ICAOStandard.CFSStandards.CFSDimensions.eyeCFSThickness)
        cPosition.DrawText(gr, tb, font, 2)
        
        cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.eyeCFSLipLength
        cPosition.Value = objStandard.GetDimension(ICAOStandard.CFSStandards.CFSDimensions.eyeCFSLipLength)
        cPosition.DrawText(gr, tb, font)
        
    ' Box sections draw length, height, width and thickness only.
    Case ICAOStandard.CFSStandards.CFSTypes.eyeBoxTypeSection
        cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.eyeCFSLength
        cPosition.Value = objStandard.GetDimension(ICAOStandard.CFSStandards.CFSDimensions.eyeCFSLength)
        cPosition.DrawText(gr, tb, font)
        
        cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.eyeCFSHeight
        cPosition.Value = objStandard.GetDimension(ICAOStandard.CFSStandards.CFSDimensions.eyeCFSHeight)
        cPosition.DrawText(gr, tb, font)
        
        cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.eyeCFSWidth
        cPosition.Value = objStandard.GetDimension(ICAOStandard.CFSStandards.CFSDimensions.eyeCFSWidth)
        cPosition.DrawText(gr, tb, font, 0)
                
        cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.eyeCFSThickness
        cPosition.Value = objStandard.GetDimension(ICAOStandard.CFSStandards.CFSDimensions.eyeCFSThickness)
        cPosition.DrawText(gr, tb, font, 0)
        
    End Select
End Sub


''' <summary>
''' Builds a ColdFormedSteel from module state: placement from cDropPosition, designation values
''' from m_DataFromGrid, type from objStandard and length from objCFSForm2. It then creates the beam
''' under objDropParent. The same four designation values go into dblCurData(1) to dblCurData(4);
''' element 0 is not touched.
''' </summary>
Public Sub CreateBeam(ByRef objStandard As ICAOStandard.CFSStandards)
Dim objColdFormedSteel As ColdFormedSteel
objColdFormedSteel = New ColdFormedSteel

Dim strDesignation As String
Dim dblDesignation1 As Double
Dim dblDesignation2 As Double
Dim dblDesignation3 As Double
Dim dblDesignation4 As Double

dblDesignation1 = 0
dblDesignation2 = 0
dblDesignation3 = 0
dblDesignation4 = 0

' Position, the rotation axis components and the rotation angle are each copied from the shared
' drop position.
objColdFormedSteel.PosX = cDropPosition.PosX
objColdFormedSteel.PosY = cDropPosition.PosY
objColdFormedSteel.PosZ = cDropPosition.PosZ
objColdFormedSteel.RotX = cDropPosition.RotX
objColdFormedSteel.RotY = cDropPosition.RotY
objColdFormedSteel.RotZ = cDropPosition.RotZ
objColdFormedSteel.RotAngle = cDropPosition.RotAngle


strDesignation = objStandard.DesignationString

' Chooses which grid columns become the four designation values. Types without a case here, such
' as Z sections without lips and angles with lips, keep all four at zero.
Select Case objStandard.CFSType
    ' Angle-without-lips and box sections use three values and leave the fourth at zero. Without
    ' m_bUnFlag the grid has two columns and the first is used twice, so (40, 3) gives (40, 40,
    ' 3). With the flag it has three, so (40, 30, 3) gives (40, 30, 3).
    Case ICAOStandard.CFSStandards.CFSTypes.eyeEqualLegAngleWithoutLips, ICAOStandard.CFSStandards.CFSTypes.eyeBoxTypeSection
        dblDesignation1 = m_DataFromGrid(0)
        If m_bUnFlag = False Then
            dblDesignation2 = m_DataFromGrid(0)
            dblDesignation3 = m_DataFromGrid(1)
        Else
            dblDesignation2 = m_DataFromGrid(1)
            dblDesignation3 = m_DataFromGrid(2)
        End If
    ' These four types read four consecutive columns, so m_DataFromGrid must have at least four
    ' elements or the indexing fails.
    Case ICAOStandard.CFSStandards.CFSTypes.eyeCSectionWithLips, ICAOStandard.CFSStandards.CFSTypes.eyeCSectionWithoutLips, ICAOStandard.CFSStandards.CFSTypes.eyeZSectionWithLips, ICAOStandard.CFSStandards.CFSTypes.eyeHatSectionWithoutLips
        dblDesignation1 = m_DataFromGrid(0)
        dblDesignation2 = m_DataFromGrid(1)
        dblDesignation3 = m_DataFromGrid(2)
        dblDesignation4 = m_DataFromGrid(3)
End Select

objColdFormedSteel.Designation(1) = dblDesignation1
objColdFormedSteel.Designation(2) = dblDesignation2
objColdFormedSteel.Designation(3) = dblDesignation3
objColdFormedSteel.Designation(4) = dblDesignation4

' dblCurData keeps the values just applied at indices 1 to 4, matching Designation(1) to
' Designation(4).
dblCurData(1) = dblDesignation1
dblCurData(2) = dblDesignation2
dblCurData(3) = dblDesignation3
dblCurData(4) = dblDesignation4

objColdFormedSteel.BeamType = objStandard.CFSType
' Divides the form's length value by 25.4, the number of millimetres in an inch; for example, 254
' becomes 10.
objColdFormedSteel.Length = objCFSForm2.GetFieldValue(FIELD_LENGTH) / 25.4

' Creation comes last, after every property has been set, so the object is built from complete
' data.
objColdFormedSteel.Create(objDropParent)
End Sub

''' <summary>
''' Adds an extruded C section with lips under objParent. The extrude depth is the length, and the
''' profile is one closed line traced around the wall, with the web centreline on x = 0 and the
''' section centred on y = 0. Example with height 100, width 50, thickness 2 and lip 15: the path
''' runs (-1,0), (-1,-50), (49,-50), (49,-35), (47,-35), (47,-48), (1,-48), then mirrors through the
''' top half.
''' </summary>
Public Sub CreateCSectionWithLips(ByRef objParent As Object, ByRef objStandard As ICAOStandard.CFSStandards, _
        ByRef dblLength As Double, ByRef dblHeight As Double, ByRef dblWidth As Double, ByRef dblThickness As Double, ByRef dblFilletRadius As Double, ByRef dblLipLength As Double)
    
    Dim objScene As New ICAOCommon.SceneUtils
    Dim objHistory, objExtrude, objProfile, objLine, objDefn As Object
    Dim objPosition As New ICAOCommon.ICPosition
    
    ' The new extrude goes into the parent's shape history, which is also where DeleteShape
    ' removes shapes from.
    objHistory = objScene.GetShapeHistory(objParent)
    objExtrude = objHistory.Shapes(DordaTra.EyeShapeTypes.eyeExtrudeShape).Add
    objExtrude.Name = My.Resources.IDS_SN_CSECTION_W_LIPS
    ' The position helper anchors and places the new shape before its geometry is defined.
    objPosition.Shape = objExtrude
    objPosition.SetAnchorPosition()
    objPosition.SetShapePosition()
    
    ' Reuses an existing area component instead of adding a second one. The profile component
    ' below follows the same get-or-add pattern.
    If objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeAreaComponent).count = 0 Then
        objDefn = objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeAreaComponent).Add
    Else
        objDefn = objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeAreaComponent).Item(1)
    End If
    objDefn.Variable(DordaTra.EyeSolidComponentVariables.eyeSolidExtrudeDepth).Value = dblLength
    
    If objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeProfileComponent).count = 0 Then
        objProfile = objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeProfileComponent).Add
    Else
        objProfile = objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeProfileComponent).Item(1)
    End If
    objLine = objProfile.Profile.Components(DordaTra.EyeShapeComponentTypes.eyeLineComponent).Add
    ' The path starts halfway up the web's outer face and ends at the same point, which closes the
    ' loop.
    objLine.SetStartPoint(-dblThickness / 2, 0)
    objLine.AddLineTo(-dblThickness / 2, -dblHeight / 2)
    objLine.AddLineTo(dblWidth - dblThickness / 2, -dblHeight / 2)
    objLine.AddLineTo(dblWidth - dblThickness / 2, -dblHeight / 2 + dblLipLength)
    objLine.AddLineTo(dblWidth - dblThickness / 2 - dblThickness, -dblHeight / 2 + dblLipLength)
    objLine.AddLineTo(dblWidth - dblThickness / 2 - dblThickness, -dblHeight / 2 + dblThickness)
    objLine.AddLineTo(dblThickness / 2, -dblHeight / 2 + dblThickness)
    objLine.AddLineTo(dblThickness / 2, dblHeight / 2 - dblThickness)
    objLine.AddLineTo(dblWidth - dblThickness / 2 - dblThickness, dblHeight / 2 - dblThickness)
    objLine.AddLineTo(dblWidth - dblThickness / 2 - dblThickness, dblHeight / 2 - dblLipLength)
    objLine.AddLineTo(dblWidth - dblThickness / 2, dblHeight / 2 - dblLipLength)
    objLine.AddLineTo(dblWidth - dblThickness / 2, dblHeight / 2)
    objLine.AddLineTo(-dblThickness / 2, dblHeight / 2)
    objLine.AddLineTo(-dblThickness / 2, 0)
    
    ' Fillets go on the eight bends in path order: outer, outer, four inner, outer, outer. Outer
    ' corners use radius plus thickness and inner corners the bare radius, so the wall stays one
    ' thickness wide around each bend.
    objLine.AddFilletAt(2, dblFilletRadius + dblThickness)
    objLine.AddFilletAt(4, dblFilletRadius + dblThickness)
    objLine.AddFilletAt(8, dblFilletRadius)
    objLine.AddFilletAt(10, dblFilletRadius)
    objLine.AddFilletAt(12, dblFilletRadius)
    objLine.AddFilletAt(14, dblFilletRadius)
    objLine.AddFilletAt(18, dblFilletRadius + dblThickness)
    objLine.AddFilletAt(20, dblFilletRadius + dblThickness)
    
    objPosition = Nothing
    objScene = Nothing
End Sub

''' <summary>
''' Built the same way as the C section with lips, but without lips and with unequal flanges. The
''' bottom flange reaches dblWidth1 and the top flange dblWidth, each measured from the web's outer
''' face at x = -thickness/2.
''' </summary>
Public Sub CreateCSectionWithoutLips(ByRef objParent As Object, ByRef objStandard As ICAOStandard.CFSStandards, _
        ByRef dblLength As Double, ByRef dblHeight As Double, ByRef dblWidth As Double, ByRef dblWidth1 As Double, ByRef dblThickness As Double, ByRef dblFilletRadius As Double)
    
    Dim objScene As New ICAOCommon.SceneUtils
    Dim objHistory, objExtrude, objProfile, objLine, objDefn As Object
    Dim objPosition As New ICAOCommon.ICPosition
    
    objHistory = objScene.GetShapeHistory(objParent)
    objExtrude = objHistory.Shapes(DordaTra.EyeShapeTypes.eyeExtrudeShape).Add
    objExtrude.Name = My.Resources.IDS_SN_CSECTION_WO_LIPS
    objPosition.Shape = objExtrude
    objPosition.SetAnchorPosition()
    objPosition.SetShapePosition()
    
    If objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeAreaComponent).count = 0 Then
        objDefn = objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeAreaComponent).Add
    Else
        objDefn = objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeAreaComponent).Item(1)
    End If
    objDefn.Variable(DordaTra.EyeSolidComponentVariables.eyeSolidExtrudeDepth).Value = dblLength
    
    If objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeProfileComponent).count = 0 Then
        objProfile = objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeProfileComponent).Add
    Else
        objProfile = objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeProfileComponent).Item(1)
    End If
    objLine = objProfile.Profile.Components(DordaTra.EyeShapeComponentTypes.eyeLineComponent).Add
    objLine.SetStartPoint(-dblThickness / 2, 0)
    objLine.AddLineTo(-dblThickness / 2, -dblHeight / 2)
    objLine.AddLineTo(dblWidth1 - dblThickness / 2, -dblHeight / 2)
    objLine.AddLineTo(dblWidth1 - dblThickness / 2, -dblHeight / 2 + dblThickness)
    objLine.AddLineTo(dblThickness / 2, -dblHeight / 2 + dblThickness)
    objLine.AddLineTo(dblThickness / 2, dblHeight / 2 - dblThickness)
    objLine.AddLineTo(dblWidth - dblThickness / 2, dblHeight / 2 - dblThickness)
    objLine.AddLineTo(dblWidth - dblThickness / 2, dblHeight / 2)
    objLine.AddLineTo(-dblThickness / 2, dblHeight / 2)
    objLine.AddLineTo(-dblThickness / 2, 0)
    
    ' Four bends are filleted: the two outer web corners take radius plus thickness and the two
    ' inner corners take the bare radius. Flange tips stay square.
    objLine.AddFilletAt(2, dblFilletRadius + dblThickness)
    objLine.AddFilletAt(6, dblFilletRadius)
    objLine.AddFilletAt(8, dblFilletRadius)
    objLine.AddFilletAt(12, dblFilletRadius + dblThickness)
    
    objPosition = Nothing
    objScene = Nothing
    
    
End Sub


''' <summary>
''' Z section with lips: the bottom flange runs toward positive x and the top flange toward negative
''' x, so the profile is point-symmetric about the origin. Each flange ends in a lip one thickness
''' wide, spanning width - thickness/2 back to width - 3·thickness/2, and dblLipLength long from the
''' flange's outer face.
''' </summary>
Public Sub CreateZSectionWithLips(ByRef objParent As Object, ByRef objStandard As ICAOStandard.CFSStandards, _
        ByRef dblLength As Double, ByRef dblHeight As Double, ByRef dblWidth As Double, ByRef dblThickness As Double, ByRef dblFilletRadius As Double, ByRef dblLipLength As Double, ByRef dblLipAngle As Double)
        
    Dim objScene As New ICAOCommon.SceneUtils
    Dim objHistory, objExtrude, objProfile, objLine, objDefn As Object
    Dim objPosition As New ICAOCommon.ICPosition
    
    objHistory = objScene.GetShapeHistory(objParent)
    objExtrude = objHistory.Shapes(DordaTra.EyeShapeTypes.eyeExtrudeShape).Add
    objExtrude.Name = My.Resources.IDS_SN_ZSECTION_W_LIPS
    objPosition.Shape = objExtrude
    objPosition.SetAnchorPosition()
    objPosition.SetShapePosition()
    
    If objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeAreaComponent).count = 0 Then
        objDefn = objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeAreaComponent).Add
    Else
        objDefn = objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeAreaComponent).Item(1)
    End If
    objDefn.Variable(DordaTra.EyeSolidComponentVariables.eyeSolidExtrudeDepth).Value = dblLength
    
    If objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeProfileComponent).count = 0 Then
        objProfile = objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeProfileComponent).Add
    Else
        objProfile = objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeProfileComponent).Item(1)
    End If
    objLine = objProfile.Profile.Components(DordaTra.EyeShapeComponentTypes.eyeLineComponent).Add
    objLine.SetStartPoint(-dblThickness / 2, 0)
    objLine.AddLineTo(-dblThickness / 2, -dblHeight / 2)
    objLine.AddLineTo(dblWidth - dblThickness / 2, -dblHeight / 2)
    objLine.AddLineTo(dblWidth - dblThickness / 2, -dblHeight / 2 + dblLipLength)
    objLine.AddLineTo(dblWidth - dblThickness * 3 / 2, -dblHeight / 2 + dblLipLength)
    objLine.AddLineTo(dblWidth - dblThickness * 3 / 2, -dblHeight / 2 + dblThickness)
    objLine.AddLineTo(dblThickness / 2, -dblHeight / 2 + dblThickness)
    objLine.AddLineTo(dblThickness / 2, dblHeight / 2)
    objLine.AddLineTo(-(dblWidth - dblThickness / 2), dblHeight / 2)
    objLine.AddLineTo(-(dblWidth - dblThickness / 2), dblHeight / 2 - dblLipLength)
    objLine.AddLineTo(-(dblWidth - dblThickness * 3 / 2), dblHeight / 2 - dblLipLength)
    objLine.AddLineTo(-(dblWidth - dblThickness * 3 / 2), dblHeight / 2 - dblThickness)
    objLine.AddLineTo(-dblThickness / 2, dblHeight / 2 - dblThickness)
    objLine.AddLineTo(-dblThickness / 2, 0)
    
    ' In path order the bends come in pairs: outer, outer, inner, inner, outer, outer, inner,
    ' inner. That is why the radius switches every two calls.
    objLine.AddFilletAt(2, dblFilletRadius + dblThickness)
    objLine.AddFilletAt(4, dblFilletRadius + dblThickness)
    objLine.AddFilletAt(8, dblFilletRadius)
    objLine.AddFilletAt(10, dblFilletRadius)
    objLine.AddFilletAt(12, dblFilletRadius + dblThickness)
    objLine.AddFilletAt(14, dblFilletRadius + dblThickness)
    objLine.AddFilletAt(18, dblFilletRadius)
    objLine.AddFilletAt(20, dblFilletRadius)
    
    objPosition = Nothing
    objScene = Nothing
    
End Sub

''' <summary>
''' Z section without lips: the bottom flange runs toward negative x and the top flange toward
''' positive x, the opposite way from the lipped routine. The path starts on the web's left face, so
''' the first bend it reaches is an inner corner.
''' </summary>
Public Sub CreateZSectionWithoutLips(ByRef objParent As Object, ByRef objStandard As ICAOStandard.CFSStandards, _
        ByRef dblLength As Double, ByRef dblHeight As Double, ByRef dblWidth As Double, ByRef dblThickness As Double, ByRef dblFilletRadius As Double)
        
    Dim objScene As New ICAOCommon.SceneUtils
    Dim objHistory, objExtrude, objProfile, objLine, objDefn As Object
    Dim objPosition As New ICAOCommon.ICPosition
    
    objHistory = objScene.GetShapeHistory(objParent)
    objExtrude = objHistory.Shapes(DordaTra.EyeShapeTypes.eyeExtrudeShape).Add
    objExtrude.Name = My.Resources.IDS_SN_ZSECTION_WO_LIPS
    objPosition.Shape = objExtrude
    objPosition.SetAnchorPosition()
    objPosition.SetShapePosition()
    
    If objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeAreaComponent).count = 0 Then
        objDefn = objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeAreaComponent).Add
    Else
        objDefn = objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeAreaComponent).Item(1)
    End If
    objDefn.Variable(DordaTra.EyeSolidComponentVariables.eyeSolidExtrudeDepth).Value = dblLength
    
    If objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeProfileComponent).count = 0 Then
        objProfile = objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeProfileComponent).Add
    Else
        objProfile = objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeProfileComponent).Item(1)
    End If
    objLine = objProfile.Profile.Components(DordaTra.EyeShapeComponentTypes.eyeLineComponent).Add
    objLine.SetStartPoint(-dblThickness / 2, 0)
    objLine.AddLineTo(-dblThickness / 2, -dblHeight / 2 + dblThickness)
    objLine.AddLineTo(-(dblWidth - dblThickness / 2), -dblHeight / 2 + dblThickness)
    objLine.AddLineTo(-(dblWidth - dblThickness / 2), -dblHeight / 2)
    objLine.AddLineTo(dblThickness / 2, -dblHeight / 2)
    objLine.AddLineTo(dblThickness / 2, dblHeight / 2 - dblThickness)
    objLine.AddLineTo(dblWidth - dblThickness / 2, dblHeight / 2 - dblThickness)
    objLine.AddLineTo(dblWidth - dblThickness / 2, dblHeight / 2)
    objLine.AddLineTo(-dblThickness / 2, dblHeight / 2)
    objLine.AddLineTo(-dblThickness / 2, 0)
    
    ' Fillets alternate between inner and outer corners. The two concave web-to-flange corners
    ' take the bare radius and the two convex ones take radius plus thickness.
    objLine.AddFilletAt(2, dblFilletRadius)
    objLine.AddFilletAt(6, dblFilletRadius + dblThickness)
    objLine.AddFilletAt(8, dblFilletRadius)
    objLine.AddFilletAt(12, dblFilletRadius + dblThickness)
    
    objPosition = Nothing
    objScene = Nothing
End Sub

''' <summary>
''' Equal-leg angle with lips: a leg of dblWidth runs along x and a leg of dblHeight runs along y.
''' The legs meet at the origin on the centreline of both walls. Each leg ends in a lip dblLipLength
''' long, turned toward the inside of the angle.
''' </summary>
Public Sub CreateEqualLegAngleWithLips(ByRef objParent As Object, ByRef objStandard As ICAOStandard.CFSStandards, _
        ByRef dblLength As Double, ByRef dblHeight As Double, ByRef dblWidth As Double, ByRef dblThickness As Double, ByRef dblFilletRadius As Double, ByRef dblLipLength As Double)
        
    Dim objScene As New ICAOCommon.SceneUtils
    Dim objHistory, objExtrude, objProfile, objLine, objDefn As Object
    Dim objPosition As New ICAOCommon.ICPosition
    
    objHistory = objScene.GetShapeHistory(objParent)
    objExtrude = objHistory.Shapes(DordaTra.EyeShapeTypes.eyeExtrudeShape).Add
    objExtrude.Name = My.Resources.IDS_SN_ANGLE_W_LIPS
    objPosition.Shape = objExtrude
    objPosition.SetAnchorPosition()
    objPosition.SetShapePosition()
    
    If objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeAreaComponent).count = 0 Then
        objDefn = objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeAreaComponent).Add
    Else
        objDefn = objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeAreaComponent).Item(1)
    End If
    objDefn.Variable(DordaTra.EyeSolidComponentVariables.eyeSolidExtrudeDepth).Value = dblLength
    
    If objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeProfileComponent).count = 0 Then
        objProfile = objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeProfileComponent).Add
    Else
        objProfile = objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeProfileComponent).Item(1)
    End If
    objLine = objProfile.Profile.Components(DordaTra.EyeShapeComponentTypes.eyeLineComponent).Add
    ' The path starts at the outer heel corner, so that corner is the first bend filleted.
    objLine.SetStartPoint(-dblThickness / 2, -dblThickness / 2)
    objLine.AddLineTo(dblWidth - dblThickness / 2, -dblThickness / 2)
    objLine.AddLineTo(dblWidth - dblThickness / 2, dblLipLength - dblThickness / 2)
    objLine.AddLineTo(dblWidth - dblThickness / 2 - dblThickness, dblLipLength - dblThickness / 2)
    objLine.AddLineTo(dblWidth - dblThickness / 2 - dblThickness, dblThickness / 2)
    objLine.AddLineTo(dblThickness / 2, dblThickness / 2)
    objLine.AddLineTo(dblThickness / 2, dblHeight - dblThickness / 2 - dblThickness)
    objLine.AddLineTo(dblLipLength - dblThickness / 2, dblHeight - dblThickness / 2 - dblThickness)
    objLine.AddLineTo(dblLipLength - dblThickness / 2, dblHeight - dblThickness / 2)
    objLine.AddLineTo(-dblThickness / 2, dblHeight - dblThickness / 2)
    objLine.AddLineTo(-dblThickness / 2, -dblThickness / 2)
    
    ' In path order the bends are outer, outer, three inner, outer. The outer ones take radius
    ' plus thickness and the inner ones the bare radius.
    objLine.AddFilletAt(1, dblFilletRadius + dblThickness)
    objLine.AddFilletAt(3, dblFilletRadius + dblThickness)
    objLine.AddFilletAt(7, dblFilletRadius)
    objLine.AddFilletAt(9, dblFilletRadius)
    objLine.AddFilletAt(11, dblFilletRadius)
    objLine.AddFilletAt(15, dblFilletRadius + dblThickness)
        
    objPosition = Nothing
    objScene = Nothing
    
End Sub

''' <summary>
''' Plain equal-leg angle: a six-point L outline with legs of dblWidth along x and dblHeight along
''' y, with the heel at the origin.
''' </summary>
Public Sub CreateEqualLegAngleWithoutLips(ByRef objParent As Object, ByRef objStandard As ICAOStandard.CFSStandards, _
        ByRef dblLength As Double, ByRef dblHeight As Double, ByRef dblWidth As Double, ByRef dblThickness As Double, ByRef dblFilletRadius As Double)
        
    Dim objScene As New ICAOCommon.SceneUtils
    Dim objHistory, objExtrude, objProfile, objLine, objDefn As Object
    Dim objPosition As New ICAOCommon.ICPosition
    
    objHistory = objScene.GetShapeHistory(objParent)
    objExtrude = objHistory.Shapes(DordaTra.EyeShapeTypes.eyeExtrudeShape).Add
    objExtrude.Name = My.Resources.IDS_SN_ANLGE_WO_LIPS
    objPosition.Shape = objExtrude
    objPosition.SetAnchorPosition()
    objPosition.SetShapePosition()
    
    If objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeAreaComponent).count = 0 Then
        objDefn = objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeAreaComponent).Add
    Else
        objDefn = objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeAreaComponent).Item(1)
    End If
    objDefn.Variable(DordaTra.EyeSolidComponentVariables.eyeSolidExtrudeDepth).Value = dblLength
    
    If objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeProfileComponent).count = 0 Then
        objProfile = objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeProfileComponent).Add
    Else
        objProfile = objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeProfileComponent).Item(1)
    End If
    objLine = objProfile.Profile.Components(DordaTra.EyeShapeComponentTypes.eyeLineComponent).Add
    objLine.SetStartPoint(-dblThickness / 2, -dblThickness / 2)
    objLine.AddLineTo(dblWidth - dblThickness / 2, -dblThickness / 2)
    objLine.AddLineTo(dblWidth - dblThickness / 2, dblThickness / 2)
    objLine.AddLineTo(dblThickness / 2, dblThickness / 2)
    objLine.AddLineTo(dblThickness / 2, dblHeight - dblThickness / 2)
    objLine.AddLineTo(-dblThickness / 2, dblHeight - dblThickness / 2)
    objLine.AddLineTo(-dblThickness / 2, -dblThickness / 2)
    
    ' Only the heel is filleted, with radius plus thickness on the outside and the bare radius on
    ' the inside corner. Leg ends stay square.
    objLine.AddFilletAt(1, dblFilletRadius + dblThickness)
    objLine.AddFilletAt(5, dblFilletRadius)
        
    objPosition = Nothing
    objScene = Nothing
End Sub

''' <summary>
''' Hat section, with dblHeight measured along x and dblWidth along y, unlike the C and Z routines.
''' The crown lies on the y axis with its outer face at x = -thickness/2, and the sides reach x =
''' dblHeight - thickness/2. Flanges turn outward beyond ±dblWidth/2, each dblLipLength long from
''' the inner face of its side.
''' </summary>
Public Sub CreateHatSectionWithoutLips(ByRef objParent As Object, ByRef objStandard As ICAOStandard.CFSStandards, _
        ByRef dblLength As Double, ByRef dblHeight As Double, ByRef dblWidth As Double, ByRef dblThickness As Double, ByRef dblFilletRadius As Double, ByRef dblLipLength As Double)
        
    Dim objScene As New ICAOCommon.SceneUtils
    Dim objHistory, objExtrude, objProfile, objLine, objDefn As Object
    Dim objPosition As New ICAOCommon.ICPosition
    
    objHistory = objScene.GetShapeHistory(objParent)
    objExtrude = objHistory.Shapes(DordaTra.EyeShapeTypes.eyeExtrudeShape).Add
    objExtrude.Name = My.Resources.IDS_SN_HATSECTION_WO_LIPS
    objPosition.Shape = objExtrude
    objPosition.SetAnchorPosition()
    objPosition.SetShapePosition()
    
    If objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeAreaComponent).count = 0 Then
        objDefn = objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeAreaComponent).Add
    Else
        objDefn = objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeAreaComponent).Item(1)
    End If
    objDefn.Variable(DordaTra.EyeSolidComponentVariables.eyeSolidExtrudeDepth).Value = dblLength
    
    If objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeProfileComponent).count = 0 Then
        objProfile = objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeProfileComponent).Add
    Else
        objProfile = objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeProfileComponent).Item(1)
    End If
    objLine = objProfile.Profile.Components(DordaTra.EyeShapeComponentTypes.eyeLineComponent).Add
    objLine.SetStartPoint(-dblThickness / 2, 0)
    objLine.AddLineTo(-dblThickness / 2, -dblWidth / 2)
    objLine.AddLineTo(dblHeight - dblThickness / 2 - dblThickness, -dblWidth / 2)
    objLine.AddLineTo(dblHeight - dblThickness / 2 - dblThickness, -dblWidth / 2 - dblLipLength + dblThickness)
    objLine.AddLineTo(dblHeight - dblThickness / 2, -dblWidth / 2 - dblLipLength + dblThickness)
    objLine.AddLineTo(dblHeight - dblThickness / 2, -dblWidth / 2 + dblThickness)
    objLine.AddLineTo(dblThickness / 2, -dblWidth / 2 + dblThickness)
    objLine.AddLineTo(dblThickness / 2, dblWidth / 2 - dblThickness)
    objLine.AddLineTo(dblHeight - dblThickness / 2, dblWidth / 2 - dblThickness)
    objLine.AddLineTo(dblHeight - dblThickness / 2, dblWidth / 2 - dblThickness + dblLipLength)
    objLine.AddLineTo(dblHeight - dblThickness / 2 - dblThickness, dblWidth / 2 - dblThickness + dblLipLength)
    objLine.AddLineTo(dblHeight - dblThickness / 2 - dblThickness, dblWidth / 2)
    objLine.AddLineTo(-dblThickness / 2, dblWidth / 2)
    objLine.AddLineTo(-dblThickness / 2, 0)
    
    ' In path order the bends are outer, inner, outer, inner, inner, outer, inner, outer. The
    ' radius choice must follow that order.
    objLine.AddFilletAt(2, dblFilletRadius + dblThickness)
    objLine.AddFilletAt(4, dblFilletRadius)
    objLine.AddFilletAt(8, dblFilletRadius + dblThickness)
    objLine.AddFilletAt(10, dblFilletRadius)
    objLine.AddFilletAt(12, dblFilletRadius)
    objLine.AddFilletAt(14, dblFilletRadius + dblThickness)
    objLine.AddFilletAt(18, dblFilletRadius)
    objLine.AddFilletAt(20, dblFilletRadius + dblThickness)
        
    objPosition = Nothing
    objScene = Nothing
    
End Sub

''' <summary>
''' Box section: one sketch holds two closed rectangles. The outer rectangle is dblWidth by
''' dblHeight, centred on the origin, and a second rectangle inset by the thickness on every side
''' traces the inner wall.
''' </summary>
Public Sub CreateBoxTypeSection(ByRef objParent As Object, ByRef objStandard As ICAOStandard.CFSStandards, _
        ByRef dblLength As Double, ByRef dblHeight As Double, ByRef dblWidth As Double, ByRef dblThickness As Double, ByRef dblFilletRadius As Double)
    
    Dim objScene As New ICAOCommon.SceneUtils
    Dim objHistory, objExtrude, objProfile, objLine, objDefn As Object
    Dim objSketch As Object
    Dim objLineTemp As Object
    Dim objPosition As New ICAOCommon.ICPosition
    
    objHistory = objScene.GetShapeHistory(objParent)
    objExtrude = objHistory.Shapes(DordaTra.EyeShapeTypes.eyeExtrudeShape).Add
    objExtrude.Name = My.Resources.IDS_SN_BOXSECTION
    objPosition.Shape = objExtrude
    objPosition.SetAnchorPosition()
    objPosition.SetShapePosition()
    
    If objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeAreaComponent).count = 0 Then
        objDefn = objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeAreaComponent).Add
    Else
        objDefn = objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeAreaComponent).Item(1)
    End If
    objDefn.Variable(DordaTra.EyeSolidComponentVariables.eyeSolidExtrudeDepth).Value = dblLength
    
    If objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeProfileComponent).count = 0 Then
        objProfile = objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeProfileComponent).Add
    Else
        objProfile = objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeProfileComponent).Item(1)
    End If
    objSketch = objProfile.Profile
    objLine = objSketch.Components(DordaTra.EyeShapeComponentTypes.eyeLineComponent).Add
    ' The outer loop is centred on the origin, unlike the open sections, whose web centreline lies
    ' on the y axis.
    objLine.SetStartPoint(-dblWidth / 2, -dblHeight / 2)
    objLine.AddLineTo(dblWidth / 2, -dblHeight / 2)
    objLine.AddLineTo(dblWidth / 2, dblHeight / 2)
    objLine.AddLineTo(-dblWidth / 2, dblHeight / 2)
    objLine.AddLineTo(-dblWidth / 2, -dblHeight / 2)
    
    objLineTemp = objSketch.Components(DordaTra.EyeShapeComponentTypes.eyeLineComponent).Add
    ' The inset loop keeps a positive size only while the thickness is less than half of both the
    ' width and the height.
    objLineTemp.SetStartPoint(-dblWidth / 2 + dblThickness, -dblHeight / 2 + dblThickness)
    objLineTemp.AddLineTo(dblWidth / 2 - dblThickness, -dblHeight / 2 + dblThickness)
    objLineTemp.AddLineTo(dblWidth / 2 - dblThickness, dblHeight / 2 - dblThickness)
    objLineTemp.AddLineTo(-dblWidth / 2 + dblThickness, dblHeight / 2 - dblThickness)
    objLineTemp.AddLineTo(-dblWidth / 2 + dblThickness, -dblHeight / 2 + dblThickness)
    
    ' Each loop gets four corner fillets: radius plus thickness on the outer loop and the bare
    ' radius on the inner loop. For example, radius 3 and thickness 2 give 5 outside and 3 inside,
    ' a constant wall around the bends.
    objLine.AddFilletAt(1, dblFilletRadius + dblThickness)
    objLine.AddFilletAt(3, dblFilletRadius + dblThickness)
    objLine.AddFilletAt(5, dblFilletRadius + dblThickness)
    objLine.AddFilletAt(7, dblFilletRadius + dblThickness)
    objLineTemp.AddFilletAt(1, dblFilletRadius)
    objLineTemp.AddFilletAt(3, dblFilletRadius)
    objLineTemp.AddFilletAt(5, dblFilletRadius)
    objLineTemp.AddFilletAt(7, dblFilletRadius)
    
    objPosition = Nothing
    objScene = Nothing
End Sub

''' <summary>
''' Fills objCFSForm1's sub-type list: loads the eleven section names into strFileName, then reads
''' the sub-type file under the application data folder. The names must be loaded before
''' UpdateGbColdSteelbarForm2 or GetCurrentBeamType compare against them. Any exception is shown in
''' a message box and not rethrown.
''' </summary>
Public Sub UpdateGbColdSteelbarForm1()
Dim strSubTypeFileName As String
Dim objAppUtil As ICAOCommon.AppUtils

Try
    objAppUtil = New ICAOCommon.AppUtils
    ' The path is built by plain concatenation, so SysAppDataPath must end with a folder
    ' separator.
    strSubTypeFileName = objAppUtil.SysAppDataPath & _
        "Steelbars\coldsteelbar\coldsteelbarSubType.txt"
    
    objCFSForm1.List1.Items.Clear()
    strFileName(0) = My.Resources.str140
    strFileName(1) = My.Resources.str141
    strFileName(2) = My.Resources.str142
    strFileName(3) = My.Resources.str143
    strFileName(4) = My.Resources.str144
    strFileName(5) = My.Resources.str145
    strFileName(6) = My.Resources.str146
    strFileName(7) = My.Resources.str147
    strFileName(8) = My.Resources.str148
    strFileName(9) = My.Resources.str149
    strFileName(10) = My.Resources.str150

    ReadGbColdSteelFile.ReadSubTypeFile(objCFSForm1, strSubTypeFileName)
    objAppUtil = Nothing
Catch excpError As Exception
    MessageBox.Show(String.Format(My.Resources.IDS_EXCEPT_MESSAGE, excpError.Message))
End Try
End Sub

''' <summary>
''' Loads the grid for the sub-type selected in objCFSForm1. It picks that section's data file by
''' name, reads the header and rows, parses the rows into m_Variant and passes them to the form. It
''' then sets the title and picture and resizes m_DataFromGrid to the grid's column count. Failures,
''' including having no selected item, end in a message box.
''' </summary>
Public Sub UpdateGbColdSteelbarForm2(ByRef objForm As GbColdSteelbarForm2)
Dim strSubTypeFileName, strModelFileName As String
Dim strSteelbarName As String 'SteelbarName
Dim strHeadLine As String
Dim strDataLine() As String
Dim strCurrentModelFileName As String
Dim objAppUtil As ICAOCommon.AppUtils
Dim shtDataGridColCount As Short
Try
objAppUtil = New ICAOCommon.AppUtils
strCurrentModelFileName = String.Empty
strSteelbarName = objCFSForm1.List1.SelectedItem.ToString
' Names are matched case-insensitively against strFileName in order. Entry 0 maps to the first
' data file and entry 10 to the last box file.
If StrComp(strSteelbarName, strFileName(0), CompareMethod.Text) = 0 Then
    strCurrentModelFileName = "colddataa.txt"
ElseIf StrComp(strSteelbarName, strFileName(1), CompareMethod.Text) = 0 Then
    strCurrentModelFileName = "colddataua.txt"
ElseIf StrComp(strSteelbarName, strFileName(2), CompareMethod.Text) = 0 Then
    strCurrentModelFileName = "colddatac.txt"
ElseIf StrComp(strSteelbarName, strFileName(3), CompareMethod.Text) = 0 Then
    strCurrentModelFileName = "colddatauc.txt"
ElseIf StrComp(strSteelbarName, strFileName(4), CompareMethod.Text) = 0 Then
    strCurrentModelFileName = "colddatainc.txt"
ElseIf StrComp(strSteelbarName, strFileName(5), CompareMethod.Text) = 0 Then
    strCurrentModelFileName = "colddatautc.txt"
ElseIf StrComp(strSteelbarName, strFileName(6), CompareMethod.Text) = 0 Then
    strCurrentModelFileName = "colddataz.txt"
ElseIf StrComp(strSteelbarName, strFileName(7), CompareMethod.Text) = 0 Then
    strCurrentModelFileName = "colddatabox1.txt"
ElseIf StrComp(strSteelbarName, strFileName(8), CompareMethod.Text) = 0 Then
    strCurrentModelFileName = "colddatabox2.txt"
ElseIf StrComp(strSteelbarName, strFileName(9), CompareMethod.Text) = 0 Then
    strCurrentModelFileName = "colddatabox3.txt"
ElseIf StrComp(strSteelbarName, strFileName(10), CompareMethod.Text) = 0 Then
    strCurrentModelFileName = "colddatabox4.txt"
Else

End If


' If no name matched, the file name is empty and the path names only the folder.
strModelFileName = objAppUtil.SysAppDataPath & _
        "Steelbars\coldsteelbar\" & strCurrentModelFileName

ReadGbColdSteelFile.ReadFileData(strModelFileName, strSteelbarName)
strHeadLine = ReadGbColdSteelFile.HeadLine
ReadGbColdSteelFile.GetLines(strDataLine)
' m_HeadLength goes by reference into the header setup. GetDataGridDataForBeam, called next, sizes
' and caps the parsed columns by it, so this order must be kept.
SetDataGridHead(objForm, strHeadLine, m_HeadLength)
   
GetDataGridDataForBeam(strDataLine)
SetDataGridDataForBeam(objForm)

objForm.Text = strSteelbarName
objForm.ShowPicture(strSteelbarName)

objForm.GetDataGridColCount(shtDataGridColCount)

' Resizing discards earlier values. With a column count of zero the array becomes empty.
ReDim m_DataFromGrid(0 To shtDataGridColCount - 1)
objAppUtil = Nothing

Catch excpError As Exception
    MessageBox.Show(String.Format(My.Resources.IDS_EXCEPT_MESSAGE, excpError.Message))
End Try
End Sub

''' <summary>
''' Forwards the header text and the column bound to the form's own SetDataGridHead; the length goes
''' by reference.
''' </summary>
Public Sub SetDataGridHead(ByRef objForm As GbColdSteelbarForm2, ByRef HeadSource As String, ByRef length As Short)
    Dim strTemp As String
    strTemp = Trim(HeadSource)

    objForm.SetDataGridHead(HeadSource, length)
End Sub

''' <summary>
''' Splits each data line on '|' into trimmed fields and stores them in m_Variant(row, column). The
''' row is the line's array index and columns count from 0. An empty field still advances the column
''' and leaves that cell Nothing, and fields past column m_HeadLength are dropped. Example: "A | 10
''' || 2" puts A in column 0, 10 in column 1, nothing in column 2 and 2 in column 3.
''' </summary>
Public Sub GetDataGridDataForBeam(ByRef str_Renamed() As String)
    Dim strTemp As String
    Dim strField As String
    Dim i, s As Short
    Const LOOP_MAX As Short = 1000
    Dim ss As Short
    Dim sTemp As Object
    
    ss = -1
    s = 0
    ' ReDim without Preserve, so each call starts from an empty table with one row per line and
    ' m_HeadLength+1 columns.
    ReDim m_Variant(UBound(str_Renamed), m_HeadLength)
    
    For i = LBound(str_Renamed) To UBound(str_Renamed)
        strTemp = str_Renamed(i)
        ' The column counter starts at -1 so that the first field, after the increment below,
        ' lands in column 0.
        s = -1
        
        While (strTemp <> "")
            sTemp = InStr(strTemp, "|")
            
            If sTemp = 0 Then
                strField = Trim(strTemp)
                strTemp = ""
            
            Else
                strField = Trim(Left(strTemp, sTemp - 1))
                ' The remainder is trimmed as well, so a trailing '|' followed only by spaces ends
                ' the line without adding an empty field.
                strTemp = Trim(Right(strTemp, Len(strTemp) - sTemp))
                
            End If
            
            s = s + 1
            ' Both sides of this And are evaluated. The cap keeps the column inside the m_Variant
            ' bound set above.
            If strField <> "" And s < m_HeadLength + 1 Then
                m_Variant(i, s) = strField
            End If
        End While
            
    Next i
End Sub
''' <summary>
''' Splits each comma-separated string into LenDbl(row, column), sized to one row per string and
''' LEN_MAX+1 columns, filling columns from 0. Example: "10,20,30" fills columns 0, 1 and 2. A row
''' with more than LEN_MAX+1 fields makes the routine exit at once, so that row is cut short and the
''' rows after it stay empty.
''' </summary>
Public Sub SetLenArrayFormStr(ByRef LenStr() As String, ByRef LenDbl(,) As String)
Dim I As Short
Dim J As Short
Dim storeStr As Object
Dim tempDbl As String
Dim tempSht As Object
Dim K As Short
Dim m As Short

m = UBound(LenStr)
' ReDim without Preserve discards anything the caller passed in through LenDbl.
ReDim LenDbl(m, LEN_MAX)

For I = LBound(LenStr) To UBound(LenStr)
    storeStr = LenStr(I)
    Trim(storeStr)
    tempSht = 0
    ' storeStr is an Object, so this comparison and the string calls on it are late-bound under
    ' Option Strict Off.
    While storeStr <> ""

        J = InStr(storeStr, ",")

        If tempSht > LEN_MAX Then
         Exit Sub
    
        End If
        
        If J = 0 Then
            tempDbl = Trim(storeStr)
            storeStr = ""
            LenDbl(I, tempSht) = tempDbl
        Else
            tempDbl = Left(storeStr, J - 1)
            Trim(tempDbl)
            storeStr = Right(storeStr, Len(storeStr) - J)
            Trim(storeStr)
            LenDbl(I, tempSht) = tempDbl
        End If

        tempSht = tempSht + 1
    End While

Next I
End Sub

''' <summary>
''' Hands the table parsed by GetDataGridDataForBeam to the form, so it must be called after
''' parsing.
''' </summary>
Public Sub SetDataGridDataForBeam(ByRef objForm As GbColdSteelbarForm2)
    objForm.SetDataGrid(m_Variant)

End Sub
''' <summary>
''' Copies m_dLengths element by element into a newly sized array, so changes the caller makes to
''' Lens do not reach the module's table.
''' </summary>
Public Sub GetLengths(ByRef Lens(,) As String)
Dim J As Object
Dim K As Short
ReDim Lens(UBound(m_dLengths, 1), UBound(m_dLengths, 2))
For J = LBound(m_dLengths, 1) To UBound(m_dLengths, 1)
    For K = LBound(m_dLengths, 2) To UBound(m_dLengths, 2)
        Lens(J, K) = m_dLengths(J, K)
    Next
Next
End Sub
''' <summary>
''' Closes both steel-bar forms; objCFSForm1 and objCFSForm2 must both be assigned.
''' </summary>
Public Sub cmdCancel_Click()
    objCFSForm1.Close()
    objCFSForm2.Close()
End Sub

''' <summary>
''' Stores the text after '(' in a name containing "(GB", minus its final character, in m_BOMpartNo.
''' Example: "Angle(GB123)" has "(GB" at position 6 of 12, so the last 6 characters "GB123)" are
''' taken and cut to "GB123". An empty name leaves m_BOMpartNo empty. Inside this function the
''' parameter hides the module array of the same name.
''' </summary>
Public Function GetBOMPartNoFromFileName(ByVal strFileName As String)
    Dim shtBOMPartNoLen As Short
    m_BOMpartNo = ""
    ' When "(GB" is absent, InStr gives 0, so the count becomes the whole length, and the trimmed
    ' name minus its last character is kept.
    shtBOMPartNoLen = InStr(strFileName, "(GB")
    shtBOMPartNoLen = Len(strFileName) - shtBOMPartNoLen
    m_BOMpartNo = Right(strFileName, shtBOMPartNoLen)
    m_BOMpartNo = Trim(m_BOMpartNo)
    If shtBOMPartNoLen > 0 Then
        m_BOMpartNo = Left(m_BOMpartNo, shtBOMPartNoLen - 1)
    End If
End Function

''' <summary>
''' Maps the list item at m_CurIndex to a section type on the form's standard, records its BOM part
''' number and sets m_bUnFlag. Names are matched case-insensitively against strFileName. Entries 0
''' and 1 share a type, as do 2 and 3, and entries 7 to 10 share one too; within each group the flag
''' is set for entries 1, 3, 8 and 10. An unmatched name leaves the type unchanged, empties
''' m_BOMpartNo and leaves the flag False.
''' </summary>
Public Sub GetCurrentBeamType(ByRef objForm As GbColdSteelbarForm1)
Dim strSharp As String
' The flag is reset first so that only the matching branch below can set it.
m_bUnFlag = False

' Items.Item raises an exception if m_CurIndex is outside the list.
strSharp = objForm.List1.Items.Item(m_CurIndex).ToString()

If StrComp(strSharp, strFileName(0), CompareMethod.Text) = 0 Then
    objForm.objStandard.CFSType = 6
    GetBOMPartNoFromFileName(strFileName(0))
ElseIf StrComp(strSharp, strFileName(1), CompareMethod.Text) = 0 Then
    objForm.objStandard.CFSType = 6
    GetBOMPartNoFromFileName(strFileName(1))
    m_bUnFlag = True
ElseIf StrComp(strSharp, strFileName(2), CompareMethod.Text) = 0 Then
    objForm.objStandard.CFSType = 2
    GetBOMPartNoFromFileName(strFileName(2))
ElseIf StrComp(strSharp, strFileName(3), CompareMethod.Text) = 0 Then
    objForm.objStandard.CFSType = 2
    GetBOMPartNoFromFileName(strFileName(3))
    m_bUnFlag = True
ElseIf StrComp(strSharp, strFileName(4), CompareMethod.Text) = 0 Then
    objForm.objStandard.CFSType = 1
    GetBOMPartNoFromFileName(strFileName(4))
ElseIf StrComp(strSharp, strFileName(5), CompareMethod.Text) = 0 Then
    objForm.objStandard.CFSType = 7
    GetBOMPartNoFromFileName(strFileName(5))
ElseIf StrComp(strSharp, strFileName(6), CompareMethod.Text) = 0 Then
    objForm.objStandard.CFSType = 3
    GetBOMPartNoFromFileName(strFileName(6))
ElseIf StrComp(strSharp, strFileName(7), CompareMethod.Text) = 0 Then
    ' Entries 7 to 10 all receive the same type value and differ only in their part number and the
    ' flag.
    objForm.objStandard.CFSType = 8
    GetBOMPartNoFromFileName(strFileName(7))
ElseIf StrComp(strSharp, strFileName(8), CompareMethod.Text) = 0 Then
    objForm.objStandard.CFSType = 8
    GetBOMPartNoFromFileName(strFileName(8))
    m_bUnFlag = True
ElseIf StrComp(strSharp, strFileName(9), CompareMethod.Text) = 0 Then
    objForm.objStandard.CFSType = 8
    GetBOMPartNoFromFileName(strFileName(9))
ElseIf StrComp(strSharp, strFileName(10), CompareMethod.Text) = 0 Then
    objForm.objStandard.CFSType = 8
    GetBOMPartNoFromFileName(strFileName(10))
    m_bUnFlag = True
Else
    GetBOMPartNoFromFileName("")
End If
End Sub


End Module
