''' <summary>
''' Transparency of the tree's selected elements in the scene: Activate starts a new set,
''' ElementToDisplay collects the elements, Update makes their parts transparent and
''' DeActivate gives each part back the transparency it had.
''' </summary>
Public Class SetTransparency

    Private Const TRANSPARENCY_VALUE As Double = 0.7

    Public ElementToDisplay As New List(Of IZElement)
    Private m_cOriginal As New Dictionary(Of IZPart, Double)

    Public Sub Activate()
        DeActivate()
        ElementToDisplay.Clear()
    End Sub

    Public Sub Update()
        For Each cElement As IZElement In ElementToDisplay
            Dim cPart As IZPart = TryCast(cElement, IZPart)
            If cPart Is Nothing OrElse cPart.SurfaceFinish Is Nothing Then Continue For
            If m_cOriginal.ContainsKey(cPart) = False Then
                m_cOriginal.Add(cPart, cPart.SurfaceFinish.Transparency)
            End If
            cPart.SurfaceFinish.Transparency = TRANSPARENCY_VALUE
        Next
    End Sub

    Public Sub DeActivate()
        For Each kv As KeyValuePair(Of IZPart, Double) In m_cOriginal
            kv.Key.SurfaceFinish.Transparency = kv.Value
        Next
        m_cOriginal.Clear()
    End Sub

End Class
