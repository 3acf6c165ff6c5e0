' Holds fixed imperial and metric lookup tables for a hole dialog: hole diameters, taper ratios
' and angles, and thread designations. GetAll fills these tables, and SetBoxData copies one of
' them into a combo box chosen by the box's name and the form's units and taper-method selections,
' so GetAll has to run first. Two readers scan a custom-hole text file for a BEGIN/END section and
' store the lines between the markers. GetFitCustomHoleData splits them on '$' into parallel
' public arrays, and GetTaperThreadData does the same, caching its result. Those arrays are
' 1-based, and index 0 is left unused.
Option Strict Off
Option Explicit On
Imports ICAOCommon
Module HoleConstants


    ''' <summary>
    ''' Declares 43 slots (0 to 42), matching the loop bounds in SetBoxData; serves both the
    ''' diameter and depth boxes in imperial mode.
    ''' </summary>
    Public HoleDiameterEng(42) As Double
    ''' <summary>
    ''' Declares 26 slots (0 to 25), the metric counterpart used when the units box is not at index
    ''' 0.
    ''' </summary>
    Public HoleDiameterMet(25) As Double
    ''' <summary>
    ''' Declares 11 imperial ratio slots and 6 metric ones; the loop limits in SetBoxData's
    ''' cboTaperTaper case must match these sizes.
    ''' </summary>
    Public TaperByRatioEng(10) As Double
    Public TaperByRatioMet(5) As Double
    ''' <summary>
    ''' Same 11/6 split as the ratio tables, used when the taper method box is not at index 0.
    ''' </summary>
    Public TaperByAngleEng(10) As Double
    Public TaperByAngleMet(5) As Double
    ''' <summary>
    ''' Declares 67 slots; entry i ends up at position i of cboThreadType because the list is
    ''' cleared before filling.
    ''' </summary>
    Public ThreadTypes(66) As String
    ''' <summary>
    ''' Set only after a successful TAPERTHREAD read, so later calls to GetTaperThreadData return at
    ''' once without reading the file again.
    ''' </summary>
    Public bHasInitTaperThreadData As Boolean
    ''' <summary>
    ''' Number of data lines found in the TAPERTHREAD section; the parallel arrays below hold this
    ''' many entries at indices 1 to this value.
    ''' </summary>
    Public nCountOfTaperThread As Integer
    ''' <summary>
    ''' Parallel arrays filled by GetTaperThreadData: the j-th data line goes to index j + 1, and
    ''' index 0 is never written.
    ''' </summary>
    Public TaperThreadTypes() As String
    Public TaperThreadDiameter() As Double
    Public TaperThreadOuterDiameter() As Double
    Public TaperThreadPitch() As Double
    Public TaperThreadMaxDepth() As Double
    Public TaperThreadMinDepth() As Double
    Public TaperThreadHoleDepth() As Double
    ''' <summary>
    ''' Compared against HoleData.EHoleTypes values; GetFitCustomHoleData refuses to read unless it
    ''' is 1 to 3.
    ''' </summary>
    Public nHoleType As Integer

    Public intOrigShapeType As Short
    Public intOrigThreadType As Short
    Public Const TAPER_THREAD_ANGLE As Double = 3.58
    Public FitTypes(3) As String

    'fit data variables
    Public FitObjectNames() As String
    Public FitObjectSize() As String
    Public FitTight() As Double
    Public FitNormal() As Double
    Public FitLoose() As Double
    Public FitBoreDiameter() As Double
    Public FitBoreDepth() As Double

    ''' <summary>
    ''' The four loaders write separate tables and do not depend on each other, so their order is
    ''' free; all must finish before SetBoxData is used.
    ''' </summary>
    Public Sub GetAll()
        GetHoleDataEng()
        GetHoleDataMet()
        GetTapers()
        GetThreadTypes()
    End Sub

    ''' <summary>
    ''' Clears the box, then picks the table from the control's name. The owning form is found
    ''' through UIHelper and supplies cboUnits, where index 0 means imperial and anything else means
    ''' metric. Unknown names leave the box empty.
    ''' </summary>
    Public Sub SetBoxData(ByRef CBox As System.Windows.Forms.ComboBox)
        CBox.Items.Clear()
        Dim i As Short
        With UIHelper.GetUIFormFromControl(CBox)
            Select Case CBox.Name
                ' Diameter and depth boxes, for both the hole and the counterbore, are all offered
                ' the same diameter list.
                Case "cboHDiameter", "cboHDepth", "cboCBDepth", "cboCBDiameter"
                    If .cboUnits.SelectedIndex = 0 Then
                        For i = 0 To 42
                            CBox.Items.Add(HoleDiameterEng(i))
                        Next
                    Else
                        For i = 0 To 25
                            CBox.Items.Add(HoleDiameterMet(i))
                        Next
                    End If
                    Exit Sub
                Case "cboThreadType"
                    ' Items are added through the form's cboThreadType field, while the Clear
                    ' above acted on CBox.
                    For i = 0 To 66
                        .cboThreadType.Items.Add(ThreadTypes(i))
                    Next
                    Exit Sub
                Case "cboTaperTaper"
                    ' Method index 0 selects ratio tables and any other index selects angle
                    ' tables; within each, units index 0 picks the 11-entry imperial list and
                    ' otherwise the 6-entry metric list.
                    If .cboTaperMethod.SelectedIndex = 0 Then
                        If .cboUnits.SelectedIndex = 0 Then
                            For i = 0 To 10
                                ' Converted to String so the list shows the plain number, for
                                ' example 0.02083.
                                .cboTaperTaper.Items.Add(CType(TaperByRatioEng(i), String))
                            Next
                        Else
                            For i = 0 To 5
                                .cboTaperTaper.Items.Add(CType(TaperByRatioMet(i), String))
                            Next
                        End If
                    Else
                        If .cboUnits.SelectedIndex = 0 Then
                            For i = 0 To 10
                                .cboTaperTaper.Items.Add(CType(TaperByAngleEng(i), String))
                            Next
                        Else
                            For i = 0 To 5
                                .cboTaperTaper.Items.Add(CType(TaperByAngleMet(i), String))
                            Next
                        End If
                    End If
                    ' Only this case preselects an entry: 0.01 for a ratio list or 0.5 for an
                    ' angle list. This raises the box's selection-change event.
                    .cboTaperTaper.SelectedIndex = 0
                Case "cboThreadDepth"
                    ' The resource text goes in first, so in this box the numeric entries start at
                    ' index 1. For example, HoleDiameterEng(0) = 0.06 sits at index 1.
                    CBox.Items.Add(My.Resources.IDS_DG_CBO_THREAD_DEPTH_HOLE_EXTENT)
                    If .cboUnits.SelectedIndex = 0 Then
                        For i = 0 To 42
                            CBox.Items.Add(HoleDiameterEng(i))
                        Next
                    Else
                        For i = 0 To 25
                            CBox.Items.Add(HoleDiameterMet(i))
                        Next
                    End If
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Fills all 26 metric slots in ascending order from 1.6 to 39.
    ''' </summary>
    Public Sub GetHoleDataMet()

        'HOLE DIAMETERS
        HoleDiameterMet(0) = 1.6
        HoleDiameterMet(1) = 1.8
        HoleDiameterMet(2) = 2
        HoleDiameterMet(3) = 2.2
        HoleDiameterMet(4) = 2.5
        HoleDiameterMet(5) = 3
        HoleDiameterMet(6) = 3.5
        HoleDiameterMet(7) = 4
        HoleDiameterMet(8) = 4.5
        HoleDiameterMet(9) = 5
        HoleDiameterMet(10) = 6
        HoleDiameterMet(11) = 7
        HoleDiameterMet(12) = 8
        HoleDiameterMet(13) = 10
        HoleDiameterMet(14) = 12
        HoleDiameterMet(15) = 14
        HoleDiameterMet(16) = 16
        HoleDiameterMet(17) = 18
        HoleDiameterMet(18) = 20
        HoleDiameterMet(19) = 22
        HoleDiameterMet(20) = 24
        HoleDiameterMet(21) = 27
        HoleDiameterMet(22) = 30
        HoleDiameterMet(23) = 33
        HoleDiameterMet(24) = 36
        HoleDiameterMet(25) = 39

    End Sub

    ''' <summary>
    ''' Fills all 43 imperial slots in ascending order: small sizes up to 0.216, then steps of
    ''' 0.0625 from 0.25 to 1.75, then steps of 0.25 up to 4.
    ''' </summary>
    Public Sub GetHoleDataEng()
        'HOLE DIAMETERS - IMPERIAL
        HoleDiameterEng(0) = 0.06
        HoleDiameterEng(1) = 0.073
        HoleDiameterEng(2) = 0.086
        HoleDiameterEng(3) = 0.099
        HoleDiameterEng(4) = 0.112
        HoleDiameterEng(5) = 0.138
        HoleDiameterEng(6) = 0.164
        HoleDiameterEng(7) = 0.19
        HoleDiameterEng(8) = 0.216
        HoleDiameterEng(9) = 0.25
        HoleDiameterEng(10) = 0.3125
        HoleDiameterEng(11) = 0.375
        HoleDiameterEng(12) = 0.4375
        HoleDiameterEng(13) = 0.5
        HoleDiameterEng(14) = 0.5625
        HoleDiameterEng(15) = 0.625
        HoleDiameterEng(16) = 0.6875
        HoleDiameterEng(17) = 0.75
        HoleDiameterEng(18) = 0.8125
        HoleDiameterEng(19) = 0.875
        HoleDiameterEng(20) = 0.9375
        HoleDiameterEng(21) = 1
        HoleDiameterEng(22) = 1.0625
        HoleDiameterEng(23) = 1.125
        HoleDiameterEng(24) = 1.1875
        HoleDiameterEng(25) = 1.25
        HoleDiameterEng(26) = 1.3125
        HoleDiameterEng(27) = 1.375
        HoleDiameterEng(28) = 1.4375
        HoleDiameterEng(29) = 1.5
        HoleDiameterEng(30) = 1.5625
        HoleDiameterEng(31) = 1.625
        HoleDiameterEng(32) = 1.6875
        HoleDiameterEng(33) = 1.75
        HoleDiameterEng(34) = 2
        HoleDiameterEng(35) = 2.25
        HoleDiameterEng(36) = 2.5
        HoleDiameterEng(37) = 2.75
        HoleDiameterEng(38) = 3
        HoleDiameterEng(39) = 3.25
        HoleDiameterEng(40) = 3.5
        HoleDiameterEng(41) = 3.75
        HoleDiameterEng(42) = 4
    End Sub

    ''' <summary>
    ''' Fills all 67 slots; the order here is the order the thread combo box shows.
    ''' </summary>
    Public Sub GetThreadTypes()
        'THREAD TYPES
        ThreadTypes(0) = "#0-80 UNF"
        ThreadTypes(1) = "#1-64 UNC"
        ThreadTypes(2) = "#1-72 UNF"
        ThreadTypes(3) = "#2-56 UNC"
        ThreadTypes(4) = "#2-64 UNF"
        ThreadTypes(5) = "#3-48 UNC"
        ThreadTypes(6) = "#3-56 UNF"
        ThreadTypes(7) = "#4-40 UNC"
        ThreadTypes(8) = "#4-48 UNF"
        ThreadTypes(9) = "#5-40 UNC"
        ThreadTypes(10) = "#5-44 UNF"
        ThreadTypes(11) = "#6-32 UNC"
        ThreadTypes(12) = "#6-40 UNF"
        ThreadTypes(13) = "#8-32 UNC"
        ThreadTypes(14) = "#8-36 UNF"
        ThreadTypes(15) = "#10-24 UNC"
        ThreadTypes(16) = "#10-32 UNF"
        ThreadTypes(17) = "#12-28 UNF"
        ThreadTypes(18) = "#12-32 UNEF"
        ThreadTypes(19) = "1/4-28 UNF"
        ThreadTypes(20) = "1/4-32 UNEF"
        ThreadTypes(21) = "5/16-24 UNF"
        ThreadTypes(22) = "5/16-32 UNEF"
        ThreadTypes(23) = "3/8-24 UNF"
        ThreadTypes(24) = "3/8-32 UNEF"
        ThreadTypes(25) = "7/16-20 UNF"
        ThreadTypes(26) = "7/16-28 UNEF"
        ThreadTypes(27) = "1/2-20 UNF"
        ThreadTypes(28) = "1/2-28 UNEF"
        ThreadTypes(29) = "9/16-18 UNF"
        ThreadTypes(30) = "9/16-24 UNEF"
        ThreadTypes(31) = "5/8-18 UNF"
        ThreadTypes(32) = "5/8-24 UNEF"
        ThreadTypes(33) = "11/16-24 UNEF"
        ThreadTypes(34) = "3/4-16 UNF"
        ThreadTypes(35) = "3/4-20 UNEF"
        ThreadTypes(36) = "13/16-20 UNEF"
        ThreadTypes(37) = "7/8-14 UNF"
        ThreadTypes(38) = "7/8-20 UNEF"
        ThreadTypes(39) = "15/16-20 UNEF"
        ThreadTypes(40) = "1-12 UNF"
        ThreadTypes(41) = "1-20 UNF"
        ThreadTypes(42) = "1 1/16-18 UNEF"
        ThreadTypes(43) = "1 1/8-18 UNF"
        ThreadTypes(44) = "1 1/8-18 UNEF"
        ThreadTypes(45) = "1 3/16-18 UNEF"
        ThreadTypes(46) = "1 1/4-18 UNF"
        ThreadTypes(47) = "1 1/4-18 UNEF"
        ThreadTypes(48) = "1 5/16-18 UNEF"
        ThreadTypes(49) = "1 3/8-12 UNF"
        ThreadTypes(50) = "1 3/8-18 UNEF"
        ThreadTypes(51) = "1 7/16-18 UNEF"
        ThreadTypes(52) = "1 1/2-12 UNF"
        ThreadTypes(53) = "1 1/2-18 UNEF"
        ThreadTypes(54) = "1 9/16-18 UNEF"
        ThreadTypes(55) = "1 5/8-18 UNEF"
        ThreadTypes(56) = "1 11/16-18 UNEF"
        ThreadTypes(57) = "1 3/4-5 UNC"
        ThreadTypes(58) = "2 -4.5 UNC"
        ThreadTypes(59) = "2 1/4-4.5 UNC"
        ThreadTypes(60) = "2 1/2-4 UNC"
        ThreadTypes(61) = "2 3/4-4 UNC"
        ThreadTypes(62) = "3-4 UNC"
        ThreadTypes(63) = "3 1/4-4 UNC"
        ThreadTypes(64) = "3 1/2-4 UNC"
        ThreadTypes(65) = "3 3/4-4 UNC"
        ThreadTypes(66) = "4-4 UNC"

    End Sub
    ''' <summary>
    ''' Fills the four taper tables; the imperial lists have 11 values each and the metric lists
    ''' have 6.
    ''' </summary>
    Public Sub GetTapers()
        'TAPERS - BY RATIO - IMPERIAL
        TaperByRatioEng(0) = 0.01
        TaperByRatioEng(1) = 0.02
        TaperByRatioEng(2) = 0.02083
        TaperByRatioEng(3) = 0.03
        TaperByRatioEng(4) = 0.04
        TaperByRatioEng(5) = 0.04167
        TaperByRatioEng(6) = 0.05
        TaperByRatioEng(7) = 0.05208
        TaperByRatioEng(8) = 0.06
        TaperByRatioEng(9) = 0.0625
        TaperByRatioEng(10) = 0.07

        'TAPERS - BY RATIO - METRIC
        TaperByRatioMet(0) = 0.01
        TaperByRatioMet(1) = 0.02
        TaperByRatioMet(2) = 0.03
        TaperByRatioMet(3) = 0.04
        TaperByRatioMet(4) = 0.05
        TaperByRatioMet(5) = 0.06

        'TAPERS - BY ANGLE - ENGLISH
        TaperByAngleEng(0) = 0.5
        TaperByAngleEng(1) = 0.5968
        TaperByAngleEng(2) = 1
        TaperByAngleEng(3) = 1.193
        TaperByAngleEng(4) = 1.432
        TaperByAngleEng(5) = 1.492
        TaperByAngleEng(6) = 1.5
        TaperByAngleEng(7) = 1.79
        TaperByAngleEng(8) = 2
        TaperByAngleEng(9) = 2.5
        TaperByAngleEng(10) = 3

        'TAPERS - BY ANGLE - METRIC
        TaperByAngleMet(0) = 0.5
        TaperByAngleMet(1) = 1
        TaperByAngleMet(2) = 1.5
        TaperByAngleMet(3) = 2
        TaperByAngleMet(4) = 2.5
        TaperByAngleMet(5) = 3

    End Sub

    ''' <summary>
    ''' Reads the TAPERTHREAD section of CustomHole.txt into the TaperThread arrays. When the data
    ''' is already cached, it returns before nRetValue is touched, so the caller's variable keeps
    ''' whatever value it held. Otherwise nRetValue ends as 1 only if the section held data lines.
    ''' </summary>
    Public Sub GetTaperThreadData(ByRef nRetValue As Integer)
        Dim csINIFile As String
        Dim csSectionName As String
        Dim objFS As ICSystemUtils
        Dim objRead As System.IO.StreamReader
        Dim csTemp As String
        Dim bFlag1 As Boolean
        Dim bFlag2 As Boolean
        Dim nCount As Integer
        Dim TempArray As New ArrayList
        Dim csTempArray() As String
        Dim j As Integer


        If bHasInitTaperThreadData Then
            Exit Sub
        End If
        nRetValue = -1 'initialize
        ' The folder and file name are joined by plain concatenation, so the folder path is
        ' expected to end with a separator.
        csINIFile = Utils.GetCustomHoleFilePath + "CustomHole.txt"
        csSectionName = "TAPERTHREAD"

        'check parameter
        If csINIFile.Equals("") Or csSectionName.Equals("") Then
            Exit Sub
        End If

        objFS = New ICSystemUtils
        'check file
        If Not objFS.DoesFileExist(csINIFile) Then
            Exit Sub
        End If

        'read ini file
        objRead = New System.IO.StreamReader(csINIFile, System.Text.Encoding.Default)

        If objRead Is Nothing Then
            Exit Sub
        End If

        bFlag1 = False 'first found begin line
        bFlag2 = False 'first found last end line
        nCount = 0 'total line between begin line and end line
        'looking for string from file
        Do While objRead.Peek() > 0
            csTemp = objRead.ReadLine()
            csTemp = csTemp.Trim()

            'skip blank line
            If csTemp.Equals("") Then
                GoTo Nextline
            End If

            'begin check - find begin line flag
            If Not bFlag1 Then
                ' A begin marker must start with exactly "BEGIN" (case-sensitive), and the trimmed
                ' text from index 6 onward must equal the section name. For "BEGIN TAPERTHREAD",
                ' Substring(0,5) is "BEGIN" and Substring(6) is "TAPERTHREAD"; the character at
                ' index 5 is skipped. The marker line itself is never stored because of the jump.
                If csTemp.IndexOf("BEGIN") >= 0 And csTemp.Length > 6 Then
                    Dim csFlag As String
                    Dim csSect As String
                    csFlag = csTemp.Substring(0, 5)
                    csSect = csTemp.Substring(6)
                    csSect = csSect.Trim()
                    If csFlag.Equals("BEGIN") And csSect.Equals(csSectionName) Then
                        bFlag1 = True
                        GoTo Nextline
                    End If
                End If
            End If

            'end check  - end line flag
            If Not bFlag2 Then
                ' This test runs even before the begin marker is found. An "END TAPERTHREAD" line
                ' (Substring(0,3) = "END", Substring(4) = the name) that appears before its BEGIN
                ' ends the scan with nothing collected.
                If csTemp.IndexOf("END") >= 0 And csTemp.Length > 4 Then
                    Dim csFlag As String
                    Dim csSect As String
                    csFlag = csTemp.Substring(0, 3)
                    csSect = csTemp.Substring(4)
                    csSect = csSect.Trim()
                    If csFlag.Equals("END") And csSect.Equals(csSectionName) Then
                        bFlag2 = True
                    End If
                End If
            End If

            'found flag
            If bFlag2 Then
                Exit Do
            End If

            'get data
            If bFlag1 Then
                ' Every non-blank trimmed line between the markers is kept, including lines that
                ' only contain "END" or "BEGIN" without matching the section.
                TempArray.Add(csTemp)
            End If

Nextline:
        Loop

        objRead.Close()

        'check TempArray
        nCount = TempArray.Count
        If nCount > 0 Then
            nCountOfTaperThread = nCount
            ' ReDim with nCount gives nCount + 1 slots (0 to nCount) to make room for 1-based
            ' storage. Three lines produce arrays of 4, with data at indices 1 to 3. When nothing
            ' is found, the arrays keep any earlier contents.
            ReDim TaperThreadTypes(nCount)
            ReDim TaperThreadDiameter(nCount)
            ReDim TaperThreadOuterDiameter(nCount)
            ReDim TaperThreadPitch(nCount)
            ReDim TaperThreadMaxDepth(nCount)
            ReDim TaperThreadMinDepth(nCount)
            ReDim TaperThreadHoleDepth(nCount)
        End If

        For j = 0 To nCount - 1
            ' Each line needs at least 7 '$'-separated fields: type, diameter, outer diameter,
            ' pitch, max depth, min depth and hole depth. A shorter line still counts in
            ' nCountOfTaperThread, but its slot keeps default values.
            csTempArray = CType(TempArray.Item(j), String).Split(CType("$", Char))
            If UBound(csTempArray) >= 6 Then
                TaperThreadTypes(j + 1) = csTempArray(0).Trim()
                ' The two diameter fields are strings stored in Double arrays through the implicit
                ' conversion that Option Strict Off allows. As with CDbl below, this follows the
                ' current culture and throws on text that is not numeric.
                TaperThreadDiameter(j + 1) = csTempArray(1).Trim()
                TaperThreadOuterDiameter(j + 1) = csTempArray(2).Trim()
                TaperThreadPitch(j + 1) = CDbl(csTempArray(3).Trim())
                TaperThreadMaxDepth(j + 1) = CDbl(csTempArray(4).Trim())
                TaperThreadMinDepth(j + 1) = CDbl(csTempArray(5).Trim())
                TaperThreadHoleDepth(j + 1) = CDbl(csTempArray(6).Trim())
            End If
        Next

        objRead.Close()
        objRead = Nothing
        TempArray.Clear()
        TempArray = Nothing
        ' Success needs at least one data line; only then is the cache flag set, so an empty or
        ' missing section is searched again on the next call.
        If nCount > 0 Then
            nRetValue = 1
            bHasInitTaperThreadData = True
        End If
    End Sub

    '*******************************************************
    ' Synopsis: get fit custom hole data by type of holes
    '
    ' Parameters:
    '       fileName: file name of ini file and file path
    '       csFitName: If it is not empty string, it's value is the name of section
    '                   Otherwise, search section based on hole type 
    ' Return value:
    '       ByRef nRetValue as Integer
    '               1 OK
    '               -1 Failed
    '********************************************************
    Public Sub GetFitCustomHoleData(ByRef fileName As String, ByRef csFitName As String, _
                                    ByRef nRetValue As Integer)
        Dim csSectionName As String = ""
        Dim objFS As ICSystemUtils
        Dim objRead As System.IO.StreamReader
        Dim csTemp As String
        Dim bFlag1 As Boolean
        Dim bFlag2 As Boolean
        Dim nCount As Integer
        Dim TempArray As New ArrayList
        Dim csTempArray() As String
        Dim j As Integer
        ' Declared as Object, so the later If tests on it rely on late-bound conversion to Boolean
        ' under Option Strict Off.
        Dim bOnlyNameLine As Object = True

        nRetValue = -1 'initialize

        ' fileName is ByRef, so when it is empty the caller's variable is replaced with the
        ' default CustomHole.txt path.
        If fileName.Equals(String.Empty) Then
            fileName = Utils.GetCustomHoleFilePath + "CustomHole.txt"
        End If
        'check hole type
        If fileName.Equals("") Or nHoleType < 1 Or nHoleType > 3 Then
            Exit Sub
        End If

        objFS = New ICSystemUtils
        'check file
        If Not objFS.DoesFileExist(fileName) Then
            Exit Sub
        End If

        ' An empty fit name selects name mode, where the section comes from the hole type (for
        ' example, HT_Counterbore gives COUNTERBORE). If nHoleType matches none of the three enum
        ' values, csSectionName stays empty. No begin line can match it, because a trimmed marker
        ' longer than 6 characters always leaves non-empty text after index 6.
        If csFitName.Equals("") Then
            'csFitName IS EMPTY; USE DEFAULTS AND HOLE TYPE TO DETERMINE NAMES
            bOnlyNameLine = True
            If nHoleType = HoleData.EHoleTypes.HT_Simple Then
                csSectionName = "SIMPLEHOLE"
            ElseIf nHoleType = HoleData.EHoleTypes.HT_Counterbore Then
                csSectionName = "COUNTERBORE"
            ElseIf nHoleType = HoleData.EHoleTypes.HT_Countersunk Then
                csSectionName = "COUNTERSINK"
            End If
        Else
            'csFitName has been submited
            bOnlyNameLine = False
            csSectionName = csFitName
        End If

        'read ini file
        objRead = New System.IO.StreamReader(fileName, System.Text.Encoding.Default)
        If objRead Is Nothing Then
            Exit Sub
        End If

        bFlag1 = False 'first found begin line
        bFlag2 = False 'first found last end line
        nCount = 0 'total line between begin line and end line
        'looking for string from file
        Do While objRead.Peek() > 0
            csTemp = objRead.ReadLine()
            csTemp = csTemp.Trim()

            'skip blank line
            If csTemp.Equals("") Then
                GoTo Nextline
            End If

            'begin check - find begin line flag
            If Not bFlag1 Then
                ' Uses the same marker rules as the taper reader: "BEGIN" in the first 5
                ' characters and the trimmed section name from index 6 onward, compared
                ' case-sensitively.
                If csTemp.IndexOf("BEGIN") >= 0 And csTemp.Length > 6 Then
                    Dim csFlag As String
                    Dim csSect As String
                    csFlag = csTemp.Substring(0, 5)
                    csSect = csTemp.Substring(6)
                    csSect = csSect.Trim()
                    If csFlag.Equals("BEGIN") And csSect.Equals(csSectionName) Then
                        bFlag1 = True
                        GoTo Nextline
                    End If
                End If
            End If

            'end check  - end line flag
            If Not bFlag2 Then
                ' An END line for the chosen section stops the scan even if it comes before its
                ' BEGIN line, which leaves the result empty.
                If csTemp.IndexOf("END") >= 0 And csTemp.Length > 4 Then
                    Dim csFlag As String
                    Dim csSect As String
                    csFlag = csTemp.Substring(0, 3)
                    csSect = csTemp.Substring(4)
                    csSect = csSect.Trim()
                    If csFlag.Equals("END") And csSect.Equals(csSectionName) Then
                        bFlag2 = True
                    End If
                End If
            End If

            'found flag
            If bFlag2 Then
                Exit Do
            End If

            'get data
            If bFlag1 Then
                TempArray.Add(csTemp)
            End If

Nextline:
        Loop

        objRead.Close()

        'check TempArray
        nCount = TempArray.Count
        If nCount > 0 Then

            ' Only the arrays for the current mode are resized. The other set keeps its previous
            ' contents, so callers should read only the arrays that match the mode they asked for.
            If bOnlyNameLine Then
                'redim the string array indicating only names
                ReDim FitObjectNames(nCount)
            Else
                'if not only name line, then redim only object size array for selected hole type
                ReDim FitObjectSize(nCount)
                ReDim FitTight(nCount)
                ReDim FitNormal(nCount)
                ReDim FitLoose(nCount)
                ReDim FitBoreDiameter(nCount)
                ReDim FitBoreDepth(nCount)
            End If

        End If

        ' Like the taper arrays, these are 1-based: line j is stored at index j + 1, and ReDim to
        ' nCount provides slots 0 to nCount.
        For j = 0 To nCount - 1
            csTemp = CType(TempArray.Item(j), String)
            If bOnlyNameLine Then
                ' In name mode, each whole trimmed line is taken as a name with no '$' splitting,
                ' so a line with separators is stored unchanged.
                FitObjectNames(j + 1) = csTemp.Trim
            Else
                ' Section mode needs at least 6 fields: size, tight, normal, loose, bore diameter
                ' and bore depth. A shorter line leaves its slot at empty or zero values.
                csTempArray = csTemp.Split(CType("$", Char))
                If UBound(csTempArray) >= 5 Then
                    FitObjectSize(j + 1) = csTempArray(0).Trim()
                    ' CDbl parses with the current culture and throws on text that is not numeric,
                    ' which ends the read with nRetValue still -1.
                    FitTight(j + 1) = CDbl(csTempArray(1).Trim())
                    FitNormal(j + 1) = CDbl(csTempArray(2).Trim())
                    FitLoose(j + 1) = CDbl(csTempArray(3).Trim())
                    FitBoreDiameter(j + 1) = CDbl(csTempArray(4).Trim())
                    FitBoreDepth(j + 1) = CDbl(csTempArray(5).Trim())
                End If
            End If

        Next

        objRead.Close()
        objRead = Nothing
        TempArray.Clear()
        TempArray = Nothing
        ' The result is 1 whenever the section held any lines, even if some rows were too short to
        ' parse. There is no caching here, so each call reads the file again.
        If nCount > 0 Then
            nRetValue = 1
        End If
    End Sub



End Module
