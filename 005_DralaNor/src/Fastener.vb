' Declares the COM-visible Fastener class, its integer-coded enumerations for fastener parts,
' heads, bodies, points, nuts, washers, pins and rings, and its OnDragDrop entry. OnDragDrop
' rejects pages whose linear units are not millimeters, then stores the hook in shared globals and
' runs OnDrop between a global object count increment and decrement. DataSource wraps one
' DataTable: AddField builds the columns, then AddRecord turns a two-dimensional array into rows.
' For some part types, AddRecord merges a list of length entries into a single range column.
Imports System.Runtime.InteropServices
Imports ICAOCommon
Imports DordaTra

''' <summary>
''' The fixed Guid and ProgId are the COM registration identity, so changing either breaks clients
''' registered against them. ClassInterfaceType.None means no class interface is generated for this
''' class's public members.
''' </summary>
<Guid("443FC003-BC02-448b-B15F-0CA5A4AB20E9"), ClassInterface(ClassInterfaceType.None), ProgId("DralaNor.Fastener")>
Public Class Fastener

    Public Enum BoltBodyTypes
        Standard = 1
        Shoulder = 2
        Reduced = 3
    End Enum

    Public Enum CrossRecesses
        Slot = 1
        Type1A = 2
        Type3 = 3
        Hex = 4
        Type2 = 5
        Type1 = 6
        None = 7
    End Enum

    ''' <summary>
    ''' The values are explicit integer codes, and 31 is not assigned. Renumbering a member changes
    ''' the integer it maps to for every caller.
    ''' </summary>
    ''' <summary>
    ''' Fastener codes of the dialog tabs, Edit.DispatchEditProcess and Utils.GetClassID.
    ''' </summary>
    Public Enum FastenerParts
        ''' <summary>
        ''' Unlike the other type enumerations here, which start at 1, this one is zero-based, so 0
        ''' is a valid part code.
        ''' </summary>
        BOLT = 0
        SCREW = 1
        NUT = 2
        WASHER = 3
        PIN = 4
        RING = 5
    End Enum

    Public Enum ClassCodes
        ''' <summary>
        ''' Tied to FastenerParts rather than a literal, so this value and FastenerParts.PIN stay
        ''' equal (4) if that member is renumbered.
        ''' </summary>
        rcPin = FastenerParts.PIN
    End Enum

    Public Enum EditTypes
        ''' <summary>
        ''' Shares FastenerParts.WASHER's value (3), so an edit type and a part code can be compared
        ''' directly.
        ''' </summary>
        EDIT_WASHER = FastenerParts.WASHER
    End Enum

    Public Enum ObjectTypes
        ''' <summary>
        ''' Also 3 through FastenerParts.WASHER, keeping object type, edit type and part code in
        ''' step for washers.
        ''' </summary>
        WASHER = FastenerParts.WASHER
    End Enum

    Public Enum HeadTypes
        Hex = 1
        HexWasher = 2
        HexFlange = 3
        HexStruct = 4
        Square = 5
        THead = 6
        Round = 7
        RoundSquare = 8
        Countersunk = 9
        RoundFin = 10
        Cheese = 11
        Fillister = 12
        Pan = 13
        Socket = 14
        Oval = 15
        Thumb = 16
        Wing = 17
        None = 18
        Plain = 19
        GBOval = 20
        RoundSunk = 21
        HexSlot = 22
        HexTwoHole = 23
        HexFlangeRoundSunk = 24
        CounterSunkSquareNeck = 25
        PlainWithShoulder = 26
        CounterSunkWithNib = 27
        HemiRoundSquareNeck = 28
        LargePlain = 29
        LargeHemiRoundSquareNeck = 30
        ''' <summary>
        ''' The sequence jumps from 30 to 32 here, so casting the integer 31 to HeadTypes gives a
        ''' value with no named member.
        ''' </summary>
        HemiRoundWithNib = 32
        SlottedCapstanB = 33
        SlottedCapstanC = 34
        EyeHead = 35
        SlottedCapstan = 36
        CounterSunkWithTwoNibs = 37
        SmallHemiRoundLowSquareNeck = 38
        HexgonSocket = 39
        StrengthHemiRoundSquareNeck = 40
        KnurledThumb = 41
        Knurled = 42
        OrthogonalEyelet = 43
        Eyelet = 44
        UShapeHead = 45
        TShapeHead = 46
        GridJointHead = 47
        WrenstHighStrengthHead = 48
        SquareSet = 49
        OblateSquareNeck = 50
        RoundWithNib = 51
        ' Bolt.vb's names for the heads it builds, by the builder each Case calls.
        Round_Washer_head_NAS6604 = RoundFin
        Hex_Round_Sunk = RoundSunk
        Countersunk_withnib_NAS6602 = CounterSunkWithNib
        Countersunk_with_nib_NAS6601 = HemiRoundSquareNeck
        Countersunk_withnib_NAS6604 = HemiRoundWithNib
    End Enum

    Public Enum NutSizes
        Jam = 1
        Standard = 2
        Heavy = 3
    End Enum

    Public Enum NutTypes
        Standard = 1
        WasherFace = 2
        InsertLocking = 3
        SelfLocking = 4
        Square = 5
        SlottedCastle = 6
        Dome = 7
        Wing = 8
        NoFillet = 9
        Flange = 10
        Quad = 11
        QuadAndFlange = 12
        InsertRoundA = 13
        InsertRoundB = 14
        SmallRound = 15
        Round = 16
        DrilledHoleInOneFaceA = 17
        DrilledHoleInOneFaceB = 18
        PinHoleInSide = 19
        SlottedRoundA = 20
        SlottedRoundB = 21
        Knurlled = 22
        Wings = 23
        Lifting = 24
        Tight = 25
        SquareWeld = 26
        HexWeld = 27
        FlatHeadRiveted = 28
        CountersunkHeadRiveted = 29
        SmallCountersunkHeadRiveted = 30
        SmallCountersunkHeadRiveted120Degree = 31
        FlatHeadHexagonRiveted = 32
        ' Nut.vb's name for the deep washer face nut, built as the insert-locking nut.
        cxiDeepWasherFaceNut = InsertLocking
        ''' <summary>
        ''' Set explicitly to 33 after the alias, because the alias sits between 32 and here and
        ''' does not advance the numbering.
        ''' </summary>
        None = 33
    End Enum

    Public Enum PinTypes
        Parallel = 1
        Cotter = 2
        Taper = 3
        SpringTension = 4
        Grooved = 5
    End Enum

    Public Enum PointTypes
        Flat = 1
        Chamfered = 2
        Round = 3
        Cone = 4
        SelfTapping = 5
        None = 6
    End Enum

    Public Enum RingTypes
        External = 1
        LugExternal = 2
        Internal = 3
        ERing = 4
        InternalSelfLock = 5
        ExternalSelfLock = 6
        ForAxile = 7
        LockRing = 8
        In_External = 9
        Ringent = 10
        IronLock = 11
    End Enum

    ''' <summary>
    ''' Values 1 to 3 carry the same names and numbers as BoltBodyTypes, while 4 and above exist
    ''' only for screws.
    ''' </summary>
    Public Enum ScrewBodyTypes
        Standard = 1
        Shoulder = 2
        Reduced = 3
        NoBody = 4
        FourSegments = 5
        WaistedShank = 6
        Knurled = 7
        SlotedSetWithConePoint = 8
        SlotedSetWithFlatPoint = 9
        SlotedSetWithCupPoint = 10
        SlotedSetWithLongDogPoint = 11
        SlotedSetWithLongDogPointAndRoundedEnd = 12
    End Enum

    Public Enum TransferToDrawingFlags
        ''' <summary>
        ''' The two values occupy separate bits, so a combined value of 3 still lets each be tested
        ''' with And.
        ''' </summary>
        TransferCosmeticThreads = 1
        TransferCallout = 2
    End Enum

    Public Enum WasherSizes
        Narrow = 1
        Regular = 2
        Wide = 3
    End Enum

    Public Enum WasherTypes
        Plain = 1
        Chamfered = 2
        SingleCoil = 3
        DoubleCoil = 4
        RoundTaper = 5
        ExternalTeeth = 6
        InternalTeeth = 7
        Crinkle = 8
        Square = 9
        None = 10
        Lug = 11
        Ringent = 12
        ForNut = 13
        ''' <summary>
        ''' An alias of Crinkle with the value 8, not a ninth washer shape; 8 matches both names.
        ''' </summary>
        CRINKLE2 = Crinkle
    End Enum

    Public Sub OnDragDrop(ByVal pDragDropHook As Object)
        ' Called first, before any My.Resources string is read, including the error message below.
        Call ICSystemUtils.SetUiCulture()

        ' Cleared even when the unit check below exits early, so no dialog instance survives from
        ' an earlier drop.
        g_pDlgInstance = Nothing
        ' The parameter is typed Object, so Application, Page and UnitsEx are resolved by late
        ' binding at run time.
        objApp = pDragDropHook.Application
        objPage = pDragDropHook.Page
        ' Only millimeter pages proceed. On any other unit the method returns before storing the
        ' hook or touching the object count, so nothing needs undoing.
        If objPage.UnitsEx(EyeUnitTypes.eyeUnitsExLinear) <> EyeUnits.eyeUnitMillimeters Then
            System.Windows.Forms.MessageBox.Show(My.Resources.IDS_ERROR_MM_UNIT_ONLY, My.Resources.IDS_ERROR_MM_UNIT_ONLY, System.Windows.Forms.MessageBoxButtons.OK,
                System.Windows.Forms.MessageBoxIcon.Information)
            Exit Sub
        End If

        ' Stored globally so that OnDrop and the code it calls can reach the hook without it being
        ' passed along.
        Globals_Renamed.pDragDropHook = pDragDropHook
        ' Reset to 0 for each drop so that a diameter left from an earlier fastener does not carry
        ' into this one.
        Diameter = 0
        IncrementGlobalObjectCount()

        ' Set to False before OnDrop runs, so the drop proceeds with the editing flag cleared.
        blnEditingFastener = False

        OnDrop(pDragDropHook)
        ' Pairs with the increment above. The count drops and objects are released only after
        ' OnDrop has returned.
        DecrementGlobalObjectCount()
        CleanupObjects()
    End Sub
End Class


Public Class DataSource
    ''' <summary>
    ''' Created once in the constructor and never reassigned, so every method and every caller of
    ''' GetDataTable work on one table.
    ''' </summary>
    Private m_DataTable As System.Data.DataTable

    Public Sub New()
        m_DataTable = New System.Data.DataTable
    End Sub

    Public Function GetDataTable() As System.Data.DataTable
        ' Returns the live table rather than a copy, so rows added later appear to anyone already
        ' holding it.
        GetDataTable = m_DataTable
    End Function

    Public Sub AddField(ByRef str As String)
        ' Adds a column with the given name and the default String data type. A name already in
        ' the table makes Columns.Add throw DuplicateNameException.
        m_DataTable.Columns.Add(str)
    End Sub


    Public Sub AddRecord(ByRef varData(,) As Object)
        Dim iNumCol As Short
        Dim iNumRow As Short
        Dim i As Short, j As Short
        Dim drDataRow As System.Data.DataRow

        ' Short conversions throw OverflowException above 32767 columns.
        iNumCol = CShort(m_DataTable.Columns.Count)
        iNumRow = CShort(UBound(varData, 2))

        ' Assumes the second dimension starts at 0. For example, a 3-column table accepts
        ' varData(4, 2), since UBound is 2 and 2 + 1 = 3, and adds 5 rows. On any mismatch it
        ' returns without adding a row.
        If iNumCol <> (iNumRow + 1) Then
            Exit Sub
        End If

        For i = LBound(varData, 1) To UBound(varData, 1)
            drDataRow = m_DataTable.NewRow
            For j = LBound(varData, 2) To UBound(varData, 2)
                ' Each cell is stored as trimmed text, whatever type the array held.
                drDataRow.Item(j) = Trim(CStr(varData(i, j)))
            Next j
            m_DataTable.Rows.Add(drDataRow)
        Next i
    End Sub

    ''' <summary>
    ''' Builds rows whose column iBtnCol holds a length range taken from LenData(i, *) instead of a
    ''' varData value. m_PartType picks the layout, and a value other than 0 to 4 adds no rows.
    ''' There is no column-count check here, so the table must already have a column for every index
    ''' written, or DataRow.Item throws.
    ''' </summary>
    Public Sub AddRecord(ByRef varData(,) As Object, ByRef LenData(,) As String, ByRef iBtnCol As Short)
        Dim i As Short, j As Short
        Dim drDataRow As System.Data.DataRow

        Dim Len_Renamed As Object
        Dim LenStr As String
        Dim LenStrPos As Object
        Dim LenCnt As Short

        Select Case CShort(m_PartType)
            Case 0
                For i = LBound(varData, 1) To UBound(varData, 1)
                    drDataRow = m_DataTable.NewRow
                    ' Runs one past varData's last column, because the range column is inserted.
                    ' With varData columns 0 to 3 and iBtnCol 2, table columns 0 and 1 take
                    ' varData 0 and 1, column 2 takes the range, and columns 3 and 4 take varData
                    ' 2 and 3.
                    For j = LBound(varData, 2) To UBound(varData, 2) + 1
                        If j < iBtnCol Then
                            drDataRow.Item(j) = Trim(CStr(varData(i, j)))
                        ElseIf j = iBtnCol Then
                            Len_Renamed = Trim(LenData(i, 0))
                            ' Keeps only the text between the first "(" and the last character.
                            ' For example, "L(12)" has "(" at position 2, Right keeps 5 - 2 = 3
                            ' characters, "12)", and Left drops the ")" to give "12". Text ending
                            ' right at "(" would pass a length of -1 to Left, which throws.
                            LenStrPos = InStr(Len_Renamed, "(")
                            If LenStrPos > 0 Then
                                Len_Renamed = Trim(Right(CStr(Len_Renamed), CInt(Len(Len_Renamed) - LenStrPos)))
                                Len_Renamed = Trim(Left(CStr(Len_Renamed), Len(Len_Renamed) - 1))
                            End If

                            LenStr = Trim(LenData(i, 0))
                            LenCnt = 0
                            ' Stops at the first empty entry, or one past the last index if none
                            ' is empty. LenCnt - 1 is then the last filled entry before any gap,
                            ' clamped to 0.
                            Do While LenStr <> ""
                                LenCnt = LenCnt + 1
                                If LenCnt > UBound(LenData, 2) Then Exit Do
                                LenStr = Trim(LenData(i, LenCnt))
                            Loop
                            ' Example: entries "a(8)", "b(10)", "c(16)", "" stop LenCnt at 3, so
                            ' index 2 gives "16" and the cell reads "8 ~ 16". A single entry gives
                            ' "8 ~ 8". An empty first entry leaves LenCnt at 0 and the cell empty.
                            LenStr = Trim(LenData(i, Math.Max(LenCnt - 1, 0)))
                            If LenStr <> "" Then
                                LenStrPos = InStr(LenStr, "(")
                                If LenStrPos > 0 Then
                                    LenStr = Trim(Right(LenStr, CInt(Len(LenStr) - LenStrPos)))
                                    LenStr = Trim(Left(LenStr, Len(LenStr) - 1))
                                End If

                                ' Len_Renamed is an Object holding a String, so + concatenates
                                ' here.
                                drDataRow.Item(j) = Trim(CStr(Len_Renamed + " ~ " + LenStr))
                            Else
                                drDataRow.Item(j) = Trim(CStr(Len_Renamed))
                            End If

                        Else
                            drDataRow.Item(j) = Trim(CStr(varData(i, j - 1)))
                        End If
                    Next j
                    m_DataTable.Rows.Add(drDataRow)
                Next i

            ' Same layout as case 0, with one more column than varData and the columns after
            ' iBtnCol shifted right by one.
            Case 1
                For i = LBound(varData, 1) To UBound(varData, 1)
                    drDataRow = m_DataTable.NewRow

                    For j = LBound(varData, 2) To UBound(varData, 2) + 1

                        If j < iBtnCol Then
                            drDataRow.Item(j) = Trim(CStr(varData(i, j)))
                        ElseIf j = iBtnCol Then
                            Len_Renamed = Trim(LenData(i, 0))
                            LenStrPos = InStr(Len_Renamed, "(")
                            If LenStrPos > 0 Then
                                Len_Renamed = Trim(Right(CStr(Len_Renamed), CInt(Len(Len_Renamed) - LenStrPos)))
                                Len_Renamed = Trim(Left(CStr(Len_Renamed), Len(Len_Renamed) - 1))
                            End If

                            LenStr = Trim(LenData(i, 0))
                            LenCnt = 0
                            Do While LenStr <> ""
                                LenCnt = LenCnt + 1
                                If LenCnt > UBound(LenData, 2) Then Exit Do
                                LenStr = Trim(LenData(i, LenCnt))
                            Loop
                            LenStr = Trim(LenData(i, Math.Max(LenCnt - 1, 0)))
                            If LenStr <> "" Then
                                LenStrPos = InStr(LenStr, "(")
                                If LenStrPos > 0 Then
                                    LenStr = Trim(Right(LenStr, CInt(Len(LenStr) - LenStrPos)))
                                    LenStr = Trim(Left(LenStr, Len(LenStr) - 1))
                                End If

                                drDataRow.Item(j) = Trim(CStr(Len_Renamed + " ~ " + LenStr))
                            Else
                                drDataRow.Item(j) = Trim(CStr(Len_Renamed))
                            End If

                        Else
                            drDataRow.Item(j) = Trim(CStr(varData(i, j - 1)))
                        End If
                    Next j
                    m_DataTable.Rows.Add(drDataRow)
                Next i

            Case 2
                For i = LBound(varData, 1) To UBound(varData, 1)
                    drDataRow = m_DataTable.NewRow

                    ' Unlike cases 0 and 1, the loop stops at varData's last index. Columns after
                    ' iBtnCol still read j - 1, so the table gets varData's column count and
                    ' varData's last column is never read.
                    For j = LBound(varData, 2) To UBound(varData, 2)
                        ' A negative iBtnCol disables the range column, and every varData column
                        ' is copied straight across.
                        If j < iBtnCol Or iBtnCol < 0 Then
                            drDataRow.Item(j) = Trim(CStr(varData(i, j)))
                        ElseIf j = iBtnCol Then
                            Len_Renamed = Trim(LenData(i, 0))
                            LenStrPos = InStr(Len_Renamed, "(")
                            If LenStrPos > 0 Then
                                Len_Renamed = Trim(Right(CStr(Len_Renamed), CInt(Len(Len_Renamed) - LenStrPos)))
                                Len_Renamed = Trim(Left(CStr(Len_Renamed), Len(Len_Renamed) - 1))
                            End If

                            LenStr = Trim(LenData(i, 0))
                            LenCnt = 0
                            Do While LenStr <> ""
                                LenCnt = LenCnt + 1
                                If LenCnt > UBound(LenData, 2) Then Exit Do
                                LenStr = Trim(LenData(i, LenCnt))
                            Loop
                            LenStr = Trim(LenData(i, Math.Max(LenCnt - 1, 0)))
                            If LenStr <> "" Then
                                LenStrPos = InStr(LenStr, "(")
                                If LenStrPos > 0 Then
                                    LenStr = Trim(Right(LenStr, CInt(Len(LenStr) - LenStrPos)))
                                    LenStr = Trim(Left(LenStr, Len(LenStr) - 1))
                                End If

                                drDataRow.Item(j) = Trim(CStr(Len_Renamed + " ~ " + LenStr))
                            Else
                                drDataRow.Item(j) = Trim(CStr(Len_Renamed))
                            End If

                        Else
                            drDataRow.Item(j) = Trim(CStr(varData(i, j - 1)))
                        End If
                    Next j
                    m_DataTable.Rows.Add(drDataRow)
                Next i

            Case 3
                For i = LBound(varData, 1) To UBound(varData, 1)
                    drDataRow = m_DataTable.NewRow

                    For j = LBound(varData, 2) To UBound(varData, 2)
                        ' Same layout as case 2: a negative iBtnCol copies every column unchanged,
                        ' otherwise column iBtnCol takes the range.
                        If j < iBtnCol Or iBtnCol < 0 Then
                            drDataRow.Item(j) = Trim(CStr(varData(i, j)))
                        ElseIf j = iBtnCol Then 'button column
                            Len_Renamed = Trim(LenData(i, 0))
                            LenStrPos = InStr(Len_Renamed, "(")
                            If LenStrPos > 0 Then
                                Len_Renamed = Trim(Right(CStr(Len_Renamed), CInt(Len(Len_Renamed) - LenStrPos)))
                                Len_Renamed = Trim(Left(CStr(Len_Renamed), Len(Len_Renamed) - 1))
                            End If

                            LenStr = Trim(LenData(i, 0))
                            LenCnt = 0
                            Do While LenStr <> ""
                                LenCnt = LenCnt + 1
                                If LenCnt > UBound(LenData, 2) Then Exit Do
                                LenStr = Trim(LenData(i, LenCnt))
                            Loop
                            LenStr = Trim(LenData(i, Math.Max(LenCnt - 1, 0)))
                            If LenStr <> "" Then
                                LenStrPos = InStr(LenStr, "(")
                                If LenStrPos > 0 Then
                                    LenStr = Trim(Right(LenStr, CInt(Len(LenStr) - LenStrPos)))
                                    LenStr = Trim(Left(LenStr, Len(LenStr) - 1))
                                End If

                                drDataRow.Item(j) = Trim(CStr(Len_Renamed + " ~ " + LenStr))
                            Else
                                drDataRow.Item(j) = Trim(CStr(Len_Renamed))
                            End If
                        Else
                            drDataRow.Item(j) = Trim(CStr(varData(i, j - 1)))
                        End If

                    Next j
                    m_DataTable.Rows.Add(drDataRow)
                Next i

            Case 4
                ' A straight copy: LenData and iBtnCol are ignored, as in the single-argument
                ' overload, but without its column-count check.
                For i = LBound(varData, 1) To UBound(varData, 1)
                    drDataRow = m_DataTable.NewRow
                    For j = LBound(varData, 2) To UBound(varData, 2)
                        drDataRow.Item(j) = Trim(CStr(varData(i, j)))
                    Next j
                    m_DataTable.Rows.Add(drDataRow)
                Next i

        End Select
    End Sub

    Public Sub UpdateAfterAddField()

    End Sub

    Public Sub Update()

    End Sub

    ''' <summary>
    ''' m_DataTable is not replaced, so GetDataTable keeps returning this same instance, now emptied.
    ''' </summary>
    Public Sub Clear()
        ' Reset removes the columns as well as the rows, so AddField must be called again before
        ' AddRecord. Until then the single-argument overload sees 0 columns and adds nothing.
        m_DataTable.Reset()
    End Sub

End Class
