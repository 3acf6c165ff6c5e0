' Reads text files split into sections by lines that start with "#", and either fills form list
' boxes with their lines or keeps them in module state. ReadFileData must run first for the stored
' data. It takes HeadLine from the file's first line, finds the matching header, reads the count
' after its comma into RecordNum, and sizes m_strLines to hold that many following lines. GetLines
' and the Lines setter then copy out of and into that array.
Option Strict Off
Option Explicit On

Module ReadGbColdSteelFile
    ''' <summary>
    ''' Stays Nothing until ReadFileData sizes it to RecordNum slots. It becomes a zero-length array
    ''' when ReadFileData fails.
    ''' </summary>
    Public m_strLines() As String
    Private m_RecordNum As Short
    Private m_ButtonCol As Short
    Private m_HeadLine As String

    '头文件段内容行号
    Public Property HeadLine() As String
        Get
            HeadLine = m_HeadLine
        End Get
        Set(ByVal Value As String)
            m_HeadLine = Value
        End Set
    End Property

    Public Property ButtonCol() As Short
        Get
            ButtonCol = m_ButtonCol
        End Get
        Set(ByVal Value As Short)
            m_ButtonCol = Value
        End Set
    End Property

    ''' <summary>
    ''' Copies into the existing array only when both upper bounds match, and ignores any other
    ''' length without error. Before ReadFileData has sized m_strLines, UBound on it raises.
    ''' </summary>
    Public WriteOnly Property Lines() As String()
        Set(ByVal Value As String())
            Dim iRow As Short

            If UBound(Value) <> UBound(m_strLines) Then
                Exit Property
            End If

            For iRow = LBound(Value) To UBound(Value)
                m_strLines(iRow) = Value(iRow)
            Next iRow
        End Set
    End Property

    Public Property RecordNum() As Short
        Get
            RecordNum = m_RecordNum
        End Get
        Set(ByVal Value As Short)
            m_RecordNum = Value
        End Set
    End Property

    Public Sub GetLines(ByRef p As String())
        Dim iRow As Short

        ' p gets a new array, so later edits to p leave m_strLines untouched.
        ReDim p(UBound(m_strLines))
        For iRow = LBound(m_strLines) To UBound(m_strLines)
            p(iRow) = m_strLines(iRow)
        Next iRow
    End Sub

    ''' <summary>
    ''' Inserts every non-blank line into objForm.List1, untrimmed and in file order, then selects
    ''' the first item. Trim of the Nothing returned at end of file gives "", so the end marker is
    ''' never inserted. Any error closes the reader and returns without raising, including selecting
    ''' index 0 in an empty list.
    ''' </summary>
    Public Sub ReadSubTypeFile(ByRef objForm As GbColdSteelbarForm1, ByRef strFilePath As String)
        Dim objStreamRead As IO.StreamReader
        Dim strLine As String
        Dim iRow As Short

        On Error GoTo ErrFunction

        objStreamRead = New IO.StreamReader(strFilePath)

        Do
            strLine = objStreamRead.ReadLine()
            If Trim(strLine) <> "" Then
                objForm.List1.Items.Insert(iRow, strLine)
                iRow = iRow + 1
            End If
        Loop Until strLine Is Nothing

        objForm.List1.SelectedIndex = 0

        objStreamRead.Close()
        objStreamRead = Nothing

        Exit Sub

ErrFunction:
        If Not objStreamRead Is Nothing Then objStreamRead.Close()

    End Sub

    Public Sub ReadSubTypeListFile(ByRef SubType As String, ByRef strFilePath As String)
        Dim objStreamRead As IO.StreamReader
        Dim strLine As String
        Dim iRow As Short
        Dim FindHead As Boolean

        iRow = 0
        FindHead = False
        On Error GoTo ErrFunction

        objStreamRead = New IO.StreamReader(strFilePath)
        Do
            strLine = objStreamRead.ReadLine()

            ' The header test trims the line, but the name check uses the untrimmed text after the
            ' first character. So "#C" matches SubType "C" only when "#" is in column one and
            ' nothing follows the name.
            If "#" = Left(Trim(strLine), 1) Then
                If Right(strLine, Len(strLine) - 1) = SubType Then
                    FindHead = True
                    Exit Do
                End If
            End If
        Loop Until strLine Is Nothing
        If FindHead Then
            ' Trimmed lines, blank ones included, go into BeamMod.objCFSForm1.List1 until the next
            ' line starting with "#" or end of file. If no header matched, the list gets nothing
            ' and selecting index 0 drops into the handler.
            Do
                strLine = objStreamRead.ReadLine()

                If strLine Is Nothing OrElse "#" = Left(strLine, 1) Then
                    Exit Do
                End If
                BeamMod.objCFSForm1.List1.Items.Insert(iRow, Trim(strLine))
                iRow = iRow + 1
            Loop Until strLine Is Nothing
        End If

        BeamMod.objCFSForm1.List1.SelectedIndex = 0

        objStreamRead.Close()
        objStreamRead = Nothing

        Exit Sub

