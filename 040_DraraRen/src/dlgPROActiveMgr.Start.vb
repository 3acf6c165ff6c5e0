Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Documents.Excel

''' <summary>
''' The start of the PRO Active Manager: what DraraRen hands the form (application, page, licence
''' state), the Load that assigns its fields, the scene tree and the selection kept in step with
''' the scene (as the revision manager's dialog does them), and the form members the BOM
''' back-end calls.
''' </summary>
Partial Class dlgPROActiveMgr

    Public Property ICApplication() As IZBaseApp
        Get
            Return m_cIZBaseApp
        End Get
        Set(ByVal value As IZBaseApp)
            m_cIZBaseApp = value
        End Set
    End Property

    Public Property ICPage() As Object
        Get
            Return m_objPage
        End Get
        Set(ByVal value As Object)
            m_objPage = value
        End Set
    End Property

    Public Property LicenseIsActive() As Boolean
        Get
            Return m_bLicenseActive
        End Get
        Set(ByVal value As Boolean)
            m_bLicenseActive = value
        End Set
    End Property

    ''' <summary>
    ''' ICApplication must be set before the form is shown. PopulateSceneTreeView reads it.
    ''' </summary>
    Private Sub dlgPROActiveMgr_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        m_cSetTransparency = New SetTransparency
        m_cIPRORevision = New IPRORevisionMgr.IPRORevisionMgr()

        m_strPreviewImageFolder = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, IO.Path.GetRandomFileName)
        My.Computer.FileSystem.CreateDirectory(m_strPreviewImageFolder)

        LabelLicenseExpired.Visible = Not m_bLicenseActive
        ' Without a licence the trees still show the scene, but no command is available.
        For Each cCommands As Control In New Control() {MenuStrip1, ToolStripTree, PanelBOMManagement, TabProperties, TabBOM}
            cCommands.Enabled = m_bLicenseActive
        Next

        ' StartApplication hands no page: the application object the host passes answers its
        ' active page late-bound (the tree shapes that suppression works on).
        If m_objPage Is Nothing Then
            Try
                m_objPage = CObj(m_cIZBaseApp).ActivePage
            Catch ex As Exception
            End Try
        End If

        ' The tree icons by position, as PopulateSceneTreeView reads them: scene, link, then groups of
        ' four (plain, link, suppressed, link suppressed) for assemblies, parts and sheet metal, the
        ' link info (14), ICD (29), attachment (30) and the revision marker (39).
        If ImageListIcons.Images.Count = 0 Then
            For i As Integer = 0 To 39
                Dim img As Image = My.Resources.TreePart
                Select Case i
                    Case 0, 2 To 5 : img = My.Resources.TreeAss
                    Case 1, 14 : img = My.Resources.NETHD
                    Case 10 To 13 : img = My.Resources.TreeSM
                    Case 29 : img = My.Resources.ICD
                    Case 30 : img = My.Resources.Attachment1
                    Case 39 : img = My.Resources.add
                End Select
                ImageListIcons.Images.Add(CStr(i), img)
            Next
        End If

        Try
            PopulateSceneTreeView()
            PopulatePropertyPages()
        Catch ex As Exception
        End Try
        PrepareSearchPage()

        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>The scene tree, as 014's revision manager builds it (IPRORevisionMgr.SceneTree).</summary>
    Private Sub PopulateSceneTreeView()
        IPRORevisionMgr.SceneTree.PopulateSceneTreeView(m_cIZBaseApp, TreeScene, ImageListIcons)
    End Sub

    Private Sub LoadSceneNodes(ByVal cParentNode As Infragistics.Win.UltraWinTree.UltraTreeNode)
        IPRORevisionMgr.SceneTree.LoadSceneNodes(m_cIZBaseApp, ImageListIcons, cParentNode)
    End Sub

    Private Sub tsUpdateTreeView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsUpdateTreeView.Click
        PopulateSceneTreeView()
    End Sub

    Private Sub TreeScene_BeforeExpand(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinTree.CancelableNodeEventArgs) Handles TreeScene.BeforeExpand

        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        LoadSceneNodes(e.TreeNode)

        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub Tree_AfterSelect(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTree.SelectEventArgs) Handles TreeScene.AfterSelect
        ' True while this class selects nodes itself, so selection made in code does not loop back
        ' into the scene.
        If m_bDontUpdateDialog Then Exit Sub

        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        If e.NewSelections.Count > 0 Then
            m_bDontUpdateDialog = True
            ' Only the last node of the new selection drives the panels. The whole selection goes
            ' to the scene when the selection toggle is checked, which it is at startup.
            Dim cNode As Infragistics.Win.UltraWinTree.UltraTreeNode = e.NewSelections.Item(e.NewSelections.Count - 1)
            UpdateDialogBySelection(cNode)
            If tsBtnSelection.Checked Then
                updateSelectionInScene(e.NewSelections)
            End If
            m_bDontUpdateDialog = False
        End If

        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub


    Private Sub updateSelectionInScene(ByVal cSelection As Infragistics.Win.UltraWinTree.SelectedNodesCollection)
        If Not (m_cIZBaseApp.EnvironmentMgr.ActiveEnvironment.EnvType = eZEnvType.Z_ENV_SCENE) Then   'if the scene is not active 
            Me.Close()
            Exit Sub
        End If

        ' The root and the link and ICD nodes (key not positive) are skipped by SelectElementsInScene.
        Dim cIDs As New List(Of Long)
        For Each cNode As Infragistics.Win.UltraWinTree.UltraTreeNode In cSelection
            cIDs.Add(CLng(Val(cNode.Key)))
        Next
        SelectElementsInScene(cIDs)
    End Sub

    ''' <summary>
    ''' The scene selection is replaced, not extended, by the elements of the ids; an id not above
    ''' zero or an element not found is skipped.
    ''' </summary>
    Private Sub SelectElementsInScene(ByVal cIDs As IEnumerable(Of Long))
        Dim cActivedoc As IZSceneDoc = CType(m_cIZBaseApp.ActiveDoc, IZSceneDoc)
        Dim cDocUtility As IZSceneDocUtility = CType(cActivedoc, IZSceneDocUtility)
        Dim cSelMgr As IZSelectionMgr = cActivedoc.SelectionMgr

        cSelMgr.RemoveAllFromSelection()
        For Each iKey As Long In cIDs
            If iKey > 0 Then
                Try
                    Dim cIZElement As IZElement = cDocUtility.GetElementById(iKey)
                    If cIZElement IsNot Nothing Then
                        cSelMgr.AddElementToSelection(cIZElement, True)
                    End If
                Catch ex As Exception
                End Try
            End If
        Next
    End Sub


    Private Sub SelectNodesInScene()
        Dim cSelectedNodes As Infragistics.Win.UltraWinTree.SelectedNodesCollection = TreeScene.SelectedNodes

        If Not (cSelectedNodes Is Nothing) Then
            updateSelectionInScene(cSelectedNodes)
        End If
    End Sub

    ''' <summary>
    ''' Shows the element of the node: the selected element is looked up by the node's key (link
    ''' and ICD nodes carry the negated Id), its property pages and its revisions are shown; the
    ''' scene root shows the scene's pages.
    ''' </summary>
    Public Sub UpdateDialogBySelection(ByVal cNode As Infragistics.Win.UltraWinTree.UltraTreeNode)
        m_cIZElmSelected = Nothing

        Dim IDElmSelected As Long = Math.Abs(Val(cNode.Key))
        If IDElmSelected > 0 Then
            Dim cIZsceneDocUtility As IZSceneDocUtility = CType(m_cIZBaseApp.ActiveDoc, IZSceneDocUtility)
            Try
                m_cIZElmSelected = cIZsceneDocUtility.GetElementById(IDElmSelected)
                If Not (m_cIZElmSelected Is Nothing) Then
                    m_cIPRORevision.SetElement(m_cIZElmSelected)
                    PopulateRevisionData()
                End If
            Catch ex As Exception
            End Try
        End If

        Try
            PopulatePropertyPages()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Gives the element the new name from a BOM cell. strOldValue is the text the cell held.
    ''' </summary>
    Public Sub RenameElement(ByVal cIZElement As IZElement, ByVal strNewName As String, ByVal strOldValue As String)
        If strNewName = strOldValue Then Exit Sub
        cIZElement.Name = strNewName
    End Sub

    ''' <summary>
    ''' Lists the configuration files of strFileType in Prefs\BOMConfigs, without extension.
    ''' </summary>
    Private Sub populateComboConfigs(ByVal cCombo As ToolStripComboBox, ByVal strFileType As String)
        cCombo.Items.Clear()
        Dim strPath As String = IO.Path.Combine(GetPrefsFolder(), "BOMConfigs")
        If My.Computer.FileSystem.DirectoryExists(strPath) Then
            For Each fInfo As IO.FileInfo In New IO.DirectoryInfo(strPath).GetFiles(strFileType)
                cCombo.Items.Add(IO.Path.GetFileNameWithoutExtension(fInfo.Name))
            Next
            If cCombo.Items.Count > 0 Then
                cCombo.SelectedIndex = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the first sheet of strFile to the BOM grid as dlgPreviewImportExcel compared it: the
    ''' data rows start below the row holding a column caption, each enabled cell whose value
    ''' differs takes the sheet's value and is written back to its element.
    ''' </summary>
    Public Sub ImportBOMFromExcelFile(ByVal cGrid As UltraGrid, ByVal strFile As String)
        Dim cWorkbook As Workbook
        Using fs As New IO.FileStream(strFile, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
            cWorkbook = Workbook.Load(fs)
        End Using
        Dim cWorkSheet As Worksheet = cWorkbook.Worksheets.Item(0)
        Dim cBOM As New CreateBOM

        Dim iTitleRow As Integer = -1
        For iCol As Integer = 0 To cGrid.DisplayLayout.Bands(0).Columns.Count - 1
            iTitleRow = FindInSheet(cWorkSheet, cGrid.DisplayLayout.Bands(0).Columns(iCol).Header.Caption, -1)
            If iTitleRow >= 0 Then Exit For
        Next
        If iTitleRow < 0 Then Exit Sub

        For iCol As Integer = 0 To cGrid.DisplayLayout.Bands(0).Columns.Count - 1
            Dim iSheetCol As Integer = FindInSheet(cWorkSheet, cGrid.DisplayLayout.Bands(0).Columns(iCol).Header.Caption, iTitleRow)
            If iSheetCol < 0 Then Continue For
            For iRow As Integer = 0 To cGrid.Rows.Count - 1
                If cGrid.Rows(iRow).Cells(iCol).Activation = Activation.Disabled Then Continue For
                Dim cExcelVal As Object = cWorkSheet.Rows(iTitleRow + 1 + iRow).Cells(iSheetCol).Value
                Dim strExcel As String = If(cExcelVal Is Nothing OrElse IsDBNull(cExcelVal), "", cExcelVal.ToString)
                Dim cGridVal As Object = cGrid.Rows(iRow).Cells(iCol).Value
                Dim strGrid As String = If(cGridVal Is Nothing OrElse IsDBNull(cGridVal), "", cGridVal.ToString)
                If strExcel <> strGrid Then
                    cGrid.Rows(iRow).Cells(iCol).Value = cExcelVal
                    cBOM.updateField(Me, cGrid, iRow, iCol)
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' With iRow -1 gives the row of the first cell holding strTitle, else the column of strTitle in iRow.
    ''' </summary>
    Private Function FindInSheet(ByVal cWorkSheet As Worksheet, ByVal strTitle As String, ByVal iRow As Integer) As Integer
        For r As Integer = If(iRow < 0, 0, iRow) To If(iRow < 0, 50, iRow)
            For c As Integer = 0 To 50
                Dim v As Object = cWorkSheet.Rows(r).Cells(c).Value
                If v IsNot Nothing AndAlso v.ToString = strTitle Then Return If(iRow < 0, r, c)
            Next
        Next
        Return -1
    End Function

End Class
