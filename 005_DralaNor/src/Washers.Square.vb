' Builds a square washer by extruding a sketch made of an outer square and an inner cut outline.
' The outer square has one corner cut off by 5 units when m_S is 1. The inner cut is a circle when
' m_B is above a small tolerance and a square otherwise. When m_B is positive, CreateSquare raises
' the extrusion height to form a tab and calls CreateRemoveShape, which extrudes a triangle placed
' at the washer's corner and turned -90 degrees about Y. Both routines read the module-level
' m_WasherData, reuse components 5, 14 and 15 when they already exist, and finish with Update and
' ResetSizeBox.
Option Strict Off
Option Explicit On

Imports System.Math
Imports DralaNor.Globals_Renamed
Imports DralaNor.Enums
Imports DralaNor.Shapes
Imports DralaNor.UIHelper
Imports ICAOCommon.UnitUtils

Partial Module Washers

    Public Sub CreateSquare(ByVal objParent As Object, ByVal dblInsideWidth As Double, ByVal _
                            dblOutsideWidth As Double, ByVal dblThickness As Double, ByRef _
                            tPosition As typShapeOrientation)

        'Create square washer shape
        Dim objShape As Object
        Dim objPrismSolidComp As Object
        Dim objBaseSPOpComp As Object
        Dim objBaseSkPrifCimp As Object
        Dim objProfile As Object
        Dim dblTabHeight As Double
        Dim objOuterCircleProfileComp As Object

        ' m_B is treated as zero up to 0.000001. As an example, with outside width 60 and
        ' thickness 3, m_S = 1 gives 3 + 6 = 9, any other m_S gives 3 + 10 = 13, and m_B of zero
        ' gives 3.
        If m_WasherData.m_B > 0.000001 Then
            If m_WasherData.m_S = 1 Then
                dblTabHeight = dblThickness + (dblOutsideWidth / 10)
            Else
                dblTabHeight = dblThickness + (dblOutsideWidth / 6)
            End If
        Else
            dblTabHeight = dblThickness
        End If

        objShape = Extrude(objParent)
        objShape.Name = My.Resources.IDS_SN_SQUARE_WASHER

        'Add prism solid component to shape
        If objShape.Components(5).Count = 0 Then
            objPrismSolidComp = objShape.Components(5).Add
        Else
            objPrismSolidComp = objShape.Components(5).Item(1)
        End If

        'Reset the position and anchor variables
        objPrismSolidComp.Variable(1).Value = 0
        objPrismSolidComp.Variable(2).Value = 0
        objPrismSolidComp.Variable(3).Value = 0

        'Add boss component to shape
        If objShape.Components(14).Count = 0 Then
            objBaseSPOpComp = objShape.Components(14).Add
        Else
            objBaseSPOpComp = objShape.Components(14).Item(1)
        End If

        ' Variable 55 receives the tab height as the extrusion depth, so a washer without m_B is
        ' exactly dblThickness deep.
        objBaseSPOpComp.Variable(55).Value = dblTabHeight

        'Add base skpf component to shape
        If objShape.Components(15).Count = 0 Then
            objBaseSkPrifCimp = objShape.Components(15).Add
        Else
            objBaseSkPrifCimp = objShape.Components(15).Item(1)
        End If

        'Set the sketch profile
        objProfile = objBaseSkPrifCimp.Profile

        'Set the position of the shape
        Shapes.SetPosition(objShape, tPosition)

        'Draw the sketch
        objOuterCircleProfileComp = objProfile.Components(3).Add

        'Draw the square/rect around the origin
        If m_WasherData.m_S = 1 Then
            ' This outline runs clockwise with a 5-unit diagonal at the lower right corner. With
            ' width 60 it goes from (30,30) down to (30,-25), across to (25,-30) and back to
            ' (-30,30). The 5 is a fixed amount and does not scale with the width.
            objOuterCircleProfileComp.SetStartPoint(-(dblOutsideWidth / 2), dblOutsideWidth / 2)
            objOuterCircleProfileComp.AddLineTo(dblOutsideWidth / 2, dblOutsideWidth / 2)
            objOuterCircleProfileComp.AddLineTo(dblOutsideWidth / 2, -(dblOutsideWidth / 2) + 5)
            objOuterCircleProfileComp.AddLineTo((dblOutsideWidth / 2) - 5, -(dblOutsideWidth / 2))
            objOuterCircleProfileComp.AddLineTo(-(dblOutsideWidth / 2), -(dblOutsideWidth / 2))
            objOuterCircleProfileComp.AddLineTo(-(dblOutsideWidth / 2), dblOutsideWidth / 2)
        Else
            ' This is a plain closed square whose last point returns to the start point (-w/2,
            ' w/2).
            objOuterCircleProfileComp.SetStartPoint(-(dblOutsideWidth / 2), dblOutsideWidth / 2)
            objOuterCircleProfileComp.AddLineTo(dblOutsideWidth / 2, dblOutsideWidth / 2)
            objOuterCircleProfileComp.AddLineTo(dblOutsideWidth / 2, -(dblOutsideWidth / 2))
            objOuterCircleProfileComp.AddLineTo(-(dblOutsideWidth / 2), -(dblOutsideWidth / 2))
            objOuterCircleProfileComp.AddLineTo(-(dblOutsideWidth / 2), dblOutsideWidth / 2)
        End If

        'Cut Hole 
        objOuterCircleProfileComp = objProfile.Components(3).Add
        ' A second component is added to the same profile so it forms the inner cut. With m_B set,
        ' the hole is centred on the origin with dblInsideWidth / 2 passed as the radius, so an
        ' inside width of 20 gives 10.
        If m_WasherData.m_B > 0.000001 Then
            objOuterCircleProfileComp.SetStartPoint(0, 0)
            objOuterCircleProfileComp.AddEllipse(0, 0, dblInsideWidth / 2)
        Else
            'Draw a square cut hole around the origin
            objOuterCircleProfileComp.SetStartPoint(-(dblInsideWidth / 2), dblInsideWidth / 2)
            objOuterCircleProfileComp.AddLineTo(dblInsideWidth / 2, dblInsideWidth / 2)
            objOuterCircleProfileComp.AddLineTo(dblInsideWidth / 2, -(dblInsideWidth / 2))
            objOuterCircleProfileComp.AddLineTo(-(dblInsideWidth / 2), -(dblInsideWidth / 2))
            objOuterCircleProfileComp.AddLineTo(-(dblInsideWidth / 2), dblInsideWidth / 2)
        End If

        ' The removal shape is built under the same parent with the already computed tab height.
        ' It only applies when m_B is positive, which is the case where the tab is taller than the
        ' thickness.
        If m_WasherData.m_B > 0.000001 Then
            CreateRemoveShape(objParent, dblOutsideWidth, dblTabHeight, dblThickness, tPosition)
        End If

        objShape.Update()
        objShape.ResetSizeBox()
    End Sub

    ''' <summary>
    ''' With 270 degrees and radius 10, the span is 45, SpanY = 20*sin45 ≈ 14.142 and SpanX = 10 +
    ''' 10*cos45 ≈ 17.071, so the ratio is about 1.207. At 360 degrees SpanY is 0, and Double
    ''' division then gives Infinity.
    ''' </summary>
    Public Function GetEllipticalRatioFromAngle(ByVal dblDegrees As Double, ByVal dblRadius As Double) _
                    As Double
        Dim dblSpanDegrees As Double
        Dim dblSpanY As Double
        Dim dblSpanX As Double

        dblSpanDegrees = ((360 - dblDegrees) / 2)

        'Find the width of the elliptical cutout, this is also the
        'minor diamaeter
        dblSpanY = 2 * dblRadius * Sin(dblSpanDegrees * (3.14159265358979 / 180))

        'Find the span along the major diamater from the desired point
        dblSpanX = dblRadius + (dblRadius * Cos(dblSpanDegrees * (3.14159265358979 / 180)))

        'Find the ratio
        GetEllipticalRatioFromAngle = dblSpanX / dblSpanY
    End Function

    'Cut section off the washer to make it tri-blocked.
    Public Sub CreateRemoveShape(ByRef objParent As Object, ByRef dblOutsideWidth As Double, _
                                 ByRef dHeight As Double, ByRef dblThickness As Double, _
                                 ByRef tPosition As typShapeOrientation)

        Dim objShape As Object
        Dim objPrismSolidComp As Object
        Dim objBaseSPOpComp As Object
        Dim objBaseSkPrifCimp As Object
        Dim objProfile As Object
        Dim objOuterCircleProfileComp As Object
        Dim tSplitPosition As typShapeOrientation
        Dim clsUnitUtils As ICAOCommon.UnitUtils
        Dim dblDegreesToRotate As Double

        ' The UnitUtils instance is used only to convert -90 degrees into radians for the rotation
        ' below.
        clsUnitUtils = New UnitUtils

        objShape = Extrude(objParent)
        objShape.Name = My.Resources.IDS_SN_WASHER_TRIBLOCK

        'Add prism solid component to shape
        If objShape.Components(5).Count = 0 Then
            objPrismSolidComp = objShape.Components(5).Add
        Else
            objPrismSolidComp = objShape.Components(5).Item(1)
        End If

        'Reset the position and anchor variables
        objPrismSolidComp.Variable(1).Value = 0
        objPrismSolidComp.Variable(2).Value = 0
        objPrismSolidComp.Variable(3).Value = 0

        'Add boss component to shape
        If objShape.Components(14).Count = 0 Then
            objBaseSPOpComp = objShape.Components(14).Add
        Else
            objBaseSPOpComp = objShape.Components(14).Item(1)
        End If

        ' The extrusion depth comes from m_d2 rather than the tab height. Variable 1 is also set
        ' to 1 here, which CreateSquare never sets.
        objBaseSPOpComp.Variable(55).Value = m_WasherData.m_d2
        objBaseSPOpComp.Variable(1).Value = 1

        'Add base skpf component to shape
        If objShape.Components(15).Count = 0 Then
            objBaseSkPrifCimp = objShape.Components(15).Add
        Else
            objBaseSkPrifCimp = objShape.Components(15).Item(1)
        End If

        'Set the sketch profile
        objProfile = objBaseSkPrifCimp.Profile

        'Draw the sketch
        objOuterCircleProfileComp = objProfile.Components(3).Add

        'Draw the triangular section that is cut off the tab
        objOuterCircleProfileComp.SetStartPoint(0, 0)
        ' This draws a right triangle with a vertical leg of length outside width and a horizontal
        ' leg of dblThickness - dHeight. That leg is negative whenever the tab is taller than the
        ' thickness. With width 60, thickness 3 and height 9, the points are (0,0), (0,-60) and
        ' (-6,-60).
        objOuterCircleProfileComp.AddLineTo(0, -(dblOutsideWidth))
        objOuterCircleProfileComp.AddLineTo(dblThickness - dHeight, -(dblOutsideWidth))
        objOuterCircleProfileComp.AddLineTo(0, 0)

        'Set the position of the shape
        SetPositionsEqual(tSplitPosition, tPosition)

        'Rotate -90 degrees about the Y axis
        tSplitPosition.dblXPos = dblOutsideWidth / 2
        tSplitPosition.dblYPos = dblOutsideWidth / 2
        tSplitPosition.dblZpos = dHeight
        dblDegreesToRotate = clsUnitUtils.ConvertUnits(objPage, -90, ICUnit.ICCAD_DEGREE, _
                                                       ICUnit.ICCAD_RADIANS)
        ' dblYRot = 1 selects the Y axis. The converted -90 degrees (about -1.5708) is added to
        ' the existing angle instead of replacing it, so any rotation already in tPosition is
        ' kept.
        tSplitPosition.dblYRot = 1
        tSplitPosition.dblRotAngle = tSplitPosition.dblRotAngle + dblDegreesToRotate
        Shapes.SetPosition(objShape, tSplitPosition)

        objShape.Update()
        objShape.ResetSizeBox()
    End Sub

End Module
