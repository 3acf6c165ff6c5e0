''' <summary>
''' Reads text files split into sections by lines that begin with "#", and loads their contents into
''' form list boxes or a shared line buffer. ReadFileData keeps the file's first line as HeadLine,
''' finds the header "#name, count", sets RecordNum and fills m_strLines with up to that many
''' following lines. GetLines and Lines then copy that buffer out or back in, so ReadFileData must
''' run first. ReadSubTypeFile and ReadSubTypeListFile fill list boxes, and SearchSubTypeIndex finds
''' a line's position inside its section. A second module holds registry root constants and a
''' wrapper that reads one registry value.
''' </summary>
Module ReadGBHotSteelFile

#Region "非公有成员"

    Private m_RecordNum As Short

    Private m_ButtonCol As Short

    Private m_HeadLine As String
#End Region


#Region " 公有变量 "
    ''' <summary>
    ''' Buffer that ReadFileData sizes and fills, GetLines copies out and Lines overwrites.
    ''' </summary>
    Public m_strLines() As String
#End Region


    Public Property HeadLine() As [String]
        Get
            Return m_HeadLine
        End Get
        Set(ByVal Value As [String])
            m_HeadLine = Value
        End Set
    End Property

    Public Property ButtonCol() As Short

        Set(ByVal Value As Short)
            m_ButtonCol = Value
        End Set
        Get
            Return m_ButtonCol
        End Get
    End Property

    Public WriteOnly Property Lines() As [String]()

        Set(ByVal Value As [String]())
            Dim lTmp As Short

            ' The copy happens only when the incoming array has the same upper bound as the
            ' buffer, so a mismatch leaves the buffer unchanged and asserts in debug builds.
            If UBound(Value) <> UBound(m_strLines) Then
                Debug.Assert(False)
            Else
                For lTmp = LBound(Value) To UBound(Value)
                    m_strLines(lTmp) = Value(lTmp)
                Next
            End If
        End Set
    End Property

    Public Property RecordNum() As Short

        Set(ByVal Value As Short)
            m_RecordNum = Value
        End Set
        Get
            Return m_RecordNum
        End Get
    End Property

    Public Sub GetLines(ByRef p() As String)

        Dim lTmp As Short

        ' p is resized to match the buffer, for example elements 0 to 4 when RecordNum was 5.
        ReDim p(UBound(m_strLines))

        For lTmp = LBound(m_strLines) To UBound(m_strLines)
            p(lTmp) = m_strLines(lTmp)
        Next

    End Sub



    Public Sub ReadSubTypeFile(ByRef objForm As GBHotFormedSteel1, ByRef strFilePath As String)

        On Error GoTo Err_Data

        Dim mRead As System.IO.StreamReader
        Dim InLine As String
        Dim nCnt As Short

        nCnt = 0


        mRead = New System.IO.StreamReader(strFilePath)


        Do
            InLine = mRead.ReadLine
            ' Blank lines are skipped, and so is the Nothing returned at end of file because Trim
            ' gives "" for it, so list positions count only non-empty lines.
            If Trim(InLine) = "" Then
            Else
                objForm.List1.Items.Insert(nCnt, InLine)
                nCnt = nCnt + 1
            End If

        Loop Until InLine Is Nothing

        objForm.List1.SelectedIndex = 0
        mRead.Close()
        '清除该实例占用的系统资源
        mRead = Nothing
        Exit Sub

Err_Data:
        Debug.Assert(False)
    End Sub

    Public Sub ReadSubTypeListFile(ByRef SubType As String, ByRef strFilePath As String)

        On Error GoTo Err_Data

        Dim mRead As System.IO.StreamReader
        Dim InLine As String
        Dim nCnt As Short
        Dim bFind As Boolean

        nCnt = 0
        bFind = False

        mRead = New System.IO.StreamReader(strFilePath)


        Do
            InLine = mRead.ReadLine
            ' A header matches only when everything after its first character equals SubType
            ' exactly, so "#H200" matches "H200".
            If "#" = Left(Trim(InLine), 1) Then
                If Right(InLine, Len(InLine) - 1) = SubType Then
                    bFind = True
                    Exit Do
                End If

            End If

        Loop Until InLine Is Nothing

        If bFind Then
            ' Collects trimmed, non-blank lines into the list on objHFSForm1 until the next "#"
            ' line or end of file.
            Do
                InLine = mRead.ReadLine
                If "#" = Left(InLine, 1) Then
                    Exit Do
                ElseIf Trim(InLine) <> "" Then
                    objHFSForm1.List1.Items.Insert(nCnt, Trim(InLine))
                    nCnt = nCnt + 1
                End If
            Loop Until InLine Is Nothing

        End If
        objHFSForm1.List1.SelectedIndex = 0
        mRead.Close()
        '清除该实例占用的系统资源
        mRead = Nothing
        Exit Sub

