Imports System.IO

' Reading of the pipe norm files (joined from the callers in the actions and the modify dialog).
' - The component file (<norm folder>\<file>.ini) has one section [Idx<n>] per index type, with
'   DataFile, DescrType, PNSchema, DescrSchema and MaterialFile.
' - A data table is text: an optional "#Unit=<ICUnit>" line, then a header line of ';'-separated
'   column names (a name starting with '@' is a driven parameter: column tag "@"), then one row a line.
' - A material file holds one material a line: code;density;description code.
Public Module DataUtils

    ''' <summary>
    ''' Scans the file line by line for the section and the key, both compared without regard to
    ''' case, and returns the trimmed value of the first match; a missing file, section or key gives
    ''' an empty result. For example, under [Idx2] the line DataFile = pipe.txt gives pipe.txt for
    ''' the key DataFile.
    ''' </summary>
    Private Function ReadIniValue(ByVal strFile As String, ByVal strSection As String, ByVal strKey As String) As String
        If Not File.Exists(strFile) Then Return ""
        Dim bIn As Boolean = False
        For Each strLine As String In File.ReadAllLines(strFile)
            Dim s As String = strLine.Trim()
            If s.StartsWith("[") AndAlso s.EndsWith("]") Then
                ' Every section header resets bIn, so a key is searched for only until the next
                ' section starts.
                bIn = String.Compare(s.Substring(1, s.Length - 2).Trim(), strSection, True) = 0
            ElseIf bIn AndAlso s.Contains("=") Then
                Dim iEq As Integer = s.IndexOf("="c)
                ' The line is split at the first =, so a value may itself contain =.
                If String.Compare(s.Substring(0, iEq).Trim(), strKey, True) = 0 Then Return s.Substring(iEq + 1).Trim()
            End If
        Next
        Return ""
    End Function

    Public Function GetDataFileName(ByVal strIniFile As String, ByVal iIDType As Integer) As String
        ' For example, iIDType 3 reads DataFile from section [Idx3].
        Return ReadIniValue(strIniFile, "Idx" & iIDType, "DataFile")
    End Function

    Public Sub GetCompINIFields(ByVal strIniFile As String, ByVal iIDType As Integer, ByRef strDescrType As String, _
                                ByRef strPNSchema As String, ByRef strDescrSchema As String, ByRef strFileMaterial As String)
        Dim strSection As String = "Idx" & iIDType
        ' Each field rescans the file, and a field that is missing comes back empty.
        strDescrType = ReadIniValue(strIniFile, strSection, "DescrType")
        strPNSchema = ReadIniValue(strIniFile, strSection, "PNSchema")
        strDescrSchema = ReadIniValue(strIniFile, strSection, "DescrSchema")
        strFileMaterial = ReadIniValue(strIniFile, strSection, "MaterialFile")
    End Sub

    Public Function populateGridData(ByVal strFile As String, ByVal cGrid As DataGridView, ByRef iUnit As ICAOCommon.UnitUtils.ICUnit) As Boolean
        If Not File.Exists(strFile) Then Return False
        Dim lines As New List(Of String)(File.ReadAllLines(strFile))
        ' Blank lines are dropped first, so a leading blank line cannot hide the #Unit line and
        ' blank lines never become grid rows.
        lines.RemoveAll(Function(l) l.Trim() = "")
        If lines.Count > 0 AndAlso lines(0).StartsWith("#Unit=", StringComparison.OrdinalIgnoreCase) Then
            ' Val reads the number that follows #Unit=, so #Unit=2 gives 2; without that line,
            ' iUnit keeps the caller's value.
            iUnit = CType(CInt(Val(lines(0).Substring(6))), ICAOCommon.UnitUtils.ICUnit)
            lines.RemoveAt(0)
        End If
        ' A file with no header line returns False before the grid is cleared.
        If lines.Count = 0 Then Return False

        cGrid.Rows.Clear()
        cGrid.Columns.Clear()
        For Each strName As String In lines(0).Split(";"c)
            Dim strCol As String = strName.Trim()
            Dim strTag As String = ""
            ' For example, the header @DN;PN gives a column DN tagged @ and a column PN with an
            ' empty tag.
            If strCol.StartsWith("@") Then strTag = "@" : strCol = strCol.Substring(1)
            Dim iCol As Integer = cGrid.Columns.Add(strCol, strCol)
            cGrid.Columns(iCol).Name = strCol
            cGrid.Columns(iCol).Tag = strTag
        Next
        ' With no new-row placeholder, Rows holds only data rows.
        cGrid.AllowUserToAddRows = False
        For i As Integer = 1 To lines.Count - 1
            Dim cells() As String = lines(i).Split(";"c)
            Dim iRow As Integer = cGrid.Rows.Add()
            ' Cells beyond the header's width are ignored, short rows leave their later cells
            ' empty, and blank cells are never set.
            For j As Integer = 0 To Math.Min(cells.Length, cGrid.Columns.Count) - 1
                If cells(j).Trim() <> "" Then cGrid.Rows(iRow).Cells(j).Value = cells(j).Trim()
            Next
        Next
        Return True
    End Function

    Public Function GetMaterialInfo(ByVal strFile As String, ByVal iRow As Integer, ByRef strMatCode As String, _
                                    ByRef dblDensity As Double, ByRef strCode As String) As Boolean
        If Not File.Exists(strFile) Then Return False
        Dim lines As New List(Of String)(File.ReadAllLines(strFile))
        lines.RemoveAll(Function(l) l.Trim() = "")
        ' iRow counts non-blank lines from 0.
        If iRow < 0 OrElse iRow >= lines.Count Then Return False
        Dim cells() As String = lines(iRow).Split(";"c)
        strMatCode = cells(0).Trim()
        ' A decimal comma is turned into a point before Val, so S235;7,85;M1 gives S235, 7.85 and
        ' M1; missing fields leave the ByRef outputs as they were.
        If cells.Length > 1 Then dblDensity = Val(cells(1).Replace(",", "."))
        If cells.Length > 2 Then strCode = cells(2).Trim()
        Return True
    End Function

End Module
