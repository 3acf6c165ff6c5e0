' The area, volume and weight conversions this part calls on IPROMain's IPROUnits, which its
' stand-in (stubs/IPROMain) lacks: from the typed host API's system units (m², m³, kg) to the
' page units of the element's document (or of objPage). A weight keeps its kilograms.
Imports System.Runtime.CompilerServices

Public Module IPROUnitsSceneUnits

    Private Function LengthFactor(ByVal cUnits As IPROUnits, ByVal objPage As Object) As Double
        Return cUnits.ConvertUnits(objPage, 1.0, IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS, IPROUnits.ICUnit.UNIT_PAGEUNITS)
    End Function

    <Extension()>
    Public Function ConvertAreaToSceneUnits(ByVal cUnits As IPROUnits, ByVal objPage As Object, ByVal dValue As Double) As Double
        Return dValue * LengthFactor(cUnits, objPage) ^ 2
    End Function

    <Extension()>
    Public Function ConvertVolumeToSceneUnits(ByVal cUnits As IPROUnits, ByVal objPage As Object, ByVal dValue As Double) As Double
        Return dValue * LengthFactor(cUnits, objPage) ^ 3
    End Function

    <Extension()>
    Public Function ConvertWeightToSceneUnits(ByVal cUnits As IPROUnits, ByVal objPage As Object, ByVal dValue As Double) As Double
        Return dValue
    End Function

End Module
