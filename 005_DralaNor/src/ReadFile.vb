' Reads line-based text files in which a line starting with '#' opens a named section and the
' lines after it are its entries, up to the next '#' line or a blank line. ReadSubTypeFile fills
' the SubType combo box of GFstDlg. ReadSubTypeListFile then fills ListType with the entries of
' the section named by the chosen subtype and, in edit mode, selects the edited part's entry; it
' relies on SubType.SelectedIndex already being set, so ReadSubTypeFile must run first.
' ReadFileData finds a header that carries a record count and stores that many lines in
' m_strLines, keeping the file's first line in HeadLine; Lines and GetLines copy that array in and
' out. SearchSubTypeIndex reports an entry's position within its section.
Imports DralaNor.Globals_Renamed
Imports DralaNor.UIHelper
Imports System.IO


Module ReadFile
    '------------------------------------------------------------------------------
    ' Name:    ReadSubTypeFile()
    ' Purpose: Reads in stdfile sub type info.
    '------------------------------------------------------------------------------
    Public Sub ReadSubTypeFile(ByRef strFilePath As String)
        ' Any error, including a missing file, jumps to ErrLbl, which only closes the reader, so
        ' SubType keeps whatever items were inserted before the failure.
        On Error GoTo ErrLbl

        Dim strFileLine As String
        Dim lNum As Short

        lNum = 0
        Dim objStrReader As StreamReader
        objStrReader = New StreamReader(strFilePath)

        Do
            strFileLine = objStrReader.ReadLine()
            ' ReadLine returns Nothing at end of file, and VB compares Nothing equal to an empty
            ' string, so a blank line ends the list just as end of file does and later lines are
            ' never read.
            If strFileLine = "" Then
                Exit Do
            Else
                ' Lines holding only spaces are skipped without ending the read and are not
                ' counted, so lNum stays the next free index and items are appended in file order.
                If Trim(strFileLine) <> "" Then
                    'Adds each line of subtype file as it is read in
                    GFstDlg.SubType.Items.Insert(lNum, strFileLine)
                    lNum = lNum + 1
                End If
            End If
        Loop Until strFileLine Is Nothing

        'Selects the first item in the subtype combo box and adjusts the 
        'window accordingly
        If EditMode = UIFormModes.MODE_CREATE Then
            ' In create mode the first subtype is chosen; an empty list makes this assignment
            ' throw and land in ErrLbl.
            GFstDlg.SubType.SelectedIndex = 0
        Else
            ' In edit mode the stored index is restored, and ReadSubTypeListFile later compares
            ' SubType.SelectedIndex with m_EditISubType to decide whether to look for the edited
            ' spec.
            GFstDlg.SubType.SelectedIndex = m_EditISubType
        End If

        'Close file
        objStrReader.Close()
        objStrReader = Nothing

        Exit Sub
