' Walks a DordaTra scene's shape hierarchy into a tree view on a modal form, then shows details
' for the selected node, its components and their variables. StartSceneAnalysis stores the page
' and opens frmScene. SetTreeView recurses through SetShapeArray, which calls AddNode to append
' each shape, profile, loop or curve both to three parallel arrays indexed from 1 and to the tree,
' under a key built from its parent's key. A tree click maps the node key back to its object and
' kind and refills the components list through AddComponent. A component click refills the
' variables list through AddVariable or AddVariableValue, and a variable click shows that entry.
' In each list, row n-1 matches index n of its backing array, so the counters must be reset before
' each refill.
Option Explicit On
Imports DordaTra

Module Scene

    ''' <summary>
    ''' Page passed to StartSceneAnalysis; SetTreeView reads its Shape property as the root of the
    ''' tree.
    ''' </summary>
    Private objScene As Object

    ''' <summary>
    ''' Node kinds stored in lShapeTypeArray. They decide how SetShapeArray descends into a node and
    ''' how UpdateShapeData and DisplayShapeInfo present it.
    ''' </summary>
    Private Const SHAPE_TYPE_SHAPE As Short = 1
    Private Const SHAPE_TYPE_PROFILE_COMPONENT As Short = 2
    Private Const SHAPE_TYPE_OUTLINE As Short = 3
    Private Const SHAPE_TYPE_CURVE As Short = 4

    ''' <summary>
    ''' Component kinds stored in lComponentTypeArray, on which OnComponentClick dispatches.
    ''' COMPONENT and OUTLINE have the values 1 and 2, the same as VARIABLE_TYPE_VARIABLE and
    ''' VARIABLE_TYPE_VALUE below.
    ''' </summary>
    Private Const COMPONENT_TYPE_COMPONENT As Short = 1
    Private Const COMPONENT_TYPE_OUTLINE As Short = 2
    Private Const COMPONENT_TYPE_CURVE As Short = 3

    ''' <summary>
    ''' Tell OnVariableClick whether the variables list is backed by objVariableArray (1) or by
    ''' dVariablesArray (2).
    ''' </summary>
    Private Const VARIABLE_TYPE_VARIABLE As Short = 1
    Private Const VARIABLE_TYPE_VALUE As Short = 2

    ''' <summary>
    ''' Parallel node arrays: for each n from 1 to lngShapes, the object, node kind and tree key of
    ''' one node sit at index n. Element 0 is never filled.
    ''' </summary>
    Public objShapeArray() As Object
    Public lShapeTypeArray() As Integer
    Public strKeyArray() As String
    Public lngShapes As Integer

    ''' <summary>
    ''' Highest component slot that LoadComponents asks for, scanning upward from
    ''' eyeComponentSizeBox.
    ''' </summary>
    Public Const MAX_COMPONENTS As Short = 68
    ''' <summary>
    ''' Number of variable indices LoadVariables probes. An index past the last real variable simply
    ''' yields nothing.
    ''' </summary>
    Public Const MAX_VARIABLES As Short = 100

    ''' <summary>
    ''' Component arrays: entry n backs row n-1 of lstComponents, which holds only while
    ''' lngTotalComponents is reset each time the list is cleared.
    ''' </summary>
    Public lngTotalComponents As Integer
    Public objComponentArray() As Object
    Public lComponentTypeArray() As Integer

    ''' <summary>
    ''' Set by AddVariable, AddVariableValue and OnComponentClick; OnVariableClick reads it to
    ''' choose the array the selected row comes from.
    ''' </summary>
    Public lVariableType As Integer
    Public lngTotalVariables As Integer
    Public objVariableArray() As Object
    Public dVariablesArray() As Double

    ''' <summary>
    ''' Form created by StartSceneAnalysis. Every routine that touches the tree, lists or labels
    ''' goes through this field, so the field must be set before any of them runs.
    ''' </summary>
    Private objSeneForm As frmScene


    ''' <summary>
    ''' Resets the node counter so that AddNode starts again at index 1, then shows the form
    ''' modally. ShowDialog returns only when the form closes, so the tree and list handlers all run
    ''' during this call.
    ''' </summary>
    Public Sub StartSceneAnalysis(ByRef objPage As Object)

        ' Start the Scene Analysis

        objScene = objPage
        lngShapes = 0

        objSeneForm = New frmScene
        objSeneForm.ShowDialog()

    End Sub

    ''' <summary>
    ''' Builds the whole tree from the page's root shape. The root key is "Scene" followed by the
    ''' separator from Chr(186). Each child key appends "Name-position" and another separator, so a
    ''' key spells the path from the root. For example, the second child named Bracket has the key
    ''' "Scene" &amp; sep &amp; "Bracket-2" &amp; sep.
    ''' </summary>
    Public Sub SetTreeView()

        Dim objShape As Object
        Dim cBack As String, strTopShapeKey As String

        cBack = Chr(186)

        objShape = objScene.Shape
        strTopShapeKey = "Scene" & cBack

        ' Add the Top Shape to the TreeView
        Call AddNode(objShape, "", strTopShapeKey, True, SHAPE_TYPE_SHAPE)

        ' j equals SHAPE_TYPE_SHAPE, so the root is walked as a shape. i gives it position 1,
        ' which appears in any key the recursion builds from the root's own name.
        Dim i As Integer = 1
        Dim j As Integer = 1

        ' Fill the TreeView Shape Array
        Call SetShapeArray(objShape, strTopShapeKey, i, j)
        ' AddNode put the root at index 1, so this fills the labels and the components list for
        ' the root before any click.
        Call UpdateShapeData(objShapeArray(1), SHAPE_TYPE_SHAPE)

    End Sub

    ''' <summary>
    ''' Returns True only for four shape type codes. SetShapeArray and LoadComponents treat the
    ''' history component as a list of child shapes only for these types.
    ''' </summary>
    Private Function DoesShapeHaveHistory(ByRef ShapeID As Integer) As Boolean

        If (ShapeID = 3) Or (ShapeID = 12) Or (ShapeID = 13) Or (ShapeID = 14) Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Recursive walk that dispatches on ShapeType. strParentKey is the key new nodes go under.
    ''' lngNumber is the shape's position among its siblings and appears only in keys the shape
    ''' builds from its own name. Profile components lead to loops and loops lead to curves; curves
    ''' get nodes but no further call, which ends the recursion.
    ''' </summary>
    Public Sub SetShapeArray(ByRef objShape As Object, ByRef strParentKey As String, ByRef lngNumber As Integer, ByRef ShapeType As Integer)

        ' Fill the Shape Array with the Specified Shape

        Dim objComponents As Object
        Dim objProfile As ICProfile, objChildShape As Object
        Dim lngCount As Integer, lngCounter As Integer
        Dim strShapeKey As String, strBack As String
        Dim bHasHistory As Boolean

        strBack = Chr(186)

        If ShapeType = SHAPE_TYPE_SHAPE Then

            ' Handle Child Shapes

            If objShape.Type = DordaTra.EyeShapeTypes.eyeAssemblyShape And objShape.Components(DordaTra.EyeShapeComponentTypes.eyeComponentGroup).Count > 0 Then
                ' Children of an assembly come from the Shapes of the first item in its group
                ' component, taken in index order from 1.
                lngCount = objShape.Components(DordaTra.EyeShapeComponentTypes.eyeComponentGroup).Item(1).Shapes.Count
                For lngCounter = 1 To lngCount

                    ' Assembly Group Pattern
                    objChildShape = objShape.Components(DordaTra.EyeShapeComponentTypes.eyeComponentGroup).Item(1).Shapes.Item(lngCounter)
                    strShapeKey = strParentKey & objChildShape.Name & "-" & lngCounter & strBack

                    ' Add the Shape ID to the Array
                    If (objChildShape.Components(DordaTra.EyeShapeComponentTypes.eyeHistoryComponent).Count > 0) Or (objChildShape.Components(DordaTra.EyeShapeComponentTypes.eyeComponentGroup).Count > 0) Then
                        Call AddNode(objChildShape, strParentKey, strShapeKey, False, SHAPE_TYPE_SHAPE)
                        Call SetShapeArray(objChildShape, strShapeKey, lngCounter, SHAPE_TYPE_SHAPE)
                    Else
                        Call SetShapeArray(objChildShape, strParentKey, lngCounter, SHAPE_TYPE_SHAPE)
                    End If

                Next lngCounter

            Else

                bHasHistory = DoesShapeHaveHistory(objShape.Type)

                ' History pattern: each shape in the first history item becomes a child node and
                ' is then walked under its own key, so a history chain nests as deep as the data.
                If bHasHistory = True And objShape.Components(DordaTra.EyeShapeComponentTypes.eyeHistoryComponent).Count > 0 Then

                    ' Any Shape With History Pattern
                    lngCount = objShape.Components(DordaTra.EyeShapeComponentTypes.eyeHistoryComponent).Item(1).Shapes.Count
                    For lngCounter = 1 To lngCount
                        objChildShape = objShape.Components(DordaTra.EyeShapeComponentTypes.eyeHistoryComponent).Item(1).Shapes.Item(lngCounter)

                        strShapeKey = strParentKey & objChildShape.Name & "-" & lngCounter & strBack

                        ' Add the Node to the TreeView
                        Call AddNode(objChildShape, strParentKey, strShapeKey, False, SHAPE_TYPE_SHAPE)

                        Call SetShapeArray(objChildShape, strShapeKey, lngCounter, SHAPE_TYPE_SHAPE)

                    Next lngCounter

                ElseIf objShape.Type = 7 And objShape.Components(DordaTra.EyeShapeComponentTypes.eyeProfileGroupComponent).Count > 0 Then

                    ' Profile Group Pattern
                    lngCount = objShape.Components(DordaTra.EyeShapeComponentTypes.eyeProfileGroupComponent).Item(1).Shapes.Count
                    ' Shape type code 7 with a profile group is handled like the history case,
                    ' taking its children from the first profile group item.
                    For lngCounter = 1 To lngCount
                        objChildShape = objShape.Components(DordaTra.EyeShapeComponentTypes.eyeProfileGroupComponent).Item(1).Shapes.Item(lngCounter)
                        strShapeKey = strParentKey & objChildShape.Name & "-" & lngCounter & strBack

                        ' Add the Node to the TreeView
                        Call AddNode(objChildShape, strParentKey, strShapeKey, False, SHAPE_TYPE_SHAPE)
                        Call SetShapeArray(objChildShape, strShapeKey, lngCounter, SHAPE_TYPE_SHAPE)

                    Next lngCounter

                ElseIf (objShape.Type = 5 Or objShape.Type = 4 Or objShape.Type = 6 Or objShape.Type = 11 Or objShape.Type = 9) And objShape.Components(DordaTra.EyeShapeComponentTypes.eyeProfileComponent).Count > 0 Then

                    ' Profile Grouping Pattern
                    objComponents = objShape.Components(DordaTra.EyeShapeComponentTypes.eyeProfileComponent).Item(1)
                    ' Under a parent, a profile node key ends in the shape's name and position
                    ' followed by "Profile".
                    strShapeKey = strParentKey & objShape.Name & "-" & lngNumber & "Profile" & strBack


                    ' Add the Shape to the View
                    Call AddNode(objComponents, strParentKey, strShapeKey, False, SHAPE_TYPE_PROFILE_COMPONENT, "Profile")
                    ' No node is added for the shape itself here. The node added stands for its
                    ' first profile component item, is labelled "Profile", and gets the
                    ' component's loops beneath it. Position 0 is passed because loop keys use
                    ' "Loop-n" rather than the shape's name.
                    Call SetShapeArray(objComponents, strShapeKey, 0, SHAPE_TYPE_PROFILE_COMPONENT)

                Else

                    ' Standard Shape With No Components
                    strShapeKey = strParentKey & objShape.Name & "-" & lngNumber & strBack
                    ' Leaf case, covering any shape that fits no pattern above, including a
                    ' history-capable type whose history is empty. It becomes a single node
                    ' labelled with its name.
                    Call AddNode(objShape, strParentKey, strShapeKey, False, SHAPE_TYPE_SHAPE)

                End If

            End If

        ElseIf ShapeType = SHAPE_TYPE_PROFILE_COMPONENT Then

            ' Handle Profile Components

            objProfile = New ICProfile
            ' Builds an ICProfile from the paths component of the profile's shape. Its loops are
            ' then read through NumberOfOutlines and GetOutline, indexed from 1.
            objProfile.GetProfileFromPaths(objShape.Profile.Components(DordaTra.EyeShapeComponentTypes.eyeComponentPaths))

            lngCount = objProfile.NumberOfOutlines
            For lngCounter = 1 To lngCount

                ' For example, the second loop under key K gets the key K & "Loop-2" & sep. Its
                ' tree label is "Loop-2", not an object name.
                strShapeKey = strParentKey & "Loop-" & lngCounter & strBack
                objChildShape = objProfile.GetOutline(lngCounter)
                Call AddNode(objChildShape, strParentKey, strShapeKey, False, SHAPE_TYPE_OUTLINE, "Loop-" & lngCounter)

                objChildShape = objProfile.GetOutline(lngCounter)
                ' Recurses into the loop so that its curves become its children.
                Call SetShapeArray(objChildShape, strShapeKey, 0, SHAPE_TYPE_OUTLINE)

            Next lngCounter

        ElseIf ShapeType = SHAPE_TYPE_OUTLINE Then

            ' Handle Outline Components

            lngCount = objShape.NumberOfCurves
            ' Curves are leaves: each gets a "Curve-n" key and label, and the object returned by
            ' GetCurve is stored for later display.
            For lngCounter = 1 To lngCount

                strShapeKey = strParentKey & "Curve-" & lngCounter & strBack

                objChildShape = objShape
                Call AddNode(objChildShape.GetCurve(lngCounter), strParentKey, strShapeKey, False, SHAPE_TYPE_CURVE, "Curve-" & lngCounter)

            Next lngCounter

        End If

    End Sub

    ''' <summary>
    ''' Grows the three parallel arrays by one and stores the entry at the new index, even when no
    ''' tree node gets created. The node's Name is set to the key, which is what GetNodeByKey and
    ''' OnNodeClick search by. ReDim Preserve keeps all earlier entries.
    ''' </summary>
    Public Sub AddNode(ByRef objShape As Object, ByVal strParentKey As String, ByVal strShapeKey As String, ByVal bIsTopShape As Boolean, ByVal NodeType As Integer, Optional ByVal NodeName As String = "")

        ' Add a node to the tree view

        Dim ndChild As TreeNode

        lngShapes = lngShapes + 1
        ReDim Preserve objShapeArray(lngShapes)
        ReDim Preserve lShapeTypeArray(lngShapes)
        ReDim Preserve strKeyArray(lngShapes)

        objShapeArray(lngShapes) = objShape
        strKeyArray(lngShapes) = strShapeKey
        lShapeTypeArray(lngShapes) = NodeType

        ' The top shape goes into the root collection with the fixed text "Top Shape", not its
        ' name.
        If bIsTopShape = True Then
            objSeneForm.TreeView.Nodes.Add(strShapeKey, "Top Shape")
        Else
            ' The parent is found by a depth-first search. If no node carries the parent key, the
            ' entry stays in the arrays but nothing appears in the tree.
            ndChild = GetNodeByKey(strParentKey)
            If ndChild IsNot Nothing Then
                ' An empty NodeName means the object's Name property becomes the label. Profile,
                ' loop and curve nodes pass their own labels.
                If NodeName = "" Then
                    ndChild.Nodes.Add(strShapeKey, objShape.Name)
                Else
                    ndChild.Nodes.Add(strShapeKey, NodeName)
                End If
            End If
        End If

    End Sub

    Public Sub OnNodeClick(ByRef ndNode As TreeNode)

        ' Called from the treeviews click event

        Dim objShape As Object

        ' Zeroing the component counter lets AddComponent refill from index 1, in step with the
        ' list the loaders clear.
        lngTotalComponents = 0

        objShape = GetShapeFromKey(ndNode.Name)
        ' Both lookups compare keys without regard to case. For a key not in strKeyArray the type
        ' comes back as 0, which matches no branch in UpdateShapeData or DisplayShapeInfo, so
        ' nothing on screen changes.
        Call UpdateShapeData(objShape, GetShapeTypeFromKey(ndNode.Name))

    End Sub

    ''' <summary>
    ''' Labels are filled first, then the components list is filled by node kind. For profile
    ''' component nodes only the labels change, and the components list is not reloaded.
    ''' </summary>
    Public Sub UpdateShapeData(ByRef objShape As Object, ByVal ShapeType As Integer)

        ' Update the GUI Information

        Call DisplayShapeInfo(objShape, ShapeType)

        ' Load the components to the List Box
        If ShapeType = SHAPE_TYPE_SHAPE Then
            Call LoadComponents(objShape)
        ElseIf ShapeType = SHAPE_TYPE_OUTLINE Then
            Call LoadOutline(objShape)
        ElseIf ShapeType = SHAPE_TYPE_CURVE Then
            Call LoadCurve(objShape)
        End If

    End Sub

    Private Function GetNodeByKey(ByVal key As String) As TreeNode
        ' The search starts at the tree's root collection and returns the first node with that
        ' Name in depth-first order.
        Return GetNodeByKeyEx(objSeneForm.TreeView.Nodes, key)
    End Function

    ' Recursive function to find a Shape by shape Key
    Private Function GetNodeByKeyEx(ByRef nodeList As TreeNodeCollection, _
      ByVal key As String) As TreeNode

        ' Will contain the found node (or null)
        Dim nodeFound As TreeNode
        ' Enumerate all the nodes in the list
        For Each node As TreeNode In nodeList

            ' Is this the right node? If so, return it to caller
            If node.Name = key Then
                Return node
            End If

            ' If it is not, does it have children nodes?
            If node.Nodes.Count > 0 Then

                ' Search on each children nodes (recursive call)
                nodeFound = GetNodeByKeyEx(node.Nodes, key)

                ' IF node found, we can leave the loop
                If (nodeFound IsNot Nothing) Then
                    Return nodeFound
                End If

            End If
        Next
        ' If we reach this point, no node was found with that shape key; 
        ' return Nothing to the caller.
        Return Nothing
    End Function

    ''' <summary>
    ''' Replaces the components list with a single "Curve Data" row of kind COMPONENT_TYPE_CURVE and
    ''' selects it. The counter is not reset here, so the caller must reset it first, as OnNodeClick
    ''' does, to keep that row at array index 1.
    ''' </summary>
    Private Sub LoadCurve(ByRef Curve As ICCurve)

        ' Load the Curve Variables
        Dim objTempArray As Object

        objSeneForm.lstComponents.Items.Clear()

        ' The curve passes through an Object variable so that AddComponent's ByRef Object
        ' parameter gets a variable of its own type. The value is assigned back afterwards.
        objTempArray = Curve
        Call AddComponent("Curve Data", objTempArray, COMPONENT_TYPE_CURVE)
        Curve = objTempArray

        objSeneForm.lstComponents.SetSelected(0, True)

    End Sub

    ''' <summary>
    ''' Same as LoadCurve, but the single row is "Outline Data" of kind COMPONENT_TYPE_OUTLINE,
    ''' backed by the loop object.
    ''' </summary>
    Private Sub LoadOutline(ByRef Outline As ICOutline)

        ' Load the Outline Variables
        Dim objTempArray As Object

        objSeneForm.lstComponents.Items.Clear()

        objTempArray = Outline
        Call AddComponent("Outline Data", objTempArray, COMPONENT_TYPE_OUTLINE)
        Outline = objTempArray

        objSeneForm.lstComponents.SetSelected(0, True)

    End Sub

    ''' <summary>
    ''' Sets the frame caption, type label and ID label by node kind. Only real shapes show their
    ''' SystemID; profile, loop and curve nodes show "0".
    ''' </summary>
    Public Sub DisplayShapeInfo(ByRef objShape As Object, ByVal ShapeType As Integer)


        If ShapeType = SHAPE_TYPE_SHAPE Then

            ' Display the Shape Information

            objSeneForm.fraShapeFrame.Text = objShape.Name

            Select Case objShape.Type
                Case DordaTra.EyeShapeTypes.eyeAssemblyShape
                    objSeneForm.lblShapeType.Text = "Assembly"
                Case DordaTra.EyeShapeTypes.eyeFacetShape
                    objSeneForm.lblShapeType.Text = "Facet"
                Case DordaTra.EyeShapeTypes.eyePartShape
                    ' A part that carries at least one sheet metal part component is labelled as a
                    ' sheet metal part instead of a plain part.
                    If objShape.Components(DordaTra.EyeShapeComponentTypes.eyeSMPartComponent).Count > 0 Then
                        objSeneForm.lblShapeType.Text = "Sheet Metal Part"
                    Else
                        objSeneForm.lblShapeType.Text = "Part"
                    End If
                Case DordaTra.EyeShapeTypes.eyeSweptShape
                    objSeneForm.lblShapeType.Text = "Sweep"
                Case DordaTra.EyeShapeTypes.eyeExtrudedShape
                    objSeneForm.lblShapeType.Text = "Extrude"
                Case DordaTra.EyeShapeTypes.eyeSpinShape
                    objSeneForm.lblShapeType.Text = "Spin"
                Case DordaTra.EyeShapeTypes.eyeLoftShape
                    objSeneForm.lblShapeType.Text = "Loft"
                Case DordaTra.EyeShapeTypes.eyeFeatureBrepShape
                    objSeneForm.lblShapeType.Text = "Brep"
                Case DordaTra.EyeShapeTypes.eyeProfileShape
                    objSeneForm.lblShapeType.Text = "2D Profile"
                Case DordaTra.EyeShapeTypes.eyeEdgeBevelShape
                    objSeneForm.lblShapeType.Text = "Bevel"
                Case DordaTra.EyeShapeTypes.eyeUIExtrudedShape
                    objSeneForm.lblShapeType.Text = "Sheet Metal Extrude"
                Case DordaTra.EyeShapeTypes.eyeCompoundShape
                    objSeneForm.lblShapeType.Text = "Complex"
                Case DordaTra.EyeShapeTypes.eyeUIFormFeatureShape
                    objSeneForm.lblShapeType.Text = "Sheet Metal Form Shape"
                Case Else
                    objSeneForm.lblShapeType.Text = "[Unknown Shape]"
            End Select

            ' Display the Shape ID
            objSeneForm.lblShapeID.Text = objShape.SystemID

        ElseIf ShapeType = SHAPE_TYPE_PROFILE_COMPONENT Then

            ' Pass Off to the COMPONENT to display component information
            objSeneForm.fraShapeFrame.Text = "Profile Component"
            objSeneForm.lblShapeType.Text = "Profile Component"
            objSeneForm.lblShapeID.Text = "0"

        ElseIf ShapeType = SHAPE_TYPE_OUTLINE Then

            objSeneForm.fraShapeFrame.Text = "Profile Loop"
            objSeneForm.lblShapeType.Text = "Profile Loop"
            objSeneForm.lblShapeID.Text = "0"

        ElseIf ShapeType = SHAPE_TYPE_CURVE Then

            ' Display the Loop Information

            objSeneForm.fraShapeFrame.Text = "Loop Curve"
            objSeneForm.lblShapeID.Text = "0"

            Select Case objShape.CurveType

                Case DordaTra.EyeCurveTypes.eyeCurveLine
                    objSeneForm.lblShapeType.Text = "Line"
                Case DordaTra.EyeCurveTypes.eyeCurveBezier
                    objSeneForm.lblShapeType.Text = "Bezier"
                Case DordaTra.EyeCurveTypes.eyeCurveArc
                    objSeneForm.lblShapeType.Text = "Arc"
                Case DordaTra.EyeCurveTypes.eyeCurveEllipse
                    objSeneForm.lblShapeType.Text = "Ellipse"
                Case DordaTra.EyeCurveTypes.eyeCurveBspline
                    objSeneForm.lblShapeType.Text = "B-Spline"
                ' Any curve type other than the five listed above is labelled "Fillet".
                Case Else
                    objSeneForm.lblShapeType.Text = "Fillet"
            End Select

        End If

    End Sub

    ''' <summary>
    ''' Plain values have no expression, so the same text goes into both boxes. The Double becomes a
    ''' string through implicit conversion using the current culture.
    ''' </summary>
    Private Sub UpdateVariableValue(ByVal Value As Double)

        Dim TheValue As String

        TheValue = Value
        objSeneForm.txtExpression.Text = TheValue
        objSeneForm.txtValue.Text = TheValue

    End Sub

    ''' <summary>
    ''' The variable's Value goes into txtValue and its Expression into txtExpression. The local
    ''' named strName holds the value, not a name.
    ''' </summary>
    Public Sub UpdateVariableData(ByRef objVariable As Object)

        Dim strName As String, strExpression As String

        strName = objVariable.Value
        strExpression = objVariable.Expression
        objSeneForm.txtExpression.Text = strExpression
        objSeneForm.txtValue.Text = strName

    End Sub

    ''' <summary>
    ''' Asks Components(n) for every slot n from eyeComponentSizeBox to MAX_COMPONENTS and lists
    ''' only the slots that hold items. Str puts a leading space before a positive number, so if
    ''' slot 5 holds 2 items and its name is N, the row reads "[ 5] N (2)".
    ''' </summary>
    Public Sub LoadComponents(ByRef objShape As Object)

        Dim shtComponent As Short
        Dim objComponent As Object, lngComponents As Integer
        ' This local shadows the module's lngShapes, so counting child shapes here leaves the tree
        ' node counter untouched.
        Dim strName As String, lngShapes As Integer

        objSeneForm.lstComponents.Items.Clear()

        For shtComponent = DordaTra.EyeShapeComponentTypes.eyeComponentSizeBox To MAX_COMPONENTS

            objComponent = objShape.Components(shtComponent)
            lngComponents = objComponent.Count
            If lngComponents > 0 Then
                strName = GetComponentName(shtComponent) & " (" & lngComponents & ")"
                strName = "[" & Str(shtComponent) & "] " & strName

                ' For history on a history-capable type, or the group of an assembly, the row also
                ' gets the child shape count of the first item, for example "[ 5] N (2)(3)".
                If ((shtComponent = DordaTra.EyeShapeComponentTypes.eyeHistoryComponent) And (DoesShapeHaveHistory(objShape.Type))) Or _
                    (shtComponent = DordaTra.EyeShapeComponentTypes.eyeComponentGroup And objShape.Type = DordaTra.EyeShapeTypes.eyeAssemblyShape) Then
                    lngShapes = objComponent.Item(1).Shapes.Count
                    strName = strName & "(" & lngShapes & ")"

                ElseIf ((shtComponent = DordaTra.EyeShapeComponentTypes.eyeHistoryComponent) And (Not DoesShapeHaveHistory(objShape.Type))) Or _
                        (shtComponent = DordaTra.EyeShapeComponentTypes.eyeComponentGroup And objShape.Type <> DordaTra.EyeShapeTypes.eyeAssemblyShape) Then
                    strName = strName
                End If

                ' Uses the default kind COMPONENT_TYPE_COMPONENT, so clicking the row loads its
                ' variables through LoadVariables.
                Call AddComponent(strName, objComponent)
            End If

        Next shtComponent

        ' Row 0 is selected only when rows exist, because SetSelected on an empty ListBox throws
        ' for index 0.
        If objSeneForm.lstComponents.Items.Count > 0 Then
            objSeneForm.lstComponents.SetSelected(0, True)
        End If

    End Sub

    ''' <summary>
    ''' Appends the data at index lngTotalComponents and the label as the next list row. The two
    ''' stay aligned only if the counter equals the list's row count before the call.
    ''' </summary>
    Public Sub AddComponent(ByVal strName As String, ByRef Data As Object, Optional ByVal ComponentType As Integer = 1)

        lngTotalComponents = lngTotalComponents + 1
        ReDim Preserve objComponentArray(lngTotalComponents)
        ReDim Preserve lComponentTypeArray(lngTotalComponents)

        objComponentArray(lngTotalComponents) = Data
        lComponentTypeArray(lngTotalComponents) = ComponentType

        objSeneForm.lstComponents.Items.Add(strName)

    End Sub

    ''' <summary>
    ''' Probes variable indices 1 to MAX_VARIABLES on the component's first item. A missing index
    ''' raises an error that On Error Resume Next swallows, leaving objVariable as Nothing, so that
    ''' index is skipped.
    ''' </summary>
    Public Sub LoadVariables(ByRef objComponent As Object)

        Dim shtVariable As Short, objVariable As Object, strName As String, lType As Integer

        ' Load the Variables For the Component
        lngTotalVariables = 0
        objSeneForm.lstVariables.Items.Clear()

        ' For an empty component, lType stays 0 and every probe fails on Item(1), so the list
        ' stays empty.
        If objComponent.Count > 0 Then
            lType = objComponent.Item(1).Type
        End If

        ' Note That This Will Error Out If No Variables Exist So We Must Catch
        For shtVariable = 1 To MAX_VARIABLES

            ' Clearing the variable on each pass keeps a failed probe from reusing the previous
            ' index's variable, which would otherwise be listed a second time.
            objVariable = Nothing
            On Error Resume Next
            objVariable = objComponent.Item(1).Variable(shtVariable)
            On Error GoTo 0

            If Not (objVariable Is Nothing) Then
                ' For a first item of type code 34, the two-argument Variable(1, n) lookup is used
                ' instead, and rows are labelled like "[ 3] Variable" rather than by name.
                If lType <> 34 Then

                    ' Standard Variable
                    strName = objVariable.Name
                    ' An empty name is replaced so the row still shows something after its "[ n]"
                    ' prefix.
                    If Len(strName) = 0 Then strName = " <No Name>"

                    strName = "[" & Str(shtVariable) & "] " & strName

                    ' Add the Data to the Object List
                    Call AddVariable(objVariable, strName)

                Else

                    ' Custom Variable
                    objVariable = objComponent.Item(1).Variable(1, shtVariable)

                    If Not (objVariable Is Nothing) Then

                        strName = " Variable"
                        strName = "[" & Str(shtVariable) & "]" & strName

                        ' Add the Data to the Object List
                        Call AddVariable(objVariable, strName)

                    End If
                End If
            Else
                ' For type code 34 the two-argument lookup is tried even when the one-argument
                ' probe returned nothing. This call comes after On Error GoTo 0, so its errors are
                ' not swallowed.
                If lType = 34 Then

                    ' Custom Variable
                    objVariable = objComponent.Item(1).Variable(1, shtVariable)

                    If Not (objVariable Is Nothing) Then

                        strName = " Variable"
                        strName = "[" & Str(shtVariable) & "]" & strName

                        ' Add the Data to the Object List
                        Call AddVariable(objVariable, strName)

                    End If
                End If
            End If
        Next shtVariable

        If objSeneForm.lstVariables.Items.Count > 0 Then
            objSeneForm.lstVariables.SetSelected(0, True)
        End If

    End Sub

    ''' <summary>
    ''' Appends an object-backed row. Setting lVariableType here is later overwritten by
    ''' OnComponentClick once loading ends.
    ''' </summary>
    Public Sub AddVariable(ByRef objVariable As Object, ByRef strName As String)

        lVariableType = VARIABLE_TYPE_VARIABLE
        lngTotalVariables = lngTotalVariables + 1
        ReDim Preserve objVariableArray(lngTotalVariables)
        objVariableArray(lngTotalVariables) = objVariable

        ' Add the Variable To The List
        objSeneForm.lstVariables.Items.Add(strName)

    End Sub

    ''' <summary>
    ''' Appends a number-backed row. It shares lngTotalVariables with AddVariable, so each load uses
    ''' only one of the two kinds to keep rows and indices aligned.
    ''' </summary>
    Public Sub AddVariableValue(ByRef Value As Double, ByRef Name As String)

        lVariableType = VARIABLE_TYPE_VALUE
        lngTotalVariables = lngTotalVariables + 1
        ReDim Preserve dVariablesArray(lngTotalVariables)
        dVariablesArray(lngTotalVariables) = Value

        objSeneForm.lstVariables.Items.Add(Name)

    End Sub

    ''' <summary>
    ''' Linear, case-insensitive scan of the node keys in which the first match wins. When nothing
    ''' matches, the Integer return value keeps its default of 0.
    ''' </summary>
    Public Function GetShapeTypeFromKey(ByVal strKey As String) As Integer

        '  Gets the Shape from the String Key
        Dim strBack As String, lngCounter As Integer

        strBack = Chr(186)

        For lngCounter = 1 To lngShapes
            If LCase(strKeyArray(lngCounter)) = LCase(strKey) Then
                GetShapeTypeFromKey = lShapeTypeArray(lngCounter)
                Exit Function
            End If
        Next lngCounter

    End Function

    ''' <summary>
    ''' Same scan as GetShapeTypeFromKey but returns the stored object, or Nothing when no key
    ''' matches.
    ''' </summary>
    Public Function GetShapeFromKey(ByVal strKey As String) As Object

        ' Gets the Shape from the String Key

        Dim strBack As String, lngCounter As Integer

        strBack = Chr(186)

        GetShapeFromKey = Nothing
        For lngCounter = 1 To lngShapes
            If LCase(strKeyArray(lngCounter)) = LCase(strKey) Then
                GetShapeFromKey = objShapeArray(lngCounter)
                Exit Function
            End If
        Next lngCounter

    End Function

    Public Sub OnComponentClick()

        Dim lngCounter As Integer, lngSelected As Integer, intType As Integer, strName As String

        strName = String.Empty
        lngTotalVariables = 0

        ' Get the Selected List Entry

        For lngCounter = 1 To objSeneForm.lstComponents.Items.Count
            ' List rows start at 0 and the arrays at 1. After Exit For, lngCounter equals
            ' lngSelected, which is why Items(lngCounter - 1) below names the selected row.
            If objSeneForm.lstComponents.GetSelected(lngCounter - 1) Then
                lngSelected = lngCounter
                Exit For
            End If
        Next lngCounter

        intType = lComponentTypeArray(lngSelected)
        Select Case intType
            Case COMPONENT_TYPE_COMPONENT
                strName = "Active Component : "
                strName = strName & objSeneForm.lstComponents.Items(lngCounter - 1).ToString
                Call LoadVariables(objComponentArray(lngSelected))
                ' These assignments run after loading and fix the variable kind: 1 equals
                ' VARIABLE_TYPE_VARIABLE, and the outline value 2 equals VARIABLE_TYPE_VALUE.
                ' OnVariableClick therefore reads objVariableArray for components and
                ' dVariablesArray for loops and curves.
                lVariableType = COMPONENT_TYPE_COMPONENT
            Case COMPONENT_TYPE_OUTLINE
                strName = "Profile Loop"
                Call LoadOutlineVariables(objComponentArray(lngSelected))
                lVariableType = COMPONENT_TYPE_OUTLINE
            Case COMPONENT_TYPE_CURVE
                strName = "Loop Curve"
                Call LoadCurveVariables(objComponentArray(lngSelected))
                lVariableType = VARIABLE_TYPE_VALUE
        End Select

        ' Update the Current Component Name
        objSeneForm.lblActiveComponent.Text = strName

    End Sub

    ''' <summary>
    ''' Lists 15 fixed values in a fixed order. For B-splines it adds the flags, counts and point
    ''' data. Every row goes through AddVariableValue, so row n-1 is dVariablesArray(n). The counter
    ''' is not reset here; OnComponentClick zeroes it before calling.
    ''' </summary>
    Private Sub LoadCurveVariables(ByRef Curve As ICCurve)

        Dim lngCounter As Integer, X As Double, Y As Double, XVar As Double, YVar As Double
        Dim strName As String

        objSeneForm.lstVariables.Items.Clear()

        XVar = Curve.X
        strName = "X"
        Call AddVariableValue(XVar, strName)

        XVar = Curve.Y
        strName = "Y"
        Call AddVariableValue(XVar, strName)

        XVar = Curve.CenterX
        strName = "Center X"
        Call AddVariableValue(XVar, strName)

        XVar = Curve.CenterY
        strName = "Center Y"
        Call AddVariableValue(XVar, strName)

        XVar = Curve.Eccentricity
        strName = "Eccentricity"
        Call AddVariableValue(XVar, strName)

        XVar = Curve.HFactor
        strName = "H Factor"
        Call AddVariableValue(XVar, strName)

        XVar = Curve.AngleMajor
        strName = "Angle Major"
        Call AddVariableValue(XVar, strName)

        XVar = Curve.StartTrim
        strName = "Start Trim"
        Call AddVariableValue(XVar, strName)

        XVar = Curve.EndTrim
        strName = "End Trim"
        Call AddVariableValue(XVar, strName)

        XVar = Curve.Tan1X
        strName = "Tangent(1) X"
        Call AddVariableValue(XVar, strName)

        XVar = Curve.Tan1Y
        strName = "Tangent(1) Y"
        Call AddVariableValue(XVar, strName)

        XVar = Curve.Tan2X
        strName = "Tangent(2) X"
        Call AddVariableValue(XVar, strName)

        XVar = Curve.Tan2Y
        strName = "Tangent(2) Y"
        Call AddVariableValue(XVar, strName)

        XVar = Curve.XPtOnCurve
        strName = "X Pt. On Curve"
        Call AddVariableValue(XVar, strName)

        XVar = Curve.YPtOnCurve
        strName = "Y Pt. On Curve"
        Call AddVariableValue(XVar, strName)


        If Curve.CurveType = DordaTra.EyeCurveTypes.eyeCurveBspline Then

            ' Errors stay suppressed until On Error GoTo 0 below. A failing property call skips
            ' its statement and execution continues with the next one.
            On Error Resume Next
            If Curve.BSplineClosed = True Then
                XVar = 1
                strName = "B-Spline Closed"
                Call AddVariableValue(XVar, strName)
            Else
                XVar = 0
                strName = "B-Spline Closed"
                Call AddVariableValue(XVar, strName)
            End If

            If Curve.BSplinePeriodic = True Then
                XVar = 1
                strName = "B-Spline Periodic"
                Call AddVariableValue(XVar, strName)
            Else
                XVar = 0
                strName = "B-Spline Periodic"
                Call AddVariableValue(XVar, strName)
            End If

            XVar = Curve.BSplineDegree
            strName = "B-Spline Degree"
            Call AddVariableValue(XVar, strName)

            XVar = Curve.BSplineFitPoints
            strName = "B-Spline Fit Pts."
            Call AddVariableValue(XVar, strName)

            XVar = Curve.BSplineKnots
            strName = "B-Spline Knots"
            Call AddVariableValue(XVar, strName)

            XVar = Curve.BSplineWeights
            strName = "B-Spline Weights"
            Call AddVariableValue(XVar, strName)

            ' GetFitPoint returns the coordinates through X and Y. For example, two fit points add
            ' FitPtX(1), FitPtY(1), FitPtX(2) and FitPtY(2) in that order.
            For lngCounter = 1 To Curve.BSplineFitPoints
                Curve.GetFitPoint(lngCounter, X, Y)
                strName = "FitPtX(" & lngCounter & ")"
                Call AddVariableValue(X, strName)

                strName = "FitPtY(" & lngCounter & ")"
                Call AddVariableValue(Y, strName)
            Next lngCounter


            For lngCounter = 1 To Curve.BSplineControlPoints
                Curve.GetControlPoint(lngCounter, X, Y)
                strName = "CtrlPtX(" & lngCounter & ")"
                Call AddVariableValue(X, strName)

                strName = "CtrlPtY(" & lngCounter & ")"
                Call AddVariableValue(Y, strName)
            Next lngCounter

            ' Knot and weight rows use the counts already listed above as their loop bounds, so
            ' one row is added per knot and per weight.
            For lngCounter = 1 To Curve.BSplineKnots
                XVar = Curve.GetKnot(lngCounter)
                strName = "Knot(" & lngCounter & ")"
                Call AddVariableValue(XVar, strName)
            Next lngCounter

            For lngCounter = 1 To Curve.BSplineWeights
                XVar = Curve.GetWeight(lngCounter)
                strName = "Weight(" & lngCounter & ")"
                Call AddVariableValue(XVar, strName)
            Next lngCounter

            On Error GoTo 0

        End If

    End Sub

    ''' <summary>
    ''' Lists five rows in a fixed order: the Closed flag as 1 or 0, Construction, the curve count
    ''' and the start point.
    ''' </summary>
    Private Sub LoadOutlineVariables(ByRef Outline As ICOutline)

        Dim strName As String, XVar As Double

        objSeneForm.lstVariables.Items.Clear()

        ' Get the True / False Values
        If Outline.Closed = True Then
            XVar = 1
            strName = "Closed"
            Call AddVariableValue(XVar, strName)
        Else
            XVar = 0
            strName = "Closed"
            Call AddVariableValue(XVar, strName)
        End If

        ' A Construction value of 1 is shown as 0, and any other value is shown as 1.
        If Outline.Construction = 1 Then
            XVar = 0
            strName = "Construction"
            Call AddVariableValue(XVar, strName)
        Else
            XVar = 1
            strName = "Construction"
            Call AddVariableValue(XVar, strName)
        End If

        XVar = Outline.NumberOfCurves
        strName = "Number Of Curves"
        Call AddVariableValue(XVar, strName)

        XVar = Outline.StartPointX
        strName = "Start Point X"
        Call AddVariableValue(XVar, strName)

        XVar = Outline.StartPointY
        strName = "Start Point Y"
        Call AddVariableValue(XVar, strName)

    End Sub

    Public Sub OnVariableClick()

        Dim lngCounter As Integer

        ' After Exit For, lngCounter is the selected row plus 1, which is the matching index in
        ' whichever array lVariableType selects.
        For lngCounter = 1 To objSeneForm.lstVariables.Items.Count
            If objSeneForm.lstVariables.GetSelected(lngCounter - 1) Then
                Exit For
            End If
        Next lngCounter

        Select Case lVariableType

            Case VARIABLE_TYPE_VARIABLE
                Call UpdateVariableData(objVariableArray(lngCounter))
            Case VARIABLE_TYPE_VALUE
                Call UpdateVariableValue(dVariablesArray(lngCounter))

        End Select

    End Sub

    ''' <summary>
    ''' Maps a component slot number to a display name. Select Case takes the first matching case,
    ''' and unlisted values become, for example, "Unknown [99]", since CStr adds no leading space.
    ''' </summary>
    Public Function GetComponentName(ByRef intType As Short) As String

        ' Returns the Name of the Component
        Select Case intType

            Case DordaTra.EyeShapeComponentTypes.eyeComponentSizeBox : GetComponentName = "Sizebox"
            Case DordaTra.EyeShapeComponentTypes.eyeComponentGroup : GetComponentName = "Group"
            Case DordaTra.EyeShapeComponentTypes.eyeComponentPaths : GetComponentName = "Path"
            Case DordaTra.EyeShapeComponentTypes.eyeComponentPosition : GetComponentName = "Position"
            Case DordaTra.EyeShapeComponentTypes.eyeComponentAnchorPoints : GetComponentName = "Anchor"
            Case DordaTra.EyeShapeComponentTypes.eyeComponentPathManager : GetComponentName = "Path Manager"
            Case DordaTra.EyeShapeComponentTypes.eyeComponentSurfaceFinish : GetComponentName = "Surface Finish"
            Case DordaTra.EyeShapeComponentTypes.eyeComponentDynamics : GetComponentName = "Light"
            Case DordaTra.EyeShapeComponentTypes.eyeComponentAttachmentPoints : GetComponentName = "Attatchment Point"
            Case DordaTra.EyeShapeComponentTypes.eyeFacetComponent : GetComponentName = "Facet"
            Case DordaTra.EyeShapeComponentTypes.eyeFeatureBrepShape : GetComponentName = "Brep"
            Case DordaTra.EyeShapeComponentTypes.eyeCompoundShape : GetComponentName = "Compound"
            Case DordaTra.EyeShapeComponentTypes.eyeEdgeBevelShape : GetComponentName = "Edge Bevel"
            Case DordaTra.EyeShapeComponentTypes.eyeSweptBrepShape : GetComponentName = "Sweep"
            Case DordaTra.EyeShapeComponentTypes.eyeProfileComponent : GetComponentName = "Profile"
            Case DordaTra.EyeShapeComponentTypes.eyeAnnotationComponent : GetComponentName = "Text"
            Case DordaTra.EyeShapeComponentTypes.eyeComponentTriBall : GetComponentName = "TriBall"
            Case DordaTra.EyeShapeComponentTypes.eyeComponentStudio : GetComponentName = "Studio"
            Case DordaTra.EyeShapeComponentTypes.eyeComponentLinestyle : GetComponentName = "Linestyle"
            Case DordaTra.EyeShapeComponentTypes.eyeShapeModelComponent : GetComponentName = "Solid Instance"
            Case DordaTra.EyeShapeComponentTypes.eyeHistoryComponent : GetComponentName = "History"
            Case DordaTra.EyeShapeComponentTypes.eyePathSweepInfoComponent : GetComponentName = "Path Sweep"
            Case DordaTra.EyeShapeComponentTypes.eyeUIComponent : GetComponentName = "UI Behavior"
            Case DordaTra.EyeShapeComponentTypes.eyeComponentOLEObject : GetComponentName = "OLE Object"
            Case DordaTra.EyeShapeComponentTypes.eyeComponentFaceFinish : GetComponentName = "Face Finish"
            Case DordaTra.EyeShapeComponentTypes.eyeProfileGroupComponent : GetComponentName = "Profile Group"
            Case DordaTra.EyeShapeComponentTypes.eyeLoftComponent : GetComponentName = "Loft"
            Case DordaTra.EyeShapeComponentTypes.eyeLoftSectionComponent : GetComponentName = "Loft Section"
            Case DordaTra.EyeShapeComponentTypes.eyeShellingComponent : GetComponentName = "Shelling"
            Case DordaTra.EyeShapeComponentTypes.eyeUtilityDimensionComponent : GetComponentName = "Utility Dimension"
            Case DordaTra.EyeShapeComponentTypes.eyeCustomVariableComponent : GetComponentName = "Variable"
            Case DordaTra.EyeShapeComponentTypes.eyeSmartDimension : GetComponentName = "Smart Dimension"
            Case DordaTra.EyeShapeComponentTypes.eyeComponentUserHandle : GetComponentName = "User Handle"
            Case DordaTra.EyeShapeComponentTypes.eyeComponentSheet : GetComponentName = "Embedded Page"
            Case DordaTra.EyeShapeComponentTypes.eyeComponentAddOn : GetComponentName = "Add-On"
            Case DordaTra.EyeShapeComponentTypes.eyeComponentPropertyEditor : GetComponentName = "Properties"
            Case DordaTra.EyeShapeComponentTypes.eyeComponentStyleLayerManager : GetComponentName = "Style Layer Manager"
            Case DordaTra.EyeShapeComponentTypes.eyeComponentStyleProperties : GetComponentName = "Style Properties"
            Case DordaTra.EyeShapeComponentTypes.eyeComponentCameraView : GetComponentName = "Camera"
            Case DordaTra.EyeShapeComponentTypes.eyeComponentConnectionPoints : GetComponentName = "Connection Point"
            Case DordaTra.EyeShapeComponentTypes.eyeComponentPathMaster : GetComponentName = "Path Master"
            Case DordaTra.EyeShapeComponentTypes.eyeComponentFCF : GetComponentName = "Feature Control Frame"
            Case DordaTra.EyeShapeComponentTypes.eyeComponentDatumFeature : GetComponentName = "Datum Feature"
            Case DordaTra.EyeShapeComponentTypes.eyeComponentDatumTarget : GetComponentName = "Datum Target"
            Case DordaTra.EyeShapeComponentTypes.eyeComponentRelation : GetComponentName = "Relation"
            Case DordaTra.EyeShapeComponentTypes.eyeComponentDrawCenterline : GetComponentName = "Draw Centerline"
            Case DordaTra.EyeShapeComponentTypes.eyeComponentDrawReferenceGeometry : GetComponentName = "Draw Reference Geom"
            Case DordaTra.EyeShapeComponentTypes.eyeComponentBillOfMaterialsMarker : GetComponentName = "Bill Of Materials"
            Case DordaTra.EyeShapeComponentTypes.eyeSMPartComponent : GetComponentName = "SM Part"
            Case DordaTra.EyeShapeComponentTypes.eyeSMExtrudeComponent : GetComponentName = "SM Extrude"
            Case DordaTra.EyeShapeComponentTypes.eyeComplexComponent : GetComponentName = "Complex"
            Case DordaTra.EyeShapeComponentTypes.eyeComponentDefinitionAddOn : GetComponentName = "Definition Add-On"
            Case DordaTra.EyeShapeComponentTypes.eyeSMBendComponent : GetComponentName = "SM Bend"
            Case DordaTra.EyeShapeComponentTypes.eyeSMFormComponent : GetComponentName = "SM Form"
            Case DordaTra.EyeShapeComponentTypes.eyeSMLanceComponent : GetComponentName = "SM Lance"
            Case Else : GetComponentName = "Unknown [" & CStr(intType) & "]"

        End Select

    End Function

End Module
