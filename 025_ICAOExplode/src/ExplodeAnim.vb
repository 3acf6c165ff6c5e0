' Builds an exploded animation of either the dropped group or the whole page. It picks the root
' shape, resets the shared counters, counts the shapes to size the progress bar, then walks the
' container tree recursively, level by level. Each animated shape gets a group segment whose start
' time grows with its depth. The segment moves the shape along Z by the HeightSize distance and,
' for screw or bolt names, adds a full spin. AnimationShape and PassedLevel are shared between
' CreateExplodedAnim and BeginAnimation for one run.
Option Strict Off
Option Explicit On

Imports ICAOCommon.ICShape
Imports ICAOCommon.ICLibrary
Imports DordaTra
Imports ICAOCommon.UnitUtils

Module ExplodeAnim
    ''' <summary>
    ''' Root of the traversal, chosen by GetShape.
    ''' </summary>
    Public AnimationShape As Object
    ''' <summary>
    ''' Makes sure the single-root adjustment in BeginAnimation happens at most once per run.
    ''' </summary>
    Public PassedLevel As Boolean

    '----------------------------------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------------------------------
    'This Routine will start the Animation of the Current Active
    'Group from the Page of the ACTIVE Scene
    '----------------------------------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------------------------------
    Public Sub CreateExplodedAnim()
        GetShape()
        ' The counters are set to zero before each run so that a second run does not add to the
        ' first run's counts.
        RootShapes = 0
        GetRootShapes(AnimationShape)
        SceneDepth = 0
        AllShapes = 0
        Call GetDepth(AnimationShape, 0)
        objForm.ProgressBar.Minimum = 0
        ' AllShapes sets the progress maximum; Animate moves the bar forward by one for each shape
        ' it animates.
        objForm.ProgressBar.Maximum = AllShapes
        PassedLevel = False
        Call BeginAnimation(AnimationShape, 0)

        objApp.ActivePage.Update()
    End Sub


    Public Sub GetShape()
        ' The dropped shape is used only when a group is active and the checkbox is checked; in
        ' every other case the whole page shape is animated.
        If ActiveGroup Then
            If objForm.chkSelectedGroup.CheckState = System.Windows.Forms.CheckState.Checked Then
                AnimationShape = DropShape
            Else
                AnimationShape = objAppPage.Shape
            End If
        Else
            AnimationShape = objAppPage.Shape
        End If
    End Sub

    '----------------------------------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------------------------------
    ' This Routine will keep on calling itself until it reaches the 
    ' required level 'Level' in the Model
    '----------------------------------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------------------------------
    Sub BeginAnimation(ByRef AnimShape As Object, ByRef Level As Short)
        Dim TempLevel As Short
        Dim TempShape As Object
        Dim i As Short
        Dim j As Short

        TempLevel = Level

        ' The total length is Time multiplied by (SceneDepth + 1), so a time of 2 and a depth of 3
        ' give 8. It is set again on every call, so it reflects any decrease in SceneDepth.
        objApp.ActivePage.Animation.TotalTime = Time * (SceneDepth + 1)

        ' A shape with exactly one container component is treated as a group and walked into; any
        ' other shape is animated directly at the current level.
        If (AnimShape.Components(EyeShapeComponentTypes.eyeShapeComponentContainer)).Count = 1 Then

            If objForm.chkSelectedGroup.CheckState = System.Windows.Forms.CheckState.Checked Then
                ' With a selected group, the group itself (level 0) stays still and only its
                ' descendants are animated.
                If TempLevel > 0 Then
                    Animate(AnimShape, TempLevel)
                End If
            Else
                ' When the page has a single root shape, the first visit at level 0 lowers both
                ' SceneDepth and TempLevel by one. This puts that root's children one level
                ' earlier in the timing.
                If TempLevel = 0 And RootShapes = 1 And PassedLevel = False Then
                    SceneDepth = SceneDepth - 1
                    TempLevel = TempLevel - 1
                    PassedLevel = True
                End If

                If TempLevel >= 1 Then
                    Animate(AnimShape, TempLevel)
                End If
            End If

            ' j counts leaf children. A leaf is recursed into only once j is above 0, so the first
            ' leaf of each group is never animated, while every child group is always visited.
            j = 0
            For i = 1 To AnimShape.Components(EyeShapeComponentTypes.eyeShapeComponentContainer).Item(1).Shapes.Count
                TempShape = AnimShape.Components(EyeShapeComponentTypes.eyeShapeComponentContainer).Item(1).Shapes.Item(i)

                If TempShape.Components(EyeShapeComponentTypes.eyeShapeComponentContainer).Count = 0 Then
                    If j > 0 Or (AnimShape.Components(EyeShapeComponentTypes.eyeShapeComponentContainer).Item(1).Shapes(EyeShapeTypes.eyeShapeAssembly).Count = 1 And j = 1) Then
                        BeginAnimation(TempShape, TempLevel + 1)
                    End If
                    j = j + 1
                Else
                    BeginAnimation(TempShape, TempLevel + 1)
                End If
            Next i
        Else
            Animate(AnimShape, TempLevel)
        End If
    End Sub

    '----------------------------------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------------------------------
    'This Routine will Animate the Selected Shape at the required time
    '----------------------------------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------------------------------
    Sub Animate(ByRef AnimatedShape As Object, ByRef Time As Short)
        Dim ObjMoveSegment As Object
        Dim ObjKey As Object
        Dim ObjTrack As Object
        Dim CamKey As Object
        Dim ObjMovementVector As Single
        Dim ObjRotationVector As Single
        Dim MoveUpDown As Short
        Dim TempTime As Short
        Dim boolCheckScrew As Boolean
        Dim CamMoveSegment As Object
        Dim CamTrack As Object
        Dim FTime As Single

        objForm.lblStatus.Text = My.Resources.IDS_SB_ANIMATING_SHAPE & Environment.NewLine & "[" & AnimatedShape.Name & "]"
        objForm.ProgressBar.Value = objForm.ProgressBar.Value + 1
        objForm.Refresh()

        Call SetShapeAnchor(AnimatedShape)

        boolCheckScrew = CheckForScrew(AnimatedShape)
        ' The start time is (level - 1) / (SceneDepth + 1). For example, level 3 with SceneDepth 3
        ' starts at 2 / 4 = 0.5, so deeper shapes start later.
        TempTime = Time - 1
        FTime = Control.Time

        ' When ZNormal is set, shapes move toward negative Z; otherwise they move toward positive
        ' Z.
        If ZNormal = True Then
            MoveUpDown = -1
        Else
            MoveUpDown = 1
        End If

        ObjMoveSegment = objApp.CreateAnimationSegment(EyeAnimationSegmentTypes.eyeGroupAnimation) 'Create Object Movement Segment
        ObjMoveSegment.Name = AnimatedShape.Name
        ObjMoveSegment.Length = FTime
        ObjMoveSegment.TrackStartTime = TempTime / (SceneDepth + 1)

        CamMoveSegment = ObjMoveSegment.object
        CamMoveSegment.AddTrackWithSegment(EyeAnimationSegmentTypes.eyeTranslateAnimation).Name = My.Resources.IDS_STR_OBJECT 'Create Object Movement Track

        CamTrack = CamMoveSegment.AddTrackWithSegment(EyeAnimationSegmentTypes.eyeCameraAnimation) 'Create Camera Track
        CamTrack.Name = AnimatedShape.Name
        CamTrack.Length = FTime
        CamKey = CamTrack.object

        CamKey.InsertKey()

        ' The position set below applies to key 2, the key selected after InsertKey.
        CamKey.CurrentKey = 2

        ObjMovementVector = HeightSize(AnimatedShape)
        ' Only the Z component is set. A distance of 4.33 with ZNormal on gives -4.33.
        Call CamKey.Position(0, 0, ObjMovementVector * MoveUpDown)

        ' The spin track is added only for names that CheckForScrew matches; it uses the same
        ' segment length as the move.
        If boolCheckScrew = True Then
            ObjTrack = CamMoveSegment.AddTrackWithSegment(EyeAnimationSegmentTypes.eyeCameraAnimation)

            ObjTrack.Name = AnimatedShape.Name & My.Resources.IDS_STR_SCREW_ROTATION
            ObjTrack.Length = FTime

            ObjKey = ObjTrack.object
            ObjKey.InsertKey

            ObjKey.CurrentKey = 2
            ObjRotationVector = Rotation()
            ObjKey.PanAngle = -ObjRotationVector
        End If

        ' Attaches the finished segment, with its move, camera and any rotation tracks, to the
        ' animated shape on the page's animation.
        Call objAppPage.Animation.AddSegment(ObjMoveSegment, AnimatedShape)
    End Sub
End Module
