''' <summary>
''' Selects and loads dimension tables for fasteners and reads single measurements from them. A
''' caller sets FastenerObject, ObjectType, RelativeSize and StandardType, then calls
''' SetDimensionsTable. That method first tries a table file found from those four values through
''' ReadFromFile. If no file opens, it hands the size and standard to the matching BoltHeads, Nuts,
''' Washers, Pins, Rings or ScrewHeads setter. GetDimension then asks the Dimensions module for one
''' measurement by object type, dimension code and NominalSize, while WriteToFile goes the other way
''' and writes a file for each listed type, size and standard.
''' </summary>
Public Class FastenerStandards
    ''' <summary>
    ''' Values for RelativeSize when FastenerObject is BoltHead; WriteToFile writes bolt head files
    ''' for sizes 1 and 2, which match these two members.
    ''' </summary>
    Public Enum StandardHeadSizes
        Standard = 1
        Heavy
    End Enum

    ''' <summary>
    ''' Values for RelativeSize when FastenerObject is Nut; the range 1 to 3 here is the range of
    ''' the nut loop in WriteToFile.
    ''' </summary>
    Public Enum StandardNutSizes As Integer
        Jam = 1
        Standard
        Heavy
    End Enum
    ''' <summary>
    ''' Values for RelativeSize on washers, numbered 1 to 3 to match the washer loop in WriteToFile.
    ''' </summary>
    Public Enum StandardWasherSizes As Integer
        Narrow = 1
        Regular
        Wide
    End Enum
    ''' <summary>
    ''' Codes passed to GetDimension as intDimension when FastenerObject is BoltHead. Numbering
    ''' starts at 1 and follows declaration order, so FinDepth is 14. Inserting a member in the
    ''' middle renumbers every member after it and changes what codes already held by callers or
    ''' files mean.
    ''' </summary>
    Public Enum BoltHeadDimensions As Integer
        WidthAcrossFlats = 1
        HeadHeight
        THeadLength
        THeadWidth
        THeadHeight
        THeadRadius
        RoundDiameter
        RoundHeight
        RoundSquareWidth
        RoundSquareDepth
        RoundFilletRadius
        FinThickness
        FinDistanceAcrossFins
        FinDepth
    End Enum
    ''' <summary>
    ''' Codes passed to GetDimension when FastenerObject is Nut, running from 1 to 14. Shared names
    ''' do not share numbers: WingSpread is 9 here but 12 in ScrewHeadDimensions, so a code only has
    ''' meaning together with FastenerObject.
    ''' </summary>
    Public Enum NutDimensions As Integer
        WidthAcrossFlats = 1
        HeadHeight
        UnslottedHeight
        SlotWidth
        BodyDiameter
        TotalHeight
        HexHeight
        DrillDepth
        WingSpread
        WingHeight
        WingThickness
        BetweenWings
        BossDiameter
        BossHeight
    End Enum
    ''' <summary>
    ''' Codes passed to GetDimension for washers, 1 to 4 in declaration order.
    ''' </summary>
    Public Enum WasherDimensions As Integer
        OutsideDiameter = 1
        InsideDiameter
        Thickness
        TotalHeight
    End Enum
    ''' <summary>
    ''' Codes passed to GetDimension for screw heads, 1 to 24; SlotWidth, the last member, is 24.
    ''' </summary>
    Public Enum ScrewHeadDimensions As Integer
        WidthAcrossFlats = 1
        HeadHeight
        WasherDiameter
        WasherHeight
        FlangeDiameter
        FlangeWrenchingHeight
        FlangeEdgeThickness
        Diameter
        SideHeight
        PanHeadRadius
        SocketChamfer
        WingSpread
        WingHeight
        WingThickness
        BetweenWings
        BossDiameter
        BossHeight
        ThumbWidth
        ThumbHeight
        ThumbMaxThickness
        ThumbMinThickness
        ThumbShoulderDiameter
        SlotDepth
        SlotWidth
    End Enum
    ''' <summary>
    ''' Codes passed to GetDimension for pins, 1 to 9 in declaration order.
    ''' </summary>
    Public Enum PinDimensions As Integer
        ChamferLength = 1
        MajorDiameter
        CrownRadius
        HeadDiameter
        ProngLength
        PinDiameter
        ChamferDiameter
        StockThickness
        PilotLength
    End Enum
    ''' <summary>
    ''' Codes passed to GetDimension for rings, 1 to 4 in declaration order.
    ''' </summary>
    Public Enum RingDimensions As Integer
        FreeDiameter = 1
        Thickness
        OuterDiameter
        InsideDiameter
    End Enum
    ''' <summary>
    ''' Values for FastenerObject, numbered 1 to 6, that pick the outer Select Case in
    ''' SetDimensionsTable and GetDimension.
    ''' </summary>
    Public Enum FastenerObjects As Integer
        BoltHead = 1
        Nut
        Washer
        Pin
        Ring
        ScrewHead
        ''' <summary>
        ''' cxiNut has the same value, 2, as Nut, so it is not a seventh family; code that passes it
        ''' lands in every Nut case.
        ''' </summary>
        cxiNut = Nut ' 005
    End Enum
    ''' <summary>
    ''' Values for ObjectType when FastenerObject is BoltHead; SetDimensionsTable and WriteToFile
    ''' each have a case for all eight.
    ''' </summary>
    Public Enum BoltHeadObjects As Integer
        Hex = 1
        HexStruct
        Square
        THead
        Round
        RoundSquare
        Countersunk
        RoundFin
    End Enum
    ''' <summary>
    ''' Values for ObjectType on nuts. SetDimensionsTable and WriteToFile handle only Standard
    ''' through Wing, values 1 to 8. A higher value, such as Flange (10), makes no setter call in
    ''' SetDimensionsTable.
    ''' </summary>
    Public Enum NutObjects As Integer
        Standard = 1
        WasherFace
        InsertLocking
        SelfLocking
        Square
        SlottedCastle
        Dome
        Wing
        NoFillet
        Flange
        Quad
        QuadAndFlange
        InsertRoundA
        InsertRoundB
        SmallRound
        Round
        DrilledHoleInOneFaceA
        DrilledHoleInOneFaceB
        PinHoleInSide
        SlottedRoundA
        SlottedRoundB
        Knurlled
        Wings
        Lifting
        Tight
        SquareWeld
        HexWeld
        FlatHeadRiveted
        CountersunkHeadRiveted
        SmallCountersunkHeadRiveted
        SmallCountersunkHeadRiveted120Degree
        FlatHeadHexagonRiveted
    End Enum
    ''' <summary>
    ''' Values for ObjectType on washers; all nine have a setter case in SetDimensionsTable and a
    ''' file in WriteToFile.
    ''' </summary>
    Public Enum WasherObjects As Integer
        Plain = 1
        Chamfered
        SingleCoil
        DoubleCoil
        RoundTaper
        ExternalTeeth
        InternalTeeth
        Crinkle
        Square
    End Enum
    ''' <summary>
    ''' Values for ObjectType on screw heads; all twelve have a setter case and a written file,
    ''' though Thumb and Wing appear in the opposite order in the cases.
    ''' </summary>
    Public Enum ScrewHeadObjects As Integer
        Hex = 1
        HexWasher
        HexFlange
        Cheese
        Fillister
        Pan
        Round
        Socket
        Countersunk
        Oval
        Wing
        Thumb
    End Enum
    ''' <summary>
    ''' Values for ObjectType on pins; all five have a setter case, and those setters take only the
    ''' unit system.
    ''' </summary>
    Public Enum PinObjects As Integer
        Parallel = 1
        Cotter
        Taper
        SpringTension
        Grooved
    End Enum
    ''' <summary>
    ''' Values for ObjectType on rings; SetDimensionsTable has a case for each of the seven.
    ''' </summary>
    Public Enum RingObjects As Integer
        External = 1
        LugExternal
        Internal
        ERing
        Spiral
        InternalSelfLocking
        ExternalSelfLocking
    End Enum
    ''' <summary>
    ''' Unit systems, with only 1 and 2 distinct because every alias below shares one of them.
    ''' Integer loops over this enum, such as the one in WriteToFile, therefore visit exactly two
    ''' systems.
    ''' </summary>
    Public Enum StandardSystem As Integer
        ANSI_English = 1
        ANSI_Metric
        ' The callers' spellings of the same systems (005).
        icENGLISH = ANSI_English : cxiInchType = ANSI_English : ksEnglish = ANSI_English : Imperial = ANSI_English : Inch = ANSI_English : ICUnitsStandards = ANSI_English
        icMETRIC = ANSI_Metric : cxiMetricType = ANSI_Metric : ksMetric = ANSI_Metric : Metric = ANSI_Metric : ISOStandards = ANSI_Metric
    End Enum
    ''' <summary>
    ''' Backing fields that all start at 0, a value no enum here uses. Until the properties are set,
    ''' SetDimensionsTable and GetDimension match no case.
    ''' </summary>
    Private intObject As Short
    Private intObjectType As Short
    Private intSizeType As Short
    ''' <summary>
    ''' Only GetDimension reads this; it plays no part in choosing or loading a table.
    ''' </summary>
    Private dblNominalSize As Double
    ''' <summary>
    ''' Set by the constructor from the language ID, so, unlike the other fields, it does not start
    ''' at 0.
    ''' </summary>
    Private intStandardType As StandardSystem
    ''' <summary>
    ''' Read by SetDimensionsTable and ReadFromFile only; GetDimension does not pass it on.
    ''' </summary>
    Public Property StandardType() As StandardSystem
        Get
            Return intStandardType
        End Get
        Set(ByVal Value As StandardSystem)
            intStandardType = Value
        End Set
    End Property
    'Dimensions by fastener type
    Public Property FastenerObject() As Short
        Get
            Return intObject
        End Get
        Set(ByVal Value As Short)
            intObject = Value
        End Set
    End Property
    ''' <summary>
    ''' Holds a member of the object enum that matches FastenerObject. The same number names a
    ''' different shape in another family: 3 is Square for bolt heads but SingleCoil for washers.
    ''' </summary>
    Public Property ObjectType() As Short
        Get
            Return intObjectType
        End Get
        Set(ByVal Value As Short)
            intObjectType = Value
        End Set
    End Property
    ''' <summary>
    ''' Passed with the dimension code to the Dimensions lookups in GetDimension.
    ''' </summary>
    Public Property NominalSize() As Double
        Get
            Return dblNominalSize
        End Get
        Set(ByVal Value As Double)
            dblNominalSize = Value
        End Set
    End Property
    ''' <summary>
    ''' Holds a StandardHeadSizes, StandardNutSizes or StandardWasherSizes value, depending on
    ''' FastenerObject. It goes into the file path and to the bolt head, nut and washer setters; the
    ''' pin, ring and screw head setters are not given it.
    ''' </summary>
    Public Property RelativeSize() As Short
        Get
            Return intSizeType
        End Get
        Set(ByVal Value As Short)
            intSizeType = Value
        End Set
    End Property
    ''' <summary>
    ''' Loads the dimension table for the current object, type, size and standard. A table file
    ''' comes first, and the built-in setter for the chosen type runs only when no file opens.
    ''' </summary>
    Public Sub SetDimensionsTable()
        ' ReadFromFile returns True once a file has been opened and read, so a file on disk takes
        ' the place of the built-in values for this combination.
        If ReadFromFile() Then Return
        ' There are two levels of choice: FastenerObject picks the family and ObjectType picks the
        ' setter within it. An ObjectType with no case in its family makes no call at all.
        Select Case intObject
            Case FastenerObjects.BoltHead
                Select Case intObjectType
                    Case BoltHeadObjects.Hex
                        BoltHeads.SetHexDimensions(intSizeType, intStandardType)
                    Case BoltHeadObjects.HexStruct
                        BoltHeads.SetHexStructDimensions(intSizeType, intStandardType)
                    Case BoltHeadObjects.Square
                        BoltHeads.SetSquareDimensions(intSizeType, intStandardType)
                    Case BoltHeadObjects.THead
                        BoltHeads.SetTHeadDimensions(intSizeType, intStandardType)
                    Case BoltHeadObjects.Round
                        BoltHeads.SetRoundDimensions(intSizeType, intStandardType)
                    Case BoltHeadObjects.RoundSquare
                        BoltHeads.SetRoundSquareDimensions(intSizeType, intStandardType)
                    Case BoltHeadObjects.Countersunk
                        BoltHeads.SetCountersunkDimensions(intSizeType, intStandardType)
                    Case BoltHeadObjects.RoundFin
                        BoltHeads.SetRoundFinDimensions(intSizeType, intStandardType)
                End Select
            Case FastenerObjects.Nut
                Select Case intObjectType
                    Case NutObjects.Standard
                        Nuts.SetStandardDimensions(intSizeType, intStandardType)
                    Case NutObjects.WasherFace
                        Nuts.SetWasherFaceDimensions(intSizeType, intStandardType)
                    Case NutObjects.InsertLocking
                        Nuts.SetInsertLockingDimensions(intSizeType, intStandardType)
                    Case NutObjects.SelfLocking
                        Nuts.SetSelfLockingDimensions(intSizeType, intStandardType)
                    Case NutObjects.Square
                        Nuts.SetSquareDimensions(intSizeType, intStandardType)
                    Case NutObjects.SlottedCastle
                        Nuts.SetSlottedCastleDimensions(intSizeType, intStandardType)
                    Case NutObjects.Dome
                        Nuts.SetDomeDimensions(intSizeType, intStandardType)
                    Case NutObjects.Wing
                        Nuts.SetWingDimensions(intSizeType, intStandardType)
                End Select
            Case FastenerObjects.Washer
                Select Case intObjectType
                    Case WasherObjects.Plain
                        Washers.SetPlainDimensions(intSizeType, intStandardType)
                    Case WasherObjects.Chamfered
                        Washers.SetChamferedDimensions(intSizeType, intStandardType)
                    Case WasherObjects.SingleCoil
                        Washers.SetSingleCoilDimensions(intSizeType, intStandardType)
                    Case WasherObjects.DoubleCoil
                        Washers.SetDoubleCoilDimensions(intSizeType, intStandardType)
                    Case WasherObjects.RoundTaper
                        Washers.SetRoundTaperDimensions(intSizeType, intStandardType)
                    Case WasherObjects.ExternalTeeth
                        Washers.SetExternalTeethDimensions(intSizeType, intStandardType)
                    Case WasherObjects.InternalTeeth
                        Washers.SetInternalTeethDimensions(intSizeType, intStandardType)
                    Case WasherObjects.Crinkle
                        Washers.SetCrinkleDimensions(intSizeType, intStandardType)
                    Case WasherObjects.Square
                        Washers.SetSquareDimensions(intSizeType, intStandardType)
                End Select
            ' Pin setters get only the unit system, as do the ring and screw head setters below;
            ' RelativeSize does not reach them.
            Case FastenerObjects.Pin
                Select Case intObjectType
                    Case PinObjects.Parallel
                        Pins.SetParallelDimensions(intStandardType)
                    Case PinObjects.Cotter
                        Pins.SetCotterDimensions(intStandardType)
                    Case PinObjects.Taper
                        Pins.SetTaperDimensions(intStandardType)
                    Case PinObjects.SpringTension
                        Pins.SetSpringDimensions(intStandardType)
                    Case PinObjects.Grooved
                        Pins.SetGroovedDimensions(intStandardType)
                End Select
            Case FastenerObjects.Ring
                Select Case intObjectType
                    Case RingObjects.External
                        Rings.SetExternalDimensions(intStandardType)
                    Case RingObjects.LugExternal
                        Rings.SetLugExternalDimensions(intStandardType)
                    Case RingObjects.Internal
                        Rings.SetInternalDimensions(intStandardType)
                    Case RingObjects.ERing
                        Rings.SetERingDimensions(intStandardType)
                    Case RingObjects.Spiral
                        Rings.SetSpiralDimensions(intStandardType)
                    Case RingObjects.InternalSelfLocking
                        Rings.SetInternalSelfLockingDimensions(intStandardType)
                    Case RingObjects.ExternalSelfLocking
                        Rings.SetExternalSelfLockingDimensions(intStandardType)
                End Select
            Case FastenerObjects.ScrewHead
                Select Case intObjectType
                    Case ScrewHeadObjects.Hex
                        ScrewHeads.SetHexDimensions(intStandardType)
                    Case ScrewHeadObjects.HexWasher
                        ScrewHeads.SetHexWasherDimensions(intStandardType)
                    Case ScrewHeadObjects.HexFlange
                        ScrewHeads.SetHexFlangeDimensions(intStandardType)
                    Case ScrewHeadObjects.Cheese
                        ScrewHeads.SetCheeseDimensions(intStandardType)
                    Case ScrewHeadObjects.Fillister
                        ScrewHeads.SetFillisterDimensions(intStandardType)
                    Case ScrewHeadObjects.Pan
                        ScrewHeads.SetPanDimensions(intStandardType)
                    Case ScrewHeadObjects.Round
                        ScrewHeads.SetRoundDimensions(intStandardType)
                    Case ScrewHeadObjects.Socket
                        ScrewHeads.SetSocketDimensions(intStandardType)
                    Case ScrewHeadObjects.Countersunk
                        ScrewHeads.SetCountersunkDimensions(intStandardType)
                    Case ScrewHeadObjects.Oval
                        ScrewHeads.SetOvalDimensions(intStandardType)
                    Case ScrewHeadObjects.Thumb
                        ScrewHeads.SetThumbDimensions(intStandardType)
                    Case ScrewHeadObjects.Wing
                        ScrewHeads.SetWingDimensions(intStandardType)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Returns one measurement for NominalSize from the Dimensions module. FastenerObject chooses
    ''' the lookup, and ObjectType and the dimension code are passed through. intDimension should be
    ''' a member of that family's dimensions enum, for example NutDimensions.WingSpread (9) for a
    ''' nut.
    ''' </summary>
    Public Function GetDimension(ByRef intDimension As Short) As Double

        ' FastenerObject 0, or any value above 6, matches no case; the function then returns 0,
        ' the default of a Double function whose name is never assigned.
        Select Case intObject
            Case FastenerObjects.BoltHead '1
                GetDimension = Dimensions.GetBoltHeadDimension(intObjectType, intDimension, dblNominalSize)
            Case FastenerObjects.Nut '2
                GetDimension = Dimensions.GetNutDimension(intObjectType, intDimension, dblNominalSize)
            Case FastenerObjects.Washer '3
                GetDimension = Dimensions.GetWasherDimension(intObjectType, intDimension, dblNominalSize)
            Case FastenerObjects.Pin '4
                GetDimension = Dimensions.GetPinDimension(intObjectType, intDimension, dblNominalSize)
            Case FastenerObjects.Ring '5
                GetDimension = Dimensions.GetRingDimension(intObjectType, intDimension, dblNominalSize)
            Case FastenerObjects.ScrewHead '6
                GetDimension = Dimensions.GetScrewHeadDimension(intObjectType, intDimension, dblNominalSize)
        End Select
    End Function
    ''' <summary>
    ''' Chooses the starting unit system from the application's current language ID before any
    ''' property is set.
    ''' </summary>
    Public Sub New()
        Dim AU As DordaTra.AppFramework
        AU = New DordaTra.AppFramework
        ' ID 0 gives the inch system; every other ID, whatever language it stands for, gives
        ' metric.
        If AU.CurrentLangID = 0 Then
            intStandardType = StandardSystem.ANSI_English
        Else
            intStandardType = StandardSystem.ANSI_Metric
        End If
    End Sub

    ''' <summary>
    ''' Tries to load the table for the current four settings from a file. It returns False when
    ''' OpenFileForRead gives 0 for the path, and SetDimensionsTable takes that as the cue to use
    ''' its built-in setters.
    ''' </summary>
    Public Function ReadFromFile() As Boolean
        Dim fp As String
        Dim fn As Short
        ' The path depends on object, type, standard and relative size, so each combination has
        ' its own file; WriteToFile builds its paths with the same call.
        fp = FileIO.GetFilePath(intObject, intObjectType, intStandardType, intSizeType)
        fn = FileIO.OpenFileForRead(fp)
        If fn = 0 Then
            Return False
        Else
            ' The result is set before reading. If ReadTable throws, the exception leaves this
            ' method after the Finally block and no value is returned.
            ReadFromFile = True
            Try
                FileIO.ReadTable(fn)
            Finally
                ' fn is a file number from OpenFileForRead. It must be released with FileClose
                ' after reading, also when a field fails to convert, or that number stays in use.
                FileClose(fn)
            End Try
        End If
    End Function
    ''' <summary>
    ''' Writes table files for both unit systems and for every type and size listed below. It builds
    ''' each path with the same GetFilePath call that ReadFromFile uses, so later reads look where
    ''' the files were written.
    ''' </summary>
    Public Sub WriteToFile(ByRef IC)

        Dim intCount As Short
        Dim enmStandardType As StandardSystem
        Dim strFilePath As String
        ' Runs twice, first for 1 and then for 2; the aliases in StandardSystem add no passes.
        For enmStandardType = StandardSystem.ANSI_English To StandardSystem.ANSI_Metric

            ' Bolt heads use two relative sizes, Standard and Heavy, so 8 types times 2 sizes
            ' gives 16 files per system.
            For intCount = 1 To 2
                strFilePath = FileIO.GetFilePath(FastenerObjects.BoltHead, BoltHeadObjects.Hex, enmStandardType, intCount)
                BoltHeads.WriteHexDimensions(strFilePath, intCount, enmStandardType)
                strFilePath = FileIO.GetFilePath(FastenerObjects.BoltHead, BoltHeadObjects.HexStruct, enmStandardType, intCount)
                BoltHeads.WriteHexStructDimensions(strFilePath, intCount, enmStandardType)
                strFilePath = FileIO.GetFilePath(FastenerObjects.BoltHead, BoltHeadObjects.Square, enmStandardType, intCount)
                BoltHeads.WriteSquareDimensions(strFilePath, intCount, enmStandardType)
                strFilePath = FileIO.GetFilePath(FastenerObjects.BoltHead, BoltHeadObjects.THead, enmStandardType, intCount)
                BoltHeads.WriteTHeadDimensions(strFilePath, intCount, enmStandardType)
                strFilePath = FileIO.GetFilePath(FastenerObjects.BoltHead, BoltHeadObjects.Round, enmStandardType, intCount)
                BoltHeads.WriteRoundDimensions(strFilePath, intCount, enmStandardType)
                strFilePath = FileIO.GetFilePath(FastenerObjects.BoltHead, BoltHeadObjects.RoundSquare, enmStandardType, intCount)
                BoltHeads.WriteRoundSquareDimensions(strFilePath, intCount, enmStandardType)
                strFilePath = FileIO.GetFilePath(FastenerObjects.BoltHead, BoltHeadObjects.Countersunk, enmStandardType, intCount)
                BoltHeads.WriteCSunkDimensions(strFilePath, intCount, enmStandardType)
                strFilePath = FileIO.GetFilePath(FastenerObjects.BoltHead, BoltHeadObjects.RoundFin, enmStandardType, intCount)
                BoltHeads.WriteRoundFinDimensions(strFilePath, intCount, enmStandardType)
            Next
            ' Nuts use sizes 1 to 3, Jam to Heavy, for the eight handled nut types, which gives 24
            ' files per system.
            For intCount = 1 To 3
                strFilePath = FileIO.GetFilePath(FastenerObjects.Nut, NutObjects.Standard, enmStandardType, intCount)
                Nuts.WriteStandardDimensions(strFilePath, intCount, enmStandardType)
                strFilePath = FileIO.GetFilePath(FastenerObjects.Nut, NutObjects.WasherFace, enmStandardType, intCount)
                Nuts.WriteWasherFaceDimensions(strFilePath, intCount, enmStandardType)
                strFilePath = FileIO.GetFilePath(FastenerObjects.Nut, NutObjects.InsertLocking, enmStandardType, intCount)
                Nuts.WriteInsertLockingDimensions(strFilePath, intCount, enmStandardType)
                strFilePath = FileIO.GetFilePath(FastenerObjects.Nut, NutObjects.SelfLocking, enmStandardType, intCount)
                Nuts.WriteSelfLockingDimensions(strFilePath, intCount, enmStandardType)
                strFilePath = FileIO.GetFilePath(FastenerObjects.Nut, NutObjects.Square, enmStandardType, intCount)
                Nuts.WriteSquareDimensions(strFilePath, intCount, enmStandardType)
                strFilePath = FileIO.GetFilePath(FastenerObjects.Nut, NutObjects.SlottedCastle, enmStandardType, intCount)
                Nuts.WriteSlottedCastleDimensions(strFilePath, intCount, enmStandardType)
                strFilePath = FileIO.GetFilePath(FastenerObjects.Nut, NutObjects.Dome, enmStandardType, intCount)
                Nuts.WriteDomeDimensions(strFilePath, intCount, enmStandardType)
                strFilePath = FileIO.GetFilePath(FastenerObjects.Nut, NutObjects.Wing, enmStandardType, intCount)
                Nuts.WriteWingDimensions(strFilePath, intCount, enmStandardType)
            Next
            ' Washers use sizes 1 to 3 for all nine washer types, which gives 27 files per system.
            For intCount = 1 To 3
                strFilePath = FileIO.GetFilePath(FastenerObjects.Washer, WasherObjects.Plain, enmStandardType, intCount)
                Washers.WritePlainDimensions(strFilePath, intCount, enmStandardType)
                strFilePath = FileIO.GetFilePath(FastenerObjects.Washer, WasherObjects.Chamfered, enmStandardType, intCount)
                Washers.WriteChamferedDimensions(strFilePath, intCount, enmStandardType)
                strFilePath = FileIO.GetFilePath(FastenerObjects.Washer, WasherObjects.SingleCoil, enmStandardType, intCount)
                Washers.WriteSingleCoilDimensions(strFilePath, intCount, enmStandardType)
                strFilePath = FileIO.GetFilePath(FastenerObjects.Washer, WasherObjects.DoubleCoil, enmStandardType, intCount)
                Washers.WriteDoubleCoilDimensions(strFilePath, intCount, enmStandardType)
                strFilePath = FileIO.GetFilePath(FastenerObjects.Washer, WasherObjects.RoundTaper, enmStandardType, intCount)
                Washers.WriteRoundTaperDimensions(strFilePath, intCount, enmStandardType)
                strFilePath = FileIO.GetFilePath(FastenerObjects.Washer, WasherObjects.ExternalTeeth, enmStandardType, intCount)
                Washers.WriteExternalTeethDimensions(strFilePath, intCount, enmStandardType)
                strFilePath = FileIO.GetFilePath(FastenerObjects.Washer, WasherObjects.InternalTeeth, enmStandardType, intCount)
                Washers.WriteInternalTeethDimensions(strFilePath, intCount, enmStandardType)
                strFilePath = FileIO.GetFilePath(FastenerObjects.Washer, WasherObjects.Crinkle, enmStandardType, intCount)
                Washers.WriteCrinkleDimensions(strFilePath, intCount, enmStandardType)
                strFilePath = FileIO.GetFilePath(FastenerObjects.Washer, WasherObjects.Square, enmStandardType, intCount)
                Washers.WriteSquareDimensions(strFilePath, intCount, enmStandardType)
            Next
            ' From here on, pins, rings and screw heads are written once per unit system, and
            ' their write routines take only the path and the system.
            strFilePath = FileIO.GetFilePath(FastenerObjects.Pin, PinObjects.Parallel, enmStandardType, intCount)
            Pins.WriteParallelDimensions(strFilePath, enmStandardType)
            strFilePath = FileIO.GetFilePath(FastenerObjects.Pin, PinObjects.Cotter, enmStandardType, intCount)
            Pins.WriteCotterDimensions(strFilePath, enmStandardType)
            strFilePath = FileIO.GetFilePath(FastenerObjects.Pin, PinObjects.Taper, enmStandardType, intCount)
            Pins.WriteTaperDimensions(strFilePath, enmStandardType)
            strFilePath = FileIO.GetFilePath(FastenerObjects.Pin, PinObjects.SpringTension, enmStandardType, intCount)
            Pins.WriteSpringDimensions(strFilePath, enmStandardType)
            strFilePath = FileIO.GetFilePath(FastenerObjects.Pin, PinObjects.Grooved, enmStandardType, intCount)
            Pins.WriteGroovedDimensions(strFilePath, enmStandardType)
            strFilePath = FileIO.GetFilePath(FastenerObjects.Ring, RingObjects.External, enmStandardType, intCount)
            Rings.WriteExternalDimensions(strFilePath, enmStandardType)
            strFilePath = FileIO.GetFilePath(FastenerObjects.Ring, RingObjects.LugExternal, enmStandardType, intCount)
            Rings.WriteLugExternalDimensions(strFilePath, enmStandardType)
            strFilePath = FileIO.GetFilePath(FastenerObjects.Ring, RingObjects.Internal, enmStandardType, intCount)
            Rings.WriteInternalDimensions(strFilePath, enmStandardType)
            strFilePath = FileIO.GetFilePath(FastenerObjects.Ring, RingObjects.ERing, enmStandardType, intCount)
            Rings.WriteERingDimensions(strFilePath, enmStandardType)
            strFilePath = FileIO.GetFilePath(FastenerObjects.Ring, RingObjects.InternalSelfLocking, enmStandardType, intCount)
            Rings.WriteInternalSelfLockingDimensions(strFilePath, enmStandardType)
            strFilePath = FileIO.GetFilePath(FastenerObjects.Ring, RingObjects.ExternalSelfLocking, enmStandardType, intCount)
            Rings.WriteExternalSelfLockingDimensions(strFilePath, enmStandardType)
            strFilePath = FileIO.GetFilePath(FastenerObjects.ScrewHead, ScrewHeadObjects.Hex, enmStandardType, intCount)
            ScrewHeads.WriteHexDimensions(strFilePath, enmStandardType)
            strFilePath = FileIO.GetFilePath(FastenerObjects.ScrewHead, ScrewHeadObjects.HexWasher, enmStandardType, intCount)
            ScrewHeads.WriteHexWasherDimensions(strFilePath, enmStandardType)
            strFilePath = FileIO.GetFilePath(FastenerObjects.ScrewHead, ScrewHeadObjects.HexFlange, enmStandardType, intCount)
            ScrewHeads.WriteHexFlangeDimensions(strFilePath, enmStandardType)
            strFilePath = FileIO.GetFilePath(FastenerObjects.ScrewHead, ScrewHeadObjects.Cheese, enmStandardType, intCount)
            ScrewHeads.WriteCheeseDimensions(strFilePath, enmStandardType)
            strFilePath = FileIO.GetFilePath(FastenerObjects.ScrewHead, ScrewHeadObjects.Fillister, enmStandardType, intCount)
            ScrewHeads.WriteFillisterDimensions(strFilePath, enmStandardType)
            strFilePath = FileIO.GetFilePath(FastenerObjects.ScrewHead, ScrewHeadObjects.Pan, enmStandardType, intCount)
            ScrewHeads.WritePanDimensions(strFilePath, enmStandardType)
            strFilePath = FileIO.GetFilePath(FastenerObjects.ScrewHead, ScrewHeadObjects.Round, enmStandardType, intCount)
            ScrewHeads.WriteRoundDimensions(strFilePath, enmStandardType)
            strFilePath = FileIO.GetFilePath(FastenerObjects.ScrewHead, ScrewHeadObjects.Socket, enmStandardType, intCount)
            ScrewHeads.WriteSocketDimensions(strFilePath, enmStandardType)
            strFilePath = FileIO.GetFilePath(FastenerObjects.ScrewHead, ScrewHeadObjects.Countersunk, enmStandardType, intCount)
            ScrewHeads.WriteCountersunkDimensions(strFilePath, enmStandardType)
            strFilePath = FileIO.GetFilePath(FastenerObjects.ScrewHead, ScrewHeadObjects.Oval, enmStandardType, intCount)
            ScrewHeads.WriteOvalDimensions(strFilePath, enmStandardType)
            strFilePath = FileIO.GetFilePath(FastenerObjects.ScrewHead, ScrewHeadObjects.Thumb, enmStandardType, intCount)
            ScrewHeads.WriteThumbDimensions(strFilePath, enmStandardType)
            strFilePath = FileIO.GetFilePath(FastenerObjects.ScrewHead, ScrewHeadObjects.Wing, enmStandardType, intCount)
            ScrewHeads.WriteWingDimensions(strFilePath, enmStandardType)
        Next
    End Sub
End Class
