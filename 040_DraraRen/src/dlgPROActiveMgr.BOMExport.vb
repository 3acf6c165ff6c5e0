Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinDataSource
Imports Infragistics.Documents.Excel

''' <summary>
''' The exports of the active BOM tab (Excel, all tabs to one workbook, PDF, XPS, Word, CSV, DWG,
''' the ERP text file of its configuration), print and print preview, and the import of a BOM from
''' a workbook through dlgPreviewImportExcel.
''' </summary>
Partial Class dlgPROActiveMgr

#Region "BOM export"
    ''' <summary>
    ''' Asks where to write the active BOM; the name proposed is the BOM name (the first part of
    ''' the grid's Tag). "" when cancelled.
    ''' </summary>
    Private Function SelectBOMExportFile(ByVal cGrid As UltraGrid, ByVal strFilter As String, ByVal strExtension As String) As String
        Dim strName As String = CStr(cGrid.Tag).Split(";"c)(0)
        For Each c As Char In IO.Path.GetInvalidFileNameChars()
            strName = strName.Replace(c, "")
        Next
        SaveFileDialog.Title = "DraraRen - BOM"
        SaveFileDialog.Filter = strFilter
        SaveFileDialog.FilterIndex = 1
        SaveFileDialog.DefaultExt = strExtension
        SaveFileDialog.AddExtension = True
        SaveFileDialog.FileName = strName & strExtension
        If SaveFileDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Return SaveFileDialog.FileName
        End If
        Return ""
    End Function

    ''' <summary>Opens an exported file with its program when the menu's open toggle is on.</summary>
    Private Sub OpenExportedBOM(ByVal strFile As String)
        If Not tsOpenAutoExportedBOM.Checked Or strFile = "" Then Exit Sub
        Try
            System.Diagnostics.Process.Start(strFile)
        Catch ex As Exception
            MessageBox.Show(strFile & vbCrLf & ex.Message, "DraraRen", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Asks where to write the active BOM, writes it there by the export given and opens the file
    ''' (as the menu's open toggle says); an export that fails is told.
    ''' </summary>
    Private Sub ExportActiveBOM(ByVal strFilter As String, ByVal strExtension As String, ByVal export As Action(Of UltraGrid, String))
        Dim cGrid As UltraGrid = GetActiveBOMGrid()
        If cGrid Is Nothing Then Exit Sub
        Dim strFile As String = SelectBOMExportFile(cGrid, strFilter, strExtension)
        If strFile = "" Then Exit Sub
        Try
            export(cGrid, strFile)
            OpenExportedBOM(strFile)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "DraraRen - BOM Exporting", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub tsExportToMSExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsExportToMSExcel.Click
        ExportActiveBOM("MS Excel (*.xlsx)|*.xlsx|MS Excel 97-2003 (*.xls)|*.xls", ".xlsx",
            Sub(cGrid, strFile)
                ' A configuration with an MS Excel seed file gets its sheet filled, titles and values as
                ' the configuration asks; otherwise the grid is written to a new workbook.
                Dim strSeedFile As String = "", strSheetName As String = ""
                Dim bExportTitles As Boolean = True, bExportValues As Boolean = True
                BOMExport.GetBOMConfigurationExcelInfo(CStr(cGrid.Tag).Split(";"c)(1), strSeedFile, strSheetName, bExportTitles, bExportValues)
                If strSeedFile <> "" AndAlso IO.File.Exists(strSeedFile) Then
                    ExportBOMToSeedFile(cGrid, strSeedFile, strSheetName, bExportTitles, bExportValues, strFile)
                Else
                    UltraGridExcelExporter.Export(cGrid, strFile)
                End If
            End Sub)
    End Sub

    ''' <summary>
    ''' The shown columns in their order: the captions in the sheet's first row, the rows below it
    ''' (numbers as numbers). The seed file itself is left as it was.
    ''' </summary>
    Private Sub ExportBOMToSeedFile(ByVal cGrid As UltraGrid, ByVal strSeedFile As String, ByVal strSheetName As String, ByVal bExportTitles As Boolean, ByVal bExportValues As Boolean, ByVal strFile As String)
        Dim cWorkbook As Workbook = Workbook.Load(New IO.MemoryStream(IO.File.ReadAllBytes(strSeedFile)))
        Dim cSheet As Worksheet
        If cWorkbook.Worksheets.Exists(strSheetName) Then
            cSheet = cWorkbook.Worksheets(strSheetName)
        Else
            cSheet = cWorkbook.Worksheets.Add(strSheetName)
        End If
        Dim cColumns As New List(Of UltraGridColumn)
        For Each cCol As UltraGridColumn In cGrid.DisplayLayout.Bands(0).Columns
            If Not cCol.Hidden Then cColumns.Add(cCol)
        Next
        cColumns.Sort(Function(a, b) a.Header.VisiblePosition.CompareTo(b.Header.VisiblePosition))
        For iCol As Integer = 0 To cColumns.Count - 1
            If bExportTitles Then cSheet.Rows(0).Cells(iCol).Value = cColumns(iCol).Header.Caption
            If bExportValues Then
                For iRow As Integer = 0 To cGrid.Rows.Count - 1
                    Dim oValue As Object = cGrid.Rows(iRow).Cells(cColumns(iCol)).Value
                    If TypeOf oValue Is String Or IsNumeric(oValue) Then cSheet.Rows(iRow + 1).Cells(iCol).Value = oValue
                Next
            End If
        Next
        cWorkbook.Save(strFile)
    End Sub

    ''' <summary>Every BOM tab on a sheet of its own, named after the tab, in one workbook.</summary>
    Private Sub tsExportAllToMSExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsExportAllToMSExcel.Click
        ExportActiveBOM("MS Excel (*.xlsx)|*.xlsx|MS Excel 97-2003 (*.xls)|*.xls", ".xlsx", AddressOf ExportAllBOMsToExcel)
    End Sub

    Private Sub ExportAllBOMsToExcel(ByVal cActiveGrid As UltraGrid, ByVal strFile As String)
        Dim cWorkbook As New Workbook(If(IO.Path.GetExtension(strFile) = ".xls", WorkbookFormat.Excel97To2003, WorkbookFormat.Excel2007))
        Dim cNames As New List(Of String)
        For Each cTab As UltraTab In TabBOM.Tabs
            Dim cTabGrid As UltraGrid = TryCast(cTab.Tag, UltraGrid)
            If cTabGrid Is Nothing Then Continue For
            ' Sheet names: at most 31 characters, none of : \ / ? * [ ], each once.
            Dim strSheet As String = cTab.Text
            For Each c As Char In ":\/?*[]"
                strSheet = strSheet.Replace(c, "_")
            Next
            If strSheet = "" Then strSheet = "BOM"
            If strSheet.Length > 28 Then strSheet = strSheet.Substring(0, 28)
            Dim strUnique As String = strSheet
            Dim k As Integer = 1
            Do While cNames.Contains(strUnique.ToLower)
                k += 1
                strUnique = strSheet & "_" & k
            Loop
            cNames.Add(strUnique.ToLower)
            UltraGridExcelExporter.Export(cTabGrid, cWorkbook.Worksheets.Add(strUnique))
        Next
        cWorkbook.Save(strFile)
    End Sub

    Private Sub tsExportToPDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsExportToPDF.Click
        ExportActiveBOM("PDF (*.pdf)|*.pdf", ".pdf", Sub(cGrid, strFile) UltraGridDocumentExporter.Export(cGrid, strFile, Infragistics.Win.UltraWinGrid.DocumentExport.GridExportFileFormat.PDF))
    End Sub

    Private Sub tsExportToXPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsExportToXPS.Click
        ExportActiveBOM("XPS (*.xps)|*.xps", ".xps", Sub(cGrid, strFile) UltraGridDocumentExporter.Export(cGrid, strFile, Infragistics.Win.UltraWinGrid.DocumentExport.GridExportFileFormat.XPS))
    End Sub

    Private Sub tsExportToWord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsExportToWord.Click
        ExportActiveBOM("MS Word (*.docx)|*.docx", ".docx", Sub(cGrid, strFile) UltraGridWordWriter.Export(cGrid, strFile))
    End Sub

    ''' <summary>BOMExport's CSV and DWG writers answer False when they fail: the file is told.</summary>
    Private Sub tsExportToCSV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsExportToCSV.Click
        ExportActiveBOM("CSV (*.csv)|*.csv", ".csv", Sub(cGrid, strFile) If Not BOMExport.ExportCSV(cGrid, strFile) Then Throw New IO.IOException(strFile))
    End Sub

    Private Sub tsExportToDWG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsExportToDWG.Click
        ExportActiveBOM("DWG (*.dwg)|*.dwg", ".dwg", Sub(cGrid, strFile) If Not BOMExport.ExportDWG(cGrid, strFile) Then Throw New IO.IOException(strFile))
    End Sub

    ''' <summary>
    ''' The text file the ERP reads: the columns, separator and output file of the BOM's
    ''' configuration (BOMExport.exportBOM); a relative output file goes beside the scene.
    ''' </summary>
    Private Sub tsBtnExportToTrend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsBtnExportToTrend.Click
        Dim cGrid As UltraGrid = GetActiveBOMGrid()
        If cGrid Is Nothing Then Exit Sub
        Dim strPagePathName As String = m_cIZBaseApp.ActiveDoc.Name
        Try
            If m_objPage IsNot Nothing Then strPagePathName = m_objPage.FullName
        Catch ex As Exception
        End Try
        If BOMExport.exportBOM(cGrid, strPagePathName) Then
            OpenExportedBOM(GetSetting("IronPROXT-PROActiveManager", "GenSettings", "ExportedBOMFile", ""))
        End If
    End Sub
#End Region

#Region "BOM print"
    Private Sub tsBtnPreviewPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsBtnPreviewPrint.Click
        PrintActiveBOM(Sub(cGrid) cGrid.PrintPreview())
    End Sub

    Private Sub tsBtnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsBtnPrint.Click
        PrintActiveBOM(Sub(cGrid) cGrid.Print())
    End Sub

    Private Sub PrintActiveBOM(ByVal print As Action(Of UltraGrid))
        Dim cGrid As UltraGrid = GetActiveBOMGrid()
        If cGrid Is Nothing Then Exit Sub
        Try
            print(cGrid)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "DraraRen - BOM Print", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "BOM import"
    ''' <summary>
    ''' Compares the active BOM with a workbook in dlgPreviewImportExcel (which gets the grid's
    ''' layout and data as files); its OK applies the workbook through ImportBOMFromExcelFile.
    ''' </summary>
    Private Sub ImportBOMFromExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportBOMFromExcel.Click
        Dim cGrid As UltraGrid = GetActiveBOMGrid()
        If cGrid Is Nothing Then Exit Sub

        Dim strFile As String = ""
        Using fileDlg As New OpenFileDialog
            fileDlg.Title = "DraraRen - Import BOM"
            fileDlg.Filter = "MS Excel (*.xlsx;*.xls)|*.xlsx;*.xls"
            If fileDlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then strFile = fileDlg.FileName
        End Using
        If strFile = "" Then Exit Sub

        Dim strTemp As String = IO.Path.GetTempPath()
        Dim strGridFile As String = IO.Path.Combine(strTemp, "DraraRenBOMLayout_" & Guid.NewGuid.ToString & ".xml")
        Dim strDataFile As String = IO.Path.Combine(strTemp, "DraraRenBOMData_" & Guid.NewGuid.ToString & ".xml")
        Try
            cGrid.DisplayLayout.Save(strGridFile)
            CType(cGrid.DataSource, UltraDataSource).SaveAsBinary(strDataFile)

            Dim dlgImport As New dlgPreviewImportExcel
            dlgImport.dlgPROActiveDialog = Me
            dlgImport.SourceGrid = cGrid
            dlgImport.ExcelFile = strFile
            dlgImport.GridFile = strGridFile
            dlgImport.DataSourceFile = strDataFile
            ' The preview gives the tool strips back when it closes.
            ToolStripBOMGrid.Enabled = False
            ToolStripTree.Enabled = False
            dlgImport.ShowDialog(Me)
        Finally
            ToolStripBOMGrid.Enabled = True
            ToolStripTree.Enabled = True
            If IO.File.Exists(strGridFile) Then IO.File.Delete(strGridFile)
            If IO.File.Exists(strDataFile) Then IO.File.Delete(strDataFile)
        End Try
    End Sub
#End Region

End Class
