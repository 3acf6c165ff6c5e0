Option Strict Off
Option Explicit On
Imports System.Runtime.InteropServices
<Guid("DFD5E003-140A-3E7F-AA8F-0850B73E005B")> <ProgId("ICAOCommon.UnitUtils")> _
Public Class UnitUtils

	''' <summary>
	''' GetPageLengthUnits and GetPageAngleUnits return these values as Integer.
	''' </summary>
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


	'Description:  This property contains the page that functions should use
	'              when converting to and from the page units.  It is an easy
	'              way to allow the user to program without having to constantly
	'              specify the page object for every call. - CurrentPage is not
	'              checked for validity, so the user will get errors if it is
	'              set incorrectly.  The purpose of this property is to simplify
	'              programming when accessing the same page repeatedly.

	'Variables
	Private m_pPage As Object

	'Property let
	Public Property Page() As Object
		Get
			Page = m_pPage
		End Get
		Set(ByVal Value As Object)
			m_pPage = Value
		End Set
	End Property

	'Description:  Converts a value from one set of units to another.

    Public Function ConvertUnits(ByVal objPage As Object, ByVal dblValue As Double, ByVal lngFromUnits As ICUnit, ByVal lngToUnits As ICUnit) As Double

        ' If both objPage and Page are Nothing, pUsePage is Nothing.
        Dim pUsePage As Object
        'Allow the user to specify a page, but set it to current page if
        ' one was not specified.
        If objPage Is Nothing Then
            pUsePage = m_pPage
        Else
            pUsePage = objPage
        End If

        ConvertUnits = Units.pubConvertUnits(pUsePage, dblValue, lngFromUnits, lngToUnits)

    End Function

	'Description:  This function gets the page units and puts them in a
	'              a format compatible with all the ConvertUnits functions.
	'Note:  This function currently only supports the conversion between
	'       the same unit system.

    Public Function GetPageLengthUnits(ByVal objPage As Object) As Integer

        Dim pUsePage As Object
        'Allow the user to specify a page, but set it to current page if
        ' one was not specified.
        If objPage Is Nothing Then
            pUsePage = m_pPage
        Else
            pUsePage = objPage
        End If

        Dim dblCustomScale As Double
        ' This is a late-bound call under Option Strict Off, so a Nothing page fails here at run
        ' time. The scale is compared against meters per unit; for example, inches give 0.0254.
        dblCustomScale = pUsePage.UnitsScale(CType(2, DordaTra.EyeUnitTypes))

        ' Each unit is matched within a tolerance rather than by exact equality, so rounding in
        ' the stored scale still matches.
        If IsZeroWithinUnitTolerance(0.001 - dblCustomScale) Then
            GetPageLengthUnits = ICUnit.UNIT_MILLIMETERS
        ElseIf IsZeroWithinUnitTolerance(0.01 - dblCustomScale) Then
            GetPageLengthUnits = ICUnit.UNIT_CENTIMETERS
        ElseIf IsZeroWithinUnitTolerance(1 - dblCustomScale) Then
            GetPageLengthUnits = ICUnit.UNIT_METERS
        ElseIf IsZeroWithinUnitTolerance(0.025400000000000002 - dblCustomScale) Then
            GetPageLengthUnits = ICUnit.UNIT_INCHES
        ElseIf IsZeroWithinUnitTolerance(0.3048 - dblCustomScale) Then
            GetPageLengthUnits = ICUnit.UNIT_FEET
        ElseIf IsZeroWithinUnitTolerance(0.9144 - dblCustomScale) Then
            GetPageLengthUnits = ICUnit.UNIT_YARDS
        Else
            ' Any scale that matches no listed unit, such as a custom one, is reported as meters.
            GetPageLengthUnits = ICUnit.UNIT_METERS
        End If

    End Function


    Public Function GetPageAngleUnits(ByVal objPage As Object) As Integer

        Dim pUsePage As Object
        'Allow the user to specify a page, but set it to current page if
        ' one was not specified.
        If objPage Is Nothing Then
            pUsePage = m_pPage
        Else
            pUsePage = objPage
        End If

        Dim dblCustomScale As Double
        ' The scale is compared against radians per unit. PI/180 marks degrees.
        dblCustomScale = pUsePage.UnitsScale(CType(1, DordaTra.EyeUnitTypes))

        If IsZeroWithinUnitTolerance(0.017453292519943278 - dblCustomScale) Then
            GetPageAngleUnits = ICUnit.UNIT_DEGREES
        ElseIf IsZeroWithinUnitTolerance(1 - dblCustomScale) Then
            GetPageAngleUnits = ICUnit.UNIT_RADIANS
        Else
            ' Any unmatched scale is reported as radians, the same as an exact match of 1.
            GetPageAngleUnits = ICUnit.UNIT_RADIANS
        End If
    End Function
End Class
