' Stand-in for IPROMain's IPROUnits (continued): the area, volume and weight conversions part 040
' calls, from the typed host API's system units (m², m³, kg) to the page units of the element's
' document (or of objPage). A weight keeps its kilograms.
Partial Public Class IPROUnits

    Private Function LengthFactor(ByVal objPage As Object) As Double
        Return ConvertUnits(objPage, 1.0, ICUnit.UNIT_SYSTEM_LENGTH_UNITS, ICUnit.UNIT_PAGEUNITS)
    End Function

    Public Function ConvertAreaToSceneUnits(ByVal objPage As Object, ByVal dValue As Double) As Double
        Return dValue * LengthFactor(objPage) ^ 2
    End Function

    Public Function ConvertVolumeToSceneUnits(ByVal objPage As Object, ByVal dValue As Double) As Double
        Return dValue * LengthFactor(objPage) ^ 3
    End Function

    Public Function ConvertWeightToSceneUnits(ByVal objPage As Object, ByVal dValue As Double) As Double
        Return dValue
    End Function

End Class
