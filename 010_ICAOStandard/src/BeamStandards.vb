''' <summary>
''' Class that stores and retrieves the dimensional data for Beams.
''' </summary>

Public Class BeamStandards


#Region "Constants"

    ''' <summary>
    ''' Name of the text file which stores the beam data. This text file is copyable.
    ''' </summary>
    ''' 
    Public Const HOT_FORMED_STEELS_FILE_NAME As String = "HotFormedSteelData.txt"

#End Region

#Region "Variables"

    'Private variables that store the properties
    Private m_intBeamType As Short
    ''' <summary>
    ''' How this value is read depends on BeamType. It is compared against WMShapeTypes,
    ''' ChannelTypes or WMTeeShapeTypes in the names, and is passed unchanged to the lookups and
    ''' built-in tables.
    ''' </summary>
    Private m_intShapeType As Short
    Private m_strDesignation As String
    ''' <summary>
    ''' Shared by every instance and loaded at most once per process from
    ''' HOT_FORMED_STEELS_FILE_NAME. While it stays Nothing, the next FillStandardCache call tries
    ''' the read again.
    ''' </summary>
    Private Shared m_cachedList As FileDataListList

#End Region

#Region "Enumerations"

    ''' <summary>
    ''' Enumeration of Beam Types
    ''' </summary>
    ''' 
    Enum BeamTypes
        WMShape = 1         'W or M Shape beams
        SShape = 2          'S Shape beams
        HPShape = 3         'HP Shape beams
        Channel = 4         'Channel beams
        ComboWShapes = 5    'Combination of two W Shape beams
        ComboSShapes = 6    'Combination of two S Shape beams
        ComboTwoChannels = 7    'Combination of two channels
        ComboAngleChannelLong = 8   'Combination of angle and channel with long legs of angle away from 
                                    'channel web
        ComboAngleChannelShort = 9  'Combination of angle and channel with long legs of angle against
                                    'channel web
        WMTees = 10         'W or M shape Tee beams
        STees = 11          'S shape Tee beams
        Angles = 12         'Angles beams
        DoubleAnglesEqual = 13  'Combination of two angle beams with equal length legs
        DoubleAnglesLong = 14   'Combination of two angle beams with long legs connected to one another
        DoubleAnglesShort = 15  'Combination of two angle beams with short legs connected to one another
        Pipe = 16           'Pipe beams
        SquareTubing = 17   'Square Tubing
        RectangularTubing = 18  'Retangular Tubing
        ' The callers' spellings of the same types (027).
        COMBOWSHAPE = ComboWShapes
        COMBOSSHAPE = ComboSShapes
        COMBOCHANNELANGLELONG = ComboAngleChannelLong
        COMBOCHANNELANGLESHORT = ComboAngleChannelShort
        Tee = WMTees
        SquareTee = STees
        Angle = Angles
        DOUBLEANGLEEQUAL = DoubleAnglesEqual
        DOUBLEANGLELONG = DoubleAnglesLong
        DOUBLEANGLESHORT = DoubleAnglesShort
        eyeWShapes = WMShape
        eySShapes = SShape
        eyeHPShapes = HPShape
        eyeChannels = Channel
        eyeComboWShapes = ComboWShapes
        eyeComboSShapes = ComboSShapes
        eyeTwoChannels = ComboTwoChannels
        eyeComboAngleChannelLong = ComboAngleChannelLong
        eyeComboAngleChannelShort = ComboAngleChannelShort
        eyeTees = WMTees
        eySTees = STees
        eyeAngles = Angles
        eyeDoubleAnglesEqual = DoubleAnglesEqual
        eyeDoubleAnglesLong = DoubleAnglesLong
        eyeDoubleAnglesShort = DoubleAnglesShort
        eyePipes = Pipe
        eySquareTubing = SquareTubing
        eyeRectangularTubing = RectangularTubing
        WMShapes_1_W_size = WMShape
        S_Shapes = SShape
        HPShapes = HPShape
        Channels1 = Channel
        Channels2_Single = ComboTwoChannels
        Angle_Channels_Long = ComboAngleChannelLong
        Angle_Channels_Short = ComboAngleChannelShort
        STees_W_M = WMTees
        STees_S = STees
        Double_Angles_Equal = DoubleAnglesEqual
        Double_Angles_Long = DoubleAnglesLong
        Double_Angles_Short = DoubleAnglesShort
        ' 027's DrawDynamicText and label table (TextPosition) name the types by their number.
        Type1 = 1 : Type2 = 2 : Type3 = 3 : Type4 = 4 : Type5 = 5 : Type6 = 6 : Type7 = 7 : Type8 = 8 : Type9 = 9
        Type10 = 10 : Type11 = 11 : Type12 = 12 : Type13 = 13 : Type14 = 14 : Type15 = 15 : Type16 = 16 : Type17 = 17 : Type18 = 18
        BeamSingleS = 1 : BeamDoubleD = 2 : BeamPythagorasD = 3 : BeamCantileverD = 4 : BeamCantileverDD = 5 : BeamCantileverSDD = 6
        BeamCantileverSDS = 7 : BeamJSerieLD = 8 : BeamISerieA = 9 : BeamUSerieE = 10 : BeamEquaAngleF = 11 : BeamChannelU = 12
        BeamTBeamFish = 13 : BeamTBeamFishCut = 14 : BeamTBeamWT = 15 : BeamBeamWeldA = 16 : BeamJBeamR = 17 : BeamJSerieA = 18

    End Enum

    ''' <summary>
    ''' Enumeration of Beam WM Shape types
    ''' </summary>
    ''' 
    Enum WMShapeTypes
        WShape = 1
        MShape = 2
    End Enum

    ''' <summary>
    ''' Enumeration of Beam WM Tee Shape types 
    ''' </summary>
    ''' 
    Enum WMTeeShapeTypes
        CutFromWShape = 1
        CutFromMShape = 2
    End Enum

    ''' <summary>
    ''' Enumeration of Channel Types
    ''' </summary>
    ''' 
    Enum ChannelTypes
        AmericanStandard = 1
        Miscellaneous = 2
    End Enum

    ''' <summary>
    ''' Enumeration of Pipe Types
    ''' </summary>
    ''' 
    Enum PipeTypes
        Standard = 1    'Standard Weight Pipe
        ExtraStrong = 2     'Extra Strong Pipe
        DoubleExtraStrong = 3   'Double Extra Strong Pipe
    End Enum

    ''' <summary>
    ''' Enumeration of Beam Dimension Types
    ''' </summary>
    ''' 
    Enum BeamDimensionTypes
        FilletRadius = 1
        Depth = 2
        WebThickness = 3
        FlangeWidth = 4
        FlangeThickness = 5
        Grip = 6    'This is a parameter which can be changed by the user.
        FilletRadius2 = 7   'This is an optional dimension
        Depth2 = 8  'This is an optional dimension
        WebThickness2 = 9   'This is an optional dimension
        FlangeWidth2 = 10   'This is an optional dimension
        FlangeThickness2 = 11   'This is an optional dimension
        Grip2 = 12  'This is an optional dimension
        ''' <summary>
        ''' BeamHeight, BeamWidth and BeamThickness reuse the values 8 to 10 of Depth2,
        ''' WebThickness2 and FlangeWidth2, and the diameters reuse 8 and 9. A Select Case on this
        ''' enum cannot tell them apart, so the beam type decides which meaning applies.
        ''' </summary>
        BeamHeight = 8
        BeamWidth = 9
        BeamThickness = 10
        BeamOutsideDiameter = 8
        BeamInsideDiameter = 9
        ' 027's DrawDynamicText and label table (TextPosition) name the dimensions each type
        ' shows in table order: the first shape's 2 to 6, then the second shape's (or the
        ' single-table types') 8 to 12.
        E = Depth : P = WebThickness : W = FlangeWidth : L = FlangeThickness : Z = Grip
        S = Depth2 : S1 = WebThickness2 : S2 = FlangeWidth2 : Lt = FlangeThickness2 : Gmin = Grip2
        BeamDimensionH = Depth : BeamDimensionT = WebThickness : BeamDimensionT1 = FlangeWidth : BeamDimensionT2 = FlangeThickness : BeamDimensionT3 = Grip
        BeamDimensionL = Depth2 : BeamDimensionL1 = WebThickness2 : BeamDimensionWL0 = FlangeWidth2 : BeamDimensionK = FlangeThickness2 : BeamDimensionK1 = Grip2
    End Enum

