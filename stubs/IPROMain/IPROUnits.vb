' Stand-in for IPROMain's unit conversion of an element (the library is not available here). Written
' from the calls of the parts that use it: converts between fixed units, the system units of the
' typed host API (meters, radians) and the page units of the element's document, through
' ICAOCommon's unit conversion.
Imports interop.ValvaVik

Public Class IPROUnits

    ''' <summary>The unit codes of ICAOCommon.UnitUtils.ICUnit.</summary>
    Public Enum ICUnit
        UNIT_MILLIMETERS = 1
        UNIT_CENTIMETERS = 2
        UNIT_METERS = 3
        UNIT_INCHES = 4
        UNIT_FEET = 5
        UNIT_YARDS = 6
        UNIT_PAGEUNITS = 7
        UNIT_PAGEANGLEUNITS = 8
        UNIT_DEGREES = 9
        UNIT_RADIANS = 10
        UNIT_SYSTEM_LENGTH_UNITS = 11
        UNIT_SYSTEM_ANGLE_UNITS = 12
    End Enum

    Private ReadOnly m_cIZElement As IZElement

    Public Sub New(ByVal cIZElement As IZElement)
        m_cIZElement = cIZElement
    End Sub

    ''' <summary>
    ''' Converts dValue; the page units are those of objPage, or of the element's document when
    ''' objPage is Nothing.
    ''' </summary>
    Public Function ConvertUnits(ByVal objPage As Object, ByVal dValue As Double, ByVal eFrom As ICUnit, ByVal eTo As ICUnit) As Double
        If objPage Is Nothing Then objPage = m_cIZElement.OwningDoc
        Return New ICAOCommon.UnitUtils().ConvertUnits(objPage, dValue, eFrom, eTo)
    End Function

End Class
