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
		' The other spellings the tools use for the same units.
		icMillimeter = UNIT_MILLIMETERS
		icMillimeters = UNIT_MILLIMETERS
		eICSystemUnit = UNIT_MILLIMETERS   ' 005's nut passes its sizes in millimetres
		Millimeters = UNIT_MILLIMETERS
		eMillimeters = UNIT_MILLIMETERS
		eMm = UNIT_MILLIMETERS
		eUnitMilliMeters = UNIT_MILLIMETERS
		eyeMM = UNIT_MILLIMETERS
		eyeUnitMillimeters = UNIT_MILLIMETERS
		ICUnit_MM = UNIT_MILLIMETERS
		ICUnit_MilliMeters = UNIT_MILLIMETERS
		ICUnitMM = UNIT_MILLIMETERS
		IC_MILLIMETER = UNIT_MILLIMETERS
		icMM = UNIT_MILLIMETERS
		LENGTH_MILLIMETER = UNIT_MILLIMETERS
		Units_MILLIMETER = UNIT_MILLIMETERS
		siUnitCodeMilliMeter = UNIT_MILLIMETERS
		UNIT_METRIC_SMALLLENGTH = UNIT_MILLIMETERS
		Centimeter = UNIT_CENTIMETERS
		eCentimeters = UNIT_CENTIMETERS
		eCm = UNIT_PAGEUNITS
		ICUnit_CM = UNIT_CENTIMETERS
		ICUnitCentimeter = UNIT_CENTIMETERS
		icUnitCentimeters = UNIT_CENTIMETERS
		igCentimeters = UNIT_CENTIMETERS
		icLength2 = UNIT_CENTIMETERS
		ICDefault = UNIT_CENTIMETERS
		ScreenDPIUnit = UNIT_CENTIMETERS
		Meter = UNIT_METERS
		Meters = UNIT_METERS
		eMeter = UNIT_METERS
		eMeters = UNIT_METERS
		eyeM = UNIT_METERS
		ICUnit_METERS = UNIT_METERS
		ICUnitM = UNIT_METERS
		icMeter = UNIT_METERS
		icMeters = UNIT_METERS
		icUnitMeters = UNIT_METERS
		UNIT_METRIC_DISTANCE = UNIT_METERS
		Inches = UNIT_INCHES
		eInch = UNIT_INCHES
		eInches = UNIT_INCHES
		eUnitsInches = UNIT_INCHES
		eyeIN = UNIT_INCHES
		ICUnit_IN = UNIT_INCHES
		ICUnit_Inches = UNIT_INCHES
		ICUnitIn = UNIT_INCHES
		ICUnitInch = UNIT_INCHES
		ICUnitInches = UNIT_INCHES
		IC_INCH = UNIT_INCHES
		ICUNIT_INCH = UNIT_INCHES
		icInches = UNIT_INCHES
		cgInch = UNIT_INCHES
		eICInch = UNIT_INCHES
		icLength4 = UNIT_INCHES
		ICBaseUnitlength = UNIT_INCHES
		UNIT_ENGLISH_SMALLLENGTH = UNIT_INCHES
		Feet = UNIT_FEET
		eyeFT = UNIT_FEET
		icPageUnits = UNIT_PAGEUNITS
		igPageUnits = UNIT_PAGEUNITS
		ICUnitDocument = UNIT_PAGEUNITS
		ICUnitLength = UNIT_PAGEUNITS
		ICModelWorkingUnits = UNIT_PAGEUNITS
		PositionUnit = UNIT_PAGEUNITS
		UNIT_LENGTH = UNIT_PAGEUNITS
		eyeUnitLinear = UNIT_PAGEUNITS
		eICLength = UNIT_PAGEUNITS
		eICLinearUnit = UNIT_PAGEUNITS
		ICUnitSystem = UNIT_PAGEUNITS
		Units_CUSTOM = UNIT_PAGEUNITS
		ICSYSUNITFORMATDISTANCE = UNIT_PAGEUNITS
		LENGTH_C8 = UNIT_PAGEUNITS
		icAngle = UNIT_PAGEANGLEUNITS
		Degree = UNIT_DEGREES
		Degrees = UNIT_DEGREES
		ICCAD_DEGREE = UNIT_DEGREES
		icDegrees = UNIT_DEGREES
		icuDEG = UNIT_DEGREES
		icuDegree = UNIT_DEGREES
		icDegree = UNIT_DEGREES
		eDegrees = UNIT_DEGREES
		eIC_DEG = UNIT_DEGREES
		ICunDegrees = UNIT_DEGREES
		ict_DEGREES = UNIT_DEGREES
		icArcDegrees = UNIT_DEGREES
		icUnitAngleDegree = UNIT_DEGREES
		ICUnit_DEGREES = UNIT_DEGREES
		eyeUnitDegrees = UNIT_DEGREES
		siUnitCodeDegre = UNIT_DEGREES
		eICAngle = UNIT_DEGREES
		Radian = UNIT_RADIANS
		Radians = UNIT_RADIANS
		ICCAD_RADIANS = UNIT_RADIANS
		icRadians = UNIT_RADIANS
		icuRAD = UNIT_RADIANS
		icuRadian = UNIT_RADIANS
		icRad = UNIT_RADIANS
		icRadian = UNIT_RADIANS
		eRadians = UNIT_RADIANS
		eIC_RAD = UNIT_RADIANS
		eICRadian = UNIT_RADIANS
		ICunRadians = UNIT_RADIANS
		ict_RADIANS = UNIT_RADIANS
		icUnitAngleRadian = UNIT_RADIANS
		icUnitRadians = UNIT_RADIANS
		ICUnit_RADIANS = UNIT_RADIANS
		eyeUnitRadians = UNIT_RADIANS
		eSystemUnits = UNIT_SYSTEM_LENGTH_UNITS
		icUnitSystemUnits = UNIT_PAGEUNITS
		icLibraryUnits = UNIT_SYSTEM_LENGTH_UNITS
		ICUnitDiameter = UNIT_SYSTEM_LENGTH_UNITS
		eyeUnitDefaultAccuracy = UNIT_SYSTEM_LENGTH_UNITS
		ICSYSUNITLENGTH = UNIT_PAGEUNITS
		ICUNIT_GENERAL = UNIT_SYSTEM_LENGTH_UNITS
		eyeUnitInternal = UNIT_SYSTEM_LENGTH_UNITS
		UNIT_ENGLISH_DISTANCE = UNIT_SYSTEM_LENGTH_UNITS
		icUnitSystemDefault = UNIT_SYSTEM_ANGLE_UNITS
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