#End Region

#Region "Properties"

    ''' <summary>
    ''' BeamType property stores the Beam Type.
    ''' </summary>
    ''' 
    Public Property BeamType() As Short
        Get
            BeamType = m_intBeamType
        End Get
        Set(ByVal Value As Short)
            m_intBeamType = Value
        End Set
    End Property

    ''' <summary>
    ''' ShapeType property stores the Beam Shape Type.
    ''' </summary>
    ''' 
    Public Property ShapeType() As Short
        Get
            ShapeType = m_intShapeType
        End Get
        Set(ByVal Value As Short)
            m_intShapeType = Value
        End Set
    End Property

    ''' <summary>
    ''' DesignationString property stores the Designation String.
    ''' </summary>
    ''' 
    Public Property DesignationString() As String
        Get
            DesignationString = m_strDesignation
        End Get
        Set(ByVal Value As String)
            m_strDesignation = Value
        End Set
    End Property

    ''' <summary>
    ''' Designations property gets total number of Designations.
    ''' </summary>
    ''' 
    Public ReadOnly Property Designations() As Integer
        Get
            ' The bounds are held in Short, so an upper bound above 32767 raises an
            ' OverflowException on assignment.
            Dim lngNumberOfRowsInTable, lngNumberOfColumnsInTable As Short

            ' These arrays are not fields of this instance, so the count reflects whichever table
            ' was last loaded by any instance.
            lngNumberOfRowsInTable = UBound(tBeamDesignationArray)
            lngNumberOfColumnsInTable = UBound(dblDimensionsTable, 2)

            ' A column upper bound of 0 is taken as no dimension table, and the designation array
            ' decides the count. Otherwise the column bound wins when the two differ.
            If lngNumberOfRowsInTable = lngNumberOfColumnsInTable Then
                Designations = lngNumberOfRowsInTable

            Else
                If lngNumberOfColumnsInTable = 0 Then
                    Designations = lngNumberOfRowsInTable
                Else
                    Designations = lngNumberOfColumnsInTable
                End If

            End If
        End Get
    End Property

    ''' <summary>
    ''' Designation property stores the Designations.
    ''' </summary>
    ''' 
    Default Public ReadOnly Property Designation(ByVal lngIndex As Integer) As String
        Get
            Dim str1stDesignationDimension, str2ndDesignationDimension, str3rdDesignationDimension As String
            Dim strComboDesignation As String

            ' Every beam type reads the array here, Case Else included, so an index outside the
            ' array throws before the type is checked. Str leaves a leading space on positive
            ' numbers, which Trim removes, and always writes "." as the decimal separator.
            str1stDesignationDimension = Trim(Str(tBeamDesignationArray(lngIndex).First))
            str2ndDesignationDimension = Trim(Str(tBeamDesignationArray(lngIndex).Second_Renamed))
            str3rdDesignationDimension = Trim(Str(tBeamDesignationArray(lngIndex).Third))

            Select Case m_intBeamType

                Case BeamTypes.WMShape

                    ' Any shape value other than WShape, including 0, gives the M prefix. The
                    ' Channel and WMTees cases below behave the same way.
                    If m_intShapeType = WMShapeTypes.WShape Then
                        Designation = "W  " & str1stDesignationDimension & " x " & str2ndDesignationDimension
                    Else
                        Designation = "M  " & str1stDesignationDimension & " x " & str2ndDesignationDimension
                    End If

                Case BeamTypes.SShape

                    Designation = "S  " & str1stDesignationDimension & " x " & str2ndDesignationDimension

                Case BeamTypes.HPShape

                    Designation = "HP  " & str1stDesignationDimension & " x " & str2ndDesignationDimension

                Case BeamTypes.Channel

                    If m_intShapeType = ChannelTypes.AmericanStandard Then
                        Designation = "C  " & str1stDesignationDimension & " x " & str2ndDesignationDimension
                    Else
                        Designation = "MC  " & str1stDesignationDimension & " x " & str2ndDesignationDimension
                    End If

                Case BeamTypes.ComboWShapes

                    strComboDesignation = "W  " & str1stDesignationDimension & " x " & str2ndDesignationDimension
                    ' Combination tables keep the first member in the lower half of the array and
                    ' its partner at the same offset in the upper half. For example, an upper
                    ' bound of 20 pairs index 3 with 13. The division is floating point and the
                    ' sum is rounded to even on assignment, so an upper bound of 21 gives 3 + 10.5
                    ' = 13.5, which is read as 14.
                    lngIndex = lngIndex + UBound(tBeamDesignationArray) / 2
                    str1stDesignationDimension = Trim(Str(tBeamDesignationArray(lngIndex).First))
                    str2ndDesignationDimension = Trim(Str(tBeamDesignationArray(lngIndex).Second_Renamed))

                    ' A partner whose first dimension is "18" is labelled MC, and any other is
                    ' labelled C. Both prefixes are three characters, so the partner column stays
                    ' aligned.
                    If str1stDesignationDimension = "18" Then
                        ' The first member is padded to 15 characters so the partner names line up
                        ' in a list. A first part longer than 15 gives Space a negative count,
                        ' which throws ArgumentException.
                        Designation = strComboDesignation & Space(15 - Len(strComboDesignation)) & "MC " & _
                                    str1stDesignationDimension & " x " & str2ndDesignationDimension
                    Else
                        Designation = strComboDesignation & Space(15 - Len(strComboDesignation)) & "C  " & _
                                    str1stDesignationDimension & " x " & str2ndDesignationDimension
                    End If

                Case BeamTypes.ComboSShapes

                    strComboDesignation = "S  " & str1stDesignationDimension & " x " & str2ndDesignationDimension
                    lngIndex = lngIndex + UBound(tBeamDesignationArray) / 2
                    str1stDesignationDimension = Trim(Str(tBeamDesignationArray(lngIndex).First))
                    str2ndDesignationDimension = Trim(Str(tBeamDesignationArray(lngIndex).Second_Renamed))

                    Designation = strComboDesignation & Space(15 - Len(strComboDesignation)) & "C  " & _
                                  str1stDesignationDimension & " x " & str2ndDesignationDimension

                Case BeamTypes.ComboTwoChannels

                    ' The same "18" rule sets the prefix of the first channel, so either member
                    ' can be MC.
                    If str1stDesignationDimension = "18" Then
                        strComboDesignation = "MC " & str1stDesignationDimension & " x " & str2ndDesignationDimension
                    Else
                        strComboDesignation = "C  " & str1stDesignationDimension & " x " & str2ndDesignationDimension
                    End If
                    lngIndex = lngIndex + UBound(tBeamDesignationArray) / 2
                    str1stDesignationDimension = Trim(Str(tBeamDesignationArray(lngIndex).First))
                    str2ndDesignationDimension = Trim(Str(tBeamDesignationArray(lngIndex).Second_Renamed))

                    If str1stDesignationDimension = "18" Then
                        Designation = strComboDesignation & Space(15 - Len(strComboDesignation)) & "MC " & _
                                    str1stDesignationDimension & " x " & str2ndDesignationDimension
                    Else
                        Designation = strComboDesignation & Space(15 - Len(strComboDesignation)) & "C  " & _
                                    str1stDesignationDimension & " x " & str2ndDesignationDimension
                    End If

                Case BeamTypes.ComboAngleChannelLong

                    strComboDesignation = "C  " & str1stDesignationDimension & " x " & str2ndDesignationDimension
                    lngIndex = lngIndex + UBound(tBeamDesignationArray) / 2
                    str1stDesignationDimension = Trim(Str(tBeamDesignationArray(lngIndex).First))
                    str2ndDesignationDimension = Trim(Str(tBeamDesignationArray(lngIndex).Second_Renamed))
                    ' The angle takes all three of its dimensions from the partner entry.
                    str3rdDesignationDimension = Trim(Str(tBeamDesignationArray(lngIndex).Third))

                    Designation = strComboDesignation & Space(15 - Len(strComboDesignation)) & "L  " & _
                                  str1stDesignationDimension & " x " & str2ndDesignationDimension & " x " & _
                                  str3rdDesignationDimension

                Case BeamTypes.ComboAngleChannelShort

                    strComboDesignation = "C  " & str1stDesignationDimension & " x " & str2ndDesignationDimension
                    lngIndex = lngIndex + UBound(tBeamDesignationArray) / 2
                    str1stDesignationDimension = Trim(Str(tBeamDesignationArray(lngIndex).First))
                    str2ndDesignationDimension = Trim(Str(tBeamDesignationArray(lngIndex).Second_Renamed))
                    str3rdDesignationDimension = Trim(Str(tBeamDesignationArray(lngIndex).Third))

                    Designation = strComboDesignation & Space(15 - Len(strComboDesignation)) & "L  " & _
                                  str1stDesignationDimension & " x " & str2ndDesignationDimension & " x " & _
                                  str3rdDesignationDimension

                Case BeamTypes.WMTees

                    If m_intShapeType = WMTeeShapeTypes.CutFromWShape Then
                        Designation = "WT  " & str1stDesignationDimension & " x " & str2ndDesignationDimension
                    Else
                        Designation = "MT  " & str1stDesignationDimension & " x " & str2ndDesignationDimension
                    End If

                Case BeamTypes.STees

                    Designation = "ST  " & str1stDesignationDimension & " x " & str2ndDesignationDimension

                Case BeamTypes.Angles

                    Designation = "L  " & str1stDesignationDimension & " x " & str2ndDesignationDimension & " x " & _
                                  str3rdDesignationDimension

                Case BeamTypes.DoubleAnglesEqual

                    Designation = "L  " & str1stDesignationDimension & " x " & str2ndDesignationDimension & " x " & _
                                    str3rdDesignationDimension

                Case BeamTypes.DoubleAnglesLong

                    Designation = "L  " & str1stDesignationDimension & " x " & str2ndDesignationDimension & " x " & _
                                  str3rdDesignationDimension

                Case BeamTypes.DoubleAnglesShort

                    Designation = "L  " & str1stDesignationDimension & " x " & str2ndDesignationDimension & " x " & _
                              str3rdDesignationDimension

                Case BeamTypes.Pipe

                    ' Pipe designations use only the first dimension, and the shape type does not
                    ' appear in the name.
                    Designation = str1stDesignationDimension

                Case BeamTypes.SquareTubing, BeamTypes.RectangularTubing

                    Designation = str1stDesignationDimension & " x " & str2ndDesignationDimension & " x " & _
                                  str3rdDesignationDimension

                Case Else

                    ' An unknown beam type yields an empty string rather than an error.
                    Designation = ""

            End Select
        End Get
    End Property

