' Loads the fastener option lists (nominal sizes, thread counts, pitches, lengths and material
' names) into module-level arrays that callers read after GetDefaults or ReadDefaultsFile has run.
' ReadDefaultsFile scans a text file for marker lines and hands the line after each marker to
' StoreString. StoreString splits that line on tabs and rebuilds the array picked by one of the
' seven section constants. When the file is missing or cannot be opened, SetHardcodedDefaults
' fills every array with built-in values instead. Filled arrays are 1-based: values sit at indexes
' 1 through UBound and index 0 keeps its default.
Option Strict Off
Option Explicit On
Module Defaults

    ''' <summary>
    ''' Section selectors passed to StoreString as lngSetting; each value picks one array in its
    ''' Select Case. They must stay distinct, since a duplicate value would send both sections to
    ''' whichever Case comes first.
    ''' </summary>
    Public Const NOMINAL_SIZES_ENGLISH As Short = 1
    Public Const NOMINAL_SIZES_METRIC As Short = 2
    Public Const THREADS_PER_INCH As Short = 3
    Public Const PITCH As Short = 4
    Public Const BOLT_LENGTH_ENGLISH As Integer = 5
    Public Const BOLT_LENGTH_METRIC As Short = 6
    Public Const MATERIALS As Short = 7

    Public lngFlag As Integer
    ''' <summary>
    ''' Shared result arrays, each rebuilt wholesale: StoreString resets one to a single slot on the
    ''' first value of a section, and SetHardcodedDefaults ReDims all of them to fixed sizes. Until
    ''' one of these runs, an array is Nothing.
    ''' </summary>
    Public dblNominalSizesEnglish() As Double
    Public dblNominalSizesMetric() As Double
    Public dblThreadsPerInch() As Double
    Public dblPitch() As Double
    Public dblLengthsEnglish() As Double
    Public dblLengthsMetric() As Double
    ''' <summary>
    ''' Material names are kept as text exactly as read, not lowercased and not passed through Val,
    ''' unlike the numeric arrays.
    ''' </summary>
    Public strMaterials() As String

    ''' <summary>
    ''' Builds the fixed path of the fastener data file under the folder that AppUtils reports as
    ''' application data, then reads it. The fallback to built-in tables happens inside
    ''' ReadDefaultsFile, so no check is needed here.
    ''' </summary>
    Public Sub GetDefaults()

        Dim theApp As New ICAOCommon.AppUtils

        'Get All regular entries and Bins (INI file)

        ReadDefaultsFile(theApp.ApplicationDataFolder & "\IronCAD\Common\8.0\FastenerData\fastener.txt")

        theApp = Nothing

    End Sub
    ''' <summary>
    ''' The file is read as pairs: a marker line such as "//pitch", then one line of tab-separated
    ''' values. The built-in tables are loaded only when the file is not found or cannot be opened.
    ''' If the file exists but lacks a section, that array keeps whatever it held before.
    ''' </summary>
    Public Sub ReadDefaultsFile(ByVal strFileName As String)

        Dim mystring As String
        Dim temp1 As String
        Dim temp2 As String
        Dim theApp As New ICAOCommon.ICSystemUtils
        Dim lngFileNumber As Integer
        Dim inFile As System.IO.StreamReader
        Dim inString As String

        ' The existence check comes first, so a missing file goes straight to the built-in tables
        ' without raising an error.
        If theApp.DoesFileExist(strFileName) = True Then
            lngFileNumber = FreeFile()
            ' From here to On Error GoTo 0, a runtime error makes execution continue at the next
            ' statement. A failing open therefore leaves Err.Number set for the test below, and
            ' errors while reading or storing are passed over without stopping the loop.
            On Error Resume Next
            inFile = New System.IO.StreamReader(strFileName)
            ' Only a successful open reads the file; a failed open falls to the Else branch and
            ' loads the built-in tables.
            If Err.Number = 0 Then
                ' The loop ends when the last ReadLine returns Nothing at end of file, whether
                ' that read was for a marker or for a data line. If a marker is the file's last
                ' line, the data read for it returns Nothing and the loop stops after that section
                ' is handled.
                Do
                    inString = inFile.ReadLine()
                    mystring = inString
                    ' A lowercased copy is tested, so markers match regardless of case, e.g.
                    ' "//Pitch" matches "//pitch". InStr only tests for containment, so a marker
                    ' may sit anywhere on the line.
                    mystring = LCase(mystring)
                    'Checking all the various settings, scanning for the desired variable
                    If InStr(mystring, "//nominalsizesenglish", CompareMethod.Binary) Then
                        inString = inFile.ReadLine()
                        temp1 = inString
                        temp2 = LCase(temp1)
                        StoreString(temp2, NOMINAL_SIZES_ENGLISH)
                    End If
                    If InStr(mystring, "//nominalsizesmetric", CompareMethod.Binary) Then
                        inString = inFile.ReadLine()
                        temp1 = inString
                        temp2 = LCase(temp1)
                        StoreString(temp2, NOMINAL_SIZES_METRIC)
                    End If
                    If InStr(mystring, "//threadsperinch", CompareMethod.Binary) Then
                        inString = inFile.ReadLine()
                        temp1 = inString
                        temp2 = LCase(temp1)
                        StoreString(temp2, THREADS_PER_INCH)
                    End If
                    If InStr(mystring, "//pitch", CompareMethod.Binary) Then
                        inString = inFile.ReadLine()
                        temp1 = inString
                        temp2 = LCase(temp1)
                        StoreString(temp2, PITCH)
                    End If
                    If InStr(mystring, "//lengthsenglish", CompareMethod.Binary) Then
                        inString = inFile.ReadLine()
                        temp1 = inString
                        temp2 = LCase(temp1)
                        StoreString(temp2, BOLT_LENGTH_ENGLISH)
                    End If
                    If InStr(mystring, "//lengthsmetric", CompareMethod.Binary) Then
                        inString = inFile.ReadLine()
                        temp1 = inString
                        temp2 = LCase(temp1)
                        StoreString(temp2, BOLT_LENGTH_METRIC)
                    End If

                    ' Material data is not lowercased, so names keep their case. The test matches
                    ' any line containing "//material", which also covers "//materials".
                    If InStr(mystring, "//material", CompareMethod.Binary) Then
                        inString = inFile.ReadLine()
                        temp1 = inString
                        temp2 = temp1
                        StoreString(temp2, MATERIALS)
                    End If

                Loop Until inString Is Nothing

                inFile.Close()
                inFile = Nothing

            Else
                SetHardcodedDefaults()
            End If
            On Error GoTo 0
        Else
            SetHardcodedDefaults()
        End If

        theApp = Nothing

    End Sub

    ''' <summary>
    ''' Fills every result array with fixed values and sizes each one so its last index equals the
    ''' count: 23 English nominal sizes, 29 metric sizes, 28 thread counts, 14 pitches, 18 English
    ''' lengths, 35 metric lengths and 6 material names. The numeric tables ascend. Index 0 is
    ''' allocated by ReDim but never set, which keeps the same 1-based layout that StoreString
    ''' produces. Earlier contents are discarded.
    ''' </summary>
    Public Sub SetHardcodedDefaults()
        ReDim dblNominalSizesEnglish(23)
        dblNominalSizesEnglish(1) = 0.25
        dblNominalSizesEnglish(2) = 0.3125
        dblNominalSizesEnglish(3) = 0.375
        dblNominalSizesEnglish(4) = 0.4375
        dblNominalSizesEnglish(5) = 0.5
        dblNominalSizesEnglish(6) = 0.625
        dblNominalSizesEnglish(7) = 0.75
        dblNominalSizesEnglish(8) = 0.875
        dblNominalSizesEnglish(9) = 1
        dblNominalSizesEnglish(10) = 1.125
        dblNominalSizesEnglish(11) = 1.25
        dblNominalSizesEnglish(12) = 1.375
        dblNominalSizesEnglish(13) = 1.5
        dblNominalSizesEnglish(14) = 1.75
        dblNominalSizesEnglish(15) = 2
        dblNominalSizesEnglish(16) = 2.25
        dblNominalSizesEnglish(17) = 2.5
        dblNominalSizesEnglish(18) = 2.75
        dblNominalSizesEnglish(19) = 3
        dblNominalSizesEnglish(20) = 3.25
        dblNominalSizesEnglish(21) = 3.5
        dblNominalSizesEnglish(22) = 3.75
        dblNominalSizesEnglish(23) = 4

        ReDim dblNominalSizesMetric(29)
        dblNominalSizesMetric(1) = 1.6
        dblNominalSizesMetric(2) = 2
        dblNominalSizesMetric(3) = 2.5
        dblNominalSizesMetric(4) = 3
        dblNominalSizesMetric(5) = 4
        dblNominalSizesMetric(6) = 5
        dblNominalSizesMetric(7) = 6
        dblNominalSizesMetric(8) = 8
        dblNominalSizesMetric(9) = 10
        dblNominalSizesMetric(10) = 12
        dblNominalSizesMetric(11) = 14
        dblNominalSizesMetric(12) = 16
        dblNominalSizesMetric(13) = 18
        dblNominalSizesMetric(14) = 20
        dblNominalSizesMetric(15) = 22
        dblNominalSizesMetric(16) = 24
        dblNominalSizesMetric(17) = 27
        dblNominalSizesMetric(18) = 30
        dblNominalSizesMetric(19) = 33
        dblNominalSizesMetric(20) = 36
        dblNominalSizesMetric(21) = 39
        dblNominalSizesMetric(22) = 42
        dblNominalSizesMetric(23) = 45
        dblNominalSizesMetric(24) = 48
        dblNominalSizesMetric(25) = 52
        dblNominalSizesMetric(26) = 56
        dblNominalSizesMetric(27) = 60
        dblNominalSizesMetric(28) = 64
        dblNominalSizesMetric(29) = 68

        ReDim dblThreadsPerInch(28)
        dblThreadsPerInch(1) = 4
        dblThreadsPerInch(2) = 4.5
        dblThreadsPerInch(3) = 5
        dblThreadsPerInch(4) = 6
        dblThreadsPerInch(5) = 7
        dblThreadsPerInch(6) = 8
        dblThreadsPerInch(7) = 9
        dblThreadsPerInch(8) = 10
        dblThreadsPerInch(9) = 11
        dblThreadsPerInch(10) = 11.5
        dblThreadsPerInch(11) = 12
        dblThreadsPerInch(12) = 13
        dblThreadsPerInch(13) = 14
        dblThreadsPerInch(14) = 16
        dblThreadsPerInch(15) = 18
        dblThreadsPerInch(16) = 20
        dblThreadsPerInch(17) = 24
        dblThreadsPerInch(18) = 27
        dblThreadsPerInch(19) = 28
        dblThreadsPerInch(20) = 32
        dblThreadsPerInch(21) = 36
        dblThreadsPerInch(22) = 40
        dblThreadsPerInch(23) = 44
        dblThreadsPerInch(24) = 48
        dblThreadsPerInch(25) = 56
        dblThreadsPerInch(26) = 64
        dblThreadsPerInch(27) = 72
        dblThreadsPerInch(28) = 80

        ReDim dblPitch(14)
        dblPitch(1) = 0.8
        dblPitch(2) = 1
        dblPitch(3) = 1.25
        dblPitch(4) = 1.5
        dblPitch(5) = 1.75
        dblPitch(6) = 2
        dblPitch(7) = 2.5
        dblPitch(8) = 3
        dblPitch(9) = 3.5
        dblPitch(10) = 4
        dblPitch(11) = 4.5
        dblPitch(12) = 5
        dblPitch(13) = 5.5
        dblPitch(14) = 6

        ReDim dblLengthsEnglish(18)
        dblLengthsEnglish(1) = 1
        dblLengthsEnglish(2) = 1.25
        dblLengthsEnglish(3) = 1.5
        dblLengthsEnglish(4) = 1.75
        dblLengthsEnglish(5) = 2
        dblLengthsEnglish(6) = 2.25
        dblLengthsEnglish(7) = 2.5
        dblLengthsEnglish(8) = 2.75
        dblLengthsEnglish(9) = 3
        dblLengthsEnglish(10) = 3.5
        dblLengthsEnglish(11) = 4
        dblLengthsEnglish(12) = 4.5
        dblLengthsEnglish(13) = 5
        dblLengthsEnglish(14) = 5.5
        dblLengthsEnglish(15) = 6
        dblLengthsEnglish(16) = 8
        dblLengthsEnglish(17) = 10
        dblLengthsEnglish(18) = 12

        ReDim dblLengthsMetric(35)
        dblLengthsMetric(1) = 10
        dblLengthsMetric(2) = 12
        dblLengthsMetric(3) = 14
        dblLengthsMetric(4) = 16
        dblLengthsMetric(5) = 20
        dblLengthsMetric(6) = 25
        dblLengthsMetric(7) = 30
        dblLengthsMetric(8) = 35
        dblLengthsMetric(9) = 40
        dblLengthsMetric(10) = 45
        dblLengthsMetric(11) = 50
        dblLengthsMetric(12) = 55
        dblLengthsMetric(13) = 60
        dblLengthsMetric(14) = 65
        dblLengthsMetric(15) = 70
        dblLengthsMetric(16) = 75
        dblLengthsMetric(17) = 80
        dblLengthsMetric(18) = 85
        dblLengthsMetric(19) = 90
        dblLengthsMetric(20) = 100
        dblLengthsMetric(21) = 110
        dblLengthsMetric(22) = 120
        dblLengthsMetric(23) = 130
        dblLengthsMetric(24) = 140
        dblLengthsMetric(25) = 150
        dblLengthsMetric(26) = 160
        dblLengthsMetric(27) = 170
        dblLengthsMetric(28) = 180
        dblLengthsMetric(29) = 190
        dblLengthsMetric(30) = 200
        dblLengthsMetric(31) = 220
        dblLengthsMetric(32) = 240
        dblLengthsMetric(33) = 260
        dblLengthsMetric(34) = 280
        dblLengthsMetric(35) = 300

        ' Material names are looked up through My.Resources, which returns the string from the
        ' resource set for the current UI culture.
        ReDim strMaterials(6)
        strMaterials(1) = My.Resources.IDS_DG_CBO_MATERIAL_BRASS
        strMaterials(2) = My.Resources.IDS_DG_CBO_MATERIAL_BRONZE
        strMaterials(3) = My.Resources.IDS_DG_CBO_MATERIAL_STAINLESS_STEEL
        strMaterials(4) = My.Resources.IDS_DG_CBO_MATERIAL_COPPER
        strMaterials(5) = My.Resources.IDS_DG_CBO_MATERIAL_ALUMINUM
        strMaterials(6) = My.Resources.IDS_DG_CBO_MATERIAL_NYLON

    End Sub

    ''' <summary>
    ''' Splits strSettings on tab characters and stores each field, in order, at indexes 1, 2, 3 and
    ''' so on of the array chosen by lngSetting. The first field resets the target to one slot with
    ''' ReDim, dropping its previous contents, and each later field grows it by one with ReDim
    ''' Preserve. An empty input line stores nothing and leaves the array untouched.
    ''' </summary>
    Public Sub StoreString(ByVal strSettings As String, ByVal lngSetting As Integer)

        Dim fContinue As Boolean = True
        Dim lngCtr As Integer = 0
        Dim lngTempVal As Integer
        Dim strTemp As String
        Dim lngFirstOne As Boolean = False
        Dim lngArrayPos As Integer
        'Initialize the array pointer so it won't index
        'into the array prematurely

        Do While fContinue = True
            'Find the state of the first setting
            lngTempVal = lngCtr + 1           'Cleans the variable up
            ' lngTempVal is the start of the current field, and lngCtr becomes the position of the
            ' tab that ends it, or Len + 1 for the last field. Example: "0.25<tab>0.5" has its tab
            ' at 5, so field 1 is Mid(1, 4) = "0.25". The next start is 6, no tab is found, lngCtr
            ' = 9 and field 2 is Mid(6, 3) = "0.5", leaving the array with UBound 2.
            lngCtr = InStr(lngTempVal, strSettings, vbTab)
            'Store the current position based on the search index
            'Otherwise do the following
            If lngCtr = 0 Then
                'To avoid a infinity loop check to make sure the last position is initiated.
                lngCtr = Len(strSettings) + 1
                fContinue = False
            End If
            ' A zero-length field ends parsing. A leading tab stores nothing, and a trailing tab
            ' is harmless. Two tabs in a row, as in "1<tab><tab>2", keep 1 but drop 2 and
            ' everything after it.
            If lngTempVal = lngCtr Then
                fContinue = False
            Else
                strTemp = Mid(strSettings, lngTempVal, lngCtr - lngTempVal)
                'Store everything to the right of the first state marker

                'Decide which array to store it in and resize the corresponding
                'array appropriately
                Select Case lngSetting
                    Case NOMINAL_SIZES_ENGLISH
                        ' lngFirstOne is local, so each call starts over: its first field replaces
                        ' the old array instead of appending to it. A section repeated in the file
                        ' therefore ends up with only its last data line's values.
                        If lngFirstOne = False Then
                            ReDim dblNominalSizesEnglish(1)
                            lngFirstOne = True
                        Else
                            ReDim Preserve dblNominalSizesEnglish(UBound(dblNominalSizesEnglish) + 1)
                        End If
                        'Set the array pointer
                        lngArrayPos = UBound(dblNominalSizesEnglish)
                        ' Val reads only the leading numeric part and accepts only a period as the
                        ' decimal point, e.g. "1.5mm" gives 1.5 and "abc" gives 0.
                        dblNominalSizesEnglish(lngArrayPos) = Val(strTemp)
                    Case NOMINAL_SIZES_METRIC
                        If lngFirstOne = False Then
                            ReDim dblNominalSizesMetric(1)
                            lngFirstOne = True
                        Else
                            ReDim Preserve dblNominalSizesMetric(UBound(dblNominalSizesMetric) + 1)
                        End If
                        'Set the array pointer
                        lngArrayPos = UBound(dblNominalSizesMetric)
                        dblNominalSizesMetric(lngArrayPos) = Val(strTemp)
                    Case THREADS_PER_INCH
                        If lngFirstOne = False Then
                            ReDim dblThreadsPerInch(1)
                            lngFirstOne = True
                        Else
                            ReDim Preserve dblThreadsPerInch(UBound(dblThreadsPerInch) + 1)
                        End If
                        'Set the array pointer
                        lngArrayPos = UBound(dblThreadsPerInch)
                        dblThreadsPerInch(lngArrayPos) = Val(strTemp)
                    Case PITCH
                        If lngFirstOne = False Then
                            ReDim dblPitch(1)
                            lngFirstOne = True
                        Else
                            ReDim Preserve dblPitch(UBound(dblPitch) + 1)
                        End If
                        'Set the array pointer
                        lngArrayPos = UBound(dblPitch)
                        dblPitch(lngArrayPos) = Val(strTemp)
                    Case BOLT_LENGTH_ENGLISH
                        If lngFirstOne = False Then
                            ReDim dblLengthsEnglish(1)
                            lngFirstOne = True
                        Else
                            ReDim Preserve dblLengthsEnglish(UBound(dblLengthsEnglish) + 1)
                        End If
                        'Set the array pointer
                        lngArrayPos = UBound(dblLengthsEnglish)
                        dblLengthsEnglish(lngArrayPos) = Val(strTemp)
                    Case BOLT_LENGTH_METRIC
                        If lngFirstOne = False Then
                            ReDim dblLengthsMetric(1)
                            lngFirstOne = True
                        Else
                            ReDim Preserve dblLengthsMetric(UBound(dblLengthsMetric) + 1)
                        End If
                        'Set the array pointer
                        lngArrayPos = UBound(dblLengthsMetric)
                        dblLengthsMetric(lngArrayPos) = Val(strTemp)
                    Case MATERIALS
                        If lngFirstOne = False Then
                            ReDim strMaterials(1)
                            lngFirstOne = True
                        Else
                            ReDim Preserve strMaterials(UBound(strMaterials) + 1)
                        End If
                        'Set the array pointer
                        lngArrayPos = UBound(strMaterials)
                        ' The field is stored as is, including any spaces around the name, since
                        ' no trimming is done.
                        strMaterials(lngArrayPos) = strTemp
                End Select

            End If

        Loop

    End Sub


End Module
