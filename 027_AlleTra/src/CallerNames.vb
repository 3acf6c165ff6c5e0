' The names this part's files use for types and values held elsewhere: each stands for the
' existing member named beside it.

Namespace CDXCS2015
    Public Class BeamStandards
        ''' <summary>
        ''' CreateBeam's names for the beam types GetCurrentBeamType sets
        ''' (ICAOStandard.BeamStandards.BeamTypes), grouped as GetCurData reads their grid:
        ''' six values for the I-beam and the channel, five for the H section, HP and T, the angle
        ''' apart.
        ''' </summary>
        Public Enum BeamTypes
            cdxCS2015BeamTypeI = ICAOStandard.BeamStandards.BeamTypes.WMShape
            cdxCS2015BeamTypeWMIOBeam = ICAOStandard.BeamStandards.BeamTypes.WMShape
            cdxCS2015BeamTypeZ = ICAOStandard.BeamStandards.BeamTypes.SShape
            cdxCS2015BeamTypeHP = ICAOStandard.BeamStandards.BeamTypes.HPShape
            cdxCS2015BeamTypeC = ICAOStandard.BeamStandards.BeamTypes.Channel
            cdxCS2015BeamTypeS = ICAOStandard.BeamStandards.BeamTypes.STees
            cdxCS2015BeamTypeL = ICAOStandard.BeamStandards.BeamTypes.Angles
        End Enum
    End Class
End Namespace

Friend Module CallerNames
    ''' <summary>CreateWMHPShape's name for the W shape type (BeamStandards.WMShapeTypes).</summary>
    Public Const cdxCS2014DiscreteShapeTypeW As Short = ICAOStandard.BeamStandards.WMShapeTypes.WShape

    ''' <summary>
    ''' The class SetBehavior names in the behaviour component: Beam's ProgId, by which the host
    ''' calls Beam's events on the shape.
    ''' </summary>
    Public Const eyeBeamClass As String = "AlleTra.Beam"

    ' UIForm's host names for what GBHotFormedSteel2's resize reads by number: the beam part (3),
    ' its extruded solid (5), the solid component (14) and its extrusion length (55).
    Public Const SEshapeBEAM As DordaTra.EyeShapeTypes = DordaTra.EyeShapeTypes.eyeShapeTypePart
    Public Const SEshapeSOLID As DordaTra.EyeShapeTypes = DordaTra.EyeShapeTypes.eyeShapeExtrusion
    Public Const SEcompEXTRUSION As DordaTra.EyeShapeComponentTypes = DordaTra.EyeShapeComponentTypes.eyeComponentSolid
    Public Const SEsolidEXTRUSIONLENGTH As DordaTra.EyeSolidComponentVariables = DordaTra.EyeSolidComponentVariables.eyeSolidComponentVariableLength
End Module

' UIForm's names for the shape types of the families it offers (ICAOStandard.BeamStandards).
Friend Enum ShapeTypeTubing
    W_Shapes = ICAOStandard.BeamStandards.WMShapeTypes.WShape
    M_Shapes = ICAOStandard.BeamStandards.WMShapeTypes.MShape
End Enum

Friend Enum ShapeTypeChannels1
    ChannelsAmerican = ICAOStandard.BeamStandards.ChannelTypes.AmericanStandard
    ChannelsMisc = ICAOStandard.BeamStandards.ChannelTypes.Miscellaneous
End Enum

Friend Enum ShapeTypeSTees
    W_Shapes = ICAOStandard.BeamStandards.WMTeeShapeTypes.CutFromWShape
    M_Shapes = ICAOStandard.BeamStandards.WMTeeShapeTypes.CutFromMShape
End Enum

Friend Enum ShapeTypePipe
    Standard = ICAOStandard.BeamStandards.PipeTypes.Standard
    [Double] = ICAOStandard.BeamStandards.PipeTypes.ExtraStrong
    DoubleExtra = ICAOStandard.BeamStandards.PipeTypes.DoubleExtraStrong
End Enum
