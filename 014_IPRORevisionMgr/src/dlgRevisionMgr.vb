' Shows the BOM fields and revision history of the element held by a revision manager, and lets
' the user add, edit or clear revisions through that manager. The manager must be assigned through
' RevisionMgr before the form loads, because Load reads it at once. On load the window geometry is
' restored from registry settings and pulled back on screen, the BOM text boxes are filled, and
' one tab per revision is built with its 1-based index as key. Selecting a tab fetches that
' revision by index and shows its details. Toolstrip actions rebuild the tabs only when the
' manager reports success, and on close the geometry is saved and focus goes back to the host
' frame.
Imports Infragistics.Win.UltraWinTabControl
Public Class dlgRevisionMgr

#Region "--- Control Variables ---"
    ''' <summary>
    ''' Shared by every handler and routine below, none of which checks it for Nothing.
    ''' </summary>
    Private m_cRevMgr As IPRORevisionMgr

#End Region 'Control Variables

#Region "Api API"

    ''' <summary>
    ''' Used on close to hand focus back to the host application's frame window by its handle.
    ''' </summary>
    Private Declare Function apiSetFocus Lib "user32" Alias "SetFocus" (ByVal hWnd As Integer) As Integer

#End Region

#Region "--- Control Properties ---"

    Public WriteOnly Property RevisionMgr() As IPRORevisionMgr
        Set(ByVal value As IPRORevisionMgr)
            m_cRevMgr = value
        End Set
    End Property

#End Region 'Control Properties

#Region "--- Form Routines ---"

    Public Sub New()
        setActiveLanguage()
        InitializeComponent()
    End Sub

    Private Sub dlgRevisionMgr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'get the settings of the window from registry, if it exist
        '
        Top = Val(GetSetting("IronPROXT-RevisionMgr", "Dialog", "Top", Me.Top))
        Left = Val(GetSetting("IronPROXT-RevisionMgr", "Dialog", "Left", Me.Left))
        Width = Val(GetSetting("IronPROXT-RevisionMgr", "Dialog", "Width", Me.Width))
        Height = Val(GetSetting("IronPROXT-RevisionMgr", "Dialog", "Height", Me.Height))

        'check if the dialog are inside the screen (or screens)
        '
        Dim width_ As Integer = 0
        Dim heigth_ As Integer = 0

        ' Scan available screens
        For i As Integer = 0 To Screen.AllScreens.Length - 1
            ' Widths and heights of all screens are summed into a loose limit, e.g. two 1920x1080
            ' monitors give 3840 by 2160.
            width_ = width_ + Screen.AllScreens(i).Bounds.Width
            heigth_ = heigth_ + Screen.AllScreens(i).Bounds.Height
        Next

        ' A Left beyond the summed width moves the dialog to half the primary width (960 on a 1920
        ' screen), and coordinates below the primary screen's X or Y are clamped to them.
        If Left > width_ Then Left = My.Computer.Screen.Bounds.Width / 2
        If Top > heigth_ Then Top = My.Computer.Screen.Bounds.Height / 2
        If Left < My.Computer.Screen.Bounds.X Then Left = My.Computer.Screen.Bounds.X
        If Top < My.Computer.Screen.Bounds.Y Then Top = My.Computer.Screen.Bounds.Y

        'traduco la tab
        '
        TabMainRevision.Tabs(0).Text = My.Resources.REV_TABREVISION

        'fillo i descrittorivi e i revisions data
        '
        PopulateBOMData()
        PopulateRevisionData()

        ' OK starts enabled only when the element has a BOM description.
        If Me.txtDescr.Text <> "" Then btnOk.Enabled = True
    End Sub

    Private Sub dlgRevisionMgr_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            'save the setting of the window
            '
            Call SaveSetting("IronPROXT-RevisionMgr", "Dialog", "Top", Me.Top)
            Call SaveSetting("IronPROXT-RevisionMgr", "Dialog", "Left", Me.Left)
            Call SaveSetting("IronPROXT-RevisionMgr", "Dialog", "Width", Me.Width)
            Call SaveSetting("IronPROXT-RevisionMgr", "Dialog", "Height", Me.Height)

            ' Any failure while saving settings or restoring focus is swallowed by the empty
            ' Catch.
            Dim hWnd As Integer = m_cRevMgr.Element.Application.Frame.HWND
            apiSetFocus(hWnd)

        Catch ex As Exception

        End Try

    End Sub

#End Region 'Form Routines

