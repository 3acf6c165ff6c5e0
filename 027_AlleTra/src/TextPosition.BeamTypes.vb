Imports ICAOStandard

Partial Friend Class TextPosition

    ''' <summary>
    ''' UIForm's names for the beam types whose labels this class places: the types of
    ''' BeamStandards.BeamTypes (1 to 18, the order of UIForm's family radios), which the
    ''' XPos and YPos tables list by their own names.
    ''' </summary>
    Friend Enum BeamTypes
        bmWMShapes = BeamStandards.BeamTypes.WMShape
        bmSShapes = BeamStandards.BeamTypes.SShape
        bmHPShapes = BeamStandards.BeamTypes.HPShape
        bmChannels = BeamStandards.BeamTypes.Channel
        bmComboWShapes = BeamStandards.BeamTypes.ComboWShapes
        bmComboSShapes = BeamStandards.BeamTypes.ComboSShapes
        bmComboChannels_and_Angles2 = BeamStandards.BeamTypes.ComboTwoChannels
        bmComboChannels_and_Angles1 = BeamStandards.BeamTypes.ComboAngleChannelLong
        bmComboChannels_and_Angles3 = BeamStandards.BeamTypes.ComboAngleChannelShort
        bmWMTees = BeamStandards.BeamTypes.WMTees
        bmSTees = BeamStandards.BeamTypes.STees
        bmAngles = BeamStandards.BeamTypes.Angles
        bmDoubleAnglesEqual = BeamStandards.BeamTypes.DoubleAnglesEqual
        bmDoubleAnglesLong = BeamStandards.BeamTypes.DoubleAnglesLong
        bmDoubleAnglesShort = BeamStandards.BeamTypes.DoubleAnglesShort
        bmPipe = BeamStandards.BeamTypes.Pipe
        bmSquareTube = BeamStandards.BeamTypes.SquareTubing
        bmRectangularTube = BeamStandards.BeamTypes.RectangularTubing
    End Enum

End Class
