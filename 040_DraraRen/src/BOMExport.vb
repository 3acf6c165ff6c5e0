' Exports the bill of materials shown in an UltraGrid to text files in three layouts (a
' template-INI layout, a configuration-driven layout and CSV) and to a DWG drawing of the product
' tree, and it saves and restores the grid's column widths. Every grid-based entry point splits
' the grid's Tag on ';': element 0 is the BOM name used for proposed file names, and element 1 is
' the configuration name that selects '<name>.dat' and '<name>.lay' under the prefs folder's
' BOMConfigs subfolder. The text exports first read their settings through the Get... readers,
' then stream rows through a StreamWriter in the system default encoding. The DWG export cuts the
' rows into blocks and has WriteToDwg lay each block out as boxes and connector lines in one
' DxfModel. It then applies dimension-style settings and writes the file. exportBOM stores its
' output path with SaveSetting, and SelectFileToExportBOM proposes that path on the next export.
Imports Infragistics.Win.UltraWinGrid
Imports System.IO
Imports WW.Cad.Base
Imports WW.Cad.Model
Imports WW.Cad.Model.Entities
Imports WW.Cad.IO
Imports WW.Cad.Model.Tables

''' <summary>
''' Holds only functions and no fields, so each call takes its state from the grid, the grid's Tag
''' string and the files on disk.
''' </summary>
Module BOMExport

    '-----------------------------------------------------------
    'Function exportBOMInCustomFormat(ByVal fileReport As String, ByVal cGrid As UltraGrid) As Boolean
    'Export BOM data in custom format INI file

    'fileReport: pathname for .INI file placed in Template folder
    'cGrid: UltraGrid  for datas grid to export
    '-----------------------------------------------------------
    Function exportBOMInCustomFormat(ByVal fileReport As String, ByVal cGrid As UltraGrid) As Boolean

        ' Fld receives the header aliases, fld_ID the grid captions to read and fmt the format
        ' code of each field; all three are filled by getSettingsFormINIFile from index 1 upward,
        ' fmt(i) belongs to fld_ID(i), and Fld is indexed on its own, so the header and the data
        ' lines may have different field counts.
        Dim Fld() As String
        Dim fld_ID() As String
        ' Starts as Nothing so the error handler can tell whether the output file was already
        ' opened before it closes it.
        Dim fLout As StreamWriter = Nothing
        Dim i As Integer
        Dim ret As String
        Dim k As Integer
        ' Stays empty unless the INI holds a [SEPARATOR] section, in which case fields would be
        ' written back to back with nothing between them.
        Dim spacer As String = ""
        Dim fmt() As String
        Dim verificaId As Boolean
        Dim nomeFile As String
        Dim rigaBOM() As String


        ' Any run-time error from here on jumps to shared_function_Error, which shows the error
        ' number and message in a message box and closes the writer if it exists.
        On Error GoTo shared_function_Error

        ' Each array starts with slots 0 and 1; the reader writes each entry into the current top
        ' slot and then grows the array by one, so slot 0 stays unused and n entries end up at
        ' 1..n with one empty slot at n+1.
        ReDim Fld(1)
        ReDim fld_ID(1)
        ReDim fmt(1)

        ' The reader returns True only after it met a [BOMFIELDS_START] section, so an INI without
        ' a field list stops the export before any file dialog is shown.
        If getSettingsFormINIFile(fileReport, spacer, Fld, fld_ID, fmt) Then

            ' Element 0 of the Tag is the BOM name; SelectFileToExportBOM builds '<name>BOM.txt'
            ' from it when no earlier export path is stored.
            rigaBOM = cGrid.Tag.ToString.Split(";")
            nomeFile = SelectFileToExportBOM(rigaBOM(0))

            ' An empty name means the save dialog was cancelled, so no file is created or changed.
            If nomeFile <> "" Then

                ' False overwrites an existing file instead of appending; Encoding.Default uses
                ' the system code page, the same one the INI is read with.
                fLout = New IO.StreamWriter(nomeFile, False, System.Text.Encoding.Default)

                ' UBound - 1 is the last filled slot. Example: header lines A and B give Fld(1) =
                ' A, Fld(2) = B and UBound 3, so the loop runs for 1 and 2 and writes 'A', spacer,
                ' 'B', with no spacer after the last name.
                For i = 1 To UBound(Fld) - 1
                    fLout.Write(Fld(i))
                    If i < UBound(Fld) - 1 Then fLout.Write(spacer)
                Next i
                fLout.WriteLine()

                ' One output line per row of the grid; each configured field becomes one column of
                ' that line, in the order of the field section.
                For j As Integer = 0 To cGrid.Rows.Count - 1
                    For i = 1 To UBound(fld_ID) - 1
                        ret = ""
                        verificaId = False
                        ' The pseudo-field ID writes the zero-based row index; Str puts a leading
                        ' blank before a non-negative number, so row 3 comes out as ' 3'.
                        If fld_ID(i) = "ID" Then
                            verificaId = True
                            ret = Str(j)
                        Else

                            ' The part-number field scans every column from index 0 and accepts
                            ' both the exact part-number caption and any caption beginning with
                            ' the BOM-level prefix, keeping the first non-empty cell in column
                            ' order, so a row whose code sits in one of the level columns still
                            ' yields it.
                            If fld_ID(i) = My.Resources.SN_PARTNUMBER Then

                                For k = 0 To cGrid.DisplayLayout.Bands(0).Columns.Count - 1

                                    Debug.Print(cGrid.DisplayLayout.Bands(0).Columns.Item(k).Header.Caption)

                                    If cGrid.DisplayLayout.Bands(0).Columns.Item(k).Header.Caption = fld_ID(i) Or
                                        cGrid.DisplayLayout.Bands(0).Columns.Item(k).Header.Caption.StartsWith(My.Resources.SN_BOMLEVEL) Then

                                        ' verificaId is set as soon as a matching column exists,
                                        ' even if all its cells are empty, so an empty part number
                                        ' is written as an empty field and not as '???'.
                                        verificaId = True
                                        If cGrid.Rows(j).Cells.Item(k).Text <> "" Then
                                            ret = cGrid.Rows(j).Cells.Item(k).Text
                                            Exit For
                                        End If
                                    End If
                                Next k

                            Else

                                ' Ordinary fields match by exact caption, scanning from column 1,
                                ' so column 0 is never read here; an empty field name skips the
                                ' lookup and is written as '???'.
                                If fld_ID(i) <> "" Then

                                    ret = ""
                                    For k = 1 To cGrid.DisplayLayout.Bands(0).Columns.Count - 1

                                        Debug.Print(cGrid.DisplayLayout.Bands(0).Columns.Item(k).Header.Caption)

                                        If cGrid.DisplayLayout.Bands(0).Columns.Item(k).Header.Caption = fld_ID(i) Then
                                            verificaId = True
                                            If cGrid.Rows(j).Cells.Item(k).Text <> "" Then

                                                Dim Format As String

                                                ' The code comes from the text after '|' on the
                                                ' field line in the INI, or '%s' when the line had
                                                ' none; it is trimmed before the comparison.
                                                Format = Trim(fmt(i))
                                                Select Case Format

                                                    ' Val reads only the leading number, with '.' as the
                                                    ' decimal mark, and stops at the first character it
                                                    ' cannot use, so '12abc' gives 12 and 'abc' gives 0.
                                                    Case "%i"
                                                        ret = Val(cGrid.Rows(j).Cells.Item(k).Text)

                                                    ' %u writes the absolute value, so a cell '-4' is
                                                    ' written as 4.
                                                    Case "%u"
                                                        ret = Math.Abs(Val(cGrid.Rows(j).Cells.Item(k).Text))

                                                    ' Commas become points first because Val only
                                                    ' accepts '.', so '3,25' is read as 3.25 instead of
                                                    ' 3.
                                                    Case "%f"
                                                        ret = Val(cGrid.Rows(j).Cells.Item(k).Text.ToString.Replace(",", "."))

                                                    Case Else
                                                        ' A code such as '%f,3' means: the integer part,
                                                        ' then the single character at position 3 as the
                                                        ' decimal mark, then as many decimals as the number
                                                        ' from position 4 on says.
                                                        If Left(Trim(fmt(i)), 2) = "%f" Then
                                                            Dim placeholder As String
                                                            Dim digits As Integer
                                                            Dim d_int As Long
                                                            Dim d_dec As Long

                                                            ' Example with '%f,3' and cell '12.3456':
                                                            ' placeholder ',', digits 3, d_int 12, the fraction
                                                            ' 0.3456 times 1000 is 345.6, stored in a Long as
                                                            ' 346 and padded with the pattern '000', giving
                                                            ' '12,346'. The cell is read by Val here without the
                                                            ' comma replacement, so '12,5' yields 12 with a zero
                                                            ' fraction.
                                                            placeholder = Mid(fmt(i), 3, 1)
                                                            digits = Val(Mid(fmt(i), 4))
                                                            d_int = Int(Val(cGrid.Rows(j).Cells.Item(k).Text))
                                                            d_dec = (Val(cGrid.Rows(j).Cells.Item(k).Text) - d_int) * 10 ^ digits
                                                            ret = d_int & placeholder & d_dec.ToString(StrDup(digits, "0"))

                                                        Else
                                                            ' Every other code, '%s' included, copies the cell
                                                            ' text unchanged.
                                                            ret = cGrid.Rows(j).Cells.Item(k).Text
                                                        End If
                                                End Select

                                                ' The first matching column with a non-empty cell
                                                ' ends the scan; a matching but empty cell lets the
                                                ' scan go on to later columns with the same caption.
                                                Exit For
                                            End If
                                        End If
                                    Next k
                                End If
                            End If
                        End If

                        ' '???' marks a configured field whose name matches no grid caption, so
                        ' such a field stays visible in the output rather than shifting the later
                        ' columns.
                        If verificaId = False Then ret = "???"

                        fLout.Write(ret)
                        ' The spacer goes between fields and the line break after the field at
                        ' index UBound(fld_ID) - 1, the last filled slot.
                        If i < UBound(fld_ID) - 1 Then
                            fLout.Write(spacer)
                        Else
                            fLout.WriteLine()
                        End If
                    Next i
                Next j

                fLout.Flush()
                fLout.Close()

            End If
        Else

            MsgBox(My.Resources.SN_ERROR_RPTFILE, MsgBoxStyle.Critical)

        End If

        On Error GoTo 0

        Exit Function