ErrLbl:
        If Not objStrReader Is Nothing Then objStrReader.Close()
    End Sub

    '------------------------------------------------------------------------------
    ' Name:    ReadSubTypeListFile()
    ' Purpose: Reads standard file external file. Searches for the subtype 
    '           specified within the file (in file '#' is denotes subtype)
    '------------------------------------------------------------------------------
    Public Sub ReadSubTypeListFile(ByRef SubType As String, ByRef strFilePath As String)
        On Error GoTo ErrLbl

        Dim strFileLine As String
        Dim lNum As Short
        Dim found As Boolean
        Dim i As Integer

        lNum = 0
        found = False

        Dim objStrReader As StreamReader
        objStrReader = New StreamReader(strFilePath)

        Do
            strFileLine = objStrReader.ReadLine()
            If strFileLine = "" Then
                Exit Do
            Else
                ' The header test trims the line, but the name comparison drops only the first
                ' character of the untrimmed line, so a header matches only when '#' is in the
                ' first column, e.g. '#Hex' matches SubType 'Hex'.
                If "#" = Microsoft.VisualBasic.Left(Trim(strFileLine), 1) Then
                    If Microsoft.VisualBasic.Right(strFileLine, Len(strFileLine) - 1) = SubType Then
                        found = True
                        Exit Do
                    End If
                End If

            End If
        Loop Until strFileLine Is Nothing

        ' Without a matching header nothing is inserted and reading stops.
        If found Then
            Do
                strFileLine = objStrReader.ReadLine()
                If strFileLine = "" Then
                    Exit Do
                Else
                    ' Here '#' is tested on the untrimmed line, so only a header starting in the
                    ' first column ends the block.
                    If "#" = Microsoft.VisualBasic.Left(strFileLine, 1) Then
                        Exit Do
                    End If

                    ' Items go in from index 0 without clearing ListType, so any items already
                    ' present end up after the new ones.
                    GFstDlg.ListType.Items.Insert(lNum, Trim(strFileLine))
                    lNum = lNum + 1
                End If
            Loop
        End If

        'Selects the first item in the ListType combo box
        If EditMode = UIFormModes.MODE_CREATE Then
            GFstDlg.ListType.SelectedIndex = 0
        Else
            ' The edited spec is searched for only while the subtype shown is still the edited
            ' part's subtype; otherwise the first entry is selected.
            If GFstDlg.SubType.SelectedIndex = m_EditISubType Then
                Dim pos As Integer
                Dim itemVal, editVal As String
                Select Case m_PartType
                    Case PartType.BOLT
                        ' An item matches on exact trimmed equality with the spec name, or when,
                        ' with spaces removed, its text after the first '-' starts with the same
                        ' part of the spec name. E.g. spec 'ISO 4017 - M8' gives 'M8', item 'DIN
                        ' 933 - M8x20' gives 'M8x20', and InStr returns 1, so that item is chosen.
                        ' Text without '-' is compared whole, since InStr gives 0 and Mid from 1
                        ' keeps everything.
                        For i = 0 To GFstDlg.ListType.Items.Count - 1
                             editVal = Trim(m_BoltData.m_SpecName)
                            editVal = Replace(editVal, " ", "")
                            pos = InStr(editVal, "-")
                            editVal = Mid(editVal, pos + 1)
                            itemVal = Trim(GFstDlg.ListType.Items(i))
                            itemVal = Replace(itemVal, " ", "")
                            pos = InStr(itemVal, "-")
                            itemVal = Mid(itemVal, pos + 1)
                            If Trim(GFstDlg.ListType.Items(i)) = Trim(m_BoltData.m_SpecName) Then
                                Exit For
                            ElseIf InStr(itemVal, editVal) = 1 Then
                                Exit For
                            End If
                        Next
                    Case PartType.SCREW
                        ' Same matching as the BOLT case, using the screw spec name.
                        For i = 0 To GFstDlg.ListType.Items.Count - 1
                            editVal = Trim(m_ScrewData.m_SpecName)
                            editVal = Replace(editVal, " ", "")
                            pos = InStr(editVal, "-")
                            editVal = Mid(editVal, pos + 1)
                            itemVal = Trim(GFstDlg.ListType.Items(i))
                            itemVal = Replace(itemVal, " ", "")
                            pos = InStr(itemVal, "-")
                            itemVal = Mid(itemVal, pos + 1)
                            If Trim(GFstDlg.ListType.Items(i)) = Trim(m_ScrewData.m_SpecName) Then
                                Exit For
                            ElseIf InStr(itemVal, editVal) = 1 Then
                                Exit For
                            End If
                        Next
                    Case PartType.NUT
                        ' Same matching as the BOLT case, using the nut spec name.
                        For i = 0 To GFstDlg.ListType.Items.Count - 1
                            editVal = Trim(m_NutData.m_SpecName)
                            editVal = Replace(editVal, " ", "")
                            pos = InStr(editVal, "-")
                            editVal = Mid(editVal, pos + 1)
                            itemVal = Trim(GFstDlg.ListType.Items(i))
                            itemVal = Replace(itemVal, " ", "")
                            pos = InStr(itemVal, "-")
                            itemVal = Mid(itemVal, pos + 1)
                            If Trim(GFstDlg.ListType.Items(i)) = Trim(m_NutData.m_SpecName) Then
                                Exit For
                            ElseIf InStr(itemVal, editVal) = 1 Then
                                Exit For
                            End If
                        Next
                    Case PartType.WASHER
                        ' Same matching as the BOLT case, using the washer spec name.
                        For i = 0 To GFstDlg.ListType.Items.Count - 1
                            editVal = Trim(m_WasherData.m_SpecName)
                            editVal = Replace(editVal, " ", "")
                            pos = InStr(editVal, "-")
                            editVal = Mid(editVal, pos + 1)
                            itemVal = Trim(GFstDlg.ListType.Items(i))
                            itemVal = Replace(itemVal, " ", "")
                            pos = InStr(itemVal, "-")
                            itemVal = Mid(itemVal, pos + 1)
                            If Trim(GFstDlg.ListType.Items(i)) = Trim(m_WasherData.m_SpecName) Then
                                Exit For
                            ElseIf InStr(itemVal, editVal) = 1 Then
                                Exit For
                            End If
                        Next
                    Case PartType.RING
                        ' Same matching as the BOLT case, using the ring spec name.
                        For i = 0 To GFstDlg.ListType.Items.Count - 1
                            editVal = Trim(m_RingData.m_SpecName)
                            editVal = Replace(editVal, " ", "")
                            pos = InStr(editVal, "-")
                            editVal = Mid(editVal, pos + 1)
                            itemVal = Trim(GFstDlg.ListType.Items(i))
                            itemVal = Replace(itemVal, " ", "")
                            pos = InStr(itemVal, "-")
                            itemVal = Mid(itemVal, pos + 1)
                            If Trim(GFstDlg.ListType.Items(i)) = Trim(m_RingData.m_SpecName) Then
                                Exit For
                            ElseIf InStr(itemVal, editVal) = 1 Then
                                Exit For
                            End If
                        Next
                End Select
                ' i is the index of the first matching item, or 0 when none matches. For a part
                ' type without a Case, i keeps its default of 0.
                If i >= GFstDlg.ListType.Items.Count Then i = 0
                GFstDlg.ListType.SelectedIndex = i
            Else
                GFstDlg.ListType.SelectedIndex = 0
            End If

        End If

        objStrReader.Close()
        objStrReader = Nothing
        Exit Sub

