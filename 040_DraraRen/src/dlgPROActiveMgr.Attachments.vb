''' <summary>
''' The attachments of the selected element: files kept in the element's attribute set
''' IPRO_Attachments, one attribute a file (its name; its content as Base64 text). They are added,
''' listed, opened (from the preview folder), extracted to a folder and removed.
''' </summary>
Partial Class dlgPROActiveMgr

    Private Const ATTACHMENT_SET As String = "IPRO_Attachments"

    Private Function AttachmentSet(ByVal cIZElem As IZElement, ByVal bCreate As Boolean) As IZAttributeSet
        Dim cSet As IZAttributeSet = Nothing
        Try
            cSet = cIZElem.AttributeMgr.GetAttributeSet(ATTACHMENT_SET)
        Catch ex As Exception
        End Try
        If cSet Is Nothing And bCreate Then cSet = cIZElem.AttributeMgr.CreateAttributeSet(ATTACHMENT_SET)
        Return cSet
    End Function

    Private Sub PopulateAttachments()
        lvAttachments.Items.Clear()
        If lvAttachments.Columns.Count = 0 Then
            lvAttachments.Columns.Add("File", 250)
            lvAttachments.Columns.Add("Size", 80)
        End If
        Dim cSet As IZAttributeSet = Nothing
        If m_cIZElmSelected IsNot Nothing Then cSet = AttachmentSet(m_cIZElmSelected, False)
        If cSet IsNot Nothing Then
            For i As Integer = 1 To cSet.Count
                Dim cAttr As ZAttribute = cSet.Item(i)
                Dim iSize As Integer = Convert.FromBase64String(CStr(cAttr.AttributeValue)).Length
                lvAttachments.Items.Add(cAttr.AttributeName).SubItems.Add(iSize.ToString)
            Next
        End If
        lvAttachments_SelectedIndexChanged(lvAttachments, EventArgs.Empty)
    End Sub

    Private Sub lvAttachments_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvAttachments.SelectedIndexChanged
        Dim bSelected As Boolean = lvAttachments.SelectedItems.Count > 0
        btnAttachOpen.Enabled = bSelected
        btnAttachExtract.Enabled = bSelected
        btnAttachRemove.Enabled = bSelected
        btnAttachRemoveAll.Enabled = lvAttachments.Items.Count > 0
        btnAttachAdd.Enabled = m_cIZElmSelected IsNot Nothing
    End Sub

    Private Sub btnAttachAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAttachAdd.Click
        If m_cIZElmSelected Is Nothing Then Exit Sub
        Dim dlg As New OpenFileDialog
        dlg.Multiselect = True
        If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            For Each strFile As String In dlg.FileNames
                AddAttachment(m_cIZElmSelected, strFile)
            Next
            PopulateAttachments()
        End If
    End Sub

    ''' <summary>Keeps the file in the element; a file of the same name is replaced.</summary>
    Private Sub AddAttachment(ByVal cIZElem As IZElement, ByVal strFile As String)
        Dim cSet As IZAttributeSet = AttachmentSet(cIZElem, True)
        Dim strName As String = IO.Path.GetFileName(strFile)
        cSet.Delete(strName)
        cSet.Add(strName, Convert.ToBase64String(IO.File.ReadAllBytes(strFile)), False)
        CType(cIZElem.OwningDoc, IZDoc).SetModifiedFlag(True)
    End Sub

    ''' <summary>Writes the attachment strName of the selected element into strFolder.</summary>
    Private Function ExtractAttachment(ByVal strName As String, ByVal strFolder As String) As String
        Dim cAttr As ZAttribute = AttachmentSet(m_cIZElmSelected, False).Item(strName)
        Dim strFile As String = IO.Path.Combine(strFolder, strName)
        IO.File.WriteAllBytes(strFile, Convert.FromBase64String(CStr(cAttr.AttributeValue)))
        Return strFile
    End Function

    Private Sub btnAttachExtract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAttachExtract.Click
        If lvAttachments.SelectedItems.Count = 0 Then Exit Sub
        Dim dlg As New FolderBrowserDialog
        If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            For Each cItem As ListViewItem In lvAttachments.SelectedItems
                ExtractAttachment(cItem.Text, dlg.SelectedPath)
            Next
        End If
    End Sub

    ''' <summary>Opens the attachment with the program the system associates with its type.</summary>
    Private Sub btnAttachOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAttachOpen.Click, lvAttachments.DoubleClick
        If lvAttachments.SelectedItems.Count = 0 Then Exit Sub
        Try
            Process.Start(ExtractAttachment(lvAttachments.SelectedItems(0).Text, m_strPreviewImageFolder))
        Catch ex As Exception
            MessageBox.Show(ex.Message, "DraraRen", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnAttachRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAttachRemove.Click
        If lvAttachments.SelectedItems.Count = 0 Then Exit Sub
        Dim cSet As IZAttributeSet = AttachmentSet(m_cIZElmSelected, False)
        For Each cItem As ListViewItem In lvAttachments.SelectedItems
            cSet.Delete(cItem.Text)
        Next
        If cSet.Count = 0 Then m_cIZElmSelected.AttributeMgr.RemoveAttributeSet(ATTACHMENT_SET)
        CType(m_cIZElmSelected.OwningDoc, IZDoc).SetModifiedFlag(True)
        PopulateAttachments()
    End Sub

    Private Sub btnAttachRemoveAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAttachRemoveAll.Click
        If m_cIZElmSelected Is Nothing OrElse lvAttachments.Items.Count = 0 Then Exit Sub
        m_cIZElmSelected.AttributeMgr.RemoveAttributeSet(ATTACHMENT_SET)
        CType(m_cIZElmSelected.OwningDoc, IZDoc).SetModifiedFlag(True)
        PopulateAttachments()
    End Sub

End Class
