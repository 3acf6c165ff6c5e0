Imports DordaTra

''' <summary>
''' Shape helpers that SceneUtils, ICShape and the sheet-metal shapes pass on to. Every call is
''' late bound on the host's shapes.
''' </summary>
Module Functions

    ''' <summary>
    ''' The component that holds a shape's child shapes: the group of an assembly, the history of
    ''' any other shape. One is added when the shape has none yet.
    ''' </summary>
    Public Function pubGetShapeHistory(ByVal objShape As Object) As Object
        Dim eComponent As EyeShapeComponentTypes = EyeShapeComponentTypes.eyeHistoryComponent

        If objShape.Type = EyeShapeTypes.eyeAssemblyShape Then
            eComponent = EyeShapeComponentTypes.eyeComponentGroup
        End If

        If objShape.Components(eComponent).Count = 0 Then
            Return objShape.Components(eComponent).Add
        End If
        Return objShape.Components(eComponent).Item(1)
    End Function

    Public Function pubGetShapeParent(ByVal objShape As Object) As Object
        Return objShape.Parent
    End Function

    ''' <summary>
    ''' The names from the top-level shape down to objShape, joined with "\".
    ''' </summary>
    Public Function pubGetShapePath(ByVal objShape As Object) As String
        Dim strPath As String = objShape.Name
        Dim objParent As Object = pubGetShapeParent(objShape)

        ' The scene's top shape has no parent and is not part of the path.
        Do While objParent IsNot Nothing AndAlso pubGetShapeParent(objParent) IsNot Nothing
            strPath = objParent.Name & "\" & strPath
            objParent = pubGetShapeParent(objParent)
        Loop
        Return strPath
    End Function

    Public Sub pubDeleteShape(ByVal objShape As Object)
        pubGetShapeParent(objShape).Shapes.Remove(objShape)
    End Sub

    Public Function pubIdenticalShapes(ByVal objShape1 As Object, ByVal objShape2 As Object) As Boolean
        Return objShape1 Is objShape2
    End Function

    Public Function pubShapeOwnFace(ByVal objShape As Object, ByVal objFace As Object) As Boolean
        Return pubIdenticalShapes(objFace.Shape, objShape)
    End Function

End Module