ErrLbl:
        If Not objStrReader Is Nothing Then objStrReader.Close()
    End Sub

    '------------------------------------------------------------------------------
    ' Name:    ReadFileData()
    ' Purpose: Reads in file info based on strContentStd and populates the array 
    '           m_strLines()
    '------------------------------------------------------------------------------
    Public Sub ReadFileData(ByRef strFilePath As String, ByRef strContentStd As String)
        Dim isFound As Boolean
        Dim strFileLine As String
        Dim lPos As Short

        isFound = False
        lPos = 0

        On Error GoTo ErrLbl
        ' strContentStd is ByRef, so the caller's string comes back trimmed, and also without
        ' spaces once a '#' line has been reached.
        strContentStd = Trim(strContentStd)
        Dim Temp As Short
        Temp = InStr(strContentStd, "-")
        Dim HTemp As String
        ' HTemp is the part after the first '-' and serves as a looser match; with no '-', InStr
        ' gives 0 and HTemp is the whole name.
        HTemp = Mid(strContentStd, Temp + 1)

        Dim ObjStrReader As System.IO.StreamReader
        ObjStrReader = New StreamReader(strFilePath)

        'Get the line which contains filekey header 

        strFileLine = ObjStrReader.ReadLine()
        ' The first line is taken as HeadLine and is never tested as a header; an empty first line
        ' leaves the earlier HeadLine in place and does not stop the search.
        If strFileLine <> "" Then
            ReadFile.HeadLine = strFileLine
        End If

        'Search for the line where the recordNum is written for the file data
        'The line contains "#" in the 1st character position

        Dim OutTemp As String
        Do
            strFileLine = ObjStrReader.ReadLine()
            If strFileLine = "" Then
                Exit Do
            Else

                If "#" = Microsoft.VisualBasic.Left(Trim(strFileLine), 1) Then
                    strFileLine = Replace(strFileLine, " ", "")
                    Temp = InStr(strFileLine, "-")
                    OutTemp = Mid(strFileLine, Temp + 1)
                    strContentStd = Replace(strContentStd, " ", "")
                    HTemp = Replace(HTemp, " ", "")
                    ' A header matches when, with spaces removed, the name follows '#' directly,
                    ' or when its text after '-' contains HTemp anywhere. E.g. '#ISO 4017 - M8,
                    ' 12' becomes '#ISO4017-M8,12'; the name 'ISO 4017 - M8' becomes 'ISO4017-M8'
                    ' and is found at position 2; the comma is at 12, so the 2 characters after it
                    ' give RecordNum 12.
                    If InStr(strFileLine, strContentStd) = 2 Or (InStr(OutTemp, HTemp) > 0) Then
                        lPos = InStr(strFileLine, ",")

                        strFileLine = Microsoft.VisualBasic.Right(strFileLine, Len(strFileLine) - lPos)
                        strFileLine = Trim(strFileLine)
                        'Asign the numerical value of the recordNum string           
                        RecordNum = Val(strFileLine)
                        isFound = True
                        Exit Do
                    End If
                End If
            End If
        Loop Until strFileLine Is Nothing


        'Search File content until record num is reached and
        'populate the strHeadLine and m_strLines

        Dim lLineNum As Short
        lLineNum = 0

        ' Without a match, m_strLines and RecordNum keep the values from any earlier call.
        If isFound = True Then
            ' RecordNum sizes the array, so the block must hold no more than RecordNum lines; with
            ' fewer, the trailing slots stay Nothing.
            ReDim m_strLines(m_RecordNum - 1)

            Do
                strFileLine = ObjStrReader.ReadLine()
                If strFileLine = "" Then
                    Exit Do
                End If
                strFileLine = Trim(strFileLine)

                ' Only a '#' as the first non-blank character ends the record block.
                If "#" = Microsoft.VisualBasic.Left(strFileLine, 1) Then Exit Do
                m_strLines(lLineNum) = strFileLine
                lLineNum = lLineNum + 1
            Loop
        End If

        ObjStrReader.Close()
        ObjStrReader = Nothing

        Exit Sub
