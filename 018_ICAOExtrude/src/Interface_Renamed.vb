' Holds the shared state and handlers behind an extrude creation form (objUIform) and an extrude
' edit form (objEditForm). In creation mode, SetDefinitionShape leads UpdatePreview to load a 2D
' sketch into cPreviewExtrude and place it under a scratch part built by SetExtrudePosition. The
' other setters write tExtrudeFormData and call UpdatePreview, which pushes the value into
' cPreviewExtrude and rebuilds the preview geometry only when something changed. ClickOK then
' commits according to the creation mode, and ClickCancel deletes the scratch part. In edit mode
' the handlers write tEditFormData and call UpdateShape, and cancelling restores the tCancelData
' snapshot.
Option Strict Off
Option Explicit On

Imports System.Math
Imports System.Windows.Forms
Imports DordaTra
Imports ICAOCommon
Imports ICAOCommon.Utils

Module Interface_Renamed

	''' <summary>
	''' Used by ValidateField to bound radian taper angles to the open range -PI/2 to PI/2.
	''' </summary>
	Public Const PI As Double = 3.14159265358979

	''' <summary>
	''' Field identifiers passed to the forms' SetFieldValue, AddFieldFlag and RemoveFieldFlag, and
	''' received as UserID by ValidateField.
	''' </summary>
	Public Const FIELD_HEIGHT As Short = 1
	Public Const FIELD_THICKNESS As Short = 2
	Public Const FIELD_ANGLE As Short = 3

	Public Const CMD_CONTEXT_OK As Short = 1
	Public Const CMD_CONTEXT_CANCEL As Short = 2

	Public Const VALIDATION_OK As Short = 1
	Public Const VALIDATION_ERROR As Short = 2

	''' <summary>
	''' Values stored in lngExtrudeType; SetExtrudeType and UpdatePreview act on EXTRUDE_TYPE_BLIND
	''' and leave the other two without any form or preview changes.
	''' </summary>
	Public Const EXTRUDE_TYPE_BLIND As Short = 1
	Public Const EXTRUDE_TYPE_NEXTFACE As Short = 2
	Public Const EXTRUDE_TYPE_THROUGHPART As Short = 3

	''' <summary>
	''' In ClickOK, NEWPART keeps the scratch preview part as the result, while ADDMATERIAL and
	''' REMOVEMATERIAL insert the preview into the history of the selected scene part.
	''' </summary>
	Public Const EXTRUDE_CREATION_NEWPART As Short = 1
	Public Const EXTRUDE_CREATION_ADDMATERIAL As Short = 2
	Public Const EXTRUDE_CREATION_REMOVEMATERIAL As Short = 3

	''' <summary>
	''' Tell UpdatePreview which property changed so it can decide whether to rebuild; ITEM_BASE
	''' checks taper, wall thickness and height together, and ITEM_ALL changes no preview property.
	''' </summary>
	Public Const ITEM_DEFINITION As Short = 1
	Public Const ITEM_TAPER As Short = 2
	Public Const ITEM_WALL_THICKNESS As Short = 3
	Public Const ITEM_DEPTH As Short = 4
	Public Const ITEM_DIRECTION As Short = 5
	Public Const ITEM_EXTRUDE_TYPE As Short = 6
    Public Const ITEM_ALL As Short = 7
    Public Const ITEM_BASE As Short = 8

    ''' <summary>
    ''' Creation form values; lngDefinitionShape indexes obj2DShapes and is one more than the
    ''' definition combo's SelectedIndex, and lngParentIndex is a 1-based part index, or 0 when no
    ''' part exists.
    ''' </summary>
    Public Structure typExtrudeFormData
		Dim dblTaperAngle As Double
        Dim dblWallThickness As Double
        Dim dblHeight As Double
        Dim lngDefinitionShape As Integer
		Dim lngShapeIndex As Integer
        Dim lngExtrudeType As Integer
        Dim lngExtrudeCreation As Integer
        Dim lngParentIndex As Integer
        Dim bMidplane As Boolean
        Dim bReverseExtrude As Boolean
    End Structure

    ''' <summary>
    ''' Edit form values; tCancelData holds a copy that ClickEditCancel restores.
    ''' </summary>
    Public Structure typEditFormData
        Dim dblHeight As Double
        Dim dblTaper As Double
        Dim dblWallThickness As Double
        Dim dblExtrudeUpRatio As Double
        Dim dblExtrudeDownRatio As Double
        Dim bReverseExtrude As Boolean
        Dim bMidplane As Boolean
    End Structure

    ''' <summary>
    ''' Candidate definition shapes, indexed by tExtrudeFormData.lngDefinitionShape in UpdatePreview
    ''' and SetExtrudePosition.
    ''' </summary>
    Public obj2DShapes() As Object
    Public objEditShape As Object

    ''' <summary>
    ''' Receives the profile's position and anchor in SetExtrudePosition, so it must be assigned
    ''' before the first definition change; ClickOK releases it.
    ''' </summary>
    Public cExtrudeShapePosition As ICAOCommon.ICPosition

    Public tExtrudeFormData As typExtrudeFormData
    Public tEditFormData As typEditFormData
	Public tCancelData As typEditFormData

    Public bExtrudeIsReversed As Boolean

    Public lngCommandContext As Integer

    ''' <summary>
    ''' Source of the scene's parts for the add/remove combo and for the base part chosen in
    ''' ClickOK.
    ''' </summary>
    Public cSceneShapes As ICAOCommon.ICTreeView
	Public cPreviewExtrude As ICExtrude
	''' <summary>
	''' Scratch part that parents the preview; it is deleted on cancel, on each new definition
	''' shape, and after an add/remove commit, but kept as the result for a new part.
	''' </summary>
	Public objExtrudeParent As Object
	Public objPreviewExtrude As Object
	''' <summary>
	''' True once objExtrudeParent exists, so UpdatePreview knows there is an old scratch part to
	''' delete before building another.
	''' </summary>
	Public bPreviewCreated As Boolean
	Public bPreviewExtrudeSet As Boolean
	Public bEditDefinitionSet As Boolean

	Public objEditSweepComponent As Object

    ''' <summary>
    ''' Copies every field of the edit data one by one; because all fields are value types, the
    ''' target shares no state with the source afterwards.
    ''' </summary>
    Public Sub CopyEditFormData(ByRef FromData As typEditFormData, ByRef ToData As typEditFormData)

		ToData.bMidplane = FromData.bMidplane
		ToData.bReverseExtrude = FromData.bReverseExtrude
		ToData.dblExtrudeDownRatio = FromData.dblExtrudeDownRatio
		ToData.dblExtrudeUpRatio = FromData.dblExtrudeUpRatio
		ToData.dblHeight = FromData.dblHeight
		ToData.dblTaper = FromData.dblTaper
        ToData.dblWallThickness = FromData.dblWallThickness

    End Sub

    ''' <summary>
    ''' Keeps the values already applied by the edit handlers and only resets the shape's size box
    ''' before closing.
    ''' </summary>
    Public Sub ClickEditOK()

        Call objEditShape.ResetSizeBox()

        Call objEditForm.Close()

    End Sub

    Public Sub ClickEditCancel()

		' Restores the snapshot first, so that UpdateShape(ITEM_ALL) reapplies the original values
		' to the shape before the form closes.
		tEditFormData = tCancelData

		Call Edit.UpdateShape(ITEM_ALL)

        Call objEditForm.Close()

    End Sub

	''' <summary>
	''' Unchecking sets the stored wall thickness to 0 and locks the field; checking shows whatever
	''' thickness is stored, which is 0 after an earlier uncheck.
	''' </summary>
	Public Sub SetEditChkShell(bShell As Boolean)

		' Static keeps the flag across calls, so a nested call made while one is running, for
		' example from a control event raised by the CheckState change, returns without doing
		' anything.
		Static bInProcess As Boolean

		If Not bInProcess Then

			bInProcess = True

            If bShell Then
				objEditForm.chkThinWall.CheckState = CheckState.Checked
                Call objEditForm.SetFieldValue(FIELD_THICKNESS, tEditFormData.dblWallThickness)
                objEditForm.txtWallThickness.Enabled = True
				objEditForm.lblThickness.Enabled = True
				objEditForm.lblThicknessUnits.Enabled = True
                Call objEditForm.RemoveFieldFlag(FIELD_THICKNESS, FendaLor.ExpressionServer.EFieldFlags.eEFFlags_NoEdit)
            Else
                objEditForm.chkThinWall.CheckState = CheckState.Unchecked
                tEditFormData.dblWallThickness = 0
                Call objEditForm.SetFieldValue(FIELD_THICKNESS, tEditFormData.dblWallThickness)
                objEditForm.txtWallThickness.Enabled = False
				objEditForm.lblThickness.Enabled = False
				objEditForm.lblThicknessUnits.Enabled = False
                Call objEditForm.AddFieldFlag(FIELD_THICKNESS, FendaLor.ExpressionServer.EFieldFlags.eEFFlags_NoEdit)
            End If

			' Runs after the form and tEditFormData are updated, so the shape is rebuilt from the
			' new wall thickness.
			Call UpdateShape(ITEM_WALL_THICKNESS)

			bInProcess = False

		End If

	End Sub

    ''' <summary>
    ''' Taper counterpart of SetEditChkShell: unchecking stores a 0 taper and locks the angle field,
    ''' and checking shows the stored taper and unlocks it.
    ''' </summary>
    Public Sub SetEditChkTaper(bTaper As Boolean)

		Static bInProcess As Boolean

		If Not bInProcess Then

			bInProcess = True

            If bTaper Then
				objEditForm.chkTaper.CheckState = CheckState.Checked
				objEditForm.txtTaper.Enabled = True
				objEditForm.lblAngle.Enabled = True
				objEditForm.lblAngleUnits.Enabled = True
                Call objEditForm.SetFieldValue(FIELD_ANGLE, tEditFormData.dblTaper)
                Call objEditForm.RemoveFieldFlag(FIELD_ANGLE, FendaLor.ExpressionServer.EFieldFlags.eEFFlags_NoEdit)
            Else
				objEditForm.chkTaper.CheckState = CheckState.Unchecked
				objEditForm.txtTaper.Enabled = False
				objEditForm.lblAngle.Enabled = False
				objEditForm.lblAngleUnits.Enabled = False
                tEditFormData.dblTaper = 0

                Call objEditForm.SetFieldValue(FIELD_ANGLE, tEditFormData.dblTaper)
                Call objEditForm.AddFieldFlag(FIELD_ANGLE, FendaLor.ExpressionServer.EFieldFlags.eEFFlags_NoEdit)
            End If

			Call UpdateShape(ITEM_TAPER)

			bInProcess = False

		End If

	End Sub

    ''' <summary>
    ''' Stores the midplane flag and rebuilds through ITEM_DEPTH, because midplane affects how the
    ''' height is applied.
    ''' </summary>
    Public Sub SetEditExtrudeMidPlane(bMidplane As Boolean)

		Static bInProcess As Boolean

		If Not bInProcess Then

			bInProcess = True

            If bMidplane Then
				objEditForm.chkExtrudeFromMidplane.CheckState = CheckState.Checked
				tEditFormData.bMidplane = True
            Else
				objEditForm.chkExtrudeFromMidplane.CheckState = CheckState.Unchecked
                tEditFormData.bMidplane = False
            End If

			Call UpdateShape(ITEM_DEPTH)

			bInProcess = False
		End If

	End Sub

    ''' <summary>
    ''' Stores the flag in tEditFormData and rebuilds the shape with it.
    ''' </summary>
    Public Sub SetEditExtrudeDirection(bReversed As Boolean)

		Static bInProcess As Boolean

		If Not bInProcess Then

			bInProcess = True

            If bReversed Then
				objEditForm.chkReverseDirection.CheckState = CheckState.Checked
				tEditFormData.bReverseExtrude = True
            Else
				objEditForm.chkReverseDirection.CheckState = CheckState.Unchecked
                tEditFormData.bReverseExtrude = False
            End If

			Call UpdateShape(ITEM_DIRECTION)

            ' Set after UpdateShape, so during that update bExtrudeIsReversed still holds the
            ' previous direction.
            bExtrudeIsReversed = bReversed

			bInProcess = False
		End If

	End Sub

    ''' <summary>
    ''' Creation-form taper toggle; bUpdatePreview is passed on, so callers can change the value
    ''' without rebuilding the preview.
    ''' </summary>
    Public Sub CheckTaper(bTaper As Boolean, bUpdatePreview As Boolean)

		Static bInProcess As Boolean

		If Not bInProcess Then

			bInProcess = True

            If bTaper Then

                objUIform.chkTaper.CheckState = CheckState.Checked

                objUIform.lblAngleUnits.Enabled = True
                objUIform.txtTaper.Enabled = True

                Call objUIform.SetFieldValue(FIELD_ANGLE, tExtrudeFormData.dblTaperAngle)

                Call objUIform.RemoveFieldFlag(FIELD_ANGLE, FendaLor.ExpressionServer.EFieldFlags.eEFFlags_NoEdit)

            Else

                objUIform.chkTaper.CheckState = CheckState.Unchecked

                objUIform.lblAngleUnits.Enabled = False
                objUIform.txtTaper.Enabled = False

                ' A zeroed angle reaches UpdatePreview, which rebuilds only if the preview's
                ' TaperAngle was not already 0.
                tExtrudeFormData.dblTaperAngle = 0

                Call objUIform.SetFieldValue(FIELD_ANGLE, tExtrudeFormData.dblTaperAngle)

                Call objUIform.AddFieldFlag(FIELD_ANGLE, FendaLor.ExpressionServer.EFieldFlags.eEFFlags_NoEdit)

            End If

            Call UpdatePreview(ITEM_TAPER, bUpdatePreview)

			bInProcess = False

		End If

	End Sub

    ''' <summary>
    ''' Add and remove material need an existing part; with no parts the option falls back to new
    ''' part.
    ''' </summary>
    Public Sub SetExtrudeCreation(lngCreation As Integer)

        ' Called when new part/add material/remove material
		'  option changes.

        tExtrudeFormData.lngExtrudeCreation = lngCreation

		' The creation value is stored before this guard, so even a nested call that the guard
		' skips still changes lngExtrudeCreation.
		Static bInProcess As Boolean
		Dim bIsCut As Boolean
		Dim lngPartCount As Integer
		Dim lngCounter As Integer

		If Not bInProcess Then

			bInProcess = True

			Select Case lngCreation

                Case EXTRUDE_CREATION_NEWPART
					bIsCut = False
                    objUIform.optNewPart.Checked = True
					objUIform.fraAddRemovePart.Enabled = False
					objUIform.cboSceneParts.Enabled = False

                Case EXTRUDE_CREATION_ADDMATERIAL
					bIsCut = True
                    objUIform.optAddMaterial.Checked = True
					objUIform.fraAddRemovePart.Enabled = True
					objUIform.cboSceneParts.Enabled = True

                Case EXTRUDE_CREATION_REMOVEMATERIAL
					bIsCut = True
                    objUIform.optRemoveMaterial.Checked = True
					objUIform.fraAddRemovePart.Enabled = True
					objUIform.cboSceneParts.Enabled = True

			End Select

			If bIsCut Then
				' With 0 parts, choosing add material shows the message, re-checks New Part,
				' empties the combo and stores NEWPART with parent index 0.
				lngPartCount = cSceneShapes.NumberOfShapes(EyeShapeTypes.eShape3D_Part)

				If lngPartCount = 0 Then
                    ' No parts exist yet. change to new part option.
                    Call MessageBox.Show(My.Resources.IDS_MB_ERROR_NO_PARTS_EXIST_1 & Environment.NewLine() & My.Resources.IDS_MB_ERROR_NO_PARTS_EXIST_2, My.Resources.IDS_MB_ERROR_NO_PARTS_EXIST_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    objUIform.optNewPart.Checked = True
                    objUIform.fraAddRemovePart.Enabled = False
                    objUIform.cboSceneParts.Enabled = False
                    objUIform.cboSceneParts.Items.Clear()
                    tExtrudeFormData.lngExtrudeCreation = EXTRUDE_CREATION_NEWPART
                    tExtrudeFormData.lngParentIndex = 0
                    objUIform.cboSceneParts.SelectedIndex = -1

                Else
                    objUIform.cboSceneParts.Items.Clear()

                    ' Parts are listed in the order cSceneShapes returns them for indexes
                    ' 1..count, so combo item k-1 corresponds to part k.
                    For lngCounter = 1 To lngPartCount
                        objUIform.cboSceneParts.Items.Add(cSceneShapes.Shape(lngCounter, EyeShapeTypes.eShape3D_Part).Name)
                    Next

                    ' Each repopulation resets the choice to the first part, and combo index 0
                    ' matches lngParentIndex 1.
                    tExtrudeFormData.lngParentIndex = 1

                    objUIform.cboSceneParts.SelectedIndex = 0

                End If

            Else
                ' New part clears only the selection; items listed earlier stay in the disabled
                ' combo.
                objUIform.cboSceneParts.SelectedIndex = -1
            End If

			bInProcess = False

		End If

	End Sub

    ''' <summary>
    ''' Creation-form thin wall toggle; unchecking stores a 0 thickness and locks the field before
    ''' the preview is updated.
    ''' </summary>
    Public Sub CheckThinWall(ByVal bThinWall As Boolean, bUpdatePreview As Boolean)

        ' Called when the "thinwall" checkbox is checked/unchecked

		Static bInProcess As Boolean

		If Not bInProcess Then

			bInProcess = True

            If bThinWall Then

                objUIform.chkThinWall.CheckState = CheckState.Checked

                objUIform.lblThickness.Enabled = True
                objUIform.lblThicknessUnits.Enabled = True
                objUIform.txtWallThickness.Enabled = True

                Call objUIform.RemoveFieldFlag(FIELD_THICKNESS, FendaLor.ExpressionServer.EFieldFlags.eEFFlags_NoEdit)

            Else

                objUIform.chkThinWall.CheckState = CheckState.Unchecked

                objUIform.lblThickness.Enabled = False
                objUIform.lblThicknessUnits.Enabled = False
                objUIform.txtWallThickness.Enabled = False

                ' Compared in UpdatePreview with the preview's WallThickness, so the rebuild
                ' happens only if the preview had a non-zero wall.
                tExtrudeFormData.dblWallThickness = 0

                Call objUIform.AddFieldFlag(FIELD_THICKNESS, FendaLor.ExpressionServer.EFieldFlags.eEFFlags_NoEdit)

            End If

            Call UpdatePreview(ITEM_WALL_THICKNESS, bUpdatePreview)

			bInProcess = False

		End If

	End Sub

    ''' <summary>
    ''' Stores the extrude type and enables the height entry for a blind extrude; the other types
    ''' make no form changes here.
    ''' </summary>
    Public Sub SetExtrudeType(lngType As Integer, bUpdatePreview As Boolean)

        ' Called when the blind/next face/throug part option changes.

		Static bInProcess As Boolean

		If Not bInProcess Then

			bInProcess = True

			tExtrudeFormData.lngExtrudeType = lngType

			Select Case lngType

                Case EXTRUDE_TYPE_BLIND

                    objUIform.txtBlind.Enabled = True
                    objUIform.lblBlindUnits.Enabled = True

                    Call objUIform.RemoveFieldFlag(FIELD_HEIGHT, FendaLor.ExpressionServer.EFieldFlags.eEFFlags_NoEdit)

                Case EXTRUDE_TYPE_NEXTFACE

                Case EXTRUDE_TYPE_THROUGHPART

            End Select

			Call UpdatePreview(ITEM_EXTRUDE_TYPE, bUpdatePreview)

			bInProcess = False

		End If

	End Sub

    ''' <summary>
    ''' lngIndex is 1-based: index 3 selects combo item 2 and stores 3.
    ''' </summary>
    Public Sub SetDefinitionShape(lngIndex As Integer, ByVal bUpdatePreview As Boolean)


        ' Called when the user selects a definition shape

		'  or when branch point precipitates a change.

		Static bInProcess As Boolean

		If Not bInProcess Then

            Dim bChanged As Boolean

			bInProcess = True

            ' Selecting the shape already in use only re-syncs the combo, so the preview is not
            ' rebuilt needlessly.
            If tExtrudeFormData.lngDefinitionShape = lngIndex Then
                ' No change
                bChanged = False
            Else

                ' Changing the definition shape.

                bChanged = True

            End If

            objUIform.cboDefinitionShapes.SelectedIndex = lngIndex - 1
            tExtrudeFormData.lngDefinitionShape = lngIndex

            If bChanged Then
                ' Force new preview.
                bPreviewExtrudeSet = False
                Call UpdatePreview(ITEM_DEFINITION, bUpdatePreview)
            End If

			bInProcess = False

		End If

	End Sub

    ''' <summary>
    ''' Unit codes that are not listed leave an empty label; lngInitializeType 1 labels the creation
    ''' form, 2 labels the edit form, and any other value changes nothing.
    ''' </summary>
    Public Sub SetFormUnits(lngAngleUnit As Integer, lngLengthUnit As Integer)

		Dim strAngleUnits As String = String.Empty
		Dim strLengthUnits As String = String.Empty

		' Get angle unit string
		Select Case lngAngleUnit
			Case EyeMeasurementUnits.eMeasurementUnit_AngleDegrees
				strAngleUnits = My.Resources.IDS_UNIT_DEG
			Case EyeMeasurementUnits.eMeasurementUnit_AngleRadians
				strAngleUnits = My.Resources.IDS_UNIT_RAD
		End Select

		' Get length unit string
		Select Case lngLengthUnit
			Case EyeMeasurementUnits.eMeasurementUnit_LengthMillimeters
				strLengthUnits = My.Resources.IDS_UNIT_MM
			Case EyeMeasurementUnits.eMeasurementUnit_LengthCentimeters
				strLengthUnits = My.Resources.IDS_UNIT_CM
			Case EyeMeasurementUnits.eMeasurementUnit_LengthInches
				strLengthUnits = My.Resources.IDS_UNIT_IN
			Case EyeMeasurementUnits.eMeasurementUnit_LengthFeet
				strLengthUnits = My.Resources.IDS_UNIT_FT
			Case EyeMeasurementUnits.eMeasurementUnit_LengthMeters
				strLengthUnits = My.Resources.IDS_UNIT_M
		End Select

		Select Case tInitializeData.lngInitializeType

			Case 1
				objUIform.lblAngleUnits.Text = strAngleUnits
				objUIform.lblBlindUnits.Text = strLengthUnits
				objUIform.lblThicknessUnits.Text = strLengthUnits

			Case 2
				objEditForm.lblAngleUnits.Text = strAngleUnits
				objEditForm.lblLengthUnits.Text = strLengthUnits
				objEditForm.lblThicknessUnits.Text = strLengthUnits

		End Select

    End Sub

    ''' <summary>
    ''' Deleting the scratch parent removes the preview built under it.
    ''' </summary>
    Public Sub ClickCancel(ByRef objForm As UIForm)

		Dim cUtils As New ICAOCommon.SceneUtils

		Call cUtils.DeleteShape(objExtrudeParent)

		Call objForm.Close()

	End Sub

    Public Sub ClickOK()

		Dim objBaseShape As Object
		Dim objPartHistory As Object
        Dim cSurfFin As New ICAOCommon.ICSurfaceFinish
        Dim cSceneUtils As New ICAOCommon.SceneUtils
        Dim objNewExtrude As Object
        Dim lngParentIndex As Integer
		Dim cShapePosition As New ICAOCommon.ICPosition

		' Commit preview and reset state as necessary.

		Select Case tExtrudeFormData.lngExtrudeCreation
			' The scratch part already holds the preview extrude, so it becomes the new part and
			' only receives default surface finish.
			Case EXTRUDE_CREATION_NEWPART
				cSurfFin.Shape = objExtrudeParent
				Call cSurfFin.AssignDefaults()

			Case EXTRUDE_CREATION_ADDMATERIAL, EXTRUDE_CREATION_REMOVEMATERIAL

				' Commit the preview to history.
				lngParentIndex = tExtrudeFormData.lngParentIndex
				objBaseShape = cSceneShapes.Shape(lngParentIndex, EyeShapeTypes.eShape3D_Part)
				objPartHistory = cSceneUtils.GetShapeHistory(objBaseShape)
				' When the base is an engineering part and the preview can be instanced,
				' CanInstance is switched off only for InsertShape and then switched back on.
				Dim bCanInsert As Boolean = objBaseShape.IsEngPart
				Dim objInputShape As Object = objPreviewExtrude
				Dim bSetCanInsertTrue As Boolean = False

				If bCanInsert AndAlso objInputShape.CanInstance() = True Then
					objInputShape.CanInstance = False
					bSetCanInsertTrue = True
				End If

				' InsertShape returns a new shape that the remaining steps position, name and
				' update; objPreviewExtrude is only the input.
				objNewExtrude = objPartHistory.InsertShape(objInputShape)

                If bSetCanInsertTrue Then
					objInputShape.CanInstance = True
				End If

				' The preview's position goes to metric, then to world, then relative to the base
				' part, then back to scene units, and is applied to the inserted extrude so it
				' stays in the same world place under its new parent.
				cShapePosition.Shape = objPreviewExtrude
                Call cShapePosition.GetShapePosition()
                Call cShapePosition.ConvertUnitsFromSceneToMetric(tInitializeData.objPage)
                Call cShapePosition.GetWorldPosition()
                Call cShapePosition.GetPositionFromWoldToParent(objBaseShape)
                Call cShapePosition.ConvertUnitsFromMetricToScene(tInitializeData.objPage)
                cShapePosition.Shape = objNewExtrude
                Call cShapePosition.SetShapePosition()

				' Remove scratch shape
                Call cSceneUtils.DeleteShape(objExtrudeParent)

				' Set boolean operation on remove case
				If tExtrudeFormData.lngExtrudeCreation = EXTRUDE_CREATION_REMOVEMATERIAL Then
					' Remove material marks the first solid component with the cut operation; add
					' material keeps the default operation.
					objNewExtrude.Components(EyeShapeComponentTypes.eShapeComponentSolid).Item(1).Variable(EyeSolidComponentVariables.eSolidComponent_Operation).Value = EyeShapeOperationTypes.eShapeOperationCut
				End If

				objNewExtrude.Name = My.Resources.IDS_SN_2D_EXTRUDE
				Call objNewExtrude.Update()

		End Select

		' UpdatePreview, SetExtrudeCreation and SetExtrudePosition use these helpers, so they must
		' be assigned again before the form is used another time.
		cSceneShapes = Nothing
		cPreviewExtrude = Nothing
		cExtrudeShapePosition = Nothing

		Call tInitializeData.objPage.Update()

		Call objUIform.Close()

	End Sub

    ''' <summary>
    ''' Works in two phases: the first pushes the changed value into cPreviewExtrude and sets
    ''' bDoUpdate, and the second touches geometry only when bUpdatePreview is true and
    ''' bInitializing is false.
    ''' </summary>
    Public Sub UpdatePreview(ByVal lngItemBeingModified As Integer, ByVal bUpdatePreview As Boolean)

		Dim objShape2D As Object
		Dim cUtils As New ICAOCommon.SceneUtils
        Dim cSurfFin As New ICAOCommon.ICSurfaceFinish
        Dim objSketchComponent As Object
        Dim bDoUpdate As Boolean

        bDoUpdate = False
		' Set bDoUpdate for those items that require the preview geometry
		'  to be recreated.

		Select Case lngItemBeingModified
			Case ITEM_DEFINITION ' Definition shape changed

				' Load Sketch into scratch extrude
			   objShape2D = obj2DShapes(tExtrudeFormData.lngDefinitionShape)

				Call cPreviewExtrude.InitializePage(objShape2D.Page)

				Call cPreviewExtrude.GetProfileFromShape(objShape2D.Components(EyeShapeComponentTypes.eShapeComponentSketch))

				' Move profile by the amount of the initial position offset
				objSketchComponent = objShape2D.Components(EyeShapeComponentTypes.eShapeComponentPosition).Item(1)
				Call cPreviewExtrude.ShiftProfileData(180#, objSketchComponent.Variable(EyePositionAndAnchorComponentVariables.eVar_PositionX).Value)
                Call cPreviewExtrude.ShiftProfileData(270.0#, objSketchComponent.Variable(EyePositionAndAnchorComponentVariables.eVar_PositionY).Value)


                ' Removes the scratch part of an earlier definition before SetExtrudePosition
                ' creates a new one; it is skipped on the first call.
                If bPreviewCreated Then
                    Call cUtils.DeleteShape(objExtrudeParent)
                End If

                ' SetExtrudePosition re-parents cPreviewExtrude and positions it at the profile's
                ' anchor.
                objExtrudeParent = SetExtrudePosition(cPreviewExtrude)

                bPreviewCreated = True
                bDoUpdate = True
            Case ITEM_BASE

                ' Or evaluates all three comparisons; a rebuild happens if any one differs, and
                ' all three values are then copied.
                If Not cPreviewExtrude.TaperAngle = tExtrudeFormData.dblTaperAngle Or
                        Not cPreviewExtrude.WallThickness = tExtrudeFormData.dblWallThickness Or
                        Not cPreviewExtrude.Height = tExtrudeFormData.dblHeight Then
                    bDoUpdate = True
                End If
                cPreviewExtrude.TaperAngle() = tExtrudeFormData.dblTaperAngle
                cPreviewExtrude.WallThickness() = tExtrudeFormData.dblWallThickness
                cPreviewExtrude.Height() = tExtrudeFormData.dblHeight
            Case ITEM_TAPER

                ' Compared before assigning, so setting a taper of 5 twice rebuilds only the first
                ' time.
                If cPreviewExtrude.TaperAngle <> tExtrudeFormData.dblTaperAngle Then
                    bDoUpdate = True
                End If
                cPreviewExtrude.TaperAngle() = tExtrudeFormData.dblTaperAngle

			Case ITEM_WALL_THICKNESS
                If cPreviewExtrude.WallThickness <> tExtrudeFormData.dblWallThickness Then
                    bDoUpdate = True
                End If
                cPreviewExtrude.WallThickness() = tExtrudeFormData.dblWallThickness

			Case ITEM_DEPTH

                If cPreviewExtrude.Height <> tExtrudeFormData.dblHeight Then
                    bDoUpdate = True
                End If
                cPreviewExtrude.Height() = tExtrudeFormData.dblHeight

            ' A blind extrude becomes a midplane extrude when bMidplane is set; a type change
            ' always rebuilds.
            Case ITEM_EXTRUDE_TYPE

                Select Case tExtrudeFormData.lngExtrudeType
                    Case EXTRUDE_TYPE_BLIND
                        Select Case tExtrudeFormData.bMidplane
                            Case False
                                cPreviewExtrude.ExtrudeType = EyeExtrudeType.eExtrudeType_Blind
                            Case True
                                cPreviewExtrude.ExtrudeType = EyeExtrudeType.eExtrudeType_Midplane
                        End Select

                    Case EXTRUDE_TYPE_NEXTFACE

                    Case EXTRUDE_TYPE_THROUGHPART
                End Select
                bDoUpdate = True

            Case ITEM_DIRECTION
                cPreviewExtrude.ReverseExtrudeDirection() = tExtrudeFormData.bReverseExtrude
                bDoUpdate = True

            ' No value changes, so bDoUpdate stays False; with bUpdatePreview set, only the page
            ' is refreshed.
            Case ITEM_ALL


        End Select

        ' Even when skipped, the new values are already on cPreviewExtrude and are applied by the
        ' next call that rebuilds.
        If bUpdatePreview AndAlso Not bInitializing Then
            Select Case lngItemBeingModified
                Case ITEM_DEFINITION
                    ' A new definition always creates a fresh preview shape rather than updating
                    ' one, then gives its scratch parent preview surface finish.
                    objPreviewExtrude = cPreviewExtrude.Create()
                    cSurfFin.Shape = objExtrudeParent
                    cSurfFin.AssignPreviewDefaults()
                Case Else
                    If bDoUpdate Then
                        cPreviewExtrude.UpdateExtrude(objPreviewExtrude)

                    End If
            End Select
            ' Refreshes the page after any create or update, and also when no rebuild was needed.
            Call tInitializeData.objPage.Update()
        End If


    End Sub

    ''' <summary>
    ''' The profile source is the selected 2D shape when lngInitializeType is 1 and objEditShape
    ''' when it is 2. A new part is added to the page's shape history, given the source's position
    ''' and anchor, and made the parent of both cExtrude and cPreviewExtrude. The extrude is then
    ''' placed at the profile's anchor with no rotation, and the caller stores the returned part as
    ''' objExtrudeParent.
    ''' </summary>
    Public Function SetExtrudePosition(ByVal cExtrude As ICExtrude) As Object

		' Sets the PreviewExtrude parent to the same
		'  parent as the shape that will define its
		'  geometry (ie- scratch section).  Also sets
		'  the similar position (absolute position
		'  of the section should be the same position
		'  as the extrude when viewed in front view).

        Dim cUtils As New ICAOCommon.SceneUtils
        Dim objParent As Object
        Dim cShapeProfilePosition As New ICAOCommon.ICPosition
        Dim cNewShapePosition As New ICAOCommon.ICPosition

		' Create a scratch object to parent the extrude to.
        If tInitializeData.lngInitializeType = 1 Then

            cShapeProfilePosition.Shape = obj2DShapes(tExtrudeFormData.lngDefinitionShape)

        ElseIf tInitializeData.lngInitializeType = 2 Then

            cShapeProfilePosition.Shape = objEditShape

        End If

        Call cShapeProfilePosition.GetShapePosition()
        Call cShapeProfilePosition.GetAnchorPosition()

        ' Adding to the part collection of the page shape's history creates the scratch part.
        objParent = cUtils.GetShapeHistory(tInitializeData.objPage.Shape).Shapes(EyeShapeTypes.eShape3D_Part).Add
		cNewShapePosition.Shape = objParent

		' Put the position on the new object.
		Call cNewShapePosition.InheritPosition(cShapeProfilePosition)
		Call cNewShapePosition.InheritAnchor(cShapeProfilePosition)
        Call cNewShapePosition.SetShapePosition()
		Call cNewShapePosition.SetAnchorPosition()

		' Reset the parent of the extrude.

		cExtrude.Parent = objParent
		cPreviewExtrude.Parent = objParent

		'Set the position and orientation on the preview extrude
		Call cExtrudeShapePosition.InheritPosition(cShapeProfilePosition)
		Call cExtrudeShapePosition.InheritAnchor(cShapeProfilePosition)

		' Set the position.

		cExtrude.PosX = cShapeProfilePosition.AnchorPosX
		cExtrude.PosY = cShapeProfilePosition.AnchorPosY
		cExtrude.PosZ = cShapeProfilePosition.AnchorPosZ
		cExtrude.RotX = 0
		cExtrude.RotY = 0
		cExtrude.RotZ = 0
		cExtrude.RotAngle = 0

		cShapeProfilePosition = Nothing
		cNewShapePosition = Nothing

		Return objParent
	End Function

    ''' <summary>
    ''' Height and thickness must be greater than 0. Taper must lie strictly inside plus or minus 90
    ''' degrees or plus or minus PI/2 radians; 90 is rejected and 89.9 is accepted. Other field IDs,
    ''' and angle units other than degrees or radians, always pass.
    ''' </summary>
    Public Function ValidateField(UserID As Integer, Value As Double) As Boolean

        Dim bContinue As Boolean
		Dim bShowMessage As Boolean

        ' Returns true if the field falls within the bounds
        '  of acceptable values.

		bContinue = True
		' Set True here and never changed in this function, so every rejection shows its message
		' box.
		bShowMessage = True

		Select Case UserID

			Case FIELD_HEIGHT, FIELD_THICKNESS

				If Value <= 0 Then
                    ' Must be greater than zero
                    If bShowMessage Then
                        Call MessageBox.Show(My.Resources.IDS_MB_ERROR_GT_ZERO, My.Resources.IDS_MB_ERROR_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

					bContinue = False
				End If

            Case FIELD_ANGLE

				Select Case tInitializeData.lngAngleUnits

					Case EyeMeasurementUnits.eMeasurementUnit_AngleDegrees

						If Value <= -90 Or Value >= 90 Then
							' Must be less than 90 degrees
							If bShowMessage Then
                                Call MessageBox.Show(My.Resources.IDS_MB_ERROR_ANGLE_DEGREES, My.Resources.IDS_MB_ERROR_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
							bContinue = False

						End If

					Case EyeMeasurementUnits.eMeasurementUnit_AngleRadians

                        ' PI/2 is about 1.5708, so a value of 1.5708 radians is rejected, as are
                        ' -1.5708 and anything beyond.
                        If Value <= -PI / 2 Or Value >= PI / 2 Then
                            ' Must be less than 90 degrees
                            If bShowMessage Then
                                Call MessageBox.Show(My.Resources.IDS_MB_ERROR_ANGLE_RADIANS, My.Resources.IDS_MB_ERROR_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                            bContinue = False
                        End If

				End Select

		End Select

		Return bContinue

    End Function

End Module