#End Region

#Region "Functions"

    ''' <summary>
    ''' Function to set the global Beam Dimension Table.
    ''' </summary>
    ''' 
    Public Sub SetDimensionsTable()

        ' This must run first, because m_cachedList is Nothing until loaded and the lookup below
        ' would throw.
        FillStandardCache()

        Dim listNeeded As FileDataList = m_cachedList.GetFileDataListByType(m_intBeamType, m_intShapeType)

        ' File data takes precedence. The built-in tables are used only when no valid list exists
        ' for this beam and shape type.
        If FileDataList.ValidList(listNeeded) Then
            Beams.SetDimensionsFromFileData(listNeeded)

        Else

            ' Any other type with no file data leaves the current table as it was.
            Select Case m_intBeamType

                Case BeamTypes.WMShape
                    SetWMShapeDimensions(m_intShapeType)

                Case BeamTypes.SShape
                    SetSShapeDimensions(m_intShapeType)

                Case BeamTypes.HPShape
                    SetHPShapeDimensions(m_intShapeType)

                Case BeamTypes.Channel
                    SetChannelDimensions(m_intShapeType)

                Case BeamTypes.ComboWShapes
                    SetComboWShapesDimensions(m_intShapeType)

                Case BeamTypes.ComboSShapes
                    SetComboSShapesDimensions(m_intShapeType)

                Case BeamTypes.ComboTwoChannels
                    SetComboTwoChannelDimensions(m_intShapeType)

                Case BeamTypes.ComboAngleChannelLong
                    SetComboAngleChannelLongDimensions(m_intShapeType)

                Case BeamTypes.ComboAngleChannelShort
                    SetComboAngleChannelShortDimensions(m_intShapeType)

                Case BeamTypes.WMTees
                    SetWMTeeShapeDimensions(m_intShapeType)

                Case BeamTypes.STees
                    SetSTeeShapeDimensions(m_intShapeType)

                Case BeamTypes.Angles
                    SetAngleDimensions(m_intShapeType)

                Case BeamTypes.DoubleAnglesEqual
                    SetDoubleAngleEqualDimensions(m_intShapeType)

                Case BeamTypes.DoubleAnglesLong
                    SetDoubleAngleLongDimensions(m_intShapeType)

                Case BeamTypes.DoubleAnglesShort
                    SetDoubleAngleShortDimensions(m_intShapeType)

                Case BeamTypes.Pipe
                    SetPipeDimensions(m_intShapeType)

                Case BeamTypes.SquareTubing
                    SetSquareTubingDimensions(m_intShapeType)

                Case BeamTypes.RectangularTubing
                    SetRectangularTubingDimensions(m_intShapeType)

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Function to return the Beam Dimension.
    ''' </summary>
    ''' 
    Public Function GetDimension(ByRef intDimension As Short) As Double

        ' The lookup uses the stored beam type and designation string. ShapeType is not passed.
        GetDimension = GetBeamDimension(m_intBeamType, intDimension, m_strDesignation)

    End Function

    ''' <summary>
    ''' Fill the cached file data information.
    ''' </summary>
    ''' 
    Private Sub FillStandardCache()

        If m_cachedList Is Nothing Then

            ' The cold-formed steel class reads its data with this same reader, but into its own
            ' separate cache.
            m_cachedList = NewFileIO.ReadAllBeamData(HOT_FORMED_STEELS_FILE_NAME)

        End If

    End Sub

#End Region

End Class
