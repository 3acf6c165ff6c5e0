' Builds three fastener features inside a parent shape: a revolved insert with a sloped end, a
' rectangular extruded cut and a revolved drilled hole with a sloped end. Each routine creates a
' spin or extrude shape under objParent and names it from a resource string. It then takes the
' first existing position and profile components, adding them only if missing, and positions the
' shape from tPosition. Next it draws one closed segment outline in the profile's local
' coordinates. Last it calls Update then ResetSizeBox so the size box is recomputed from the
' rebuilt geometry.
Option Strict Off
Option Explicit On

Partial Module Nuts

#Region "CreateInsertRoundBParams object"
   Public Sub CreateInsertRoundB(ByVal objParent As Object, ByVal dRoundData1 As Double, _
                                 ByVal dRoundData2 As Double, ByRef tPosition As Globals_Renamed.typShapeOrientation)
      Dim objSpin, objExtrude, objOuterContour, oArc, oLine As Object
      Dim oUnitUtil As New ICAOCommon.UnitUtils
      Dim dActionPopulationRate As Double = 1.0

      '2007/03/09 set Document units to C8
      oUnitUtil = New ICAOCommon.UnitUtils
      ' The converter is tied to the parent's page before converting, so the result is 1 mm
      ' expressed in C8 units for that page.
      oUnitUtil.Page = objParent.Page
      dActionPopulationRate = oUnitUtil.ConvertUnits(Nothing, dActionPopulationRate, _
                                                     ICAOCommon.UnitUtils.ICUnit.LENGTH_MILLIMETER, _
                                                     ICAOCommon.UnitUtils.ICUnit.LENGTH_C8)
      oUnitUtil = Nothing

      objSpin = Shapes.Spin(objParent)

      objSpin.Name = My.Resources.IDS_SN_NUT_INSERTROUNDB

      ' Get-or-add: the first component (Item is 1-based) is reused when present, so a shape that
      ' already carries one does not gain a second.
      If objSpin.Components(DordaTra.EyeShapeComponentTypes.eyePositionAndAnchor).Count = 0 Then
         oArc = objSpin.Components(DordaTra.EyeShapeComponentTypes.eyePositionAndAnchor).Add
      Else
         oArc = objSpin.Components(DordaTra.EyeShapeComponentTypes.eyePositionAndAnchor).Item(1)
      End If
      If objSpin.Components(DordaTra.EyeShapeComponentTypes.eyeProfileList).Count = 0 Then
         objExtrude = objSpin.Components(DordaTra.EyeShapeComponentTypes.eyeProfileList).Add
      Else
         objExtrude = objSpin.Components(DordaTra.EyeShapeComponentTypes.eyeProfileList).Item(1)
      End If

      objOuterContour = objExtrude.Profile

      Call Shapes.SetPosition(objSpin, tPosition)

      '' The only static one. Leave as static lengths
      oLine = objOuterContour.Components(DordaTra.EyeShapeComponentTypes.eyeSegmentList).Add
      ' Begin outline in origin
      oLine.SetStartPoint(0, 0)

      ' Line to inner radius
      oLine.AddLineTo((dRoundData1 / 2), 0)

      ' Line to outer radius
      oLine.AddLineTo((dRoundData1 / 2), dRoundData2)
      ' The closing edge meets the axis r·tan(30°) below the top corner, where r is the radius
      ' dRoundData1/2, making it 30° off the radial line. For example, dRoundData1=10 and
      ' dRoundData2=20 give 5·0.5774≈2.887, so the outline is (0,0),(5,0),(5,20),(0,≈17.113) and
      ' back to (0,0).
      oLine.AddLineTo(0, (dRoundData2 - ((dRoundData1 / 2) * Math.Tan((60 / 2) * (System.Math.PI / 180)))))


      ' Return back to origin
      oLine.AddLineTo(0, 0)

      objSpin.Update()
      objSpin.ResetSizeBox()

   End Sub
#End Region