Err_Data:
        If Not mRead Is Nothing Then mRead.Close()
        Debug.Assert(False)
    End Sub

    Public Sub ReadFileData(ByRef strFilePath As String, ByRef strContentStd As String)

        Dim mRead As System.IO.StreamReader
        Dim InLine As String
        Dim nCnt As Short
        Dim CommaPos As Short
        Dim bFind As Boolean

        bFind = False
        nCnt = 0


        mRead = New System.IO.StreamReader(strFilePath)

        InLine = mRead.ReadLine
        If InLine = "" Then
            Debug.Assert(False)
        Else
            HeadLine = InLine
        End If

        Do
            InLine = mRead.ReadLine


            If "#" = Left(Trim(InLine), 1) Then

                ' The name must start right after "#", and the next non-space character must be a
                ' comma; with strContentStd "GB706", "#GB706, 12" matches and "#GB7060, 12" does
                ' not.
                If 2 = InStr(InLine, strContentStd) AndAlso Left(Trim(Mid(InLine, 2 + Len(strContentStd))), 1) = "," Then

                    CommaPos = InStr(InLine, ",")

                    ' The text after the first comma becomes the count, so ", 12" gives "12" and
                    ' RecordNum becomes 12; Val ignores anything after the leading number.
                    InLine = Right(InLine, Len(InLine) - CommaPos)

                    InLine = Trim(InLine)

                    RecordNum = CShort(Val(InLine))

                    bFind = True
                    Exit Do

                End If

            End If

        Loop Until InLine Is Nothing

        nCnt = 0

        If bFind Then

            ' The buffer holds exactly RecordNum entries, indexes 0 to 11 for a count of 12.
            ReDim m_strLines(m_RecordNum - 1)

            Do
                InLine = mRead.ReadLine

                ' The count is checked after each read, so reading stops once RecordNum lines are
                ' stored, at the next "#" header, or at end of file.
                If nCnt = m_RecordNum Then
                    Exit Do
                End If
                InLine = Trim(InLine)
                If "#" = Left(InLine, 1) Then
                    Exit Do
                Else
                    m_strLines(nCnt) = InLine
                    nCnt = nCnt + 1
                End If
            Loop Until InLine Is Nothing
        End If


        mRead.Close()

        mRead = Nothing

        Exit Sub

    End Sub

    Public Sub SearchSubTypeIndex(ByRef strSubFilePath As String, ByRef strCntList As String, ByRef iIndex As Short)

        Dim mRead As System.IO.StreamReader
        Dim InLine As String
        Dim nCnt As Object

        ' nCnt is the index of a non-blank line within the current section; each "#" header resets
        ' it to -1, so the first line after a header gets index 0.
        nCnt = -1
        On Error GoTo Err_Data


        strCntList = Trim(strCntList)

        mRead = New System.IO.StreamReader(strSubFilePath)


        Do
            InLine = mRead.ReadLine
            If InLine Is Nothing Then
                Exit Do
            End If
            If InStr(Trim(InLine), "#") = 1 Then
                nCnt = -1
            ElseIf Trim(InLine) <> "" Then
                nCnt = nCnt + 1
                ' A line matches when strCntList starts with it and either ends there or continues
                ' with whitespace; "H100 x 100" matches the line "H100", while "H1000" does not.
                ' If nothing matches, iIndex keeps its previous value.
                If InStr(strCntList, Trim(InLine)) = 1 AndAlso (Len(strCntList) = Len(Trim(InLine)) OrElse Char.IsWhiteSpace(strCntList, Len(Trim(InLine)))) Then
                    iIndex = nCnt
                    Exit Do
                End If
            End If

        Loop Until InLine Is Nothing


        mRead.Close()
        '清除该实例占用的系统资源
        mRead = Nothing
        Exit Sub

Err_Data:
        If Not mRead Is Nothing Then mRead.Close()
        Debug.Assert(False)

    End Sub



End Module

Module Registry
    ''' <summary>
    ''' Standard Windows predefined root key handles as signed 32-bit values, for use as the lRoot
    ''' argument.
    ''' </summary>
    Public Const HKEY_CLASSES_ROOT As Integer = &H80000000
    Public Const HKEY_CURRENT_USER As Integer = &H80000001
    Public Const HKEY_DYN_DATA As Integer = &H80000006
    Public Const HKEY_LOCAL_MACHINE As Integer = &H80000002

    Public Function ReadRegValue(ByVal lRoot As Integer, ByVal sSubKey As String, ByVal sValueName As String, ByRef lngError As Integer) As String

        Dim reg As New ICAOCommon.ICSystemUtils

        ReadRegValue = reg.ReadRegistryValue(lRoot, sSubKey, sValueName, lngError)

        reg = Nothing

    End Function

End Module
