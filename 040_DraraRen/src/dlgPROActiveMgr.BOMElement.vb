Imports Infragistics.Win.UltraWinTree

''' <summary>
''' The BOM fields of the element selected in the tree (GridBOM: part number, description, user
''' quantity; the BOM tool strip: counted, user quantity, an assembly's expansion in the BOM), each
''' edit written to the element, and the BOM page of the tree: the elements a BOM of the chosen
''' type counts (TreeBOM) and those left out of the BOM (TreeNotInBOM).
''' </summary>
Partial Class dlgPROActiveMgr

    Private m_cIZElmBOM As IZElement                    'Element whose BOM fields GridBOM shows
    Private m_bBOMSectionLoading As Boolean             'True while GridBOM and its tool strip are filled

#Region "Element BOM fields"
    Private Sub TreeScene_AfterSelectBOM(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTree.SelectEventArgs) Handles TreeScene.AfterSelect
        If e.NewSelections.Count = 0 Then Exit Sub
        m_cIZElmBOM = Nothing
        Dim lID As Long = Math.Abs(Val(e.NewSelections.Item(e.NewSelections.Count - 1).Key))
        If lID > 0 Then
            Try
                m_cIZElmBOM = CType(m_cIZBaseApp.ActiveDoc, IZSceneDocUtility).GetElementById(lID)
            Catch ex As Exception
            End Try
        End If
        populateBOMSection()
    End Sub

    Private Sub GetElementBOMSetting(ByVal cIZElm As IZElement, ByRef strPartNumber As String, ByRef strDescription As String, ByRef bUseQty As Boolean, ByRef dQty As Double)
        If cIZElm.Type = eZElementType.Z_ELEMENT_ASSEMBLY Then
            CType(cIZElm, IZAssembly).GetBOMSetting(strPartNumber, strDescription, bUseQty, dQty)
        Else
            Dim cIZPart As IZPart = CType(cIZElm, IZPart)
            strPartNumber = cIZPart.BOMPartNumber
            strDescription = cIZPart.BOMDescription
            bUseQty = cIZPart.UseUserSetBOMQuantity
            dQty = cIZPart.UserSetBOMQuantityDbl
        End If
    End Sub

    ''' <summary>
    ''' Part number, description and quantity (the user-set one, else empty and read-only: it is counted), as
    ''' the revision manager shows them; the tool strip shows whether the element is counted and
    ''' uses a user quantity, and for an assembly its expansion in the BOM.
    ''' </summary>
    Private Sub populateBOMSection()
        Dim cGrid As DataGridView = GridBOM
        m_bBOMSectionLoading = True
        Try
            cGrid.ColumnCount = 2
            cGrid.Columns.Item(0).DefaultCellStyle.BackColor = Color.WhiteSmoke
            cGrid.Columns.Item(0).ReadOnly = True
            cGrid.ColumnHeadersVisible = False
            cGrid.AllowUserToAddRows = False
            cGrid.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            cGrid.Rows.Clear()
            cGrid.Rows.Add(3)
            cGrid.SelectionMode = DataGridViewSelectionMode.CellSelect
            cGrid.EditMode = DataGridViewEditMode.EditOnEnter
            cGrid.Rows.Item(0).Cells(0).Value = My.Resources.SN_PARTNUMBER
            cGrid.Rows.Item(1).Cells(0).Value = My.Resources.SN_DESCRIPTION
            cGrid.Rows.Item(2).Cells(0).Value = My.Resources.SN_QUANTITY

            Dim bAssembly As Boolean = False
            If m_cIZElmBOM IsNot Nothing Then
                Try
                    Dim strPartNumber As String = "", strDescription As String = ""
                    Dim bUseQty As Boolean, dQty As Double
                    GetElementBOMSetting(m_cIZElmBOM, strPartNumber, strDescription, bUseQty, dQty)
                    cGrid.Rows.Item(0).Cells(1).Value = strPartNumber
                    cGrid.Rows.Item(1).Cells(1).Value = strDescription
                    If bUseQty Then
                        cGrid.Rows.Item(2).Cells(1).Value = dQty
                        cGrid.Rows.Item(2).Cells(1).ReadOnly = False
                    Else
                        cGrid.Rows.Item(2).Cells(1).Value = ""
                        cGrid.Rows.Item(2).Cells(1).ReadOnly = True
                    End If

                    Dim bIncluded As Boolean
                    If m_cIZElmBOM.Type = eZElementType.Z_ELEMENT_ASSEMBLY Then
                        bAssembly = True
                        Dim cIZAssembly As IZAssembly = CType(m_cIZElmBOM, IZAssembly)
                        bIncluded = cIZAssembly.IncludedInBOM
                        Dim bCountParentNotIncluded As Boolean
                        Dim bExpanded As Boolean = cIZAssembly.GetExpansionStateInBOM(bCountParentNotIncluded)
                        tsComboAssemblyExpansion.SelectedIndex = If(bExpanded, 0, 1)
                        tsComboAssemblyExpansionState.SelectedIndex = If(bCountParentNotIncluded, 1, 0)
                    Else
                        bIncluded = CType(m_cIZElmBOM, IZPart).IncludedInBOM
                    End If
                    tsBtnCount.Checked = bIncluded
                    tsBtnUserQty.Checked = bUseQty
                    cGrid.Enabled = bIncluded
                    cGrid.Columns(1).DefaultCellStyle.BackColor = If(bIncluded, Color.White, Color.WhiteSmoke)
                Catch ex As Exception
                End Try
            End If
            tsBtnCount.Enabled = m_cIZElmBOM IsNot Nothing
            tsBtnUserQty.Enabled = m_cIZElmBOM IsNot Nothing
            tsLblAss.Visible = bAssembly
            tsComboAssemblyExpansion.Visible = bAssembly
            tsComboAssemblyExpansionState.Visible = bAssembly
            cGrid.ClearSelection()
        Finally
            m_bBOMSectionLoading = False
        End Try
    End Sub

    Private Sub GridBOM_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridBOM.CellEnter
        If m_bBOMSectionLoading Or e.ColumnIndex <> 1 Or e.RowIndex < 0 Then Exit Sub
        If Not GridBOM.Rows(e.RowIndex).Cells(e.ColumnIndex).ReadOnly Then GridBOM.BeginEdit(True)
    End Sub

    ''' <summary>Row 0 is written as the part number, row 1 as the description, row 2 as the user quantity.</summary>
    Private Sub GridBOM_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridBOM.CellValueChanged
        If m_bBOMSectionLoading Or m_cIZElmBOM Is Nothing Or e.ColumnIndex <> 1 Or e.RowIndex < 0 Then Exit Sub
        Dim oValue As Object = GridBOM.Rows(e.RowIndex).Cells(1).Value
        Dim strValue As String = If(oValue Is Nothing, "", oValue.ToString)
        Try
            Dim strPartNumber As String = "", strDescription As String = ""
            Dim bUseQty As Boolean, dQty As Double
            GetElementBOMSetting(m_cIZElmBOM, strPartNumber, strDescription, bUseQty, dQty)
            Select Case e.RowIndex
                Case 0
                    strPartNumber = strValue
                Case 1
                    strDescription = strValue
                Case 2
                    ' A quantity must be above zero; the cell shows the element's again.
                    If Val(strValue.Replace(",", ".")) <= 0 Then
                        populateBOMSection()
                        Exit Sub
                    End If
                    dQty = Val(strValue.Replace(",", "."))
            End Select
            CObj(m_cIZElmBOM).SetBOMSetting(strPartNumber, strDescription, bUseQty, dQty)
            m_bBOMDataChanged = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "DraraRen", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>Counts the element in the BOM or leaves it out.</summary>
    Private Sub tsBtnCount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsBtnCount.Click
        If m_cIZElmBOM Is Nothing Then Exit Sub
        If m_cIZElmBOM.Type = eZElementType.Z_ELEMENT_ASSEMBLY Then
            CType(m_cIZElmBOM, IZAssembly).IncludedInBOM = tsBtnCount.Checked
        Else
            CType(m_cIZElmBOM, IZPart).IncludedInBOM = tsBtnCount.Checked
        End If
        m_bBOMDataChanged = True
        populateBOMSection()
    End Sub

    ''' <summary>Uses the user quantity (1 when none was set) or the counted one.</summary>
    Private Sub tsBtnUserQty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsBtnUserQty.Click
        If m_cIZElmBOM Is Nothing Then Exit Sub
        Dim strPartNumber As String = "", strDescription As String = ""
        Dim bUseQty As Boolean, dQty As Double
        GetElementBOMSetting(m_cIZElmBOM, strPartNumber, strDescription, bUseQty, dQty)
        If dQty <= 0 Then dQty = 1
        CObj(m_cIZElmBOM).SetBOMSetting(strPartNumber, strDescription, tsBtnUserQty.Checked, dQty)
        m_bBOMDataChanged = True
        populateBOMSection()
    End Sub

    ''' <summary>First entry: the assembly is expanded in the BOM; second: it is one line.</summary>
    Private Sub tsComboAssemblyExpansion_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsComboAssemblyExpansion.SelectedIndexChanged
        SetAssemblyExpansion()
    End Sub

    ''' <summary>Second entry: the parts of the assembly count when it is left out of the BOM.</summary>
    Private Sub tsComboAssemblyExpansionState_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsComboAssemblyExpansionState.SelectedIndexChanged
        SetAssemblyExpansion()
    End Sub

    Private Sub SetAssemblyExpansion()
        If m_bBOMSectionLoading Or m_cIZElmBOM Is Nothing Then Exit Sub
        If m_cIZElmBOM.Type <> eZElementType.Z_ELEMENT_ASSEMBLY Then Exit Sub
        CObj(m_cIZElmBOM).SetExpansionStateInBOM(tsComboAssemblyExpansion.SelectedIndex <> 1, tsComboAssemblyExpansionState.SelectedIndex = 1)
        m_bBOMDataChanged = True
    End Sub
#End Region

#Region "BOM trees"
    ''' <summary>
    ''' The first entry lists the top-level elements counted in the BOM, the second every counted
    ''' part, the third the counted elements in their structure. TreeNotInBOM lists the elements
    ''' left out of the BOM.
    ''' </summary>
    Private Sub ComboBOMType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBOMType.SelectedIndexChanged
        TreeBOM.Nodes.Clear()
        TreeNotInBOM.Nodes.Clear()
        If m_cIZBaseApp Is Nothing Then Exit Sub
        Dim cTop As IZElement = CType(m_cIZBaseApp.ActiveDoc, IZSceneDoc).GetTopElement()
        AddBOMTreeNodes(cTop, Nothing, ComboBOMType.SelectedIndex)
    End Sub

    Private Sub AddBOMTreeNodes(ByVal cIZParent As IZElement, ByVal cParentNode As UltraTreeNode, ByVal iType As Integer)
        For Each cIZElm As IZElement In ChildElements(cIZParent)
            Dim bAssembly As Boolean = cIZElm.Type = eZElementType.Z_ELEMENT_ASSEMBLY
            Dim bPart As Boolean = cIZElm.Type = eZElementType.Z_ELEMENT_PART Or cIZElm.Type = eZElementType.Z_ELEMENT_SHEETMETAL_PART Or cIZElm.Type = eZElementType.Z_ELEMENT_FACET_PART
            If bAssembly Or bPart Then
                Dim bIncluded As Boolean = If(bAssembly, CType(cIZElm, IZAssembly).IncludedInBOM, CType(cIZElm, IZPart).IncludedInBOM)
                Dim iImage As Integer = If(bAssembly, 2, If(cIZElm.Type = eZElementType.Z_ELEMENT_SHEETMETAL_PART, 10, 6))
                Dim cNode As UltraTreeNode = Nothing
                If Not bIncluded Then
                    AddBOMTreeNode(TreeNotInBOM.Nodes, cIZElm, iImage)
                ElseIf iType = 2 Or (iType = 0 And cParentNode Is Nothing) Or (iType = 1 And bPart) Then
                    cNode = AddBOMTreeNode(If(cParentNode Is Nothing Or iType <> 2, TreeBOM.Nodes, cParentNode.Nodes), cIZElm, iImage)
                End If
                If bAssembly And iType <> 0 Then AddBOMTreeNodes(cIZElm, If(cNode, cParentNode), iType)
            End If
        Next
    End Sub

    Private Function AddBOMTreeNode(ByVal cNodes As TreeNodesCollection, ByVal cIZElm As IZElement, ByVal iImage As Integer) As UltraTreeNode
        Dim cNode As UltraTreeNode = cNodes.Add(cIZElm.Id.ToString, cIZElm.Name)
        If ImageListIcons.Images.Count > iImage Then cNode.LeftImages.Add(ImageListIcons.Images(iImage))
        cNode.Expanded = True
        Return cNode
    End Function
#End Region

End Class