#Region "CreateSmallRoundParams object"
   ''' <summary>
   ''' The ByRef parameters are only read, never assigned, so callers' values are left unchanged.
   ''' </summary>
   Public Sub CreateSmallRound(ByVal objParent As Object, ByRef dblHeight As Double, ByRef dRoundData1 As Double, _
                               ByRef dRoundData2 As Double, ByRef tPosition As Globals_Renamed.typShapeOrientation)
      Dim objExtrude, objSolid, objOutline, objProfile, objLine As Object
      Dim oUnitUtil As New ICAOCommon.UnitUtils

      objExtrude = Shapes.Extrude(objParent)

      objExtrude.Name = My.Resources.IDS_SN_NUT_SMALLROUND

      Dim objRelativeOrigin As Object
      If objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyePositionAndAnchor).Count = 0 Then
         objRelativeOrigin = objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyePositionAndAnchor).Add
      Else
         objRelativeOrigin = objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyePositionAndAnchor).Item(1)
      End If

      ' Zeroing X, Y and Z keeps the anchor at the profile origin, so only tPosition places the
      ' cut.
      objRelativeOrigin.Variable(DordaTra.EyePositionAndAnchorComponentVariables.eyePositionAndAnchorComponentVariableX).Value = 0
      objRelativeOrigin.Variable(DordaTra.EyePositionAndAnchorComponentVariables.eyePositionAndAnchorComponentVariableY).Value = 0
      objRelativeOrigin.Variable(DordaTra.EyePositionAndAnchorComponentVariables.eyePositionAndAnchorComponentVariableZ).Value = 0

      If objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeSolidList).Count = 0 Then
         objSolid = objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeSolidList).Add
      Else
         objSolid = objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeSolidList).Item(1)
      End If

      ' Remove makes this extrusion subtract material from the parent rather than add it.
      objSolid.Variable(DordaTra.EyeSolidComponentVariables.eyeSolidComponentVariableOperationType).Value = _
         DordaTra.EyeShapeOperationTypes.eyeShapeOperationTypeRemove

      ' Extruded height
      objSolid.Variable(DordaTra.EyeSolidComponentVariables.eyeSolidComponentVariableDistance2).Value = _
         dblHeight

      If objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeProfileList).Count = 0 Then
         objOutline = objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeProfileList).Add
      Else
         objOutline = objExtrude.Components(DordaTra.EyeShapeComponentTypes.eyeProfileList).Item(1)
      End If

      objProfile = objOutline.Profile

      Call Shapes.SetPosition(objExtrude, tPosition)

      ' Rectangle centred on the X axis: height dRoundData1, extending dRoundData2 in negative X.
      ' For example, 6 and 4 give corners (0,-3),(0,3),(-4,3),(-4,-3). The last segment returns to
      ' the start, closing the outline.
      objLine = objProfile.Components(DordaTra.EyeShapeComponentTypes.eyeSegmentList).Add
      objLine.SetStartPoint(0, (-dRoundData1 / 2))
      objLine.AddLineTo(0, ((dRoundData1) / 2))
      objLine.AddLineTo((-dRoundData2), ((dRoundData1) / 2))
      objLine.AddLineTo((-dRoundData2), ((-dRoundData1) / 2))
      objLine.AddLineTo(0, ((-dRoundData1) / 2))

      objExtrude.Update()
      objExtrude.ResetSizeBox()

   End Sub
#End Region

   Public Sub CreateDrilledHoleInOneFaceA(ByRef objParent As Object, _
                                          ByRef dRoundData1 As Double, ByRef dRoundData2 As Double, _
                                          ByRef tPosition As Globals_Renamed.typShapeOrientation)

      Dim objSpin As Object = Shapes.Spin(objParent)

      objSpin.Name = My.Resources.IDS_SN_NUT_DRILLEDHOLEINONEFACEA

      ' Item(1) is read without a Count check, so the spin shape must already hold at least one
      ' solid component here.
      objSpin.Components(DordaTra.EyeShapeComponentTypes.eyeSolidList).Item(1). _
          Variable(DordaTra.EyeSolidComponentVariables.eyeSolidComponentVariableOperationType).Value = _
          DordaTra.EyeShapeOperationTypes.eyeShapeOperationTypeRemove

      Dim objExtrude, objOuterContour, oLine, oArc As Object

      If objSpin.Components(DordaTra.EyeShapeComponentTypes.eyePositionAndAnchor).Count = 0 Then
         oArc = objSpin.Components(DordaTra.EyeShapeComponentTypes.eyePositionAndAnchor).Add
      Else
         oArc = objSpin.Components(DordaTra.EyeShapeComponentTypes.eyePositionAndAnchor).Item(1)
      End If
      If objSpin.Components(DordaTra.EyeShapeComponentTypes.eyeProfileList).Count = 0 Then
         objExtrude = objSpin.Components(DordaTra.EyeShapeComponentTypes.eyeProfileList).Add
      Else
         objExtrude = objSpin.Components(DordaTra.EyeShapeComponentTypes.eyeProfileList).Item(1)
      End If

      objOuterContour = objExtrude.Profile

      Call Shapes.SetPosition(objSpin, tPosition)

      '' The only static one. Leave as static lengths
      oLine = objOuterContour.Components(DordaTra.EyeShapeComponentTypes.eyeSegmentList).Add
      ' Begin outline in origin
      oLine.SetStartPoint(0, 0)

      ' Line to inner radius
      oLine.AddLineTo((dRoundData2 / 2), 0)

      ' Line to outer radius
      oLine.AddLineTo((dRoundData2 / 2), dRoundData1)
      ' The top point rises one radius (dRoundData2/2) above the wall over a run of one radius, so
      ' the tip slopes at 45°. For example, dRoundData1=10 and dRoundData2=8 give
      ' (0,0),(4,0),(4,10),(0,14).
      oLine.AddLineTo(0, (dRoundData1 + ((dRoundData2) / 2)))


      ' Return back to origin
      oLine.AddLineTo(0, 0)

      objSpin.Update()
      objSpin.ResetSizeBox()

   End Sub

End Module
