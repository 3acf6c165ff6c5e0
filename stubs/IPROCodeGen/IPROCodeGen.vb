' Stand-in for the IPROCodeGen library (not available here): the one call part 040 makes, and the
' extension data object that marks a code-generated element (040 and 043 only ask whether an element
' carries it). Evaluating an element's expressions is left to the host: the element is marked dirty
' and its document updated, so the host regenerates it.
Imports interop.ValvaVik

Public Class IPROCodeGen

    Public Sub EvaluateAllExpressionOnElement(ByVal cIZElement As IZElement, ByVal bUpdateScene As Boolean)
        cIZElement.SetDirtyFlag(eZDirtyFlag.Z_DIRTY_GEOMETRY)
        Dim cIZSceneDoc As IZSceneDoc = CType(cIZElement.OwningDoc, IZSceneDoc)
        cIZSceneDoc.Update()
    End Sub

End Class

' The extension data object of a code-generated element: an element carries it (a scene file's
' `edo "IPROCodeGen.IPROCodeGenEDO"` line); its callers call none of its members.
<System.Runtime.InteropServices.ProgId("IPROCodeGen.IPROCodeGenEDO")>
Public Class IPROCodeGenEDO
End Class