ErrLbl:
        If Not ObjStrReader Is Nothing Then ObjStrReader.Close()

    End Sub

    ' ----------------------------------------------------------------------------
    ' Name:    SearchSubTypeIndex()
    ' Purpose: Search File and locate the current content standard and its index
    '          and point to the hole
    '-----------------------------------------------------------------------------
    Public Sub SearchSubTypeIndex(ByRef strSubFilePath As String, ByRef strCntList As String, ByRef iIndex As Short)
        Dim strFileLine As String
        Dim lCount As Object

        ' lCount counts entries within the current section: a '#' line resets it to -1 so that the
        ' next entry gets index 0.
        lCount = -1

        On Error GoTo ErrLbl
        ' strCntList is ByRef and comes back trimmed and without spaces.
        strCntList = Trim(strCntList)
        strCntList = Replace(strCntList, " ", "")
        Dim Temp As Short
        Temp = InStr(strCntList, "-")
        Dim HTemp As String
        HTemp = Mid(strCntList, Temp + 1)

        Dim ObjStrReader As System.IO.StreamReader
        ObjStrReader = New StreamReader(strSubFilePath)

        ' The first matching line in any section wins, and iIndex is left unchanged when no line
        ' matches.
        Do
            strFileLine = ObjStrReader.ReadLine()

            If strFileLine = "" Then Exit Do
            strFileLine = Trim(strFileLine)
            strFileLine = Replace(strFileLine, " ", "")
            Temp = InStr(strFileLine, "-")
            Dim OutTemp As String
            OutTemp = Mid(strFileLine, Temp + 1)

            ' Header lines only reset the count and are never tested as matches.
            If InStr(strFileLine, "#") = 1 Then
                lCount = -1
            Else
                lCount = lCount + 1
                ' Matching runs the opposite way from ReadSubTypeListFile: the file line must be a
                ' prefix of the searched name, or its text after '-' a prefix of HTemp. E.g.
                ' searching 'ISO 4017 - M8x20' after '#Hex', 'ISO 4017 - M6' at index 0 fails and
                ' 'ISO 4017 - M8' at index 1 matches, so iIndex becomes 1.
                If InStr(strCntList, strFileLine) = 1 Then
                    iIndex = lCount
                    Exit Do
                ElseIf InStr(HTemp, OutTemp) = 1 Then
                    iIndex = lCount
                    Exit Do
                End If
            End If
        Loop Until strFileLine Is Nothing

        ObjStrReader.Close()
        ObjStrReader = Nothing

        Exit Sub
ErrLbl:
    End Sub

    '---------------------------------------------------
    ' GETS AND SETS
    '---------------------------------------------------
    Public m_strLines() As String


    Private m_RecordNum As Short
    ''' <summary>
    ''' Set by ReadFileData from the header's count and used there to size m_strLines.
    ''' </summary>
    Public Property RecordNum() As Short
        Get
            RecordNum = m_RecordNum
        End Get
        Set(ByVal Value As Short)
            m_RecordNum = Value
        End Set
    End Property

    Private m_ButtonCol As Short
    Public Property ButtonCol() As Short
        Get
            ButtonCol = m_ButtonCol
        End Get
        Set(ByVal Value As Short)
            m_ButtonCol = Value
        End Set
    End Property

    Private m_HeadLine As String
    ''' <summary>
    ''' Holds the first line of the file last read by ReadFileData.
    ''' </summary>
    Public Property HeadLine() As String
        Get
            HeadLine = m_HeadLine
        End Get
        Set(ByVal Value As String)
            m_HeadLine = Value
        End Set
    End Property

    Public WriteOnly Property Lines() As String()
        Set(ByVal Value As String())
            Dim i As Short
            ' Values are copied only when the upper bound equals that of m_strLines; any other
            ' length is ignored without notice, so this setter never resizes the array.
            If UBound(Value) <> UBound(m_strLines) Then Exit Property
            For i = LBound(Value) To UBound(Value)
                m_strLines(i) = Value(i)
            Next
        End Set
    End Property

    Public Sub GetLines(ByRef p() As String)
        Dim i As Short
        ' p is resized to match and filled element by element, so the caller gets its own array
        ' and later changes to p leave m_strLines unchanged.
        ReDim p(UBound(m_strLines))
        For i = LBound(m_strLines) To UBound(m_strLines)
            p(i) = m_strLines(i)
        Next
    End Sub

End Module
