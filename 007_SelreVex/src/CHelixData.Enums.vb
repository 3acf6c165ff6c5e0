''' <summary>
''' The calculation modes stored in CHelixData (slots 0, 3, 8 and 16) and the size box
''' extents, under the names the modules compare them with.
''' </summary>
Partial Public Class CHelixData

    ''' <summary>
    ''' HeightCalculation: the height field or the coil count is the input (CALC_H_BYVALUE,
    ''' CALC_H_BYCOILS; optHeightByValue, optHeightByCoils).
    ''' </summary>
    Public Enum ICHeightCalculationTypes
        ICHeightCalculation_ByHeight = 0
        ICHeightCalculation_ByNumberOfCoils = 1
    End Enum

    ''' <summary>
    ''' HeightCalculation after a size box drag: the initial pitch is kept (autofill, the coil
    ''' count follows the height) or initial and final pitch scale with it (autospace, the coil
    ''' count is kept).
    ''' </summary>
    Public Enum ICHeightCalculation
        ICHeightCalculation_Initial = ICHeightCalculationTypes.ICHeightCalculation_ByHeight
        ICHeightCalculation_InitialFinal = ICHeightCalculationTypes.ICHeightCalculation_ByNumberOfCoils
    End Enum

    ''' <summary>
    ''' PitchCalculation: uniform or variable pitch (CALC_P_UNIFORM, CALC_P_VARIABLE; the index
    ''' of cboPitchType).
    ''' </summary>
    Public Enum ICPitchCalculationsTypes
        ICPitchCalculation_XSecArc = 0
        ICPitchCalculation_Helix = 1
    End Enum

    ''' <summary>
    ''' RadiusCalculation: uniform, top radius given, radial angle given (CALC_R_UNIFORM,
    ''' CALC_R_TOPRADIUS, CALC_R_ANGLE). FinalLimit is not stored by the dialog.
    ''' </summary>
    Public Enum ICRadiusCalculation
        ICRadiusCalculation_BaseFinal = 0
        ICRadiusCalculation_BaseAngle = 1
        ICRadiusCalculation_FinalAngle = 2
        ICRadiusCalculation_FinalLimit = 3
    End Enum

    ''' <summary>
    ''' RadiusMeasuredTo: the index of cboRadiusTo (CALC_RMT_INSIDE, _OUTSIDE, _CENTER).
    ''' </summary>
    Public Enum ICHelix_MeasureTo
        ICRadiusMeasuredInside = 0
        ICRadiusMeasuredOutside = 1
        ICRadiusMeasuredCenter = 2
    End Enum

    ''' <summary>
    ''' The size box extents, indexes of SizeboxDimension and g_dblNewSizeboxDims: X and Z span
    ''' the diameter (PositionProfiles sets both), Y the height.
    ''' </summary>
    Public Enum ICSizeboxExtension
        ICSizeboxRadius_Base = 1
        ICSizeboxHeight = 2
        ICSizeboxRadius_Final = 3
    End Enum

End Class