#Region "--- Control Event ---"

    Private Sub btnInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInfo.Click
        Dim frmLic As New IPROMain.IPROLic(m_cRevMgr.Element.Application)
        frmLic.showInformations(GetAppFolder() & "\" & "IronPROXT.lic", My.Application.Info.Title, My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision)
        frmLic = Nothing

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.Close()
    End Sub

#End Region 'Control Event

#Region "--- Form Methods ---"

    Private Sub PopulateBOMData()
        ' Anything that is not an assembly is treated as a part; both expose the same BOM fields.
        If m_cRevMgr.Element.Type = interop.ValvaVik.eZElementType.Z_ELEMENT_ASSEMBLY Then
            Dim cAssembly As interop.ValvaVik.IZAssembly = m_cRevMgr.Element
            txtPN.Text = cAssembly.BOMPartNumber
            txtDescr.Text = cAssembly.BOMDescription
            txtName.Text = m_cRevMgr.Element.Name
        Else
            Dim cPart As interop.ValvaVik.IZPart = m_cRevMgr.Element
            txtPN.Text = cPart.BOMPartNumber
            txtDescr.Text = cPart.BOMDescription
            txtName.Text = m_cRevMgr.Element.Name
        End If
    End Sub

    Private Sub PopulateRevisionData()
        Try
            ' The tab strip stays hidden while rebuilt and is shown again only if at least one
            ' revision exists, so an empty or Nothing list leaves it hidden.
            TabRevision.Visible = False
            TabRevision.SelectedTab = Nothing  'needed to avoid an execption of the tabControl

            TabRevision.Tabs.Clear()

        Catch ex As Exception

        End Try

        Dim ListRev As List(Of Revision) = m_cRevMgr.GetRevisions()
        If Not ListRev Is Nothing Then
            If ListRev.Count > 0 Then
                For ii As Integer = 0 To ListRev.Count - 1
                    Dim myRev As Revision = ListRev.Item(ii)
                    ' Every tab key is the 1-based position; in ZeroBased mode the caption is the
                    ' revision name, otherwise the number itself, e.g. the third revision gets key
                    ' 3 and caption 3.
                    If m_cRevMgr.GetCountIndexMode = RevisionIndex.ZeroBased Then
                        TabRevision.Tabs.Add(ii + 1, myRev.Name)
                    Else
                        TabRevision.Tabs.Add(ii + 1, ii + 1)
                    End If
                Next
                TabRevision.Visible = True
            End If
        End If

    End Sub

    Private Sub tsAddNewRevision_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsAddNewRevision.Click
        If m_cRevMgr.AddNewRevision() Then
            PopulateRevisionData()
            'Add button just used to prevent the user from pressing multiple times.
            tsAddNewRevision.Enabled = False
        End If
    End Sub

    Private Sub tsEditRevision_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsEditRevision.Click
        Try
            Dim strKey As String = Me.TabRevision.SelectedTab.Key
            ' Keys start at 1, so 0 from Val means no usable key; a Nothing SelectedTab throws and
            ' is caught by the outer Catch.
            Dim lRev As Integer = Val(strKey)
            If lRev > 0 Then
                If m_cRevMgr.EditRevision(lRev) Then
                    PopulateRevisionData()
                End If
            End If

            Try
                ' The rebuild clears all tabs, so the previously selected key is looked up again
                ' to restore the selection.
                TabRevision.SelectedTab = TabRevision.Tabs(strKey)
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
    End Sub

    Private Sub tsRemoveAllRevisions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsRemoveAllRevisions.Click
        ' Tabs are rebuilt only when the manager reports success.
        If m_cRevMgr.RemoveAllRevision(True) Then PopulateRevisionData()
    End Sub

    Private Sub ToolStripRevision_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripRevision.DoubleClick
        ' Edit and remove-all stay hidden until the tool strip is double-clicked with Shift held.
        If My.Computer.Keyboard.ShiftKeyDown Then
            Me.tsEditRevision.Visible = True
            Me.tsRemoveAllRevisions.Visible = True
        End If
    End Sub


    Private Sub TabRevision_SelectedTabChanged(sender As Object, e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles TabRevision.SelectedTabChanged
        Try
            ' The key is turned back into the 1-based index that GetRevision expects.
            Dim lRev As Integer = Val(e.Tab.Key)
            If lRev > 0 Then
                Dim OBJRev As Revision = m_cRevMgr.GetRevision(lRev)
                If Not OBJRev Is Nothing Then
                    If m_cRevMgr.GetCountIndexMode = RevisionIndex.ZeroBased Then
                        Me.txtRevision.Text = OBJRev.Name
                    Else
                        Me.txtRevision.Text = lRev
                    End If

                    ' Validity is converted to local time before being shown as a short date.
                    Me.txtDate.Text = OBJRev.Validity.ToLocalTime.ToShortDateString

                    Me.txtUser.Text = OBJRev.User
                    Me.txtRevDescr.Text = OBJRev.ShortDescr
                    Me.txtNote.Text = OBJRev.LongDescr
                    Me.PicPreview.Image = ConvertByteArrayToImage(OBJRev.ByteImage)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

#End Region

End Class