ErrFunction:
        If Not objStreamRead Is Nothing Then objStreamRead.Close()

    End Sub

    '读文本文件数据
    Public Sub ReadFileData(ByRef strFilePath As String, ByRef strContentStd As String)
        Dim objStreamRead As IO.StreamReader
        Dim iRow As Short
        Dim strDelimit As Short
        Dim strLine As String
        Dim bFind As Boolean

        bFind = False
        strDelimit = 0
        HeadLine = "" '初始化头行号变量
        On Error GoTo ErrFunction

        strContentStd = Trim(strContentStd)

        objStreamRead = New IO.StreamReader(strFilePath)

        ' The first line is always used as the head line and is never tested as a header.
        strLine = objStreamRead.ReadLine()
        If strLine <> "" Then
            HeadLine = strLine
        End If

        Do
            strLine = objStreamRead.ReadLine()

            If "#" = Left(Trim(strLine), 1) Then
                ' The designation must follow "#" and be followed by the comma, so "C160" does not
                ' match "#C1600"; the first match in the file wins.
                If InStr(strLine, strContentStd) = 2 AndAlso Left(Trim(Mid(strLine, 2 + Len(strContentStd))), 1) = "," Then
                    ' For example, "#C160, 12" has its comma at 6, which leaves " 12"; Trim gives
                    ' "12" and Val gives RecordNum 12. Val yields 0 for non-numeric text, and a
                    ' count beyond the Short range raises into the handler.
                    strDelimit = InStr(strLine, ",")
                    strLine = Right(strLine, Len(strLine) - strDelimit)
                    strLine = Trim(strLine)
                    RecordNum = Val(strLine)
                    bFind = True
                    Exit Do
                End If
            End If
        Loop Until strLine Is Nothing

        iRow = 0

        ' If no header matches, m_strLines and RecordNum keep the values from the previous read,
        ' and only HeadLine is refreshed.
        If bFind = True Then
            ReDim m_strLines(m_RecordNum - 1)

            ' Ends after RecordNum lines, at a "#" line, or at end of file; unfilled slots
            ' stay Nothing.
            Do
                strLine = objStreamRead.ReadLine()

                If iRow = m_RecordNum Then
                    Exit Do
                End If

                If Not strLine Is Nothing Then strLine = Trim(strLine)

                If "#" = Left(strLine, 1) Then
                    Exit Do
                End If

                m_strLines(iRow) = strLine

                iRow = iRow + 1
            Loop Until strLine Is Nothing

        End If

        objStreamRead.Close()
        objStreamRead = Nothing

        Exit Sub

' Leaves RecordNum at 0 and m_strLines at zero length, then re-raises the original error to the
' caller.
ErrFunction:
        If Not objStreamRead Is Nothing Then objStreamRead.Close()
        m_RecordNum = 0
        ReDim m_strLines(-1)
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Sub

    ''' <summary>
    ''' Counts lines from 0 within the current section, restarting at each "#" header, and blank
    ''' lines count too. The first non-blank line whose trimmed text is a prefix of strCntList sets
    ''' iIndex. For example, the section lines "C100" and "C120" with "C120x15" give 1. With no
    ''' match or on any error, iIndex keeps its incoming value and nothing is raised.
    ''' </summary>
    Public Sub SearchSubTypeIndex(ByRef strSubFilePath As String, ByRef strCntList As String, ByRef iIndex As Short)
        Dim objSubTypeFile As IO.StreamReader
        Dim strLine As String
        Dim iRow As Object

        iRow = -1

        On Error GoTo ErrFunction

        strCntList = Trim(strCntList)
        objSubTypeFile = New IO.StreamReader(strSubFilePath)

        Do
            strLine = objSubTypeFile.ReadLine()
            If strLine Is Nothing Then
                Exit Do
            End If

            If InStr(Trim(strLine), "#") = 1 Then
                iRow = -1
            Else
                iRow = iRow + 1

                If Trim(strLine) <> "" AndAlso InStr(strCntList, Trim(strLine)) = 1 Then
                    iIndex = iRow
                    Exit Do
                End If
            End If
        Loop Until strLine Is Nothing

        objSubTypeFile.Close()
        objSubTypeFile = Nothing

        Exit Sub

ErrFunction:

    End Sub

End Module
