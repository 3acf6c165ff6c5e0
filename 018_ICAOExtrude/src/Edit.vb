Option Explicit On

Imports DordaTra
Imports ICAOCommon

''' <summary>
''' Edits an existing 2D extrude: frmEdit shows its height, taper, wall thickness, midplane and
''' direction, and each change goes onto the shape at once. Cancel puts the values read at the
''' start back.
''' </summary>
Module Edit

    ' One instance for the whole edit, so the depth ratios UpdateExtrude reads on its first call
    ' stay those of the extrude as it was opened.
    Private cEditExtrude As ICExtrude

    Sub Edit2DExtrude(ByVal objShape As Object)

        Dim objUtils As New UnitUtils
        Dim objSolid As Object
        Dim dblDepth1 As Double
        Dim dblDepth2 As Double

        objEditShape = objShape
        tInitializeData.objDefinitionShape = objShape
        tInitializeData.objAppInstance = objShape.Application
        tInitializeData.objPage = objShape.Application.ActivePage

        cEditExtrude = New ICExtrude
        Call cEditExtrude.InitializePage(tInitializeData.objPage)
        objEditSweepComponent = objShape.Components(EyeShapeComponentTypes.eyeComponentSketch).Item(1)

        ' Read the extrude as it is: a midplane extrude has a second depth.
        objSolid = objShape.Components(EyeShapeComponentTypes.eyeComponentSolid).Item(1)
        dblDepth1 = objSolid.Variable(EyeSolidComponentVariables.eyeVariableDepth).Value
        dblDepth2 = objSolid.Variable(EyeSolidComponentVariables.eyeVariableDepth2).Value

        With tEditFormData
            .dblHeight = dblDepth1 + dblDepth2
            .bMidplane = dblDepth2 > 0
            .dblTaper = objSolid.Variable(EyeSolidComponentVariables.eyeVariableDraftAngle).Value
            If objSolid.Variable(EyeSolidComponentVariables.eyeVariableShellType).Value = EyeIntellishapeShellingTypes.eyeShellingShelled Then
                .dblWallThickness = objSolid.Variable(EyeSolidComponentVariables.eyeVariableWallThickness).Value
            Else
                .dblWallThickness = 0
            End If
            ' The direction box turns the extrude from the way it points now.
            .bReverseExtrude = False
        End With
        bExtrudeIsReversed = False
        Call CopyEditFormData(tEditFormData, tCancelData)

        ' Create the edit form
        objEditForm = New frmEdit
        Call objEditForm.InitializeExpressionServer()

        tInitializeData.lngAngleUnits = objUtils.GetPageAngleUnits(tInitializeData.objPage)
        tInitializeData.lngLengthUnits = objUtils.GetPageLengthUnits(tInitializeData.objPage)
        Call SetFormUnits(tInitializeData.lngAngleUnits, tInitializeData.lngLengthUnits)

        Call objEditForm.SetFieldValue(FIELD_HEIGHT, tEditFormData.dblHeight)
        Call SetEditChkTaper(tEditFormData.dblTaper <> 0)
        Call SetEditChkShell(tEditFormData.dblWallThickness > 0)
        Call SetEditExtrudeMidPlane(tEditFormData.bMidplane)

        Call objEditForm.SetServerStatus(True)
        Call objEditForm.ShowDialog()

        cEditExtrude = Nothing

    End Sub

    Sub UpdateShape(ByVal lngItem As Integer)

        Dim objProfile As Object

        With cEditExtrude
            .Height = tEditFormData.dblHeight
            .TaperAngle = tEditFormData.dblTaper
            .WallThickness = tEditFormData.dblWallThickness
            If tEditFormData.bMidplane Then
                .ExtrudeType = ICExtrude.ICExtrudeTypes.EXTRUDE_MIDPLANE
            Else
                .ExtrudeType = ICExtrude.ICExtrudeTypes.EXTRUDE_BLIND
            End If
        End With

        ' bExtrudeIsReversed still holds the direction before this change. A half turn about X
        ' points the extrude the other way, and its profile is mirrored to keep the outline in
        ' place, as Create does.
        If (lngItem = ITEM_DIRECTION Or lngItem = ITEM_ALL) And tEditFormData.bReverseExtrude <> bExtrudeIsReversed Then
            objEditShape.Rotate(EyePositionAndAnchorComponentVariables.eyeVariableStartingX, PI)
            objProfile = objEditSweepComponent.Profile
            Call cEditExtrude.GetProfileFromShape(objProfile.Components(EyeShapeComponentTypes.eyeComponentPath))
            Call cEditExtrude.DeletePaths(objProfile.Components(EyeShapeComponentTypes.eyeComponentPath))
            Call cEditExtrude.MirrorProfileAboutAxis(1)
            Call cEditExtrude.SetProfileData(objProfile)
        End If

        Call cEditExtrude.UpdateExtrude(objEditShape)
        Call tInitializeData.objPage.Update()

    End Sub

End Module
