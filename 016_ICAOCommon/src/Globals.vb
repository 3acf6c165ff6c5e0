' Helpers that fill in components of a late-bound shape object and give an object an identity
' number. The shape-editing routines fetch the component at index 1 of the requested component
' type and write each value through its Variable collection. Because Shape is typed As Object, all
' of these calls bind only at run time.
Imports DordaTra

Module Globals
    Public Sub InitializeSizebox(ByRef Shape As Object, ByRef lung As Double, ByRef Width As Double, ByRef alt As Double)
        Dim Component As Object
        ' A shape without a size box component fails here at run time, before any variable is
        ' written.
        Component = Shape.Components(EyeShapeComponentTypes.eSizeboxComponentType).Item(1)
        Component.Variable(EyeSizeboxComponentVariables.eSizeboxLength).Value = lung
        Component.Variable(EyeSizeboxComponentVariables.eSizeboxWidth).Value = Width
        Component.Variable(EyeSizeboxComponentVariables.eSizeboxHeight).Value = alt
        ' The same alignment value is written to all three axes, and display and link handle are
        ' fixed, so callers control only the three dimensions.
        Component.Variable(EyeSizeboxComponentVariables.eSizeboxXAlignment).Value = 1
        Component.Variable(EyeSizeboxComponentVariables.eSizeboxYAlignment).Value = 1
        Component.Variable(EyeSizeboxComponentVariables.eSizeboxZAlignment).Value = 1
        Component.Variable(EyeSizeboxComponentVariables.eSizeboxDisplay).Value = EyeSizeboxDisplayTypes.eSizeboxFaces
        Component.Variable(EyeSizeboxComponentVariables.eSizeboxLinkHandle).Value = EyeSizeboxLinkHandles.eSizeboxNoLink
    End Sub

    Public Sub SetShapePosition(ByRef Shape As Object, ByRef X As Double, ByRef Y As Double, ByRef Z As Double)
        Dim Component As Object
        ' Same lookup as InitializeSizebox, but on the position component, and only X, Y and Z are
        ' written.
        Component = Shape.Components(EyeShapeComponentTypes.eShapePositionComponentType).Item(1)
        Component.Variable(EyePositionAndAnchorComponentVariables.eShapePositionX).Value = X
        Component.Variable(EyePositionAndAnchorComponentVariables.eShapePositionY).Value = Y
        Component.Variable(EyePositionAndAnchorComponentVariables.eShapePositionZ).Value = Z
    End Sub

    Public Function ObjectPtr(ByVal obj As Object) As IntPtr
        ' The object's identity number from the runtime: it stays the same while the object lives,
        ' also when the collector moves it, and needs no pin, which class instances do not allow.
        ObjectPtr = New IntPtr(System.Runtime.CompilerServices.RuntimeHelpers.GetHashCode(obj))
    End Function

End Module
