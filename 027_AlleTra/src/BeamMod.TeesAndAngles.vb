' Builds tee and angle steel sections as extruded solids in a scene. Each routine adds an
' extrusion shape to the parent's shape history, names it from resources, sets its extrusion
' distance to the beam length, and traces the cross-section as a closed outline of straight
' segments with rounded corners. Both tee routines draw the same outline, centred on the origin
' with the flange at the top. CreateAngle returns its shape so CreateDoubleAngle can build two
' angles back to back and then move and turn each one through a position helper.
Option Strict Off
Option Explicit On

Imports System.Math
Partial Module BeamMod

#Region "WTee Creation Routines"
    ''' <summary>
    ''' Builds a W or M tee as an extrusion of a tee outline whose overall height is dblDepth,
    ''' measured across the flange and stem together, and whose width is dblFlangeWidth.
    ''' </summary>
    Public Sub CreateWMTeeShape(ByRef objParent As Object, ByRef objStandard As ICAOStandard.BeamStandards, ByRef dblLength As Double, ByRef dblDepth As Double, ByRef dblWebThickness As Double, ByRef dblFlangeWidth As Double, ByRef dblFlangeThickness As Double, ByRef dblFilletRadius As Double)
        Debug.Print("Entering CreateWMTeeShape()")
        Dim objSceneUtils As New ICAOCommon.SceneUtils
        Dim objShapeHistory As Object
        Dim objNewShape As Object
        Dim objNewComponent As Object
        Dim objPrimitive As Object
        Dim objProfile As Object
        Dim objNewProfileComponent As Object
        Dim objLine As Object
        Dim objPosition As New ICAOCommon.ICPosition


        objShapeHistory = objSceneUtils.GetShapeHistory(objParent)

        ' A fresh extrusion shape is added on every call, so calling this twice gives two separate
        ' solids on the same parent.
        objNewShape = objShapeHistory.Shapes(DordaTra.EyeShapeTypes.eyeShapeExtrusion).Add

        ' Only the WTee shape type gets the WTee display name; every other standard, whatever its
        ' type, is labelled as an MTee.
        If objStandard.ShapeType = ICAOStandard.BeamStandards.shapeTypes.ICAO_WTEE Then
            objNewShape.Name = My.Resources.IDS_SN_WTEE
        Else
            objNewShape.Name = My.Resources.IDS_SN_MTEE
        End If
        ' The position helper is bound to the new shape and places it before any geometry is
        ' defined, so the placement does not depend on the profile's size.
        objPosition.Shape = objNewShape
        objPosition.SetAnchorPosition()
        objPosition.SetShapePosition()

        'length or ExtrusionDistance Property
        If objNewShape.Components(DordaTra.EyeShapeComponentTypes.eyeCompSolidTranslation).Count = 0 Then
            ' A new extrusion may already carry a translation component; reusing Item(1), the
            ' collection being 1-based, keeps a second translation from being stacked on it.
            objNewComponent = objNewShape.Components(DordaTra.EyeShapeComponentTypes.eyeCompSolidTranslation).Add
        Else
            objNewComponent = objNewShape.Components(DordaTra.EyeShapeComponentTypes.eyeCompSolidTranslation).Item(1)
        End If
        ' The extrusion distance is the beam length, so the solid runs dblLength along the
        ' extrusion direction.
        objNewComponent.Variable(DordaTra.EyeSolidComponentVariables.eyeSolidCompTranslationDistance).Value = dblLength

        ' Profile component
        If objNewShape.Components(DordaTra.EyeShapeComponentTypes.eyeCompPrimitiveRoot).Count = 0 Then
            ' The primitive root follows the same pattern of reuse or create; its Profile holds
            ' the 2D outline that gets extruded.
            objPrimitive = objNewShape.Components(DordaTra.EyeShapeComponentTypes.eyeCompPrimitiveRoot).Add
        Else
            objPrimitive = objNewShape.Components(DordaTra.EyeShapeComponentTypes.eyeCompPrimitiveRoot).Item(1)
        End If
        objProfile = objPrimitive.Profile
        ' A new profile root is always added here, so the outline below is a separate loop on the
        ' profile.
        objNewProfileComponent = objProfile.Components(DordaTra.EyeShapeComponentTypes.eyeCompProfileRoot).Add

        'info from http://www.upa.pdx.edu/IMS/currinc/GCAD/Geom/profile2d.html
        objNewProfileComponent.SetStartPoint(-(dblWebThickness / 2), -(dblDepth / 2))
        ' With depth 8, web 0.5, flange width 6 and flange thickness 0.75, the path runs from
        ' (-0.25,-4) to (0.25,-4), up the stem to (0.25,3.25), out to (3,3.25), up to (3,4),
        ' across to (-3,4), down to (-3,3.25), in to (-0.25,3.25) and back down to the start,
        ' closing the loop.
        objNewProfileComponent.AddLineTo(dblWebThickness / 2, -(dblDepth / 2))
        objNewProfileComponent.AddLineTo(dblWebThickness / 2, (dblDepth / 2) - dblFlangeThickness)
        objNewProfileComponent.AddLineTo(dblFlangeWidth / 2, (dblDepth / 2) - dblFlangeThickness)
        objNewProfileComponent.AddLineTo(dblFlangeWidth / 2, dblDepth / 2)
        objNewProfileComponent.AddLineTo(-dblFlangeWidth / 2, dblDepth / 2)
        objNewProfileComponent.AddLineTo(-dblFlangeWidth / 2, (dblDepth / 2) - dblFlangeThickness)
        objNewProfileComponent.AddLineTo(-dblWebThickness / 2, (dblDepth / 2) - dblFlangeThickness)
        objNewProfileComponent.AddLineTo(-dblWebThickness / 2, -(dblDepth / 2))

        ' The same dblFilletRadius rounds the two corners addressed by positions 3 and 9 in the
        ' profile's vertex order, so the order of the AddLineTo calls above must not change.
        objNewProfileComponent.AddFilletAt(3, dblFilletRadius)
        objNewProfileComponent.AddFilletAt(9, dblFilletRadius)

        ' Releasing the helpers leaves only the shape itself, which stays owned by the parent's
        ' shape history.
        objPosition = Nothing
        objSceneUtils = Nothing
        Debug.Print("Exiting CreateWMTeeShape()")
    End Sub

    ''' <summary>
    ''' Builds an S tee with the same outline, extrusion and fillets as the W/M routine, differing
    ''' only in the name it assigns.
    ''' </summary>
    Public Sub CreateSTeeShape(ByRef objParent As Object, ByRef objStandard As ICAOStandard.BeamStandards, ByRef dblLength As Double, ByRef dblDepth As Double, ByRef dblWebThickness As Double, ByRef dblFlangeWidth As Double, ByRef dblFlangeThickness As Double, ByRef dblGrip As Double, ByRef dblFilletRadius As Double)
        Debug.Print("Entering CreateSTeeShape()")
        Dim objSceneUtils As New ICAOCommon.SceneUtils
        Dim objShapeHistory As Object
        Dim objNewShape As Object
        Dim objNewComponent As Object
        Dim objPrimitive As Object
        Dim objProfile As Object
        Dim objNewProfileComponent As Object
        Dim objLine As Object
        Dim objPosition As New ICAOCommon.ICPosition
        Dim dblTaperFlangeThickness As Double

        objShapeHistory = objSceneUtils.GetShapeHistory(objParent)

        objNewShape = objShapeHistory.Shapes(DordaTra.EyeShapeTypes.eyeShapeExtrusion).Add
        ' The S tee always gets its own resource name; objStandard's shape type is not checked
        ' here.
        objNewShape.Name = My.Resources.IDS_SN_STEE
        objPosition.Shape = objNewShape
        objPosition.SetAnchorPosition()
        objPosition.SetShapePosition()

        'length or ExtrusionDistance Property
        If objNewShape.Components(DordaTra.EyeShapeComponentTypes.eyeCompSolidTranslation).Count = 0 Then
            objNewComponent = objNewShape.Components(DordaTra.EyeShapeComponentTypes.eyeCompSolidTranslation).Add
        Else
            objNewComponent = objNewShape.Components(DordaTra.EyeShapeComponentTypes.eyeCompSolidTranslation).Item(1)
        End If
        objNewComponent.Variable(DordaTra.EyeSolidComponentVariables.eyeSolidCompTranslationDistance).Value = dblLength

        ' Profile component
        If objNewShape.Components(DordaTra.EyeShapeComponentTypes.eyeCompPrimitiveRoot).Count = 0 Then
            objPrimitive = objNewShape.Components(DordaTra.EyeShapeComponentTypes.eyeCompPrimitiveRoot).Add
        Else
            objPrimitive = objNewShape.Components(DordaTra.EyeShapeComponentTypes.eyeCompPrimitiveRoot).Item(1)
        End If
        objProfile = objPrimitive.Profile
        dblTaperFlangeThickness = ((dblFlangeWidth / 2) - (dblWebThickness / 2)) / 2 * (1 / 6)
        ' The profile loop is added after the primitive is fetched, mirroring the W/M routine step
        ' for step.
        objNewProfileComponent = objProfile.Components(DordaTra.EyeShapeComponentTypes.eyeCompProfileRoot).Add

        'info from http://www.upa.pdx.edu/IMS/currinc/GCAD/Geom/profile2d.html
        objNewProfileComponent.SetStartPoint(-(dblWebThickness / 2), -(dblDepth / 2))
        ' The vertices match the W/M tee exactly: for equal inputs both routines give the same
        ' cross-section.
        objNewProfileComponent.AddLineTo(dblWebThickness / 2, -(dblDepth / 2))
        objNewProfileComponent.AddLineTo(dblWebThickness / 2, (dblDepth / 2) - dblFlangeThickness)
        objNewProfileComponent.AddLineTo(dblFlangeWidth / 2, (dblDepth / 2) - dblFlangeThickness)
        objNewProfileComponent.AddLineTo(dblFlangeWidth / 2, dblDepth / 2)
        objNewProfileComponent.AddLineTo(-dblFlangeWidth / 2, dblDepth / 2)
        objNewProfileComponent.AddLineTo(-dblFlangeWidth / 2, (dblDepth / 2) - dblFlangeThickness)
        objNewProfileComponent.AddLineTo(-dblWebThickness / 2, (dblDepth / 2) - dblFlangeThickness)
        objNewProfileComponent.AddLineTo(-dblWebThickness / 2, -(dblDepth / 2))

        ' Fillet positions 3 and 9 refer to the same corners as in the W/M routine, because the
        ' vertex sequence is identical.
        objNewProfileComponent.AddFilletAt(3, dblFilletRadius)
        objNewProfileComponent.AddFilletAt(9, dblFilletRadius)

        objPosition = Nothing
        objSceneUtils = Nothing
        Debug.Print("Exiting CreateSTeeShape()")
    End Sub

