' Reads and writes the shared Dimensions.dblDimensionsTable as comma-separated text, and builds
' the paths of the fastener data files. A caller gets a path from GetFilePath, opens it with
' OpenFileForWrite or OpenFileForRead to get a VB file number (0 on failure), and then hands that
' number to WriteTable or ReadTable. None of these methods closes the file, so the caller must do
' it. The table is 1-based: the first index is the column and the second is the row, and index 0
' of each dimension is left unused.
Imports ICAOCommon
Module FileIO

    ''' <summary>
    ''' Creates every missing folder on the path, then opens the file for output, which replaces any
    ''' existing content. It returns the file number, or 0 if the open fails.
    ''' </summary>
    Public Function OpenFileForWrite(ByRef szPath As String) As Short
        On Error Resume Next
        Dim iFile As Short, iChar As Short
        Dim szLeft As String

        ' The search starts at character 4 so that a drive root such as "C:\" is never passed to
        ' MkDir. For "C:\a\b\f.txt" the loop finds backslashes at 5 and 7, calls MkDir on "C:\a\"
        ' and then "C:\a\b\", and stops because no backslash follows. MkDir errors, such as a
        ' folder that already exists, are ignored by Resume Next.
        iChar = InStr(4, szPath, "\")
        Do While iChar <> 0
            szLeft = Left(szPath, iChar)
            MkDir(szLeft)
            iChar = InStr(iChar + 1, szPath, "\")
        Loop
        ' From here on, any error jumps to L0 so that a failed open returns 0 instead of
        ' continuing silently.
        On Error GoTo L0
        iFile = FreeFile()
        FileOpen(iFile, szPath, OpenMode.Output)

        OpenFileForWrite = iFile
        Exit Function
L0:
        OpenFileForWrite = 0
    End Function
    
    ''' <summary>
    ''' Opens an existing file for input. It returns the file number, or 0 on any error, such as a
    ''' missing file.
    ''' </summary>
    Public Function OpenFileForRead(ByRef szPath As String) As Short
        On Error GoTo L0
        Dim iFile As Short

        iFile = FreeFile()
        FileOpen(iFile, szPath, OpenMode.Input)
        
        OpenFileForRead = iFile
        Exit Function
L0:
        OpenFileForRead = 0
    End Function
    
    ''' <summary>
    ''' Writes one text line per row (second index) and one comma-separated field per column (first
    ''' index), starting both at 1. Its output is the format ReadTable parses back into the same
    ''' table.
    ''' </summary>
    Public Sub WriteTable(ByRef lFile As Short)
        Dim iINdex As Short, jINdex As Short
        Dim szValue As String
        
        For jINdex = 1 To UBound(Dimensions.dblDimensionsTable, 2)
            For iINdex = 1 To UBound(Dimensions.dblDimensionsTable, 1)
                ' The format always shows at least one integer digit and one decimal, and up to
                ' eight decimals. For example, 0.5 becomes "0.5" and 12 becomes "12.0".
                szValue = String.Format("{0:##0.0#######}", Dimensions.dblDimensionsTable(iINdex, jINdex))
                ' Under a culture whose decimal separator is a comma, the number would otherwise
                ' contain a comma and be split into two fields by ReadTable.
                szValue = Replace(szValue, ",", ".")
                ' A comma goes after every field except the last column, so a line never ends with
                ' a separator.
                If iINdex < UBound(Dimensions.dblDimensionsTable, 1) Then szValue = szValue & ","
                ' TAB pads each field to start 20 columns after the previous one, so columns line
                ' up in the file but fields may carry leading spaces.
                Print(lFile, TAB((iINdex - 1) * 20), szValue)
            Next iINdex
            PrintLine(lFile)
        Next jINdex
    End Sub

    ''' <summary>
    ''' Reads the whole file into a newly sized Dimensions.dblDimensionsTable. Lines starting with
    ''' "\\", "//" or "'" are skipped. The column count is taken from the first data line. It
    ''' returns True once end of file is reached.
    ''' </summary>
    Public Function ReadTable(ByRef lFile As Short) As Boolean
        Dim szBuff As String
        
        Do While Not EOF(lFile)
            ' Locals declared inside a VB loop keep their values between iterations, so iINdex
            ' keeps counting rows and iColumns keeps the first line's width.
            Dim iINdex As Short, iColumns As Short, jINdex As Short
            Dim szParts() As String
            
            szBuff = LineInput(lFile)
            
            'Allow comments in table files
            If Left(szBuff, 2) <> "\\" And Left(szBuff, 2) <> "//" And Left(szBuff, 1) <> "'" Then
                iINdex = iINdex + 1
                
                ' For example, "0.25,0.5,0.75" splits into three parts, so iColumns becomes 3 on
                ' the first data line.
                szParts = Split(szBuff, ",")
                If iINdex = 1 Then
                    iColumns = UBound(szParts) + 1 ' number of columns in the table
                    ' For the first line, ReDim without Preserve discards any earlier table and
                    ' sizes it to (iColumns, 1), giving indices 1..iColumns and row 1.
                    ReDim Dimensions.dblDimensionsTable(iColumns, iINdex) ' expand the size
                Else
                    ' ReDim Preserve can only grow the last dimension, which is why rows are
                    ' stored in the second index.
                    ReDim Preserve Dimensions.dblDimensionsTable(iColumns, iINdex) 'expand the size
                End If
                For jINdex = 1 To iColumns
                    ' Field jINdex-1 of the split goes to column jINdex, keeping the 1-based
                    ' layout WriteTable writes. The text is converted implicitly to Double.
                    Dimensions.dblDimensionsTable(jINdex, iINdex) = szParts(jINdex - 1)
                Next jINdex
            End If
        Loop
        ReadTable = True
    End Function

    ''' <summary>
    ''' Sets a type label and a units note for the two ANSI systems. Any other value leaves both
    ''' ByRef strings unchanged. The type label begins with "//", which ReadTable treats as a
    ''' comment line.
    ''' </summary>
    Public Sub GetUnitStrings(ByRef stdType As FastenerStandards.StandardSystem, ByRef strType As String, ByRef strUnits As String)
        If stdType = FastenerStandards.StandardSystem.ANSI_English Then
            strType = "//ANSI English "
            strUnits = " (ALL MEASUREMENTS IN INCHES)"
        ElseIf stdType = FastenerStandards.StandardSystem.ANSI_Metric Then
            strType = "//ANSI Metric "
            strUnits = " (ALL MEASUREMENTS IN MILLIMETERS)"
        End If
    End Sub
    
    ''' <summary>
    ''' Builds the full path of a fastener data file as data root, then system folder, then object
    ''' folder, then type name with an optional size suffix and ".txt". An object type with no match
    ''' leaves the name empty, giving just the suffix, such as "_Standard.txt". An unmatched object
    ''' returns only the system folder.
    ''' </summary>
    Public Function GetFilePath(ByRef intObject As Short, ByRef intObjectType As Short, ByRef stdType As FastenerStandards.StandardSystem, Optional ByRef intSizeType As Short = 0, Optional ByRef pAppUtils As AppUtils = Nothing) As String
        Dim strPath As String
        Dim strFile As String = String.Empty
        
        ' Because the parameter is ByRef, the AppUtils created here is handed back through the
        ' caller's variable when one was passed.
        If pAppUtils Is Nothing Then
            pAppUtils = New AppUtils()
        End If
        
        ' Only ANSI_English selects the English folder. Every other system value falls through to
        ' ANSI_Metric. SysAppDataPath is concatenated directly, so it must end with a separator.
        If stdType = FastenerStandards.StandardSystem.ANSI_English Then
            strPath = pAppUtils.SysAppDataPath & "FastenerData\ANSI_English\"
        Else
            strPath = pAppUtils.SysAppDataPath & "FastenerData\ANSI_Metric\"
        End If
        
        Select Case intObject
            Case FastenerStandards.FastenerObjects.BoltHead
                strPath = strPath & "Bolts\"
                Select Case intObjectType
                    Case FastenerStandards.BoltHeadObjects.Hex
                        strFile = "Hex"
                    Case FastenerStandards.BoltHeadObjects.HexStruct
                        strFile = "HexStruct"
                    Case FastenerStandards.BoltHeadObjects.Square
                        strFile = "Square"
                    Case FastenerStandards.BoltHeadObjects.THead
                        strFile = "THead"
                    Case FastenerStandards.BoltHeadObjects.Round
                        strFile = "Round"
                    Case FastenerStandards.BoltHeadObjects.RoundSquare
                        strFile = "RoundSquare"
                    Case FastenerStandards.BoltHeadObjects.Countersunk
                        strFile = "Countersunk"
                    Case FastenerStandards.BoltHeadObjects.RoundFin
                        strFile = "RoundFin"
                End Select
                
                ' Bolt heads have only two sizes. Any size type other than Standard, including the
                ' default 0 if that is not Standard, gives "_Heavy".
                If intSizeType = FastenerStandards.StandardHeadSizes.Standard Then
                    strFile = strFile & "_Standard.txt"
                Else
                    strFile = strFile & "_Heavy.txt"
                End If

            Case FastenerStandards.FastenerObjects.Nut
                strPath = strPath & "Nuts\"
                Select Case intObjectType
                    Case FastenerStandards.NutObjects.Standard
                        strFile = "Standard"
                    Case FastenerStandards.NutObjects.WasherFace
                        strFile = "WasherFace"
                    Case FastenerStandards.NutObjects.InsertLocking
                        strFile = "InsertLocking"
                    Case FastenerStandards.NutObjects.SelfLocking
                        strFile = "SelfLocking"
                    Case FastenerStandards.NutObjects.Square
                        strFile = "Square"
                    Case FastenerStandards.NutObjects.SlottedCastle
                        strFile = "SlottedCastle"
                    Case FastenerStandards.NutObjects.Dome
                        strFile = "Dome"
                    Case FastenerStandards.NutObjects.Wing
                        strFile = "Wing"
                End Select
                
                ' Nuts check Jam first, then Standard, and any other value gives "_Heavy".
                If (intSizeType = FastenerStandards.StandardNutSizes.Jam) Then
                        strFile = strFile & "_Jam.txt"
                ElseIf (intSizeType = FastenerStandards.StandardNutSizes.Standard) Then
                        strFile = strFile & "_Standard.txt"
                Else
                        strFile = strFile & "_Heavy.txt"
                End If

            Case FastenerStandards.FastenerObjects.Washer
                strPath = strPath & "Washers\"
                Select Case intObjectType
                    Case FastenerStandards.WasherObjects.Plain
                        strFile = "Plain"
                    Case FastenerStandards.WasherObjects.Chamfered
                        strFile = "Chamfered"
                    Case FastenerStandards.WasherObjects.SingleCoil
                        strFile = "SingleCoil"
                    Case FastenerStandards.WasherObjects.DoubleCoil
                        strFile = "DoubleCoil"
                    Case FastenerStandards.WasherObjects.RoundTaper
                        strFile = "RoundTaper"
                    Case FastenerStandards.WasherObjects.ExternalTeeth
                        strFile = "ExternalTeeth"
                    Case FastenerStandards.WasherObjects.InternalTeeth
                        strFile = "InternalTeeth"
                    Case FastenerStandards.WasherObjects.Crinkle
                        strFile = "Crinkle"
                    Case FastenerStandards.WasherObjects.Square
                        strFile = "Square"
                End Select
                
                ' Washers check Narrow, then Regular, and any other value gives "_Wide".
                If (intSizeType = FastenerStandards.StandardWasherSizes.Narrow) Then
                        strFile = strFile & "_Narrow.txt"
                ElseIf (intSizeType = FastenerStandards.StandardWasherSizes.Regular) Then
                        strFile = strFile & "_Regular.txt"
                Else
                        strFile = strFile & "_Wide.txt"
                End If
                
            Case FastenerStandards.FastenerObjects.Pin
                strPath = strPath & "Pins\"
                Select Case intObjectType
                    Case FastenerStandards.PinObjects.Parallel
                        strFile = "Parallel"
                    Case FastenerStandards.PinObjects.Cotter
                        strFile = "Cotter"
                    Case FastenerStandards.PinObjects.Taper
                        strFile = "Taper"
                    Case FastenerStandards.PinObjects.SpringTension
                        strFile = "SpringTension"
                    Case FastenerStandards.PinObjects.Grooved
                        strFile = "Grooved"
                End Select
                ' Pins, rings and screws have no size variants, so intSizeType is ignored for
                ' them.
                strFile = strFile & ".txt"

            Case FastenerStandards.FastenerObjects.Ring
                strPath = strPath & "Rings\"
                Select Case intObjectType
                    Case FastenerStandards.RingObjects.External
                        strFile = "External"
                    Case FastenerStandards.RingObjects.LugExternal
                        strFile = "LugExternal"
                    Case FastenerStandards.RingObjects.Internal
                        strFile = "Internal"
                    Case FastenerStandards.RingObjects.ERing
                        strFile = "ERing"
                    Case FastenerStandards.RingObjects.Spiral
                        strFile = "Spiral"
                    Case FastenerStandards.RingObjects.InternalSelfLocking
                        strFile = "InternalSelfLocking"
                    Case FastenerStandards.RingObjects.ExternalSelfLocking
                        strFile = "ExternalSelfLocking"
                End Select
                strFile = strFile & ".txt"
                
            Case FastenerStandards.FastenerObjects.ScrewHead
                strPath = strPath & "Screws\"
                Select Case intObjectType
                    Case FastenerStandards.ScrewHeadObjects.Hex
                        strFile = "Hex"
                    Case FastenerStandards.ScrewHeadObjects.HexWasher
                        strFile = "HexWasher"
                    Case FastenerStandards.ScrewHeadObjects.HexFlange
                        strFile = "HexFlange"
                    Case FastenerStandards.ScrewHeadObjects.Cheese
                        strFile = "Cheese"
                    Case FastenerStandards.ScrewHeadObjects.Fillister
                        strFile = "Fillister"
                    Case FastenerStandards.ScrewHeadObjects.Pan
                        strFile = "Pan"
                    Case FastenerStandards.ScrewHeadObjects.Round
                        strFile = "Round"
                    Case FastenerStandards.ScrewHeadObjects.Socket
                        strFile = "Socket"
                    Case FastenerStandards.ScrewHeadObjects.Countersunk
                        strFile = "Countersunk"
                    Case FastenerStandards.ScrewHeadObjects.Oval
                        strFile = "Oval"
                    Case FastenerStandards.ScrewHeadObjects.Thumb
                        strFile = "Thumb"
                    Case FastenerStandards.ScrewHeadObjects.Wing
                        strFile = "Wing"
                End Select
                strFile = strFile & ".txt"
                
        End Select
        
        ' For example, an English Hex bolt head of Standard size gives SysAppDataPath &
        ' "FastenerData\ANSI_English\Bolts\Hex_Standard.txt".
        GetFilePath = strPath & strFile
    End Function

End Module
