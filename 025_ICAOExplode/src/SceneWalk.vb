Option Strict Off
Option Explicit On

Imports DordaTra

'----------------------------------------------------------------------------------------------------------------
' The walk over the shapes an explode starts from, as the explode modules go down them: a shape with
' one container component holds the shapes of that container, one level deeper.
'----------------------------------------------------------------------------------------------------------------
Module SceneWalk
    ''' <summary>The shapes directly under the shape walked (set by GetRootShapes).</summary>
    Public RootShapes As Short
    ''' <summary>The deepest level GetDepth reached: the shape walked is level 0, the shapes it
    ''' holds level 1.</summary>
    Public SceneDepth As Short
    ''' <summary>The shapes GetDepth walked, the first one included.</summary>
    Public AllShapes As Short
    ''' <summary>The shapes GetDepth found on level 1.</summary>
    Public SingleTopLevel As Short

    ''' <summary>
    ''' True when level 1 of the last GetDepth holds one shape only.
    ''' </summary>
    Public ReadOnly Property SingleTopShape() As Boolean
        Get
            Return SingleTopLevel = 1
        End Get
    End Property

    '----------------------------------------------------------------------------------------------------------------
    ' Counts the shapes directly under objShape into RootShapes
    '----------------------------------------------------------------------------------------------------------------
    Public Sub GetRootShapes(ByRef objShape As Object)
        objForm.lblStatus.Text = My.Resources.IDS_SB_COUNTING_ROOT_SHAPES
        objForm.lblStatus.Refresh()

        If objShape.Components(EyeShapeComponentTypes.eyeShapeComponentContainer).Count = 1 Then
            RootShapes = RootShapes + objShape.Components(EyeShapeComponentTypes.eyeShapeComponentContainer).Item(1).Shapes.Count
        End If
    End Sub

    '----------------------------------------------------------------------------------------------------------------
    ' Walks objShape (at Level) and everything under it: counts the shapes into AllShapes, those of
    ' level 1 into SingleTopLevel, and keeps the deepest level in SceneDepth
    '----------------------------------------------------------------------------------------------------------------
    Public Sub GetDepth(ByRef objShape As Object, ByRef Level As Short)
        Dim i As Short

        If Level = 0 Then
            objForm.lblStatus.Text = My.Resources.IDS_SB_DETERMINING_SCENE_DEPTH
            objForm.lblStatus.Refresh()
        End If

        AllShapes = AllShapes + 1
        If Level > SceneDepth Then SceneDepth = Level
        If Level = 1 Then SingleTopLevel = SingleTopLevel + 1

        If objShape.Components(EyeShapeComponentTypes.eyeShapeComponentContainer).Count = 1 Then
            For i = 1 To objShape.Components(EyeShapeComponentTypes.eyeShapeComponentContainer).Item(1).Shapes.Count
                GetDepth(objShape.Components(EyeShapeComponentTypes.eyeShapeComponentContainer).Item(1).Shapes.Item(i), Level + 1)
            Next i
        End If
    End Sub

    '----------------------------------------------------------------------------------------------------------------
    ' With the Reset Anchors option, puts the shape's anchor at the centre of its size box; the
    ' position follows the anchor, so the shape stays where it is
    '----------------------------------------------------------------------------------------------------------------
    Public Sub SetShapeAnchor(ByRef objShape As Object)
        If Not tAdvacedOpt.bResetAnchors Then Exit Sub

        Dim oShape As New ICAOCommon.ICShape
        Dim objAnchor As Object
        Dim objPosition As Object
        Dim dblCentre(2) As Double
        Dim i As Short

        oShape.Shape = objShape
        dblCentre(0) = oShape.BoundingBox(ICAOCommon.ICShape.ICBoundingBoxIndices.eyeBBIdxDimensionX) / 2
        dblCentre(1) = oShape.BoundingBox(ICAOCommon.ICShape.ICBoundingBoxIndices.eyeBBIdxDimensionY) / 2
        dblCentre(2) = oShape.BoundingBox(ICAOCommon.ICShape.ICBoundingBoxIndices.eyeBBIdxDimensionZ) / 2

        objAnchor = oShape.Component(EyeShapeComponentTypes.eyeComponentAnchorPoints)
        objPosition = oShape.Component(EyeShapeComponentTypes.eyeComponentPosition)
        ' Variables 1 to 3 of both components are X, Y and Z.
        For i = 1 To 3
            objPosition.Variable(i).Value = CDbl(objPosition.Variable(i).Value) + dblCentre(i - 1) - CDbl(objAnchor.Variable(i).Value)
            objAnchor.Variable(i).Value = dblCentre(i - 1)
        Next i
    End Sub
End Module
