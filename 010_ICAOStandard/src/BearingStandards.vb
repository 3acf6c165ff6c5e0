''' <summary>
''' Class that stores and retrieves the dimensional data for Bearings.
''' </summary>

Public Class BearingStandards


#Region "Variables"

    'Private variables that store the properties
    Private m_dblBoreDiameter, m_dblOutsideDiameter, m_dblThickness As Double
    Private m_intBearingType As Short
    ''' <summary>
    ''' This holds a BallBearingTypes, RollerBearingTypes or ThrustBearingTypes value, chosen by
    ''' TypeOfBearing. The same number means a different bearing under each type.
    ''' </summary>
    Private m_intBearing As Short

#End Region

#Region "Enumerations"

    ''' <summary>
    ''' Enumeration of Bearing Types
    ''' </summary>
    ''' 
    Enum BearingTypes
        BallBearing = 1
        RollerBearing = 2
        ThrustBearing = 3
        ' The callers' spellings of the same types (026).
        BALL_BEARING = BallBearing : BallBearingType = BallBearing
        ROLLER_BEARING = RollerBearing : ROLLER = RollerBearing : RollerBearingType = RollerBearing
        THRUST_BEARING = ThrustBearing : ThrustBearingType = ThrustBearing : SyviDorThrust = ThrustBearing
    End Enum

    ''' <summary>
    ''' Enumeration of Ball Bearing Types
    ''' </summary>
    ''' 
    Enum BallBearingTypes
        BC = 1  'Light Metric Radial Type - Double Sealed or Shielded Beading Bearings
        BL = 2  'Light Inch Radial Type - Double Sealed or Shielded Beading Bearings
        BA = 3  'General Purpose Type - Angular Contact Beading Bearings
        BN = 4  'General Purpose Type - Non Separable Regular (Conventional or Deep Groove) Angular Contact and Special Connection Type Beading Bearings
        BZ = 5  'Light Inch Radial Type Stock Item - Open and Shielded Regular Beading Bearings
        BK = 6  'Radial Type - With Filling Slots Open Deep Groove Beading Bearings
        BG = 7  'Radial Type for Electron-Arc Equipment Beading Bearings
        BS = 8  'General Purpose Type - Narrow Beading Bearings
    End Enum

    ''' <summary>
    ''' Enumeration of Roller Bearing Types
    ''' </summary>
    ''' 
    Enum RollerBearingTypes
        RU = 1  'Single Row Grooved Ring and V-Flange Ring Radial Roller Bearings
        RN = 2  'Single Row Snap Ring Radial Roller Bearings
        RJ = 3  'Single Row or Double Row Grooved Ring Radial Roller Bearings 
        RT = 4
        SL = 5  'Double-Row Cage-and-Roller Assemblies
        TS_ROLLER = 6 'Thin-Section Four-Contact-Point Supported Roller Bearings
        TDO = 7 'Double Row Tapered Roller Radial Bearings
    End Enum

    ''' <summary>
    ''' Enumeration of Thrust Bearing Types
    ''' </summary>
    ''' 
    Enum ThrustBearingTypes
        TA = 1  'Single and Double Direction Type Thrust Bearing
        TDA = 2  ' Duplex Type Thrust Bearing
        TP = 3 'Thrust Three-Point-Contact into 113,957
        TS_THRUST = 4
    End Enum

    ''' <summary>
    ''' Enumeration of Bearing Dimension Types
    ''' </summary>
    ''' 
    Enum BearingDimensions
        BearingOutsideDiameter = 1  'W1
        BearingThickness = 2    'W2
        InsideOuterRing = 3 'D1
        OutsideInnerRing = 4    'D2
        Radius1 = 5 'r1
        Radius2 = 6 'r2
        Radius3 = 7 'r3
        Radius4 = 8 'r4
        Radius5 = 9 'r5
        ''' <summary>
        ''' BallBearingDiameter shares 9 with Radius5, and BottomRingOutsideDiameter shares 20 with
        ''' MiddleRingThickness. The lookups receive each pair as the same number.
        ''' </summary>
        BallBearingDiameter = 9
        FillingSlotDiameter = 10
        AngularDistance = 11
        FlatEdgeDiameter = 12
        RollerHeight = 13
        GrooveThickness = 14
        LubricationHoleDiameter = 15 'd3
        InsideRingThickness = 16
        OutsideRingThickness = 17
        TopRingOutsideDiameter = 18 'D2
        BottomRingInsideDiameter = 19 'D1
        MiddleRingThickness = 20
        BottomRingOutsideDiameter = 20
        TopRingInsideDiameter = 21
        RingThickness = 22
        TopRingThickness = 23
        BottomRingEdgeOffset = 24
        BottomRingThickness = 25
        CupThickness = 26
        ContactAngle = 27
        SID = 28
        ' 026 names each dimension after the argument of its part builder that takes it.
        OuterDiameter = BearingOutsideDiameter : OutSideDiameter = BearingOutsideDiameter : D_OUTSIDE_DIAMETER = BearingOutsideDiameter : D1 = BearingOutsideDiameter
        Thickness = BearingThickness : D_THICKNESS = BearingThickness : D = BearingThickness
        BoreChamfer = InsideOuterRing : D_ROLLER_WIDTH = InsideOuterRing
        CornerChamfer = OutsideInnerRing : D_ROLLER_DIAMETER = OutsideInnerRing
        Face = Radius1 : D_BALL_DIAMETER = Radius1 : W = Radius1
        OrificeRadius = Radius3 : D_ASSEMBLY_WIDTH = Radius3 : W9 = Radius3
        MaxEdgeRadius = BallBearingDiameter : D5 = BallBearingDiameter
        OuterGroove = FillingSlotDiameter
        GrooveRadius = AngularDistance : D10 = AngularDistance
        D_PLATE_RADIUS = FlatEdgeDiameter
        D_BORE_RADIUS = RollerHeight
        D_FLANGE_DIAMETER = GrooveThickness
        D_FLANGE_WIDTH = LubricationHoleDiameter
        D_CONE_WIDTH = InsideRingThickness
        D_CUP_WIDTH = OutsideRingThickness
        A4_MR6 = TopRingOutsideDiameter
        HR_DDR = BottomRingInsideDiameter
        A8 = MiddleRingThickness
        D7 = TopRingInsideDiameter
        DD1 = RingThickness
        DD2 = TopRingThickness
        DD3 = BottomRingEdgeOffset
        DD4 = BottomRingThickness
        D_ROLLER_LENGTH_B = CupThickness
        D_TWICE_ROLLER_RADIUS = ContactAngle
        D_ROLLER_LENGTH_A = SID
    End Enum

#End Region

#Region "Properties"

    ''' <summary>
    ''' BearingType property stores the Bearing Type.
    ''' </summary>
    ''' 
    Public Property TypeOfBearing() As BearingTypes
        Get
            ' The enum is stored as a Short, so any integer cast to BearingTypes is accepted.
            TypeOfBearing = m_intBearingType
        End Get
        Set(ByVal Value As BearingTypes)
            m_intBearingType = Value
        End Set
    End Property

    ''' <summary>
    ''' Bearing property stores the Bearing.
    ''' </summary>
    ''' 
    Public Property Bearing() As Short
        Get
            Bearing = m_intBearing
        End Get
        Set(ByVal Value As Short)
            m_intBearing = Value
        End Set
    End Property

    ''' <summary>
    ''' BoreDiameter property stores the BoreDiameter.
    ''' </summary>
    ''' 
    Public Property BoreDiameter() As Double
        Get
            BoreDiameter = m_dblBoreDiameter
        End Get
        Set(ByVal Value As Double)
            m_dblBoreDiameter = Value
        End Set
    End Property

    ''' <summary>
    ''' OutsideDiameter property stores the OutsideDiameter.
    ''' </summary>
    ''' 
    Public Property OutsideDiameter() As Double
        Get
            OutsideDiameter = m_dblOutsideDiameter
        End Get
        Set(ByVal Value As Double)
            m_dblOutsideDiameter = Value
        End Set
    End Property

    ''' <summary>
    ''' Thickness property stores the Thickness.
    ''' </summary>
    ''' 
    Public Property Thickness() As Double
        Get
            Thickness = m_dblThickness
        End Get
        Set(ByVal Value As Double)
            m_dblThickness = Value
        End Set
    End Property

#End Region

#Region "Functions"

    ''' <summary>
    ''' Function to set the global Bearing Dimension Table.
    ''' </summary>
    ''' 
    Public Sub SetDimensionsTable()

        ' A type or sub-type with no matching case loads nothing and leaves the previously set
        ' table in place.
        Select Case m_intBearingType

            Case BearingTypes.BallBearing

                Select Case m_intBearing

                    Case BallBearingTypes.BC

                        BallBearings.SetBCDimensions()

                    Case BallBearingTypes.BL

                        BallBearings.SetBLDimensions()

                    Case BallBearingTypes.BZ

                        BallBearings.SetBZDimensions()

                    Case BallBearingTypes.BK

                        BallBearings.SetBKDimensions()

                    Case BallBearingTypes.BG

                        BallBearings.SetBGDimensions()

                    Case BallBearingTypes.BS

                        BallBearings.SetBSDimensions()

                    ' BA and BN both load the BA table.
                    Case BallBearingTypes.BA, BallBearingTypes.BN

                        BallBearings.SetBADimensions()

                End Select

            Case BearingTypes.RollerBearing

                Select Case m_intBearing

                    Case RollerBearingTypes.RU

                        RollerBearings.SetRUDimensions()

                    Case RollerBearingTypes.RN

                        RollerBearings.SetRNDimensions()

                    Case RollerBearingTypes.RJ

                        RollerBearings.SetRJDimensions()

                    Case RollerBearingTypes.RT

                        RollerBearings.SetRTDimensions()

                    Case RollerBearingTypes.SL

                        RollerBearings.SetSLDimensions()

                    Case RollerBearingTypes.TS_ROLLER

                        RollerBearings.SetTSDimensions()

                    Case RollerBearingTypes.TDO

                        RollerBearings.SetTDODimensions()

                End Select

            Case BearingTypes.ThrustBearing

                Select Case m_intBearing

                    Case ThrustBearingTypes.TA

                        ThrustBearings.SetTADimensions()

                    Case ThrustBearingTypes.TDA

                        ThrustBearings.SetTDADimensions()

                    Case ThrustBearingTypes.TP

                        ThrustBearings.SetTPDimensions()

                    Case ThrustBearingTypes.TS_THRUST

                        ' TS_THRUST loads the thrust TS table, which is distinct from
                        ' RollerBearings.SetTSDimensions used for TS_ROLLER. It is the only call
                        ' here that passes an argument.
                        ThrustBearings.SetTSDimensions(True)

                End Select

        End Select

    End Sub

    ''' <summary>
    ''' Function to return the Bearing Dimension.
    ''' </summary>
    ''' 
    Public Function GetDimension(ByRef Dimension As BearingDimensions, ByRef bIsExactValue As Boolean) As Double

        ' This starts False, so when the bearing type matches no case, GetDimension returns 0 and
        ' bIsExactValue is reported True.
        Dim bIsRoundedOff As Boolean
        Dim dimensionTest As Short

        Select Case m_intBearingType

            Case BearingTypes.BallBearing

                ' Dimension is copied to a Short before the call, and the caller's argument is
                ' never written.
                dimensionTest = Dimension

                ' Bore diameter, outside diameter and thickness are passed as lookup inputs, and
                ' bIsRoundedOff comes back from the lookup.
                GetDimension = GetBallBearingDimension(m_intBearing, dimensionTest, m_dblBoreDiameter, _
                                                 m_dblOutsideDiameter, m_dblThickness, bIsRoundedOff)

            Case BearingTypes.RollerBearing

                dimensionTest = Dimension

                GetDimension = GetRollerBearingDimension(m_intBearing, dimensionTest, m_dblBoreDiameter, _
                                                  m_dblOutsideDiameter, m_dblThickness, bIsRoundedOff)

            Case BearingTypes.ThrustBearing

                dimensionTest = Dimension

                GetDimension = GetThrustBearingDimension(m_intBearing, dimensionTest, m_dblBoreDiameter, _
                                                  m_dblOutsideDiameter, m_dblThickness, bIsRoundedOff)

        End Select

        ' bIsExactValue is always overwritten, so its incoming value is ignored.
        If bIsRoundedOff Then
            bIsExactValue = False
        Else
            bIsExactValue = True
        End If

    End Function

#End Region

End Class
