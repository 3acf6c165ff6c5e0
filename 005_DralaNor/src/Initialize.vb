Imports DordaTra
Imports ICAOCommon
Module Initialize


	Public blnEditingFastener As Boolean
	Public blnFormInitializing As Boolean
	Public g_lGlobalObjectLocks As Integer

	Public Sub OnFormLoad()
		Dim pSysUtils As ICSystemUtils
		Dim dblNSize As Double
		Dim dblTPI As Double

		Try

			If blnEditingFastener = False Then
				blnFormInitializing = True
				blnEditValid = False
				GetDefaults()
				SetUnits(1, True)
				LoadMaterials(g_pDlgInstance.cboMaterial)
				' set default to Carbon Steel
				g_pDlgInstance.cboMaterial.SelectedIndex = 2

				' Set up our defaults

				CurrentBoltData.blnStandard = True

				' 3. Bolt Parameters: NominalSize, Thread/Inch, Length, Type of Head, Type of Body
				CurrentBoltData.dblNominalSize = 0.25    ' default to 1/4"
				CurrentBoltData.dblThreadsPerInch = 20   ' default to fully threaded
				CurrentBoltData.dblLength = 4         ' default to 4
				CurrentBoltData.lngHeadType = 1    ' default to RADIAL_HEAD
				CurrentBoltData.lngBodyType = 1    ' default to EYE_FASTNER_TYPE_BOLT

				' 6. Nut: specified, Type, NominalSize
				CurrentBoltData.lngNut = 33       ' default to no nuts
				CurrentBoltData.lDwgTransferFlags = GetDefaultTransferToDrawingFlags()
				ClickBoltAddNut(0)

				' 7. Washer: Type, NominalSize
				CurrentBoltData.lngWasher = 10      ' default to no washers (3 + 3 -> 3)
				ClickBoltAddWasher(0)

				CurrentNutData.dblNominalSize = 0.25    ' default to 1/4"
				CurrentNutData.dblThreadsPerInch = 20   ' default to fully threaded
				CurrentNutData.lngNutSize = 2  ' Default to 3/8 (default nominal size = 0.25)
				CurrentNutData.lngNutType = 1    ' default to EYE_FASTNER_TYPE_NUT
				CurrentNutData.lDwgTransferFlags = GetDefaultTransferToDrawingFlags()

				CurrentWasherData.dblNominalSize = 0.25   ' default to 1/4"
				CurrentWasherData.lngWasherSize = 2  ' Default to 3/8 (default nominal size = 0.25)
				CurrentWasherData.lngWasherType = 1   ' default to EYE_FASTNER_TYPE_WASHER

				CurrentPinData.dblLength = 1
				CurrentPinData.dblNominalSize = 0.25  ' default to 1/4"
				CurrentPinData.lngPinType = 1  ' default to EYE_FASTNER_TYPE_PIN

				' Rings - Type, Shaft and Housing Diameters
				CurrentRingData.lngRingType = 1
				CurrentRingData.dblShaftDiameter = 0.25
				CurrentRingData.dblHousingDiameter = 0.3

				CurrentScrewData.dblNominalSize = 0.25    ' default to 1/4"
				CurrentScrewData.dblThreadsPerInch = 20   ' default to fully threaded
				CurrentScrewData.dblLength = 4         ' default to 4
				CurrentScrewData.lngHeadType = 1    ' default to HEX_HEAD
				CurrentScrewData.lngBodyType = 1    ' default to EYE_FASTNER_TYPE_BOLT
				CurrentScrewData.lngRecessType = 1    ' default to EYE_FASTNER_TYPE_BOLT
				CurrentScrewData.lngPointType = 1    ' default to EYE_FASTNER_TYPE_BOLT

				CurrentScrewData.lDwgTransferFlags = GetDefaultTransferToDrawingFlags()
				CurrentScrewData.dblBodyDiameter = 0.25
				' Set the form

				LoadFormData(0)

				blnFormInitializing = False

				'Check to see if we should be default metric accoding to the control panel
				pSysUtils = New ICSystemUtils

				' Any system locale other than 1033 starts the form in metric. This runs after the
				' defaults are loaded and initializing is cleared.
				If pSysUtils.SystemDefaultLCID <> 1033 Then

					bSettingUnits = True
					g_pDlgInstance.optMetric.Checked = True
					bSettingUnits = False

				End If

				' Diameter is only set from a hit element's MajorRadius, so a drop that never
				' reached that line skips size picking. dblNSize gets the closest size not above
				' the diameter and goes to bolts, pins and screws. dblTPI gets the closest size
				' not below it and goes to nuts, washers and the ring shaft.
				If Diameter > 0 Then
					PickClosestDiameter(dblNSize, True)
					PickClosestDiameter(dblTPI, False)

					' reset all the dimension info
					CurrentBoltData.dblNominalSize = dblNSize

					g_pDlgInstance.cboBParamNSize.Text = dblNSize

					g_pDlgInstance.SetFieldValue(1, dblNSize)

					CurrentNutData.dblNominalSize = dblTPI

					g_pDlgInstance.cboNSizeNSize.Text = dblTPI
					g_pDlgInstance.SetFieldValue(9, dblTPI)

					CurrentWasherData.dblNominalSize = dblTPI

					g_pDlgInstance.cboWSizeNSize.Text = dblTPI
					g_pDlgInstance.SetFieldValue(11, dblTPI)


					'Note: Pins use the Nominal Size for their Diameter 

					CurrentPinData.dblNominalSize = dblNSize

					g_pDlgInstance.cboPSizeNSize.Text = dblNSize
					g_pDlgInstance.SetFieldValue(12, dblNSize)

					'Note: Rings use the Shaft Diameter for their Diameter 

					CurrentRingData.dblShaftDiameter = dblTPI

					g_pDlgInstance.cboRSizeShaftDiameter.Text = dblTPI
					g_pDlgInstance.SetFieldValue(14, dblTPI)


					CurrentScrewData.dblNominalSize = dblNSize

					g_pDlgInstance.cboSParamNSize.Text = dblNSize
					g_pDlgInstance.SetFieldValue(5, dblNSize)


					' do page 2 stuff when the code loads and the on fastner prop is on 
					If bOnFastener Then
						g_pDlgInstance.ctlTabs.SelectedIndex = 2
					End If

				End If
				pSysUtils = Nothing
			End If

		Catch ex As Exception
			MessageBox.Show(String.Format(My.Resources.IDS_EXCEPT_MESSAGE, ex.Message))
		End Try
	End Sub
	Private Sub PickClosestDiameter(ByRef NewVal As Double, ByVal WithoutGoingOver As Boolean)

		Dim dblDiff As Double
		Dim pUnitUtil = New UnitUtils
		Dim ii As Short
		Dim dblSizes As Double()

		' just get the current size use ten thousandth
		Dim Tolerance As Double = 0.00001

		Dim dblCurDiameter As Double

		If GetCurrentUnits() = EnumUnitSystems.UNIT_ENGLISH Then
			dblCurDiameter = pUnitUtil.ConvertUnits(objPage, Diameter, ICAOCommon.UnitUtils.ICUnit.UNIT_ENGLISH_DISTANCE, ICAOCommon.UnitUtils.ICUnit.UNIT_ENGLISH_SMALLLENGTH)

			ReDim dblSizes(Defaults.dblNominalSizesEnglish.Length - 1)

			Defaults.dblNominalSizesEnglish.CopyTo(dblSizes, 0)

			' The 0.00001 tolerance is read in metric distance units and converted to the
			' small-length unit the size table uses.
			Tolerance = pUnitUtil.ConvertUnits(objPage, Tolerance, UnitUtils.ICUnit.UNIT_METRIC_DISTANCE, ICAOCommon.UnitUtils.ICUnit.UNIT_ENGLISH_SMALLLENGTH)
		Else
			dblCurDiameter = pUnitUtil.ConvertUnits(objPage, Diameter, ICAOCommon.UnitUtils.ICUnit.UNIT_ENGLISH_DISTANCE, ICAOCommon.UnitUtils.ICUnit.UNIT_METRIC_SMALLLENGTH)

			ReDim dblSizes(Defaults.dblNominalSizesMetric.Length - 1)

			Defaults.dblNominalSizesMetric.CopyTo(dblSizes, 0)

			Tolerance = pUnitUtil.ConvertUnits(objPage, Tolerance, UnitUtils.ICUnit.UNIT_METRIC_DISTANCE, ICAOCommon.UnitUtils.ICUnit.UNIT_METRIC_SMALLLENGTH)
		End If


		dblDiff = 9999999.9999999

		' if want closest without going over first size is 1 can't be used for tap sizes
		If WithoutGoingOver Then
			' Seed used when no size qualifies: the first usable size when staying under, the
			' largest size when going over.
			NewVal = dblSizes(1)
		Else
			NewVal = dblSizes(UBound(dblSizes))
		End If

		' Index 0 is never considered, so the list must hold at least two sizes or the seed above
		' fails. A size within Tolerance wins outright, and pushing ii past the upper bound ends
		' the loop. Otherwise WithoutGoingOver keeps the largest size below the diameter, and the
		' other mode keeps the smallest size above it.
		For ii = 1 To UBound(dblSizes)
			' if they substract the diameter from the temp variable and find close to zero, take this one.
			' exit the loop

			If Math.Abs(dblSizes(ii) - dblCurDiameter) <= Tolerance Then

				NewVal = dblSizes(ii)
				ii = UBound(dblSizes) + 1
			Else


				If (WithoutGoingOver And dblSizes(ii) < dblCurDiameter And dblDiff > Math.Abs(dblSizes(ii) - dblCurDiameter)) Or _
				   (Not WithoutGoingOver And dblSizes(ii) > dblCurDiameter And dblDiff > Math.Abs(dblSizes(ii) - dblCurDiameter)) Then
					dblDiff = Math.Abs(dblSizes(ii) - dblCurDiameter)
					NewVal = CDbl(dblSizes(ii))
				End If
			End If
		Next ii


	End Sub


	Public Sub OnDrop(ByVal pDragDropHook As Object)
		Dim ii As Short
		Dim pSceneUtil As SceneUtils

		Try
			pSceneUtil = New ICAOCommon.SceneUtils
			g_pDlgInstance = New UIForm
			GFstDlg = New DralaNor.MyFstDlg
			EditMode = UIFormModes.MODE_CREATE
			'Initialize all the Add Ins
			For ii = 0 To 5
				g_pDlgInstance.InitializeExpressionServer(ii)
			Next ii

			strDirectoryName(0) = "Bolts"
			strDirectoryName(1) = "Screws"
			strDirectoryName(2) = "Nuts"
			strDirectoryName(3) = "Washers"
			strDirectoryName(4) = "Rings"

			' Seeded from the raw hit point with no rotation, so these values stand if the
			' analysis below stops on an error.
			ShapeOrigin.dblXPos = pDragDropHook.HitPointX(1)
			ShapeOrigin.dblYPos = pDragDropHook.HitPointY(1)
			ShapeOrigin.dblZpos = pDragDropHook.HitPointZ(1)


			ShapeOrigin.dblXRot = 0
			ShapeOrigin.dblYRot = 0
			ShapeOrigin.dblZRot = 0
			ShapeOrigin.dblRotAngle = 0

			Dim objshhist As Object
			Dim arrMatrix(15) As Double
			Dim pIdpParent As Object
			Dim pMtxIC As ICMatrix4d
			pMtxIC = New ICMatrix4d

			pIdpParent = pDragDropHook.GetFastenerParent(arrMatrix)
			objDropParent = pIdpParent


			pMtxIC = GetMatrix4dFromArray(arrMatrix, pDragDropHook.Page)

			If pDragDropHook.HitElementType = EyeHitElementTypes.EYE_HIT_TYPE_POINT Or pDragDropHook.HitElementType = EyeHitElementTypes.EYE_HIT_TYPE_FACEPARENT Then
				If pDragDropHook.HitElement.GeometryType = EyeGeometryTypes.EYE_GEOMETRY_CIRCLE Or pDragDropHook.HitElement.GeometryType = EyeGeometryTypes.EYE_GEOMETRY_LINE Or pDragDropHook.HitElement.GeometryType = EyeGeometryTypes.EYE_GEOMETRY_ARC Then

					analyzeSelection(pDragDropHook, pMtxIC)
					' check the position on the hit element, taking snaps into account. 
				Else
					analyzePosition(pDragDropHook, pMtxIC)
				End If
			Else
				analyzePosition(pDragDropHook, pMtxIC)
			End If

			objshhist = pSceneUtil.GetShapeHistory(objDropParent)



			For ii = 0 To 5
				g_pDlgInstance.SetServerStatus(ii, True)
			Next ii

			g_pDlgInstance.InitializeForm()
			' Only X and Y are applied, so this moves the dialog to the top-left corner and keeps
			' its size.
			GFstDlg.SetBounds(0, 0, 0, 0, BoundsSpecified.X Or BoundsSpecified.Y)
			GFstDlg.ShowDialog()
			GFstDlg.Dispose()

		Catch ex As Exception
			MessageBox.Show(String.Format(My.Resources.IDS_EXCEPT_MESSAGE, ex.Message))
		End Try

	End Sub

	Public Sub DecrementGlobalObjectCount()

		' Clamped at zero so extra decrements cannot go negative. The shared objects are released
		' only when the last lock goes.
		g_lGlobalObjectLocks = g_lGlobalObjectLocks - 1
		If g_lGlobalObjectLocks < 0 Then g_lGlobalObjectLocks = 0

		If g_lGlobalObjectLocks = 0 Then

			objApp = Nothing
			objPage = Nothing
			objEditBolt = Nothing
			objEditFastener = Nothing
			objEditNut = Nothing
			objEditWasher = Nothing
			pDragDropHook = Nothing

		End If

	End Sub
	Public Sub IncrementGlobalObjectCount()
		g_lGlobalObjectLocks = g_lGlobalObjectLocks + 1
	End Sub
	Private Sub analyzeSelection(ByVal hook As Object, ByVal mtxIC As ICAOCommon.ICMatrix4d)

		Dim dblX As Double
		Dim dblY As Double
		Dim dblZ As Double

		Dim mtxNewLoc As ICAOCommon.ICMatrix4d
		Dim vecPin As ICAOCommon.ICVector4d
		Dim vecZero As ICAOCommon.ICVector4d
		Dim vecResult As ICAOCommon.ICVector4d
		Dim vecOrigin As ICAOCommon.ICVector4d
		Dim vecMouse As ICAOCommon.ICVector4d
		Dim vecNormal As ICAOCommon.ICVector4d
		Dim vecTarget As ICAOCommon.ICVector4d
		Dim dblRX As Double
		Dim dblRY As Double
		Dim dblRZ As Double
		Dim dblRAngle As Double

		Dim dblHitAxisAngle As Double
		Dim hitElement
		Dim dblNormalX As Double
		Dim dblNormalY As Double
		Dim dblNormalZ As Double

		'this  On Error GoTo will cause the function to stop if any property can't be obtained from the hitElement. We want this. We just stop working on this function.
		On Error GoTo SELECTION_ERROR


		' Cleared before any property read, so an error leaves bOnFastener False. If the last
		' shape in the path carries either fastener group name, the form later opens on tab 2.
		bOnFastener = False
		Dim shapeParent As Object


		' ShapePath is indexed from 1, so Item(Count) is its last shape, and a single-entry path
		' is not checked.
		If hook.ShapePath.Count > 1 Then

			shapeParent = hook.ShapePath.Item(hook.ShapePath.Count)
			If Not shapeParent Is Nothing And shapeParent.Components(EyeShapeComponentTypes.EYE_COMPONENT_GROUP_LIST).Count > 0 Then
				Dim GroupComp As Object
				GroupComp = shapeParent.Components(EyeShapeComponentTypes.EYE_COMPONENT_GROUP_LIST).Item(1)
				If GroupComp.Variable(EyeAddOnComponentVariables.EYE_GROUP_GROUPNAME) = "{88FD40EE-F0B8-11D1-8FFA-00A0240B6602}" _
				Or GroupComp.Variable(EyeAddOnComponentVariables.EYE_GROUP_GROUPNAME) = "{88FD40F2-F0B8-11D1-8FFA-00A0240B6602}" Then
					bOnFastener = True
				End If
			End If
		End If

		hitElement = hook.HitElement
		dblX = hook.HitElement.PickPointX
		dblY = hook.HitElement.PickPointY
		dblZ = hook.HitElement.PickPointZ

		' check the position on the hit element, taking snaps into account.
		If (hook.HitElementType = EyeHitElementTypes.EYE_HIT_TYPE_POINT) Then

			dblX = hitElement.PointX
			dblY = hitElement.PointY
			dblZ = hitElement.PointZ
		End If

		If (hook.HitElementType = EyeHitElementTypes.EYE_HIT_TYPE_FACEPARENT) Then

			' For each axis, a normal component above 999 in magnitude takes the pick point, and
			' otherwise the element point.
			If Math.Abs(hitElement.NormalX) > 999 Then
				dblX = hitElement.PickPointX
			Else
				dblX = hitElement.PointX
			End If

			If Math.Abs(hitElement.NormalY) > 999 Then
				dblY = hitElement.PickPointY
			Else
				dblY = hitElement.PointY
			End If

			If Math.Abs(hitElement.NormalZ) > 999 Then
				dblZ = hitElement.PickPointZ
			Else
				dblZ = hitElement.PointZ
			End If
		End If

		'Find where the fastner to be added is going to be and then check to see if it is already there.

		vecPin = New ICAOCommon.ICVector4d


		'These come from the picked point
		vecPin.SetPosition(dblX, dblY, dblZ)


		'get the mouse point
		dblNormalX = hook.HitNormalX(hook.ShapePath.Count)

		dblNormalY = hook.HitNormalY(hook.ShapePath.Count)

		dblNormalZ = hook.HitNormalZ(hook.ShapePath.Count)

		vecMouse = New ICAOCommon.ICVector4d
		vecMouse.SetPosition(dblNormalX, dblNormalY, dblNormalZ)
		vecMouse.Normalize()

		' check hit element types
		If (hook.HitElementType = EyeHitElementTypes.EYE_HIT_TYPE_POINT) Then

			dblNormalX = hitElement.DirectionX
			dblNormalY = hitElement.DirectionY
			dblNormalZ = hitElement.DirectionZ

		ElseIf (hook.HitElement.GeometryType = EyeGeometryTypes.EYE_GEOMETRY_LINE _
		 Or hook.HitElement.GeometryType = EyeGeometryTypes.EYE_GEOMETRY_ARC _
		 Or hook.HitElement.GeometryType = EyeGeometryTypes.EYE_GEOMETRY_CIRCLE) Then


			dblNormalX = hitElement.NormalX
			dblNormalY = hitElement.NormalY
			dblNormalZ = hitElement.NormalZ
		Else
			' Only point hits and line, arc or circle edges carry a usable direction. Other hits
			' leave here, so Diameter and ShapeOrigin keep their earlier values.
			Exit Sub
		End If

		'use a line just to get the direction so we can use same matrix alg
		vecNormal = New ICAOCommon.ICVector4d
		vecNormal.SetPosition(dblNormalX, dblNormalY, dblNormalZ)
		vecNormal.Normalize()

		dblHitAxisAngle = vecMouse.AngleBetween(vecNormal)

		If dblHitAxisAngle <> 0 Then
			vecTarget = vecNormal
		Else
			vecTarget = vecMouse
		End If

		vecOrigin = New ICAOCommon.ICVector4d

		' An angle of 91 or more flips the part's reference axis to -Z so it points back along the
		' hit direction.
		If dblHitAxisAngle < 91 Then
			vecOrigin.SetPosition(0, 0, 1)
		Else
			vecOrigin.SetPosition(0, 0, -1)
		End If
		vecZero = New ICAOCommon.ICVector4d
		vecZero.SetPosition(0, 0, 0)


		' Create a translation matrix
		mtxNewLoc = New ICAOCommon.ICMatrix4d
		mtxNewLoc.SetRotationFromPtAndVecToPtAndVec(vecZero, vecOrigin, vecPin, vecTarget)

		' Multiply by the hook's data

		mtxNewLoc.MultiplySelfByMatrix(mtxIC)

		' I had to add this to 4 lines to account for 3d bug
		mtxNewLoc.GetTranslation(dblY, dblX, dblZ)
		mtxNewLoc.GetAxisAndAngle(dblRZ, dblRY, dblRX, dblRAngle)


		' When combining with the hook matrix leaves it unchanged, the position comes from the
		' hook matrix applied to the picked point instead. The reads are still crossed into dblY,
		' dblX.
		If (mtxIC.IsMatrixEqual(mtxNewLoc) = True) Then
			vecResult = mtxIC.MultiplyByPoint(vecPin)

			vecResult.GetPosition(dblY, dblX, dblZ)
		End If


		' for some reason if diameter passed in from IronCAD is zero somethings up
		Diameter = hitElement.MajorRadius * 2


		ShapeOrigin.dblXPos = dblY
		ShapeOrigin.dblYPos = dblX
		ShapeOrigin.dblZpos = dblZ

		ShapeOrigin.dblXRot = dblRZ
		ShapeOrigin.dblYRot = dblRY
		ShapeOrigin.dblZRot = dblRX
		ShapeOrigin.dblRotAngle = dblRAngle

		'If there are any problems with selecting getting the properties of the hitElement it is better to stop working and keep the same values we had.
		Exit Sub