#End Region

    ''' <summary>
    ''' Builds a single angle extruded to dblLength and returns the new shape so callers can
    ''' reposition it afterwards.
    ''' </summary>
    Public Function CreateAngle(ByRef objParent As Object, ByRef objStandard As ICAOStandard.BeamStandards, ByRef dblLength As Double, ByRef dblHeight As Double, ByRef dblWidth As Double, ByRef dblThickness As Double, ByRef dblFilletRadius As Double) As Object
        Debug.Print("Entering CreateAngle()")
        Dim objSceneUtils As New ICAOCommon.SceneUtils
        Dim objShapeHistory As Object
        Dim objNewShape As Object
        Dim objNewComponent As Object
        Dim objPrimitive As Object
        Dim objProfile As Object
        Dim objNewProfileComponent As Object
        Dim objLine As Object
        Dim objPosition As New ICAOCommon.ICPosition

        objShapeHistory = objSceneUtils.GetShapeHistory(objParent)

        objNewShape = objShapeHistory.Shapes(DordaTra.EyeShapeTypes.eyeShapeExtrusion).Add
        ' The name comes from a resource and does not depend on the standard passed in.
        objNewShape.Name = My.Resources.IDS_SN_ANGLE
        objPosition.Shape = objNewShape
        objPosition.SetAnchorPosition()
        objPosition.SetShapePosition()

        'length or ExtrusionDistance Property
        If objNewShape.Components(DordaTra.EyeShapeComponentTypes.eyeCompSolidTranslation).Count = 0 Then
            objNewComponent = objNewShape.Components(DordaTra.EyeShapeComponentTypes.eyeCompSolidTranslation).Add
        Else
            objNewComponent = objNewShape.Components(DordaTra.EyeShapeComponentTypes.eyeCompSolidTranslation).Item(1)
        End If
        objNewComponent.Variable(DordaTra.EyeSolidComponentVariables.eyeSolidCompTranslationDistance).Value = dblLength

        ' Profile component
        If objNewShape.Components(DordaTra.EyeShapeComponentTypes.eyeCompPrimitiveRoot).Count = 0 Then
            objPrimitive = objNewShape.Components(DordaTra.EyeShapeComponentTypes.eyeCompPrimitiveRoot).Add
        Else
            objPrimitive = objNewShape.Components(DordaTra.EyeShapeComponentTypes.eyeCompPrimitiveRoot).Item(1)
        End If
        objProfile = objPrimitive.Profile
        ' The angle outline is a six-sided loop; its heel sits at the origin, inset by half the
        ' thickness on each side.
        objNewProfileComponent = objProfile.Components(DordaTra.EyeShapeComponentTypes.eyeCompProfileRoot).Add

        'info from http://www.upa.pdx.edu/IMS/currinc/GCAD/Geom/profile2d.html
        objNewProfileComponent.SetStartPoint(-(dblThickness / 2), -(dblThickness / 2))
        ' With width 4, height 3 and thickness 0.5, the path goes (-0.25,-0.25) to (3.75,-0.25) to
        ' (3.75,0.25) to (0.25,0.25) to (0.25,2.75) to (-0.25,2.75) and back, so the total extent
        ' is 4 in x and 3 in y.
        objNewProfileComponent.AddLineTo(dblWidth - (dblThickness / 2), -(dblThickness / 2))
        objNewProfileComponent.AddLineTo(dblWidth - (dblThickness / 2), dblThickness / 2)
        objNewProfileComponent.AddLineTo(dblThickness / 2, dblThickness / 2)
        objNewProfileComponent.AddLineTo(dblThickness / 2, dblHeight - dblThickness / 2)
        objNewProfileComponent.AddLineTo(-(dblThickness / 2), dblHeight - dblThickness / 2)
        objNewProfileComponent.AddLineTo(-(dblThickness / 2), -(dblThickness / 2))

        ' Positions 3 and 7 are rounded to a third of the thickness, for example 0.5/3, about
        ' 0.167, while position 5 takes dblFilletRadius; each position depends on the vertex order
        ' above.
        objNewProfileComponent.AddFilletAt(3, dblThickness / 3)
        objNewProfileComponent.AddFilletAt(5, dblFilletRadius)
        objNewProfileComponent.AddFilletAt(7, dblThickness / 3)

        objPosition = Nothing
        objSceneUtils = Nothing
        ' Returning objNewShape is what lets CreateDoubleAngle shift and rotate each angle after
        ' it is created.
        CreateAngle = objNewShape
        Debug.Print("Exiting CreateAngle()")
    End Function

    ''' <summary>
    ''' Builds two angles of the same size and places them back to back by moving each by one
    ''' thickness in opposite directions and then turning them.
    ''' </summary>
    Public Sub CreateDoubleAngle(ByRef objParent As Object, ByRef objStandard As ICAOStandard.BeamStandards, ByRef dblLength As Double, ByRef dblHeight As Double, ByRef dblWidth As Double, ByRef dblThickness As Double, ByRef dblFilletRadius As Double)
        Debug.Print("Entering CreateDoubleAngle()")
        Dim objNewShape As Object
        Dim objNewShape2 As Object
        Dim objAngle As ICAOCommon.ICPosition
        Dim dblShift As Double
        Dim objUtil As New ICAOCommon.UnitUtils

        ' Width and height are passed swapped on purpose: the quarter turn below exchanges the two
        ' extents, so afterwards this angle's legs line up with those of the second angle.
        objNewShape = CreateAngle(objParent, objStandard, dblLength, dblWidth, dblHeight, dblThickness, dblFilletRadius)
        objAngle = New ICAOCommon.ICPosition
        objAngle.Shape = objNewShape
        ' The thickness is converted from position units to screen DPI units before it is passed
        ' to Shift, so the offset matches the units Shift works in.
        dblShift = objUtil.ConvertUnits(objPage, dblThickness, ICAOCommon.UnitUtils.ICUnit.PositionUnit, ICAOCommon.UnitUtils.ICUnit.ScreenDPIUnit)
        objAngle.Shift(dblShift, 0, 0, False)
        ' The first angle is turned by -π/2 after it is shifted; because the turn comes second,
        ' changing the order would move the shape to a different place.
        objAngle.Rotate(3, (PI / 2) * -1)
        objAngle = Nothing

        ' The second angle keeps the normal width and height order, since a half turn leaves its
        ' extents unchanged.
        objNewShape2 = CreateAngle(objParent, objStandard, dblLength, dblHeight, dblWidth, dblThickness, dblFilletRadius)
        objAngle = New ICAOCommon.ICPosition
        objAngle.Shape = objNewShape2
        ' A negative thickness shifts this angle the opposite way, so the two angles sit one
        ' thickness apart on either side.
        dblShift = objUtil.ConvertUnits(objPage, -dblThickness, ICAOCommon.UnitUtils.ICUnit.PositionUnit, ICAOCommon.UnitUtils.ICUnit.ScreenDPIUnit)
        objAngle.Shift(dblShift, 0, 0, False)
        ' A turn of π flips the second angle so its vertical leg faces the first angle's leg.
        objAngle.Rotate(3, PI)

        Debug.Print("Exiting CreateDoubleAngle()")
    End Sub


End Module
