Imports System.Runtime.InteropServices

'/**
' * The ICTreeView class is designed to monitor the number of shapes in a particular 
' * IronCAD scene. The class is designed to improve performance for applications that
' * need to get access to a list of shapes contained within a scene programmatically
' * based on the filtering criteria applied to the addition of shapes.
' * 
' * <p>Due to the thread safe nature of the IronCAD platform, there are several issues 
' * that can impact performance with getting an array of all shapes in the scene. This 
' * object manages those issues by exposing a calling style similar to accessing the 
' * native scene object but includes additional optimization settings that allow the
' * developer to define when and how to refresh the data.
' * 
' * <p>Please keep in mind the thread safe nature of IronCAD. When accessing any of the 
' * shape array using this object, you need to access the object from a thread safe
' * model. You can make sure you are reading the array by enclosing any reference to 
' * the array within a the Read method of the thread safe object.
' * <pre>
' *Dim oApp as EYEiCAD.eyApplication
' *set oApp = GetObject(,"EYEiCAD.eyApplication")
' *oApp.Threads(1).Read
' *    Dim oSC as New EYEiCAD.eyTreeView
' *    oSC.Scene = oApp.ActiveScene
' *    Dim lTest as Long
' *    lTest = oSC.NumberOfShapes
' *oApp.Threads.EndRead
' * </pre>
'*/
<Guid("020FC2CE-9F15-371A-80F0-CF56BE801ADB")>
<ProgId("ICAOCommon.ICTreeView")>
Public Class ICTreeView
    ''' <summary>
    ''' The values are single flags. 3 (OnNumberOfShapes Or OnSetScene) turns on both refreshes.
    ''' </summary>
    Public Enum RefreshSettings
        OnDemand = 0 
        OnNumberOfShapes = 1
        OnSetScene = 2
    End Enum
    Private objCurrentScene As Object
    Private objShapeArray() As Object
    Private lngShapeDepth() As Integer
    Private lngShapeTypes() As Integer
    Private lngShapeCount As Integer
    Private lngRefreshSetting As Integer
    ''' <summary>
    ''' These defaults must match the setting of 1 made in New, because New sets the field directly
    ''' and does not go through RefreshSetting.
    ''' </summary>
    Private bRefreshOnNumShapes As Boolean = True
    Private bRefreshOnSetScene As Boolean = False

    Public Sub New()
        lngRefreshSetting = 1 ' ICTreeView.RefreshSettings.OnNumberOfShapes
    End Sub
 '/**
' * (Long) Obtains the number of shapes in a scene individually or by shape type.
' * @param ShapeType (Optional) The number of shapes in a scene of a specific type 
' * (simple, parametric, group). If no type is specified (= 0), the total number of 
' * shapes (of any category, at any depth) in the scene is returned. 
' * @return (Long) The number of shapes in a scene. 
' * 
' * <p>The ICTreeView stores a list of shapes defined for a particular scene, keeping
' * track of both the shape objects and their scene depths. By accessing its NumberOfShapes
' * property, you instruct the ICTreeView to refresh the scene shape data. This process
' * is more efficient than recursing through a scene (using the Shape array and depth
' * property), because it is structured to minimize how often data has to be retrieved.
' * Additionally, it allows you to access shapes of a specific type within the scene,
' * so you can retrieve groups, simple shapes, etc. 
' * 
' * <p>The Shape and ShapeDepth arrays associated with the class retain the same shape
' * order defined for the scene except that shapes are returned in the order in which
' * they were defined or created within IronCAD. It also defines each shape by its type
' * or category (simple, group, parameter or a combination) in the tree view, so you
' * can access them based on their specified depth. 
' * 
' * <p>The shape data is kept as an array, one level of
' * recursion at a time instead of using a linked list where each shape has a pointer
' * to its parents and/or children. This approach is used to speed up the refresh process
' * and minimize the (possibly) costly reallocation of shape data when accessing the 
' * scene. When you access the tree view, it notes the structure of the original scene
' * and checks to see if any shapes exist at a level deeper (than its parent) in the 
' * scene. If it finds shapes, it then checks ALL of the returned shape objects for 
' * other shapes on the same deeper level. It simultaneously adjusts the Shape and ShapeDepth
' * arrays for each shape found on that level.
' * 
' * <p>So, while the arrays are organized one level at a time, all shapes found
' * on a specific level are added to the arrays in conjunction with all other shape 
' * found AT that level before they are checked for children. This process is iterative 
' * until all shapes are returned. The tree view stores the data
' * without any regard to how a shape happens to be organized with respect to other 
' * shapes in the array. </p>
' * 
' */
    Public ReadOnly Property NumberOfShapes(Optional ByVal lngShapeType As Integer = 0) As Integer
        Get
            ' A refresh reads Scene.Shape at run time, so Scene must be set first. A nonzero type
            ' counts the stored shapes whose Type equals it.
            Dim lngShape As Integer
            Dim lngTotalShapes As Integer
            If (bRefreshOnNumShapes) Then
                SetShapeArray(objCurrentScene.Shape, 0)
            End If
            If lngShapeType = 0 Then
                lngTotalShapes = lngShapeCount
            Else
                lngTotalShapes = 0
                For lngShape = 1 To lngShapeCount
                    If lngShapeTypes(lngShape) = lngShapeType Then
                        lngTotalShapes = lngTotalShapes + 1
                    End If
                Next

            End If
            Return lngTotalShapes
        End Get
    End Property
 '/**
' * (ICTreeView) Specifies the scene object that the ICTreeView object represents. 
' */
    Public Property Scene
        Get
            Return objCurrentScene
        End Get
        Set(ByVal Value)
            ' With OnSetScene on, the cache is rebuilt as soon as the scene is assigned.
            objCurrentScene = Value
            If (bRefreshOnSetScene) Then
                SetShapeArray(objCurrentScene.Shape, 0)
            End If
        End Set
    End Property
 '/**
' * (Object) Obtains an individual shape object at the specified index within the tree view
' * of the scene.
' * @param Index The (long) ID of the shape.
' * @param ShapeType (Optional) The type of shape (1, 2, 3). If no value is chosen, 
' * it defaults to 0 and refers to an index of all shapes in the tree view, regardless 
' * of type.
' * @return (Object) The requested shape issued from the tree view.
' * @see #ShapeDepth
' * 
' * <p>When you access the shapes in a tree view, the original structure of the scene
' * is noted and a record is kept of the depth at which the shape was found. This is 
' * stored in the ShapeDepth property (which has also has an index that matches the 
' * Shape array). ShapeDepth can be used to characterize what group a particular shape
' * belongs to within the original scene structure. Everytime you access the ShapeDepth
' * property of the scene, you recreate the shape structure for the scene in the layout 
' * of the sahpes in the tree view. The objects are stored in the tree view depth-wise
' * so that higher level objects appear in the arry at lower indices and deeper shapes
' * at the higher indices. You can use the Shape array in conjunction with the ShapeDepth
' * property to create your own point-to-point construction of a scene structure for
' * export. Please keep in mind, however, that the structure shape will NOT be the 
' * same as the scene were the original scene shape NOT a linear shape tree. </p>
' * 
' */
    Public ReadOnly Property Shape(ByVal lngIndex As Integer, _
            Optional ByVal lngShapeType As Integer = 0) As Object
        Get
            ' This never refreshes. With a type, Index is the nth shape of that type, counted from
            ' 1. For example, with stored types (1, 3, 1), Shape(2, 1) returns the third stored
            ' shape.
            Dim lngShape As Integer
            If lngShapeType = 0 Then
                If lngIndex <= lngShapeCount Then
                    Return objShapeArray(lngIndex)
                Else
                    Return Nothing
                End If
            Else
                Dim lngTestIndex As Integer
                lngTestIndex = 0
                For lngShape = 1 To lngShapeCount
                    If lngShapeTypes(lngShape) = lngShapeType Then
                        lngTestIndex = lngTestIndex + 1
                        If lngTestIndex = lngIndex Then
                            Return objShapeArray(lngShape)
                        End If
                    End If
                Next
                Return Nothing
            End If
        End Get
    End Property
 '/**
' * (Long) Obtains the depth level (parents defined on a level higher than itself 
' * in the scene's shape hierarchy) of a specific shape, based on the specified index. 
' * @param Index The (long) ID of the shape. 
' * @param ShapeType The type of shape (1, 2, 3). If no value is chosen, it defaults 
' * to 0 and refers to an index of all shapes in the tree view.
' * @return (Long) The depth level of the shape n the tree view.
' * @see #Shape
' * 
' * <p>If you set the value of RefreshSetting to ICTreeView.RefreshSettings.OnNumberOfShapes
' * (1), you can access the ShapeDepth property of each shape from the index set and
' * returned by the NumberOfShapes variable. </p>
' * 
' */
    Public ReadOnly Property ShapeDepth(ByVal lngIndex As Integer, _
            Optional ByVal lngShapeType As Integer = 0) As Integer
        Get
            ' This never refreshes. When nothing matches, the function result stays 0. Stored
            ' depths start at 1, so 0 means not found.
            Dim lngShape As Integer
            If lngShapeType = 0 Then
                If lngIndex <= lngShapeCount Then
                    ShapeDepth = lngShapeDepth(lngIndex)
                End If
            Else
                Dim lngTestIndex As Integer
                lngTestIndex = 0
                For lngShape = 1 To lngShapeCount
                    If lngShapeTypes(lngShape) = lngShapeType Then
                        lngTestIndex = lngTestIndex + 1
                        If lngTestIndex = lngIndex Then
                            ShapeDepth = lngShapeDepth(lngShape)
                            Exit For
                        End If
                    End If
                Next
            End If
        End Get
    End Property
 '/**
' * (RefreshValues) Specifies the refresh setting for updating the shape data stored
' * by the shape tree style array. The refresh setting can be set by specifying the
' * appropriate integer from the RefreshSettings enum.
' * @see #ICRefreshSettings
' * 
' * <p>RefreshSetting is a combination flag that can be used to define several different
' * situations when the tree view will query the shapes in a scene. It defaults to the
' * "ICTreeView.RefreshSettings.OnNumberOfShapes" (= 1) setting, but can be changed 
' * using the ICTreeView.RefreshSettings token enum. When set to ICTreeView.RefreshSettings.OnSetScene
' * (= 2), the tree view is refreshed each time a new scene is set to the ICTreeView.
' * If set to ICTreeView.RefreshSettings.OnNumberOfShapes (= 1), it refreshes the shapes
' * whenever the NumberOfShapes property of the class is accessed. This is the case 
' * regardless of whether a new scene has been accessed or not. If you want to disable
' * the auto-refresh function, you set the RefreshSetting property to zero (0). This
' * approach assumes that either no shapes have been added to the array since the last
' * refresh or that you want to force the refresh setting for a particular scene. Since
' * the ICTreeView is configured to be reactive, it monitors add-shape COM firings from 
' * the scene as they occur. So, if a shape is added or removed, the ShapeCount tracks
' * that change in the scene. However, the tree shapes are not recursed and the Shape
' * and ShapeDepth arrays are not rearranged unless a refresh is manually forced from 
' * within your code. </p>
' * 
' */
    Public Property RefreshSetting() As Integer
        Get
            Return lngRefreshSetting
        End Get
        Set(ByVal Value As Integer)
            ' The raw value is kept even if unknown. An unknown value turns both flags off, so it
            ' behaves like OnDemand while Get still returns that value.
            lngRefreshSetting = Value
            Select Case lngRefreshSetting
                Case RefreshSettings.OnDemand
                    bRefreshOnNumShapes = False
                    bRefreshOnSetScene = False
                Case RefreshSettings.OnNumberOfShapes
                    bRefreshOnNumShapes = True
                    bRefreshOnSetScene = False
                Case RefreshSettings.OnSetScene
                    bRefreshOnNumShapes = False
                    bRefreshOnSetScene = True
                Case RefreshSettings.OnNumberOfShapes Or RefreshSettings.OnSetScene
                    bRefreshOnNumShapes = True
                    bRefreshOnSetScene = True
                Case Else
                    bRefreshOnNumShapes = False
                    bRefreshOnSetScene = False
            End Select
        End Set
    End Property
 '/**
' * (Long) Refreshes the internal array of shapes for the scene or part, then obtains
' * the number of shapes in the current scene. 
' * @return (Long) The number of shapes in a scene.
' * 
' * <p>Refresh manually causes the ICTreeView to poll the associated IronCAD scene 
' * for the shapes it stores in the internal Shape array. This refresh step is automatically
' * performed each time the number of shapes in a scene is checked via the Refresh 
' * function. The same functionality can be implemented by setting the RefreshSetting
' * property to "ICTreeView.RefreshSettings.OnNumberOfShapes" (= 1). While you can 
' * call the Refresh function or use the auto-refresh capability as often as you want,
' * the data stored in the internal Shape and ShapeDepth arrays is NOT kept currently
' * unless you refresh the internal shape array.</p>
' * 
' */
    Public Function Refresh() As Integer
        ' This only rebuilds the cache when OnNumberOfShapes is on. Otherwise it returns the
        ' cached count.
        Return Me.NumberOfShapes
    End Function

    Private Sub SetShapeArray(ByVal objShape As Object, ByVal lngShapeDepth As Integer)
        ' The root passed at depth 0 takes count 0 and is not stored. Stored shapes therefore
        ' start at index 1 with depth 1.
        If lngShapeDepth = 0 Then
            lngShapeCount = -1 ' so the first shape is shape 0
        End If
        Dim lngIndex As Integer
        ' Only these two Type and component pairings are descended into, and only through the
        ' first component of that kind. Each shape is added before its children, and each child's
        ' subtree is finished before its next sibling, so a shape's descendants directly follow
        ' it.
        If (objShape.Components(CType(2, DordaTra.EyeShapeComponentTypes)).Count > 0) And _
                (objShape.Type = CType(1, DordaTra.EyeShapeTypes)) Then
            AddShapeToArray(objShape, lngShapeDepth)
            Dim lngNumComponents As Integer
            Dim objTempShape As Object
            lngNumComponents = objShape.Components(CType(2, DordaTra.EyeShapeComponentTypes)).Item(1).Shapes.Count
            For lngIndex = 1 To lngNumComponents
                objTempShape = objShape.Components(CType(2, DordaTra.EyeShapeComponentTypes)).Item(1).Shapes.Item(lngIndex)
                Call SetShapeArray(objTempShape, lngShapeDepth + 1)
            Next
        ElseIf (objShape.Components(CType(23, DordaTra.EyeShapeComponentTypes)).Count > 0) And _
                (objShape.Type = CType(3, DordaTra.EyeShapeTypes)) Then
            AddShapeToArray(objShape, lngShapeDepth)
            Dim lngNumComponents As Integer
            Dim objTempShape As Object
            lngNumComponents = objShape.Components(CType(23, DordaTra.EyeShapeComponentTypes)).Item(1).Shapes.Count
            For lngIndex = 1 To lngNumComponents
                objTempShape = objShape.Components(CType(23, DordaTra.EyeShapeComponentTypes)).Item(1).Shapes.Item(lngIndex)
                Call SetShapeArray(objTempShape, lngShapeDepth + 1)
            Next
        Else
            AddShapeToArray(objShape, lngShapeDepth)
        End If
    End Sub

    ''' <summary>
    ''' The three arrays are resized together so one index gives the shape, its depth and its Type
    ''' as read at refresh. Each resize fits the new count, which drops entries left from an
    ''' earlier, larger scan.
    ''' </summary>
    Private Sub AddShapeToArray(ByRef objShape As Object, ByVal lngDepth As Integer)
        lngShapeCount = lngShapeCount + 1
        If lngShapeCount > 0 Then
            ReDim Preserve objShapeArray(lngShapeCount)
            objShapeArray(lngShapeCount) = objShape
            ReDim Preserve lngShapeDepth(lngShapeCount)
            lngShapeDepth(lngShapeCount) = lngDepth
            ReDim Preserve lngShapeTypes(lngShapeCount)
            lngShapeTypes(lngShapeCount) = objShape.Type
        End If
    End Sub
End Class
