' Moves the parts of a shape tree apart along Z to form an exploded view. GetShape picks the root,
' GetRootShapes and GetDepth fill the shared counters, and BeginMovement recurses through grouped
' shapes, calling Move on each part it selects. Move shifts a part by its own height and advances
' the progress bar one step.
Option Explicit On

Imports CX_ICAOCommon.CX_ICAO
Imports CX_ICAOExpression.CX_ICAO_EXPR

Imports DordaTra

Module ExplodeView
    Public ViewShape As Object

    Public Sub CreateExplodedView()

        Call GetShape()

        RootShapes = 0

        Call GetRootShapes(ViewShape)

        SceneDepth = 0
        AllShapes = 0 'Initialize
        Call GetDepth(ViewShape, 0)

        ' Set up the progress bar
        objForm.ProgressBar.Minimum = 0
        ' One step per Move call.
        objForm.ProgressBar.Maximum = AllShapes

        Call BeginMovement(ViewShape, 0)

        objAppPage.Update()

    End Sub
    Public Sub GetShape()

        ' The selection (DropShape) becomes the root only with an active group and the box
        ' checked; otherwise the page shape is used.
        If ActiveGroup Then
            If objForm.chkSelectedGroup.CheckState = CheckState.Checked Then
                ViewShape = DropShape

            Else
                ViewShape = objAppPage.Shape
            End If
        Else
            ViewShape = objAppPage.Shape
        End If
    End Sub
    Public Sub BeginMovement(ByRef ViewShape As Object, ByRef Level As Short)

        Dim tmpFrameLevel As Short
        Dim tmpCurrentShape As Object

        tmpFrameLevel = Level

        If ViewShape.Components(EyeShapeComponentTypes.eSolidComponents).Count = 1 Then
            ' With a selected group, index 0 moves group shapes at every level, including the
            ' selection at level 0, and index 1 moves only nested groups. With any other index,
            ' group shapes stay put and only their members move.
            If objForm.chkSelectedGroup.CheckState = CheckState.Checked Then
                ' Added for Normality
                If objForm.cboIncludeAssembly.SelectedIndex = 0 Then
                    If tmpFrameLevel >= 0 Then Call Move(ViewShape)
                ElseIf objForm.cboIncludeAssembly.SelectedIndex = 1 Then
                    If tmpFrameLevel > 0 Then Call Move(ViewShape)
                End If
            Else
                ' Without a selection, the top group is not moved, and a single root takes one
                ' level off SceneDepth.
                If tmpFrameLevel = 0 And RootShapes = 1 Then SceneDepth -= 1
                If tmpFrameLevel >= 1 Then Call Move(ViewShape)
            End If

            Dim tmpCounter As Short
            Dim tmpTopLevelCounter As Short
            ' Cycle through the shape's components and recursively call the explode process
            For tmpCounter = 1 To ViewShape.Components(EyeShapeComponentTypes.eSolidComponents).Item(1).Shapes.Count
                tmpCurrentShape = ViewShape.Components(EyeShapeComponentTypes.eSolidComponents).Item(1).Shapes.Item(tmpCounter)
                ' As in BeginAssembly, the first component-less child in a group is passed over
                ' because the counter starts at 0.
                If tmpCurrentShape.Components(EyeShapeComponentTypes.eSolidComponents).Count = 0 Then
                    ' to capture the screw shape , the parent of the screw shape is a component
                    If tmpTopLevelCounter > 0 Or (ViewShape.Components(EyeShapeComponentTypes.eSolidComponents).Item(1).Shapes(EyeShapeTypes.eShapeSolid).Count = 1 And tmpTopLevelCounter = 1) Then BeginMovement(tmpCurrentShape, tmpFrameLevel + 1)
                    tmpTopLevelCounter += 1
                Else
                    BeginMovement(tmpCurrentShape, tmpFrameLevel + 1)
                End If
            Next tmpCounter
        Else
            ' Shapes that are not single-entry groups are moved at any level.
            Call Move(ViewShape)
        End If

    End Sub
    Public Sub Move(ByRef MovementShape As Object)

        objForm.lblStatus.Text = My.Resources.IDS_SB_MOVING_SHAPE & "[" & MovementShape.Name & "]"
        objForm.ProgressBar.Value += 1
        objForm.Refresh()

        Dim HeightSize As Double
        HeightSize = Control.HeightSize(MovementShape)

        Dim ZNormal As Double
        If Control.ZNormal Then
            ZNormal = -1
        Else
            ZNormal = 1
        End If

        ' The part moves by its own height; e.g. 40 high with ZNormal set shifts it by -40 in Z.
        ' The height is in page units and Shift takes centimetres.
        MovementShape.Shift(0, 0, New ICAOCommon.UnitUtils().ConvertUnits(objAppPage, HeightSize * ZNormal, ICAOCommon.UnitUtils.ICUnit.UNIT_PAGEUNITS, ICAOCommon.UnitUtils.ICUnit.UNIT_CENTIMETERS))

    End Sub

End Module
