Imports Infragistics.Win.UltraWinTree

' The main code of the cut-tube dialog (joined from MelneToCutTube's callers and the designer):
' tab 0 inserts a tee (or, with "only cut", just cuts), tab 1 a pair of flanges, tab 2 an element
' of the user library; the element is previewed at the cut while the dialog is open.
Partial Public Class dlgCutTube

    Public Sub New()
        InitializeComponent()
    End Sub

    Public WriteOnly Property IPROActions() As MelneToCutTube
        Set(ByVal value As MelneToCutTube)
            m_cLibCute = value
        End Set
    End Property

    Private Sub dlgCutTube_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_bOnInit = True
        m_strSelectedFile = ""
        PopulateTreeFolder()
        OptTee1.Checked = True
        OptFlange1.Checked = True
        m_bOnInit = False
        UpdateElement()
    End Sub

    Private Function SelectedType(ByVal opt1 As RadioButton, ByVal opt2 As RadioButton, ByVal opt3 As RadioButton) As Integer
        If opt2.Checked Then Return 2
        If opt3.Checked Then Return 3
        Return 1
    End Function

    ' Shows the element of the active tab at the cut (a plain preview disc when only cutting).
    Private Sub UpdateElement()
        If m_bOnInit OrElse m_cLibCute Is Nothing Then Exit Sub
        Select Case TabElements.SelectedTab.Index
            Case 0
                If ToggleOnlyCut.Checked Then
                    m_cLibCute.UpdatePreview()
                Else
                    m_cLibCute.UpdateTee(SelectedType(OptTee1, OptTee2, OptTee3))
                End If
            Case 1
                m_cLibCute.UpdateFlange(SelectedType(OptFlange1, OptFlange2, OptFlange3))
            Case Else
                If m_strSelectedFile <> "" Then
                    m_cLibCute.UpdateLibraryElement(m_strSelectedFile, ToggleLinkStatus.Checked)
                Else
                    m_cLibCute.UpdatePreview()
                End If
        End Select
    End Sub

    Private Sub Options_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptTee1.CheckedChanged, OptTee2.CheckedChanged, OptTee3.CheckedChanged, OptFlange1.CheckedChanged, OptFlange2.CheckedChanged, OptFlange3.CheckedChanged, ToggleOnlyCut.CheckedChanged, ToggleLinkStatus.CheckedChanged
        If TypeOf sender Is RadioButton AndAlso Not CType(sender, RadioButton).Checked Then Exit Sub
        UpdateElement()
    End Sub

    Private Sub TabElements_SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles TabElements.SelectedTabChanged
        UpdateElement()
    End Sub

    Private Sub TreeFolders_AfterSelect(ByVal sender As Object, ByVal e As SelectEventArgs) Handles TreeFolders.AfterSelect
        If e.NewSelections.Count > 0 Then UpdateDialogAfterTreeSelection(e.NewSelections(0))
    End Sub

    ' A model file chosen in the library tree becomes the element to insert.
    Private Sub UpdateDialogAfterTreeSelection(ByVal oNode As UltraTreeNode)
        If oNode Is Nothing OrElse Not oNode.Key.ToLower.EndsWith(".ics") Then Exit Sub
        m_strPrevSelectedFile = m_strSelectedFile
        m_strSelectedFile = oNode.Key
        m_bReverse = False
        UpdateElement()
    End Sub

    ' Reads a length parameter of an inserted element (0 when it has none).
    Private Function GetElementParam(ByVal cLib As MelneToActions, ByVal ParamArray strNames() As String) As Double
        Dim dValue As Double = 0
        If cLib Is Nothing OrElse cLib.Shape Is Nothing Then Return 0
        For Each strName As String In strNames
            If ParamUtils.GetParamInShape(cLib.Shape, strName, dValue, "", False) Then Return dValue
        Next
        Return 0
    End Function

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        If m_cLibCute Is Nothing Then Exit Sub
        Dim bAttach As Boolean = ToggleConnectPoints.Checked
        Select Case TabElements.SelectedTab.Index
            Case 0
                If ToggleOnlyCut.Checked Then
                    m_cLibCute.RemoveAllPreview()
                    m_cLibCute.ApplyCut(0.0, 0.0, bAttach)
                Else
                    m_cLibCute.ApplyCut(GetElementParam(m_cLibCute.LibraryTee, "L"), 0.0, bAttach)
                End If
            Case 1
                Dim dTh As Double = GetElementParam(m_cLibCute.LibraryFlange1, "C", "H")
                m_cLibCute.ApplyCut(dTh * 2, dTh, bAttach)
            Case Else
                ' With no library element placed nothing is cut: the dialog is not accepted.
                If m_cLibCute.LibraryUser.Element Is Nothing Then Exit Sub
                m_cLibCute.ApplyCutForLibraryElement(bAttach)
        End Select
        m_bAccepted = True
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        btnApply_Click(sender, e)
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnTriBall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTriBall.Click
        If m_cLibCute IsNot Nothing AndAlso m_cLibCute.PreviewElement IsNot Nothing Then
            ' The triball moves the selected preview element.
            Dim cDoc As interop.ValvaVik.IZSceneDoc = m_cLibCute.ICBaseApp.ActiveDoc
            cDoc.SelectionMgr.RemoveAllFromSelection()
            cDoc.SelectionMgr.AddElementToSelection(m_cLibCute.PreviewElement, True)
            cDoc.ActivateTriball(True)
        End If
    End Sub

    ' Closing without applying takes the preview away.
    Private Sub dlgCutTube_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If Not m_bAccepted AndAlso m_cLibCute IsNot Nothing Then m_cLibCute.RemoveAllPreview()
    End Sub

End Class
