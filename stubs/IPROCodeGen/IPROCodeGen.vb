' Stand-in for the IPROCodeGen library (not available here): the one call part 040 makes.
' Evaluating an element's expressions is left to the host: the element is marked dirty and its
' document updated, so the host regenerates it.
Imports interop.ValvaVik

Public Class IPROCodeGen

    Public Sub EvaluateAllExpressionOnElement(ByVal cIZElement As IZElement, ByVal bUpdateScene As Boolean)
        cIZElement.SetDirtyFlag(eZDirtyFlag.Z_DIRTY_GEOMETRY)
        Dim cIZSceneDoc As IZSceneDoc = CType(cIZElement.OwningDoc, IZSceneDoc)
        cIZSceneDoc.Update()
    End Sub

End Class
