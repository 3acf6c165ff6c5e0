' Exposes COM entry points that the host calls when the pattern is dropped onto a page,
' double-clicked, resized, or has another shape dropped onto it. Each entry point initializes the
' shared module state, records its case (1 to 4) in intInitializationType and stores the relevant
' shape in objPattern before handing off. Only the drop and double-click paths open the modal form
' and release module references afterwards.
Option Explicit On 

<System.Runtime.InteropServices.Guid("FA646BF4-90AC-429F-B45F-1DF1462DE9A8"), System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None), System.Runtime.InteropServices.ProgId("ICAORectPattern.RPattern")> Public Class RPattern

    ''' <summary>
    ''' Walks the 1-based shape path and returns the first entry that is not an assembly. If every
    ''' entry is an assembly it returns the last one, so [assembly, assembly] gives the second. The
    ''' page's root shape comes back only for an empty path.
    ''' </summary>
    Private Function GetLowestPart(pShapePath As Object, pPage As Object) As Object
        Dim index As Short
        index = 1
        Dim CurrentObject As Object
        CurrentObject = pPage.Shape()

        Do While (index <= pShapePath.Count)

            If (pShapePath.Item(index).Type <> DordaTra.EyeShapeTypes.igAssembly) Then
                Return pShapePath.Item(index)
            Else
                CurrentObject = pShapePath.Item(index)
            End If

            index = index + 1
        Loop
        Return CurrentObject
    End Function

    Private Function GetPatternShape(pShapePath As Object, pPage As Object) As Object
        If (pShapePath.Count = 0) Then
            Return pPage.Shape
        Else
            Return GetLowestPart(pShapePath, pPage)
        End If
    End Function


    Public Sub OnDragDrop(ByRef pDragDropHook)

        Call ICAOCommon.ICSystemUtils.SetUiCulture()

        objForm = New UIForm

        Call InitializeGlobalData()

        intInitializationType = 1   'Insert
        Dim shapepath = pDragDropHook.ShapePath
        objPattern.objDropShape = GetPatternShape(shapepath, pDragDropHook.Page)

        ' ShowDialog blocks until the form closes, so CleanupObjects runs only after the OK or
        ' Cancel handling has finished.
        Call objForm.ShowDialog()

        Call CleanupObjects()

    End Sub

    Public Sub DblClick(ByRef CShape As Object, ByRef X As Integer, ByRef Y As Integer)
        Call ICAOCommon.ICSystemUtils.SetUiCulture()

        objForm = New UIForm

        Call InitializeGlobalData()

        intInitializationType = 2                       'Edit
        objPattern.objDoubleClickShape = CShape

        Call objForm.ShowDialog()

        Call CleanupObjects()

    End Sub

    Public Sub Update(ByRef CShape As Object)

        ' When CanHandleUpdate reports False, nothing is initialized and no sizebox dispatch
        ' happens.
        If (GlobalUtils.CanHandleUpdate() = False) Then Return

        Call InitializeGlobalData()

        intInitializationType = 3   'Sizing Update
        objPattern.objParent = CShape

        Call DispatchSizebox(CShape)

    End Sub

    Public Sub DroppedOn(ByRef objAddonShape As Object, ByRef X As Integer, ByRef Y As Integer, ByRef objDropShape As Object)

        Call InitializeGlobalData()

        intInitializationType = 4 'pattern dropped on another shape
        objPattern.objParent = objAddonShape

        Call ShapeDroppedOnPattern(objAddonShape, objDropShape)
    End Sub

    Private Sub CleanupObjects()

        'Module level clean-up
        tIronCAD = Nothing

        objSceneUtils = Nothing
        ' Forcing a collection after dropping these references lets the objects they held be
        ' reclaimed before control returns to the host.
        GC.Collect()

    End Sub

End Class
