' Holds the shared state and helper routines behind a dialog that places cold-formed steel beams
' into a scene. Dialog code fills the public fields first: the form, the drop parent and position,
' and the Old fields. After that, the UI helpers can label the form, list designations and post
' status text. CreateBeam copies the drop position, the chosen standard's type and dimensions, and
' the form's length into a ColdFormedSteel object, then calls its Create. Each Create routine adds
' one beam shape to a parent's shape history, sets its extrusion length and traces its
' cross-section as a closed outline with filleted bends. MakeDesignationString and DrawDynamicText
' turn a section's type and dimensions into designation text and into dimension labels on a
' drawing surface.
Imports DordaTra
Imports ICAOCommon

Friend Module BeamMod
    ''' <summary>
    ''' Used only in CreateZSectionWithLips, where lip angles in degrees become radians as angle *
    ''' PI / 180, so 90 maps to about 1.5708.
    ''' </summary>
    Public Const PI As Double = 3.14159265358979
    ''' <summary>
    ''' BEAM_VERSION and BEAM_VERSION_31 both hold 2, while BEAM_VERSION_ORIGINAL is a Double
    ''' holding 1.3.
    ''' </summary>
    Public Const BEAM_VERSION_ORIGINAL As Double = 1.3
    Public Const BEAM_VERSION_31 As Short = 2
    Public Const BEAM_VERSION As Short = 2
    ''' <summary>
    ''' Consecutive slot indices 0 through 5: version, type and length come first, then the three
    ''' designation slots.
    ''' </summary>
    Public Const VAR_BEAM_VERSION As Short = 0
    Public Const VAR_BEAM_TYPE As Short = 1
    Public Const VAR_BEAM_LENGTH As Short = 2
    Public Const VAR_BEAM_DESIGNATION1 As Short = 3
    Public Const VAR_BEAM_DESIGNATION2 As Short = 4
    Public Const VAR_BEAM_DESIGNATION3 As Short = 5
    ''' <summary>
    ''' Field number handed to objUIForm.GetFieldValue in CreateBeam to read the beam length.
    ''' </summary>
    Public Const FIELD_LENGTH As Short = 1 'Variable field of the length dimension

    'Delcaration for pass information to the BeamDialog
    Public objPage As Object
    Public objDropParent As Object
    ''' <summary>
    ''' CreateBeam copies all seven of its position and rotation values onto the new beam, so it
    ''' must be assigned before CreateBeam runs.
    ''' </summary>
    Public cDropPosition As ICPosition

    ''' <summary>
    ''' SetTextForControls, FillComboBox, SetDisplayText and CreateBeam all read this form, so it
    ''' has to be assigned before any of them is called.
    ''' </summary>
    Public objUIForm As UIForm

    Public EditingBeam As Boolean

    'Pair of declaration to store data from the module-level variables
    Public OldBeam As Object
    ''' <summary>
    ''' Uses the same CFSTypes enumeration that MakeDesignationString and DrawDynamicText switch on.
    ''' </summary>
    Public intOldBeamType As ICAOStandard.CFSStandards.CFSTypes
    Public strOldDesignation As String
    Public dblOldLength As Double

    ''' <summary>
    ''' Loads every caption from the resource strings at run time. WinForms controls have no tooltip
    ''' property of their own, so the eight section options get theirs through the shared ToolTip1
    ''' component.
    ''' </summary>
    Public Sub SetTextForControls()
        objUIForm.Text = My.Resources.IDS_DG_WINDOW_TITLE
        objUIForm.frameTypes.Text = My.Resources.IDS_DG_FRAME_TYPES_CAPTION
        objUIForm.frameParameters.Text = My.Resources.IDS_DG_FRAME_PARAMETERS_CAPTION
        objUIForm.ToolTip1.SetToolTip(objUIForm.optCSectionsWithLips, My.Resources.IDS_DG_OPT_CSECTION_W_LIPS_TOOLTIP)
        objUIForm.ToolTip1.SetToolTip(objUIForm.optCSectionsWithoutLips, My.Resources.IDS_DG_OPT_CSECTION_WO_LIPS_TOOLTIP)
        objUIForm.ToolTip1.SetToolTip(objUIForm.optZSectionsWithLips, My.Resources.IDS_DG_OPT_ZSECTION_W_LIPS_TOOLTIP)
        objUIForm.ToolTip1.SetToolTip(objUIForm.optZSectionsWithoutLips, My.Resources.IDS_DG_OPT_ZSECTION_WO_LIPS_TOOLTIP)
        objUIForm.ToolTip1.SetToolTip(objUIForm.optEqualLegAnglesWithLips, My.Resources.IDS_DG_OPT_ANGLES_W_LIPS_TOOLTIP)
        objUIForm.ToolTip1.SetToolTip(objUIForm.optEqualLegAnglesWithoutLips, My.Resources.IDS_DG_OPT_ANGLES_WO_LIPS_TOOLTIP)
        objUIForm.ToolTip1.SetToolTip(objUIForm.optHatSectionsWithoutLips, My.Resources.IDS_DG_OPT_HATSECTION_WO_LIPS_TOOLTIP)
        objUIForm.ToolTip1.SetToolTip(objUIForm.optBoxTypeSections, My.Resources.IDS_DG_OPT_BOXSECTION_TOOLTIP)
        objUIForm.lblDesignation.Text = My.Resources.IDS_DG_LBL_DESIGNATION_CAPTION
        objUIForm.lblLength.Text = My.Resources.IDS_DG_LBL_LENGTH_CAPTION
        objUIForm.lblNote.Text = My.Resources.IDS_DG_LBL_NOTE_CAPTION
        objUIForm.cmdOK.Text = My.Resources.IDS_DG_BTN_OK_CAPTION
        objUIForm.cmdCancel.Text = My.Resources.IDS_DG_BTN_CANCEL_CAPTION
    End Sub

    ''' <summary>
    ''' Lists the standard's designations in their 1-based order, so combo index i - 1 holds
    ''' Designation(i). Clearing first means a repeated call replaces the list rather than appending
    ''' to it. Setting SelectedIndex to 0 raises ArgumentOutOfRangeException when Designations is 0,
    ''' so the standard must hold at least one designation.
    ''' </summary>
    Public Sub FillComboBox(ByRef objStandard As ICAOStandard.CFSStandards)
        Dim i As Integer
        objUIForm.cboDesignation.Items.Clear()
        For i = 1 To objStandard.Designations
            objUIForm.cboDesignation.Items.Add(objStandard.Designation(i))
        Next
        ' After Clear the index is -1, so this assignment changes it and any SelectedIndexChanged
        ' handler on the combo runs here.
        objUIForm.cboDesignation.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Writes only while the form is shown; a hidden form keeps its old status text. Items(0) is
    ''' the first status item, so the strip must hold at least one.
    ''' </summary>
    Public Sub SetDisplayText(ByRef strText As String)
        If objUIForm.Visible Then
            objUIForm.StatusStrip1.Items(0).Text = strText
            ' Refresh repaints the strip at once, so the message appears even if the caller keeps
            ' the UI thread busy right afterwards.
            objUIForm.StatusStrip1.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Marks a shape with a behavior operation and an add-on subtype. Each of the two components is
    ''' reused if the shape already has one (Item(1), the first) and added only when none exists.
    ''' Repeated calls therefore overwrite the values instead of stacking components.
    ''' </summary>
    Public Sub SetBehavior(ByRef objShape As Object, ByRef strClassID As String)

        Dim objComponent As Object
        Dim objAddOnComponent As Object
        If objShape.Components(EyeShapeComponentTypes.eyeShapeComponentBehavior).Count = 0 Then
            objComponent = objShape.Components(EyeShapeComponentTypes.eyeShapeComponentBehavior).Add()
        Else
            objComponent = objShape.Components(EyeShapeComponentTypes.eyeShapeComponentBehavior).Item(1)
        End If
        objComponent.Variable(EyeBehaviorComponentVariables.eyeBehaviorComponentVariableOperationID).Value = 5

        If objShape.Components(EyeShapeComponentTypes.eyeShapeComponentAddOnComponent).Count = 0 Then
            objAddOnComponent = objShape.Components(EyeShapeComponentTypes.eyeShapeComponentAddOnComponent).Add()
        Else
            objAddOnComponent = objShape.Components(EyeShapeComponentTypes.eyeShapeComponentAddOnComponent).Item(1)
        End If
        ' The subtype receives strClassID as given, with no check for empty text.
        objAddOnComponent.Variable(EyeAddOnComponentVariables.eyeAddOnComponentVariableSubType).Value = strClassID
    End Sub

    ''' <summary>
    ''' A shape is removed through the collection that holds it. SceneUtils finds the parent, and
    ''' the parent's shape history supplies the Shapes collection the shape sits in. This matches
    ''' where the Create routines add their beams.
    ''' </summary>
    Public Sub DeleteShape(ByRef objShape As Object)
        Dim objSceneUtils As New ICAOCommon.SceneUtils
        Dim objParent As Object
        Dim objShapes As Object

        objParent = objSceneUtils.GetShapeParent(objShape)
        objShapes = objSceneUtils.GetShapeHistory(objParent).Shapes
        objShapes.Remove(objShape)
    End Sub

    ''' <summary>
    ''' Builds the beam chosen in the dialog under objDropParent, at the place recorded in
    ''' cDropPosition: the type and designation of objStandard, the length of the length field in
    ''' inches. The designation is kept as its height, width and thickness, the three values
    ''' MakeDesignationString turns back into the designation text.
    ''' </summary>
    Public Sub CreateBeam(ByRef objStandard As ICAOStandard.CFSStandards)
        Dim objColdFormedSteel As New ColdFormedSteel

        ' All seven placement values come from cDropPosition, which the dialog code sets before
        ' this runs.
        objColdFormedSteel.PosX = cDropPosition.PosX
        objColdFormedSteel.PosY = cDropPosition.PosY
        objColdFormedSteel.PosZ = cDropPosition.PosZ
        objColdFormedSteel.RotX = cDropPosition.RotX
        objColdFormedSteel.RotY = cDropPosition.RotY
        objColdFormedSteel.RotZ = cDropPosition.RotZ
        objColdFormedSteel.RotAngle = cDropPosition.RotAngle

        ' Dimensions are looked up here by CFSDimensionTypes name, while DrawDynamicText asks the
        ' standard for them by plain numbers 1 to 6.
        objColdFormedSteel.BeamType = objStandard.CFSType
        objColdFormedSteel.Designation(1) = objStandard.GetDimension(ICAOStandard.CFSStandards.CFSDimensionTypes.CFS_Height)
        objColdFormedSteel.Designation(2) = objStandard.GetDimension(ICAOStandard.CFSStandards.CFSDimensionTypes.CFS_Width)
        objColdFormedSteel.Designation(3) = objStandard.GetDimension(ICAOStandard.CFSStandards.CFSDimensionTypes.CFS_Thickness)
        ' The length is read from the form's FIELD_LENGTH field at the moment of the call, not
        ' from any stored value such as dblOldLength.
        objColdFormedSteel.Length = objUIForm.GetFieldValue(FIELD_LENGTH)

        Call objColdFormedSteel.Create(objDropParent)
    End Sub

    ''' <summary>
    ''' Builds designation text from the height, a two-letter type code, padding, the width, " x "
    ''' and the thickness in thousandths. Str puts a leading space before non-negative numbers,
    ''' which Trim removes. Example for a lipped C-section with height 6 and width 1.625: strHeight
    ''' is "6" and strWidth is "1.625". The padding is 5 - 1 + 5 - 5 = 4 spaces, so the text starts
    ''' "6CS    1.625 x ". A type not listed leaves the result empty, and the String comes back
    ''' typed as Object.
    ''' </summary>
    Public Function MakeDesignationString(ByRef intBeamType As ICAOStandard.CFSStandards.CFSTypes, _
                                          ByRef dblDesignation() As Double) As Object
        Dim strOutput As String = String.Empty
        Dim strHeight As String = Trim(Str(dblDesignation(1)))
        Dim strWidth As String = Trim(Str(dblDesignation(2)))
        ' Thickness is scaled by 1000, and a two-character result gets a leading zero, so a
        ' product printing as 54 becomes 054. Results of one, three or more characters are kept as
        ' they are.
        Dim strThickness As String = Trim(Str(dblDesignation(3) * 1000))
        If Len(strThickness) = 2 Then
            strThickness = "0" & strThickness
        End If

        Select Case intBeamType
            Case ICAOStandard.CFSStandards.CFSTypes.CFSTypeCSection
                ' The padding makes height, spaces and width ten characters together. If height
                ' and width exceed ten characters, Space gets a negative count and raises
                ' ArgumentException. Every case below differs from this one only in the two
                ' letters after the height.
                strOutput = strHeight & "CS" & Space(5 - Len(strHeight) + (5 - Len(strWidth))) & strWidth & " x " & strThickness
            Case ICAOStandard.CFSStandards.CFSTypes.CFSTypeCSection_NoLip
                strOutput = strHeight & "CU" & Space(5 - Len(strHeight) + (5 - Len(strWidth))) & strWidth & " x " & strThickness
            Case ICAOStandard.CFSStandards.CFSTypes.CFSTypeZSection
                strOutput = strHeight & "ZS" & Space(5 - Len(strHeight) + (5 - Len(strWidth))) & strWidth & " x " & strThickness
            Case ICAOStandard.CFSStandards.CFSTypes.CFSTypeZSection_NoLip
                strOutput = strHeight & "ZU" & Space(5 - Len(strHeight) + (5 - Len(strWidth))) & strWidth & " x " & strThickness
            Case ICAOStandard.CFSStandards.CFSTypes.CFSTypeEqualLegAngle
                strOutput = strHeight & "LS" & Space(5 - Len(strHeight) + (5 - Len(strWidth))) & strWidth & " x " & strThickness
            Case ICAOStandard.CFSStandards.CFSTypes.CFSTypeEqualLegAngle_NoLip
                strOutput = strHeight & "LU" & Space(5 - Len(strHeight) + (5 - Len(strWidth))) & strWidth & " x " & strThickness
            Case ICAOStandard.CFSStandards.CFSTypes.CFSTypeHatSection_NoLip
                strOutput = strHeight & "HU" & Space(5 - Len(strHeight) + (5 - Len(strWidth))) & strWidth & " x " & strThickness
            Case ICAOStandard.CFSStandards.CFSTypes.CFSTypeBoxSection
                strOutput = strHeight & "BU" & Space(5 - Len(strHeight) + (5 - Len(strWidth))) & strWidth & " x " & strThickness
        End Select

        MakeDesignationString = strOutput
    End Function

    ''' <summary>
    ''' Labels one section's dimensions on a drawing surface, reusing the single cPosition for every
    ''' label. Its CFSDimensionType and Value are overwritten before each DrawText, so both must be
    ''' set before the draw that uses them. Dimensions are requested by number: 1 height, 2 overall
    ''' width, 3 thickness, 4 fillet radius, 5 lip length, 6 lip angle. The last DrawText argument,
    ''' 0, 1 or 2, varies by section and dimension and is passed through unchanged. A type outside
    ''' the eight cases draws nothing.
    ''' </summary>
    Public Sub DrawDynamicText(ByRef gr As System.Drawing.Graphics, _
                               ByRef tb As System.Drawing.SolidBrush, _
                               ByRef font As System.Drawing.Font, _
                               ByRef cPosition As TextPosition, _
                               ByRef objStandard As ICAOStandard.CFSStandards)

        ' The case is chosen from cPosition's own type while the values come from objStandard, so
        ' both must describe the same section for labels and numbers to agree.
        Select Case cPosition.CFSType
            ' Five labels, with the lip length last.
            Case ICAOStandard.CFSStandards.CFSTypes.CFSTypeCSection 'C-Section
                cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.CFSDimensionHeight 'Height
                cPosition.Value = objStandard.GetDimension(1)
                cPosition.DrawText(gr, tb, font, 1)

                cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.CFSDimensionOverallWidth 'Overall Width
                cPosition.Value = objStandard.GetDimension(2)
                cPosition.DrawText(gr, tb, font, 1)

                cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.CFSDimensionThickness 'Thickness
                cPosition.Value = objStandard.GetDimension(3)
                cPosition.DrawText(gr, tb, font, 0)

                cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.CFSDimensionFilletRadius 'Fillet Radius
                cPosition.Value = objStandard.GetDimension(4)
                cPosition.DrawText(gr, tb, font, 0)

                cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.CFSDimensionLipLength 'Lip Length
                cPosition.Value = objStandard.GetDimension(5)
                cPosition.DrawText(gr, tb, font, 2)

            ' The same first four labels as the lipped C-section, without the lip length.
            Case ICAOStandard.CFSStandards.CFSTypes.CFSTypeCSection_NoLip 'C-Section without Lip
                cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.CFSDimensionHeight 'Height
                cPosition.Value = objStandard.GetDimension(1)
                cPosition.DrawText(gr, tb, font, 1)

                cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.CFSDimensionOverallWidth 'Overall Width
                cPosition.Value = objStandard.GetDimension(2)
                cPosition.DrawText(gr, tb, font, 1)

                cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.CFSDimensionThickness 'Thickness
                cPosition.Value = objStandard.GetDimension(3)
                cPosition.DrawText(gr, tb, font, 0)

                cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.CFSDimensionFilletRadius 'Fillet Radius
                cPosition.Value = objStandard.GetDimension(4)
                cPosition.DrawText(gr, tb, font, 0)

            ' Six labels; this is the only case that shows the lip angle, dimension 6.
            Case ICAOStandard.CFSStandards.CFSTypes.CFSTypeZSection 'Z-Section
                cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.CFSDimensionHeight 'Height
                cPosition.Value = objStandard.GetDimension(1)
                cPosition.DrawText(gr, tb, font, 1)

                cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.CFSDimensionOverallWidth 'Overall Width
                cPosition.Value = objStandard.GetDimension(2)
                cPosition.DrawText(gr, tb, font, 0)

                cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.CFSDimensionThickness 'Thickness
                cPosition.Value = objStandard.GetDimension(3)
                cPosition.DrawText(gr, tb, font, 0)

                cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.CFSDimensionFilletRadius 'Fillet Radius
                cPosition.Value = objStandard.GetDimension(4)
                cPosition.DrawText(gr, tb, font, 2)

                cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.CFSDimensionLipLength 'Lip Length
                cPosition.Value = objStandard.GetDimension(5)
                cPosition.DrawText(gr, tb, font, 2)

                cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.CFSDimensionLipAngle 'Lip Angle
                cPosition.Value = objStandard.GetDimension(6)
                cPosition.DrawText(gr, tb, font, 0)

            ' Four labels. Unlike the lipped Z-section, both thickness and fillet radius pass 2 as
            ' the last argument.
            Case ICAOStandard.CFSStandards.CFSTypes.CFSTypeZSection_NoLip 'Z-Section without Lip
                cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.CFSDimensionHeight 'Height
                cPosition.Value = objStandard.GetDimension(1)
                cPosition.DrawText(gr, tb, font, 1)

                cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.CFSDimensionOverallWidth 'Overall Width
                cPosition.Value = objStandard.GetDimension(2)
                cPosition.DrawText(gr, tb, font, 1)

                cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.CFSDimensionThickness 'Thickness
                cPosition.Value = objStandard.GetDimension(3)
                cPosition.DrawText(gr, tb, font, 2)

                cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.CFSDimensionFilletRadius 'Fillet Radius
                cPosition.Value = objStandard.GetDimension(4)
                cPosition.DrawText(gr, tb, font, 2)

            ' Height passes 0 here and in the unlipped angle, where the other six sections pass 1.
            Case ICAOStandard.CFSStandards.CFSTypes.CFSTypeEqualLegAngle 'Equal Leg Angle
                cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.CFSDimensionHeight 'Height
                cPosition.Value = objStandard.GetDimension(1)
                cPosition.DrawText(gr, tb, font, 0)

                cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.CFSDimensionOverallWidth 'Overall Width
                cPosition.Value = objStandard.GetDimension(2)
                cPosition.DrawText(gr, tb, font, 1)

                cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.CFSDimensionThickness 'Thickness
                cPosition.Value = objStandard.GetDimension(3)
                cPosition.DrawText(gr, tb, font, 0)

                cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.CFSDimensionFilletRadius 'Fillet Radius
                cPosition.Value = objStandard.GetDimension(4)
                cPosition.DrawText(gr, tb, font, 0)

                cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.CFSDimensionLipLength 'Lip Length
                cPosition.Value = objStandard.GetDimension(5)
                cPosition.DrawText(gr, tb, font, 1)

            ' The lipped angle's labels without the lip length.
            Case ICAOStandard.CFSStandards.CFSTypes.CFSTypeEqualLegAngle_NoLip 'Equal Leg Angle without Lip
                cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.CFSDimensionHeight 'Height
                cPosition.Value = objStandard.GetDimension(1)
                cPosition.DrawText(gr, tb, font, 0)

                cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.CFSDimensionOverallWidth 'Overall Width
                cPosition.Value = objStandard.GetDimension(2)
                cPosition.DrawText(gr, tb, font, 1)

                cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.CFSDimensionThickness 'Thickness
                cPosition.Value = objStandard.GetDimension(3)
                cPosition.DrawText(gr, tb, font, 0)

                cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.CFSDimensionFilletRadius 'Fillet Radius
                cPosition.Value = objStandard.GetDimension(4)
                cPosition.DrawText(gr, tb, font, 0)

            ' Shows lip length, dimension 5, as CreateHatSectionWithoutLips also takes a lip
            ' length for its flanges.
            Case ICAOStandard.CFSStandards.CFSTypes.CFSTypeHatSection_NoLip 'Hat-Section without Lip
                cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.CFSDimensionHeight 'Height
                cPosition.Value = objStandard.GetDimension(1)
                cPosition.DrawText(gr, tb, font, 1)

                cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.CFSDimensionOverallWidth 'Overall Width
                cPosition.Value = objStandard.GetDimension(2)
                cPosition.DrawText(gr, tb, font, 1)

                cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.CFSDimensionThickness 'Thickness
                cPosition.Value = objStandard.GetDimension(3)
                cPosition.DrawText(gr, tb, font, 0)

                cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.CFSDimensionFilletRadius 'Fillet Radius
                cPosition.Value = objStandard.GetDimension(4)
                cPosition.DrawText(gr, tb, font, 2)

                cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.CFSDimensionLipLength 'Lip Length
                cPosition.Value = objStandard.GetDimension(5)
                cPosition.DrawText(gr, tb, font, 1)

            ' Four labels, with no lip dimensions for the box section.
            Case ICAOStandard.CFSStandards.CFSTypes.CFSTypeBoxSection 'Box-Type Section
                cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.CFSDimensionHeight 'Height
                cPosition.Value = objStandard.GetDimension(1)
                cPosition.DrawText(gr, tb, font, 1)

                cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.CFSDimensionOverallWidth 'Overall Width
                cPosition.Value = objStandard.GetDimension(2)
                cPosition.DrawText(gr, tb, font, 1)

                cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.CFSDimensionThickness 'Thickness
                cPosition.Value = objStandard.GetDimension(3)
                cPosition.DrawText(gr, tb, font, 0)

                cPosition.CFSDimensionType = ICAOStandard.CFSStandards.CFSDimensionTypes.CFSDimensionFilletRadius 'Fillet Radius
                cPosition.Value = objStandard.GetDimension(4)
                cPosition.DrawText(gr, tb, font, 0)

        End Select
    End Sub

    ''' <summary>
    ''' Adds a C-section with lips to objParent's shape history and draws its profile. The web's
    ''' centreline lies on x = 0, with its faces at -t/2 and t/2, and the section spans y from -h/2
    ''' to h/2. dblWidth therefore runs from the outer web face to the outer flange face. Each lip
    ''' runs dblLipLength from the outer flange face toward the centre.
    ''' </summary>
    Public Sub CreateCSectionWithLips(ByRef objParent As Object, _
                                      ByRef objStandard As ICAOStandard.CFSStandards, _
                                      ByRef dblLength As Double, _
                                      ByRef dblHeight As Double, _
                                      ByRef dblWidth As Double, _
                                      ByRef dblThickness As Double, _
                                      ByRef dblFilletRadius As Double, _
                                      ByRef dblLipLength As Double)


        Dim objSceneUtil As New SceneUtils
        Dim objParentShape As Object
        Dim objParentHistory As Object
        Dim objBeam As Object
        Dim objComponent As Object
        Dim objProfileComponent As Object
        Dim objProfile As New ICPosition
        Dim objProfileSegment As Object

        ' objParentShape receives the parent's shape history, and objParentHistory the
        ' rectangular-beam shape collection inside it. Add appends the new beam there, the same
        ' collection DeleteShape removes from.
        objParentShape = objSceneUtil.GetShapeHistory(objParent)
        objParentHistory = objParentShape.Shapes(EyeShapeTypes.eyeShapeTypeRectangularBeam)
        objBeam = objParentHistory.Add
        ' The display name comes from the resources, so every beam built here gets the same name.
        objBeam.Name = My.Resources.IDS_SN_CSECTION_W_LIPS

        ' The ICPosition helper is given the new beam and positions it before any component is
        ' added.
        objProfile.Shape = objBeam
        objProfile.SetAnchorPosition()
        objProfile.SetShapePosition()

        'Setting up the Behavior or Solid model
        If objBeam.Components(EyeShapeComponentTypes.eyeShapeComponentBehaviorSolidModel).Count = 0 Then
            objComponent = objBeam.Components(EyeShapeComponentTypes.eyeShapeComponentBehaviorSolidModel).Add()
        Else
            objComponent = objBeam.Components(EyeShapeComponentTypes.eyeShapeComponentBehaviorSolidModel).Item(1)
        End If
        ' The extrusion length goes to the solid-model component, which is reused if the new shape
        ' already has one. dblLength becomes the beam's length along the extrusion.
        objComponent.Variable(EyeSolidComponentVariables.eyeSolidComponentVariableExtrudeLength).Value = dblLength

        'Setting up the Behavior of Profile
        If objBeam.Components(EyeShapeComponentTypes.eyeShapeComponentBehaviorProfile).Count = 0 Then
            ' The profile component is found or added the same way; its Profile sketch receives
            ' the outline below.
            objProfileComponent = objBeam.Components(EyeShapeComponentTypes.eyeShapeComponentBehaviorProfile).Add()
        Else
            objProfileComponent = objBeam.Components(EyeShapeComponentTypes.eyeShapeComponentBehaviorProfile).Item(1)
        End If

        ' One closed line segment traces the outline, starting and ending at (-t/2, 0) on the
        ' outer web face. Example with h = 6, w = 2, t = 0.1 and lip 0.5: the outer face runs
        ' (-0.05, 0), (-0.05, -3), (1.95, -3), then up the lip to (1.95, -2.5). It crosses to the
        ' inner lip face at x = 1.85 and goes down to (1.85, -2.9). It continues along the inner
        ' flange to (0.05, -2.9), up the inner web, and through the top flange as a mirror image.
        objProfileSegment = objProfileComponent.Profile.Components(EyeShapeComponentTypes.eyeShapeComponentLineSegment).Add
        objProfileSegment.SetStartPoint(-dblThickness / 2, 0)
        objProfileSegment.AddLineTo(-dblThickness / 2, -dblHeight / 2)
        objProfileSegment.AddLineTo(dblWidth - dblThickness / 2, -dblHeight / 2)
        objProfileSegment.AddLineTo(dblWidth - dblThickness / 2, -dblHeight / 2 + dblLipLength)
        objProfileSegment.AddLineTo(dblWidth - dblThickness / 2 - dblThickness, -dblHeight / 2 + dblLipLength)
        objProfileSegment.AddLineTo(dblWidth - dblThickness / 2 - dblThickness, -dblHeight / 2 + dblThickness)
        objProfileSegment.AddLineTo(dblThickness / 2, -dblHeight / 2 + dblThickness)
        objProfileSegment.AddLineTo(dblThickness / 2, dblHeight / 2 - dblThickness)
        objProfileSegment.AddLineTo(dblWidth - dblThickness / 2 - dblThickness, dblHeight / 2 - dblThickness)
        objProfileSegment.AddLineTo(dblWidth - dblThickness / 2 - dblThickness, dblHeight / 2 - dblLipLength)
        objProfileSegment.AddLineTo(dblWidth - dblThickness / 2, dblHeight / 2 - dblLipLength)
        objProfileSegment.AddLineTo(dblWidth - dblThickness / 2, dblHeight / 2)
        objProfileSegment.AddLineTo(-dblThickness / 2, dblHeight / 2)
        objProfileSegment.AddLineTo(-dblThickness / 2, 0)
        ' Eight bends are rounded: four with dblFilletRadius + dblThickness and four with
        ' dblFilletRadius, so the two faces of each bend stay one thickness apart. The fillets are
        ' added only after the outline is closed.
        objProfileSegment.AddFilletAt(2, dblFilletRadius + dblThickness)
        objProfileSegment.AddFilletAt(4, dblFilletRadius + dblThickness)
        objProfileSegment.AddFilletAt(8, dblFilletRadius)
        objProfileSegment.AddFilletAt(10, dblFilletRadius)
        objProfileSegment.AddFilletAt(12, dblFilletRadius)
        objProfileSegment.AddFilletAt(14, dblFilletRadius)
        objProfileSegment.AddFilletAt(18, dblFilletRadius + dblThickness)
        objProfileSegment.AddFilletAt(20, dblFilletRadius + dblThickness)

        ' Releases the local reference to the ICPosition helper; the beam itself remains in the
        ' parent's shape history.
        objProfile = Nothing

    End Sub

    ''' <summary>
    ''' Same placement, naming and component steps as CreateCSectionWithLips, but the flanges end
    ''' square at x = w - t/2 with no lips.
    ''' </summary>
    Public Sub CreateCSectionWithoutLips(ByRef objParent As Object, _
                                         ByRef objStandard As ICAOStandard.CFSStandards, _
                                         ByRef dblLength As Double, _
                                         ByRef dblHeight As Double, _
                                         ByRef dblWidth As Double, _
                                         ByRef dblThickness As Double, _
                                         ByRef dblFilletRadius As Double)


        Dim objSceneUtil As New SceneUtils
        Dim objParentShape As Object
        Dim objParentHistory As Object
        Dim objBeam As Object
        Dim objComponent As Object
        Dim objProfileComponent As Object
        Dim objProfile As New ICPosition
        Dim objProfileSegment As Object

        objParentShape = objSceneUtil.GetShapeHistory(objParent)
        objParentHistory = objParentShape.Shapes(EyeShapeTypes.eyeShapeTypeRectangularBeam)
        objBeam = objParentHistory.Add
        objBeam.Name = My.Resources.IDS_SN_CSECTION_WO_LIPS

        objProfile.Shape = objBeam
        objProfile.SetAnchorPosition()
        objProfile.SetShapePosition()

        'Setting up the Behavior or Solid model
        If objBeam.Components(EyeShapeComponentTypes.eyeShapeComponentBehaviorSolidModel).Count = 0 Then
            objComponent = objBeam.Components(EyeShapeComponentTypes.eyeShapeComponentBehaviorSolidModel).Add()
        Else
            objComponent = objBeam.Components(EyeShapeComponentTypes.eyeShapeComponentBehaviorSolidModel).Item(1)
        End If
        objComponent.Variable(EyeSolidComponentVariables.eyeSolidComponentVariableExtrudeLength).Value = dblLength

        'Setting up the Behavior of Profile
        If objBeam.Components(EyeShapeComponentTypes.eyeShapeComponentBehaviorProfile).Count = 0 Then
            objProfileComponent = objBeam.Components(EyeShapeComponentTypes.eyeShapeComponentBehaviorProfile).Add()
        Else
            objProfileComponent = objBeam.Components(EyeShapeComponentTypes.eyeShapeComponentBehaviorProfile).Item(1)
        End If

        ' Example with h = 6, w = 2, t = 0.1: the outer points are (-0.05, 0), (-0.05, -3) and
        ' (1.95, -3), and the flange tip closes to (1.95, -2.9). The inner face runs from (0.05,
        ' -2.9) to (0.05, 2.9) and out to (1.95, 2.9). The top edge returns through (1.95, 3) and
        ' (-0.05, 3) to the start.
        objProfileSegment = objProfileComponent.Profile.Components(EyeShapeComponentTypes.eyeShapeComponentLineSegment).Add
        objProfileSegment.SetStartPoint(-dblThickness / 2, 0)
        objProfileSegment.AddLineTo(-dblThickness / 2, -dblHeight / 2)
        objProfileSegment.AddLineTo(dblWidth - dblThickness / 2, -dblHeight / 2)
        objProfileSegment.AddLineTo(dblWidth - dblThickness / 2, -dblHeight / 2 + dblThickness)
        objProfileSegment.AddLineTo(dblThickness / 2, -dblHeight / 2 + dblThickness)
        objProfileSegment.AddLineTo(dblThickness / 2, dblHeight / 2 - dblThickness)
        objProfileSegment.AddLineTo(dblWidth - dblThickness / 2, dblHeight / 2 - dblThickness)
        objProfileSegment.AddLineTo(dblWidth - dblThickness / 2, dblHeight / 2)
        objProfileSegment.AddLineTo(-dblThickness / 2, dblHeight / 2)
        objProfileSegment.AddLineTo(-dblThickness / 2, 0)
        ' Four bends are rounded, two at the larger radius dblFilletRadius + dblThickness and two
        ' at dblFilletRadius.
        objProfileSegment.AddFilletAt(2, dblFilletRadius + dblThickness)
        objProfileSegment.AddFilletAt(6, dblFilletRadius)
        objProfileSegment.AddFilletAt(8, dblFilletRadius)
        objProfileSegment.AddFilletAt(12, dblFilletRadius + dblThickness)

        objProfile = Nothing

    End Sub

    ''' <summary>
    ''' Adds a Z-section whose flanges point in opposite directions around a web centred on x = 0.
    ''' The bottom flange runs toward negative x and the top flange toward positive x. Each lip
    ''' leaves its flange at dblLipAngle degrees, measured from the flange's own line, and the whole
    ''' outline is point-symmetric about the origin.
    ''' </summary>
    Public Sub CreateZSectionWithLips(ByRef objParent As Object, _
                                      ByRef objStandard As ICAOStandard.CFSStandards, _
                                      ByRef dblLength As Double, _
                                      ByRef dblHeight As Double, _
                                      ByRef dblWidth As Double, _
                                      ByRef dblThickness As Double, _
                                      ByRef dblFilletRadius As Double, _
                                      ByRef dblLipLength As Double, _
                                      ByRef dblLipAngle As Double)


        Dim objSceneUtil As New SceneUtils
        Dim objParentShape As Object
        Dim objParentHistory As Object
        Dim objBeam As Object
        Dim objComponent As Object
        Dim objProfileComponent As Object
        Dim objProfile As New ICPosition
        Dim objProfileSegment As Object

        objParentShape = objSceneUtil.GetShapeHistory(objParent)
        objParentHistory = objParentShape.Shapes(EyeShapeTypes.eyeShapeTypeRectangularBeam)
        objBeam = objParentHistory.Add
        objBeam.Name = My.Resources.IDS_SN_ZSECTION_W_LIPS

        objProfile.Shape = objBeam
        objProfile.SetAnchorPosition()
        objProfile.SetShapePosition()

        'Setting up the Behavior or Solid model
        If objBeam.Components(EyeShapeComponentTypes.eyeShapeComponentBehaviorSolidModel).Count = 0 Then
            objComponent = objBeam.Components(EyeShapeComponentTypes.eyeShapeComponentBehaviorSolidModel).Add()
        Else
            objComponent = objBeam.Components(EyeShapeComponentTypes.eyeShapeComponentBehaviorSolidModel).Item(1)
        End If
        objComponent.Variable(EyeSolidComponentVariables.eyeSolidComponentVariableExtrudeLength).Value = dblLength

        'Setting up the Behavior of Profile
        If objBeam.Components(EyeShapeComponentTypes.eyeShapeComponentBehaviorProfile).Count = 0 Then
            objProfileComponent = objBeam.Components(EyeShapeComponentTypes.eyeShapeComponentBehaviorProfile).Add()
        Else
            objProfileComponent = objBeam.Components(EyeShapeComponentTypes.eyeShapeComponentBehaviorProfile).Item(1)
        End If

        objProfileSegment = objProfileComponent.Profile.Components(EyeShapeComponentTypes.eyeShapeComponentLineSegment).Add
        objProfileSegment.SetStartPoint(-dblThickness / 2, 0)
        objProfileSegment.AddLineTo(-dblThickness / 2, -dblHeight / 2 + dblThickness)
        ' t * Tan(a / 2) shifts the inner flange end so that the inner faces of flange and lip
        ' meet on the bisector of the bend. At a = 90 this is t * Tan(45°) = t, and the Cos term
        ' of the lip becomes essentially 0. The lip then stands straight up like the C-section's,
        ' with its outer tip at (-(w - t/2), -h/2 + L) and its inner tip t further toward positive
        ' x.
        objProfileSegment.AddLineTo(-(dblWidth - dblThickness / 2) + dblThickness * Math.Tan(dblLipAngle / 2 * PI / 180), -dblHeight / 2 + dblThickness)
        ' The inner lip tip sits one thickness from the outer tip along the direction (Sin a, Cos
        ' a), written as Cos(90 - a) and Sin(90 - a), which is perpendicular to the lip.
        objProfileSegment.AddLineTo(-(dblWidth - dblThickness / 2) - dblLipLength * Math.Cos(dblLipAngle * PI / 180) + dblThickness * Math.Cos((90 - dblLipAngle) * PI / 180), -dblHeight / 2 + dblLipLength * Math.Sin(dblLipAngle * PI / 180) + dblThickness * Math.Sin((90 - dblLipAngle) * PI / 180))
        objProfileSegment.AddLineTo(-(dblWidth - dblThickness / 2) - dblLipLength * Math.Cos(dblLipAngle * PI / 180), -dblHeight / 2 + dblLipLength * Math.Sin(dblLipAngle * PI / 180))
        objProfileSegment.AddLineTo(-(dblWidth - dblThickness / 2), -dblHeight / 2)
        objProfileSegment.AddLineTo(dblThickness / 2, -dblHeight / 2)
        objProfileSegment.AddLineTo(dblThickness / 2, dblHeight / 2 - dblThickness)
        ' The top flange and lip repeat the bottom geometry with every coordinate negated.
        objProfileSegment.AddLineTo(dblWidth - dblThickness / 2 - dblThickness * Math.Tan(dblLipAngle / 2 * PI / 180), dblHeight / 2 - dblThickness)
        objProfileSegment.AddLineTo(dblWidth - dblThickness / 2 + dblLipLength * Math.Cos(dblLipAngle * PI / 180) - dblThickness * Math.Cos((90 - dblLipAngle) * PI / 180), dblHeight / 2 - dblLipLength * Math.Sin(dblLipAngle * PI / 180) - dblThickness * Math.Sin((90 - dblLipAngle) * PI / 180))
        objProfileSegment.AddLineTo(dblWidth - dblThickness / 2 + dblLipLength * Math.Cos(dblLipAngle * PI / 180), dblHeight / 2 - dblLipLength * Math.Sin(dblLipAngle * PI / 180))
        objProfileSegment.AddLineTo(dblWidth - dblThickness / 2, dblHeight / 2)
        objProfileSegment.AddLineTo(-dblThickness / 2, dblHeight / 2)
        objProfileSegment.AddLineTo(-dblThickness / 2, 0)
        ' Four fillets are placed, two at dblFilletRadius and two at dblFilletRadius +
        ' dblThickness.
        objProfileSegment.AddFilletAt(2, dblFilletRadius)
        objProfileSegment.AddFilletAt(8, dblFilletRadius + dblThickness)
        objProfileSegment.AddFilletAt(10, dblFilletRadius)
        objProfileSegment.AddFilletAt(16, dblFilletRadius + dblThickness)

        objProfile = Nothing

    End Sub

    ''' <summary>
    ''' The same opposite flanges as CreateZSectionWithLips, but ending square, so no lip length or
    ''' angle is needed.
    ''' </summary>
    Public Sub CreateZSectionWithoutLips(ByRef objParent As Object, _
                                         ByRef objStandard As ICAOStandard.CFSStandards, _
                                         ByRef dblLength As Double, _
                                         ByRef dblHeight As Double, _
                                         ByRef dblWidth As Double, _
                                         ByRef dblThickness As Double, _
                                         ByRef dblFilletRadius As Double)

        Dim objSceneUtil As New SceneUtils
        Dim objParentShape As Object
        Dim objParentHistory As Object
        Dim objBeam As Object
        Dim objComponent As Object
        Dim objProfileComponent As Object
        Dim objProfile As New ICPosition
        Dim objProfileSegment As Object

        objParentShape = objSceneUtil.GetShapeHistory(objParent)
        objParentHistory = objParentShape.Shapes(EyeShapeTypes.eyeShapeTypeRectangularBeam)
        objBeam = objParentHistory.Add
        objBeam.Name = My.Resources.IDS_SN_ZSECTION_WO_LIPS

        objProfile.Shape = objBeam
        objProfile.SetAnchorPosition()
        objProfile.SetShapePosition()

        'Setting up the Behavior or Solid model
        If objBeam.Components(EyeShapeComponentTypes.eyeShapeComponentBehaviorSolidModel).Count = 0 Then
            objComponent = objBeam.Components(EyeShapeComponentTypes.eyeShapeComponentBehaviorSolidModel).Add()
        Else
            objComponent = objBeam.Components(EyeShapeComponentTypes.eyeShapeComponentBehaviorSolidModel).Item(1)
        End If
        objComponent.Variable(EyeSolidComponentVariables.eyeSolidComponentVariableExtrudeLength).Value = dblLength

        'Setting up the Behavior of Profile
        If objBeam.Components(EyeShapeComponentTypes.eyeShapeComponentBehaviorProfile).Count = 0 Then
            objProfileComponent = objBeam.Components(EyeShapeComponentTypes.eyeShapeComponentBehaviorProfile).Add()
        Else
            objProfileComponent = objBeam.Components(EyeShapeComponentTypes.eyeShapeComponentBehaviorProfile).Item(1)
        End If

        objProfileSegment = objProfileComponent.Profile.Components(EyeShapeComponentTypes.eyeShapeComponentLineSegment).Add
        ' Example with h = 6, w = 2, t = 0.1: the bottom flange spans x from -1.95 to 0.05 between
        ' y = -3 and -2.9. The top flange spans x from -0.05 to 1.95 between y = 2.9 and 3, and
        ' the web between x = -0.05 and 0.05 joins them.
        objProfileSegment.SetStartPoint(-dblThickness / 2, 0)
        objProfileSegment.AddLineTo(-dblThickness / 2, -dblHeight / 2 + dblThickness)
        objProfileSegment.AddLineTo(-(dblWidth - dblThickness / 2), -dblHeight / 2 + dblThickness)
        objProfileSegment.AddLineTo(-(dblWidth - dblThickness / 2), -dblHeight / 2)
        objProfileSegment.AddLineTo(dblThickness / 2, -dblHeight / 2)
        objProfileSegment.AddLineTo(dblThickness / 2, dblHeight / 2 - dblThickness)
        objProfileSegment.AddLineTo(dblWidth - dblThickness / 2, dblHeight / 2 - dblThickness)
        objProfileSegment.AddLineTo(dblWidth - dblThickness / 2, dblHeight / 2)
        objProfileSegment.AddLineTo(-dblThickness / 2, dblHeight / 2)
        objProfileSegment.AddLineTo(-dblThickness / 2, 0)
        objProfileSegment.AddFilletAt(2, dblFilletRadius)
        objProfileSegment.AddFilletAt(6, dblFilletRadius + dblThickness)
        objProfileSegment.AddFilletAt(8, dblFilletRadius)
        objProfileSegment.AddFilletAt(12, dblFilletRadius + dblThickness)

        objProfile = Nothing

    End Sub

    ''' <summary>
    ''' Adds an equal-leg angle whose legs lie along +x and +y, with the leg centrelines crossing at
    ''' the origin, so the outline starts at the outer corner (-t/2, -t/2). dblWidth sets the
    ''' horizontal leg and dblHeight the vertical one, each measured from the outer face of the
    ''' other leg. Each lip turns toward the other leg's side and reaches dblLipLength from the
    ''' outer face of its own leg.
    ''' </summary>
    Public Sub CreateEqualLegAngleWithLips(ByRef objParent As Object, _
                                           ByRef objStandard As ICAOStandard.CFSStandards, _
                                           ByRef dblLength As Double, _
                                           ByRef dblHeight As Double, _
                                           ByRef dblWidth As Double, _
                                           ByRef dblThickness As Double, _
                                           ByRef dblFilletRadius As Double, _
                                           ByRef dblLipLength As Double)
        Dim objSceneUtil As New SceneUtils
        Dim objParentShape As Object
        Dim objParentHistory As Object
        Dim objBeam As Object
        Dim objComponent As Object
        Dim objProfileComponent As Object
        Dim objProfile As New ICPosition
        Dim objProfileSegment As Object

        objParentShape = objSceneUtil.GetShapeHistory(objParent)
        objParentHistory = objParentShape.Shapes(EyeShapeTypes.eyeShapeTypeRectangularBeam)
        objBeam = objParentHistory.Add
        objBeam.Name = My.Resources.IDS_SN_ANGLE_W_LIPS

        objProfile.Shape = objBeam
        objProfile.SetAnchorPosition()
        objProfile.SetShapePosition()

        'Setting up the Behavior or Solid model
        If objBeam.Components(EyeShapeComponentTypes.eyeShapeComponentBehaviorSolidModel).Count = 0 Then
            objComponent = objBeam.Components(EyeShapeComponentTypes.eyeShapeComponentBehaviorSolidModel).Add()
        Else
            objComponent = objBeam.Components(EyeShapeComponentTypes.eyeShapeComponentBehaviorSolidModel).Item(1)
        End If
        objComponent.Variable(EyeSolidComponentVariables.eyeSolidComponentVariableExtrudeLength).Value = dblLength

        'Setting up the Behavior of Profile
        If objBeam.Components(EyeShapeComponentTypes.eyeShapeComponentBehaviorProfile).Count = 0 Then
            objProfileComponent = objBeam.Components(EyeShapeComponentTypes.eyeShapeComponentBehaviorProfile).Add()
        Else
            objProfileComponent = objBeam.Components(EyeShapeComponentTypes.eyeShapeComponentBehaviorProfile).Item(1)
        End If

        objProfileSegment = objProfileComponent.Profile.Components(EyeShapeComponentTypes.eyeShapeComponentLineSegment).Add
        ' Example with w = h = 3, t = 0.1 and lip 0.6: the outline runs (-0.05, -0.05), (2.95,
        ' -0.05), up the lip to (2.95, 0.55), across to (2.85, 0.55) and down to (2.85, 0.05). It
        ' continues to the inner corner (0.05, 0.05), up to (0.05, 2.85) and out to the lip at
        ' (0.55, 2.85) and (0.55, 2.95). It then returns through (-0.05, 2.95) to the start.
        objProfileSegment.SetStartPoint(-dblThickness / 2, -dblThickness / 2)
        objProfileSegment.AddLineTo(dblWidth - dblThickness / 2, -dblThickness / 2)
        objProfileSegment.AddLineTo(dblWidth - dblThickness / 2, dblLipLength - dblThickness / 2)
        objProfileSegment.AddLineTo(dblWidth - dblThickness / 2 - dblThickness, dblLipLength - dblThickness / 2)
        objProfileSegment.AddLineTo(dblWidth - dblThickness / 2 - dblThickness, dblThickness / 2)
        objProfileSegment.AddLineTo(dblThickness / 2, dblThickness / 2)
        objProfileSegment.AddLineTo(dblThickness / 2, dblHeight - dblThickness / 2 - dblThickness)
        objProfileSegment.AddLineTo(dblLipLength - dblThickness / 2, dblHeight - dblThickness / 2 - dblThickness)
        objProfileSegment.AddLineTo(dblLipLength - dblThickness / 2, dblHeight - dblThickness / 2)
        objProfileSegment.AddLineTo(-dblThickness / 2, dblHeight - dblThickness / 2)
        objProfileSegment.AddLineTo(-dblThickness / 2, -dblThickness / 2)
        ' Six fillets, three at dblFilletRadius + dblThickness and three at dblFilletRadius, give
        ' the section's three bends a constant wall thickness.
        objProfileSegment.AddFilletAt(1, dblFilletRadius + dblThickness)
        objProfileSegment.AddFilletAt(3, dblFilletRadius + dblThickness)
        objProfileSegment.AddFilletAt(7, dblFilletRadius)
        objProfileSegment.AddFilletAt(9, dblFilletRadius)
        objProfileSegment.AddFilletAt(11, dblFilletRadius)
        objProfileSegment.AddFilletAt(15, dblFilletRadius + dblThickness)

        objProfile = Nothing

    End Sub

    ''' <summary>
    ''' Plain equal-leg angle with the same leg layout as CreateEqualLegAngleWithLips: six points in
    ''' one closed outline and a single corner bend.
    ''' </summary>
    Public Sub CreateEqualLegAngleWithoutLips(ByRef objParent As Object, _
                                           ByRef objStandard As ICAOStandard.CFSStandards, _
                                           ByRef dblLength As Double, _
                                           ByRef dblHeight As Double, _
                                           ByRef dblWidth As Double, _
                                           ByRef dblThickness As Double, _
                                           ByRef dblFilletRadius As Double)

        Dim objSceneUtil As New SceneUtils
        Dim objParentShape As Object
        Dim objParentHistory As Object
        Dim objBeam As Object
        Dim objComponent As Object
        Dim objProfileComponent As Object
        Dim objProfile As New ICPosition
        Dim objProfileSegment As Object

        objParentShape = objSceneUtil.GetShapeHistory(objParent)
        objParentHistory = objParentShape.Shapes(EyeShapeTypes.eyeShapeTypeRectangularBeam)
        objBeam = objParentHistory.Add
        objBeam.Name = My.Resources.IDS_SN_ANLGE_WO_LIPS

        objProfile.Shape = objBeam
        objProfile.SetAnchorPosition()
        objProfile.SetShapePosition()

        'Setting up the Behavior or Solid model
        If objBeam.Components(EyeShapeComponentTypes.eyeShapeComponentBehaviorSolidModel).Count = 0 Then
            objComponent = objBeam.Components(EyeShapeComponentTypes.eyeShapeComponentBehaviorSolidModel).Add()
        Else
            objComponent = objBeam.Components(EyeShapeComponentTypes.eyeShapeComponentBehaviorSolidModel).Item(1)
        End If
        objComponent.Variable(EyeSolidComponentVariables.eyeSolidComponentVariableExtrudeLength).Value = dblLength

        'Setting up the Behavior of Profile
        If objBeam.Components(EyeShapeComponentTypes.eyeShapeComponentBehaviorProfile).Count = 0 Then
            objProfileComponent = objBeam.Components(EyeShapeComponentTypes.eyeShapeComponentBehaviorProfile).Add()
        Else
            objProfileComponent = objBeam.Components(EyeShapeComponentTypes.eyeShapeComponentBehaviorProfile).Item(1)
        End If

        objProfileSegment = objProfileComponent.Profile.Components(EyeShapeComponentTypes.eyeShapeComponentLineSegment).Add
        ' Example with w = h = 3, t = 0.1: (-0.05, -0.05), (2.95, -0.05), (2.95, 0.05), (0.05,
        ' 0.05), (0.05, 2.95), (-0.05, 2.95), then back to the start.
        objProfileSegment.SetStartPoint(-dblThickness / 2, -dblThickness / 2)
        objProfileSegment.AddLineTo(dblWidth - dblThickness / 2, -dblThickness / 2)
        objProfileSegment.AddLineTo(dblWidth - dblThickness / 2, dblThickness / 2)
        objProfileSegment.AddLineTo(dblThickness / 2, dblThickness / 2)
        objProfileSegment.AddLineTo(dblThickness / 2, dblHeight - dblThickness / 2)
        objProfileSegment.AddLineTo(-dblThickness / 2, dblHeight - dblThickness / 2)
        objProfileSegment.AddLineTo(-dblThickness / 2, -dblThickness / 2)
        ' The single bend gets two fillets, one at dblFilletRadius + dblThickness and one at
        ' dblFilletRadius.
        objProfileSegment.AddFilletAt(1, dblFilletRadius + dblThickness)
        objProfileSegment.AddFilletAt(5, dblFilletRadius)

        objProfile = Nothing

    End Sub

    ''' <summary>
    ''' Adds a hat section laid on its side. dblHeight runs along x, from the outer crown face at x
    ''' = -t/2 to the outer flange face at x = h - t/2. dblWidth runs along y, between the outer web
    ''' faces at -w/2 and w/2. The flanges, sized by dblLipLength, stand dblLipLength - t past each
    ''' web's outer face, so their full extent including the web wall is dblLipLength.
    ''' </summary>
    Public Sub CreateHatSectionWithoutLips(ByRef objParent As Object, _
                                         ByRef objStandard As ICAOStandard.CFSStandards, _
                                         ByRef dblLength As Double, _
                                         ByRef dblHeight As Double, _
                                         ByRef dblWidth As Double, _
                                         ByRef dblThickness As Double, _
                                         ByRef dblFilletRadius As Double, _
                                         ByRef dblLipLength As Double)

        Dim objSceneUtil As New SceneUtils
        Dim objParentShape As Object
        Dim objParentHistory As Object
        Dim objBeam As Object
        Dim objComponent As Object
        Dim objProfileComponent As Object
        Dim objProfile As New ICPosition
        Dim objProfileSegment As Object

        objParentShape = objSceneUtil.GetShapeHistory(objParent)
        objParentHistory = objParentShape.Shapes(EyeShapeTypes.eyeShapeTypeRectangularBeam)
        objBeam = objParentHistory.Add
        objBeam.Name = My.Resources.IDS_SN_HATSECTION_WO_LIPS

        objProfile.Shape = objBeam
        objProfile.SetAnchorPosition()
        objProfile.SetShapePosition()

        'Setting up the Behavior or Solid model
        If objBeam.Components(EyeShapeComponentTypes.eyeShapeComponentBehaviorSolidModel).Count = 0 Then
            objComponent = objBeam.Components(EyeShapeComponentTypes.eyeShapeComponentBehaviorSolidModel).Add()
        Else
            objComponent = objBeam.Components(EyeShapeComponentTypes.eyeShapeComponentBehaviorSolidModel).Item(1)
        End If
        objComponent.Variable(EyeSolidComponentVariables.eyeSolidComponentVariableExtrudeLength).Value = dblLength

        'Setting up the Behavior of Profile
        If objBeam.Components(EyeShapeComponentTypes.eyeShapeComponentBehaviorProfile).Count = 0 Then
            objProfileComponent = objBeam.Components(EyeShapeComponentTypes.eyeShapeComponentBehaviorProfile).Add()
        Else
            objProfileComponent = objBeam.Components(EyeShapeComponentTypes.eyeShapeComponentBehaviorProfile).Item(1)
        End If

        objProfileSegment = objProfileComponent.Profile.Components(EyeShapeComponentTypes.eyeShapeComponentLineSegment).Add
        ' Example with h = 2, w = 3, t = 0.1 and lip 0.8: from (-0.05, 0) the outer crown runs to
        ' (-0.05, -1.5) and the outer web to (1.85, -1.5). The flange's crown-side face goes to
        ' (1.85, -2.2), its tip to (1.95, -2.2), and its outer face back to (1.95, -1.4). The
        ' inner web then goes to (0.05, -1.4) and the inner crown up to (0.05, 1.4); the
        ' positive-y half mirrors this path.
        objProfileSegment.SetStartPoint(-dblThickness / 2, 0)
        objProfileSegment.AddLineTo(-dblThickness / 2, -dblWidth / 2)
        objProfileSegment.AddLineTo(dblHeight - dblThickness / 2 - dblThickness, -dblWidth / 2)
        objProfileSegment.AddLineTo(dblHeight - dblThickness / 2 - dblThickness, -dblWidth / 2 - dblLipLength + dblThickness)
        objProfileSegment.AddLineTo(dblHeight - dblThickness / 2, -dblWidth / 2 - dblLipLength + dblThickness)
        objProfileSegment.AddLineTo(dblHeight - dblThickness / 2, -dblWidth / 2 + dblThickness)
        objProfileSegment.AddLineTo(dblThickness / 2, -dblWidth / 2 + dblThickness)
        objProfileSegment.AddLineTo(dblThickness / 2, dblWidth / 2 - dblThickness)
        objProfileSegment.AddLineTo(dblHeight - dblThickness / 2, dblWidth / 2 - dblThickness)
        objProfileSegment.AddLineTo(dblHeight - dblThickness / 2, dblWidth / 2 - dblThickness + dblLipLength)
        objProfileSegment.AddLineTo(dblHeight - dblThickness / 2 - dblThickness, dblWidth / 2 - dblThickness + dblLipLength)
        objProfileSegment.AddLineTo(dblHeight - dblThickness / 2 - dblThickness, dblWidth / 2)
        objProfileSegment.AddLineTo(-dblThickness / 2, dblWidth / 2)
        objProfileSegment.AddLineTo(-dblThickness / 2, 0)
        ' Eight fillets, four at dblFilletRadius + dblThickness and four at dblFilletRadius, give
        ' one pair to each of the four bends between crown, webs and flanges.
        objProfileSegment.AddFilletAt(2, dblFilletRadius + dblThickness)
        objProfileSegment.AddFilletAt(4, dblFilletRadius)
        objProfileSegment.AddFilletAt(8, dblFilletRadius + dblThickness)
        objProfileSegment.AddFilletAt(10, dblFilletRadius)
        objProfileSegment.AddFilletAt(12, dblFilletRadius)
        objProfileSegment.AddFilletAt(14, dblFilletRadius + dblThickness)
        objProfileSegment.AddFilletAt(18, dblFilletRadius)
        objProfileSegment.AddFilletAt(20, dblFilletRadius + dblThickness)

        objProfile = Nothing

    End Sub

    ''' <summary>
    ''' Adds a hollow rectangular tube centred on the origin, whereas the open sections put a wall
    ''' centreline on an axis. The profile holds two closed loops in the same sketch: the outer w by
    ''' h rectangle, and an inner one inset by t on every side that marks the hollow.
    ''' </summary>
    Public Sub CreateBoxTypeSection(ByRef objParent As Object, _
                                   ByRef objStandard As ICAOStandard.CFSStandards, _
                                   ByRef dblLength As Double, _
                                   ByRef dblHeight As Double, _
                                   ByRef dblWidth As Double, _
                                   ByRef dblThickness As Double, _
                                   ByRef dblFilletRadius As Double)
        Dim objSceneUtil As New SceneUtils
        Dim objParentShape As Object
        Dim objSections As Object
        Dim objBeam As Object
        Dim objComponent As Object
        Dim objProfileComponent As Object
        Dim objProfile As New ICPosition
        Dim objProfileSketch As Object
        Dim objOuterFace As Object
        Dim objInnerFace As Object

        objParentShape = objSceneUtil.GetShapeHistory(objParent)
        objSections = objParentShape.Shapes(EyeShapeTypes.eyeShapeTypeRectangularBeam)
        objBeam = objSections.Add
        objBeam.Name = My.Resources.IDS_SN_BOXSECTION

        objProfile.Shape = objBeam
        objProfile.SetAnchorPosition()
        objProfile.SetShapePosition()

        'Setting up the Behavior or Solid model
        If objBeam.Components(EyeShapeComponentTypes.eyeShapeComponentBehaviorSolidModel).Count = 0 Then
            objComponent = objBeam.Components(EyeShapeComponentTypes.eyeShapeComponentBehaviorSolidModel).Add()
        Else
            objComponent = objBeam.Components(EyeShapeComponentTypes.eyeShapeComponentBehaviorSolidModel).Item(1)
        End If
        objComponent.Variable(EyeSolidComponentVariables.eyeSolidComponentVariableExtrudeLength).Value = dblLength

        'Setting up the Behavior of Profile
        If objBeam.Components(EyeShapeComponentTypes.eyeShapeComponentBehaviorProfile).Count = 0 Then
            objProfileComponent = objBeam.Components(EyeShapeComponentTypes.eyeShapeComponentBehaviorProfile).Add()
        Else
            objProfileComponent = objBeam.Components(EyeShapeComponentTypes.eyeShapeComponentBehaviorProfile).Item(1)
        End If

        ' Both loops go into this one sketch, each as its own line-segment component.
        objProfileSketch = objProfileComponent.Profile

        objOuterFace = objProfileSketch.Components(EyeShapeComponentTypes.eyeShapeComponentLineSegment).Add
        ' Example with w = 4, h = 2, t = 0.1: the outer corners are (±2, ±1) and the inner corners
        ' (±1.9, ±0.9).
        objOuterFace.SetStartPoint(-dblWidth / 2, -dblHeight / 2)
        objOuterFace.AddLineTo(dblWidth / 2, -dblHeight / 2)
        objOuterFace.AddLineTo(dblWidth / 2, dblHeight / 2)
        objOuterFace.AddLineTo(-dblWidth / 2, dblHeight / 2)
        objOuterFace.AddLineTo(-dblWidth / 2, -dblHeight / 2)

        objInnerFace = objProfileSketch.Components(EyeShapeComponentTypes.eyeShapeComponentLineSegment).Add
        objInnerFace.SetStartPoint(-dblWidth / 2 + dblThickness, -dblHeight / 2 + dblThickness)
        objInnerFace.AddLineTo(dblWidth / 2 - dblThickness, -dblHeight / 2 + dblThickness)
        objInnerFace.AddLineTo(dblWidth / 2 - dblThickness, dblHeight / 2 - dblThickness)
        objInnerFace.AddLineTo(-dblWidth / 2 + dblThickness, dblHeight / 2 - dblThickness)
        objInnerFace.AddLineTo(-dblWidth / 2 + dblThickness, -dblHeight / 2 + dblThickness)

        ' The fillets are applied only after both loops exist. Outer corners take dblFilletRadius
        ' + dblThickness and inner corners dblFilletRadius, so the rounded wall keeps its
        ' thickness t.
        objOuterFace.AddFilletAt(1, dblFilletRadius + dblThickness)
        objOuterFace.AddFilletAt(3, dblFilletRadius + dblThickness)
        objOuterFace.AddFilletAt(5, dblFilletRadius + dblThickness)
        objOuterFace.AddFilletAt(7, dblFilletRadius + dblThickness)
        objInnerFace.AddFilletAt(1, dblFilletRadius)
        objInnerFace.AddFilletAt(3, dblFilletRadius)
        objInnerFace.AddFilletAt(5, dblFilletRadius)
        objInnerFace.AddFilletAt(7, dblFilletRadius)

        objProfile = Nothing

    End Sub

End Module
