' Loads and saves the plain-text preference files kept under the folder returned by
' GetPrefsFolder. These include the default custom title lists (general, part, assembly and file),
' combo item lists, categories, saved search conditions and BOM filter files. Most readers follow
' one pattern: open the file with Encoding.Default, read until ReadLine returns Nothing, skip
' lines starting with "#", and pass the first tab-separated field or the trimmed line to an
' ArrayList, grid or combo. The title writers all go through SaveDefaultData. Saved searches share
' SearchConditions14.dat, one semicolon-separated record per line keyed by the numeric ID in field
' 0, which is appended, listed, fetched and deleted by the search functions.
Imports System.IO
Imports System.Text

Module DataUtils

    ''' <summary>
    ''' Returns the first tab-separated field of every non-"#" line of DefaultTitles.dat, trimmed,
    ''' in file order. A missing file gives an empty list. On a read error the message box is shown
    ''' and the entries gathered before the failure are still returned. For example, a line
    ''' "Material&lt;tab&gt;Steel" contributes "Material".
    ''' </summary>
    Function getDefaultCustomNames() As ArrayList
        Dim strTitleFile As String = GetPrefsFolder() & "\Customs\DefaultTitles.dat"
        Dim arr As New ArrayList
        If My.Computer.FileSystem.FileExists(strTitleFile) Then
            Try
                Dim myFile As New StreamReader(strTitleFile, Encoding.Default)
                Dim strLine As String
                Dim strFields() As String
                Dim sSplitChar() As Char = {Chr(9)}
                ' ReadLine returns Nothing at end of file. The inner test keeps that Nothing out
                ' of the list, and the loop condition then ends the read.
                Do
                    strLine = myFile.ReadLine
                    If Not strLine Is Nothing Then
                        ' Only a "#" in the very first character marks a comment. A line such as "
                        ' #note" is kept as a title.
                        If Not strLine.StartsWith("#") Then
                            ' StringSplitOptions.None guarantees at least one element, so
                            ' strFields(0) always exists. A blank line therefore adds an empty
                            ' string to the list.
                            strFields = strLine.Split(sSplitChar, System.StringSplitOptions.None)
                            arr.Add(strFields(0).Trim)
                        End If
                    End If
                Loop While Not strLine Is Nothing
                myFile.Close()

            Catch ex As Exception
                MessageBox.Show(ex.ToString, "DraraRen - File Reading", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

        getDefaultCustomNames = arr

    End Function

    ''' <summary>
    ''' Same reading rules as getDefaultCustomNames, applied to the part-specific title file
    ''' DefaultTitlesP.dat.
    ''' </summary>
    Function getDefaultCustomPartNames() As ArrayList
        Dim strTitleFile As String = GetPrefsFolder() & "\Customs\DefaultTitlesP.dat"
        Dim arr As New ArrayList
        If My.Computer.FileSystem.FileExists(strTitleFile) Then
            Try
                Dim myFile As New StreamReader(strTitleFile, Encoding.Default)
                Dim strLine As String
                Dim strFields() As String
                Dim sSplitChar() As Char = {Chr(9)}
                Do
                    strLine = myFile.ReadLine
                    If Not strLine Is Nothing Then
                        If Not strLine.StartsWith("#") Then
                            strFields = strLine.Split(sSplitChar, System.StringSplitOptions.None)
                            arr.Add(strFields(0).Trim)
                        End If
                    End If
                Loop While Not strLine Is Nothing
                myFile.Close()

            Catch ex As Exception
                MessageBox.Show(ex.ToString, "DraraRen - File Reading", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

        getDefaultCustomPartNames = arr

    End Function

    ''' <summary>
    ''' Same reading rules as getDefaultCustomNames, applied to the assembly-specific title file
    ''' DefaultTitlesA.dat.
    ''' </summary>
    Function getDefaultCustomAssemblyNames() As ArrayList
        Dim strTitleFile As String = GetPrefsFolder() & "\Customs\DefaultTitlesA.dat"
        Dim arr As New ArrayList
        If My.Computer.FileSystem.FileExists(strTitleFile) Then
            Try
                Dim myFile As New StreamReader(strTitleFile, Encoding.Default)
                Dim strLine As String
                Dim strFields() As String
                Dim sSplitChar() As Char = {Chr(9)}
                Do
                    strLine = myFile.ReadLine
                    If Not strLine Is Nothing Then
                        If Not strLine.StartsWith("#") Then
                            strFields = strLine.Split(sSplitChar, System.StringSplitOptions.None)
                            arr.Add(strFields(0).Trim)
                        End If
                    End If
                Loop While Not strLine Is Nothing
                myFile.Close()

            Catch ex As Exception
                MessageBox.Show(ex.ToString, "DraraRen - File Reading", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

        getDefaultCustomAssemblyNames = arr

    End Function

    ''' <summary>
    ''' Passing Nothing deletes DefaultTitles.dat, so the matching readers then see no file and
    ''' produce nothing. An empty array instead writes an empty file, which reads back as an empty
    ''' list as well.
    ''' </summary>
    Sub SaveDefaultCustomNames(ByVal strNames() As String)
        Dim strTitleFile As String = GetPrefsFolder() & "\Customs\DefaultTitles.dat"
        If strNames Is Nothing Then
            If My.Computer.FileSystem.FileExists(strTitleFile) Then My.Computer.FileSystem.DeleteFile(strTitleFile)
        Else
            SaveDefaultData(strTitleFile, strNames)
        End If

    End Sub

    ''' <summary>
    ''' Part-title counterpart of SaveDefaultCustomNames: Nothing deletes DefaultTitlesP.dat, and
    ''' any array replaces its contents.
    ''' </summary>
    Sub SaveDefaultCustomNamesParts(ByVal strNames() As String)
        Dim strTitleFile As String = GetPrefsFolder() & "\Customs\DefaultTitlesP.dat"
        If strNames Is Nothing Then
            If My.Computer.FileSystem.FileExists(strTitleFile) Then My.Computer.FileSystem.DeleteFile(strTitleFile)
        Else
            SaveDefaultData(strTitleFile, strNames)
        End If

    End Sub

    ''' <summary>
    ''' Assembly-title counterpart of SaveDefaultCustomNames: Nothing deletes DefaultTitlesA.dat,
    ''' and any array replaces its contents.
    ''' </summary>
    Sub SaveDefaultCustomNamesAssemblies(ByVal strNames() As String)
        Dim strTitleFile As String = GetPrefsFolder() & "\Customs\DefaultTitlesA.dat"
        If strNames Is Nothing Then
            If My.Computer.FileSystem.FileExists(strTitleFile) Then My.Computer.FileSystem.DeleteFile(strTitleFile)
        Else
            SaveDefaultData(strTitleFile, strNames)
        End If

    End Sub

    ''' <summary>
    ''' Overwrites strFile with one entry per line and writes no "#" header. The readers above take
    ''' the part before the first tab of each line, so an entry containing a tab reads back
    ''' shortened.
    ''' </summary>
    Private Sub SaveDefaultData(ByVal strFile As String, ByVal strFields() As String)
        ' The writer is created before the Try, so an error opening or creating the file is not
        ' shown here and propagates to the caller.
        Dim myFile As New StreamWriter(strFile, False, Encoding.Default)
        Try
            For i As Integer = 0 To strFields.Length - 1
                myFile.WriteLine(strFields(i))
            Next
            myFile.Flush()
            myFile.Close()

        Catch ex As Exception
            MessageBox.Show(ex.ToString, "DraraRen - File Writing", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' adds default custom names into the grid
    ''' </summary>
    ''' <param name="cGrid"></param>
    ''' <param name="iRow"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function populateGridWithDefaultCustomNames(ByVal cGrid As DataGridView, ByRef iRow As Integer) As Boolean
        ' Writes each title into column 0 starting at row iRow, locks the cell and tints it
        ' PaleTurquoise. Because iRow is ByRef, the caller gets back the next free row, so
        ' successive populate calls can stack their titles one after another in distinct colours.
        ' The result is True only when the file was read to the end; it is False when the file is
        ' missing or a read fails.
        Dim strTitleFile As String = GetPrefsFolder() & "\Customs\DefaultTitles.dat"
        If My.Computer.FileSystem.FileExists(strTitleFile) Then
            Try
                Dim myFile As New StreamReader(strTitleFile, Encoding.Default)
                Dim strLine As String
                Dim strFields() As String
                Dim sSplitChar() As Char = {Chr(9)}
                Do
                    strLine = myFile.ReadLine
                    If Not strLine Is Nothing Then
                        If Not strLine.StartsWith("#") Then
                            strFields = strLine.Split(sSplitChar, System.StringSplitOptions.None)
                            ' Titles equal to the SN_COLOR resource string stay in the file but
                            ' are not placed in the grid, and they do not advance iRow.
                            If strFields(0).Trim <> My.Resources.SN_COLOR Then
                                cGrid.Rows(iRow).Cells(0).Value = strFields(0).Trim
                                cGrid.Rows(iRow).Cells(0).ReadOnly = True
                                cGrid.Rows(iRow).Cells(0).Style.BackColor = Color.PaleTurquoise
                                iRow += 1
                                ' Keeps a row available at Rows(iRow) for the next title. Example:
                                ' with 3 rows, iRow moving from 2 to 3 meets 3 <= 3, so 2 rows are
                                ' added, giving 5. The first write happens without this check, so
                                ' iRow must already be below Rows.Count on entry.
                                If cGrid.Rows.Count <= iRow Then cGrid.Rows.Add(2)
                            End If
                        End If
                    End If
                Loop While Not strLine Is Nothing
                myFile.Close()
                populateGridWithDefaultCustomNames = True

            Catch ex As Exception
                MessageBox.Show(ex.ToString, "DraraRen - File Reading", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

    End Function

    ''' <summary>
    ''' adds default custom assembly names into the grid
    ''' </summary>
    ''' <param name="cGrid"></param>
    ''' <param name="iRow"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function populateGridWithDefaultCustomAssemblyNames(ByVal cGrid As DataGridView, ByRef iRow As Integer) As Boolean
        ' Same grid filling as populateGridWithDefaultCustomNames for DefaultTitlesA.dat, with
        ' cells tinted MistyRose so assembly titles stand apart.
        Dim strTitleFile As String = GetPrefsFolder() & "\Customs\DefaultTitlesA.dat"
        If My.Computer.FileSystem.FileExists(strTitleFile) Then
            Try
                Dim myFile As New StreamReader(strTitleFile, Encoding.Default)
                Dim strLine As String
                Dim strFields() As String
                Dim sSplitChar() As Char = {Chr(9)}
                Do
                    strLine = myFile.ReadLine
                    If Not strLine Is Nothing Then
                        If Not strLine.StartsWith("#") Then
                            strFields = strLine.Split(sSplitChar, System.StringSplitOptions.None)
                            If strFields(0).Trim <> My.Resources.SN_COLOR Then
                                cGrid.Rows(iRow).Cells(0).Value = strFields(0).Trim
                                cGrid.Rows(iRow).Cells(0).ReadOnly = True
                                cGrid.Rows(iRow).Cells(0).Style.BackColor = Color.MistyRose
                                iRow += 1
                                If cGrid.Rows.Count <= iRow Then cGrid.Rows.Add(2)
                            End If
                        End If
                    End If
                Loop While Not strLine Is Nothing
                myFile.Close()
                populateGridWithDefaultCustomAssemblyNames = True

            Catch ex As Exception
                MessageBox.Show(ex.ToString, "DraraRen - File Reading", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

    End Function

    ''' <summary>
    ''' adds default custom part names into the grid
    ''' </summary>
    ''' <param name="cGrid"></param>
    ''' <param name="iRow"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function populateGridWithDefaultCustomPartNames(ByVal cGrid As DataGridView, ByRef iRow As Integer) As Boolean
        ' Same grid filling as populateGridWithDefaultCustomNames for DefaultTitlesP.dat, with
        ' cells tinted PaleGreen so part titles stand apart.
        Dim strTitleFile As String = GetPrefsFolder() & "\Customs\DefaultTitlesP.dat"
        If My.Computer.FileSystem.FileExists(strTitleFile) Then
            Try
                Dim myFile As New StreamReader(strTitleFile, Encoding.Default)
                Dim strLine As String
                Dim strFields() As String
                Dim sSplitChar() As Char = {Chr(9)}
                Do
                    strLine = myFile.ReadLine
                    If Not strLine Is Nothing Then
                        If Not strLine.StartsWith("#") Then
                            strFields = strLine.Split(sSplitChar, System.StringSplitOptions.None)
                            If strFields(0).Trim <> My.Resources.SN_COLOR Then
                                cGrid.Rows(iRow).Cells(0).Value = strFields(0).Trim
                                cGrid.Rows(iRow).Cells(0).ReadOnly = True
                                cGrid.Rows(iRow).Cells(0).Style.BackColor = Color.PaleGreen
                                iRow += 1
                                If cGrid.Rows.Count <= iRow Then cGrid.Rows.Add(2)
                            End If
                        End If
                    End If
                Loop While Not strLine Is Nothing
                myFile.Close()
                populateGridWithDefaultCustomPartNames = True

            Catch ex As Exception
                MessageBox.Show(ex.ToString, "DraraRen - File Reading", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

    End Function


    ''' <summary>
    ''' adds customized titles into the dropdown
    ''' </summary>
    ''' <param name="cCombo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function populateGridComboWithCustomNames(ByVal cCombo As ComboBox) As Boolean
        ' Clearing first and then adding SN_NEWCUSTOM keeps that entry at index 0. Titles from
        ' Titles.dat therefore start at index 1. The result is True only after a complete read.
        cCombo.Items.Clear()
        cCombo.Items.Add(My.Resources.SN_NEWCUSTOM)
        Dim strTitleFile As String = GetPrefsFolder() & "\Customs\Titles.dat"
        If My.Computer.FileSystem.FileExists(strTitleFile) Then
            Try
                Dim myFile As New StreamReader(strTitleFile, Encoding.Default)
                Dim strLine As String
                Dim strFields() As String
                Dim sSplitChar() As Char = {Chr(9)}
                Do
                    strLine = myFile.ReadLine
                    If Not strLine Is Nothing Then
                        If Not strLine.StartsWith("#") Then
                            strFields = strLine.Split(sSplitChar, System.StringSplitOptions.None)
                            cCombo.Items.Add(strFields(0).Trim)
                        End If
                    End If
                Loop While Not strLine Is Nothing
                myFile.Close()
                populateGridComboWithCustomNames = True

            Catch ex As Exception
                MessageBox.Show(ex.ToString, "DraraRen - File Reading", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

    End Function

    ''' <summary>
    ''' Fills the combo from Customs\&lt;strTitle&gt;.dat, taking each whole trimmed line rather
    ''' than its first tab field. File items start at index 1, or at index 3 when bAddGetFromParent
    ''' adds the two extra fixed entries. Read errors are ignored silently, and items added before
    ''' the failure stay in the combo.
    ''' </summary>
    Sub populateComboItems(ByVal strTitle As String, ByVal cCombo As ComboBox, Optional ByVal bAddGetFromParent As Boolean = False)
        Dim strFile As String = GetPrefsFolder() & "\Customs\" & strTitle & ".dat"

        cCombo.Items.Clear()
        cCombo.Items.Add(My.Resources.SN_NEWCUSTOM)
        If bAddGetFromParent Then
            cCombo.Items.Add(My.Resources.SN_GETCUSTOMFROMPARENT)
            cCombo.Items.Add(My.Resources.SN_SETCUSTOMTOCHILDREN)
        End If
        If My.Computer.FileSystem.FileExists(strFile) Then
            Try
                Dim myFile As New StreamReader(strFile, Encoding.Default)
                Dim strLine As String
                Do
                    strLine = myFile.ReadLine
                    If Not strLine Is Nothing Then
                        If Not strLine.StartsWith("#") Then
                            cCombo.Items.Add(strLine.Trim)
                        End If
                    End If
                Loop While Not strLine Is Nothing
                myFile.Close()
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Fills the combo from Categories.dat. The leading empty item makes "no category" selectable
    ''' at index 0, and categories follow from index 1. Errors are ignored silently, as in
    ''' populateComboItems.
    ''' </summary>
    Sub populateCategoryCombo(ByVal cCombo As ComboBox)
        Dim strFile As String = GetPrefsFolder() & "\Categories.dat"

        cCombo.Items.Clear()
        cCombo.Items.Add("")
        If My.Computer.FileSystem.FileExists(strFile) Then
            Try
                Dim myFile As New StreamReader(strFile, Encoding.Default)
                Dim strLine As String
                Do
                    strLine = myFile.ReadLine
                    If Not strLine Is Nothing Then
                        If Not strLine.StartsWith("#") Then
                            cCombo.Items.Add(strLine.Trim)
                        End If
                    End If
                Loop While Not strLine Is Nothing
                myFile.Close()
            Catch ex As Exception

            End Try
        End If
    End Sub


    ''' <summary>
    ''' Save Search settings - file specifications and search conditions
    ''' </summary>
    ''' <param name="strName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function SaveSearchSettings(ByVal strName As String, ByVal cDlg As dlgPROActiveMgr) As Boolean
        ' Appends one record to SearchConditions14.dat. The fields are: ID; name; assembly flag;
        ' part flag; SM flag; a constant 0; case-sensitive flag; and then four fields per search
        ' grid row. Each field is followed by ";". The name and the cell 3 text must not contain
        ' ";", because every reader splits records on it.
        Dim strFile As String = GetPrefsFolder() & "\SearchConditions14.dat"

        Dim myFile As StreamWriter = Nothing
        Dim bAppend As Boolean
        If My.Computer.FileSystem.FileExists(strFile) Then
            bAppend = True
        Else
            bAppend = False
        End If

        Try
            myFile = New StreamWriter(strFile, bAppend, Encoding.Default)

            'get current max-ID 
            Dim iNewID As Integer
            ' The new ID is the ID of the last combo item plus one. This relies on
            ' populateSearchCombo listing records in file order, and on new records always being
            ' appended with increasing IDs. Example: if the last item has ID 4, the record gets ID
            ' 5. An empty combo gives 1.
            If cDlg.ComboSavedSearch.Items.Count > 0 Then
                Dim info As SettingInfo = DirectCast(cDlg.ComboSavedSearch.Items(cDlg.ComboSavedSearch.Items.Count - 1), SettingInfo)
                iNewID = info.ID
                iNewID += 1
            Else
                iNewID = 1
            End If
            Dim strLine As String = ""
            ' Str puts a leading space before a positive number, so the record begins like " 5;".
            ' The readers parse it back with Val, which ignores that space.
            strLine = Str(iNewID) & ";" & strName & ";"
            strLine &= Int(cDlg.tsOptSearchAssembly.Checked) & ";"
            strLine &= Int(cDlg.tsOptSearchPart.Checked) & ";"
            ' The fixed 0 keeps the case-sensitive flag at index 6 and the grid fields starting at
            ' index 7 for whatever parses the record.
            strLine &= Int(cDlg.tsOptSearchSM.Checked) & ";0;" 'obsolete toolstrip in blueprints
            strLine &= Int(cDlg.tsOptCaseSensitive.Checked) & ";"

            ' For each grid row, the Tags of cells 0 to 2 are written through Val, which yields 0
            ' for an empty or non-numeric tag, followed by cell 3's value as text. Example: two
            ' rows add eight fields.
            For I As Integer = 0 To cDlg.GridSearch.Rows.Count - 1
                strLine &= Val(cDlg.GridSearch.Rows(I).Cells(0).Tag) & ";" & Val(cDlg.GridSearch.Rows(I).Cells(1).Tag) & ";" & Val(cDlg.GridSearch.Rows(I).Cells(2).Tag) & ";" & cDlg.GridSearch.Rows(I).Cells(3).Value & ";"
            Next
            myFile.WriteLine(strLine)
            myFile.Flush()
            myFile.Close()
            Return True
        Catch ex As Exception
            ' Closing here releases the file after a failed write. The function then returns
            ' False.
            SaveSearchSettings = False
            If myFile IsNot Nothing Then myFile.Close()
            MessageBox.Show(ex.ToString, "DraraRen - WritingSetting", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' populate dropdown with saved searches. 
    ''' </summary>
    ''' <param name="cCombo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function populateSearchCombo(ByVal cCombo As ToolStripComboBox) As Boolean
        ' Lists each saved search as a SettingInfo built from field 1 (the name) and field 0 (the
        ' ID). For example, " 5;Bolts;..." becomes name "Bolts" with ID 5. A line with no ";" has
        ' no field 1, and the resulting error stops the listing with a message box.
        cCombo.Items.Clear()
        Dim strFile As String = GetPrefsFolder() & "\SearchConditions14.dat"
        If My.Computer.FileSystem.FileExists(strFile) Then
            Try
                Dim myFile As New StreamReader(strFile, Encoding.Default)
                Dim strLine As String
                Dim strFields() As String
                Dim sSplitChar() As Char = ";".ToCharArray
                Do
                    strLine = myFile.ReadLine
                    If Not strLine Is Nothing Then
                        If Not strLine.StartsWith("#") Then
                            strFields = strLine.Split(sSplitChar, System.StringSplitOptions.None)
                            cCombo.Items.Add(New SettingInfo(strFields(1), CInt(Val(strFields(0)))))
                        End If
                    End If
                Loop While Not strLine Is Nothing
                myFile.Close()

            Catch ex As Exception
                MessageBox.Show(ex.ToString, "DraraRen - File Reading", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

    End Function

    ''' <summary>
    ''' delete search settings from the list by searching for ID, and then create a new list
    ''' </summary>
    ''' <param name="iID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function DeleteSearchSettings(ByVal iID As Integer) As Boolean
        ' Removes every record whose ID equals iID by copying all other lines to
        ' SearchConditions14.new. The old .dat becomes .bak and the .new becomes the new .dat.
        ' Stale .new and .bak files are deleted first so that the creation and the renames do not
        ' collide with leftovers. The .bak keeps the previous contents only until the next delete.
        Dim strFile As String = GetPrefsFolder() & "\SearchConditions14.dat"
        Dim strFileNew As String = GetPrefsFolder() & "\SearchConditions14.new"
        Dim strFileBackup As String = GetPrefsFolder() & "\SearchConditions14.bak"

        If My.Computer.FileSystem.FileExists(strFileNew) Then My.Computer.FileSystem.DeleteFile(strFileNew)
        If My.Computer.FileSystem.FileExists(strFileBackup) Then My.Computer.FileSystem.DeleteFile(strFileBackup)

        Dim myFile As New StreamWriter(strFileNew, False, Encoding.Default)
        Try
            ' If SearchConditions14.dat does not exist, this open fails, the catch shows the error
            ' and returns False, and the empty .new file is left in place.
            Dim myFileRead As New StreamReader(strFile, Encoding.Default)

            Dim strLine As String
            Dim strFields() As String
            Dim sSplitChar() As Char = {";"c}
            Do
                strLine = myFileRead.ReadLine
                If Not strLine Is Nothing Then
                    strFields = strLine.Split(sSplitChar, System.StringSplitOptions.None)
                    ' "#" lines are not skipped here. Val of such a line gives 0, so they are
                    ' copied unless iID is 0. Duplicate records with the same ID are all removed.
                    If Val(strFields(0)) <> iID Then 'write existing lines
                        myFile.WriteLine(strLine)
                    End If
                End If
            Loop While Not strLine Is Nothing
            myFileRead.Close()
            myFile.Close()

            ' RenameFile takes only the new file name, so both files stay in the preferences
            ' folder.
            My.Computer.FileSystem.RenameFile(strFile, "SearchConditions14.bak")
            My.Computer.FileSystem.RenameFile(strFileNew, "SearchConditions14.dat")
            Return True

        Catch ex As Exception
            myFile.Close()
            MessageBox.Show(ex.ToString, "DraraRen - File Reading", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' GetSearchSettings (last modified: 23/08/2006)
    ''' Returns saved search criteria
    ''' </summary>
    ''' <param name="iID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function GetSearchSettings(ByVal iID As Integer) As String
        ' Returns the whole raw line of the first record whose field 0 parses to iID. The caller
        ' must split it using the layout written by SaveSearchSettings. The result is "" when the
        ' file is missing, no record matches, or the read fails.
        Dim strSetting As String = ""
        Dim strFile As String = GetPrefsFolder() & "\SearchConditions14.dat"
        If My.Computer.FileSystem.FileExists(strFile) Then
            Try
                Dim myFile As New StreamReader(strFile, Encoding.Default)
                Dim strLine As String
                Dim strFields() As String
                Dim sSplitChar() As Char = ";".ToCharArray
                Do
                    strLine = myFile.ReadLine
                    If Not strLine Is Nothing Then
                        If Not strLine.StartsWith("#") Then
                            strFields = strLine.Split(sSplitChar, System.StringSplitOptions.None)
                            If Val(strFields(0)) = iID Then
                                strSetting = strLine
                                Exit Do
                            End If
                        End If
                    End If
                Loop While Not strLine Is Nothing
                myFile.Close()

            Catch ex As Exception
                MessageBox.Show(ex.ToString, "DraraRen - File Reading", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
        Return strSetting
    End Function

    ''' <summary>
    ''' returns the default file property names
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function getDefaultFileProperties() As ArrayList
        ' Same reading rules as getDefaultCustomNames, applied to DefaultFileTitles.dat.
        Dim strTitleFile As String = GetPrefsFolder() & "\Customs\DefaultFileTitles.dat"
        Dim arr As New ArrayList

        If My.Computer.FileSystem.FileExists(strTitleFile) Then
            Try
                Dim myFile As New StreamReader(strTitleFile, Encoding.Default)
                Dim strLine As String
                Dim strFields() As String
                Dim sSplitChar() As Char = {Chr(9)}
                Do
                    strLine = myFile.ReadLine
                    If Not strLine Is Nothing Then
                        If Not strLine.StartsWith("#") Then
                            strFields = strLine.Split(sSplitChar, System.StringSplitOptions.None)
                            arr.Add(strFields(0).Trim)
                        End If
                    End If
                Loop While Not strLine Is Nothing
                myFile.Close()

            Catch ex As Exception
                MessageBox.Show(ex.ToString, "DraraRen - File Reading", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

        getDefaultFileProperties = arr

    End Function


    ''' <summary>
    ''' File-property counterpart of SaveDefaultCustomNames: Nothing deletes DefaultFileTitles.dat,
    ''' and any array replaces its contents.
    ''' </summary>
    Sub SaveDefaultCustomDataFile(ByVal strNames() As String)
        Dim strTitleFile As String = GetPrefsFolder() & "\Customs\DefaultFileTitles.dat"
        If strNames Is Nothing Then
            If My.Computer.FileSystem.FileExists(strTitleFile) Then My.Computer.FileSystem.DeleteFile(strTitleFile)
        Else
            SaveDefaultData(strTitleFile, strNames)
        End If

    End Sub


    ''' <summary>
    ''' adds default custom Properties into the grid
    ''' </summary>
    ''' <param name="cGrid"></param>
    ''' <param name="iRow"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function populateGridWithDefaultFileProperties(ByVal cGrid As DataGridView, ByRef iRow As Integer) As Boolean
        ' Same grid filling as populateGridWithDefaultCustomNames for DefaultFileTitles.dat, with
        ' the same PaleTurquoise tint and SN_COLOR skipping.
        Dim strTitleFile As String = GetPrefsFolder() & "\Customs\DefaultFileTitles.dat"
        If My.Computer.FileSystem.FileExists(strTitleFile) Then
            Try
                Dim myFile As New StreamReader(strTitleFile, Encoding.Default)
                Dim strLine As String
                Dim strFields() As String
                Dim sSplitChar() As Char = {Chr(9)}
                Do
                    strLine = myFile.ReadLine
                    If Not strLine Is Nothing Then
                        If Not strLine.StartsWith("#") Then
                            strFields = strLine.Split(sSplitChar, System.StringSplitOptions.None)
                            If strFields(0).Trim <> My.Resources.SN_COLOR Then
                                cGrid.Rows(iRow).Cells(0).Value = strFields(0).Trim
                                cGrid.Rows(iRow).Cells(0).ReadOnly = True
                                cGrid.Rows(iRow).Cells(0).Style.BackColor = Color.PaleTurquoise
                                iRow += 1
                                If cGrid.Rows.Count <= iRow Then cGrid.Rows.Add(2)
                            End If
                        End If
                    End If
                Loop While Not strLine Is Nothing
                myFile.Close()
                populateGridWithDefaultFileProperties = True

            Catch ex As Exception
                MessageBox.Show(ex.ToString, "DraraRen - File Reading", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

    End Function

    ''' <summary>
    ''' Reads BOMConfigs\&lt;strFile&gt;.flt, where a line starting with "#" is a setting rather
    ''' than a comment. Every other line becomes one trimmed filter entry. The result is Nothing
    ''' when the file is missing, holds no filter lines, or cannot be read.
    ''' </summary>
    Function getCategoryBOMFilters(ByVal strFile As String, ByRef iType As Integer) As String()
        Dim arr() As String = Nothing
        Dim arr2() As String = Nothing
        Dim strFilterFile As String = GetPrefsFolder() & "\BOMConfigs\" & strFile & ".flt"
        If My.Computer.FileSystem.FileExists(strFilterFile) Then
            Try
                Dim iCount As Integer = 0

                Dim myFile As New StreamReader(strFilterFile, Encoding.Default)
                Dim strLine As String
                Dim I As Integer = 0
                Do
                    strLine = myFile.ReadLine
                    If Not strLine Is Nothing Then
                        If strLine.StartsWith("#") Then
                            ' Sets iType to the number after "#". Later "#" lines overwrite
                            ' earlier ones, so the last one wins. Example: "#2" gives 2, and "#x"
                            ' gives 0 through Val. If no such line exists, iType keeps the
                            ' caller's value.
                            iType = CInt(Val(strLine.Substring(1)))
                        Else
                            ' The array grows by one element per filter line, so its length always
                            ' equals iCount.
                            ReDim Preserve arr2(iCount)
                            arr2(iCount) = strLine.Trim
                            iCount += 1
                        End If
                    End If
                Loop While Not strLine Is Nothing
                myFile.Close()
                ' Results are handed over only after a full read. After a read error the caller
                ' gets Nothing, while iType may already have been changed.
                arr = arr2
            Catch ex As Exception
                MessageBox.Show(ex.ToString, "DraraRen - File Reading", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
        Return arr
    End Function

End Module
