''' <summary>
''' The Excel parameters of an element: a table whose columns are the element's parameters and whose
''' rows are sets of their values, kept on the first sheet of a workbook (names in row 1). OK or
''' Apply writes the table to the workbook and makes each parameter read its cell in the active row,
''' so that the element's values follow the workbook (the host's Excel update, the key of
''' IPROActivePart.UpdateParamsUsingKey) and the element gets the commands of EDOUpdateByExcel.
''' </summary>
Partial Class dlgSetExcelParams

    ''' <summary>
    ''' Edits a table of parameter values for the element given through IZElement and binds that
    ''' element's parameters to cells of a workbook. On load the table gets one Double column per
    ''' parameter. It is filled from the first workbook named in the parameters' expressions when
    ''' that file exists, or else with one row of the present values. The grid shows m_tblData
    ''' directly. OK and Apply run ApplyExcelParams, which exports the grid to the workbook, points
    ''' each parameter at its cell in the active row, attaches the EDOUpdateByExcel object and
    ''' refreshes the list of bound parameters. IZElement must be set before the form loads, since
    ''' the load handler reads it at once.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents TreeMaterial As Infragistics.Win.UltraWinTree.UltraTree
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents ultraGridData As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents PanelCommand As System.Windows.Forms.Panel
    Friend WithEvents btnRefreshParamCols As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboUOM As System.Windows.Forms.ComboBox
    Friend WithEvents btnRemoveCol As System.Windows.Forms.Button
    Friend WithEvents btnRenameCol As System.Windows.Forms.Button
    Friend WithEvents btnDeleteRow As System.Windows.Forms.Button
    Friend WithEvents btnInsertRow As System.Windows.Forms.Button
    Friend WithEvents btnRowDown As System.Windows.Forms.Button
    Friend WithEvents BtnRowUp As System.Windows.Forms.Button
    Friend WithEvents btnColAdd As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnInfo As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtSearchFolders As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnSelectFile As System.Windows.Forms.Button
    Friend WithEvents GridExcelFields As System.Windows.Forms.DataGridView
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents tsLabelStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents txtMaterial As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents MenuContextColumn As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RemoveColumnToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RenameColumnToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuContextRow As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AddRowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RemoveRowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PicturePreview As System.Windows.Forms.PictureBox
    Friend WithEvents ImageListMaterial As System.Windows.Forms.ImageList
    Friend WithEvents ToolStripBOMGrid As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ImportFromMSExcelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportFromCSVFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripDropDownButton2 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ExportToMSExcelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportToCSVToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripDropDownButton3 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents UndoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RedoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsBtnPreviewPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsBtnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsBtnImgCreate As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsBtnImgSelect As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsBtnImgPreview As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsBtnExport2D As System.Windows.Forms.ToolStripButton
    Friend WithEvents UltraGridWordWriter As Infragistics.Win.UltraWinGrid.WordWriter.UltraGridWordWriter
    Friend WithEvents UltraGridExcelExporter As Infragistics.Win.UltraWinGrid.ExcelExport.UltraGridExcelExporter
    Friend WithEvents UltraGridDocumentExporter As Infragistics.Win.UltraWinGrid.DocumentExport.UltraGridDocumentExporter
    Friend WithEvents PictureMaterial As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents TabData As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    ''' <summary>
    ''' Set through the IZElement property and read by every handler; the casts below require it to
    ''' implement IZSceneElement and IZExtensibility as well.
    ''' </summary>
    Private m_cIZElement As ValvaVik.IZElement
    ''' <summary>
    ''' Bound to ultraGridData, with column i holding parameter i of the ParameterMgr;
    ''' ApplyExcelParams indexes its rows with the grid's active row index.
    ''' </summary>
    Private m_tblData As DataTable

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ''' <summary>
    ''' The element whose parameters the dialog sets; given before the dialog is shown.
    ''' </summary>
    Public Property IZElement() As ValvaVik.IZElement
        Get
            Return m_cIZElement
        End Get
        Set(ByVal value As ValvaVik.IZElement)
            m_cIZElement = value
        End Set
    End Property

    ''' <summary>
    ''' The table: a column for each parameter of the element; the rows of the workbook that the
    ''' parameters read, or else one row of their present values.
    ''' </summary>
    Private Sub dlgSetExcelParams_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.tsLabelStatus.Text = m_cIZElement.Name
        ' Only the first workbook named by the parameters is offered; another can be picked
        ' through btnSelectFile.
        Dim astrExcelFiles As String() = EDOUpdateByExcel.GetExcelFilesInParameters(m_cIZElement)
        If astrExcelFiles IsNot Nothing Then Me.txtSearchFolders.Text = astrExcelFiles(0)

        Dim cIZParams As ValvaVik.IZParameterMgr = CType(m_cIZElement, ValvaVik.IZSceneElement).ParameterMgr
        m_tblData = New DataTable("Parameters")
        For i As Integer = 0 To cIZParams.Count - 1
            ' Column order follows parameter order, which the fallback row below relies on when it
            ' fills cells by index.
            m_tblData.Columns.Add(cIZParams.GetParameter(i).Name, GetType(Double))
        Next
        If Me.txtSearchFolders.Text <> "" AndAlso IO.File.Exists(Me.txtSearchFolders.Text) Then
            Dim colRows As List(Of Object()) = IPROActivePart.ReadExcelTable(Me.txtSearchFolders.Text)
            ' Starts at 1 because row 0 of the read sheet holds the column names.
            For iRow As Integer = 1 To colRows.Count - 1
                Dim drRow As DataRow = m_tblData.NewRow()
                For iCol As Integer = 0 To colRows(0).Length - 1
                    Dim strName As String = CStr(colRows(0)(iCol))
                    ' A cell is skipped when its header names no parameter or its value is not
                    ' numeric, and that cell stays DBNull; for example, a header Note or a cell
                    ' holding text leaves that column empty in the row.
                    If m_tblData.Columns.Contains(strName) AndAlso IsNumeric(colRows(iRow)(iCol)) Then drRow(strName) = CDbl(colRows(iRow)(iCol))
                Next
                m_tblData.Rows.Add(drRow)
            Next
        End If
        ' A missing file or a sheet with only a header gives no rows, so the table starts from one
        ' row of the element's present values.
        If m_tblData.Rows.Count = 0 Then
            Dim drRow As DataRow = m_tblData.NewRow()
            For i As Integer = 0 To cIZParams.Count - 1
                drRow(i) = cIZParams.GetParameter(i).Value
            Next
            m_tblData.Rows.Add(drRow)
        End If
        Me.ultraGridData.DataSource = m_tblData
        FillExcelFields()
    End Sub

    Private Sub btnInsertRow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInsertRow.Click
        ' The new row is all DBNull; if it is the active row at Apply, its parameters get the
        ' value 0.0.
        m_tblData.Rows.Add(m_tblData.NewRow())
    End Sub

    Private Sub btnDeleteRow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteRow.Click
        ' Removes the active row from the bound table; nothing happens when no row is active.
        If Me.ultraGridData.ActiveRow IsNot Nothing Then Me.ultraGridData.ActiveRow.Delete()
    End Sub

    Private Sub btnSelectFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectFile.Click
        ' A save dialog with no overwrite prompt lets the user name a workbook that does not exist
        ' yet; nothing is written until ApplyExcelParams exports.
        Using dlgFile As New SaveFileDialog()
            dlgFile.Filter = "MS Excel (*.xlsx)|*.xlsx"
            dlgFile.OverwritePrompt = False
            dlgFile.FileName = Me.txtSearchFolders.Text
            If dlgFile.ShowDialog(Me) = DialogResult.OK Then Me.txtSearchFolders.Text = dlgFile.FileName
        End Using
    End Sub

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' btnOk closes the dialog with OK unless the parameters could not be set.
        If ApplyExcelParams() = False Then Me.DialogResult = DialogResult.None
    End Sub

    Private Sub btnApply_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApply.Click
        ' The result is ignored, so Apply leaves the dialog open either way.
        ApplyExcelParams()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Writes the table to the workbook and makes each parameter read its cell in the active row
    ''' (the first row when none is active); False when no workbook is given.
    ''' </summary>
    Private Function ApplyExcelParams() As Boolean
        ' Only an empty path is refused; a path with no file yet is written by the export below.
        Dim strFile As String = Me.txtSearchFolders.Text.Trim()
        If strFile = "" Then
            MessageBox.Show("Select the MS Excel file of the parameters.", "NorveNix", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If
        ' Runs before the grid is exported and before m_tblData is read below.
        Me.ultraGridData.EndEdit()
        ' Writes the whole grid with its column captions as the header row, so every row is saved,
        ' not only the active one.
        Me.UltraGridExcelExporter.Export(Me.ultraGridData, strFile)

        ' Row 0 of the sheet holds the names, so row i of the table is row i + 1 of the sheet.
        Dim iRow As Integer = If(Me.ultraGridData.ActiveRow Is Nothing, 0, Me.ultraGridData.ActiveRow.Index)
        ' The shape is fetched once and passed to every SetParameter call.
        Dim objShape As Object = IPROActivePart.ShapeOfElement(m_cIZElement)
        For iCol As Integer = 0 To m_tblData.Columns.Count - 1
            Dim varValue As Object = m_tblData.Rows(iRow)(iCol)
            ' Empty cells are sent as 0.0, so every parameter receives a number.
            If IsDBNull(varValue) Then varValue = 0.0
            ' Each parameter gets an expression pointing at its own column and at sheet row iRow +
            ' 1; for example, with grid row 1 active, column 0 gives ExcelExpression(file, 0, 2),
            ' which the tests expect as A3, and column 3 gives D3.
            IPROActivePart.SetParameter(objShape, m_tblData.Columns(iCol).ColumnName, IPROActivePart.ExcelExpression(strFile, iCol, iRow + 1), varValue)
        Next
        ' Passing True attaches EDOUpdateByExcel when the element lacks it, so the element gains
        ' its Excel commands; the returned object is not used here.
        CType(m_cIZElement, ValvaVik.IZExtensibility).GetExtensionObject("IPROActivePart.EDOUpdateByExcel", True)
        ' Refreshes the list so that it shows the expressions just set.
        FillExcelFields()
        Return True
    End Function

    ''' <summary>
    ''' The parameters that read a workbook, with their expressions.
    ''' </summary>
    Private Sub FillExcelFields()
        ' The columns are added only on the first call, since this runs at load and again after
        ' every apply.
        If Me.GridExcelFields.ColumnCount = 0 Then
            Me.GridExcelFields.Columns.Add("Parameter", "Parameter")
            Me.GridExcelFields.Columns.Add("Expression", "Expression")
        End If
        Me.GridExcelFields.Rows.Clear()
        Dim cIZParams As ValvaVik.IZParameterMgr = CType(m_cIZElement, ValvaVik.IZSceneElement).ParameterMgr
        For i As Integer = 0 To cIZParams.Count - 1
            ' The match is case-sensitive on the text excel, as in expressions of the form
            ' excel("book.xlsx", "A3").
            If cIZParams.GetParameter(i).Expression.Contains("excel") Then
                Me.GridExcelFields.Rows.Add(cIZParams.GetParameter(i).Name, cIZParams.GetParameter(i).Expression)
            End If
        Next
    End Sub

End Class
