''' <summary>
''' Rebuilds a helix shape after its settings change by comparing the new CHelixData with the old,
''' for both the loft form (ShapeWithFeatures) and the sweep form.
''' </summary>
Friend Module Helix

#Region "Declarations"
    'Global contants
    Public Const PI As Double = 3.14159265358979
    ''' <summary>
    ''' Half-width of the band within which ValuesDifferent treats two doubles as equal.
    ''' </summary>
    Public Const DLG_TOLERANCE As Double = 0.000000001
    '-------------------------------------------------------------
    'Helix variables enumeration
    'HXV indicates Helix variables
    Public Const HXV_CALCULATION_HEIGHT As Short = 0S
    Public Const HXV_HEIGHT As Short = 1S
    Public Const HXV_NUMBER_OF_COILS As Short = 2S
    Public Const HXV_CALCULATION_PITCH As Short = 3S
    Public Const HXV_PITCH_INITIAL As Short = 4S
    Public Const HXV_PITCH_FINAL As Short = 5S
    Public Const HXV_CROSS_SECTION As Short = 6S
    Public Const HXV_CROSS_SECTION_DIMENSION As Short = 7S
    Public Const HXV_CROSS_SECTION_DIMENSION_2 As Short = 13S
    Public Const HXV_CROSS_SECTION_CENTER_X As Short = 17S
    Public Const HXV_CALCULATION_RADIUS As Short = 8S
    Public Const HXV_RADIUS_BASE As Short = 9S
    Public Const HXV_RADIUS_FINAL As Short = 10S
    Public Const HXV_RADIUS_ANGLE As Short = 22S
    Public Const HXV_DIRECTION_FLIPPED As Short = 11S
    Public Const HXV_REMOVE_MATERIAL As Short = 12S
    Public Const HXV_ROTATE_XSEC As Short = 14S
    Public Const HXV_SIZEBOX_BEHAVIOR As Short = 15S
    Public Const HXV_RADIUS_MEASURED_TO As Short = 16S
    Public Const HXV_SIZEBOX_LENGTH As Short = 18S
    Public Const HXV_SIZEBOX_WIDTH As Short = 19S
    Public Const HXV_SIZEBOX_HEIGHT As Short = 20S
    Public Const HXV_UPDATE_FLAG As Short = 21S
    Public Const HXV_DEGREES_BETWEEN_PROFILES As Short = 23S
    Public Const HXV_VERSION As Short = 24S
    ''' <summary>
    ''' HXV_HIGHEST equals the largest index in use, 24, which is shared with HXV_VERSION.
    ''' </summary>
    Public Const HXV_HIGHEST As Short = 24S
    '-------------------------------------------------------------
    'Helix Version
    Public Const HELIX_VERSION_PRE_30 As Short = 0S
    Public Const HELIX_VERSION_PROFILE_DEGREES As Short = 1S
    ''' <summary>
    ''' The current version is the same value as HELIX_VERSION_PROFILE_DEGREES.
    ''' </summary>
    Public Const HELIX_VERSION_CURRENT As Short = 1S
    '--------------------------------------------------------------------------
    'Sizebox stuff
    Public Const SIZEBOX_UPDATE_ALLOWED As Short = 0
    Public Const SIZEBOX_UPDATE_DENIED As Short = 1

    Public Const CALC_H_BYVALUE As Short = 0S
    Public Const CALC_H_BYCOILS As Short = 1S

    Public Const CALC_P_UNIFORM As Short = 0S
    Public Const CALC_P_VARIABLE As Short = 1S

    Public Const CALC_R_UNIFORM As Short = 0S
    Public Const CALC_R_TOPRADIUS As Short = 1S
    Public Const CALC_R_ANGLE As Short = 2S

    'Cross sections
    Public Const X_SEC_CIRCULAR As Short = 0S
    Public Const X_SEC_TRIANGULAR As Short = 1S
    Public Const X_SEC_SQUARE As Short = 2S
    Public Const X_SEC_TRIANGULAR_REVERSE As Short = 3S
    Public Const X_SEC_CIRCULAR_REVERSE As Short = 4S
    Public Const X_SEC_SQUARE_REVERSE As Short = 5S
    Public Const X_SEC_CUSTOM As Short = 6S
    Public Const X_SEC_CUSTOM_REVERSE As Short = 7S
    ' cross section rotation
    Public Const X_SEC_ROTATED As Short = 1S
    Public Const X_SEC_NOT_ROTATED As Short = 0S
    'Direction
    Public Const DIRECTION_NORMAL As Short = 0S
    Public Const DIRECTION_REVERSED As Short = 1S
    'Material
    Public Const MATERIAL_ADD As Short = 0S
    Public Const MATERIAL_REMOVE As Short = 1S

    'Measure to
    Public Const CALC_RMT_INSIDE As Short = 0S
    Public Const CALC_RMT_OUTSIDE As Short = 1S
    Public Const CALC_RMT_CENTER As Short = 2S

    'Sizebox options
    Public Const CALC_SB_DEFAULT As Short = 0S
    Public Const CALC_SB_AUTOFILL As Short = 1S
    Public Const CALC_SB_AUTOSPACE As Short = 2S

    Public Const HELIX_CLASS As String = "SelreVex.CHelix"
#End Region

#Region "Lofted handlers"
    ''' <summary>
    ''' Order matters: profiles are added or removed, then repositioned, then their cross sections
    ''' rebuilt, then the operation type set, and only after that the size box, anchor and stored
    ''' data are updated.
    ''' </summary>
    Public Sub DispatchHelixLoft(ByRef cNewData As CHelixData, ByRef cOldData As CHelixData)

        Dim dblNewRotations As Double  'Number of rotations of the new data
        Dim dblOldRotations As Double  'Rotations of the old data.
        Dim bRotsChanged As Boolean
        Dim bFacettingNeeded As Boolean
        Dim bXSecChanged As Boolean
        Dim bProfilesRepositioned As Boolean
        Dim bProfileMirrored As Boolean    'if the profiles were mirrored
        'initializations
        bProfilesRepositioned = False
        bFacettingNeeded = False
        bRotsChanged = False

        'Figure out the number of rotations in the new data and the old data.
        dblNewRotations = GetDegrees(cNewData)
        dblOldRotations = GetDegrees(cOldData)

        'If the direction of rotation is changed, then the profiles should be mirrored.
        bProfileMirrored = (cNewData.DirectionReversed <> cOldData.DirectionReversed)

        'If this is a rotation change as opposed to some other thing...
        If (dblNewRotations > dblOldRotations Or (dblNewRotations = dblOldRotations And cNewData.DegreesBetweenProfiles < cOldData.DegreesBetweenProfiles)) Then
            'then we are gaining disks.
            bRotsChanged = True
            bFacettingNeeded = True
            ' AddProfiles already calls PositionProfiles, so the reposition block below is skipped
            ' once bFacettingNeeded is set.
            AddProfiles(cNewData, dblNewRotations, bProfileMirrored)
            bProfilesRepositioned = False
        End If

        If (dblNewRotations < dblOldRotations Or (dblNewRotations = dblOldRotations And cNewData.DegreesBetweenProfiles > cOldData.DegreesBetweenProfiles)) Then
            'then we are losing disks.
            bRotsChanged = True
            bFacettingNeeded = True
            RemoveProfiles(cNewData, dblNewRotations, bProfileMirrored)
            'Reset the flag
            bProfilesRepositioned = False
        End If

        'If the number of coils has changed, update the dialog. This accounts for
        'round off error in the conversions.
        If UIHelper.eHelixContext = UIHelper.ICHelix_Contexts.ICContext_Sizebox Then
            ' The spacing cancels out, so this is degrees / 360; for example 1080 degrees gives 3
            ' coils. It only runs when the change came from the size box.
            cNewData.Coils = (dblNewRotations / cOldData.DegreesBetweenProfiles) / (360 / cOldData.DegreesBetweenProfiles)
        End If

        'If the cross section type is "Select New", set it to "Custom".
        If cNewData.CrossSectionType = CHelixData.ICHelix_CrossSections.ICCrossSection_SelectNew Then
            cNewData.CrossSectionType = CHelixData.ICHelix_CrossSections.ICCrossSection_Custom
            bXSecChanged = True
        Else
            bXSecChanged = False
        End If

        'Reposition the profiles if the shape of the helix changed but the
        'number of rotations did not.
        If (cNewData.FitCrossSections <> cOldData.FitCrossSections Or _
            cNewData.DirectionReversed <> cOldData.DirectionReversed Or _
            cNewData.CrossSectionType <> cOldData.CrossSectionType Or _
            ValuesDifferent(cNewData.Radius(CHelixData.ICHelix_Radii.ICRadius_Base), cOldData.Radius(CHelixData.ICHelix_Radii.ICRadius_Base)) Or _
            ValuesDifferent(cNewData.Radius(CHelixData.ICHelix_Radii.ICRadius_Final), cOldData.Radius(CHelixData.ICHelix_Radii.ICRadius_Final)) Or _
            ValuesDifferent(cNewData.Pitch(CHelixData.ICHelix_Pitches.ICPitch_Initial), cOldData.Pitch(CHelixData.ICHelix_Pitches.ICPitch_Initial)) Or _
            ValuesDifferent(cNewData.Pitch(CHelixData.ICHelix_Pitches.ICPitch_Final), cOldData.Pitch(CHelixData.ICHelix_Pitches.ICPitch_Final)) Or _
            cNewData.RadiusMeasuredTo <> cOldData.RadiusMeasuredTo) And _
           dblNewRotations = dblOldRotations And Not bFacettingNeeded Then
            PositionProfiles(cNewData, bProfileMirrored)
            bProfilesRepositioned = False
            ' Forces the cross sections to be rebuilt in the next block, since repositioned
            ' profiles need their shapes refreshed.
            bXSecChanged = True
        End If
        'Reposition the cross section if the type of cross section changed.
        'this is true regardless of whether the number of profiles changed.
        If cNewData.CrossSectionType <> cOldData.CrossSectionType Or _
           ValuesDifferent(cNewData.CrossSectionDimension(1), cOldData.CrossSectionDimension(1)) Or _
           ValuesDifferent(cNewData.CrossSectionDimension(2), cOldData.CrossSectionDimension(2)) Or _
           cNewData.DirectionReversed <> cOldData.DirectionReversed Or _
           bRotsChanged Or bXSecChanged Then
            ChangeCrossSections(cNewData, bProfileMirrored)
            bProfilesRepositioned = False
        End If

        'If the operation type changed ...
        If cNewData.RemoveMaterial <> cOldData.RemoveMaterial Then
            bFacettingNeeded = True
            SetOperationType(cNewData)
            ' This is the only branch that sets the flag to True, so Helix.Update runs only after
            ' an operation type change.
            bProfilesRepositioned = True
        End If


        'Now if the helix is moving forward, update it
        If bProfilesRepositioned Then
            UIHelper.SetDisplayText(My.Resources.IDS_SB_UPDATING_HELIX)
            cNewData.Helix.Update()
        End If

        ' Runs on every dispatch, before the anchor is reset.
        UpdateSizebox(cNewData)

        'if the sizebox needs to be moved do that easy thing here...
        If cNewData.ResetAnchor = True Then
            ResetAnchor(cNewData, bProfileMirrored)
            ' The flag is cleared once it has been consumed, so a later dispatch does not move the
            ' anchor again.
            cNewData.ResetAnchor = False
        End If

        UIHelper.SetDisplayText(My.Resources.IDS_SB_FACETTING)
        ' Runs last, once the geometry, anchor and size box have been updated.
        cNewData.SetDataLocally(Initialize.tApp.objPage)

    End Sub

    ''' <summary>
    ''' The anchor X is the first profile's X plus the value GetFinalRadius derives from the base
    ''' radius. Y is zeroed and Z is taken from the profile. The profiling component must hold at
    ''' least one shape, since the COM collections are 1-based.
    ''' </summary>
    Public Sub ResetAnchor(ByRef cData As CHelixData, ByRef bMirrorProfiles As Boolean)
        ' Get data
        Dim iProfile As Object = cData.Helix.Components(DordaTra.EyeShapeComponentTypes.eiShapeComponentTypeProfiling).Item(1).Shapes.Item(1)


        Dim cProfile As New ICAOCommon.ICPosition
        'Profiling is always Absolute
        cProfile.Shape = iProfile
        cProfile.GetShapePosition()

        Dim cAnchor As New ICAOCommon.ICPosition
        cAnchor.Shape = cData.Helix
        cAnchor.GetAnchorPosition()

        cAnchor.AnchorPosY = 0
        cAnchor.AnchorPosX = cProfile.PosX + GetFinalRadius(cData.Radius(CHelixData.ICHelix_Radii.ICRadius_Base), cData, bMirrorProfiles)
        cAnchor.AnchorPosZ = cProfile.PosZ
        cAnchor.SetAnchorPosition()

        cProfile = Nothing

    End Sub

    ''' <summary>
    ''' Returns one profile per DegreesBetweenProfiles step plus one closing profile, rounded up,
    ''' with a minimum of two. For example, 720 / 90 + 1 = 9 and 700 / 90 + 1 = 8.78, which rounds
    ''' up to 9. Zero degrees gives 1, which is raised to 2.
    ''' </summary>
    Private Function GetIdealNumberOfProfiles(ByRef dRotations As Double, ByRef pData As CHelixData) As Integer
        Dim dProfiles As Double
        Dim iProfiles As Integer

        dProfiles = (dRotations / pData.DegreesBetweenProfiles) + 1
        If Int(dProfiles) <> dProfiles Then
            iProfiles = Int(dProfiles) + 1
        Else
            iProfiles = Int(dProfiles)
        End If
        If iProfiles < 2 Then
            iProfiles = 2
        End If

        GetIdealNumberOfProfiles = iProfiles
    End Function

    Public Sub AddProfiles(ByRef cData As CHelixData, ByRef dblRotations As Double, ByRef bMirrorProfile As Boolean)
        'This function will add profiles to the disk

        ' determine number of profiles
        Profiles.AddProfiles(cData, GetIdealNumberOfProfiles(dblRotations, cData), bMirrorProfile)
        PositionProfiles(cData, bMirrorProfile)

    End Sub
    Public Sub RemoveProfiles(ByRef cData As CHelixData, ByRef dblRotations As Double, ByRef bMirrorProfiles As Boolean)
        'This function will remove profiles from the disk

        Profiles.RemoveProfiles(cData.Helix, GetIdealNumberOfProfiles(dblRotations, cData))
        PositionProfiles(cData, bMirrorProfiles)

    End Sub

    ''' <summary>
    ''' Returns the total sweep in degrees, not turns. With variable pitch the mean of the initial
    ''' and final pitch is used; for example height 30 with pitches 2 and 4 has a mean of 3, giving
    ''' 10 turns or 3600 degrees. Because this is floating-point division, a zero pitch yields
    ''' infinity or NaN instead of raising an error.
    ''' </summary>
    Public Function GetDegrees(ByRef cData As CHelixData) As Double
        If cData.PitchCalculation = CALC_P_UNIFORM Then
            GetDegrees = cData.Height / cData.Pitch(CHelixData.ICHelix_Pitches.ICPitch_Initial) * 360
        Else
            ' When the two pitches are equal, variable pitch reduces to the uniform formula.
            If cData.Pitch(CHelixData.ICHelix_Pitches.ICPitch_Initial) <> cData.Pitch(CHelixData.ICHelix_Pitches.ICPitch_Final) Then
                GetDegrees = cData.Height / (0.5 * (cData.Pitch(CHelixData.ICHelix_Pitches.ICPitch_Final) - cData.Pitch(CHelixData.ICHelix_Pitches.ICPitch_Initial)) + cData.Pitch(CHelixData.ICHelix_Pitches.ICPitch_Initial)) * 360
            Else
                GetDegrees = cData.Height / cData.Pitch(CHelixData.ICHelix_Pitches.ICPitch_Initial) * 360
            End If
        End If
    End Function

    Public Sub SetOperationTypeLoft(ByRef cData As CHelixData)
        'Set the type of operation dependent of remove material setting
        Dim ioSolidComp As Object     'Solid Component of loft shape

        'first, get the loft feature from the current node
        'if there isn't already a solid component, create one.
        'If the loft feature has more than one solid component, that
        'is trouble. Resort to the first solid component.
        If cData.Helix.Components(DordaTra.EyeShapeComponentTypes.eiShapeComponentTypeSolid).Count = 0 Then
            ' A solid component is created if none exists; otherwise the first one is used.
            ioSolidComp = cData.Helix.Components(DordaTra.EyeShapeComponentTypes.eiShapeComponentTypeSolid).Add
        Else
            ioSolidComp = cData.Helix.Components(DordaTra.EyeShapeComponentTypes.eiShapeComponentTypeSolid).Item(1)
        End If

        If cData.RemoveMaterial Then
            'Set to remove material
            ioSolidComp.Variable(DordaTra.EyeSolidComponentVariables.eiSolidOperationType).Value = DordaTra.EyeShapeOperationTypes.eiShapeOperationTypeCut
        Else
            'Set to ADD material
            ioSolidComp.Variable(DordaTra.EyeSolidComponentVariables.eiSolidOperationType).Value = DordaTra.EyeShapeOperationTypes.eiShapeOperationTypeFuse
        End If

    End Sub

    'This function updates the Sizebox on a loft helix
    Public Sub UpdateSizebox(ByRef cData As CHelixData)

        'Update the sizebox for the loft

        'Get the shapes
        Dim ioHelix As Object       'Object for the shape
        Dim ioSizebox As Object     'Object for sizebox
        Dim ioPositionAnchor As Object   'Object for Positioning/anchor

        ioHelix = cData.Helix
        ioSizebox = ioHelix.Components(DordaTra.EyeShapeComponentTypes.eiShapeComponentTypeSizebox).Item(1)
        ioPositionAnchor = ioHelix.Components(DordaTra.EyeShapeComponentTypes.eiShapeComponentTypePositionAndAnchor).Item(1)

        'set the behavior to autoFit
        'this call also preserves the predominant anchor point.
        'hmm. The predominant anchor point doesn't play a role in Helix
        'and has the unfortunate side affect of locking down the anchor
        'point to a very odd location (the center of the bounding box
        'of the profiles).
        ioHelix.ResetSizeBox()
        'Check to see if the custom profile has been changed.
        'if it has been changed, then go through the profiles and
        'Remove the sizebox expressions
        If cData.CrossSectionType = CHelixData.ICHelix_CrossSections.ICCrossSection_Custom Then
            ClearProfileSizeboxExpressions(cData)
        End If
        ioSizebox.Variable(DordaTra.EyeSizeboxComponentVariables.eiSizeboxXCenterLocation).Value = 0
        ioSizebox.Variable(DordaTra.EyeSizeboxComponentVariables.eiSizeboxYCenterLocation).Value = 0
        ioSizebox.Variable(DordaTra.EyeSizeboxComponentVariables.eiSizeboxZCenterLocation).Value = 0
        ioSizebox.Variable(DordaTra.EyeSizeboxComponentVariables.eiSizeboxRadialOrDiametric).Value = 3
        'set to bottom face
        ioPositionAnchor.Variable(DordaTra.EyePositionAndAnchorComponentVariables.eiPositionAndAnchorStartingFace).Value = 0

        ioSizebox.Variable(DordaTra.EyeSizeboxComponentVariables.eiSizeboxUpperLimit).Value = 1 'ICAutoSpaceTrue

        'Now reposition the sizebox for everything to be happy.
        cData.UpdateSizeboxDimensions()

    End Sub

    'This function removes profile sizebox expressions. Because
    'the custom profile has been changed.
    Public Sub ClearProfileSizeboxExpressions(ByRef cData As CHelixData)

        Dim iProfilingFolder As Object ' Shape object for the profiling folder
        Dim iProfile As Object 'Shape object for the profile to be edited
        Dim iSizebox As Object 'Sizebox component object
        Dim iVar As Object  'variable on the sizebox component
        Dim i As Integer 'looping index
        Dim j As Integer  'index for cross section
        Dim iProfileCount As Integer 'number of profiles
        Dim dblValue As Double  'Value

        iProfilingFolder = cData.Helix.Components(DordaTra.EyeShapeComponentTypes.eiShapeComponentTypeProfiling).Item(1)
        'Loop through the profiles and fix their sizeboxes.
        iProfileCount = iProfilingFolder.Shapes.Count

        ' Walks every profile in the profiling component. Profiles that have no size box are
        ' skipped.
        For i = 1 To iProfileCount
            iProfile = iProfilingFolder.Shapes.Item(i)
            If iProfile.Components(DordaTra.EyeShapeComponentTypes.eiShapeComponentTypeSizebox).Count <> 0 Then
                'Get the sizebox component
                iSizebox = iProfile.Components(DordaTra.EyeShapeComponentTypes.eiShapeComponentTypeSizebox).Item(1)

                'Run through the sizebox variables. If they are controlled by an expression then
                'set the value to the current value and then clear the expression.
                For j = 1 To 3
                    iVar = iSizebox.Variable(j)
                    ' Each expression is replaced by the text of its current value, for example an
                    ' expression evaluating to 10 becomes "10". The profile keeps its present size
                    ' but no longer follows the expression. The value is read before the
                    ' expression is overwritten.
                    If Len(iVar.Expression) <> 0 Then
                        dblValue = iSizebox.Variable(j).Value
                        iSizebox.Variable(j).Expression = CStr(dblValue)
                        iSizebox.Variable(j).Value = dblValue
                    End If
                Next

            End If

        Next

        iProfilingFolder = Nothing
        iProfile = Nothing
        iSizebox = Nothing

    End Sub
    ''' <summary>
    ''' Returns False only when the values are strictly within DLG_TOLERANCE of each other. For
    ''' example 1.0 and 1.0000000005 are equal, while 1.0 and 1.000000002 differ. A difference of
    ''' exactly the tolerance counts as different, and NaN always compares as different.
    ''' </summary>
    Public Function ValuesDifferent(ByRef dblOne As Double, ByRef dblTwo As Double) As Boolean
        Dim bDifferent As Boolean

        If (dblOne + DLG_TOLERANCE) > dblTwo And (dblOne - DLG_TOLERANCE) < dblTwo Then
            bDifferent = False
        Else
            bDifferent = True
        End If

        ValuesDifferent = bDifferent

    End Function

    'This function returns the helix angle from a helix. This is NOT the pitch
    'angle it is the angle measured from the Z+ Axis. What is returned is the
    'complement of the angle between the side of the helix and the z+ axis.
    Public Function GetHelixAngle(ByRef cData As CHelixData) As Double
        Dim radius1 As Double   'Base radius
        Dim radius2 As Double  'Final Radius
        Dim height1 As Double  'Height
        Dim breturn As Double 'return value

        radius1 = cData.Radius(CHelixData.ICHelix_Radii.ICRadius_Base)
        radius2 = cData.Radius(CHelixData.ICHelix_Radii.ICRadius_Final)
        height1 = cData.Height

        If radius1 = radius2 Then
            breturn = 90
        ElseIf radius1 > radius2 Then
            breturn = Math.Atan((radius1 - radius2) / (height1))
            breturn = 90 + (breturn * (180 / PI))
        Else
            breturn = Math.Atan((radius2 - radius1) / (height1))
            breturn = 90 - (breturn * (180 / PI))
        End If

        GetHelixAngle = breturn

    End Function
#End Region

#Region "Generic Sizebox Functions"
    Public Sub DispatchHelix(ByRef cNewData As CHelixData, ByRef cOldData As CHelixData)
        ' Chooses the handler from the old data's shape type. Any other type does nothing.
        Select Case CInt(cOldData.Helix.Type)
            Case DordaTra.EyeShapeTypes.eiShapeTypeShapeWithFeatures
                DispatchHelixLoft(cNewData, cOldData)
            Case DordaTra.EyeShapeTypes.eiShapeTypeSweep
                DispatchHelixSweep(cNewData, cOldData)
        End Select
    End Sub
#End Region

#Region "Sweep handlers"
    Public Sub DispatchHelixSweep(ByRef cNewData As CHelixData, ByRef cOldData As CHelixData)
        Dim dblNewRotations As Double  'Number of rotations of the new data
        Dim dblOldRotations As Double  'Rotations of the old data.
        Dim bRotsChanged As Boolean
        Dim bXSecChanged As Boolean
        ' Holds its default False when passed to ChangeSweepCrossSection, which builds the section unreversed.
        ' It is set from DirectionReversed only just before ResetAnchorSweep.
        Dim privateLeftPosition As Boolean

        'initializations
        bRotsChanged = False
        'figure out rotations
        dblNewRotations = GetDegrees(cNewData)
        dblOldRotations = GetDegrees(cOldData)

        ' Uses an exact comparison, unlike the tolerance-based ValuesDifferent checks.
        If dblNewRotations <> dblOldRotations Then bRotsChanged = True

        'If the number of coils has changed, update the dialog. This accounts for
        'round off error in the conversions.
        If UIHelper.eHelixContext = UIHelper.ICHelix_Contexts.ICContext_Sizebox Then
            ' For example, 1080 degrees gives 3 coils.
            cNewData.Coils = dblNewRotations / 360
        End If

        'If the cross section type is "Select New", set it to "Custom" to set "Autofill" as default.
        If cNewData.CrossSectionType = CHelixData.ICHelix_CrossSections.ICCrossSection_SelectNew Then
            cNewData.CrossSectionType = CHelixData.ICHelix_CrossSections.ICCrossSection_Custom
            bXSecChanged = True
        Else
            bXSecChanged = False
        End If
        'If below items are changed, reposition all profiles.
        If cNewData.FitCrossSections <> cOldData.FitCrossSections Or _
           cNewData.DirectionReversed <> cOldData.DirectionReversed Or _
           cNewData.CrossSectionType <> cOldData.CrossSectionType Or _
           ValuesDifferent(cNewData.Radius(CHelixData.ICHelix_Radii.ICRadius_Base), cOldData.Radius(CHelixData.ICHelix_Radii.ICRadius_Base)) Or _
           ValuesDifferent(cNewData.Radius(CHelixData.ICHelix_Radii.ICRadius_Final), cOldData.Radius(CHelixData.ICHelix_Radii.ICRadius_Final)) Or _
           ValuesDifferent(cNewData.Pitch(CHelixData.ICHelix_Pitches.ICPitch_Initial), cOldData.Pitch(CHelixData.ICHelix_Pitches.ICPitch_Initial)) Or _
           ValuesDifferent(cNewData.Pitch(CHelixData.ICHelix_Pitches.ICPitch_Final), cOldData.Pitch(CHelixData.ICHelix_Pitches.ICPitch_Final)) Or _
           dblNewRotations <> dblOldRotations Or _
           cNewData.RadiusMeasuredTo <> cOldData.RadiusMeasuredTo Or _
           bXSecChanged Then
            'Set the X section position using the absolute anchor
            PositionSweepProfile(cNewData, cNewData.DirectionReversed)
            ' Cleared here and then set again by the cross-section block, which always runs
            ' because bXSecChanged is True. A repositioned sweep therefore always reaches
            ' UpdateHelix.
            bRotsChanged = False
            bXSecChanged = True
        End If
        'Reposition the cross section if the type of cross section changed.
        'this is true regardless of whether the number of profiles changed.
        If cNewData.CrossSectionType <> cOldData.CrossSectionType Or _
           (ValuesDifferent(cNewData.CrossSectionDimension(1), cOldData.CrossSectionDimension(1))) Or _
           (ValuesDifferent(cNewData.CrossSectionDimension(2), cOldData.CrossSectionDimension(2))) Or _
           bXSecChanged Then
            ChangeSweepCrossSection(cNewData, privateLeftPosition)
            bRotsChanged = True
            'reset the anchor point for the sizebox
            cNewData.ResetAnchor = True
        End If
        If cNewData.RemoveMaterial <> cOldData.RemoveMaterial Then
            ' first, set the operation type 
            SetOperationType(cNewData)
            ' An operation type change alone is enough to rebuild the helix.
            bRotsChanged = True
        End If

        'Now if the helix is moving forward, update it
        If bRotsChanged Then
            Dim privateCoils As Double
            Dim privatePitch1 As Double
            Dim privatePitchRatio As Double
            Dim privateRadius1 As Double
            Dim privateAngle1 As Double
            Dim privateRotation As Boolean
            Dim privateMeasuretoIndex As Double
            privateCoils = cNewData.Coils
            privatePitch1 = cNewData.Pitch(CHelixData.ICHelix_Pitches.ICPitch_Initial)
            ' For example, pitches 2 and 4 give a ratio of 2. An initial pitch of zero makes the
            ' ratio infinite or NaN.
            privatePitchRatio = cNewData.Pitch(CHelixData.ICHelix_Pitches.ICPitch_Final) / cNewData.Pitch(CHelixData.ICHelix_Pitches.ICPitch_Initial)
            privateRadius1 = cNewData.Radius(CHelixData.ICHelix_Radii.ICRadius_Base)
            ' Passes the complement of RadiusAngle; for example, a RadiusAngle of 10 gives 80.
            privateAngle1 = 90 - cNewData.RadiusAngle
            ' UpdateHelix receives the inverse of DirectionReversed.
            privateRotation = Not (cNewData.DirectionReversed)
            privateMeasuretoIndex = cNewData.RadiusMeasuredTo

            Dim privateSection As Short     'Section type
            Dim privateFacet As Boolean          'If facets are on
            Dim privateWidth As Double      'Cross section width
            Dim privateHeight As Double     'Cross section height

            privateSection = cNewData.CrossSectionType
            privateFacet = cNewData.FitCrossSections
            If cNewData.CrossSectionType <> CHelixData.ICHelix_CrossSections.ICCrossSection_Custom Then
                privateWidth = cNewData.CrossSectionDimension(1)
                privateHeight = cNewData.CrossSectionDimension(2)
            Else
                ' Custom sections take their size from the profile's bounding box. For example,
                ' XMin -1 and XMax 3 give a width of 4.
                privateWidth = cNewData.ProfileBoundingBox(CHelixData.ICHelix_CustXSecDims.ICHelixDim_XMax) - _
                                    cNewData.ProfileBoundingBox(CHelixData.ICHelix_CustXSecDims.ICHelixDim_XMin)
                privateHeight = cNewData.ProfileBoundingBox(CHelixData.ICHelix_CustXSecDims.ICHelixDim_YMax) - _
                                    cNewData.ProfileBoundingBox(CHelixData.ICHelix_CustXSecDims.ICHelixDim_YMin)

            End If

            ' Compensate Value Slightly '
            Select Case cNewData.RadiusMeasuredTo
                Case CHelixData.ICHelix_MeasureTo.ICRadiusMeasuredInside
                    privateRadius1 = privateRadius1
                Case CHelixData.ICHelix_MeasureTo.ICRadiusMeasuredOutside
                    If cNewData.CrossSectionType <> CHelixData.ICHelix_CrossSections.ICCrossSection_Custom Then
                        privateRadius1 = privateRadius1 - cNewData.CrossSectionDimension(1)
                    Else
                        privateRadius1 = privateRadius1 - (cNewData.ProfileBoundingBox(CHelixData.ICHelix_CustXSecDims.ICHelixDim_XMax) - cNewData.ProfileBoundingBox(CHelixData.ICHelix_CustXSecDims.ICHelixDim_XMin))
                    End If
                Case CHelixData.ICHelix_MeasureTo.ICRadiusMeasuredCenter
                    If cNewData.CrossSectionType <> CHelixData.ICHelix_CrossSections.ICCrossSection_Custom Then
                        privateRadius1 = privateRadius1 - (cNewData.CrossSectionDimension(1) / 2)
                    Else
                        privateRadius1 = privateRadius1 - ((cNewData.ProfileBoundingBox(CHelixData.ICHelix_CustXSecDims.ICHelixDim_XMax) - cNewData.ProfileBoundingBox(CHelixData.ICHelix_CustXSecDims.ICHelixDim_XMin)) / 2)
                    End If
            End Select

            UIHelper.SetDisplayText(My.Resources.IDS_SB_UPDATING_HELIX)

            'update helix and facet if required
            cNewData.Helix.UpdateHelix( _
                            privateCoils, _
                            privatePitch1, _
                            privatePitchRatio, _
                            privateRadius1, _
                            privateAngle1, _
                            privateRotation, _
                            privateSection, _
                            privateFacet, _
                            privateWidth, _
                            privateHeight)
        End If


        ' In the sweep path the size box is updated before the anchor is reset. The loft path uses
        ' the same order.
        UpdateSizeboxSweep(cNewData)

        privateLeftPosition = cNewData.DirectionReversed
        If cNewData.ResetAnchor = True Then
            ResetAnchorSweep(cNewData, privateLeftPosition)
            cNewData.ResetAnchor = False
        End If

        UIHelper.SetDisplayText(My.Resources.IDS_SB_FACETTING)
        cNewData.SetDataLocally(Initialize.tApp.objPage)

    End Sub

    ''' <summary>
    ''' The anchor X is the sweep profile's X plus the value GetFinalRadius derives from the base
    ''' radius, plus an offset for custom sections. Y is zeroed and Z is taken from the profile.
    ''' </summary>
    Public Sub ResetAnchorSweep(ByRef cData As CHelixData, ByRef bMirrorProfiles As Boolean)
        Dim dblProfileOffset As Double
        ' Get data
        Dim iProfile As Object = cData.Helix.Components(DordaTra.EyeShapeComponentTypes.eiShapeComponentTypeSweepPath).Item(1).Profile

        Dim cProfile As New ICAOCommon.ICPosition
        'Profiling is always Absolute
        cProfile.Shape = iProfile
        cProfile.GetShapePosition()

        Dim cAnchor As New ICAOCommon.ICPosition
        cAnchor.Shape = cData.Helix
        cAnchor.GetAnchorPosition()
        'Set the offset for custom cross sections.
        'If the measure to is the center, then the offset is half the crosssection
        ' adjust "X" for cross section offset
        If (cData.CrossSectionType = CHelixData.ICHelix_CrossSections.ICCrossSection_Custom) Then
            Select Case cData.RadiusMeasuredTo
                Case CHelixData.ICHelix_MeasureTo.ICRadiusMeasuredInside, _
                     CHelixData.ICHelix_MeasureTo.ICRadiusMeasuredOutside
                    dblProfileOffset = 0
                Case CHelixData.ICHelix_MeasureTo.ICRadiusMeasuredCenter
                    dblProfileOffset = (-cData.CrossSectionDimension(1) / 2)
            End Select
        End If

        ' set position
        cAnchor.AnchorPosY = 0
        cAnchor.AnchorPosX = cProfile.PosX + GetFinalRadius(cData.Radius(CHelixData.ICHelix_Radii.ICRadius_Base), cData, bMirrorProfiles) + dblProfileOffset
        cAnchor.AnchorPosZ = cProfile.PosZ
        cAnchor.SetAnchorPosition()

        cProfile = Nothing
        cAnchor = Nothing

    End Sub

    Public Sub UpdateSizeboxSweep(ByRef cData As CHelixData)
        'Update the sizebox for the sweep

        'Get the shapes
        Dim iHelix As Object      'Object for the shape
        Dim iSizebox As Object     'Object for sizebox
        Dim iPositionAnchor As Object   'Object for Positioning/anchor

        iHelix = cData.Helix
        iSizebox = iHelix.Components(DordaTra.EyeShapeComponentTypes.eiShapeComponentTypeSizebox).Item(1)
        iPositionAnchor = iHelix.Components(DordaTra.EyeShapeComponentTypes.eiShapeComponentTypePositionAndAnchor).Item(1)

        'set the behavior to autoFit
        'this call also preserves the predominant anchor point.
        'hmm. The predominant anchor point doesn't play a role in Helix
        'and has the unfortunate side affect of locking down the anchor
        'point to a very odd location (the center of the bounding box
        'of the profiles).
        iHelix.ResetSizeBox()

        'Check to see if the custom profile has been changed.
        'if it has been changed, then go through the profiles and
        'Remove the sizebox expressions
        If cData.CrossSectionType = CHelixData.ICHelix_CrossSections.ICCrossSection_Custom Then
            ClearProfileSizeboxExpressionsSweep(cData)
        End If

        iSizebox.Variable(DordaTra.EyeSizeboxComponentVariables.eiSizeboxXCenterLocation).Value = 0
        iSizebox.Variable(DordaTra.EyeSizeboxComponentVariables.eiSizeboxYCenterLocation).Value = 0
        iSizebox.Variable(DordaTra.EyeSizeboxComponentVariables.eiSizeboxZCenterLocation).Value = 0
        iSizebox.Variable(DordaTra.EyeSizeboxComponentVariables.eiSizeboxRadialOrDiametric).Value = 3
        'set to bottom face
        iPositionAnchor.Variable(DordaTra.EyePositionAndAnchorComponentVariables.eiPositionAndAnchorStartingFace).Value = 0

        iSizebox.Variable(DordaTra.EyeSizeboxComponentVariables.eiSizeboxUpperLimit).Value = 1 'ICAutoSpaceTrue

        'Now reposition the sizebox for everything to be happy.
        cData.UpdateSizeboxDimensions()

    End Sub

    'This function removes profile sizebox expressions. Because
    'the custom profile has been changed.
    Public Sub ClearProfileSizeboxExpressionsSweep(ByRef cData As CHelixData)

        Dim iProfilingFolder As Object ' Shape object for the profile
        Dim iSizebox As Object 'Sizebox component object
        Dim iVar As Object  'variable on the sizebox component
        Dim j As Integer  'index for cross section
        Dim dblValue As Double  'Value

        iProfilingFolder = cData.Helix.Components(DordaTra.EyeShapeComponentTypes.eiShapeComponentTypeSweepPath).Item(1).Profile
        'Fix the sizebox of the profile.
        If iProfilingFolder.Components(DordaTra.EyeShapeComponentTypes.eiShapeComponentTypeSizebox).Count <> 0 Then
            'Get the sizebox component
            iSizebox = iProfilingFolder.Components(DordaTra.EyeShapeComponentTypes.eiShapeComponentTypeSizebox).Item(1)

            'Run through the sizebox variables. If they are controlled by an expression then
            'set the value to the current value and then clear the expression.
            For j = 1 To 3
                iVar = iSizebox.Variable(j)
                If Len(iVar.Expression) <> 0 Then
                    dblValue = iSizebox.Variable(j).Value
                    iSizebox.Variable(j).Expression = CStr(dblValue)
                    iSizebox.Variable(j).Value = dblValue
                End If
            Next

        End If

        iProfilingFolder = Nothing
        iSizebox = Nothing

    End Sub

    ''' <summary>
    ''' Chooses the handler from the helix shape type. Any other type does nothing.
    ''' </summary>
    Public Sub SetOperationType(ByRef cData As CHelixData)
        Select Case CInt(cData.Helix.Type)
            Case DordaTra.EyeShapeTypes.eiShapeTypeShapeWithFeatures
                SetOperationTypeLoft(cData)
            Case DordaTra.EyeShapeTypes.eiShapeTypeSweep
                SetOperationTypeSweep(cData)
        End Select
    End Sub
    'This function sets the operation type.
    Public Sub SetOperationTypeSweep(ByRef cData As CHelixData)
        'Set the type of operation dependent of remove material setting
        Dim iSolidComp As Object   'Solid Component of sweep

        'first, get the loft feature from the current node
        'if there isn't already a solid component, create one.
        'we know there can only be one solid component because it is a sweep loft

        If cData.Helix.Components(DordaTra.EyeShapeComponentTypes.eiShapeComponentTypeSolid).Count = 0 Then
            iSolidComp = cData.Helix.Components(DordaTra.EyeShapeComponentTypes.eiShapeComponentTypeSolid).Add
        Else
            iSolidComp = cData.Helix.Components(DordaTra.EyeShapeComponentTypes.eiShapeComponentTypeSolid).Item(1)
        End If

        If cData.RemoveMaterial Then
            'Set to remove material
            iSolidComp.Variable(DordaTra.EyeSolidComponentVariables.eiSolidOperationType).Value = DordaTra.EyeShapeOperationTypes.eiShapeOperationTypeCut
        Else
            'Set to ADD material
            iSolidComp.Variable(DordaTra.EyeSolidComponentVariables.eiSolidOperationType).Value = DordaTra.EyeShapeOperationTypes.eiShapeOperationTypeFuse
        End If


    End Sub
#End Region

End Module
