Imports Infragistics.Win.UltraWinTree

''' <summary>
''' Naming of the selected elements: the part name from the part number or the description and
''' back, the custom naming schema (dlgNamingSchema) for the selection, its children or the whole
''' scene, numbering (dlgMainNumber) and replacing text in the code-generated expressions.
''' </summary>
Partial Class dlgPROActiveMgr

    ''' <summary>A click on the naming tool strip ends the editing of the property grids first.</summary>
    Private Sub ToolStripNaming_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStripNaming.ItemClicked
        HideInputItems()
    End Sub

    Private Function GetDescription(ByVal cIZElement As IZElement) As String
        If cIZElement.Type = eZElementType.Z_ELEMENT_ASSEMBLY Then Return CType(cIZElement, IZAssembly).BOMDescription
        Return CType(cIZElement, IZPart).BOMDescription
    End Function

    Private Sub SetPartNumber(ByVal cIZElement As IZElement, ByVal strValue As String)
        If cIZElement.Type = eZElementType.Z_ELEMENT_ASSEMBLY Then
            CType(cIZElement, IZAssembly).BOMPartNumber = strValue
        Else
            CType(cIZElement, IZPart).BOMPartNumber = strValue
        End If
    End Sub

    Private Sub SetDescription(ByVal cIZElement As IZElement, ByVal strValue As String)
        If cIZElement.Type = eZElementType.Z_ELEMENT_ASSEMBLY Then
            CType(cIZElement, IZAssembly).BOMDescription = strValue
        Else
            CType(cIZElement, IZPart).BOMDescription = strValue
        End If
    End Sub

    ''' <summary>
    ''' Renames an element and its node (in every tree showing it). An empty name is not given.
    ''' </summary>
    Private Sub RenameElementAndNode(ByVal cIZElement As IZElement, ByVal strNewName As String)
        If strNewName Is Nothing OrElse strNewName.Trim = "" Then Exit Sub
        RenameElement(cIZElement, strNewName.Trim, cIZElement.Name)
        For Each cTree As UltraTree In New UltraTree() {TreeScene, TreeByType, TreeSearch}
            Dim cNode As UltraTreeNode = cTree.GetNodeByKey(cIZElement.Id.ToString)
            If cNode IsNot Nothing Then cNode.Text = cIZElement.Name
        Next
    End Sub

    ''' <summary>Applies the job to each selected element, then shows the selection again.</summary>
    Private Sub ForEachSelected(ByVal job As Action(Of IZElement))
        For Each cIZElem As IZElement In SelectedElements()
            Try
                job(cIZElem)
            Catch ex As Exception
            End Try
        Next
        If m_cIZElmSelected IsNot Nothing Then PopulatePropertyPages()
    End Sub

    Private Sub tsSetPartNameAsPartNumber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsSetPartNameAsPartNumber.Click
        ForEachSelected(Sub(c) RenameElementAndNode(c, Utils.GetPartNumber(c)))
    End Sub

    Private Sub tsSetPartNameAsDescrition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsSetPartNameAsDescrition.Click
        ForEachSelected(Sub(c) RenameElementAndNode(c, GetDescription(c)))
    End Sub

    Private Sub tsSetPartNumberAsPartName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsSetPartNumberAsPartName.Click
        ForEachSelected(Sub(c) SetPartNumber(c, c.Name))
    End Sub

    Private Sub tsSetDescriptionAsPartName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsSetDescriptionAsPartName.Click
        ForEachSelected(Sub(c) SetDescription(c, c.Name))
    End Sub

    ''' <summary>
    ''' The name the schema gives: each &lt;Field&gt; is replaced by the element's PartNumber,
    ''' Description or Name, or else by its custom value of that title.
    ''' </summary>
    Private Function NameFromSchema(ByVal cIZElement As IZElement, ByVal strSchema As String) As String
        Return System.Text.RegularExpressions.Regex.Replace(strSchema, "<([^>]*)>",
            Function(m)
                Select Case m.Groups(1).Value.ToLower
                    Case "partnumber" : Return Utils.GetPartNumber(cIZElement)
                    Case "description" : Return GetDescription(cIZElement)
                    Case "name" : Return cIZElement.Name
                End Select
                Return Utils.GetCustomValue(cIZElement, m.Groups(1).Value)
            End Function).Trim
    End Function

    Private Function GetNamingSchema() As String
        Dim sSchema As String = GetSetting("IronPROXT-PROActiveManager", "ApplyNameSchema", "Expression", "")
        If sSchema = "" Then sSchema = "<PartNumber> <Description>"
        Return sSchema
    End Function

    Private Sub tsSetCustomSchema_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsSetCustomSchema.Click
        Dim dlg As New dlgNamingSchema
        dlg.ShowDialog(Me)
        dlg.Dispose()
    End Sub

    Private Sub tsSetPartNameUsingCustomSchema_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsSetPartNameUsingCustomSchema.Click
        Dim strSchema As String = GetNamingSchema()
        ForEachSelected(Sub(c) RenameElementAndNode(c, NameFromSchema(c, strSchema)))
    End Sub

    ''' <summary>Every part and sheet metal part of the scene is named by the schema.</summary>
    Private Sub tsSetAllPartsNameUsingCustomSchema_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsSetAllPartsNameUsingCustomSchema.Click
        Dim strSchema As String = GetNamingSchema()
        For Each cIZElem As IZElement In GetAllSceneElements()
            If cIZElem.Type = eZElementType.Z_ELEMENT_PART Or cIZElem.Type = eZElementType.Z_ELEMENT_SHEETMETAL_PART Then
                RenameElementAndNode(cIZElem, NameFromSchema(cIZElem, strSchema))
            End If
        Next
        If m_cIZElmSelected IsNot Nothing Then PopulatePropertyPages()
    End Sub

    ''' <summary>
    ''' The children of the selected element are named by the schema, down to the assembly level
    ''' set for renaming (0: all levels).
    ''' </summary>
    Private Sub tsBtnRenameChildren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsBtnRenameChildren.Click
        If m_cIZElmSelected Is Nothing Then Exit Sub
        RenameChildren(m_cIZElmSelected, GetNamingSchema(), 1, Utils.GetAssemblyLevelForRename())
        PopulatePropertyPages()
    End Sub

    Private Sub RenameChildren(ByVal cIZParent As IZElement, ByVal strSchema As String, ByVal iLevel As Integer, ByVal iMaxLevel As Integer)
        If cIZParent.Type <> eZElementType.Z_ELEMENT_ASSEMBLY Then Exit Sub
        For Each cChild As IZElement In ChildElements(cIZParent)
            RenameElementAndNode(cChild, NameFromSchema(cChild, strSchema))
            If iMaxLevel = 0 Or iLevel < iMaxLevel Then RenameChildren(cChild, strSchema, iLevel + 1, iMaxLevel)
        Next
    End Sub

    ''' <summary>
    ''' Numbers the elements below the selected one, in scene order, from the main number: a part
    ''' takes the next number by the part increment, an assembly by the assembly increment; a part
    ''' linked to one already numbered takes its number.
    ''' </summary>
    Private Sub tsBtnNumbering_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsBtnNumbering.Click
        If m_cIZElmSelected Is Nothing Then Exit Sub
        Dim dlg As New dlgMainNumber
        dlg.MainNumber = CInt(Val(GetSetting("IronPROXT-PROActiveManager", "IronPROXT-PROActiveManager", "MainNumber", "0")))
        If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            NumberChildren(m_cIZElmSelected, dlg.MainNumber, Utils.GetIncrementalValue(), Utils.GetIncrementalAssemblyValue())
            PopulatePropertyPages()
        End If
        dlg.Dispose()
    End Sub

    Private Sub NumberChildren(ByVal cIZParent As IZElement, ByVal iMainNumber As Integer, ByVal iIncrement As Integer, ByVal iAssemblyIncrement As Integer)
        Dim lst As New List(Of IZElement)
        AddElementAndChildren(cIZParent, lst)
        Dim dicNumbered As New Dictionary(Of Integer, String)
        Dim iNumber As Integer = iMainNumber
        For i As Integer = 1 To lst.Count - 1
            Dim cIZElem As IZElement = lst(i)
            If dicNumbered.ContainsKey(cIZElem.Id) Then
                SetPartNumber(cIZElem, dicNumbered(cIZElem.Id))
                Continue For
            End If
            SetPartNumber(cIZElem, iNumber.ToString)
            Try
                For Each cLinked As IZElement In CType(CType(cIZElem, IZSceneElement).GetInternallyLinkedElements(), Object())
                    dicNumbered(cLinked.Id) = iNumber.ToString
                Next
            Catch ex As Exception
            End Try
            iNumber += If(cIZElem.Type = eZElementType.Z_ELEMENT_ASSEMBLY, iAssemblyIncrement, iIncrement)
        Next
    End Sub

    ''' <summary>
    ''' Replaces a text in the code-generated expressions of the selected elements and their
    ''' children, and tells how many expressions changed.
    ''' </summary>
    Private Sub tsBtnReplaceText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsBtnReplaceText.Click, MenuReplaceText.Click
        Dim strSearch As String = InputBox("Text to search", "DraraRen")
        If strSearch = "" Then Exit Sub
        Dim strReplace As String = InputBox("Replace with", "DraraRen")
        Dim iCount As Integer = ReplaceTextInSelection(strSearch, strReplace)
        MessageBox.Show(iCount.ToString, "DraraRen", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Function ReplaceTextInSelection(ByVal strSearch As String, ByVal strReplace As String) As Integer
        Dim iCount As Integer = 0
        For Each cIZElem As IZElement In SelectedElements()
            Dim lst As New List(Of IZElement)
            AddElementAndChildren(cIZElem, lst)
            For Each cChild As IZElement In lst
                iCount += IPROCodeGenUtils.ReplaceTextInExpressions(cChild, strSearch, strReplace, False)
            Next
        Next
        Return iCount
    End Function

End Class
