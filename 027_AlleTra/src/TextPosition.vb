' Maps a beam type and one of its dimension types to a fixed label position, then draws a numeric
' value as text at that position on a GDI+ Graphics surface. The lookup properties XPos and YPos
' each nest a Select Case on the beam type around a Select Case on the dimension type, and any
' pair that is not listed yields 0. DrawText reads both lookups and the stored value, measures the
' text with the supplied font, and can shift it horizontally to center or right-align it within a
' fixed-width slot. Callers set BeamType, BeamDimensionType and Value first, because the position
' and the string are computed from the fields when DrawText runs and nothing is cached.
Option Explicit On
Imports ICAOStandard
Imports System.Math
Imports System.Drawing

Partial Friend Class TextPosition

    ''' <summary>
    ''' Selects which outer branch of XPos and YPos is used; New sets it to BeamSingleS, whose
    ''' tables list only the H, T, T1 and T2 dimensions.
    ''' </summary>
    Private m_lngBeamType As BeamStandards.BeamTypes
    ''' <summary>
    ''' Selects the case inside the chosen beam branch; a dimension that branch does not list, such
    ''' as K for BeamSingleS, makes both XPos and YPos return 0.
    ''' </summary>
    Private m_lngBeamDimension As BeamStandards.BeamDimensionTypes
    ''' <summary>
    ''' The number DrawText prints; it becomes text through Double.ToString(), so the decimal
    ''' separator follows the current culture, e.g. 12.5 can print as "12.5" or "12,5".
    ''' </summary>
    Private m_dblValue As Double
    Private m_hDC As Integer


    ''' <summary>
    ''' The default dimension, FilletRadius, appears in no case of either table. A fresh
    ''' instance therefore reports XPos = 0 and YPos = 0 until BeamDimensionType is set.
    ''' </summary>
    Public Sub New()
        m_lngBeamType = BeamStandards.BeamTypes.BeamSingleS
        m_lngBeamDimension = BeamStandards.BeamDimensionTypes.FilletRadius
        m_dblValue = 0
    End Sub


    ''' <summary>
    ''' A new beam type takes effect at the next read of XPos or YPos, since those properties
    ''' recompute from the field on every call.
    ''' </summary>
    Public Property BeamType() As BeamStandards.BeamTypes
        Get
            BeamType = m_lngBeamType
        End Get
        Set(ByVal value As BeamStandards.BeamTypes)
            m_lngBeamType = value
        End Set
    End Property


    ''' <summary>
    ''' Holds the number only; formatting and placement happen later in DrawText.
    ''' </summary>
    Public Property Value() As Double
        Get
            Value = m_dblValue
        End Get
        Set(ByVal value As Double)
            m_dblValue = value
        End Set
    End Property


    Public Property hDC() As Integer
        Get
            hDC = m_hDC
        End Get
        Set(ByVal value As Integer)
            m_hDC = value
        End Set
    End Property


    ''' <summary>
    ''' Paired with BeamType to pick the label position; a dimension must be chosen that the current
    ''' beam's branch lists, or both positions stay 0.
    ''' </summary>
    Public Property BeamDimensionType() As BeamStandards.BeamDimensionTypes
        Get
            BeamDimensionType = m_lngBeamDimension
        End Get
        Set(ByVal value As BeamStandards.BeamDimensionTypes)
            m_lngBeamDimension = value
        End Set
    End Property


    ''' <summary>
    ''' Returns the horizontal drawing offset, in the units of the Graphics object DrawText
    ''' receives, for the current beam and dimension pair. The getter assigns to the property name,
    ''' so when no Case matches the Integer default of 0 comes back, which cannot be told apart from
    ''' listed positions that are really 0, such as H on BeamSingleS or T on BeamCantileverDD.
    ''' </summary>
    Public ReadOnly Property XPos() As Integer
        Get
            ' There is no Case Else at either level, so an unlisted beam type also falls through
            ' and returns 0.
            Select Case m_lngBeamType
                'single 
                Case BeamStandards.BeamTypes.BeamSingleS
                    ' BeamSingleS, BeamDoubleD and BeamPythagorasD repeat the same X offsets for
                    ' H, T, T1 and T2 (0, 100, 61, 37) in separate tables, so editing one table
                    ' does not change the others.
                    Select Case m_lngBeamDimension
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionH
                            XPos = 0
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT
                            XPos = 100
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT1
                            XPos = 61
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT2
                            XPos = 37
                    End Select
                    'double
                Case BeamStandards.BeamTypes.BeamDoubleD
                    ' BeamDoubleD adds T3 at the same X as T2 (37), so only YPos separates those
                    ' two labels.
                    Select Case m_lngBeamDimension
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionH
                            XPos = 0
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT
                            XPos = 100
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT1
                            XPos = 61
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT2
                            XPos = 37
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT3
                            XPos = 37
                    End Select
                    'pythagorian
                Case BeamStandards.BeamTypes.BeamPythagorasD
                    Select Case m_lngBeamDimension
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionH
                            XPos = 0
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT
                            XPos = 100
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT1
                            XPos = 61
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT2
                            XPos = 37
                    End Select
                    'cantilever single
                Case BeamStandards.BeamTypes.BeamCantileverD
                    ' The single cantilever uses a different layout from the first three types: H
                    ' moves from 0 to 86 and T from 100 to 58.
                    Select Case m_lngBeamDimension
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionH
                            XPos = 86
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT
                            XPos = 58
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT1
                            XPos = 34
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT2
                            XPos = 37
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT3
                            XPos = 37
                    End Select
                ' BeamCantileverDD is the first table with L, L1, WL0, K and K1; T1 and L share X
                ' = 44, so their labels are kept apart only by YPos (143 vs 14).
                Case BeamStandards.BeamTypes.BeamCantileverDD
                    Select Case m_lngBeamDimension
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionH
                            XPos = 97
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT
                            XPos = 0
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT1
                            XPos = 44
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT2
                            XPos = 81
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionL
                            XPos = 44
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionL1
                            XPos = 68
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionWL0
                            XPos = 16
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionK
                            XPos = 30
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionK1
                            XPos = 27
                    End Select
                ' Matches BeamCantileverDD plus T3 at X = 0.
                Case BeamStandards.BeamTypes.BeamCantileverSDD
                    Select Case m_lngBeamDimension
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionH
                            XPos = 97
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT
                            XPos = 0
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT1
                            XPos = 44
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT2
                            XPos = 81
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT3
                            XPos = 0
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionL
                            XPos = 44
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionL1
                            XPos = 68
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionWL0
                            XPos = 16
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionK
                            XPos = 30
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionK1
                            XPos = 27
                    End Select
                Case BeamStandards.BeamTypes.BeamCantileverSDS
                    ' Differs from BeamCantileverSDD in X only for T1, which moves from 44 to 72.
                    Select Case m_lngBeamDimension
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionH
                            XPos = 97
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT
                            XPos = 0
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT1
                            XPos = 72
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT2
                            XPos = 81
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT3
                            XPos = 0
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionL
                            XPos = 44
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionL1
                            XPos = 68
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionWL0
                            XPos = 16
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionK
                            XPos = 30
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionK1
                            XPos = 27
                    End Select
                    'flanged beams
                Case BeamStandards.BeamTypes.BeamJSerieLD
                    ' In this flanged table T2 and T3 share X = 70 and are separated by YPos (27
                    ' vs 102).
                    Select Case m_lngBeamDimension
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionH
                            XPos = 96
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT
                            XPos = 3
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT1
                            XPos = 62
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT2
                            XPos = 70
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT3
                            XPos = 70
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionL
                            XPos = 13
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionL1
                            XPos = 17
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionWL0
                            XPos = 2
                    End Select
                    'I-series wide flange
                Case BeamStandards.BeamTypes.BeamISerieA
                    ' T3 at 103 is the largest X in either table; with right justification in
                    ' DrawText the text ends at 103 + 42 = 145.
                    Select Case m_lngBeamDimension
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionH
                            XPos = 96
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT
                            XPos = 33
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT1
                            XPos = 10
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT2
                            XPos = 15
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT3
                            XPos = 103
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionL
                            XPos = 15
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionL1
                            XPos = 37
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionWL0
                            XPos = 25
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionK1
                            XPos = 40
                    End Select
                    'U-series
                Case BeamStandards.BeamTypes.BeamUSerieE
                    ' The U-series matches the first group except T2, at 30 instead of 37.
                    Select Case m_lngBeamDimension
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionH
                            XPos = 0
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT
                            XPos = 100
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT1
                            XPos = 61
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT2
                            XPos = 30
                    End Select
                    'equal angles
                Case BeamStandards.BeamTypes.BeamEquaAngleF
                    ' Equal angles repeat the U-series offsets and add T3 at 82.
                    Select Case m_lngBeamDimension
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionH
                            XPos = 0
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT
                            XPos = 100
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT1
                            XPos = 61
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT2
                            XPos = 30
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT3
                            XPos = 82
                    End Select
                    'Channel
                Case BeamStandards.BeamTypes.BeamChannelU
                    ' The channel lists only L, L1 and WL0; L at -1 starts the text one unit left
                    ' of the drawing origin before any justification shift.
                    Select Case m_lngBeamDimension
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionL
                            XPos = -1
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionL1
                            XPos = 55
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionWL0
                            XPos = 60
                    End Select
                    'T-beam
                Case BeamStandards.BeamTypes.BeamTBeamFish
                    ' BeamTBeamFish and BeamTBeamFishCut have identical X tables; their label
                    ' positions differ only in YPos for L (77 vs 88).
                    Select Case m_lngBeamDimension
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionL
                            XPos = 4
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionL1
                            XPos = 25
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionWL0
                            XPos = 102
                    End Select
                    'T-beam, cut
                Case BeamStandards.BeamTypes.BeamTBeamFishCut
                    Select Case m_lngBeamDimension
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionL
                            XPos = 4
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionL1
                            XPos = 25
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionWL0
                            XPos = 102
                    End Select
                    'T-beam, WT
                Case BeamStandards.BeamTypes.BeamTBeamWT
                    ' The WT variant moves only L, from 4 to 18, relative to the other two T-beam
                    ' tables.
                    Select Case m_lngBeamDimension
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionL
                            XPos = 18
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionL1
                            XPos = 25
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionWL0
                            XPos = 102
                    End Select
                    'welded beam
                Case BeamStandards.BeamTypes.BeamBeamWeldA
                    ' L and L1 share X = 49 and are separated by YPos (6 vs 73).
                    Select Case m_lngBeamDimension
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionL
                            XPos = 49
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionL1
                            XPos = 49
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionWL0
                            XPos = 77
                    End Select
                Case BeamStandards.BeamTypes.BeamJBeamR
                    ' BeamJBeamR and BeamJSerieA share L (-2) and WL0 (70) but differ for L1 (63
                    ' vs 52); their YPos tables are identical.
                    Select Case m_lngBeamDimension
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionL
                            XPos = -2
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionL1
                            XPos = 63
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionWL0
                            XPos = 70
                    End Select
                Case BeamStandards.BeamTypes.BeamJSerieA
                    Select Case m_lngBeamDimension
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionL
                            XPos = -2
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionL1
                            XPos = 52
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionWL0
                            XPos = 70
                    End Select
            End Select
        End Get
    End Property


    ''' <summary>
    ''' Returns the vertical offset DrawText uses as the top edge of the text, since
    ''' Graphics.DrawString with a point places the text's upper-left corner there; in default GDI+
    ''' coordinates larger values are lower on the surface. As with XPos, an unmatched pair returns
    ''' 0.
    ''' </summary>
    Public ReadOnly Property YPos() As Integer
        Get
            ' Every beam type here lists the same dimension cases as its XPos branch, so a pair
            ' with an X entry also has a Y entry and the two lookups agree on which pairs fall
            ' back to 0.
            Select Case m_lngBeamType
                'single
                Case BeamStandards.BeamTypes.BeamSingleS
                    ' Single, double and Pythagoras share Y values 71, 88, 136 and 2 for H, T, T1
                    ' and T2; T2 at 2 places its label along the top.
                    Select Case m_lngBeamDimension
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionH
                            YPos = 71
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT
                            YPos = 88
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT1
                            YPos = 136
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT2
                            YPos = 2
                    End Select
                    'double
                Case BeamStandards.BeamTypes.BeamDoubleD
                    ' T3 at 108 sits between T (88) and T1 (136), well below the T2 label that
                    ' shares its X of 37.
                    Select Case m_lngBeamDimension
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionH
                            YPos = 71
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT
                            YPos = 88
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT1
                            YPos = 136
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT2
                            YPos = 2
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT3
                            YPos = 108
                    End Select
                    'pythagorian
                Case BeamStandards.BeamTypes.BeamPythagorasD
                    Select Case m_lngBeamDimension
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionH
                            YPos = 71
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT
                            YPos = 88
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT1
                            YPos = 136
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT2
                            YPos = 2
                    End Select
                    'cantilever single
                Case BeamStandards.BeamTypes.BeamCantileverD
                    ' Same as the double table except T1, lowered from 136 to 143.
                    Select Case m_lngBeamDimension
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionH
                            YPos = 71
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT
                            YPos = 88
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT1
                            YPos = 143
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT2
                            YPos = 2
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT3
                            YPos = 108
                    End Select
                    'cantilever double
                Case BeamStandards.BeamTypes.BeamCantileverDD
                    ' L1 and WL0 share Y = 3 but not X (68 vs 16), and H and K1 share Y = 83 with
                    ' X 97 vs 27.
                    Select Case m_lngBeamDimension
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionH
                            YPos = 83
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT
                            YPos = 104
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT1
                            YPos = 143
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT2
                            YPos = 107
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionL
                            YPos = 14
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionL1
                            YPos = 3
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionWL0
                            YPos = 3
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionK
                            YPos = 68
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionK1
                            YPos = 83
                    End Select
                    'special cases
                Case BeamStandards.BeamTypes.BeamCantileverSDD
                    ' Compared with BeamCantileverDD this table raises T from 104 to 97 and adds
                    ' T3 at 111.
                    Select Case m_lngBeamDimension
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionH
                            YPos = 83
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT
                            YPos = 97
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT1
                            YPos = 143
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT2
                            YPos = 107
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT3
                            YPos = 111
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionL
                            YPos = 14
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionL1
                            YPos = 3
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionWL0
                            YPos = 3
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionK
                            YPos = 68
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionK1
                            YPos = 83
                    End Select
                Case BeamStandards.BeamTypes.BeamCantileverSDS
                    ' Identical in Y to BeamCantileverSDD; only the T1 X offset separates the two
                    ' layouts.
                    Select Case m_lngBeamDimension
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionH
                            YPos = 83
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT
                            YPos = 97
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT1
                            YPos = 143
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT2
                            YPos = 107
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT3
                            YPos = 111
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionL
                            YPos = 14
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionL1
                            YPos = 3
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionWL0
                            YPos = 3
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionK
                            YPos = 68
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionK1
                            YPos = 83
                    End Select
                    'flanged beams
                Case BeamStandards.BeamTypes.BeamJSerieLD
                    ' L1 at 145 is the lowest label in this table and, with T1 on the other
                    ' cantilever tables, among the lowest overall.
                    Select Case m_lngBeamDimension
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionH
                            YPos = 64
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT
                            YPos = 48
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT1
                            YPos = 138
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT2
                            YPos = 27
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT3
                            YPos = 102
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionL
                            YPos = 79
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionL1
                            YPos = 145
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionWL0
                            YPos = 129
                    End Select
                Case BeamStandards.BeamTypes.BeamISerieA
                    ' T1 at Y = 0 puts the top of that text on the origin line.
                    Select Case m_lngBeamDimension
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionH
                            YPos = 65
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT
                            YPos = 49
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT1
                            YPos = 0
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT2
                            YPos = 28
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT3
                            YPos = 144
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionL
                            YPos = 69
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionL1
                            YPos = 102
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionWL0
                            YPos = 87
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionK1
                            YPos = 137
                    End Select
                    'U-series
                Case BeamStandards.BeamTypes.BeamUSerieE
                    ' The U-series and equal angles move T1 near the top (6) instead of the bottom
                    ' position (136) used by the first group.
                    Select Case m_lngBeamDimension
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionH
                            YPos = 71
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT
                            YPos = 88
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT1
                            YPos = 6
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT2
                            YPos = 36
                    End Select
                    'equal angles
                Case BeamStandards.BeamTypes.BeamEquaAngleF
                    ' T2 and T3 share Y = 35 and are separated by X (30 vs 82).
                    Select Case m_lngBeamDimension
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionH
                            YPos = 71
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT
                            YPos = 88
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT1
                            YPos = 6
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT2
                            YPos = 35
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionT3
                            YPos = 35
                    End Select
                    'channel
                Case BeamStandards.BeamTypes.BeamChannelU
                    ' The channel, BeamJBeamR and BeamJSerieA all put L at 71 and WL0 near the top
                    ' (7 or 8); only L1 differs (137 vs 130).
                    Select Case m_lngBeamDimension
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionL
                            YPos = 71
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionL1
                            YPos = 137
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionWL0
                            YPos = 7
                    End Select
                    'T-beam
                Case BeamStandards.BeamTypes.BeamTBeamFish
                    ' The three T-beam tables share L1 (43) and WL0 (71); L steps down from 77 to
                    ' 88 to 92 across Fish, FishCut and WT.
                    Select Case m_lngBeamDimension
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionL
                            YPos = 77
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionL1
                            YPos = 43
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionWL0
                            YPos = 71
                    End Select
                    'T-beamCut
                Case BeamStandards.BeamTypes.BeamTBeamFishCut
                    Select Case m_lngBeamDimension
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionL
                            YPos = 88
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionL1
                            YPos = 43
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionWL0
                            YPos = 71
                    End Select
                    'T-beamWT
                Case BeamStandards.BeamTypes.BeamTBeamWT
                    Select Case m_lngBeamDimension
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionL
                            YPos = 92
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionL1
                            YPos = 43
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionWL0
                            YPos = 71
                    End Select
                    'welded beam
                Case BeamStandards.BeamTypes.BeamBeamWeldA
                    ' From top to bottom the welded beam places L (6), L1 (73) and WL0 (140).
                    Select Case m_lngBeamDimension
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionL
                            YPos = 6
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionL1
                            YPos = 73
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionWL0
                            YPos = 140
                    End Select
                Case BeamStandards.BeamTypes.BeamJBeamR
                    Select Case m_lngBeamDimension
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionL
                            YPos = 71
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionL1
                            YPos = 130
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionWL0
                            YPos = 8
                    End Select
                Case BeamStandards.BeamTypes.BeamJSerieA
                    Select Case m_lngBeamDimension
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionL
                            YPos = 71
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionL1
                            YPos = 130
                        Case BeamStandards.BeamDimensionTypes.BeamDimensionWL0
                            YPos = 8
                    End Select
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Draws the text of m_dblValue at (XPos, YPos) with the given brush and font, adjusted by
    ''' iJustify: 1 centers the text in a 36-unit slot starting at XPos, 2 right-aligns it in a
    ''' 42-unit slot, and any other value, including the default 0, leaves it left-aligned at XPos.
    ''' iJustify is an Object, so its comparisons with 1 and 2 are resolved at run time; the ByRef
    ''' parameters are only read here, never reassigned.
    ''' </summary>
    Public Sub DrawText(ByRef gr As Graphics, ByRef tb As System.Drawing.SolidBrush, ByRef font As Font, Optional ByRef iJustify As Object = 0)

        Dim strValue As String
        Dim iValueLen As Integer
        Dim ePos As Integer
        Dim nPos As Integer
        Dim mySize As SizeF

        ' Debug.Print writes to the debugger output only in builds where the DEBUG constant is
        ' defined, so these markers add nothing to release builds.
        Debug.Print("Entering DrawText()")
        ' Converted once so that the measured string and the drawn string are the same text.
        strValue = m_dblValue.ToString()

        iValueLen = strValue.Length
        ' Each read re-evaluates the lookup for the current beam and dimension; a pair with no
        ' entry draws at (0, 0) unless justification shifts X.
        ePos = XPos
        nPos = YPos

        ' The measured width, in gr's current units for this font, is used only by the
        ' justification branches.
        mySize = gr.MeasureString(strValue, font)

        If iJustify = 1 Then
            ' Worked case: XPos 61 and a measured width of 20 give 61 + (36 - 20) / 2 = 69. The
            ' sum is a Single assigned to an Integer, so it is rounded half to even: a width of 21
            ' gives 68.5, stored as 68. Text wider than 36 gives a negative shift and starts left
            ' of XPos.
            ePos = ePos + (36 - mySize.Width) / 2
        Else
            If iJustify = 2 Then
                ' Right alignment keeps the text's right edge at XPos + 42 before rounding: XPos
                ' 61 and width 20 give 61 + 22 = 83, so the text spans 83 to 103.
                ePos = ePos + (42 - mySize.Width)
            End If
        End If

        ' The Integer coordinates widen to Single; the point is the upper-left corner of the drawn
        ' text, so YPos is the top of the label and not its baseline.
        gr.DrawString(strValue, font, tb, ePos, nPos)

        ' Chr(13) appends a carriage return after the exit marker.
        Debug.Print("Exiting DrawText()" & Chr(13))
    End Sub
End Class
