' Builds an assembly animation for a shape tree. GetShape picks the root, the shared counters are
' reset and filled by walking the tree, and then BeginAssembly recurses through the grouped shapes
' and hands parts to Assemble with their nesting level. Assemble measures one distance per part
' and uses it twice: once for an animation segment whose start depends on the level and
' SceneDepth, and once to shift the part along Z. GetShape must run first, and PassedLevel must be
' cleared before each traversal.
Option Explicit On

Imports CX_ICAOCommon.CX_ICAO
Imports CX_ICAOExpression.CX_ICAO_EXPR

Imports System.Runtime.InteropServices
Imports DordaTra

Module ExplodeAssy

    Public AssemblyShape As Object
    Public PassedLevel As Boolean

    Public Sub CreateExplodedAssy()

        Call GetShape()

        ' Cleared so GetRootShapes starts from zero; BeginAssembly later tests for exactly one
        ' root.
        RootShapes = 0
        Call GetRootShapes(AssemblyShape)

        ' Zeroed before GetDepth walks the tree; SceneDepth drives the animation timing and
        ' AllShapes sizes the progress bar.
        SceneDepth = 0
        AllShapes = 0
        SingleTopLevel = 0
        Call GetDepth(AssemblyShape, 0)

        If SingleTopShape Then SceneDepth -= 1

        objForm.ProgressBar.Minimum = 0
        ' Each Assemble call advances the bar twice (AddAssyAnim, then AddAssyMove), so e.g. 5
        ' shapes give a maximum of 8, enough for four assembled parts.
        objForm.ProgressBar.Maximum = (AllShapes * 2) - 2

        PassedLevel = False
        Call BeginAssembly(AssemblyShape, 0)

        objApp.ActivePage.Update()

    End Sub
    Public Sub GetShape()

        If ActiveGroup Then
            If objForm.chkSelectedGroup.CheckState = CheckState.Checked Then
                AssemblyShape = DropShape

            Else
                AssemblyShape = objAppPage.Shape
            End If
        Else
            AssemblyShape = objAppPage.Shape
        End If

    End Sub
    ''' <summary>
    ''' A shape with exactly one solid-components entry is a group whose members are that entry's
    ''' Shapes; any other shape is assembled at the current level. Level is copied so the decrement
    ''' below does not write back through ByRef.
    ''' </summary>
    Public Sub BeginAssembly(ByRef AssyShape As Object, ByRef Level As Short)

        Dim tmpFrameLevel As Short
        Dim tmpCurrentShape As Object

        tmpFrameLevel = Level

        ' Recomputed on every call, so deeper calls made after SceneDepth is lowered set a total
        ' one Control.Time shorter.
        objApp.ActivePage.Animation.TotalTime = Control.Time * (SceneDepth + 1)

        ' Shape with one component
        If AssyShape.Components(EyeShapeComponentTypes.eSolidComponents).Count = 1 Then

            ' With a single root, the top group drops to level -1 and the scene loses a level;
            ' PassedLevel limits this to once per run, and the children then start at level 0.
            If tmpFrameLevel = 0 And RootShapes = 1 And PassedLevel = False Then
                SceneDepth -= 1
                tmpFrameLevel -= 1
                PassedLevel = True
            End If

            ' Level 0 groups are not animated or moved themselves; leaves in the Else branch are
            ' assembled at any level.
            If tmpFrameLevel >= 1 Then
                Call Assemble(AssyShape, tmpFrameLevel)      ' Zero returned , 1 is top level
            End If

            Dim tmpCounter As Short
            Dim tmpTopLevelCounter As Short


            ' Cycle through the shape's components and recursively call the explode process
            For tmpCounter = 1 To AssyShape.Components(EyeShapeComponentTypes.eSolidComponents).Item(1).Shapes.Count
                tmpCurrentShape = AssyShape.Components(EyeShapeComponentTypes.eSolidComponents).Item(1).Shapes.Item(tmpCounter)
                ' A child with no solid components is a leaf. The counter starts at 0, so the
                ' first such child in a group is passed over and each later one is recursed into
                ' one level deeper.
                If tmpCurrentShape.Components(EyeShapeComponentTypes.eSolidComponents).Count = 0 Then

                    ' to capture the screw shape , the parent of the screw shape is a component
                    If tmpTopLevelCounter > 0 Or _
                        ((AssyShape.Components(EyeShapeComponentTypes.eSolidComponents).Item(1).Shapes(EyeShapeTypes.eShapeSolid).Count = 1 And tmpTopLevelCounter = 1)) Then
                        BeginAssembly(tmpCurrentShape, tmpFrameLevel + 1)
                    End If

                    tmpTopLevelCounter += 1

                Else

                    BeginAssembly(tmpCurrentShape, tmpFrameLevel + 1)

                End If

            Next tmpCounter

        Else

            Call Assemble(AssyShape, tmpFrameLevel)

        End If

    End Sub
    Public Sub Assemble(ByRef AssembleShape As Object, ByRef TimeFrame As Short)

        Dim tmpMovementDistance As Single
        ' The same distance feeds both the animation key and the shift.
        tmpMovementDistance = CSng(HeightSize(AssembleShape))

        Call AddAssyAnim(AssembleShape, TimeFrame, tmpMovementDistance)
        Call AddAssyMove(AssembleShape, tmpMovementDistance)

    End Sub
    Public Sub AddAssyAnim(ByRef AnimatedShape As Object, ByRef Time As Short, ByRef MovementDistance As Single)

        objForm.lblStatus.Text = My.Resources.IDS_SB_ANIMATING_SHAPE & Environment.NewLine & "[" & AnimatedShape.Name & "]"
        objForm.ProgressBar.Value += 1
        objForm.Refresh()

        Dim ZNormal As Short

        Dim tmpSegment As Object
        Dim tmpData As Object
        Dim tmpTrack As Object
        Dim tmpScrewTrack As Object
        Dim tmpKey As Object

        Dim blnHasScrew As Boolean
        blnHasScrew = CheckForScrew(AnimatedShape)

        Dim BeginStartTime As Short
        BeginStartTime = CShort(Time - 1)
        Dim SegmentLength As Single
        SegmentLength = Control.Time

        ' The key below negates this sign, so with distance 40 and ZNormal set, key 2 gets +40
        ' while AddAssyMove shifts by -40.
        If Control.ZNormal Then
            ZNormal = -1
        Else
            ZNormal = 1
        End If

        tmpSegment = _
        objApp.CreateAnimationSegment(EyeAnimationSegmentTypes.eAnimSegShapeAppearance)

        tmpSegment.Name = AnimatedShape.Name
        tmpSegment.Length = SegmentLength
        ' Parts nearer the top start later: with SceneDepth 3, level 1 gives (3-0)/4 = 0.75 and
        ' level 3 gives (3-2)/4 = 0.25.
        tmpSegment.TrackStartTime = CDbl(SceneDepth - BeginStartTime) / CDbl(SceneDepth + 1)

        tmpData = tmpSegment.Object

        tmpData.AddTrackWithSegment(EyeAnimationSegmentTypes.eAnimSegShapeColor).Name = My.Resources.Resources.IDS_STR_OBJECT

        tmpTrack = tmpData.AddTrackWithSegment(EyeAnimationSegmentTypes.eAnimSegShapePositionRotation)
        tmpTrack.Name = AnimatedShape.Name
        tmpTrack.Length = SegmentLength
        tmpKey = tmpTrack.Object
        tmpKey.InsertKey()
        ' The position set next goes on key 2, the key just inserted.
        tmpKey.CurrentKey = 2
        tmpKey.Position(0, 0, (MovementDistance * -ZNormal))

        ' Parts that CheckForScrew flags get a second track whose key 2 carries the pan angle from
        ' Rotation().
        If blnHasScrew Then

            tmpScrewTrack = tmpData.AddTrackWithSegment(EyeAnimationSegmentTypes.eAnimSegShapePositionRotation)
            tmpScrewTrack.Name = AnimatedShape.Name & My.Resources.Resources.IDS_STR_SCREW_ROTATION
            tmpScrewTrack.Length = SegmentLength
            tmpKey = tmpScrewTrack.Object
            tmpKey.InsertKey()
            tmpKey.CurrentKey = 2
            Dim RotateAngle As Single
            RotateAngle = CSng(Rotation())
            tmpKey.PanAngle = RotateAngle

        End If

        objAppPage.Animation.AddSegment(tmpSegment, AnimatedShape)

    End Sub
    Public Sub AddAssyMove(ByRef MovementShape As Object, ByRef MovementDistance As Single)

        objForm.lblStatus.Text = My.Resources.IDS_SB_MOVING_SHAPE & Environment.NewLine & "[" & MovementShape.Name & "]"
        objForm.ProgressBar.Value += 1
        objForm.Refresh()

        Dim ZNormal As Double

        If Control.ZNormal Then
            ZNormal = -1
        Else
            ZNormal = 1
        End If

        ' The shift uses the same sign rule as Move in ExplodeView, so both commands explode in
        ' the same direction, and takes the distance from page units to centimetres as it does.
        MovementShape.Shift(0, 0, New ICAOCommon.UnitUtils().ConvertUnits(objAppPage, MovementDistance * ZNormal, ICAOCommon.UnitUtils.ICUnit.UNIT_PAGEUNITS, ICAOCommon.UnitUtils.ICUnit.UNIT_CENTIMETERS))

    End Sub

End Module
