Option Explicit On
Imports DordaTra


Module Update

    ''' <summary>
    ''' Acts only when the child lies under the parent, meaning the child's path starts with the
    ''' parent's path (which ends with its name) followed by a separator. Other children are ignored.
    ''' </summary>
    Sub DispatchUpdateShape(ByRef objParentShape As Object, ByRef objChildShape As Object)
        objSceneUtils = New ICAOCommon.SceneUtils
        Dim strChildPath As String
        Dim strParentPath As String

        strChildPath = objSceneUtils.GetShapePath(objChildShape)
        strParentPath = objSceneUtils.GetShapePath(objParentShape) & "\"

        If (Left(strChildPath, Len(strParentPath)) = strParentPath) Then

            ' Set Cursor
            'Turn ugly cursor for lack of a better thing...
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            ' Purposely set THAT variable = 1, to cause the defer update to occur
            Call GlobalUtils.SetVariable(11, 1)

            ' Remove add-on component
            Call GlobalUtils.RemoveAddonComponent(objParentShape)

            ' Update the part to resize the pattern
            If (objChildShape.Type <> EyeShapeTypes.igPart) Then
                ' Part already updated if this is true
                Call objParentShape.Update()
            End If

            ' Update the sizebox
            Call UpdateSizebox(objParentShape)

            ' Reset add-on component
            Call GlobalUtils.SetAddonComponent(objParentShape)

            ' Purposely set THAT variable = 2, to cause the defer update NOT to occur
            Call GlobalUtils.SetVariable(11, 2)

            ' Reset Cursor
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End If

    End Sub
End Module
