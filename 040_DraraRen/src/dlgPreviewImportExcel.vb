' Shows a preview of how an Excel workbook would update a grid, and hands the real import to the
' owning manager dialog when the user confirms. The caller must set the manager dialog, source
' grid, Excel path, grid layout file and data source file before the form loads. On load, the form
' restores its saved position and size, builds an UltraDataSource from the binary file, and
' applies the saved layout to the preview grid. It then overlays values from the first worksheet
' onto the preview. On close, it saves the window geometry and re-enables the manager's
' toolstrips.
Imports System.IO

Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinDataSource
Imports Infragistics.Win
Imports Infragistics.Shared
Imports Infragistics.Documents.Excel

Public Class dlgPreviewImportExcel

    ''' <summary>
    ''' Owning manager dialog. It must be set before the form closes and before OK is pressed,
    ''' because both paths dereference it.
    ''' </summary>
    Private m_cIPROActiveDialog As dlgPROActiveMgr
    Private m_cSourceGrid As UltraGrid
    Private m_strMSExcelFile As String
    Private m_strGridFile As String
    ''' <summary>
    ''' Path passed to UltraDataSource.LoadFromBinary on load. It supplies the preview's columns and
    ''' rows.
    ''' </summary>
    Private m_strDataSourceFile As String
    Private m_cActiveDataSource As UltraDataSource

    ''' <summary>
    ''' The language is set before InitializeComponent, so the designer-built controls are created
    ''' after it.
    ''' </summary>
    Public Sub New()
        Utils.setActiveLanguage()
        InitializeComponent()
    End Sub

#Region "Properties"
    Public WriteOnly Property dlgPROActiveDialog() As dlgPROActiveMgr
        Set(ByVal Value As dlgPROActiveMgr)
            m_cIPROActiveDialog = Value
        End Set
    End Property

    Public WriteOnly Property SourceGrid() As UltraGrid
        Set(ByVal Value As UltraGrid)
            m_cSourceGrid = Value
        End Set
    End Property

    Public WriteOnly Property ExcelFile() As String
        Set(ByVal Value As String)
            m_strMSExcelFile = Value
        End Set
    End Property

    Public WriteOnly Property GridFile() As String
        Set(ByVal Value As String)
            m_strGridFile = Value
        End Set
    End Property

    Public WriteOnly Property DataSourceFile() As String
        Set(ByVal Value As String)
            m_strDataSourceFile = Value
        End Set
    End Property
