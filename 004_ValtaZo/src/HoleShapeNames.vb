Option Explicit On

''' <summary>
''' Names of the host's hole shape and drawing-projection API that Hole.vb reads and no file holds.
''' The shape types agree with the numbers the dialog stores in variable 11 (HoleData.EHoleTypes:
''' 1 simple, 2 counterbore, 3 countersink, 4 counterdrill, 5 taper thread).
''' </summary>
Public Enum HoleShapeTypes
    holeShapeDrill = 1
    holeShapeCounterbore = 2
    holeShapeCountersink = 3
    holeShapeCounterboreCountersink = 4
    holeShapeTapered = 5
    holeShapeTaperedCountersink = 6
End Enum

''' <summary>
''' The extent stored in variable 13: index 0 of the extent list is a finite depth.
''' </summary>
Public Enum HoleExtents
    holeFinite = 0
End Enum

''' <summary>
''' Bits of IC2DProjectedThreads_HoleInformationFlags (the values of IC2DProjectedThreads'
''' EHoleInformationFlags) and of IC2DProjectedThreads_ProjectionFlags above its EProjectionFlags.
''' </summary>
Public Module HoleProjectionFlags
    Public Const ThreadDirectionValid As Integer = &H1
    Public Const HoleDepthValid As Integer = &H2
    Public Const HoleHasCountersink As Integer = &H4
    Public Const HoleHasCounterbore As Integer = &H8
    Public Const HoleHasFrustrum As Integer = &H10
    Public Const HoleHasTaper As Integer = &H20
    Public Const HoleHasBottomAngle As Integer = &H40

    Public Const Flags_FrustrumLength As Integer = &H10
    Public Const Flags_UseFrustrumLength As Integer = &H20
    Public Const Flags_UseExplicitThreadLength As Integer = &H40
End Module
