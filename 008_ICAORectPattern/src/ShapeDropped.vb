Option Strict Off
Option Explicit On

Imports DordaTra
Imports ICAOCommon
Imports CX_ICAOExpression.PublicVars


Module ShapeDropped
    'Parts of the array iGroupVariable
    'Contains possible Groups of variables to be set in function SetVariables
    Public Const REMOVE_MATERIAL As Short = 1
    Public Const ADD_MATERIAL As Short = 2

    'Runs when a shape is dragged and dropped on the .Pattern Parent shape.
    Public Sub ShapeDroppedOnPattern(ByRef objPattern As Object, ByRef objDropShape As Object)

        Dim Result As DialogResult

        ' The replace prompt appears only when the pattern's parent is a torus shape. Drops onto
        ' any other parent do nothing here.
        If (New ICAOCommon.SceneUtils).GetShapeParent(objPattern).Type = EyeShapeTypes.eTorusShape Then

            Result = _
              MessageBox.Show(My.Resources.Resources.IDS_MB_REPLACE_GEOMETRY_1 & vbCrLf & My.Resources.Resources.IDS_MB_REPLACE_GEOMETRY_2 & vbCrLf & My.Resources.Resources.IDS_MB_REPLACE_GEOMETRY_3, _
                     My.Resources.Resources.IDS_MB_REPLACE_GEOMETRY_TITLE, _
                     MessageBoxButtons.YesNo)

            If Result = DialogResult.Yes Then
                EditGeometry(objPattern, objDropShape)
            ElseIf Result = DialogResult.No Then
                ' Declining the prompt keeps the dropped shape as an ordinary shape and refreshes
                ' its page.
                objDropShape.Update()
                UpdatePage(objDropShape.Page)
            Else
                Exit Sub
            End If

        End If


    End Sub

    ''' <summary>
    ''' This rebuilds every pattern instance from objDefinitionShape at the old instances' positions
    ''' and anchors, then deletes the old instances and the dropped shape.
    ''' </summary>
    Public Sub EditGeometry(ByRef objPattern As Object, ByRef objDefinitionShape As Object)

        Dim iCount As Integer
        Dim objList(), objShape, objCopyShape As Object
        Dim i As Integer
        Dim objParentGroupAddRemove As Object
        Dim PatternCatPositionAnchor As ICPosition
        Dim objSceneUtils As New ICAOCommon.SceneUtils
        Dim lAddRSave As Short
        Dim lShapeOpSave As Short
        Dim objRemoveShape As Object = Nothing

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        '------------------------------------------------------------------
        ' Save the Patterns current REMOVE/ADD shape setting
        Pattern.objPattern.objParentVariables = objPattern.Components(EyeShapeComponentTypes.eComponentVariables).Item(1)

        Call SetVariable(11, REMOVE_MATERIAL)
        objParentGroupAddRemove = objPattern.Components(EyeShapeComponentTypes.eComponentSolidBoolean).Item(1)

        ' This reads the group's current mode before SetVariables and the history edits run, so
        ' the later comparison uses the original state.
        If objParentGroupAddRemove.Variable(EyeSolidComponentVariables.eSldBoolOp).Value = EyeShapeOperationTypes.eRemoveShapeOp Then
            lAddRSave = REMOVE_MATERIAL
        Else
            lAddRSave = ADD_MATERIAL
        End If

        '------------------------------------------------------------------
        ' Save the definition shape setting
        Select Case objDefinitionShape.Type
            Case EyeShapeTypes.eCylinderShape, EyeShapeTypes.eConeShape, EyeShapeTypes.eSphereShape
                objRemoveShape = objDefinitionShape.Components(EyeShapeComponentTypes.eComponentArc).Item(1)
            Case EyeShapeTypes.eBoxShape
                objRemoveShape = objDefinitionShape.Components(EyeShapeComponentTypes.eComponentBlock).Item(1)
            Case EyeShapeTypes.eTorusShape
                objRemoveShape = objDefinitionShape.Components(EyeShapeComponentTypes.eComponentSolidBoolean).Item(1)
            Case Else
                Call SetVariable(11, ADD_MATERIAL)
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Exit Sub
        End Select

        ' The dropped shape's own add or remove mode is recorded before SetAddMaterial overwrites
        ' it with ADD.
        If objRemoveShape.Variable(EyeSolidComponentVariables.eSldBoolOp).Value = EyeShapeOperationTypes.eRemoveShapeOp Then
            lShapeOpSave = REMOVE_MATERIAL
        Else
            lShapeOpSave = ADD_MATERIAL
        End If

        '------------------------------------------------------------------

        Call SetVariables()

        Pattern.objPattern.objParentHistory = objSceneUtils.GetShapeHistory(Pattern.objPattern.objParent)

        iCount = Pattern.objPattern.objParentHistory.Shapes.Count

        ' Old instances are listed before the definition shape is inserted, so objList holds only
        ' the previous instances. Slot 0 stays unused to match the 1-based Shapes collection.
        ReDim objList(iCount)

        For i = 1 To iCount
            objList(i) = Pattern.objPattern.objParentHistory.Shapes.Item(i)
        Next

        ' With an empty history, nothing is rebuilt. The dropped shape is left in place, and only
        ' the variable restore and page update run.
        If iCount > 0 Then

            'Add the definition shape to the history
            objShape = Pattern.objPattern.objParentHistory.InsertShape(objDefinitionShape)

            ' Make sure the definition shape is the set to ADD and return a reference to the export block
            Call SetAddMaterial(objShape)

            ' Create the new PATTERN Shape
            PatternCatPositionAnchor = New ICPosition
            PatternCatPositionAnchor.Shape = objShape

            'Get and Set the Position anchor variables for the FIRST PATTERN shape
            PatternCatPositionAnchor.GetPositionFromShape(objList(1))
            ' The first instance reuses the inserted shape itself. Every later instance gets a
            ' fresh copy.
            PatternCatPositionAnchor.GetAnchorFromShape(objList(1))
            PatternCatPositionAnchor.SetShapePosition()
            PatternCatPositionAnchor.SetAnchorPosition()

            ' A half turn (pi radians) about the anchor Z axis is applied whenever the dropped
            ' shape's material mode differs from the pattern group's mode.
            If lShapeOpSave <> lAddRSave Then
                PatternCatPositionAnchor.Shape.Rotate(EyePositionAndAnchorComponentVariables.eAnchorZAxis, 3.14159265358979)
            End If

            ' Move thru each of the Patterns previous shapes
            For i = 2 To iCount
                ' Create the new PATTERN Shape
                PatternCatPositionAnchor = New ICPosition

                ' Make sure the definition shape is the set to ADD and return a reference to the export block
                objCopyShape = objShape.Copy(True)
                Call SetAddMaterial(objCopyShape)
                PatternCatPositionAnchor.Shape = objCopyShape

                'Get and Set the Position anchor variables for the shape in  loop
                PatternCatPositionAnchor.GetPositionFromShape(objList(i))
                PatternCatPositionAnchor.GetAnchorFromShape(objList(i))
                PatternCatPositionAnchor.SetShapePosition()
                PatternCatPositionAnchor.SetAnchorPosition()

                If lShapeOpSave <> lAddRSave Then
                    PatternCatPositionAnchor.Shape.Rotate(EyePositionAndAnchorComponentVariables.eAnchorZAxis, 3.14159265358979)
                End If
            Next

            ' The dropped original is deleted only after every copy has been made. The copies come
            ' from the inserted shape objShape, not from this one.
            Call objSceneUtils.DeleteShape(objDefinitionShape)

            'Remove All The Shapes in the history
            For i = 1 To iCount
                ' Old instances are removed only after every new shape has read its position and
                ' anchor from them.
                Pattern.objPattern.objParentHistory.Shapes.Remove(objList(i))
            Next

            ' The group takes the dropped shape's add or remove mode, while each instance is
            ' forced to ADD. This is how the dropped shape's mode is kept.
            If lShapeOpSave = ADD_MATERIAL Then
                'Set the GroupAddRemove to the definition shape's setting
                objParentGroupAddRemove.Variable(EyeSolidComponentVariables.eSldBoolOp).Value = EyeShapeOperationTypes.eAddShapeOp
            ElseIf lShapeOpSave = REMOVE_MATERIAL Then
                objParentGroupAddRemove.Variable(EyeSolidComponentVariables.eSldBoolOp).Value = EyeShapeOperationTypes.eRemoveShapeOp
            End If

            '' Store the sizebox settings in the pattern
            Call UpdateSizebox(Pattern.objPattern.objParent)

        End If

        '------------------------------------------------------------------
        ' Restore the original ADD/REMOVE setting and update the page
        Call SetVariable(11, ADD_MATERIAL)
        Call UpdatePage(tIronCAD.objPage)
        '------------------------------------------------------------------

        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' This forces a cylinder, cone, sphere, box or torus to add material by setting the Boolean
    ''' operation on its solid component.
    ''' </summary>
    Public Sub SetAddMaterial(ByRef objShape As Object)

        Dim objShapeSolid As Object = Nothing

        ' Make sure the definition shape is the set to ADD and return a reference to the export block
        Select Case objShape.Type
            Case EyeShapeTypes.eCylinderShape, EyeShapeTypes.eConeShape, EyeShapeTypes.eSphereShape
                objShapeSolid = objShape.Components(EyeShapeComponentTypes.eComponentArc).Item(1)
            Case EyeShapeTypes.eBoxShape
                objShapeSolid = objShape.Components(EyeShapeComponentTypes.eComponentBlock).Item(1)
            Case EyeShapeTypes.eTorusShape
                objShapeSolid = objShape.Components(EyeShapeComponentTypes.eComponentSolidBoolean).Item(1)
        End Select

        'Set .Pattern shape to ADD
        objShapeSolid.Variable(EyeSolidComponentVariables.eSldBoolOp).Value = EyeShapeOperationTypes.eAddShapeOp

    End Sub

End Module
