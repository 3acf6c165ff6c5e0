' Stores and loads steel section tables as text files under the application data "Steelbars"
' folder. Each section is a "BEGIN" header line, one line per designation with its dimensions
' joined by "|", an "END" line and a blank line. The WriteDataToFile overloads append a section
' built from a standards object and the shared Dimensions.dblDimensionsTable. ReadAllBeamData
' loads every section of a named file, and ReadBeamDataByName loads one section from the fixed
' SteelFrameData.txt. Read errors are caught and discarded, so readers return whatever they had
' collected.
Imports System.Reflection
Imports System.IO
Imports ICAOCommon

Module NewFileIO

    #Region "Program Data Path Utilities"

    Public Function FileExists(filePath As String) As Boolean
        Return File.Exists(filePath)
    End Function

    Public Function FolderExists(folderPath As String) As Boolean
        Return Directory.Exists(folderPath)
    End Function

    ''' <summary>
    ''' Path.Combine inserts a separator if SysAppDataPath lacks one.
    ''' </summary>
    Private Function GetDataFolderPath() As String
        Dim newAppUtils As AppUtils
        newAppUtils = New AppUtils()
        Dim dataPath As String = newAppUtils.SysAppDataPath
        dataPath = Path.Combine(dataPath, "Steelbars")

        Return dataPath
    End Function


    ''' <summary>
    ''' Unlike GetDataFolderPath, this concatenates directly and always names SteelFrameData.txt,
    ''' whatever file the writers used.
    ''' </summary>
    Private Function GetDataFilePath() As String
        Dim newAppUtils As AppUtils
        newAppUtils = New AppUtils()
        Return newAppUtils.SysAppDataPath & "Steelbars\SteelFrameData.txt"
    End Function

    ''' <summary>
    ''' Returns an empty string when the Steelbars folder is missing. File.Exists then reports False
    ''' for it, so readers just return empty results.
    ''' </summary>
    Private Function GetDataFilePathByName(fileName As String) As String
        Dim filePath As String
        Dim folderPath As String

        folderPath = GetDataFolderPath()        
        If FolderExists(folderPath) Then
            filePath = Path.Combine(folderPath, fileName)
        Else
            filePath = String.Empty
        End If

        Return filePath
    End Function

    #End Region

    #Region "Read And Write Data"
    ''' <summary>
    ''' Returns one FileDataList per section that reaches its "END" line. A section cut off by end
    ''' of file is never added. Blank lines inside a section are skipped, and lines outside a
    ''' section that don't start with "BEGIN" are ignored.
    ''' </summary>
    Public Function ReadAllBeamData(fileName As String) As FileDataListList
        Dim listList As FileDataListList
        Dim dataList As FileDataList = Nothing
        Dim dataItem As FileData
        listList = New FileDataListList()

        Dim filePath As String
        Dim inSection As Boolean = False
        Dim line As String
        Dim sectionName As String

        filePath = GetDataFilePathByName(fileName)
        If FileExists(filePath) Then
            Try
                Using sr As TextReader = File.OpenText(filePath)
                    Do While sr.Peek() <> -1
                        line = sr.ReadLine().Trim()
                        If inSection Then
                            If line.Length > 0 Then
                                If StringUtils.StringBeginWith(line, "END") Then
                                    inSection = False
                                    ' The list for the finished section is added only now, after
                                    ' its "END" line.
                                    listList.Add(dataList)
                                Else
                                    dataItem = New FileData
                                    dataItem.FromLine(line)
                                    dataList.Add(dataItem)
                                End If
                            End If
                        ElseIf StringUtils.StringBeginWith(line, "BEGIN") Then
                            sectionName = line.Substring(6)
                            ' The Substring result is overwritten. The name is the text between
                            ' the first two "#" characters, so the header "BEGIN-#A-3# ..." gives
                            ' the section name "A-3".
                            sectionName = StringUtils.GetStringBetween(line, "#", "#", False)
                            inSection = True
                            dataList = New FileDataList()
                            dataList.GetBeamTypes(sectionName)
                        End If
                    Loop
                End Using
            Catch ex As Exception
            End Try
        End If

        Return listList
    End Function

    ''' <summary>
    ''' Reads only the first section whose header, after the six characters of "BEGIN-", matches
    ''' name. Only lines containing "|" count as data, and the first "END" after the match stops the
    ''' whole read.
    ''' </summary>
    Public Function ReadBeamDataByName(name As String) As FileDataList
        Dim dataList As FileDataList
        Dim dataItem As FileData
        Dim filePath As String
        Dim inSection As Boolean = False
        Dim line As String

        dataList = New FileDataList()
        filePath = GetDataFilePath()

        If FileExists(filePath) Then
            Try
                Using sr As TextReader = File.OpenText(filePath)
                    line = sr.ReadLine()
                    Do While line IsNot Nothing
                        line = line.Trim()
                        If inSection Then
                            If line.IndexOf("|") > -1 Then
                                dataItem = New FileData
                                dataItem.FromLine(line)
                                dataList.Add(dataItem)
                            ElseIf StringUtils.StringBeginWith(line, "END") Then
                                ' Leaving the loop here means later sections with the same header
                                ' are never read.
                                Exit Do
                            End If
                        ElseIf StringUtils.StringBeginWith(line, "BEGIN") Then
                            If StringUtils.StringEqual(line.Substring(6), name) Then
                                inSection = True
                            End If
                        End If
                        line = sr.ReadLine()
                    Loop
                End Using
            Catch ex As Exception
            End Try
        End If

        Return dataList
    End Function

    
    ''' <summary>
    ''' Appends one section for a beam standard and returns True. When the table is empty it writes
    ''' nothing and returns the default False. Designation i is written with column values
    ''' 1..upperBound taken from table row i.
    ''' </summary>
    Public Function WriteDataToFile(objStd As BeamStandards, ByVal fileName As String) As Boolean
        Dim i As Integer, j As Integer
        Dim upperBound As Integer, jUpperBound As Integer
        Dim iNumDesigs As Integer
        Dim strLine As String
        Dim beamType As BeamStandards.BeamTypes
        Dim shapeType As Short
        Dim filePath As String

        If Dimensions.dblDimensionsTable.Length > 0 Then
            upperBound = Dimensions.dblDimensionsTable.GetUpperBound(0)
            jUpperBound = Dimensions.dblDimensionsTable.GetUpperBound(1)
            iNumDesigs = objStd.Designations
            shapeType = objStd.ShapeType
            beamType = objStd.BeamType

            ' The folder is created first so that GetDataFilePathByName returns a real path
            ' instead of an empty string.
            Directory.CreateDirectory(GetDataFolderPath())
            filePath = GetDataFilePathByName(fileName)
            ' Append mode creates the file if it is missing and adds each section after any
            ' already written.
            Using fstream As FileStream = File.Open(filePath, FileMode.Append)
                Using fs As TextWriter = New StreamWriter(fstream)
                    ' The text between the two "#" characters is BeamType's name followed by
                    ' ShapeType's number. This is the section name ReadAllBeamData extracts.
                    strLine = String.Format("BEGIN-#{0}-{1}# {2}-{3}", objStd.BeamType, objStd.ShapeType.ToString(), beamType.ToString(), shapeType.ToString())
                    fs.WriteLine(strLine)

                    If (iNumDesigs > 0) Then
                        For i = 1 To iNumDesigs
                            strLine = objStd(i)
                            ' Designations beyond the table's row count are written as bare names
                            ' without values. With a table of bounds (3, 2) and 3 designations,
                            ' rows 1 and 2 get three values each and the third line has only the
                            ' name.
                            If i < jUpperBound + 1 Then
                                For j = 1 To upperBound
                                    strLine = strLine & "|" & Dimensions.dblDimensionsTable(j, i).ToString()
                                Next j
                            End If
                            fs.WriteLine(strLine)
                        Next i
                    End If

                    strLine = "END-" & beamType.ToString() & "-" & shapeType.ToString()
                    fs.WriteLine(strLine)
                    fs.WriteLine()

                    fs.Close()
                End Using
                fstream.Close()
            End Using
            Return True
        End If
    End Function

    ''' <summary>
    ''' Appends one section for a cold-formed standard, with one line per table row from 1 to the
    ''' row bound, whatever Designations reports. It returns True, or the default False when the
    ''' table is empty.
    ''' </summary>
    Public Function WriteDataToFile(objStd As CFSStandards, ByVal fileName As String) As Boolean
        Dim i As Integer, j As Integer
        Dim upperBound As Integer, jUpperBound As Integer
        Dim iNumDesigs As Integer
        Dim strLine As String
        Dim cfsType As CFSStandards.CFSTypes
        Dim filePath As String

        If Dimensions.dblDimensionsTable.Length > 0 Then
            upperBound = Dimensions.dblDimensionsTable.GetUpperBound(0)
            jUpperBound = Dimensions.dblDimensionsTable.GetUpperBound(1)
            Directory.CreateDirectory(GetDataFolderPath())
            filePath = GetDataFilePathByName(fileName)

            iNumDesigs = objStd.Designations
            cfsType = objStd.CFSType

            Using fstream As FileStream = File.Open(filePath, FileMode.Append)
                Using fs As TextWriter = New StreamWriter(fstream)
                    ' Both placeholders show the CFSType, so the section name between the "#"
                    ' characters is the type name.
                    strLine = String.Format("BEGIN-#{0}# {1}", objStd.CFSType, cfsType.ToString())
                    fs.WriteLine(strLine)

                    For i = 1 To jUpperBound 'Designations
                        strLine = objStd(i)
                        For j = 1 To upperBound 'Dimensions to include in the line
                            strLine = strLine & "|" & Dimensions.dblDimensionsTable(j, i).ToString()
                        Next j
                        fs.WriteLine(strLine)
                    Next i

                    strLine = "END-" & cfsType.ToString()
                    fs.WriteLine(strLine)
                    fs.WriteLine()

                    fs.Close()
                End Using
                fstream.Close()
            End Using
            Return True
        End If
    End Function

    ''' <summary>
    ''' Joins the nonzero parts with " X ", so First 8, Second 0 and Third 5 gives "8 X 5". First is
    ''' always included, even when zero.
    ''' </summary>
    Private Function GetDesignationString(tDesig As Dimensions.tBeamDesignation) As String
        Dim str As String
        str = tDesig.First.ToString()
        If tDesig.Second_Renamed > 0 Then
            str = str & " X " & tDesig.Second_Renamed.ToString()
        End If
        If tDesig.Third > 0 Then
            str = str & " X " & tDesig.Third.ToString()
        End If
        Return str
    End Function

    #End Region

End Module
