' Builds a crinkle washer as a flat extruded ring with six small rounded ridges set on its top
' face at 60-degree steps around the hole. Each part is made with Shapes.Extrude and gets its
' cross-section, extrusion and profile components, reusing any that already exist. The first ridge
' is drawn once, updated and then copied five times. Every ridge is placed from a fresh copy of
' the caller's position, moved by the thickness and by a ring offset, tilted about X, and then
' turned about its Y axis so each faces the centre.
Option Strict Off
Option Explicit On

Imports DordaTra
Imports System.Math

Partial Module Washers

    Public Sub CreateCrinkle(ByVal objParent As Object, ByVal dblInsideDiameter As Double, ByVal dblOutsideDiameter As Double, ByVal dblThickness As Double, ByRef tPosition As Globals_Renamed.typShapeOrientation)

        ' The Object variables are reused for both the ring and the first ridge. Each is
        ' reassigned before use, so the ring's components are not touched once the ridge is being
        ' built.
        Dim objShape, objComp, objPrf, objComp1, objComp2, objComp3 As Object

        Dim objShapeArray(6) As Object
        Dim objUnitUtils As ICAOCommon.UnitUtils = New ICAOCommon.UnitUtils
        Dim tPosition1 As Globals_Renamed.typShapeOrientation
        Dim dblMidDiameter As Double
        Dim dblRadius As Double

        objShape = Shapes.Extrude(objParent)
        objShape.Name = My.Resources.IDS_SN_CRINKLE_WASHER

        '   creating  a new face component to store face entities
        If objShape.Components(EyeShapeComponentTypes.eyeCrossSection).Count = 0 Then
            objComp = objShape.Components(EyeShapeComponentTypes.eyeCrossSection).Add()
        Else
            objComp = objShape.Components(EyeShapeComponentTypes.eyeCrossSection).Item(1)
        End If
        objComp.Variable(EyePositionAndAnchorComponentVariables.eyeCX).Value = 0
        objComp.Variable(EyePositionAndAnchorComponentVariables.eyeCY).Value = 0
        objComp.Variable(EyePositionAndAnchorComponentVariables.eyeCZ).Value = 0

        ' creating  a new extrusion component to store extrusion entities
        If objShape.Components(EyeShapeComponentTypes.eyeExtrusion).Count = 0 Then
            objComp1 = objShape.Components(EyeShapeComponentTypes.eyeExtrusion).Add()
        Else
            objComp1 = objShape.Components(EyeShapeComponentTypes.eyeExtrusion).Item(1)
        End If
        ' The ring is extruded by the full washer thickness.
        objComp1.Variable(EyeSolidComponentVariables.eyeEcLength).Value = dblThickness
        If objShape.Components(EyeShapeComponentTypes.eyeProfile).Count = 0 Then
            objComp3 = objShape.Components(EyeShapeComponentTypes.eyeProfile).Add()
        Else
            objComp3 = objShape.Components(EyeShapeComponentTypes.eyeProfile).Item(1)
        End If
        objPrf = objComp3.Profile
        '   set thse postion of the shape
        Shapes.SetPosition(objShape, tPosition)

        '       Start inside circle(center)
        objComp2 = objPrf.Components(EyeShapeComponentTypes.eyeCircle).Add
        objComp2.SetStartPoint(0, 0)
        objComp2.AddEllipse(0, 0, dblInsideDiameter / 2)

        '       Start outside circle(center)
        objComp2 = objPrf.Components(EyeShapeComponentTypes.eyeCircle).Add
        objComp2.SetStartPoint(0, 0)
        objComp2.AddEllipse(0, 0, dblOutsideDiameter / 2)

        objShapeArray(1) = Shapes.Extrude(objParent)
        objShapeArray(1).Name = My.Resources.IDS_SN_WASHER_CRINKLE

        '   creating  a new face component to store face entities

        If objShapeArray(1).Components(EyeShapeComponentTypes.eyeCrossSection).Count = 0 Then
            objComp = objShapeArray(1).Components(EyeShapeComponentTypes.eyeCrossSection).Add()
        Else
            objComp = objShapeArray(1).Components(EyeShapeComponentTypes.eyeCrossSection).Item(1)
        End If

        objComp.Variable(EyePositionAndAnchorComponentVariables.eyeCX).Value = 0
        objComp.Variable(EyePositionAndAnchorComponentVariables.eyeCY).Value = 0
        objComp.Variable(EyePositionAndAnchorComponentVariables.eyeCZ).Value = 0

        ' creating  a new extrusion component to store extrusion entities
        If objShapeArray(1).Components(EyeShapeComponentTypes.eyeExtrusion).Count = 0 Then
            objComp1 = objShapeArray(1).Components(EyeShapeComponentTypes.eyeExtrusion).Add()
        Else
            objComp1 = objShapeArray(1).Components(EyeShapeComponentTypes.eyeExtrusion).Item(1)
        End If
        ' The ridge is extruded along its own axis by 40% of the diameter difference. For example,
        ' ID 10 and OD 20 give a length of (20 - 10) * 0.4 = 4.
        objComp1.Variable(EyeSolidComponentVariables.eyeEcLength).Value = (dblOutsideDiameter - dblInsideDiameter) * 0.4
        If objShapeArray(1).Components(EyeShapeComponentTypes.eyeProfile).Count = 0 Then
            objComp3 = objShapeArray(1).Components(EyeShapeComponentTypes.eyeProfile).Add()
        Else
            objComp3 = objShapeArray(1).Components(EyeShapeComponentTypes.eyeProfile).Item(1)
        End If
        objPrf = objComp3.Profile

        '   set thse postion of the shape
        Shapes.SetPosition(objShapeArray(1), tPosition)

        '   set thse postions of the center circle facres
        objComp2 = objPrf.Components(EyeShapeComponentTypes.eyeCircle).Add
        ' The ridge profile is an arc from (-0.4t, 0) to (0.4t, 0), closed by a line back to the
        ' start. For t = 2 the chord runs from -0.8 to 0.8.
        objComp2.SetStartPoint(-1 * dblThickness * 0.4, 0)
        objComp2.AddArcTo(dblThickness * 0.4, 0, -0.5)
        objComp2.AddLineTo(-1 * dblThickness * 0.4, 0)

        ' The ridge is updated and its size box reset before any copies are made, so each
        ' Copy(True) starts from the finished geometry.
        objShapeArray(1).Update()
        objShapeArray(1).ResetSizeBox()
        objShapeArray(2) = objShapeArray(1).Copy(True)
        objShapeArray(3) = objShapeArray(1).Copy(True)
        objShapeArray(4) = objShapeArray(1).Copy(True)
        objShapeArray(5) = objShapeArray(1).Copy(True)
        objShapeArray(6) = objShapeArray(1).Copy(True)
        ' Despite its name, this is a radius: the inner radius plus 10% of the ring width. For ID
        ' 10 and OD 20 it is 5 + 0.1 * 10 / 2 = 5.5, so the ridge centres lie just outside the
        ' hole.
        dblMidDiameter = (dblInsideDiameter / 2) + (0.1 * (dblOutsideDiameter - dblInsideDiameter) / 2)
        ' The value -90 is converted between the radian and degree units for the page. The result
        ' is the tilt that every ridge gets about the X axis.
        dblRadius = objUnitUtils.ConvertUnits(Globals_Renamed.objPage, -90, ICAOCommon.UnitUtils.ICUnit.radians, ICAOCommon.UnitUtils.ICUnit.degrees)
        ' tPosition1 is reset from the caller's position before each ridge, so offsets never add
        ' up from one ridge to the next.
        Shapes.SetPositionsEqual(tPosition1, tPosition)
        tPosition1.dblYPos = tPosition1.dblYPos + (dblMidDiameter)
        ' Raising Z by the thickness sits the ridges on the ring's top face.
        tPosition1.dblZpos = tPosition1.dblZpos + dblThickness
        tPosition1.dblXRot = 1
        tPosition1.dblRotAngle = dblRadius
        ' The first ridge sits at 90 degrees around the ring, offset (0, r), and needs no extra
        ' turn.
        Shapes.SetPosition(objShapeArray(1), tPosition1)

        Shapes.SetPositionsEqual(tPosition1, tPosition)
        ' The offset (r cos 30°, r sin 30°) puts this ridge at 30 degrees. Turning it by PI/3
        ' about Y swings it to face the centre.
        tPosition1.dblXPos = tPosition1.dblXPos + (dblMidDiameter) * Cos(PI / 6)
        tPosition1.dblYPos = tPosition1.dblYPos + (dblMidDiameter) * Sin(PI / 6)
        tPosition1.dblZpos = tPosition1.dblZpos + dblThickness
        tPosition1.dblXRot = 1
        tPosition1.dblRotAngle = dblRadius
        Shapes.SetPosition(objShapeArray(2), tPosition1)
        objShapeArray(2).Rotate(EyePositionAndAnchorComponentVariables.eyeCY, PI / 3)

        Shapes.SetPositionsEqual(tPosition1, tPosition)
        ' Ridge three sits at -30 degrees and is turned by 2PI/3.
        tPosition1.dblXPos = tPosition1.dblXPos + (dblMidDiameter) * Cos(PI / 6)
        tPosition1.dblYPos = tPosition1.dblYPos - (dblMidDiameter) * Sin(PI / 6)
        tPosition1.dblZpos = tPosition1.dblZpos + dblThickness
        tPosition1.dblXRot = 1
        tPosition1.dblRotAngle = dblRadius
        Shapes.SetPosition(objShapeArray(3), tPosition1)
        objShapeArray(3).Rotate(EyePositionAndAnchorComponentVariables.eyeCY, 2 * PI / 3)

        Shapes.SetPositionsEqual(tPosition1, tPosition)
        ' Ridge four sits at -90 degrees, opposite the first, and is turned by PI.
        tPosition1.dblYPos = tPosition1.dblYPos - (dblMidDiameter)
        tPosition1.dblZpos = tPosition1.dblZpos + dblThickness
        tPosition1.dblXRot = 1
        tPosition1.dblRotAngle = dblRadius
        Shapes.SetPosition(objShapeArray(4), tPosition1)
        objShapeArray(4).Rotate(EyePositionAndAnchorComponentVariables.eyeCY, 3.14159265358979)

        Shapes.SetPositionsEqual(tPosition1, tPosition)
        ' Ridge five sits at 210 degrees and is turned by 4PI/3.
        tPosition1.dblXPos = tPosition1.dblXPos - (dblMidDiameter) * Cos(PI / 6)
        tPosition1.dblYPos = tPosition1.dblYPos - (dblMidDiameter) * Sin(PI / 6)
        tPosition1.dblZpos = tPosition1.dblZpos + dblThickness
        tPosition1.dblXRot = 1
        tPosition1.dblRotAngle = dblRadius
        Shapes.SetPosition(objShapeArray(5), tPosition1)
        objShapeArray(5).Rotate(EyePositionAndAnchorComponentVariables.eyeCY, 2 * PI * 2 / 3)

        Shapes.SetPositionsEqual(tPosition1, tPosition)
        ' Ridge six sits at 150 degrees and is turned by 5PI/3, which completes the six turns
        ' spaced PI/3 apart.
        tPosition1.dblXPos = tPosition1.dblXPos - (dblMidDiameter) * Cos(PI / 6)
        tPosition1.dblYPos = tPosition1.dblYPos + (dblMidDiameter) * Sin(PI / 6)
        tPosition1.dblZpos = tPosition1.dblZpos + dblThickness
        tPosition1.dblXRot = 1
        tPosition1.dblRotAngle = dblRadius
        Shapes.SetPosition(objShapeArray(6), tPosition1)
        objShapeArray(6).Rotate(EyePositionAndAnchorComponentVariables.eyeCY, 2 * PI * 5 / 6)

    End Sub

End Module