' Reached from any failing statement above; fLout is still Nothing when the failure happened
' before the output file was created.
shared_function_Error:

        MsgBox("Error " & Str(Err()) & " " & Err.Description & vbCrLf & "in exportBOMInCustomFormat", MsgBoxStyle.Critical)

        If fLout IsNot Nothing Then fLout.Close()

        On Error GoTo 0

        Exit Function

    End Function

    '-----------------------------------------------------------
    'Private Function getSettingsFormINIFile(ByVal strIniFile As String, ByRef strSeparator As String, ByRef strHeaders() As String, ByRef strFields() As String, ByRef strFormats() As String) As Boolean

    'Get information from INI file to export BOM in Custom format

    'strIniFile: pathname for .INI file placed in Template folder
    'strSeparator: separator used by exported fields (returned)
    'strHeaders(): alias name for fields (returned)
    'strFields(): Field Name to export (returned)
    'strFormats(): Field Format (returned)

    '-----------------------------------------------------------
    Private Function getSettingsFormINIFile(ByVal strIniFile As String, ByRef strSeparator As String, ByRef strHeaders() As String, ByRef strFields() As String, ByRef strFormats() As String) As Boolean

        ' Reads the template INI in one pass from top to bottom; sections may come in any order, a
        ' repeated [SEPARATOR] overrides the earlier one and a repeated header or field section
        ' appends to the same arrays.
        Dim myLine As String

        On Error GoTo shared_function_Error

        Dim file_num As Integer = FreeFile()
        Dim fSourceText As StreamReader

        ' Stays False until a [BOMFIELDS_START] section is reached, even if a separator and header
        ' names were read.
        getSettingsFormINIFile = False
        fSourceText = New IO.StreamReader(strIniFile, System.Text.Encoding.Default)

        Do
            myLine = fSourceText.ReadLine

            ' Trim of Nothing gives an empty string in Visual Basic, so the Nothing returned at
            ' end of file skips the section checks and ends the loop at the Loop Until test.
            If Trim(myLine) <> "" Then

                ' Tags are compared in upper case, so their case does not matter, but each tag
                ' must fill the whole line; leading or trailing blanks stop it from being
                ' recognised.
                If UCase(myLine) = "[SEPARATOR]" Then
                    myLine = fSourceText.ReadLine
                    strSeparator = myLine
                    ' A value '<n>' with n above 0 becomes the character with code n, so '<9'
                    ' yields a tab and '<59' a semicolon; '<0' or '<x' is kept literally. An empty
                    ' value line, or none at end of file, falls back to a tab.
                    If Left(strSeparator, 1) = "<" Then
                        If Val(Mid(strSeparator, 2)) > 0 Then
                            strSeparator = Chr(Val(Mid(strSeparator, 2)))
                        End If
                    End If
                    If strSeparator = "" Then strSeparator = vbTab
                End If

                If UCase(myLine) = "[HEADERNAMES_START]" Then
                    Do
                        myLine = fSourceText.ReadLine
                        ' Every line up to [HEADERNAMES_END], or to end of file, becomes one
                        ' header alias as it stands, untrimmed and including blank lines.
                        If myLine IsNot Nothing AndAlso UCase(myLine) <> "[HEADERNAMES_END]" Then
                            ' Writes into the current top slot and then adds one empty slot,
                            ' keeping the spare slot at the end that the export loops stop before.
                            strHeaders(UBound(strHeaders)) = myLine
                            ReDim Preserve strHeaders(UBound(strHeaders) + 1)
                        Else
                            Exit Do
                        End If
                    Loop
                End If

                If UCase(myLine) = "[BOMFIELDS_START]" Then
                    Do
                        myLine = fSourceText.ReadLine
                        If myLine IsNot Nothing AndAlso UCase(myLine) <> "[BOMFIELDS_END]" Then
                            Dim FieldName As String
                            Dim FieldFormat As String
                            Dim aString() As String
                            ' A field line is 'name|format' with tabs removed and blanks trimmed
                            ' on both parts. Example: 'Qty<tab>| %i' gives the name 'Qty' and the
                            ' format '%i'; a line without '|' gets '%s', and text after a second
                            ' '|' is ignored.
                            aString = Split(myLine, "|")

                            FieldName = aString(0)
                            FieldName = Replace(FieldName, vbTab, "")
                            FieldName = Trim(FieldName)
                            If UBound(aString) > 0 Then
                                FieldFormat = aString(1)
                                FieldFormat = Replace(FieldFormat, vbTab, "")
                                FieldFormat = Trim(FieldFormat)
                            Else
                                FieldFormat = "%s"
                            End If

                            ' strFields and strFormats grow in step, so each format stays at the
                            ' same index as its field.
                            strFields(UBound(strFields)) = FieldName
                            strFormats(UBound(strFormats)) = FieldFormat

                            ReDim Preserve strFields(UBound(strFields) + 1)
                            ReDim Preserve strFormats(UBound(strFormats) + 1)

                        Else
                            Exit Do
                        End If
                    Loop
                    ' Set when the field section ends, whether it held any lines or not.
                    getSettingsFormINIFile = True
                End If
            End If

        Loop Until myLine Is Nothing
        fSourceText.Close()

        On Error GoTo 0
        Exit Function

