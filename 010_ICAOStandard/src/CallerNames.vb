' The names other parts (003, 005, 026, 027) use for types of this library that are spelled
' differently here: each stands for the existing enum or member named beside it, with its values.

Partial Public Class CFSStandards
    ''' <summary>003's name for CFSDimensionTypes in its DrawDynamicText (dimensions by their place).</summary>
    Enum CFSDimensions
        eyeCFSLength = CFSDimensionTypes.eyeCFSLength
        eyeCFSHeight = CFSDimensionTypes.eyeCFSHeight
        eyeCFSWidth = CFSDimensionTypes.eyeCFSWidth
        eyeCFSThickness = CFSDimensionTypes.eyeCFSThickness
        eyeCFSLipLength = CFSDimensionTypes.eyeCFSLipLength
        eyeCFSLipAngle = CFSDimensionTypes.eyeCFSLipAngle
    End Enum
End Class

Partial Public Class BeamStandards
    ''' <summary>027's name for the shape-type enums (WMShapeTypes, ChannelTypes, WMTeeShapeTypes).</summary>
    Enum ShapeTypes
        eyeShapeWShape = WMShapeTypes.WShape
        eyeShapeCChannel = ChannelTypes.AmericanStandard
        eyeShapeWTTee = WMTeeShapeTypes.CutFromWShape
        ICAO_WTEE = WMTeeShapeTypes.CutFromWShape
    End Enum
End Class

Partial Public Class BearingStandards
    ''' <summary>026's name for BallBearingTypes.</summary>
    Enum Bearings
        BearingBC = BallBearingTypes.BC
        BearingBL = BallBearingTypes.BL
        BearingBA = BallBearingTypes.BA
        BearingBZ = BallBearingTypes.BZ
        BearingBK = BallBearingTypes.BK
        BearingBG = BallBearingTypes.BG
        BearingBS = BallBearingTypes.BS
    End Enum
End Class

Partial Public Class FastenerStandards
    ''' <summary>005's name for FastenerObjects.</summary>
    Public Enum ICAOFastenerTypes As Integer
        icBOLT = FastenerObjects.BoltHead
    End Enum
    ''' <summary>005's name for StandardHeadSizes.</summary>
    Public Enum ICAODimensionSize As Integer
        icSTANDARD = StandardHeadSizes.Standard
        icHEAVY = StandardHeadSizes.Heavy
    End Enum
    ' 005's names for the washer sizes and washer objects.
    Public Const TypeNarrow As Short = StandardWasherSizes.Narrow
    Public Const TypeNormal As Short = StandardWasherSizes.Regular
    Public Const TypeWide As Short = StandardWasherSizes.Wide
    Public Const Plain As Short = WasherObjects.Plain
    Public Const Chamfered As Short = WasherObjects.Chamfered
    Public Const SingleCoil As Short = WasherObjects.SingleCoil
    Public Const DoubleCoil As Short = WasherObjects.DoubleCoil
    Public Const RoundTaper As Short = WasherObjects.RoundTaper
    Public Const ExternalTeeth As Short = WasherObjects.ExternalTeeth
    Public Const InternalTeeth As Short = WasherObjects.InternalTeeth
    Public Const Crinkle As Short = WasherObjects.Crinkle
    Public Const Square As Short = WasherObjects.Square
End Class

''' <summary>027's names for PipeTypes.</summary>
Public Enum enumConstants
    cxaoPipeShape = BeamStandards.PipeTypes.Standard
    cxaoPipeDoubleShape = BeamStandards.PipeTypes.ExtraStrong
    cxaoPipeDoubleExtraShape = BeamStandards.PipeTypes.DoubleExtraStrong
End Enum

''' <summary>027's names for BeamTypes.</summary>
Public Enum enumBeam
    cxaoTubeSquareBeam = BeamStandards.BeamTypes.SquareTubing
End Enum
