' Converts lengths and angles between unit codes through system units, which are meters and
' radians given the factors of 1. pubConvertUnits multiplies by the source factor and divides by
' the target factor. Codes 7 and 8 take their factor from the page passed in, so only they need a
' page. Small helpers convert degrees and radians and test for near zero.
Imports DordaTra
Friend Module Units
    ''//{Model Scaling stuff
    Public Const PI As Double = 3.14159265358979
    Public Const SCALE_MM As Double = 0.001
    Public Const SCALE_CM As Double = 0.01
    Public Const SCALE_M As Short = 1
    ''' <summary>
    ''' Each length factor is meters per unit, here 0.0254 m per inch.
    ''' </summary>
    Public Const SCALE_IN As Double = 0.025400000000000002
    Public Const SCALE_FT As Double = 0.3048
    Public Const SCALE_YD As Double = 0.9144
    Public Const SCALE_DEG As Double = (PI / 180)
    Public Const SCALE_RAD As Short = 1 '        'radians -> radians
    Public Const SCALE_SYS_LENGTH As Short = 1
    Public Const SCALE_SYS_ANGLE As Short = 1

    ''' <summary>
    ''' Returns True when |Value| ≤ 0.00001; otherwise it reaches the end and returns the default
    ''' False.
    ''' </summary>
    Public Function IsZeroWithinUnitTolerance(ByVal Value As Double) As Boolean
        ''//{Zero if less than .01mm linear, .00001 radians, or .000001 erg.
        If Math.Abs(Value) <= 0.00001 Then
            Return True
        End If
    End Function

    ''' <summary>
    ''' Linear codes are 1–7 and 11; angular codes are 8–10 and 12. For 1 inch (4) to millimeters
    ''' (1): 1 × 0.0254 = 0.0254, then ÷ 0.001 = 25.4. Mixing a linear and an angular code gives 0,
    ''' because the target reads an accumulator the source never set. An unknown code also yields 0.
    ''' </summary>
    Public Function pubConvertUnits(ByVal objPage As Object, ByVal dblValue As Double, ByVal lngFromUnits As Integer, ByVal lngToUnits As Integer) As Double
        Dim dblLinearValueInSystemUnits As Double = 0
        Dim dblAngularValueInSystemUnits As Double = 0
        Select Case lngFromUnits
            Case 1 : dblLinearValueInSystemUnits = (dblValue * SCALE_MM) 'millimeters
            Case 2 : dblLinearValueInSystemUnits = (dblValue * SCALE_CM) 'centimeters
            Case 3 : dblLinearValueInSystemUnits = (dblValue * SCALE_M) 'meters
            Case 4 : dblLinearValueInSystemUnits = (dblValue * SCALE_IN) 'inches
            Case 5 : dblLinearValueInSystemUnits = (dblValue * SCALE_FT) 'feet
            Case 6 : dblLinearValueInSystemUnits = (dblValue * SCALE_YD) 'yards
            Case 7 : dblLinearValueInSystemUnits = (dblValue * objPage.UnitsScale(EyeUnitTypes.eyeDistance)) 'distance; convert to master 
            Case 11 : dblLinearValueInSystemUnits = (dblValue * SCALE_SYS_LENGTH) 'system length
            Case 8 : dblAngularValueInSystemUnits = dblValue * objPage.UnitsScale(EyeUnitTypes.eyeAngle) 'angle; convert to master units
            Case 9 : dblAngularValueInSystemUnits = (dblValue * SCALE_DEG) 'degrees
            Case 10 : dblAngularValueInSystemUnits = (dblValue * SCALE_RAD) 'radians
            Case 12 : dblAngularValueInSystemUnits = (dblValue * SCALE_SYS_ANGLE) 'system angle
        End Select
        ''// Now convert from master units to departure units
        Select Case lngToUnits
            Case 1 : pubConvertUnits = (dblLinearValueInSystemUnits / SCALE_MM)
            Case 2 : pubConvertUnits = (dblLinearValueInSystemUnits / SCALE_CM)
            Case 3 : pubConvertUnits = (dblLinearValueInSystemUnits / SCALE_M)
            Case 4 : pubConvertUnits = (dblLinearValueInSystemUnits / SCALE_IN)
            Case 5 : pubConvertUnits = (dblLinearValueInSystemUnits / SCALE_FT)
            Case 6 : pubConvertUnits = (dblLinearValueInSystemUnits / SCALE_YD)
            Case 7 : pubConvertUnits = (dblLinearValueInSystemUnits / objPage.UnitsScale(EyeUnitTypes.eyeDistance))
            Case 11 : pubConvertUnits = (dblLinearValueInSystemUnits / SCALE_SYS_LENGTH)
            Case 8 : pubConvertUnits = (dblAngularValueInSystemUnits / objPage.UnitsScale(EyeUnitTypes.eyeAngle))
            Case 9 : pubConvertUnits = (dblAngularValueInSystemUnits / SCALE_DEG)
            Case 10 : pubConvertUnits = (dblAngularValueInSystemUnits / SCALE_RAD)
            Case 12 : pubConvertUnits = (dblAngularValueInSystemUnits / SCALE_SYS_ANGLE)
        End Select
    End Function

    Public Function pubRadToDeg(ByVal dblValue As Double) As Double
        ' π/2 radians gives 90 degrees.
        pubRadToDeg = dblValue * (180 / PI)
    End Function

    Public Function pubDegToRad(ByVal dblValue As Double) As Double
        pubDegToRad = dblValue * SCALE_DEG
    End Function


End Module