SELECTION_ERROR:

	End Sub

	Private Sub analyzePosition(ByVal hook As Object, ByVal mtxIC As ICAOCommon.ICMatrix4d)
		'this  On Error GoTo will cause the function to stop if any property can't be obtained from the hitElement. We want this. We just stop working on this function.
		On Error GoTo POSITION_ERROR


		Dim dblDX As Double
		Dim dblRX As Double
		Dim dblDY As Double
		Dim dblRY As Double
		Dim dblDZ As Double
		Dim dblRZ As Double
		Dim dblAngle As Double
		Dim mtxIC2 As ICMatrix4d
		Dim vecTarget As ICVector4d
		Dim vecOrigin As ICVector4d
		Dim vecPin As ICVector4d
		Dim xlatedPoint As ICVector4d
		Dim dblNormX As Double
		Dim dblNormY As Double

		Dim dblNormZ As Double

		dblDX = hook.HitElement.PickPointX
		dblDY = hook.HitElement.PickPointY
		dblDZ = hook.HitElement.PickPointZ


		dblNormX = hook.HitNormalX(hook.ShapePath.Count)
		dblNormY = hook.HitNormalY(hook.ShapePath.Count)
		dblNormZ = hook.HitNormalZ(hook.ShapePath.Count)

		vecPin = New ICVector4d
		vecPin.SetPosition(dblDX, dblDY, dblDZ)

		vecOrigin = New ICVector4d
		vecOrigin.SetPosition(dblNormX, dblNormY, dblNormZ)
		vecOrigin.Normalize()

		vecTarget = New ICVector4d
		vecTarget.SetPosition(0, 0, 1)

		xlatedPoint = New ICVector4d
		xlatedPoint.SetPosition(0, 0, 0)


		'get the new location and rotation that will not change by VMP
		mtxIC2 = New ICMatrix4d
		mtxIC2.SetRotationFromPtAndVecToPtAndVec(xlatedPoint, vecTarget, vecPin, vecOrigin)
		mtxIC2.MultiplySelfByMatrix(mtxIC)
		' Same crossed order as in analyzeSelection: translation lands in dblDY, dblDX and the
		' ShapeOrigin assignments swap it back, and the axis lands in dblRZ, dblRY, dblRX and is
		' read back as X, Y, Z.
		mtxIC2.GetTranslation(dblDY, dblDX, dblDZ)
		mtxIC2.GetAxisAndAngle(dblRZ, dblRY, dblRX, dblAngle)

		If mtxIC.IsMatrixEqual(mtxIC2) = True Then
			xlatedPoint = mtxIC.MultiplyByPoint(vecPin)
			xlatedPoint.GetPosition(dblDY, dblDX, dblDZ)
		End If

		ShapeOrigin.dblXPos = dblDY
		ShapeOrigin.dblYPos = dblDX
		ShapeOrigin.dblZpos = dblDZ

		ShapeOrigin.dblXRot = dblRZ
		ShapeOrigin.dblYRot = dblRY
		ShapeOrigin.dblZRot = dblRX
		ShapeOrigin.dblRotAngle = dblAngle


		'If there are any problems with selecting getting the properties of the hitElement it is better to stop working and keep the same values we had.
		Exit Sub

