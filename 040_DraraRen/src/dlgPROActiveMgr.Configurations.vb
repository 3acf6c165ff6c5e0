Imports Infragistics.Win.UltraWinTree

''' <summary>
''' Configurations of the scene through its configuration manager (new, rename, delete, update,
''' apply; the list and the name box), and the suppression of the selected elements (their tree
''' shapes through the page) with the suppress manager, which keeps the configuration page in
''' front while the scene's selection is not followed.
''' </summary>
Partial Class dlgPROActiveMgr

    ''' <summary>The scene's configuration manager, called late-bound for what the typed API does not declare.</summary>
    Private Function ConfigurationMgr() As Object
        Return CType(m_cIZBaseApp.ActiveDoc, IZSceneDoc).ConfigurationMgr
    End Function

    Private Function SelectedConfiguration() As Object
        If LstConfig.SelectedIndex < 0 Then Return Nothing
        Return ConfigurationMgr().Item(CStr(LstConfig.SelectedItem))
    End Function

    Private Sub PopulateConfigurations()
        Dim cMgr As Object = ConfigurationMgr()
        Dim strSelected As String = CStr(LstConfig.SelectedItem)
        LstConfig.Items.Clear()
        Try
            For i As Integer = 1 To cMgr.Count
                LstConfig.Items.Add(CStr(cMgr.Item(i).Name))
            Next
        Catch ex As Exception
        End Try
        Try
            lblActiveConfig.Text = CStr(CObj(CType(cMgr, ZConfigurationMgr).ActiveConfiguration).Name)
        Catch ex As Exception
            lblActiveConfig.Text = ""
        End Try
        If strSelected <> "" Then LstConfig.SelectedIndex = LstConfig.Items.IndexOf(strSelected)
        LstConfig_SelectedIndexChanged(LstConfig, EventArgs.Empty)
    End Sub

    Private Sub LstConfig_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LstConfig.SelectedIndexChanged
        Dim bSelected As Boolean = LstConfig.SelectedIndex >= 0
        If bSelected Then txtConfigName.Text = CStr(LstConfig.SelectedItem)
        btnApplyConfig.Enabled = bSelected
        btnUpdateConfig.Enabled = bSelected
        btnDeleteConfig.Enabled = bSelected
        txtConfigName_TextChanged(txtConfigName, EventArgs.Empty)
    End Sub

    ''' <summary>A name not in the list can make a new configuration or rename the selected one.</summary>
    Private Sub txtConfigName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtConfigName.TextChanged
        Dim bNewName As Boolean = txtConfigName.Text.Trim <> "" And Not LstConfig.Items.Contains(txtConfigName.Text.Trim)
        btnNewConfig.Enabled = bNewName
        btnRenameConfig.Enabled = bNewName And LstConfig.SelectedIndex >= 0
    End Sub

    Private Sub btnNewConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewConfig.Click
        CreateConfiguration(txtConfigName.Text.Trim)
    End Sub

    ''' <summary>
    ''' Records the scene as a new configuration with the options of the page (positions, feature
    ''' suppression, default suppression state) and selects it.
    ''' </summary>
    Private Sub CreateConfiguration(ByVal strName As String)
        If strName = "" Then Exit Sub
        Try
            ConfigurationMgr().CreateConfiguration(strName, ToggleConfigStorePosition.Checked, ToggleConfigStoreFeatureSuppression.Checked, ToggleConfigDefaultSuppState.Checked)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "DraraRen", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        PopulateConfigurations()
        LstConfig.SelectedIndex = LstConfig.Items.IndexOf(strName)
    End Sub

    Private Sub btnRenameConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRenameConfig.Click
        Dim cConfig As Object = SelectedConfiguration()
        If cConfig Is Nothing Then Exit Sub
        Dim strName As String = txtConfigName.Text.Trim
        Try
            cConfig.Name = strName
        Catch ex As Exception
            MessageBox.Show(ex.Message, "DraraRen", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        LstConfig.Items(LstConfig.SelectedIndex) = strName
        PopulateConfigurations()
    End Sub

    Private Sub btnDeleteConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteConfig.Click
        If LstConfig.SelectedIndex < 0 Then Exit Sub
        ConfigurationMgr().DeleteConfiguration(CStr(LstConfig.SelectedItem))
        LstConfig.SelectedIndex = -1
        txtConfigName.Text = ""
        PopulateConfigurations()
    End Sub

    ''' <summary>The selected configuration records the scene as it is now.</summary>
    Private Sub btnUpdateConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdateConfig.Click
        Dim cConfig As Object = SelectedConfiguration()
        If cConfig Is Nothing Then Exit Sub
        cConfig.Update()
    End Sub

    ''' <summary>The scene takes the selected configuration; the tree shows the new suppression.</summary>
    Private Sub btnApplyConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyConfig.Click
        Dim cConfig As ZConfiguration = SelectedConfiguration()
        If cConfig Is Nothing Then Exit Sub
        cConfig.Activate(False)
        CType(m_cIZBaseApp.ActiveDoc, IZSceneDoc).Update()
        PopulateConfigurations()
        UpdateSuppressedIcons(TreeScene.Nodes)
    End Sub

    ''' <summary>From the menu or tool strip: the configuration page, and a new configuration named there.</summary>
    Private Sub tsBtnCreateConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsBtnCreateConfig.Click, MenuCreateConfiguration.Click
        TabProperties.SelectedTab = TabProperties.Tabs(4)
        PopulateConfigurations()
        Dim strName As String = InputBox(My.Resources.SNFIELDTITLE, "DraraRen", "Configuration " & (LstConfig.Items.Count + 1)).Trim
        CreateConfiguration(strName)
    End Sub

#Region "Suppression"

    Private Sub btnSuppressSelection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSuppressSelection.Click, MenuSuppressSelection.Click
        SuppressSelection(True)
    End Sub

    Private Sub btnUnsuppressSelection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnsuppressSelection.Click, MenuUnsuppressSelection.Click
        SuppressSelection(False)
    End Sub

    ''' <summary>
    ''' Suppresses (or unsuppresses) the selected elements through their tree shapes on the page,
    ''' and shows it in their nodes.
    ''' </summary>
    Private Sub SuppressSelection(ByVal bSuppress As Boolean)
        If m_objPage Is Nothing Then Exit Sub
        For Each cIZElem As IZElement In SelectedElements()
            Try
                Dim objShape As Object = Utils.XformIZElementToTShape(m_objPage, cIZElem)
                objShape.Suppressed = bSuppress
            Catch ex As Exception
            End Try
        Next
        CType(m_cIZBaseApp.ActiveDoc, IZSceneDoc).Update()
        UpdateSuppressedIcons(TreeScene.Nodes)
    End Sub

    ''' <summary>
    ''' Each element node's first icon shows whether it is suppressed: the icon kept in
    ''' LeftImages.Tag, two further on when suppressed.
    ''' </summary>
    Private Sub UpdateSuppressedIcons(ByVal cNodes As TreeNodesCollection)
        Dim cIZsceneDocUtility As IZSceneDocUtility = m_cIZBaseApp.ActiveDoc
        For Each cNode As UltraTreeNode In cNodes
            If Val(cNode.Key) > 0 And cNode.LeftImages.Count > 0 And cNode.LeftImages.Tag IsNot Nothing Then
                Try
                    Dim bSup As Boolean = cIZsceneDocUtility.GetElementById(Val(cNode.Key)).GetStateStatus(eZElementState.Z_SUPPRESSED)
                    Dim lst As New List(Of Object)
                    For i As Integer = 1 To cNode.LeftImages.Count - 1
                        lst.Add(cNode.LeftImages(i))
                    Next
                    Do While cNode.LeftImages.Count > 0
                        cNode.LeftImages.Remove(cNode.LeftImages(0))
                    Loop
                    cNode.LeftImages.Add(ImageListIcons.Images(CInt(cNode.LeftImages.Tag) + If(bSup, 2, 0)))
                    lst.ForEach(Sub(img) cNode.LeftImages.Add(img))
                Catch ex As Exception
                End Try
            End If
            UpdateSuppressedIcons(cNode.Nodes)
        Next
    End Sub

    ''' <summary>
    ''' The suppress manager: while on, the configuration page stays in front and the scene's
    ''' selection is not followed.
    ''' </summary>
    Private Sub tsBtnSuppressMgr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsBtnSuppressMgr.Click
        m_bSuppressManagerIsActive = tsBtnSuppressMgr.Checked
        MenuSuppressManager.Checked = tsBtnSuppressMgr.Checked
        If m_bSuppressManagerIsActive Then
            TabProperties.SelectedTab = TabProperties.Tabs(4)
            PopulateConfigurations()
        End If
    End Sub

    Private Sub MenuSuppressManager_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSuppressManager.Click
        tsBtnSuppressMgr.Checked = Not tsBtnSuppressMgr.Checked
        tsBtnSuppressMgr_Click(sender, e)
    End Sub

#End Region

End Class