shared_function_Error:

        fSourceText.Close()
        On Error GoTo 0
        Exit Function

    End Function

    '----------------------------------------------------------------------------
    Private Function SelectFileToExportBOM(ByVal strBOMName As String) As String

        'return the path where BOM data will be exported

        '----------------------------------------------------------------------------
        Dim strReturn As String
        ' Starts empty; replaced by the stored path or by the proposed name below.
        Dim strFile As String = ""

        Dim fileDlg As New Windows.Forms.SaveFileDialog

        fileDlg.Title = "DraraRen - Select file to open"
        ' Only .txt files are offered, and AddExtension appends '.txt' when the user types a name
        ' without an extension.
        fileDlg.Filter = "Text Files|*.txt"
        fileDlg.AddExtension = True

        ' Reads the path that exportBOM saves after each successful export, under the same section
        ' and key, so the last export file is proposed again.
        strFile = GetSetting("IronPROXT-PROActiveManager", "GenSettings", "ExportedBOMFile", "")
        ' Example: with no stored path and the BOM name 'Frame', the dialog proposes
        ' 'FrameBOM.txt'.
        If strFile = "" Then strFile = strBOMName + "BOM.txt"
        fileDlg.FileName = strFile

        ' The chosen path is returned only on OK; cancelling returns an empty string, which every
        ' caller treats as 'do not export'.
        If fileDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            strReturn = fileDlg.FileName
        Else
            strReturn = ""
        End If

        fileDlg.Dispose()

        Return strReturn

    End Function

    '------------------------------------------------------------
    Function exportBOM(ByVal cGrid As UltraGrid, ByVal strPagePathName As String) As Boolean

        'cGrid->grid containing BOM information
        '-----------------------------------------------------------
        Dim myret As Boolean = False
        ' Exports the rows of the grid's UltraDataSource, not the grid's own row objects, and
        ' writes only the columns whose configuration name is listed in the .dat file; returns
        ' True only when the whole file was written.
        Dim nomeChar As String = ""
        Dim nomeFile As String = ""
        Dim nomeFieldOutput As String = ""
        Dim nomeFieldDecimalSeparator As String = ""
        Dim rigaBOM() As String
        Dim bomConfigFields As New ArrayList

        ' Element 1 of the Tag names '<prefs>\BOMConfigs\<name>.dat', read by both calls below; if
        ' that file is missing the defaults below apply and the column list stays empty, so every
        ' column is filtered out and only empty lines are written.
        rigaBOM = cGrid.Tag.ToString.Split(";")

        'Retrieve BOM Info from BOMCONFIG
        GetBOMConfigurationInfo(rigaBOM(1), nomeChar, nomeFieldOutput, nomeFieldDecimalSeparator)
        ' Collects the column names listed in the configuration; only data-source columns whose
        ' ConfigEntry.Name is in this list reach the output.
        GetBOMConfigurationFields(rigaBOM(1), bomConfigFields)

        'Define which separator must be used
        If nomeChar = "" Then nomeChar = "|"

        'Define which decimal separator to use
        If nomeFieldDecimalSeparator = "" Then nomeFieldDecimalSeparator = "."

        'Define which file to use
        If nomeFieldOutput = "" Then
            'il campo non è compilato: apro finestra per la selezione del file
            nomeFile = SelectFileToExportBOM(rigaBOM(0))
        Else
            'assumo: c:\ironpro\bomOutput.txt
            'estraggo directory
            Dim DirectoryName As String = Path.GetDirectoryName(nomeFieldOutput) '"c:\ironpro"
            ' The configured path takes one of four shapes: 'C:\out\bom.txt' has both parts and is
            ' used as is; 'C:\out\' has no file name and becomes 'C:\out\<BOM name>.txt';
            ' 'bom.txt' has no folder and is placed in the folder of strPagePathName; a value with
            ' neither part falls back to the save dialog.
            Dim FileName As String = Path.GetFileName(nomeFieldOutput)           '"bomOutput.txt"


            If DirectoryName = "" And FileName = "" Then
                'il campo non contiene nulla di valido: apro finestra per la selezione del file
                nomeFile = SelectFileToExportBOM(rigaBOM(0))
            ElseIf DirectoryName <> "" And FileName <> "" Then
                'valore trovato: formato c:\ironpro\bomOutput.txt
                'use value
                nomeFile = nomeFieldOutput
            Else
                'nomeFieldOutput contiene valore che non è utilizzabile
                If FileName = "" Then
                    'FileName Non trovato
                    'use DirectoryName value + find fileName
                    nomeFile = DirectoryName + "\" + rigaBOM(0) + ".txt"
                Else
                    ' Only the folder of strPagePathName is used, so a bare configured file name
                    ' lands next to that file.
                    Dim PageFolder As String = Path.GetDirectoryName(strPagePathName)
                    nomeFile = PageFolder & "\" & FileName
                End If
            End If

            ' Ho solo "bomOutput.txt": devo aggiungere il percorso, se non esiste
            If nomeFile <> "" Then
                ' A configured folder that does not exist yet is created first so the StreamWriter
                ' can open the file; a path without a folder part skips this check.
                If DirectoryName = "" OrElse My.Computer.FileSystem.DirectoryExists(DirectoryName) Then
                    'OK, non devo fare nulla
                Else
                    My.Computer.FileSystem.CreateDirectory(DirectoryName)
                End If
            End If
        End If


        'se ho file allora procedo
        If nomeFile <> "" Then

            'Procedo
            Dim ds As Infragistics.Win.UltraWinDataSource.UltraDataSource = cGrid.DataSource

            ' A name without an extension gets '.txt'; a name with any other extension keeps it.
            Dim ext As String
            ext = Path.GetExtension(nomeFile)
            If ext = "" Then nomeFile &= ".txt"

            Try
                'apro il file in output
                Dim fBomFile As IO.StreamWriter = Nothing
                fBomFile = New IO.StreamWriter(nomeFile, False, System.Text.Encoding.Default)

                'aggiorno l'intestazione
                For col As Integer = 0 To ds.Band.Columns.Count - 1

                    ' Each data-source column carries a CreateBOM.ConfigEntry in its Tag; Name is
                    ' the key checked against the configured list, GetValueFrom decides the run
                    ' handling below and Format gives the decimals of Double columns.
                    Dim configEntry As CreateBOM.ConfigEntry = ds.Band.Columns(col).Tag
                    Dim CaptionName As String = configEntry.Name

                    'Append column only if it is present in configuration file
                    If bomConfigFields.Contains(CaptionName) Then

                        'Check if header must be exported by IronCAD document field (Read_Only) or not
                        If col < ds.Band.Columns.Count - 1 Then
                            ' In a run of adjacent columns whose GetValueFrom is 1, only the last
                            ' name is written and the earlier ones are skipped together with their
                            ' separator. Example: A, B and C with GetValueFrom 1 followed by D
                            ' with 0, all listed, give the header 'C|D'.
                            Dim next_configEntry As CreateBOM.ConfigEntry = ds.Band.Columns(col + 1).Tag
                            If next_configEntry.GetValueFrom = 1 And configEntry.GetValueFrom = 1 Then
                                'Do not write column Name if next column and this column come from IC document Property
                                Continue For ' Do not export this column name
                            Else
                                fBomFile.Write(CaptionName)
                            End If
                        Else
                            fBomFile.Write(CaptionName)
                        End If

                        ' The separator follows every written name except one in the last
                        ' data-source column; when that last column is not listed, the header line
                        ' ends with a separator.
                        If col < ds.Band.Columns.Count - 1 Then
                            fBomFile.Write(nomeChar)
                        End If

                    End If
                Next

                fBomFile.WriteLine()

                'scansiono le righe del BOM
                For row As Integer = 0 To ds.Rows.Count - 1

                    ' Reset for every row: it turns True at the first column with GetValueFrom 1
                    ' that holds a value and from then on decides how later null cells of such
                    ' columns are treated.
                    Dim trovatoValoreDocProperty As Boolean = False

                    For col As Integer = 0 To ds.Band.Columns.Count - 1

                        Dim configEntry As CreateBOM.ConfigEntry = ds.Band.Columns(col).Tag
                        Dim CaptionName As String = configEntry.Name
                        ' Null cells arrive as DBNull, which the checks below test with IsDBNull.
                        Dim myvalue As Object = ds.Rows(row).GetCellValue(col)

                        'Verifico se tra le colonne che provengono dalle DocProp esiste almeno un valore
                        If configEntry.GetValueFrom = 1 And Not IsDBNull(myvalue) Then
                            trovatoValoreDocProperty = True
                        End If

                        'Check if sql column content is null and if I found a notnullable value. Then empty cell content 
                        If IsDBNull(myvalue) And trovatoValoreDocProperty = False Then
                            'check if empty string is currently not allowed as cell value
                            If col < ds.Band.Columns.Count - 1 Then
                                ' Trace for columns A, B, C with GetValueFrom 1 followed by D: if
                                ' A and B are null and C holds 'X', A and B are skipped here and
                                ' 'X' is written; if all three are null, only C is written, as an
                                ' empty field; once a value was found, later null cells of such
                                ' columns are skipped by the check below. With at most one value
                                ' in the run, exactly one cell is written for it, matching the
                                ' single header name.
                                Dim next_configEntry As CreateBOM.ConfigEntry = ds.Band.Columns(col + 1).Tag
                                If next_configEntry.GetValueFrom = 1 And configEntry.GetValueFrom = 1 Then
                                    'Do not write column Name if next column and this column come from IC document Property
                                    Continue For ' Do not export this column content
                                Else
                                    myvalue = ""
                                End If
                            Else
                                'It is the last colomn
                                myvalue = ""
                            End If
                        End If

                        'Check if column is RO and if I have to export it without check if value is non null
                        If configEntry.GetValueFrom = 1 And IsDBNull(myvalue) And trovatoValoreDocProperty = True Then Continue For

                        Dim tempValue As String = ""

                        'Get decimal separator information
                        Dim myDecPKSep As Object
                        ' Format below writes the current culture's decimal mark, so that is the
                        ' character replaced by the configured decimal separator.
                        myDecPKSep = System.Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator

                        ' The list filter is applied only here, after the null handling, so an
                        ' unlisted column writes neither a value nor a separator.
                        If bomConfigFields.Contains(CaptionName) Then

                            ' DBNull and empty text both give an empty field, followed by the
                            ' separator as usual.
                            If Convert.ToString(myvalue) = "" Then
                                ' An empty cell (a virtual line has no size) is an empty field.
                            ElseIf ds.Band.Columns(col).DataType.Name = "Double" Then

                                ' The decimals come from the number after the first '.' in Format.
                                ' Example: Format '%.3' has its '.' at index 1 and Val('3') is 3,
                                ' so the pattern becomes '0.000' and 2.5 is written as '2.500',
                                ' then with ',' as configured decimal separator as '2,500'. A
                                ' Format without '.' or with '.' at index 0 keeps the pattern '0.'
                                ' with no decimals.
                                Dim myFormat As String = "0."
                                Dim myAppendDec As String = ""
                                Dim nDecPlaces As Integer
                                Dim indicedec As Integer = configEntry.Format.IndexOf(".")
                                If indicedec > 0 Then
                                    nDecPlaces = Val(configEntry.Format.Substring(indicedec + 1))
                                    myAppendDec = myAppendDec.PadRight(nDecPlaces, "0")
                                End If
                                myFormat = myFormat & myAppendDec
                                tempValue = Format(myvalue, myFormat)
                                tempValue = tempValue.Replace(myDecPKSep, nomeFieldDecimalSeparator)

                            ElseIf ds.Band.Columns(col).DataType.Name = "Integer" Then
                                tempValue = CInt(myvalue)
                            Else
                                'new code for managing string.
                                tempValue = myvalue.ToString
                            End If

                            'scrivo la cella
                            fBomFile.Write(tempValue)

                            'scrivo i separatori
                            If col < ds.Band.Columns.Count - 1 Then fBomFile.Write(nomeChar)
                        End If
                    Next

                    ' Each data-source row gives one output line, even when every column was
                    ' filtered out.
                    fBomFile.WriteLine()

                Next

                'salvo i dati e chiudo il file
                fBomFile.Flush()
                fBomFile.Close()

                ' The file is proposed again by SelectFileToExportBOM and opened after the export.
                SaveSetting("IronPROXT-PROActiveManager", "GenSettings", "ExportedBOMFile", nomeFile)
                myret = True

            Catch ex As Exception
                ' Any failure while opening or writing is reported with the full exception text
                ' and gives False; the stored path is then not updated.
                myret = False

                MessageBox.Show(ex.ToString, "DraraRen - BOM Exporting",
                                MessageBoxButtons.OK, MessageBoxIcon.Error)

            End Try

        End If

        'libero la memoria
        bomConfigFields.Clear()
        ' The result stays False when no file name was obtained, for instance when the save dialog
        ' was cancelled.
        bomConfigFields = Nothing

        'restituisco il risultato
        Return myret

    End Function


    '------------------------------------------------------------
    Function GetBOMConfigurationInfo(ByVal strConfigName As String, ByRef strSeparator As String, ByRef strOutputFile As String, ByRef strDecSeparator As String) As Boolean

        'dallo strConfigName.dat prendo le informazioni sul carattere separatore 
        'strConfigName->nome del file di configurazione
        'strOutputFile-> percorso del file di output (prelevato da configurazione se esiste)
        'strDecSeparator-> carattere separatore decimale utilizzato (se omesso uso ".")

        Dim myret As Boolean
        ' Reads '<prefs>\BOMConfigs\<name>.dat', where a tag line ([Separator], [OutputFile] or
        ' [DecSeparator]) is followed by a line holding its value. Returns True when the file was
        ' read to the end and False when it is missing or reading failed; values not found keep
        ' what the caller passed in.
        Dim conFolder As String

        'define BOM Config folder
        conFolder = Utils.GetPrefsFolder() + "\BOMConfigs\"
        Dim confFile As String
        ' The configuration name is trimmed, so ' Std ' and 'Std' select the same file.
        confFile = conFolder + strConfigName.Trim() + ".dat"


        If System.IO.File.Exists(confFile) Then

            Try
                Dim cFile As New StreamReader(confFile, System.Text.Encoding.Default)
                Dim cLine As String
                Dim separator() As Char
                separator = "|".ToCharArray()

                Do
                    cLine = cFile.ReadLine()
                    'se la riga è diversa da Nothing (non ci sono altre righe del file)
                    If cLine IsNot Nothing Then

                        ' Lines are trimmed and tags matched with a case-sensitive StartsWith, so
                        ' '[Separator] x' counts as the tag but '[separator]' does not.
                        cLine = cLine.Trim()

                        If cLine.StartsWith("[Separator]") Then
                            cLine = cFile.ReadLine()
                            ' The value is trimmed as well, so a separator made only of blanks or
                            ' a tab becomes empty and then falls back to '|'. When a tag is the
                            ' last line, ReadLine gives Nothing, Trim throws and the Catch returns
                            ' False.
                            strSeparator = cLine.Trim()
                        ElseIf cLine.StartsWith("[OutputFile]") Then
                            cLine = cFile.ReadLine()
                            strOutputFile = cLine.Trim()
                        ElseIf cLine.StartsWith("[DecSeparator]") Then
                            cLine = cFile.ReadLine()
                            strDecSeparator = cLine.Trim()
                        End If

                    End If

                Loop Until cLine Is Nothing 'se non ci sono altre righe allora ho finito
                cFile.Close()

                myret = True
                'imposto valori di default se non trovati in configurazione

                If strSeparator = "" Then strSeparator = "|"

            Catch ex As Exception
                myret = False
            End Try

        End If

        Return myret

    End Function

    '------------------------------------------------------------
    Function GetBOMConfigurationExcelInfo(ByVal strConfigName As String, ByRef strSeedFile As String,
                                          ByRef strSheetName As String, ByRef bExportTitles As Boolean, ByRef bExportValues As Boolean) As Boolean

        'dallo strConfigName.dat prendo le informazioni sull'eventuale MS Excel seed file per esportare verso p15
        'strSeedFile -> percorso del file di output
        'bExportTitles -> esporto o meno i nomi delle colonne
        'bExportValues-> esporto o meno i valori

        Dim myret As Boolean
        ' Reads the spreadsheet options from the same .dat file, each as a tag line followed by a
        ' value line; the configuration name is not trimmed here, unlike in the other readers.
        Dim conFolder As String

        'define BOM Config folder
        conFolder = Utils.GetPrefsFolder() + "\BOMConfigs\"

        Dim confFile As String
        ' The sheet name gets its default before the file is checked, so it is set even when the
        ' file is missing or has no [MSExcel_ExportSheet] tag.
        confFile = conFolder + strConfigName + ".dat"

        'init strSheetName
        strSheetName = "IronPRO_BOM"

        ' A missing file returns False and leaves the seed file and both flags as the caller
        ' passed them.
        If System.IO.File.Exists(confFile) Then

            Try
                Dim cFile As New StreamReader(confFile, System.Text.Encoding.Default)
                Dim cLine As String
                Dim separator() As Char
                separator = "|".ToCharArray()

                Do
                    cLine = cFile.ReadLine()

                    'se la riga è diversa da Nothing (non ci sono altre righe del file)
                    If cLine IsNot Nothing Then

                        cLine = cLine.Trim()

                        If cLine.StartsWith("[MSExcel_SeedFile]") Then

                            cLine = cFile.ReadLine()
                            strSeedFile = cLine.Trim()

                        ElseIf cLine.StartsWith("[MSExcel_ExportTitles]") Then

                            cLine = cFile.ReadLine()
                            ' A flag is True for any value whose leading number is not zero, so
                            ' '1' and '2' mean True while '0', 'yes' or an empty line mean False.
                            bExportTitles = (Val(cLine) <> 0)

                        ElseIf cLine.StartsWith("[MSExcel_ExportValues]") Then

                            cLine = cFile.ReadLine()
                            bExportValues = (Val(cLine) <> 0)

                        ElseIf cLine.StartsWith("[MSExcel_ExportSheet]") Then

                            cLine = cFile.ReadLine()
                            cLine = cLine.Trim()
                            ' As with every tag here, the last [MSExcel_ExportSheet] in the file
                            ' wins.
                            strSheetName = cLine

                        End If

                    End If

                Loop Until cLine Is Nothing 'se non ci sono altre righe allora ho finito

                cFile.Close()

                myret = True

            Catch ex As Exception
                myret = False
            End Try

        End If

        Return myret

    End Function


    '------------------------------------------------------------
    Private Function GetBOMConfigurationFields(ByVal strConfigName As String, ByRef cArrNames As ArrayList) As Boolean

        'dallo strConfigName.dat prendo le informazioni delle colonne da mettere in output (solo i nomi delle colonne)
        'strConfigName->nome del file di configurazione
        'cArrNames->array che dovrà contenere i nomi delle colonne

        Dim myret As Boolean
        ' Lists the exported column names from the same .dat file. The value lines after
        ' [Separator] and [OutputFile] are read and dropped; every other line is a column line
        ' unless it is a comment, and only its text before the first '|' is kept. Names are
        ' appended to the caller's list, which is not cleared first.
        Dim conFolder As String

        'define BOM Config folder
        conFolder = Utils.GetPrefsFolder() + "\BOMConfigs\"

        Dim confFile As String
        confFile = conFolder + strConfigName.Trim() + ".dat"

        If System.IO.File.Exists(confFile) Then

            Try
                Dim cFile As New StreamReader(confFile, System.Text.Encoding.Default)
                Dim cLine As String
                Dim separator() As Char
                separator = "|".ToCharArray()

                Do
                    cLine = cFile.ReadLine()
                    'se la riga è diversa da Nothing (non ci sono altre righe del file)
                    If cLine IsNot Nothing Then

                        cLine = cLine.Trim()

                        If cLine.StartsWith("[Separator]") Then
                            cLine = cFile.ReadLine()

                        ElseIf cLine.StartsWith("[OutputFile]") Then
                            cLine = cFile.ReadLine()

                        Else

                            Dim plcBoolAppend As Boolean

                            ' Comment rules: a lone '#' and a '#' followed by a character that is
                            ' not a letter or digit, as in '# note', are skipped, while '#'
                            ' followed by a letter or digit is kept whole, so '#Qty|...' yields
                            ' the name '#Qty'.
                            If cLine = "#" Then
                                plcBoolAppend = False

                            ElseIf cLine.StartsWith("#") And cLine.Length > 1 Then

                                If Char.IsLetterOrDigit(cLine.Chars(1)) Then
                                    plcBoolAppend = True
                                Else
                                    plcBoolAppend = False
                                End If

                            Else
                                ' Any other line is taken as a column line, a blank one included,
                                ' which adds an empty name.
                                plcBoolAppend = True
                            End If

                            If plcBoolAppend Then

                                Dim cCells() As String

                                cCells = cLine.Split(separator, StringSplitOptions.None)

                                ' Example: the line 'Description | 40 | left' adds 'Description'.
                                cArrNames.Add(cCells(0).Trim()) 'Me interessa solo il nome della colonna
                                ' True only once at least one name was added, so a file holding
                                ' only comments and tags returns False although it was read.
                                myret = True

                            End If
                        End If

                    End If

                Loop Until cLine Is Nothing 'se non ci sono altre righe allora ho finito
                cFile.Close()

            Catch ex As Exception
                myret = False
            End Try

        End If

        Return myret

    End Function

    'Restituisce un valore logico del successo
    Public Function ExportCSV(ByVal cGrid As UltraGrid, ByVal strFileName As String) As Boolean

        'Esportazione dei dati nel formato CSV

        'Dichiaro la funz. come restituente un valore logico
        Dim myRet As Boolean

        'Preparo una lista di valori letti dal file di configurazione
        Dim rigaBOM() As String
        ' Element 1 of the Tag selects the configuration read below; the output always goes to
        ' strFileName.
        rigaBOM = cGrid.Tag.ToString.Split(";")


        'Leggo nel file di configurazione i parametri utilizzati in questo caso:
        'separatore, file di output e separatore decimale
        'inizializzo le variabili locali che contengono i parametri letti
        Dim nomeChar As String = "" 'separatore
        Dim nomeFile As String = "" 'file dove scrivere
        Dim nomeFieldDecimalSeparator As String = "" 'separatore decimale
        ' Columns are exported when their Hidden flag equals this value, so with False only
        ' columns not hidden are written.
        Dim showHiddenFields As Boolean = False 'mostrare campi nascosti

        'Effettuo la lettura dei parametri che mi interessano
        GetBOMConfigurationInfo(rigaBOM(1), nomeChar, nomeFile, nomeFieldDecimalSeparator)

        'Definisco quale carattere separatore deve essere usato
        If nomeChar = "" Then nomeChar = ","

        'Definisco quale carattere separatore decimale deve essere usato
        If nomeFieldDecimalSeparator = "" Then nomeFieldDecimalSeparator = "."

        Try

            'apro il file in output
            Dim fBomFile As IO.StreamWriter = Nothing

            ' Overwrites strFileName in the system default encoding; any failure from here on
            ' turns into a False result without a message.
            fBomFile = New IO.StreamWriter(strFileName, False, System.Text.Encoding.Default)


            'aggiorno l'intestazione
            Dim cntCols As Integer = 0

            'per tutte le colonne nell'intestazione
            For hdr As Integer = 0 To cGrid.DisplayLayout.Bands(0).Columns.Count - 1

                ' Columns are written in their on-screen order: for each visible position hdr, the
                ' inner loop finds the column whose Header.VisiblePosition equals it. If none
                ' matches, cntCols keeps the column found for the previous position.
                For numcol As Integer = 0 To cGrid.DisplayLayout.Bands(0).Columns.Count - 1

                    If cGrid.DisplayLayout.Bands(0).Columns(numcol).Header.VisiblePosition = hdr Then
                        cntCols = numcol
                        Exit For
                    End If

                Next

                'ignoro le colonne nascoste e non considerate
                If cGrid.DisplayLayout.Bands(0).Columns(cntCols).Hidden = showHiddenFields Then

                    'Write fields Header in test file

                    Dim strHeaderName As String

                    'scrivo il valore
                    'medoto alternativo, solo con indici
                    strHeaderName = cGrid.DisplayLayout.Bands(0).Columns(cntCols).Header.Caption
                    ' The header caption is written, not the key of the underlying column.
                    fBomFile.Write(strHeaderName)
                    'scrivo i separatori
                    If hdr < cGrid.DisplayLayout.Bands(0).Columns.Count - 1 Then fBomFile.Write(nomeChar)

                End If

            Next

            fBomFile.WriteLine()

            'scansiono le righe del BOM
            cntCols = 0

            ' Rows are read from the grid's own row collection, unlike exportBOM, which reads the
            ' data source.
            For row As Integer = 0 To cGrid.Rows.Count - 1

                'Verifico per ogni riga tutte le colonne
                'scansiono le colonne del BOM
                For hdr As Integer = 0 To cGrid.DisplayLayout.Bands(0).Columns.Count - 1

                    For numcol As Integer = 0 To cGrid.DisplayLayout.Bands(0).Columns.Count - 1

                        ' The same position lookup as for the header runs for every cell, so each
                        ' value lands under its header.
                        If cGrid.DisplayLayout.Bands(0).Columns(numcol).Header.VisiblePosition = hdr Then
                            cntCols = numcol
                            Exit For
                        End If

                    Next


                    'ignoro le colonne nascoste e non considerate
                    If cGrid.DisplayLayout.Bands(0).Columns(cntCols).Hidden = showHiddenFields Then

                        'scrivo i dati della cella
                        Dim myvalue As String = cGrid.Rows(row).Cells(cntCols).Text

                        'If Dato numerico (o testo, quando il separatore di campo è la virgola) then sostituisci il carattere separatore decimale tecnico con quello richiesto dall'utente
                        If cGrid.DisplayLayout.Bands(0).Columns(cntCols).DataType Is GetType(Double) OrElse nomeChar = "," Then myvalue = myvalue.Replace(",", nomeFieldDecimalSeparator)

                        ' Cell Text is the formatted display text. For Double columns, and for
                        ' every column when the field separator is ',', commas were replaced by
                        ' the chosen decimal separator, so with the default '.' a value shown as
                        ' '1,25' is written as 1.25 and does not split the line.
                        fBomFile.Write(myvalue)

                        'scrivo i separatori
                        If hdr < cGrid.DisplayLayout.Bands(0).Columns.Count - 1 Then fBomFile.Write(nomeChar)

                    End If

                Next

                'vado a capo
                fBomFile.WriteLine()

            Next

            'salvo i dati e chiudo il file
            fBomFile.Flush()
            fBomFile.Close()

            myRet = True

        Catch ex As Exception
            myRet = False
        End Try

        Return myRet

    End Function


    'Restituisce un valore logico del successo
    Public Function ExportDWG(ByVal cGrid As UltraGrid, ByVal strFileName As String) As Boolean

        'Esportazione dei dati nel formato DWG

        'Dichiaro la funz. come restituente un valore logico
        Dim myRet As Boolean

        ' Builds the drawing in memory as a DxfModel of DxfVersion.Dxf24 with millimetres as
        ' insertion units, and writes it to disk only after all blocks are drawn.
        Try

            '----------------------------------
            Dim cDXFModel As New DxfModel(DxfVersion.Dxf24)

            ' Set the drawing units to Millimeters
            cDXFModel.Header.InsUnits = DrawingUnits.Millimeters

            ' Rows are cut into blocks, each starting at a row whose column 0 is filled, and each
            ' block is drawn by WriteToDwg. Example: ten rows with column 0 filled at rows 0, 4
            ' and 7 give blocks 0-3 and 4-6 inside the loop and 7-9 after it. Row 0 always starts
            ' the first block, filled or not.
            Dim dRowStart As Integer = 0
            For i As Integer = 1 To cGrid.Rows.Count - 1
                If cGrid.Rows(i).Cells(0).Text <> "" Then
                    Call WriteToDwg(cDXFModel, cGrid, dRowStart, i - 1)
                    dRowStart = i
                End If
            Next

            ' The last block (rows 7-9 in that example) is drawn here, also when it is the last
            ' row alone.
            If dRowStart <= cGrid.Rows.Count - 1 Then

                Call WriteToDwg(cDXFModel, cGrid, dRowStart, cGrid.Rows.Count - 1)

            End If

            ' Dimension-style settings are applied after all entities exist; with no rows nothing
            ' was drawn and only the style settings reach the file.
            Call SetDXFDimStyle(cDXFModel)

            ' The in-memory DxfModel is saved in DWG format; any failure, such as an unwritable
            ' path, gives False without a message.
            DwgWriter.Write(strFileName, cDXFModel)

            myRet = True

        Catch

            myRet = False

        End Try

        Return myRet

    End Function


    '----------------------------------------------------------------------------------Sub
    Private Sub WriteToDwg(ByVal cDXFModel As DxfModel, ByVal cGrid As UltraGrid, ByVal iStartRow As Integer, ByVal iEndRow As Integer)

        'Default values

        Dim dAltText As Double = 5
        ' Defaults in drawing units: text height 5, dLargCol 100, row height 10, so the row pitch
        ' is 5 * 4 + 10 = 30, each box is iColSpace = 200 wide and iRowSpace - dAltRow = 20 high;
        ' GetExportSettings may overwrite them from ExportBOMToDWG.ini.
        Dim dLargCol As Integer = 100 'Larg cella
        Dim dAltRow As Integer = dAltText * 2 ' Alt. cella

        Dim iRowSpace As Integer = dAltText * 4 + dAltRow       'Spazio sotto
        Dim iColSpace As Integer = 200         'Spazio a lato


        'Recupero dati da ini file ExportBOMToDWG.ini - Drawing Template Folder
        '-----------------------------------------------------------------------------
        GetExportSettings(dAltText, iColSpace, iRowSpace, dLargCol, dAltRow)
        '-----------------------------------------------------------------------------

        Dim iNumOfLevel As Integer = 0
        ' The number of columns whose caption starts with the BOM-level prefix sets how many grid
        ' columns are drawn; columns 0 up to that count minus 1 are taken as the level columns,
        ' the last of them holding the part numbers.
        For c As Integer = 0 To cGrid.DisplayLayout.Bands(0).Columns.Count - 1
            If cGrid.DisplayLayout.Bands(0).Columns.Item(c).Header.Caption.StartsWith(My.Resources.SN_BOMLEVEL) Then
                iNumOfLevel += 1
            End If
        Next

        'resetto variabili poszione
        Dim dPos0X As Double = 0
        Dim dPos0Y As Double = 0
        Dim dpos1X As Double = 0
        Dim dPos1Y As Double = 0
        Dim i As Integer

        For i = 0 To iNumOfLevel - 1

            Dim bstartline As Boolean = True
            Dim bendline As Boolean = True

            ' Layout grid: column i starts at x = (iColSpace + dLargCol) * i and row j lies at y =
            ' -j * iRowSpace, growing downwards. With the defaults column 2 starts at x = 600 and
            ' row 4 lies at y = -120.
            dPos0Y = iStartRow * iRowSpace * -1
            dPos0X = (iColSpace + dLargCol) * i

            If i = iNumOfLevel - 1 Then           'Colonna con i Part Number

                ' nConseq holds the first row of the current run of filled rows, 0 meaning no run,
                ' and dPosY holds that row's y for the vertical connector.
                Dim nConseq As Integer = 0
                Dim dPosY As Double = 0

                For j As Integer = iStartRow To iEndRow
                    Dim strmyCode As String = cGrid.Rows(j).Cells(i).Text

                    If strmyCode <> "" Then                                                   'Riga occupate in sequenza

                        If nConseq = 0 Then
                            nConseq = j
                            dPosY = dPos0Y
                        End If

                        ' With the defaults the box spans x to x + 200 and the two lines run left
                        ' from x to x - 55, where they meet the right-hand line of a parent in the
                        ' previous column, which ends at (x - 300) + 200 + 50 - 5 = x - 55.
                        Call AddTxtCode(cDXFModel, strmyCode, dPos0X, dPos0Y, dAltText, iColSpace, iRowSpace - dAltRow, bstartline, False)
                        Call AddLine(cDXFModel, dPos0X - dAltText, dPos0Y, dPos0X - dAltText - dLargCol / 2, dPos0Y)

                    Else

                        ' When an empty row ends a run, a vertical line at x - dAltText - dLargCol
                        ' / 2 joins the run's first row to its last filled row, drawn only when j
                        ' - nConseq > 1. Example with the defaults: rows 4 and 5 filled, row 6
                        ' empty: 6 - 4 = 2, so the line runs from y -120 to -150.
                        If nConseq > 0 Then
                            If j - nConseq > 1 Then       'do not draw line btw parts that are not in sequence
                                Call AddLine(cDXFModel, dPos0X - dAltText - dLargCol / 2, dPosY, dPos0X - dAltText - dLargCol / 2, dPos0Y + iRowSpace)
                            End If
                            nConseq = 0
                        End If

                    End If

                    ' dPos0Y moves on for every row, filled or not, so each row keeps its fixed
                    ' place on the grid.
                    dPos0Y -= iRowSpace

                Next

                ' A run still open at the block end is closed the same way; dPos0Y is then one
                ' step past iEndRow, hence the + iRowSpace. Here the test is iEndRow - nConseq >
                ' 1, so a run of rows 4 to 6 ending at row 6 gets the line while a run of rows 5
                ' and 6 does not.
                If nConseq > 0 Then
                    If iEndRow - nConseq > 1 Then    'do not draw line btw parts that are not in sequence
                        Call AddLine(cDXFModel, dPos0X - dAltText - dLargCol / 2, dPosY, dPos0X - dAltText - dLargCol / 2, dPos0Y + iRowSpace)
                    End If
                End If

            ElseIf i = 0 Then    'Colonna con i Level 1

                ' Only the text in the block's first row is drawn for this column, centred over
                ' the block: the block height (iEndRow - iStartRow) * iRowSpace is divided by the
                ' number of filled rows and half of that is added below the start row.
                Dim nRigheValorizzate As Integer = 0

                For j As Integer = iStartRow To iEndRow
                    If cGrid.Rows(j).Cells(i).Text <> "" Then
                        nRigheValorizzate += 1
                    End If
                Next

                ' Example with the defaults, block rows 4 to 6 and one filled cell: (2 * 30) / 1 =
                ' 60, so y = -(4 * 30 + 30) = -150, the line of row 5. With no filled cell the
                ' division gives infinity or NaN, but then the start row is empty too and nothing
                ' is drawn.
                Dim dRowcode As Double = ((iEndRow - iStartRow) * iRowSpace) / nRigheValorizzate
                Dim strmyCode As String = ""

                dPos0Y = (iStartRow * iRowSpace) + dRowcode / 2
                dPos0Y *= -1

                strmyCode = cGrid.Rows(iStartRow).Cells(i).Text

                If strmyCode <> "" Then

                    Call AddTxtCode(cDXFModel, strmyCode, dPos0X, dPos0Y, dAltText, iColSpace, iRowSpace - dAltRow, False, True)
                    Call AddLine(cDXFModel, dPos0X + iColSpace + dAltText, dPos0Y, dPos0X + iColSpace + dLargCol / 2 - dAltText, dPos0Y)

                    'Save position QT per successivo sclegamento
                    dPos1Y = dPos0Y
                    ' The right end of the outgoing line, x + 245 with the defaults, is kept as
                    ' the point a later code can join with a connector line.
                    dpos1X = dPos0X + iColSpace + dLargCol / 2 - dAltText

                End If

            Else    'Colonne con material info

                ' Codes in the middle columns are placed row by row, but a code whose children in
                ' the next column start on the following row is moved to the middle of those
                ' children.
                dPos0Y = (iStartRow * iRowSpace) * -1
                dPos0X = (dLargCol + iColSpace) * i

                For j As Integer = iStartRow To iEndRow

                    Dim strmyCode As String = cGrid.Rows(j).Cells(i).Text

                    If strmyCode <> "" Then
                        bendline = True

                        ' bendline tells whether the code gets a right-hand line toward children:
                        ' it is cleared when the next row has no code in the next column or when
                        ' this is the block's last row.
                        If j < iEndRow And i < iNumOfLevel - 1 Then
                            If cGrid.Rows(j + 1).Cells(i + 1).Text = "" Then
                                bendline = False
                            End If
                        End If

                        If j = iEndRow Then
                            bendline = False
                        End If

                        If bendline Then        'Righe valorizzate in sequenza
                            ' nSeq counts the consecutive rows after j that hold a code in column
                            ' i + 1, and the box is centred on them. Example with the defaults and
                            ' j = 4: nSeq 1 gives y = -(5 * 30) = -150, on its single child; nSeq
                            ' 2 gives -(120 + 3 * 15) = -165, halfway between rows 5 (-150) and 6
                            ' (-180).
                            Dim nSeq As Integer = 0
                            For j2 As Integer = j + 1 To iEndRow
                                If cGrid.Rows(j2).Cells(i + 1).Text <> "" Then
                                    nSeq += 1
                                Else
                                    Exit For
                                End If
                            Next

                            If nSeq = 1 Then
                                dPos0Y = ((j + 1) * iRowSpace) * -1
                            Else
                                dPos0Y = ((j * iRowSpace) + (nSeq + 1) * iRowSpace / 2) * -1
                            End If

                        Else
                            ' A code without children stays on its own row.
                            dPos0Y = (j * iRowSpace) * -1
                        End If


                        ' When an earlier code in this column hangs from the same parent, a line
                        ' joins this code's left end to the point saved for that earlier code, its
                        ' left end as well, so siblings share one vertical connector.
                        Dim bSgancio As Boolean = DoesCodeHasABrother(cGrid, j, i)

                        If bSgancio Then
                            Call AddLine(cDXFModel, dPos0X - dAltText - dLargCol / 2, dPos0Y, dpos1X, dPos1Y)
                        End If

                        Call AddTxtCode(cDXFModel, strmyCode, dPos0X, dPos0Y, dAltText, iColSpace, iRowSpace - dAltRow, bstartline, bendline)
                        Call AddLine(cDXFModel, dPos0X - dAltText, dPos0Y, dPos0X - dAltText - dLargCol / 2, dPos0Y)

                        ' Saved before the next filled row is handled, so a later sibling in this
                        ' column links to the closest code above it.
                        dPos1Y = dPos0Y
                        dpos1X = dPos0X - dAltText - dLargCol / 2

                        ' The right-hand line lines up with a child's left line: with the defaults
                        ' it runs from x + 205 to x + 245, and the next column's left line ends at
                        ' x + 300 - 55 = x + 245.
                        If bendline Then Call AddLine(cDXFModel, dPos0X + iColSpace + dAltText, dPos0Y, dPos0X + iColSpace + dLargCol / 2 - dAltText, dPos0Y)

                        If i = 1 Then               'Agganciamento con il primo livello

                            Call AddLine(cDXFModel, dpos1X, dPos1Y, dPos0X - dAltText - dLargCol / 2, dPos0Y)

                        End If

                    End If

                Next

            End If

        Next

    End Sub


    '------------------------------------------------------------
    Private Function DoesCodeHasABrother(ByVal cGrid As UltraGrid, ByVal iRow As Integer, ByVal iCol As Integer) As Boolean

        ' Walks up from the row above iRow: a filled cell in column iCol met first means an
        ' earlier sibling (True), a filled cell in the parent column iCol - 1 met first means this
        ' is the parent's first child (False). Example: a code in column 2 at row 6 with row 5
        ' empty in both columns; if row 4 has a code in column 2 the result is True, if only in
        ' column 1 it is False. Row 0, or no filled cell above, gives False. iCol must be at least
        ' 1.
        Dim bReturn As Boolean = False

        'La logica di aggancio di un codice é ricorsiva. Con questa routine ottengo il brother che cerco.
        'Partendo dalla riga che precede il codice, risalgo metodicamente in verticale verso i codici padre

        For i As Integer = iRow - 1 To 0 Step -1

            If cGrid.Rows(i).Cells(iCol).Text <> "" Then            'Il codice sopra é occupato e lo toccherei
                bReturn = True
                Exit For

            ElseIf cGrid.Rows(i).Cells(iCol - 1).Text <> "" Then    'Il codice sopra é libero e chiedo al codice padre
                bReturn = False
                Exit For

            End If

        Next

        Return bReturn

    End Function

    '----------------------------------------------------------------------------------Sub
    Private Sub AddLine(ByVal cDXFModel As DxfModel, ByVal dPos0X As Double, ByVal dPos0Y As Double, ByVal dpos1X As Double, ByVal dPos1Y As Double)
        ' Adds one straight segment in the z = 0 plane to the model's entities.
        Dim myLine As New DxfLine
        myLine.Start = New WW.Math.Point3D(dPos0X, dPos0Y, 0)
        myLine.End = New WW.Math.Point3D(dpos1X, dPos1Y, 0)

        cDXFModel.Entities.Add(myLine)
    End Sub

    '----------------------------------------------------------------------------------Sub
    Private Sub AddTxtCode(ByVal cDXFModel As DxfModel, ByVal strCode As String, ByVal dPosX As Double, ByVal dPosY As Double, ByVal dAltText As Double, ByVal dLargCell As Double, ByVal dAltCell As Double, ByVal bStartLine As Boolean, ByVal bEndLine As Boolean)

        ' Draws one code as a rectangle dLargCell wide and dAltCell high, centred vertically on
        ' dPosY with its left edge at dPosX, plus optional lines of length dAltText leaving the
        ' left edge (bStartLine) and the right edge (bEndLine), and the code text in the middle of
        ' the box.
        If bStartLine Then
            Dim myLine As New DxfLine
            myLine.Start = New WW.Math.Point3D(dPosX, dPosY, 0)
            myLine.End = New WW.Math.Point3D(dPosX - dAltText, dPosY, 0)

            cDXFModel.Entities.Add(myLine)
        End If

        If bEndLine Then
            Dim myLine As New DxfLine
            myLine.Start = New WW.Math.Point3D(dPosX + dLargCell, dPosY, 0)
            myLine.End = New WW.Math.Point3D(dPosX + dLargCell + dAltText, dPosY, 0)

            cDXFModel.Entities.Add(myLine)
        End If

        Dim myRof As New Entities.DxfPolyline2D

        ' Six vertices lead back to the first point, which closes the outline. Example: x = 0, y =
        ' 0, width 200 and height 20 give the corners (0, 10), (200, 10), (200, -10) and (0, -10).
        myRof.Vertices.Add(New WW.Cad.Model.Entities.DxfVertex2D(dPosX, dPosY))
        myRof.Vertices.Add(New WW.Cad.Model.Entities.DxfVertex2D(dPosX, dPosY + dAltCell / 2))
        myRof.Vertices.Add(New WW.Cad.Model.Entities.DxfVertex2D(dPosX + dLargCell, dPosY + dAltCell / 2))
        myRof.Vertices.Add(New WW.Cad.Model.Entities.DxfVertex2D(dPosX + dLargCell, dPosY - dAltCell / 2))
        myRof.Vertices.Add(New WW.Cad.Model.Entities.DxfVertex2D(dPosX, dPosY - dAltCell / 2))
        myRof.Vertices.Add(New WW.Cad.Model.Entities.DxfVertex2D(dPosX, dPosY))

        cDXFModel.Entities.Add(myRof)

        strCode = strCode.Replace("\", "/")

        Dim myPos As New WW.Math.Point3D(dPosX + dLargCell / 2, dPosY, 0)
        Dim txt1 As New WW.Cad.Model.Entities.DxfText(strCode, myPos, dAltText)

        ' For centred text the alignment point is the position that places it, so it is set to the
        ' same box centre as the insertion point.
        txt1.AlignmentPoint2 = myPos
        txt1.HorizontalAlignment = TextHorizontalAlignment.Middle
        cDXFModel.Entities.Add(txt1)

    End Sub

    '----------------------------------------------------------------------------------Sub
    Private Sub GetExportSettings(ByRef dAltText As Double, ByRef dLargCol As Double, ByRef dAltRow As Double, ByRef dColSpace As Double, ByRef dRowSpace As Double)

        ' Reads '<template folder>\Drawing\ExportBOMToDWG.ini' as key=value lines; lines starting
        ' with '#' and empty lines are skipped, keys are trimmed and compared case-sensitively,
        ' and unknown keys are ignored. Each key only overwrites its own argument, so a missing
        ' file or key keeps the caller's value, and read errors are swallowed.
        Dim templateFold As String = Utils.GetTemplateFolder()

        ' Appends the backslash when the folder lacks it, so the 'Drawing\' subpath joins
        ' correctly.
        If Not templateFold.EndsWith("\") Then
            templateFold += "\"
        End If

        Dim settingsFile As String = templateFold + "Drawing\ExportBOMToDWG.ini"

        If My.Computer.FileSystem.FileExists(settingsFile) Then
            'legge le impostazioni dal file
            Try

                Dim senderFile As StreamReader = New StreamReader(settingsFile, System.Text.Encoding.Default)
                'legge un riga dal file
                Dim lettura As String = ""
                Dim separator() As Char = "=".ToCharArray

                Do
                    lettura = senderFile.ReadLine()

                    If lettura IsNot Nothing Then
                        If lettura.StartsWith("#") = False Then
                            If lettura = "" = False Then

                                Dim rigaBOM() As String

                                ' Only the text between the first and the second '=' is used, and
                                ' Val skips blanks and stops at trailing text: 'TextHeight = 3.5
                                ' mm' gives 3.5, while a comma decimal such as '3,5' gives 3.
                                rigaBOM = lettura.Split(separator, StringSplitOptions.None)

                                If rigaBOM.Length > 1 Then
                                    Dim paramName As String = rigaBOM(0).Trim
                                    Dim paramValue = rigaBOM(1)
                                    Select Case paramName
                                        Case "TextHeight"
                                            dAltText = Val(paramValue)
                                        Case "ColumnWidth"
                                            dLargCol = Val(paramValue)
                                        Case "ColumnSpace"
                                            dColSpace = Val(paramValue)
                                        Case "RowSpace"
                                            dRowSpace = Val(paramValue)
                                        Case "RowHeight"
                                            dAltRow = Val(paramValue)
                                    End Select
                                End If
                            End If
                        End If

                    End If

                Loop Until lettura Is Nothing

                senderFile.Close()

            Catch ex As Exception
            End Try
        End If

    End Sub

    Private Sub SetDXFDimStyle(ByVal cSourceModel As DxfModel)

        ' Applies dimension-style values from '<template folder>\Drawing\ExportFaceDimStyle.ini',
        ' in the same key=value format as ExportBOMToDWG.ini. Each value is set both on the
        ' model's current dimension style and on the header's dimension-style overrides, keeping
        ' the two in step. Keys are case-sensitive and unknown ones ignored; a missing file
        ' changes nothing and read errors are swallowed.
        Dim templateFold As String = Utils.GetTemplateFolder()

        If Not templateFold.EndsWith("\") Then
            templateFold += "\"
        End If

        Dim settingsFile As String = templateFold + "Drawing\ExportFaceDimStyle.ini"
        If My.Computer.FileSystem.FileExists(settingsFile) Then
            'legge le impostazioni dal file

            Try

                Dim senderFile As StreamReader = New StreamReader(settingsFile, System.Text.Encoding.Default)
                'legge un riga dal file
                Dim lettura As String = ""
                Dim separator() As Char = "=".ToCharArray

                Do
                    lettura = senderFile.ReadLine()

                    If lettura IsNot Nothing Then
                        If lettura.StartsWith("#") = False Then
                            If lettura = "" = False Then

                                Dim rigaBOM() As String

                                rigaBOM = lettura.Split(separator, StringSplitOptions.None)

                                If rigaBOM.Length > 1 Then
                                    Dim paramName As String = rigaBOM(0).Trim
                                    ' paramValue is the raw text after the first '=', not trimmed;
                                    ' numeric keys pass through Val, which skips blanks, while
                                    ' DecimalSeparator and the four TextInside/TextOutside keys
                                    ' are assigned as text and converted implicitly.
                                    Dim paramValue = rigaBOM(1)
                                    Select Case paramName
                                        Case "TextHeight"
                                            cSourceModel.CurrentDimensionStyle.TextHeight = Val(paramValue)

                                            cSourceModel.Header.DimensionStyleOverrides.TextHeight = Val(paramValue)
                                        Case "AngularDimensionDecimalPlaces"
                                            cSourceModel.CurrentDimensionStyle.AngularDimensionDecimalPlaces =
                                                Val(paramValue)
                                            cSourceModel.Header.DimensionStyleOverrides.AngularDimensionDecimalPlaces =
                                                Val(paramValue)
                                        Case "AngularZeroHandling"
                                            cSourceModel.CurrentDimensionStyle.AngularZeroHandling = Val(paramValue)
                                            cSourceModel.Header.DimensionStyleOverrides.AngularZeroHandling =
                                                Val(paramValue)
                                        Case "ArrowSize"
                                            cSourceModel.CurrentDimensionStyle.ArrowSize = Val(paramValue)
                                            cSourceModel.Header.DimensionStyleOverrides.ArrowSize = Val(paramValue)
                                        Case "DecimalPlaces"
                                            cSourceModel.CurrentDimensionStyle.DecimalPlaces = Val(paramValue)
                                            cSourceModel.Header.DimensionStyleOverrides.DecimalPlaces = Val(paramValue)
                                        Case "DecimalSeparator"
                                            cSourceModel.CurrentDimensionStyle.DecimalSeparator = paramValue
                                            cSourceModel.Header.DimensionStyleOverrides.DecimalSeparator = paramValue
                                        Case "DimensionLineExtension"
                                            cSourceModel.CurrentDimensionStyle.DimensionLineExtension = Val(paramValue)
                                            cSourceModel.Header.DimensionStyleOverrides.DimensionLineExtension =
                                                Val(paramValue)
                                        Case "DimensionLineGap"
                                            cSourceModel.CurrentDimensionStyle.DimensionLineGap = Val(paramValue)
                                            cSourceModel.Header.DimensionStyleOverrides.DimensionLineGap = Val(paramValue)
                                        Case "DimensionLineIncrement"
                                            cSourceModel.CurrentDimensionStyle.DimensionLineIncrement = Val(paramValue)
                                            cSourceModel.Header.DimensionStyleOverrides.DimensionLineIncrement =
                                                Val(paramValue)
                                        Case "DimensionLineWeight"
                                            cSourceModel.CurrentDimensionStyle.DimensionLineWeight = Val(paramValue)
                                            cSourceModel.Header.DimensionStyleOverrides.DimensionLineWeight =
                                                Val(paramValue)
                                        Case "ExtensionLineExtension"
                                            cSourceModel.CurrentDimensionStyle.ExtensionLineExtension = Val(paramValue)
                                            cSourceModel.Header.DimensionStyleOverrides.ExtensionLineExtension =
                                                Val(paramValue)
                                        Case "ExtensionLineOffset"
                                            cSourceModel.CurrentDimensionStyle.ExtensionLineOffset = Val(paramValue)
                                            cSourceModel.Header.DimensionStyleOverrides.ExtensionLineOffset =
                                                Val(paramValue)
                                        Case "ExtensionLineWeight"
                                            cSourceModel.CurrentDimensionStyle.ExtensionLineWeight = Val(paramValue)
                                            cSourceModel.Header.DimensionStyleOverrides.ExtensionLineWeight =
                                                Val(paramValue)
                                        Case "TextInsideExtensions"
                                            cSourceModel.CurrentDimensionStyle.TextInsideExtensions = paramValue
                                            cSourceModel.Header.DimensionStyleOverrides.TextInsideExtensions =
                                                paramValue
                                        Case "TextInsideHorizontal"
                                            cSourceModel.CurrentDimensionStyle.TextInsideHorizontal = paramValue
                                            cSourceModel.Header.DimensionStyleOverrides.TextInsideHorizontal =
                                                paramValue
                                        Case "TextOutsideExtensions"
                                            cSourceModel.CurrentDimensionStyle.TextOutsideExtensions = paramValue
                                            cSourceModel.Header.DimensionStyleOverrides.TextOutsideExtensions =
                                                paramValue
                                        Case "TextOutsideHorizontal"
                                            cSourceModel.CurrentDimensionStyle.TextOutsideHorizontal = paramValue
                                            cSourceModel.Header.DimensionStyleOverrides.TextOutsideHorizontal =
                                                paramValue
                                        Case "ZeroHandling"
                                            cSourceModel.CurrentDimensionStyle.ZeroHandling = Val(paramValue)
                                            cSourceModel.Header.DimensionStyleOverrides.ZeroHandling = Val(paramValue)

                                    End Select
                                End If
                            End If
                        End If

                    End If

                Loop Until lettura Is Nothing

                senderFile.Close()

            Catch ex As Exception
            End Try
        End If
    End Sub
    '----------------------------------------------------------------------------------function
    Public Sub SaveColumnLayout(ByVal cGrid As UltraGrid)

        ' The layout file is chosen from element 1 of the grid Tag; the name 'Default' gets the
        ' column count appended, so default grids with different column sets keep separate
        ' layouts. Example: a Default grid with 12 columns uses
        ' '<prefs>\BOMConfigs\Default_BOMGrid_12.lay'. LoadColumnLayout and IsColumnLayoutExisting
        ' build the same path and must stay in step with this.
        Dim rigaBOM() As String
        rigaBOM = cGrid.Tag.ToString.Split(";")

        Dim strName As String
        strName = rigaBOM(1).Trim

        ' The comparison is case-sensitive, so 'default' in lower case is used as a plain name
        ' without the column count.
        If strName = "Default" Then
            strName = strName + "_BOMGrid_" & cGrid.DisplayLayout.Bands(0).Columns.Count
        End If

        Dim BOMConFolder As String = Utils.GetPrefsFolder() + "\BOMConfigs\"
        Dim BOMConfigurationFile As String = BOMConFolder + strName.Trim() + ".lay"

        Call SaveFileColumnLayout(BOMConfigurationFile, cGrid)

    End Sub

    '----------------------------------------------------------------------------------function
    Public Sub LoadColumnLayout(ByVal cGrid As UltraGrid)

        Dim rigaBOM() As String
        rigaBOM = cGrid.Tag.ToString.Split(";")

        Dim strName As String
        strName = rigaBOM(1).Trim

        If strName = "Default" Then
            strName = strName + "_BOMGrid_" & cGrid.DisplayLayout.Bands(0).Columns.Count
        End If

        Dim BOMConFolder As String = Utils.GetPrefsFolder() + "\BOMConfigs\"
        Dim BOMConfigurationFile As String = BOMConFolder + strName.Trim() + ".lay"

        ' Nothing changes when no layout was saved for this name.
        If My.Computer.FileSystem.FileExists(BOMConfigurationFile) Then
            Call LoadFileColumnLayout(BOMConfigurationFile, cGrid)
        End If


    End Sub

    '----------------------------------------------------------------------------------function
    Public Function IsColumnLayoutExisting(ByVal cGrid As UltraGrid) As Boolean

        ' Same name rule as SaveColumnLayout; only reports whether that layout file exists.
        Dim rigaBOM() As String
        rigaBOM = cGrid.Tag.ToString.Split(";")

        Dim strName As String
        strName = rigaBOM(1).Trim

        If strName = "Default" Then
            strName = strName + "_BOMGrid_" & cGrid.DisplayLayout.Bands(0).Columns.Count
        End If

        Dim BOMConFolder As String = Utils.GetPrefsFolder() + "\BOMConfigs\"
        Dim BOMConfigurationFile As String = BOMConFolder + strName.Trim() + ".lay"

        Return My.Computer.FileSystem.FileExists(BOMConfigurationFile)

    End Function

    '----------------------------------------------------------------------------------sub
    Private Sub SaveFileColumnLayout(ByVal strFile As String, ByVal cGrid As UltraGrid)

        ' The writer is opened before the Try, so a failure to create the file reaches the caller,
        ' while failures while writing are swallowed. The lines starting with '#' are skipped by
        ' LoadFileColumnLayout.
        Dim fldBOMLayout As StreamWriter = New StreamWriter(strFile, False, System.Text.Encoding.Default)
        Try

            fldBOMLayout.WriteLine("#")
            fldBOMLayout.WriteLine("# IronPROXT      - by Prirevo Srl - www.cadvendor.example - ")
            fldBOMLayout.WriteLine("# BOM Column Layout - vers. " + My.Application.Info.Version.Major.ToString + "." +
                                   My.Application.Info.Version.Minor.ToString)
            fldBOMLayout.WriteLine("#")
            fldBOMLayout.WriteLine("#")
            fldBOMLayout.WriteLine("#")

            ' One 'Caption = width' line per column in band index order, not visible order, with
            ' the resolved header width; LoadFileColumnLayout matches lines to columns by this
            ' same index.
            For i As Integer = 0 To (cGrid.DisplayLayout.Bands(0).Columns.Count - 1)

                fldBOMLayout.WriteLine(cGrid.DisplayLayout.Bands(0).Columns(i).Header.Caption + " = " &
                                       cGrid.DisplayLayout.Bands(0).Columns(i).Header.SizeResolved.Width)

            Next

            fldBOMLayout.Flush()
            fldBOMLayout.Close()


        Catch ex As Exception

        End Try

    End Sub

    '----------------------------------------------------------------------------------sub
    Private Sub LoadFileColumnLayout(ByVal strfile As String, ByVal cGrid As UltraGrid)

        If IO.File.Exists(strfile) Then

            Try

                ' Lines are applied by position: the n-th 'Caption = width' line is tried only on
                ' column n and applied only when that column's caption still matches, so a renamed
                ' or reordered column keeps its current width.
                Dim LayoutFile As New StreamReader(strfile, System.Text.Encoding.Default)

                Dim lineRead As String
                Dim splitter() As String
                Dim nCol As Integer = 0

                Do
                    lineRead = LayoutFile.ReadLine()

                    If lineRead IsNot Nothing Then
                        If lineRead.StartsWith("#") = False Then

                            ' Comment detection happens before trimming, so only lines whose first
                            ' character is '#' are skipped.
                            lineRead = lineRead.Trim

                            splitter = lineRead.Split("=")
                            If splitter.Length > 1 Then

                                Try

                                    ' A caption containing '=' is split into several parts, so its
                                    ' line never matches.
                                    If cGrid.DisplayLayout.Bands(0).Columns(nCol).Header.Caption = splitter(0).Trim Then
                                        ' Reset drops the column's other customised settings; the
                                        ' caption is set again right after so it stays as matched,
                                        ' then the saved width is applied.
                                        cGrid.DisplayLayout.Bands(0).Columns(nCol).Reset()
                                        cGrid.DisplayLayout.Bands(0).Columns(nCol).Header.Caption = splitter(0).Trim
                                        cGrid.DisplayLayout.Bands(0).Columns(nCol).Width = Val(splitter(1))
                                    End If

                                    ' nCol moves on for every key=value line, matched or not,
                                    ' keeping lines aligned with columns; an index past the last
                                    ' column throws and is caught for that line alone.
                                    nCol = nCol + 1

                                Catch ex As Exception

                                End Try

                            End If

                        End If

                    End If

                Loop Until lineRead Is Nothing

                LayoutFile.Close()

            Catch ex As Exception

            End Try

        End If

    End Sub

End Module