#End Region

    Private Sub dlgPreviewImportExcel_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' Each saved value defaults to the current geometry, so the first run keeps the designer
        ' size. Val turns the stored string back into a number.
        Me.Top = Val(GetSetting("IronPROXT-PROActiveManager", "DialogImportExcel", "Top", Me.Top))
        Me.Left = Val(GetSetting("IronPROXT-PROActiveManager", "DialogImportExcel", "Left", Me.Left))
        Me.Width = Val(GetSetting("IronPROXT-PROActiveManager", "DialogImportExcel", "Width", Me.Width))
        Me.Height = Val(GetSetting("IronPROXT-PROActiveManager", "DialogImportExcel", "Height", Me.Height))
        ' Widths and heights of all screens are summed as a rough upper bound for a saved position
        ' that is still visible.
        Dim iAvailableWidth As Integer = 0
        Dim iAvailableHeight As Integer = 0
        For i As Integer = 0 To System.Windows.Forms.Screen.AllScreens.Length - 1
            iAvailableWidth += System.Windows.Forms.Screen.AllScreens(i).Bounds.Width
            iAvailableHeight += System.Windows.Forms.Screen.AllScreens(i).Bounds.Height
        Next
        ' A saved position beyond every screen is moved to half the primary screen's width or
        ' height. For example, Left=5000 with two 1920-wide screens becomes 960.
        If Me.Left > iAvailableWidth Then Me.Left = My.Computer.Screen.Bounds.Width / 2
        If Me.Top > iAvailableHeight Then Me.Top = My.Computer.Screen.Bounds.Height / 2

        ' Positions left of or above the primary screen's origin are pulled back to that origin.
        If Me.Left < My.Computer.Screen.Bounds.X Then Me.Left = My.Computer.Screen.Bounds.X
        If Me.Top < My.Computer.Screen.Bounds.Y Then Me.Top = My.Computer.Screen.Bounds.Y

        'Now we have to load the grid layout from the given grid tempfile.
        m_cActiveDataSource = New UltraDataSource

        ' The empty data source is bound first, so the layout and binary data loaded below attach
        ' to this binding.
        UltraGrid.DataSource = m_cActiveDataSource
        UltraGrid.DisplayLayout.Override.AllowRowLayoutColMoving = Infragistics.Win.Layout.GridBagLayoutAllowMoving.AllowAll
        UltraGrid.DisplayLayout.GroupByBox.Hidden = True
        UltraGrid.DisplayLayout.Override.RowSizing = RowSizing.Fixed
        UltraGrid.DisplayLayout.Override.SelectTypeRow = SelectType.Single
        UltraGrid.DisplayLayout.Override.RowAlternateAppearance.BackColor = GetColorForAlternateRow()
        UltraGrid.DisplayLayout.Override.AllowAddNew = AllowAddNew.Yes
        UltraGrid.DisplayLayout.Override.AllowColMoving = AllowColMoving.NotAllowed
        UltraGrid.DisplayLayout.Override.AllowColSwapping = AllowColSwapping.NotAllowed
        UltraGrid.DisplayLayout.Override.AllowDelete = DefaultableBoolean.[False]
        UltraGrid.DisplayLayout.Override.AllowGroupMoving = AllowGroupMoving.NotAllowed
        UltraGrid.DisplayLayout.Override.AllowGroupSwapping = AllowGroupSwapping.NotAllowed
        UltraGrid.DisplayLayout.Override.AllowMultiCellOperations = AllowMultiCellOperation.All
        UltraGrid.DisplayLayout.Override.RowSelectorNumberStyle = RowSelectorNumberStyle.ListIndex
        UltraGrid.DisplayLayout.Override.InvalidValueBehavior = Infragistics.Win.UltraWinGrid.InvalidValueBehavior.RevertValue
        UltraGrid.DisplayLayout.Override.HeaderClickAction = HeaderClickAction.SortSingle

        ' Data is loaded before the layout, so the saved column layout applies to the columns the
        ' binary file creates.
        m_cActiveDataSource.LoadFromBinary(m_strDataSourceFile)
        UltraGrid.DisplayLayout.Load(m_strGridFile)
        StatusLabel.Text = m_strMSExcelFile

        ' The overlay runs only after the grid is populated, because it walks the grid's rows and
        ' columns.
        importExcelFile()
    End Sub

    Private Sub dlgPreviewImportExcel_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Stores the geometry that the Load handler reads back.
        SaveSetting("IronPROXT-PROActiveManager", "DialogImportExcel", "Top", Me.Top)
        SaveSetting("IronPROXT-PROActiveManager", "DialogImportExcel", "Left", Me.Left)
        SaveSetting("IronPROXT-PROActiveManager", "DialogImportExcel", "Width", Me.Width)
        SaveSetting("IronPROXT-PROActiveManager", "DialogImportExcel", "Height", Me.Height)
        ' The manager's toolstrips are enabled again here whether the dialog closes through OK,
        ' Cancel or the window frame.
        m_cIPROActiveDialog.ToolStripBOMGrid.Enabled = True
        m_cIPROActiveDialog.ToolStripTree.Enabled = True
    End Sub

    ''' <summary>
    ''' Matches grid columns to worksheet columns by header caption and copies differing Excel
    ''' values into the preview grid. Grid row N is paired with the Nth sheet row after the header,
    ''' by position, not by any key. An empty path does nothing, and an open failure shows a message
    ''' and returns.
    ''' </summary>
    Private Sub importExcelFile()
        If Not m_strMSExcelFile = "" Then
            Dim cWorkbook As Workbook = Nothing
            Try
                ' FileShare.ReadWrite allows reading a workbook that another program still has
                ' open for writing.
                Using fs As FileStream = New FileStream(m_strMSExcelFile, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                    cWorkbook = Workbook.Load(fs)
                End Using
            Catch e As Exception
                MessageBox.Show("Error opening Input File : " & m_strMSExcelFile & vbCrLf & _
                                e.Message & vbCrLf, _
                             "DraraRen", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
            Try
                If (Not cWorkbook Is Nothing) Then
                    ' Only the first worksheet is read.
                    Dim cWorkSheet As Worksheet = cWorkbook.Worksheets.Item(0)
                    Cursor.Current = Cursors.WaitCursor
                    Dim bImportBOM As Boolean = False
                    Dim iRowStart As Integer = -1
                    ' The first grid column whose caption appears anywhere in the sheet's top
                    ' 51×51 cells fixes the data start row. If no caption is found, the mismatch
                    ' status is shown instead.
                    For iCol As Integer = 0 To UltraGrid.DisplayLayout.Bands(0).Columns.Count - 1
                        iRowStart = getRowByTitle(cWorkSheet, UltraGrid.DisplayLayout.Bands(0).Columns(iCol).Header.Caption)
                        If iRowStart >= 0 Then Exit For
                    Next
                    If iRowStart >= 0 Then
                        For iRow As Integer = 0 To UltraGrid.Rows.Count - 1
                            For iCol As Integer = 0 To UltraGrid.DisplayLayout.Bands(0).Columns.Count - 1
                                Dim strColumnTitle As String = UltraGrid.DisplayLayout.Bands(0).Columns(iCol).Header.Caption
                                If Not (UltraGrid.Rows(iRow).Cells(iCol).Activation = Activation.Disabled) Then
                                    ' iRowStart - 1 is the header row that getRowByTitle found, so
                                    ' each column's caption is looked up on that row (or the row
                                    ' above it).
                                    Dim iColSearch As Integer = getColByTitle(cWorkSheet, iRowStart - 1, strColumnTitle)
                                    If iColSearch >= 0 Then
                                        Dim bCellChanged As Boolean = False
                                        ' Example: a header on sheet row 3 gives iRowStart 4, so
                                        ' grid row 0 reads sheet row 4 and grid row 2 reads sheet
                                        ' row 6.
                                        Dim cCellExelVal As Object = cWorkSheet.Rows(iRowStart + iRow).Cells(iColSearch).Value
                                        Dim cCellGridVal As Object = UltraGrid.Rows(iRow).Cells(iCol).Value
                                        ' Text cells are compared as strings. Nothing, DBNull and
                                        ' an empty string all count as "" on both sides.
                                        If TypeOf cCellExelVal Is String Then
                                            Dim strExcelValue As String = ""
                                            Dim strGridValue As String = ""
                                            Try
                                                If Not cCellExelVal Is Nothing And Not IsDBNull(cCellExelVal) Then strExcelValue = cCellExelVal.ToString
                                                If Not cCellGridVal Is Nothing And Not IsDBNull(cCellGridVal) Then strGridValue = cCellGridVal.ToString
                                                If Not strExcelValue = strGridValue Then
                                                    bCellChanged = True
                                                    UltraGrid.Rows(iRow).Cells(iCol).Value = cCellExelVal
                                                End If
                                            Catch ex As Exception
                                            End Try
                                        Else
                                            Try
                                                Dim dExcelValue As Double = 0
                                                Dim dGridValue As Double = 0
                                                ' Other values are compared numerically through Val.
                                                ' Excel 2 and grid text "2.0" both give 2 and are
                                                ' left alone, while "12abc" reads as 12. A changed
                                                ' cell is shown with a yellow background.
                                                If Not cCellExelVal Is Nothing And Not IsDBNull(cCellExelVal) Then dExcelValue = Val(cCellExelVal)
                                                If Not cCellGridVal Is Nothing And Not IsDBNull(cCellGridVal) Then dGridValue = Val(cCellGridVal)
                                                If Not dExcelValue = dGridValue Then
                                                    bCellChanged = True
                                                    UltraGrid.Rows(iRow).Cells(iCol).Value = cCellExelVal
                                                    UltraGrid.Rows(iRow).Cells(iCol).Appearance.BackColor = Color.Yellow
                                                End If
                                            Catch ex As Exception
                                            End Try
                                        End If
                                        ' One changed cell anywhere is enough to show the imported
                                        ' status.
                                        If bCellChanged Then bImportBOM = True
                                    End If
                                End If
                            Next
                        Next
                        Cursor.Current = Cursors.Default
                        If bImportBOM Then StatusLabel.Text = My.Resources.SN_BOMIMPORTED
                    Else
                        ' Shown when none of the grid's captions occur in the scanned area of the
                        ' sheet.
                        StatusLabel.Text = My.Resources.SN_BOMMISMATHCH
                    End If
                End If
            Catch e As Exception
                MessageBox.Show("Error Importing the MSExcelFile:" & vbCrLf & e.Message, "DraraRen", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Returns the first of columns 0–50 on iRowTitle whose text equals the caption, else -1. Exit
    ''' Try leaves the loop at the first match. Any exception while reading cells also yields -1.
    ''' </summary>
    Private Function getColByTitle(ByVal cWorkSheet As Worksheet, ByVal iRowTitle As Integer, ByVal strTitleToSearch As String) As Integer
        Dim iRet As Integer = -1
        Try
            For iCol As Integer = 0 To 50
                If Convert.ToString(cWorkSheet.Rows(iRowTitle).Cells(iCol).Value) = strTitleToSearch Then
                    iRet = iCol
                    Exit Try
                End If
            Next
            ' If the header row has no match, the row above is tried, which allows captions placed
            ' one row higher. Row 0 has no row above and is not retried.
            If iRowTitle > 0 Then
                iRowTitle -= 1
                For iCol As Integer = 0 To 50
                    If Convert.ToString(cWorkSheet.Rows(iRowTitle).Cells(iCol).Value) = strTitleToSearch Then
                        iRet = iCol
                        Exit Try
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
        Return iRet
    End Function

    ''' <summary>
    ''' Scans rows 0–50 and columns 0–50 row by row for the first cell equal to the caption. It
    ''' returns the row after it, where data starts, or -1 if none is found.
    ''' </summary>
    Private Function getRowByTitle(ByVal cWorkSheet As Worksheet, ByVal strTitleToSearch As String) As Integer
        Dim iRet As Integer = -1
        Try
            For iRow As Integer = 0 To 50
                For iCol As Integer = 0 To 50
                    If Convert.ToString(cWorkSheet.Rows(iRow).Cells(iCol).Value) = strTitleToSearch Then
                        ' Example: a caption at sheet row 3 returns 4. A return of 0 is
                        ' impossible, so any non-negative result means found.
                        iRet = iRow + 1
                        Exit Try
                    End If
                Next
            Next
        Catch ex As Exception
        End Try
        Return iRet
    End Function

    Private Function GetColorForAlternateRow() As System.Drawing.Color
        Dim Color As System.Drawing.Color
        Color = New System.Drawing.Color
        Dim strColor As String
        ' The setting holds "A;R;G;B;name". The trailing name is ignored, and the default gives
        ' alpha 255, red 224, green 255 and blue 255.
        strColor = GetSetting("IronPROXT-PROActiveManager", "PROActiveManager", _
                        "AlternateRowColor", "255;224;255;255;LightCyan")
        ' An empty setting returns the default, empty Color value instead.
        If Not strColor = "" Then
            Dim strToks() As String = Split(strColor, ";")
            Dim iA As Integer = Val(strToks(0))
            Dim iR As Integer = Val(strToks(1))
            Dim iG As Integer = Val(strToks(2))
            Dim iB As Integer = Val(strToks(3))
            Dim cColor As System.Drawing.Color = System.Drawing.Color.FromArgb(iA, iR, iG, iB)
            Color = cColor
        Else
        End If
        Return Color
    End Function

#Region "Action part"
    Private Sub tsCancelBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsCancelBtn.Click
        Close()
    End Sub

    Private Sub tsBtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsBtnOK.Click
        ' The manager performs the actual import against the source grid and the Excel path. The
        ' edits in this preview grid are not passed on.
        m_cIPROActiveDialog.ImportBOMFromExcelFile(m_cSourceGrid, m_strMSExcelFile)
        Close()
    End Sub
#End Region
End Class
