' Stand-in for the IPROCodeGen library (not available here; its place is stubs/IPROCodeGen): the
' one call this part makes. Evaluating an element's expressions is left to the host: the element
' is marked dirty and its document updated, so the host regenerates it.
Namespace IPROCodeGen

    Public Class IPROCodeGen

        Public Sub EvaluateAllExpressionOnElement(ByVal cIZElement As IZElement, ByVal bUpdateScene As Boolean)
            cIZElement.SetDirtyFlag(eZDirtyFlag.Z_DIRTY_GEOMETRY)
            Dim cIZSceneDoc As IZSceneDoc = CType(cIZElement.OwningDoc, IZSceneDoc)
            cIZSceneDoc.Update()
        End Sub

    End Class

End Namespace
