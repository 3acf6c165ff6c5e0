' Builds three bolt-head solids: a T-shaped head as an extrusion, and a grid-joint head and a
' Wrenst high-strength head as spins of a half profile. Each function creates its shape under the
' given parent through Shapes and names it from the resources. It reuses the first existing
' component of each type it needs or adds one, then draws a closed outline with SetStartPoint and
' AddLineTo or AddArcTo. It places the shape from the passed orientation and finishes with Update
' followed by ResetSizeBox. The T-shape width comes from the shared UIHelper.m_BoltData rather
' than from a parameter.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports DordaTra

Imports ICADAddin = ICAOCommon.Addin
Imports ICAOCommon
Imports ICAOStandard
Imports ICAOStandard.Units
Imports ICAOStandard.ASMEShapes
Imports Util = ICAOCommon.Utilities
Imports Shapes = DralaNor.Shapes
Imports ComponentIDs = ICAOCommon.ComponentIDs
Imports CompProperties = ICAOCommon.Utilities.ComponentProperties
Imports ICADInteractions = ICAOStandard.Interactions
Imports DralaNor.ICAOExpression

Partial Module Heads
    Function CreateTShapeHead(
            objParent As Object,
            dblFlatWidth As Double,
            dblHeadHeight As Double,
            ByRef tPosition As typShapeOrientation) As Object

        Dim objExtrude As Object
        Dim objCrossSection As Object
        Dim objSolidComponent As Object
        Dim objProfile As Object
        Dim objExtrudeComponent As Object
        Dim objSolid As Object
        Dim tOrientation As typShapeOrientation

        Dim objUnitUtils As New UnitUtils

        objExtrude = Shapes.Extrude(objParent)

        'Setting Name for the object
        Call objExtrude.Name(My.Resources.IDS_SN_TSHAPE_HEAD)

        'Add Profile to the extrude
        If objExtrude.Components(EyeShapeComponentTypes.g_iEyeExtrudeCrossSection).Count() = 0 Then
            ' Takes the first cross-section if the extrude already has one, so it never adds a
            ' second. The solid and profile below follow the same get-or-add pattern.
            objCrossSection = objExtrude.Components(EyeShapeComponentTypes.g_iEyeExtrudeCrossSection).Add()
        Else
            objCrossSection = objExtrude.Components(EyeShapeComponentTypes.g_iEyeExtrudeCrossSection).Item(1)
        End If
        'and setting the position and orientation
        objCrossSection.Variable(EyePositionAndAnchorComponentVariables.g_iEyeLocationX).Value = 0
        objCrossSection.Variable(EyePositionAndAnchorComponentVariables.g_iEyeLocationY).Value = 0
        objCrossSection.Variable(EyePositionAndAnchorComponentVariables.g_iEyeLocationZ).Value = 0

        'Adding the first solid
        If objExtrude.Components(EyeShapeComponentTypes.g_iEyeSolid).Count() = 0 Then
            objSolidComponent = objExtrude.Components(EyeShapeComponentTypes.g_iEyeSolid).Add()
        Else
            objSolidComponent = objExtrude.Components(EyeShapeComponentTypes.g_iEyeSolid).Item(1)
        End If
        'Setting up variables 
        objSolidComponent.Variable(EyeSolidComponentVariables.g_iEyeSolidLength).Value = dblFlatWidth

        ' The profile's Profile object holds the outline drawn below, and the solid length set
        ' above gives the extrusion depth.
        If objExtrude.Components(EyeShapeComponentTypes.g_iEyeProfile).Count() = 0 Then
            objProfile = objExtrude.Components(EyeShapeComponentTypes.g_iEyeProfile).Add()
        Else
            objProfile = objExtrude.Components(EyeShapeComponentTypes.g_iEyeProfile).Item(1)
        End If
        objExtrudeComponent = objProfile.Profile

        Call Shapes.SetPositionsEqual(tOrientation, tPosition)

        'Creating the head. 

        objSolid = objExtrudeComponent.Components(EyeShapeComponentTypes.g_iEyeProfileLine).Add()

        ' Half the bolt's m_DiaMid sets the half width, and the top corners are cut by half the
        ' head height on both axes. With m_DiaMid 20 and height 10, the points are (10,0), (10,5),
        ' (5,10), (-5,10), (-10,5), (-10,0), and back to (10,0).
        Call objSolid.SetStartPoint((UIHelper.m_BoltData.m_DiaMid / 2), 0)
        Call objSolid.AddLineTo(UIHelper.m_BoltData.m_DiaMid / 2, dblHeadHeight / 2)
        Call objSolid.AddLineTo(UIHelper.m_BoltData.m_DiaMid / 2 - dblHeadHeight / 2, dblHeadHeight)
        Call objSolid.AddLineTo(-UIHelper.m_BoltData.m_DiaMid / 2 + dblHeadHeight / 2, dblHeadHeight)
        Call objSolid.AddLineTo(-UIHelper.m_BoltData.m_DiaMid / 2, dblHeadHeight / 2)
        Call objSolid.AddLineTo(-UIHelper.m_BoltData.m_DiaMid / 2, 0)
        Call objSolid.AddLineTo(UIHelper.m_BoltData.m_DiaMid / 2, 0)

        Call Shapes.SetPositionsEqual(tOrientation, tPosition)
        tOrientation.dblXPos = tOrientation.dblXPos
        ' Shifts Y by half the extrusion length. For example, a flat width of 16 moves the
        ' placement by 8.
        tOrientation.dblYPos = tOrientation.dblYPos + dblFlatWidth / 2
        tOrientation.dblZpos = tOrientation.dblZpos
        tOrientation.dblXRot = 1
        ' The 90 degrees is converted to radians before it is stored. Together with dblXRot = 1,
        ' this gives the quarter turn applied by SetPosition.
        tOrientation.dblRotAngle = objUnitUtils.ConvertUnits(objPage, 90, UnitUtils.ICUnit.Degree, UnitUtils.ICUnit.Radian)

        Call Shapes.SetPosition(objExtrude, tOrientation)

        ' Update rebuilds the shape from its components, and only then does ResetSizeBox refit the
        ' bounds to it.
        Call objExtrude.Update()
        Call objExtrude.ResetSizeBox()
    End Function

    ' Create Grid joint head

    Structure typHeadData
        Dim dblHeadDiameter As Double
        Dim tPositionAtTop As typShapeOrientation
    End Structure


    ''' <summary>
    ''' Spins a chamfered disc profile about its axis to form a grid-joint head of the given
    ''' diameter and height, with a top chamfer of dblC.
    ''' </summary>
    Function CreateGridJointHead(
             objParent As Object,
             dblHeadDia As Double,
             dblHeadHeight As Object,
             dblC As Double,
             ByRef tPosition As typShapeOrientation) As typHeadData
        ' calculation

        Dim objSpin As Object
        Dim objProfile As Object
        Dim objSolid As Object
        Dim tPosition1 As typShapeOrientation
        Dim objCrossSection As Object

        objSpin = Shapes.Spin(objParent)

        Call objSpin.Name(My.Resources.IDS_SN_GRID_JIONT_HEAD)

        If objSpin.Components(EyeShapeComponentTypes.g_iEyeProfile).Count() = 0 Then
            objCrossSection = objSpin.Components(EyeShapeComponentTypes.g_iEyeProfile).Add()
        Else
            objCrossSection = objSpin.Components(EyeShapeComponentTypes.g_iEyeProfile).Item(1)
        End If

        objProfile = objCrossSection.Profile

        'Calculation of m_tPosition
        Call Shapes.SetPositionsEqual(tPosition1, tPosition)
        tPosition1.dblZpos = tPosition.dblZpos
        ' The spin is placed before its outline exists, unlike the T-shape, which is positioned
        ' after drawing.
        Call Shapes.SetPosition(objSpin, tPosition1)

        objSolid = objProfile.Components(EyeShapeComponentTypes.g_iEyeProfileLine).Add()

        ' The profile runs from the axis out and back. With diameter 30, height 12 and dblC 2, the
        ' points are (0,0), (15,0), (15,10), (13,12), (0,12), and back to (0,0).
        Call objSolid.SetStartPoint(0, 0)
        Call objSolid.AddLineTo(dblHeadDia / 2, 0)
        ' dblHeadHeight is typed Object, so this arithmetic is resolved at run time under Option
        ' Strict Off.
        Call objSolid.AddLineTo(dblHeadDia / 2, dblHeadHeight - dblC)
        Call objSolid.AddLineTo(dblHeadDia / 2 - dblC, dblHeadHeight)
        Call objSolid.AddLineTo(0, dblHeadHeight)
        Call objSolid.AddLineTo(0, 0)

        Call objSpin.Update()
        Call objSpin.ResetSizeBox()
    End Function
    'Creating Wrenst HighStrength Head

    Function CreateWrenstHighStrengthHead(objParent As Object, dblFlatWidth As Double, dblHeadHeight As Double, dblDiameter As Double, ByRef tPosition As typShapeOrientation) As typHeadData

        Dim objSpin As Object
        Dim objSpinProfile As Object
        Dim objSolid As Object
        Dim objCrossSection As Object
        Dim objSpinCollection As Object
        Dim objProfile As Object
        Dim tOrientation As typShapeOrientation
        Dim dblK As Double

        objSpin = Shapes.Spin(objParent)

        Call objSpin.Name(My.Resources.IDS_SN_HEAD_WREST_HIGHSTRENGTH_SHAPE)

        'Add Profile to the extrude
        If objSpin.Components(EyeShapeComponentTypes.g_iEyeExtrudeCrossSection).Count() = 0 Then
            ' The cross-section and solid components are fetched or added, but only the profile
            ' component is drawn into afterward.
            objCrossSection = objSpin.Components(EyeShapeComponentTypes.g_iEyeExtrudeCrossSection).Add()
        Else
            objCrossSection = objSpin.Components(EyeShapeComponentTypes.g_iEyeExtrudeCrossSection).Item(1)
        End If
        'Adding the first solid
        If objSpin.Components(EyeShapeComponentTypes.g_iEyeSolid).Count() = 0 Then
            objSolid = objSpin.Components(EyeShapeComponentTypes.g_iEyeSolid).Add()
        Else
            objSolid = objSpin.Components(EyeShapeComponentTypes.g_iEyeSolid).Item(1)
        End If
        If objSpin.Components(EyeShapeComponentTypes.g_iEyeProfile).Count() = 0 Then
            objSpinCollection = objSpin.Components(EyeShapeComponentTypes.g_iEyeProfile).Add()
        Else
            objSpinCollection = objSpin.Components(EyeShapeComponentTypes.g_iEyeProfile).Item(1)
        End If

        objProfile = objSpinCollection.Profile

        ' The spin is positioned once here and again after drawing, using a copy of the same
        ' orientation.
        Call Shapes.SetPosition(objSpin, tPosition)
        objSpinProfile = objProfile.Components(EyeShapeComponentTypes.g_iEyeProfileLine).Add()

        Dim dblRadius As Double
        Dim alpha As Double
        ' The radius is R = ((W-D)^2 + 16H^2) / (32H), where W is the flat width, D the diameter
        ' and H the head height. For W 30, D 20 and H 4, this gives (100 + 256) / 32 / 4 =
        ' 2.78125. An H of zero divides by zero here.
        dblRadius = (((dblFlatWidth - dblDiameter) * (dblFlatWidth - dblDiameter) + 16 * dblHeadHeight * dblHeadHeight) / 32) / dblHeadHeight

        'calculating FilletAngle

        If ((dblFlatWidth - dblDiameter) / 2) > dblHeadHeight Then
            ' Since atan is odd, this expression and the Else branch give the same value. Only the
            ' case where half of (W-D) equals H is set apart, as 90. For W 30, D 20 and H 4 with R
            ' 2.78125, alpha is 90 + atan(0.24375) in degrees, about 103.7.
            alpha = 90 - Math.Atan((2 * (dblRadius - dblHeadHeight)) / (dblFlatWidth - dblDiameter)) * 180 / 3.14159265358979
        ElseIf ((dblFlatWidth - dblDiameter) / 2 = dblHeadHeight) Then
            alpha = 90
        Else
            alpha = 90 + Math.Atan((2 * (dblHeadHeight - dblRadius)) / (dblFlatWidth - dblDiameter)) * 180 / 3.14159265358979
        End If

        ' The returned factor is negated and passed as the third argument of AddArcTo. This makes
        ' the flank between the base and the top curved instead of straight.
        dblK = Washers.GetEllipticalRatioFromAngle(alpha, dblRadius)

        ' The half profile runs from the axis out to half the flat width at the base, arcs in to
        ' half the diameter at height H, and returns along the top to the axis.
        Call objSpinProfile.SetStartPoint(0, 0)
        Call objSpinProfile.AddLineTo(dblFlatWidth / 2, 0)
        Call objSpinProfile.AddArcTo(dblDiameter / 2, dblHeadHeight, -dblK)
        Call objSpinProfile.AddLineTo(0, dblHeadHeight)
        Call objSpinProfile.AddLineTo(0, 0)

        ' The orientation is copied into a local so that tPosition, which is passed ByRef, is only
        ' read and never changed by this placement.
        Call Shapes.SetPositionsEqual(tOrientation, tPosition)
        Call Shapes.SetPosition(objSpin, tOrientation)
        Call objSpin.Update()
        Call objSpin.ResetSizeBox()

    End Function
End Module