POSITION_ERROR:

	End Sub

	''' <summary>
	''' Expects a 16-element array read row by row into a 4x4 matrix, with the translation in
	''' elements 12 to 14.
	''' </summary>
	Private Function GetMatrix4dFromArray(ByVal mtx() As Double, ByVal objPage As Object) As ICAOCommon.ICMatrix4d

		Dim f(3, 3) As Double
		Dim newMtx As ICAOCommon.ICMatrix4d
		Dim convertUtil As ICAOCommon.UnitUtils

		convertUtil = New ICAOCommon.UnitUtils
		newMtx = New ICAOCommon.ICMatrix4d
		convertUtil.Page = objPage


		f(0, 0) = mtx(0)
		f(0, 1) = mtx(1)
		f(0, 2) = mtx(2)
		f(0, 3) = mtx(3)

		f(1, 0) = mtx(4)
		f(1, 1) = mtx(5)
		f(1, 2) = mtx(6)
		f(1, 3) = mtx(7)

		f(2, 0) = mtx(8)
		f(2, 1) = mtx(9)
		f(2, 2) = mtx(10)
		f(2, 3) = mtx(11)


		' Only the translation row is converted from metric to English distance. The rotation
		' terms and mtx(15) are copied as they stand.
		f(3, 0) = convertUtil.ConvertUnits(Nothing, mtx(12), ICAOCommon.UnitUtils.ICUnit.UNIT_METRIC_DISTANCE, ICAOCommon.UnitUtils.ICUnit.UNIT_ENGLISH_DISTANCE)
		f(3, 1) = convertUtil.ConvertUnits(Nothing, mtx(13), ICAOCommon.UnitUtils.ICUnit.UNIT_METRIC_DISTANCE, ICAOCommon.UnitUtils.ICUnit.UNIT_ENGLISH_DISTANCE)
		f(3, 2) = convertUtil.ConvertUnits(Nothing, mtx(14), ICAOCommon.UnitUtils.ICUnit.UNIT_METRIC_DISTANCE, ICAOCommon.UnitUtils.ICUnit.UNIT_ENGLISH_DISTANCE)
		f(3, 3) = mtx(15)

		newMtx.SetMatrix(f)

		Return newMtx

	End Function

End Module
