' Builds recess cutting solids for screw heads in the drawing that owns objParent. Each routine
' asks Shapes for a new extrude shape, gets or adds its numbered components and sets the extrusion
' length. It then places the shape from a copy of the caller's orientation plus a Z or axis
' offset, traces one closed outline in the profile, and finishes with Update and ResetSizeBox.
' Placement and some outlines depend on state held outside this module: m_PartType, m_ScrewData,
' UIHelper's screw data, objPage and PI. CreateTypeIA calls CreateTypeI, which first calls
' CreateTypeII, so one CreateTypeIA call adds several shapes; CreateHex also adds a spun shape at
' its extrusion's position.
Option Strict Off
Option Explicit On

Module Recesses

    '@group RecessCreation
    ' These functions create recess profiles. For a more thorough explaination
    ' of the various types of recesses, see Screw Geometry section.

    Sub CreateSlot(ByVal objParent As Object, ByVal dblWidth As Double, ByVal dblDepth As Double, ByVal dblSlotLength As Double, _
     ByRef tPosition As DralaNor.Globals_Renamed.typShapeOrientation)

        Dim TempShape As Object
        Dim Component As Object
        Dim Profile As Object
        Dim TempPosition As DralaNor.Globals_Renamed.typShapeOrientation

        ' Builds a rectangular slot cut: the outline is centered on the origin, the shape is
        ' lowered by dblDepth and extruded by 1.1 times dblDepth.
        TempShape = Shapes.Extrude(objParent)
        TempShape.Name = My.Resources.IDS_SN_RECESS

        ' Reuses the first component of collection 5 when one exists, otherwise adds one; every
        ' routine here uses the same get-or-add pattern for collections 14 and 15.
        If TempShape.Components(5).Count = 0 Then
            Component = TempShape.Components(5).Add
        Else
            Component = TempShape.Components(5).Item(1)
        End If

        TempShape.Components(14).Item(1).Variable(1).Value = 1

        Component.Variable(1).Value = 0
        Component.Variable(2).Value = 0
        Component.Variable(3).Value = 0

        If TempShape.Components(14).Count = 0 Then
            Component = TempShape.Components(14).Add
        Else
            Component = TempShape.Components(14).Item(1)
        End If

        ' The extrusion length is 10% more than the drop applied to Z below; for dblDepth 2 the
        ' shape is lowered by 2 and extruded by 2.2.
        Component.Variable(55).Value = dblDepth + dblDepth / 10 'Depth

        If TempShape.Components(15).Count = 0 Then
            Component = TempShape.Components(15).Add
        Else
            Component = TempShape.Components(15).Item(1)
        End If
        Profile = Component.Profile

        ' Offsets go into TempPosition, so the caller's tPosition keeps its value.
        Call Shapes.SetPositionsEqual(TempPosition, tPosition)
        TempPosition.dblZpos = TempPosition.dblZpos - dblDepth
        Shapes.SetPosition(TempShape, TempPosition)

        ' Each outline below starts and ends on the same point, so the profile is closed.
        Component = Profile.Components(3).Add

        'When using cross recess and machinehead screw, the slot length
        'is longer.  This is needed to compensate.
        If m_PartType = 1 And UIHelper.m_ScrewData.m_HeadType = 33 Then
            ' The slot ends are centered at plus or minus (√2·L/2, √2·L/2), a distance L from the
            ' origin, so this slot lies on the diagonal, is twice dblSlotLength long and stays
            ' dblWidth wide. For L=4 and w=1 the first corner is (3.182, 2.475) around the end
            ' center (2.828, 2.828).
            Call Component.SetStartPoint((((2 ^ 0.5) * dblSlotLength / 2) + ((dblWidth / 2) * 2 ^ 0.5) / 2), (((2 ^ 0.5) * dblSlotLength / 2) - ((dblWidth / 2) * 2 ^ 0.5) / 2))
            Call Component.AddLineTo(((2 ^ 0.5) * dblSlotLength / 2) - ((dblWidth / 2) * 2 ^ 0.5) / 2, ((2 ^ 0.5) * dblSlotLength / 2) + ((dblWidth / 2) * 2 ^ 0.5) / 2)
            Call Component.AddLineTo(-(2 ^ 0.5 * dblSlotLength / 2) - ((dblWidth / 2) * 2 ^ 0.5) / 2, -(2 ^ 0.5 * dblSlotLength / 2) + ((dblWidth / 2) * 2 ^ 0.5) / 2)
            Call Component.AddLineTo(-(2 ^ 0.5) * dblSlotLength / 2 + ((dblWidth / 2) * 2 ^ 0.5) / 2, -(2 ^ 0.5) * dblSlotLength / 2 - ((dblWidth / 2) * 2 ^ 0.5) / 2)
            Call Component.AddLineTo((((2 ^ 0.5) * dblSlotLength / 2) + ((dblWidth / 2) * 2 ^ 0.5) / 2), (((2 ^ 0.5) * dblSlotLength / 2) - ((dblWidth / 2) * 2 ^ 0.5) / 2))
        Else
            ' Plain slot: dblSlotLength along X and dblWidth along Y, with corners at (±L/2,
            ' ±w/2).
            Call Component.SetStartPoint(-(dblSlotLength / 2), dblWidth / 2)
            Call Component.AddLineTo(dblSlotLength / 2, dblWidth / 2)
            Call Component.AddLineTo(dblSlotLength / 2, -(dblWidth / 2))
            Call Component.AddLineTo(-(dblSlotLength / 2), -(dblWidth / 2))
            Call Component.AddLineTo(-(dblSlotLength / 2), dblWidth / 2)
        End If


        ' Update and ResetSizeBox run only after the outline is complete, and every routine
        ' finishes its shape this way.
        Call TempShape.Update()
        Call TempShape.ResetSizeBox()

    End Sub

    ''' <summary>
    ''' Draws a slot cross section that is turned about X and extruded by dblWidth. It then copies
    ''' the shape and turns and shifts the copy, leaving two shapes.
    ''' </summary>
    Sub CreateTypeII(ByVal objParent As Object, ByVal dblWidth As Double, ByVal dblDepth As Double, _
     ByVal dblSlotLength As Double, ByRef tPosition As DralaNor.Globals_Renamed.typShapeOrientation)

        Dim TempShape As Object
        Dim Component As Object
        Dim Profile As Object
        Dim TempPosition As DralaNor.Globals_Renamed.typShapeOrientation
        Dim CopyPart As Object
        Dim dblSingleFilletRadius As Double

        Dim UnitUtils As New ICAOCommon.UnitUtils

        TempShape = Shapes.Extrude(objParent)
        TempShape.Name = My.Resources.IDS_SN_RECESS

        If TempShape.Components(5).Count = 0 Then
            Component = TempShape.Components(5).Add
        Else
            Component = TempShape.Components(5).Item(1)
        End If
        TempShape.Components(14).Item(1).Variable(1).Value = 1

        Component.Variable(1).Value = 0
        Component.Variable(2).Value = 0
        Component.Variable(3).Value = 0

        If TempShape.Components(14).Count = 0 Then
            Component = TempShape.Components(14).Add
        Else
            Component = TempShape.Components(14).Item(1)
        End If
        ' Here the extrusion length is the slot width, not the depth; the depth is drawn into the
        ' outline instead.
        Component.Variable(55).Value = dblWidth

        If TempShape.Components(15).Count = 0 Then
            Component = TempShape.Components(15).Add
        Else
            Component = TempShape.Components(15).Item(1)
        End If
        Profile = Component.Profile

        Call Shapes.SetPositionsEqual(TempPosition, tPosition)
        ' Moves back by half of the extrusion length dblWidth before the X-axis rotation set next.
        TempPosition.dblYPos = TempPosition.dblYPos - dblWidth / 2
        TempPosition.dblXRot = 1
        ' The -90 is passed through UnitUtils.ConvertUnits with codes 9 and 8 for objPage before
        ' it is used as the rotation angle.
        TempPosition.dblRotAngle = UnitUtils.ConvertUnits(objPage, -90, 9, 8)

        If m_PartType = 1 Then
            'Need to compensate for head height of the phillips head.
            TempPosition.dblZpos = TempPosition.dblZpos + m_ScrewData.m_HeadHeight
        End If

        Shapes.SetPosition(TempShape, TempPosition)
        '
        'Angled end mill portions of the slot.
        '
        Component = Profile.Components(3).Add
        ' The outline has a top edge of length dblSlotLength at y 0, straight sides down to
        ' dblDepth/3, then sloped edges narrowing to dblWidth at dblDepth. For L=6, w=2 and d=3
        ' the points are (-3,0), (3,0), (3,1), (1,3), (-1,3), (-3,1).
        Call Component.SetStartPoint(-(dblSlotLength / 2), 0)
        Call Component.AddLineTo(dblSlotLength / 2, 0)
        Call Component.AddLineTo(dblSlotLength / 2, dblDepth / 3)
        Component.AddLineTo(dblWidth / 2, dblDepth)
        Component.AddLineTo(-(dblWidth / 2), dblDepth)
        Call Component.AddLineTo(-(dblSlotLength / 2), dblDepth / 3)
        Call Component.AddLineTo(-(dblSlotLength / 2), 0)

        Call TempShape.Update()
        Call TempShape.ResetSizeBox()

        ' The copy is taken after Update, so it carries the finished outline. It is rotated by
        ' PI/2 with Rotate code 2, then shifted along Z and X by the converted value of
        ' -dblWidth/2.
        CopyPart = TempShape.Copy(True)
        dblSingleFilletRadius = UnitUtils.ConvertUnits(objPage, -(dblWidth / 2), 7, 2)

        Call CopyPart.Rotate(2, PI / 2)

        Call CopyPart.Shift(0, 0, dblSingleFilletRadius)
        Call CopyPart.Shift(dblSingleFilletRadius, 0, 0)

    End Sub

    ''' <summary>
    ''' Adds the CreateTypeII shapes first, then a separate extrusion whose outline has four
    ''' rectangular notches joined by four arcs.
    ''' </summary>
    Sub CreateTypeI(ByVal objParent As Object, ByVal dblWidth As Double, ByVal dblDepth As Double, _
            ByVal dblSlotLength As Double, ByRef tPosition As DralaNor.Globals_Renamed.typShapeOrientation)

        CreateTypeII(objParent, dblWidth, dblDepth, dblSlotLength, tPosition)

        Dim TempShape As Object
        Dim Component As Object
        Dim Profile As Object
        Dim TempPosition As DralaNor.Globals_Renamed.typShapeOrientation

        TempShape = Shapes.Extrude(objParent)
        TempShape.Name = My.Resources.IDS_SN_RECESS

        If TempShape.Components(5).Count = 0 Then
            Component = TempShape.Components(5).Add
        Else
            Component = TempShape.Components(5).Item(1)
        End If
        TempShape.Components(14).Item(1).Variable(1).Value = 1

        Component.Variable(1).Value = 0
        Component.Variable(2).Value = 0
        Component.Variable(3).Value = 0

        If TempShape.Components(14).Count = 0 Then
            Component = TempShape.Components(14).Add
        Else
            Component = TempShape.Components(14).Item(1)
        End If
        ' The extrusion length equals dblDepth, the same amount subtracted from Z below.
        Component.Variable(55).Value = dblDepth

        If TempShape.Components(15).Count = 0 Then
            Component = TempShape.Components(15).Add
        Else
            Component = TempShape.Components(15).Item(1)
        End If
        Profile = Component.Profile

        Call Shapes.SetPositionsEqual(TempPosition, tPosition)
        ' The shape ends up at tPosition's Z plus the head height minus dblDepth; for Z 0, head
        ' height 3 and depth 1 that is 2.
        TempPosition.dblZpos = TempPosition.dblZpos + m_ScrewData.m_HeadHeight
        TempPosition.dblZpos = TempPosition.dblZpos - dblDepth
        Shapes.SetPosition(TempShape, TempPosition)

        Component = Profile.Components(3).Add

        ' Simplifies to (√2 − 1)/2, about 0.2071, for any nonzero width, because the numerator and
        ' denominator both scale with dblWidth. A width of 0 gives 0/0. Its negative is the third
        ' argument of every AddArcTo below.
        Dim PartWidthFort As Double = (dblWidth - (((dblWidth / 2) ^ 2 + (dblWidth / 2) ^ 2) ^ 0.5)) / ((dblWidth ^ 2 + dblWidth ^ 2) ^ 0.5)

        ' For w=2 the outline runs (-1,3), (-1,2), (1,2), (1,3), arcs to (3,1), then goes to
        ' (2,1), (2,-1), (3,-1) and so on around the four axes. Each notch is dblWidth wide and
        ' dblWidth/2 deep.
        Call Component.SetStartPoint(-(dblWidth / 2), 3 * dblWidth / 2)
        Call Component.AddLineTo(-(dblWidth / 2), dblWidth)
        Call Component.AddLineTo(dblWidth / 2, dblWidth)
        Call Component.AddLineTo(dblWidth / 2, 3 * dblWidth / 2)

        Call Component.AddArcTo(3 * dblWidth / 2, _
            dblWidth / 2, _
            -PartWidthFort)

        Call Component.AddLineTo(dblWidth, dblWidth / 2)
        Call Component.AddLineTo(dblWidth, -(dblWidth / 2))
        Call Component.AddLineTo(3 * dblWidth / 2, -(dblWidth / 2))

        Call Component.AddArcTo(dblWidth / 2, _
            -(3 * dblWidth / 2), _
            -PartWidthFort)

        Call Component.AddLineTo(dblWidth / 2, -dblWidth)
        Call Component.AddLineTo(-(dblWidth / 2), -dblWidth)
        Call Component.AddLineTo(-(dblWidth / 2), -(3 * dblWidth / 2))

        Call Component.AddArcTo(-(3 * dblWidth / 2), _
                -(dblWidth / 2), _
                -PartWidthFort)

        Call Component.AddLineTo(-dblWidth, -(dblWidth / 2))
        Call Component.AddLineTo(-dblWidth, dblWidth / 2)
        Call Component.AddLineTo(-(3 * dblWidth / 2), dblWidth / 2)

        ' The last arc ends at the start point (-w/2, 3w/2), which closes the outline.
        Call Component.AddArcTo(-(dblWidth / 2), _
               3 * dblWidth / 2, _
               -PartWidthFort)

        Call TempShape.Update()
        Call TempShape.ResetSizeBox()

    End Sub

    ''' <summary>
    ''' Adds the CreateTypeI shapes, then a tapered extrusion with a four-pointed star outline, set
    ''' 45 about Z and given a half turn.
    ''' </summary>
    Sub CreateTypeIA(ByVal objParent As Object, ByVal dblWidth As Double, ByVal dblDepth As Double, _
        ByVal dblSlotLength As Double, ByRef tPosition As DralaNor.Globals_Renamed.typShapeOrientation)


        Dim TempShape As Object
        Dim Component As Object
        Dim Profile As Object
        Dim dblAngle As Double
        Dim TempPosition As DralaNor.Globals_Renamed.typShapeOrientation
        '
        'Creation of inverted tapered slot.
        '
        Dim UnitUtils As New ICAOCommon.UnitUtils
        ' CreateTypeI takes the orientation ByRef, so it is handed a copy; TempPosition is filled
        ' from tPosition again before this shape is placed.
        Call Shapes.SetPositionsEqual(TempPosition, tPosition)
        Call CreateTypeI(objParent, dblWidth, dblDepth, dblSlotLength, TempPosition)

        TempShape = Shapes.Extrude(objParent)
        TempShape.Name = My.Resources.IDS_SN_RECESS

        If TempShape.Components(5).Count = 0 Then
            Component = TempShape.Components(5).Add
        Else
            Component = TempShape.Components(5).Item(1)
        End If
        TempShape.Components(14).Item(1).Variable(1).Value = 1

        Component.Variable(1).Value = 0
        Component.Variable(2).Value = 0
        Component.Variable(3).Value = 0

        If TempShape.Components(14).Count = 0 Then
            Component = TempShape.Components(14).Add
        Else
            Component = TempShape.Components(14).Item(1)
        End If
        Component.Variable(55).Value = dblDepth

        ' Equals minus Atan((dblWidth/2)/dblDepth). With dblDepth equal to dblWidth/2 it is -PI/4,
        ' about -0.785, before ConvertUnits with codes 10 and 8 turns it into the value stored in
        ' variable 47.
        dblAngle = (Math.Atan(dblDepth / (dblWidth / 2))) - (PI / 2)
        dblAngle = UnitUtils.ConvertUnits(objPage, dblAngle, 10, 8)
        Component.Variable(47).Value = dblAngle

        If TempShape.Components(15).Count = 0 Then
            Component = TempShape.Components(15).Add
        Else
            Component = TempShape.Components(15).Item(1)
        End If
        Profile = Component.Profile

        Call Shapes.SetPositionsEqual(TempPosition, tPosition)

        TempPosition.dblZRot = 1
        ' The 45 is converted with the same codes as the -90 in CreateTypeII, and dblZRot selects
        ' the Z axis for it.
        TempPosition.dblRotAngle = UnitUtils.ConvertUnits(objPage, 45, 9, 8)
        TempPosition.dblZpos = TempPosition.dblZpos + m_ScrewData.m_HeadHeight
        Shapes.SetPosition(TempShape, TempPosition)

        ' The half turn with Rotate code 2 is applied after SetPosition, on top of that placement.
        Call TempShape.Rotate(2, PI)

        Component = Profile.Components(3).Add
        ' Star tips lie dblSlotLength/2 out on each axis, with inner corners at (±w/2, ±w/2); for
        ' L=6 and w=2 the points are (-3,0), (-1,1), (0,3), (1,1), (3,0), (1,-1), (0,-3), (-1,-1).
        Call Component.SetStartPoint(-(dblSlotLength / 2), 0)
        Call Component.AddLineTo(-(dblWidth / 2), (dblWidth / 2))
        Call Component.AddLineTo(0, (dblSlotLength / 2))
        Call Component.AddLineTo(dblWidth / 2, (dblWidth / 2))
        Call Component.AddLineTo(dblSlotLength / 2, 0)
        Call Component.AddLineTo(dblWidth / 2, -(dblWidth / 2))
        Call Component.AddLineTo(0, -(dblSlotLength / 2))
        Call Component.AddLineTo(-(dblWidth / 2), -(dblWidth / 2))
        Call Component.AddLineTo(-(dblSlotLength / 2), 0)
        Call TempShape.Update()
        Call TempShape.ResetSizeBox()


    End Sub

    ''' <summary>
    ''' Square recess: a dblWidth square centered on the origin, lowered by dblDepth and extruded by
    ''' dblDepth.
    ''' </summary>
    Sub CreateTypeIII(ByVal objParent As Object, ByVal dblWidth As Double, ByVal dblDepth As Double, _
      ByRef tPosition As DralaNor.Globals_Renamed.typShapeOrientation)

        Dim TempShape As Object
        Dim Component As Object
        Dim Profile As Object
        Dim TempPosition As DralaNor.Globals_Renamed.typShapeOrientation

        TempShape = Shapes.Extrude(objParent)
        TempShape.Name = My.Resources.IDS_SN_RECESS

        If TempShape.Components(5).Count = 0 Then
            Component = TempShape.Components(5).Add
        Else
            Component = TempShape.Components(5).Item(1)
        End If
        TempShape.Components(14).Item(1).Variable(1).Value = 1

        Component.Variable(1).Value = 0
        Component.Variable(2).Value = 0
        Component.Variable(3).Value = 0

        If TempShape.Components(14).Count = 0 Then
            Component = TempShape.Components(14).Add
        Else
            Component = TempShape.Components(14).Item(1)
        End If
        Component.Variable(55).Value = dblDepth

        If TempShape.Components(15).Count = 0 Then
            Component = TempShape.Components(15).Add
        Else
            Component = TempShape.Components(15).Item(1)
        End If
        Profile = Component.Profile

        Call Shapes.SetPositionsEqual(TempPosition, tPosition)
        ' The drop equals the extrusion length set above.
        TempPosition.dblZpos = TempPosition.dblZpos - dblDepth
        Shapes.SetPosition(TempShape, TempPosition)

        Component = Profile.Components(3).Add
        Call Component.SetStartPoint(-(dblWidth / 2), dblWidth / 2)
        Call Component.AddLineTo(dblWidth / 2, dblWidth / 2)
        Call Component.AddLineTo(dblWidth / 2, -(dblWidth / 2))
        Call Component.AddLineTo(-(dblWidth / 2), -(dblWidth / 2))
        Call Component.AddLineTo(-(dblWidth / 2), dblWidth / 2)
        Call TempShape.Update()
        Call TempShape.ResetSizeBox()

    End Sub

    ''' <summary>
    ''' Hex socket: a regular hexagon measuring dblFlatWidth across its flats, extruded by dblDepth,
    ''' plus a spun triangle at the same position.
    ''' </summary>
    Sub CreateHex(ByVal objParent As Object, ByVal dblFlatWidth As Double, ByVal dblDepth As Double, _
       ByRef tPosition As DralaNor.Globals_Renamed.typShapeOrientation)

        Dim TempShape As Object
        Dim Component As Object
        Dim Profile As Object

        TempShape = Shapes.Extrude(objParent)
        TempShape.Name = My.Resources.IDS_SN_RECESS

        If TempShape.Components(5).Count = 0 Then
            Component = TempShape.Components(5).Add
        Else
            Component = TempShape.Components(5).Item(1)
        End If

        TempShape.Components(14).Item(1).Variable(1).Value = 1

        Component.Variable(1).Value = 0
        Component.Variable(2).Value = 0
        Component.Variable(3).Value = 0

        If TempShape.Components(14).Count = 0 Then
            Component = TempShape.Components(14).Add
        Else
            Component = TempShape.Components(14).Item(1)
        End If
        Component.Variable(55).Value = dblDepth

        If TempShape.Components(15).Count = 0 Then
            Component = TempShape.Components(15).Add
        Else
            Component = TempShape.Components(15).Item(1)
        End If
        Profile = Component.Profile

        'If part is a nut, and the recess is spinned around
        'The head does not to be offset in Z.
        '
        If m_ScrewData.m_BodyType = 5 And m_PartType = 1 Then
            ' This writes to tPosition itself, which is ByRef, so the caller's Z also changes. It
            ' drops by UIHelper's head height and rises by its slot depth.
            tPosition.dblZpos = tPosition.dblZpos - UIHelper.m_ScrewData.m_HeadHeight + UIHelper.m_ScrewData.m_SlotDepth
        End If

        Dim TempShapepos As DralaNor.Globals_Renamed.typShapeOrientation
        Call Shapes.SetPositionsEqual(TempShapepos, tPosition)
        ' The head type here is read from UIHelper.CurrentScrewData, while the other tests in this
        ' module read m_ScrewData.
        If m_PartType = 1 And _
            UIHelper.CurrentScrewData.lngHeadType = 29 _
            Then
            TempShapepos.dblZpos = TempShapepos.dblZpos + UIHelper.m_ScrewData.m_HeadHeight
        End If
        TempShapepos.dblZpos = TempShapepos.dblZpos - dblDepth
        Shapes.SetPosition(TempShape, TempShapepos)

        Component = Profile.Components(3).Add()
        ' The circumradius is half the flat width divided by cos 30 degrees; for flat width 10 it
        ' is 5.774.
        Dim PenHexLength As Double = (1 / System.Math.Cos(PI / 6)) * dblFlatWidth / 2
        ' Reuses the ByVal parameter for the side length, R·sin30°·2, which equals the
        ' circumradius (5.774 for flat width 10). The caller's value is not affected.
        dblFlatWidth = PenHexLength * System.Math.Sin(PI / 6) * 2

        ' Vertices sit at the points (0, ±R), with the flats at x = ±R·cos30° = ±dblFlatWidth/2,
        ' which is ±5 for flat width 10.
        Component.SetStartPoint(0, PenHexLength)
        Component.AddLineTo(PenHexLength * System.Math.Cos(PI / 6), PenHexLength * System.Math.Sin(PI / 6))
        Component.AddLineTo(PenHexLength * System.Math.Cos(PI / 6), -(PenHexLength * System.Math.Sin(PI / 6)))
        Component.AddLineTo(0, -PenHexLength)
        Component.AddLineTo(-(PenHexLength * System.Math.Cos(PI / 6)), -(PenHexLength * System.Math.Sin(PI / 6)))
        Component.AddLineTo(-(PenHexLength * System.Math.Cos(PI / 6)), PenHexLength * System.Math.Sin(PI / 6))
        Component.AddLineTo(0, PenHexLength)


        Call TempShape.Update()
        Call TempShape.ResetSizeBox()

        Dim Spin As Object
        Dim SpinPoint As Double

        Spin = Shapes.Spin(objParent)
        Spin.Name = "Spin"

        Spin.Components(14).Item(1).Variable(1).Value = 1

        If Spin.Components(14).Count = 0 Then
            Component = Spin.Components(14).Add
        Else
            Component = Spin.Components(14).Item(1)
        End If
        If Spin.Components(15).Count = 0 Then
            Component = Spin.Components(15).Add
        Else
            Component = Spin.Components(15).Item(1)
        End If
        Profile = Component.Profile

        ' The spin shape reuses TempShapepos, so it shares the hex extrusion's Z, including both
        ' offsets applied above.
        Shapes.SetPosition(Spin, TempShapepos)

        SpinPoint = (PenHexLength * System.Math.Cos(PI / 6))
        Component = Profile.Components(3).Add
        ' A triangle with legs R along X and R/√3 down Y; for flat width 10 these are 5.774 and
        ' 3.333, so the hypotenuse meets the X leg at 30 degrees.
        Call Component.SetStartPoint(0, 0)
        Call Component.AddLineTo(0, -PenHexLength / 3 ^ 0.5)
        Call Component.AddLineTo(PenHexLength, 0)
        Call Component.AddLineTo(0, 0)
        Call Spin.Update()
        Call Spin.ResetSizeBox()

    End Sub

End Module
