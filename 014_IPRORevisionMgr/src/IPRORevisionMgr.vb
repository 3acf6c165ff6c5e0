Imports System.IO
Imports interop.ValvaVik
Imports IPROMain

''' <summary>
''' The numbering the revisions are shown with: the revision name counts from 0, the index from 1.
''' </summary>
Public Enum RevisionIndex
    ''' <summary>
    ''' GetCountIndexMode reads a missing setting as "0", so ZeroBased is the default and the
    ''' dialogs then show the revision name, which is the key number minus 1.
    ''' </summary>
    ZeroBased = 0
    OneBased = 1
End Enum

''' <summary>
''' The revisions of one element. They are kept in the element's attribute set, so they are saved
''' with the scene; an element's internally linked instances share them. The display settings are
''' the user's own (registry).
''' </summary>
Public Class IPRORevisionMgr

    ''' <summary>
    ''' Each attribute in this set is named as a key plus a field, such as "Revision_3.ShortDescr".
    ''' GetRevisions groups the attributes by the text before the first dot.
    ''' </summary>
    Private Const ATTRIBUTE_SET As String = "IPRORevisions"
    Private Const KEY_PREFIX As String = "Revision_"
    Private Const SETTINGS_APP As String = "IronPROXT-RevisionMgrSettings"
    Private Const SETTINGS_SECTION As String = "Settings"

    ''' <summary>
    ''' While this is Nothing, the revision methods return Nothing, False or 0, so SetElement must
    ''' be called first.
    ''' </summary>
    Private m_cIZElement As IZElement

    ''' <summary>
    ''' One revision: KeyIndex is "Revision_N" (N from 1, never reused); Name is N - 1.
    ''' </summary>
    Public Class Revision
        Public Property Name As String
        Public Property KeyIndex As String
        ''' <summary>
        ''' FillRevision stores this in UTC, and EditRevision converts it back to local time for the
        ''' dialog.
        ''' </summary>
        Public Property Validity As Date
        Public Property User As String
        Public Property ShortDescr As String
        Public Property LongDescr As String
        ''' <summary>
        ''' Stored as Base64 text in the ".Image" attribute; an empty string there leaves this
        ''' Nothing.
        ''' </summary>
        Public Property ByteImage As Byte()
    End Class

    Public Sub SetElement(ByVal cIZElement As IZElement)
        m_cIZElement = cIZElement
    End Sub

    Public ReadOnly Property Element() As IZElement
        Get
            Return m_cIZElement
        End Get
    End Property

    Public Shared Function AreThereRevisions(ByVal cIZElement As IZElement) As Boolean
        ' Shared and needs no SetElement. A set that exists but holds no attributes counts as no
        ' revisions.
        Dim cIZAttr As IZAttributeSet = cIZElement.AttributeMgr.GetAttributeSet(ATTRIBUTE_SET)
        Return cIZAttr IsNot Nothing AndAlso cIZAttr.Count > 0
    End Function

    ''' <summary>
    ''' The revisions of the element in the order they were added; Nothing without an element.
    ''' </summary>
    Public Function GetRevisions() As List(Of Revision)
        If m_cIZElement Is Nothing Then Return Nothing

        Dim cList As New List(Of Revision)
        Dim cIZAttr As IZAttributeSet = m_cIZElement.AttributeMgr.GetAttributeSet(ATTRIBUTE_SET)
        If cIZAttr Is Nothing Then Return cList

        ' Items run from 1 to Count. Each attribute fills one field of the revision named by its
        ' key, and that revision is created the first time its key appears.
        For i As Integer = 1 To cIZAttr.Count
            Dim cIZA As ZAttribute = cIZAttr.Item(i)
            ' "Revision_3.ShortDescr" gives the key "Revision_3" and the suffix ".ShortDescr",
            ' which picks the case below.
            Dim strKey As String = cIZA.AttributeName.Split("."c)(0)
            Dim cRevision As Revision = cList.Find(Function(r) r.KeyIndex = strKey)
            If cRevision Is Nothing Then
                cRevision = New Revision With {.KeyIndex = strKey}
                cList.Add(cRevision)
            End If

            Dim oValue As Object = cIZA.AttributeValue
            Select Case cIZA.AttributeName.Substring(strKey.Length)
                Case ".Name" : cRevision.Name = oValue
                Case ".Validity" : cRevision.Validity = CDate(oValue)
                Case ".User" : cRevision.User = oValue
                Case ".ShortDescr" : cRevision.ShortDescr = oValue
                Case ".LongDescr" : cRevision.LongDescr = oValue
                ' The image is decoded only when text is present, so a revision saved without an
                ' image keeps ByteImage as Nothing.
                Case ".Image" : If oValue <> "" Then cRevision.ByteImage = Convert.FromBase64String(oValue)
            End Select
        Next

        ' The sort is numeric, so Revision_10 follows Revision_9. A text sort would place it
        ' between Revision_1 and Revision_2.
        cList.Sort(Function(a, b) KeyNumber(a.KeyIndex).CompareTo(KeyNumber(b.KeyIndex)))
        Return cList
    End Function

    Public Function GetRevision(ByVal strKey As String) As Revision
        Dim cList As List(Of Revision) = GetRevisions()
        If cList Is Nothing Then Return Nothing
        ' Re-reads every attribute on each call. Returns Nothing for an unknown key or when no
        ' element is set.
        Return cList.Find(Function(r) r.KeyIndex = strKey)
    End Function

    ''' <summary>
    ''' The revision at a 1-based position; Nothing outside the list.
    ''' </summary>
    Public Function GetRevision(ByVal iRevision As Integer) As Revision
        Dim cList As List(Of Revision) = GetRevisions()
        ' Positions follow the sorted keys. With keys 1, 2 and 4 left after a removal, position 3
        ' is Revision_4 and position 4 is Nothing.
        If cList Is Nothing OrElse iRevision < 1 OrElse iRevision > cList.Count Then Return Nothing
        Return cList.Item(iRevision - 1)
    End Function

    Public Function CountRevisions() As Integer
        Dim cList As List(Of Revision) = GetRevisions()
        If cList Is Nothing Then Return 0
        Return cList.Count
    End Function

    ''' <summary>
    ''' Asks for a new revision of the element (dlgNewRevision, with the element's preview) and
    ''' stores it; False when cancelled.
    ''' </summary>
    Public Function AddNewRevision() As Boolean
        If m_cIZElement Is Nothing Then Return False

        ' The next key is the highest key number plus 1, or 1 when there are none, so a removed
        ' key is not handed out again. With keys 1 and 4, the next key is 5.
        Dim iNext As Integer = 1
        For Each cRev As Revision In GetRevisions()
            iNext = Math.Max(iNext, KeyNumber(cRev.KeyIndex) + 1)
        Next

        Dim dlg As New dlgNewRevision
        ' With iNext 5, zero-based mode shows 4 and one-based mode shows 5. This box is display
        ' only; the stored key and name come from iNext.
        dlg.txtRevision.Text = If(GetCountIndexMode() = RevisionIndex.ZeroBased, iNext - 1, iNext)
        dlg.DateValidity.Value = Date.Now
        dlg.txtUser.Text = Environment.UserName

        ' The preview is rendered through a fresh random temp folder. Any failure while rendering
        ' is swallowed, so the dialog still opens without a preview.
        Dim strFolder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName)
        Try
            Directory.CreateDirectory(strFolder)
            Dim cExportImage As New ExportImage(m_cIZElement.Application)
            cExportImage.DisplayPreviewImageOfElement(m_cIZElement, strFolder, dlg.PicPreview)
        Catch ex As Exception
        End Try

        Dim bReturn As Boolean = False
        If dlg.ShowDialog() = DialogResult.OK Then
            ' The key and name are fixed here. FillRevision copies only the date, the user and the
            ' two descriptions, so text typed into txtRevision is not stored.
            Dim cRevision As New Revision With {.KeyIndex = KEY_PREFIX & iNext, .Name = CStr(iNext - 1)}
            FillRevision(cRevision, dlg)
            ' The image is taken from the picture box after the dialog has closed, and is saved
            ' with the other fields.
            cRevision.ByteImage = Utils.ConvertImageToByteArray(dlg.PicPreview.Image)
            SaveRevision(cRevision)
            bReturn = True
        End If
        dlg.Dispose()

        Try
            ' The temp folder is deleted recursively, whether or not the dialog was confirmed;
            ' failures are ignored.
            Directory.Delete(strFolder, True)
        Catch ex As Exception
        End Try
        Return bReturn
    End Function

    ''' <summary>
    ''' Edits a revision in dlgNewRevision; its name and image stay. False when cancelled or unknown.
    ''' </summary>
    Public Function EditRevision(ByVal strKey As String) As Boolean
        Dim cRevision As Revision = GetRevision(strKey)
        If cRevision Is Nothing Then Return False

        Dim dlg As New dlgNewRevision
        ' Revision_3 shows its stored name "2" in zero-based mode and 3 in one-based mode.
        dlg.txtRevision.Text = If(GetCountIndexMode() = RevisionIndex.ZeroBased, cRevision.Name, KeyNumber(strKey))
        dlg.DateValidity.Value = cRevision.Validity.ToLocalTime
        dlg.txtUser.Text = cRevision.User
        dlg.txtDescr.Text = cRevision.ShortDescr
        dlg.txtNote.Text = cRevision.LongDescr
        dlg.PicPreview.Image = Utils.ConvertByteArrayToImage(cRevision.ByteImage)

        Dim bReturn As Boolean = False
        If dlg.ShowDialog() = DialogResult.OK Then
            ' FillRevision leaves Name and ByteImage alone, so they keep the loaded values.
            ' SaveRevision then writes all six attributes again.
            FillRevision(cRevision, dlg)
            SaveRevision(cRevision)
            bReturn = True
        End If
        dlg.Dispose()
        Return bReturn
    End Function

    ''' <summary>
    ''' Edits the revision at a 1-based position.
    ''' </summary>
    Public Function EditRevision(ByVal iRevision As Integer) As Boolean
        Dim cRevision As Revision = GetRevision(iRevision)
        If cRevision Is Nothing Then Return False
        ' The position is turned into its key, and the keyed overload loads the revision afresh.
        Return EditRevision(cRevision.KeyIndex)
    End Function

    Public Function RemoveRevision(ByVal strKey As String) As Boolean
        ' An unknown key returns False before anything is deleted.
        If GetRevision(strKey) Is Nothing Then Return False

        ' The six field attributes are deleted from the element and from each linked instance, so
        ' the instances keep sharing the same revisions.
        For Each cIZElm As IZElement In LinkedElements()
            Dim cIZAttr As IZAttributeSet = cIZElm.AttributeMgr.GetAttributeSet(ATTRIBUTE_SET)
            If cIZAttr IsNot Nothing Then
                For Each strField As String In {".Name", ".Validity", ".User", ".ShortDescr", ".LongDescr", ".Image"}
                    cIZAttr.Delete(strKey & strField)
                Next
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Removes every revision of the element; with bAsk the user confirms first.
    ''' </summary>
    Public Function RemoveAllRevision(ByVal bAsk As Boolean) As Boolean
        If m_cIZElement Is Nothing Then Return False

        If bAsk Then
            If MessageBox.Show("Remove all revisions of " & m_cIZElement.Name & "?", "IPRORevisionManager", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
                Return False
            End If
        End If

        For Each cIZElm As IZElement In LinkedElements()
            ' The whole set goes, so AreThereRevisions returns False afterwards and the next added
            ' revision gets key 1 again.
            cIZElm.AttributeMgr.RemoveAttributeSet(ATTRIBUTE_SET)
        Next
        Return True
    End Function

    Public Function GetCountIndexMode() As RevisionIndex
        ' Val reads only leading digits, so a missing or non-numeric setting gives 0, which is
        ' ZeroBased.
        Return CInt(Val(GetSetting(SETTINGS_APP, SETTINGS_SECTION, "CountIndexMode", "0")))
    End Function

    Public Sub SetCountIndexMode(ByVal iMode As RevisionIndex)
        SaveSetting(SETTINGS_APP, SETTINGS_SECTION, "CountIndexMode", CInt(iMode))
    End Sub

    Public Function GetExportImage() As Boolean
        ' SaveSetting stored the Boolean as its text, which CBool reads back. The default "False"
        ' covers a missing value.
        Return CBool(GetSetting(SETTINGS_APP, SETTINGS_SECTION, "ExportImage", "False"))
    End Function

    Public Sub SetExportImage(ByVal bExport As Boolean)
        SaveSetting(SETTINGS_APP, SETTINGS_SECTION, "ExportImage", bExport)
    End Sub

    ''' <summary>
    ''' True: the newest revision comes first.
    ''' </summary>
    Public Function GetTabOrder() As Boolean
        Return CBool(GetSetting(SETTINGS_APP, SETTINGS_SECTION, "TabOrder", "False"))
    End Function

    Public Sub SetTabOrder(ByVal bReverse As Boolean)
        SaveSetting(SETTINGS_APP, SETTINGS_SECTION, "TabOrder", bReverse)
    End Sub

    Private Shared Function KeyNumber(ByVal strKey As String) As Integer
        ' "Revision_12" gives 12. A key with no number after the prefix gives 0.
        Return Val(strKey.Replace(KEY_PREFIX, ""))
    End Function

    Private Shared Sub FillRevision(ByVal cRevision As Revision, ByVal dlg As dlgNewRevision)
        ' Converted to UTC on the way in; EditRevision converts it back with ToLocalTime.
        cRevision.Validity = dlg.DateValidity.Value.ToUniversalTime
        cRevision.User = dlg.txtUser.Text
        cRevision.ShortDescr = dlg.txtDescr.Text
        cRevision.LongDescr = dlg.txtNote.Text
    End Sub

    ''' <summary>
    ''' Writes the revision into the attribute set of the element and of its linked instances.
    ''' </summary>
    Private Sub SaveRevision(ByVal cRevision As Revision)
        Dim strImage As String = ""
        ' The image is encoded once for all linked elements. Without an image an empty string is
        ' stored, which GetRevisions reads back as no image.
        If cRevision.ByteImage IsNot Nothing Then strImage = Convert.ToBase64String(cRevision.ByteImage)

        For Each cIZElm As IZElement In LinkedElements()
            Dim cIZAttr As IZAttributeSet = cIZElm.AttributeMgr.GetAttributeSet(ATTRIBUTE_SET)
            ' The set is created on the first save for each element that lacks it.
            If cIZAttr Is Nothing Then cIZAttr = cIZElm.AttributeMgr.CreateAttributeSet(ATTRIBUTE_SET)
            ' Each revision takes six attributes named key plus field, the layout that
            ' GetRevisions and RemoveRevision expect.
            cIZAttr.Add(cRevision.KeyIndex & ".Name", cRevision.Name, False)
            cIZAttr.Add(cRevision.KeyIndex & ".Validity", cRevision.Validity, False)
            cIZAttr.Add(cRevision.KeyIndex & ".User", cRevision.User, False)
            cIZAttr.Add(cRevision.KeyIndex & ".ShortDescr", cRevision.ShortDescr, False)
            cIZAttr.Add(cRevision.KeyIndex & ".LongDescr", cRevision.LongDescr, False)
            cIZAttr.Add(cRevision.KeyIndex & ".Image", strImage, False)
        Next
    End Sub

    ''' <summary>
    ''' The element and its internally linked instances.
    ''' </summary>
    Private Function LinkedElements() As IEnumerable
        Try
            ' If the element is not a scene element, or the call throws, the catch falls back to
            ' the element alone, so saves and removals still reach it.
            Return CType(m_cIZElement, IZSceneElement).GetInternallyLinkedElements()
        Catch ex As Exception
            Return {m_cIZElement}
        End Try
    End Function

End Class
