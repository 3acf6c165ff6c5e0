Option Strict On
Option Explicit On
Imports DordaTra
Imports System.Runtime.InteropServices

<Guid("507A332F-B5C3-355E-A05C-31C8B445CC03")> _
Public MustInherit Class IC2DProjectedThreads

    ''' <summary>
    ''' Bit flags combined with Or. Example: DisplayInfoExtent Or DisplayInfoDepth = &amp;H3.
    ''' </summary>
    Public Enum EHoleInformationFlags
        DisplayInfoExtent = &H1                 '{ Show extent information (horizontal and vertical or diameter)
        DisplayInfoDepth = &H2                  '{ Show depth information (if extent and depth are both shown, last visible
        '{   letter in depth equals last visible letter in extent)
        DisplayInfoCounterboreDepth = &H4       '{ Show counterbore depth information (if finite)
        DisplayInfoCounterboreDiameter = &H8    '{ Show counterbore diameter information (if finite)
        DisplayInfoCountersinkDiameter = &H10   '{ Show countersink diameter information (if finite)
        DisplayInfoCountersinkAngle = &H20      '{ Show countersink angle information
        DisplayInfoBottomAngle = &H40           '{ Show bottom angle information
        '{ Information | like depth | might be infinite. In this case, no information about depth should be displayed
        '{ (defaults to no flags if not specified)
    End Enum

    ''' <summary>
    ''' Bit flags combined with Or. The stated default, thread plus callout, is &amp;H1 Or &amp;H2 =
    ''' &amp;H3.
    ''' </summary>
    Public Enum EProjectionFlags
        DisplayCosmeticThread = &H1         '{ Thread - should it be projected
        DisplayCallout = &H2                '{ Should callout notation be added to any threads
        DisplayHoleInformation = &H4        '{ Should size information be added to any holes
        DisplayHoleIsTaperThread = &H8      '{ Should threads be taper threads
        '{ (defaults to thread and callout without hole information if not specified)
    End Enum

    ''' <summary>
    ''' Callout text, used when DisplayCallout is set in the projection flags.
    ''' </summary>
    Public MustOverride ReadOnly Property IC2DProjectedThreads_Callout() As String
    ''' <summary>
    ''' Must return a combination of EHoleInformationFlags values.
    ''' </summary>
    Public MustOverride ReadOnly Property IC2DProjectedThreads_HoleInformationFlags() As Integer
    ''' <summary>
    ''' Must return a combination of EProjectionFlags values.
    ''' </summary>
    Public MustOverride ReadOnly Property IC2DProjectedThreads_ProjectionFlags() As Integer

    ''' <summary>
    ''' The angle outputs are in degrees when bWantAnglesInDegrees is True. When bHoleDepthIsFinite
    ''' is False, depth information is not to be displayed.
    ''' </summary>
    Public MustOverride Function IC2DProjectedThreads_GetHoleInformation(ByVal bWantAnglesInDegrees As Boolean, _
                                                                         ByRef bHoleDepthIsFinite As Boolean, _
                                                                         ByRef dHoleDepth As Double, _
                                                                         ByRef dCounterboreDepth As Double, _
                                                                         ByRef dCounterboreDiameter As Double, _
                                                                         ByRef dCountersinkDiameter As Double, _
                                                                         ByRef dCountersinkAngle As Double, _
                                                                         ByRef dBottomAngle As Double) _
                                                                         As Boolean


#Region "Interface Functions"
    ''' <summary>
    ''' Binds the implementation to a shape before the getters below are called. Returns False on
    ''' failure.
    ''' </summary>
    Public MustOverride Function IC2DProjectedThreads_Initialize(ByRef [Shape] As Object) As Boolean

    Public MustOverride Function IC2DProjectedThreads_GetDiameters(ByRef InnerDiameter As Double, _
                                                                   ByRef OuterDiameter As Double) _
                                                                   As Boolean

    ''' <summary>
    ''' Angle is the taper measured from the major diameter.
    ''' </summary>
    Public MustOverride Function IC2DProjectedThreads_GetTaperFromMajorDiameter(ByRef Angle As Double) As Boolean

    ''' <summary>
    ''' Length is the threaded length, and OffsetDistance is its offset along the shape.
    ''' </summary>
    Public MustOverride Function IC2DProjectedThreads_GetPositionInformation(ByRef Length As Double, _
                                                                             ByRef OffsetDistance As Double) _
                                                                             As Boolean

    ''' <summary>
    ''' Returns the thread axis as a 3D vector through the three ByRef outputs.
    ''' </summary>
    Public MustOverride Function IC2DProjectedThreads_GetThreadDirection(ByRef VecX As Double, _
                                                                         ByRef VecY As Double, _
                                                                         ByRef VecZ As Double) _
                                                                         As Boolean

    Public MustOverride Function IC2DProjectedThreads_GetIsHole(ByRef IsHole As Boolean) As Boolean

    Public MustOverride Function IC2DProjectedThreads_GetTaperProjection(ByRef TaperProjection As Boolean) As Boolean

#End Region

    ''' <summary>
    ''' A single call returning, for the given shape, outputs that share the parameter names of the
    ''' individual getters above.
    ''' </summary>
    Public MustOverride Function IC2DProjectedThreads_GetProjectedThreadInformation(ByRef [Shape] As Object, _
                                            ByRef InnerDiameter As Double, _
                                            ByRef OuterDiameter As Double, _
                                            ByRef TaperAngle As Double, _
                                            ByRef ThreadLength As Double, _
                                            ByRef OffsetDistance As Double, _
                                            ByRef VecX As Double, _
                                            ByRef VecY As Double, _
                                            ByRef VecZ As Double, _
                                            ByRef IsHole As Boolean, _
                                            ByRef TaperProjection As Boolean) _
                                            As Boolean
End Class
