' Starts a modeless manager dialog inside a CAD host. It can be called from a drag-and-drop hook
' or directly with the host application object. Both entry points run the same steps: get the host
' API object, check the licence, optionally re-evaluate every code-generation part in the active
' scene, then show the dialog or bring the existing one back. The scene walk collects elements
' recursively and drops internally linked entries. A counter is passed by reference through each
' update so that a summary dialog can report how many parts were refreshed. The dialog instance is
' stored in a host attribute set, so repeated starts reuse it instead of opening another.
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

Imports IMCAPI = interop.ValvaVik


<Guid("4D149E3D-B402-4f18-9910-A7800224D2CF")> _
<ClassInterface(ClassInterfaceType.None)> _
<ProgId("DraraRen.DraraRen")> _
Public Class DraraRen

    ''' <summary>
    ''' COM activation through the ProgId needs this public parameterless constructor.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Entry point for the drag-and-drop hook. The hook is typed Object, so its members are reached
    ''' by late binding and the host application and page come from the hook itself.
    ''' </summary>
    Sub OnDragDropStartApplication(ByVal pDragDropHook As Object)

        ' start any application:
        Dim objApp As Object = Nothing
        Dim hWnd As Integer
        Dim ZAppBase As IMCAPI.IZBaseApp = Nothing

        objApp = pDragDropHook.application
        hWnd = objApp.hwnd

        Dim bLicenseOK As Boolean
        '
        'Check the Licence...premiumVersion   (Option Premium = True)
        Try
            ' Each host property is read in its own Try, so a host that lacks the first property
            ' still gets to try the second one below.
            ZAppBase = objApp.ZIronCADApp
        Catch ex As Exception

        End Try

        Try
            If ZAppBase Is Nothing Then
                ZAppBase = objApp.ZInovateApp
            End If
        Catch ex As Exception

        End Try


        Try

            Dim objLic As New IPROMain.IPROLic
            Dim verifyResult As Long = 0
            Dim verifyErrorDays As Long = 0
            ' There are two licence paths: a host-side add-in check, or a licence file in the
            ' application folder.
            If objLic.IsIronCADAddinVersion Then
                'Switching to the new Addin Licensing...
                'We have to verify the License from within IronCAD
                objLic.SilentMode = False
                ' Only the two listed add-in licence types set the flag. Any other result leaves
                ' bLicenseOK at its default of False.
                Select Case objLic.VerifyIronCADAddInLicense(ZAppBase)
                    Case IPROMain.IPROLic.LicenseAddinType.LicenseTypeAddinPro
                        bLicenseOK = True
                    Case IPROMain.IPROLic.LicenseAddinType.LicenseTypeAdminProActive
                        bLicenseOK = True
                End Select
            Else
                objLic.SilentMode = False
                verifyResult = objLic.verifyLicense(Utils.GetAppFolder() & "\IronPROXT.lic", "", verifyErrorDays)
                ' The check passes only when the result equals the fixed constant plus the
                ' reported error days. For example, with 3 error days the result must be the
                ' constant plus 3.
                If verifyResult - verifyErrorDays <> 15061985 Then
                    'Version not OK
                    bLicenseOK = False
                Else
                    bLicenseOK = True
                End If
            End If

            ' On a host whose title marks it as the compose variant, the licence must also carry
            ' the matching Field1 value. If it does not, the sub returns here and no dialog is
            ' shown.
            If IsRunningOnICCompose(objApp) = True Then
                If objLic.Field1 <> "ICCompose" Then
                    MessageBox.Show("Your License is not valid for ICCompose", "DraraRen", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            End If

            objLic = Nothing

        Catch ex As Exception
        End Try


        ' Code generation runs only with a valid licence. The manager dialog below is still shown
        ' without one, and it receives the licence state through LicenseIsActive.
        If bLicenseOK = True Then

            '//////////////////////////////////////////////////////////////////

            Dim bStartCodeGen As Boolean = False

            ' The startup choice is read from the per-user VB settings store, with No as the
            ' default when the key is missing. Val and CInt turn the stored text into a number.
            Select Case CInt(Val(GetSetting("IronPROXT-PROActiveManager", "PROActiveManager", "StartupIPROCodeGen", CStr(evStartupCodeGen.No))))
                Case evStartupCodeGen.No
                    bStartCodeGen = False
                Case evStartupCodeGen.Ask
                    If MessageBox.Show(My.Resources.SN_UPDATEIPROCODEGEN, "IPROCodeGen", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        bStartCodeGen = True
                    End If
                Case evStartupCodeGen.Yes
                    bStartCodeGen = True
            End Select

            If bStartCodeGen = True Then

                Try
                    Dim pSceneDoc As IMCAPI.IZSceneDoc = CType(ZAppBase.ActiveDoc, IMCAPI.IZSceneDoc)
                    Dim pElement As IMCAPI.IZElement = Nothing
                    Dim pParentElement As IMCAPI.IZElement = Nothing

                    ' Starts at 0 and is passed by reference into the Integer counter of
                    ' UpdateIPROCodeGenParts. After the loop it holds the number of parts
                    ' evaluated, which the summary dialog displays.
                    Dim tmpElement As Object = 0

                    pParentElement = pSceneDoc.GetFirstChild
                    Dim pList As ArrayList = GetAllAssemblyElements(pParentElement)
                    For i As Integer = 0 To pList.Count - 1
                        pElement = pList.Item(i)
                        UpdateIPROCodeGenParts(pElement, tmpElement)
                    Next
                    pList.Clear()

                    Dim frmProg As New dlgGenCodeUpdated
                    frmProg.UpdatedElements = tmpElement
                    frmProg.ShowDialog()

                Catch ex As Exception
                End Try

            End If

        End If

        ' The dialog is shown whenever a host API object was found, whatever the licence result.
        If ZAppBase IsNot Nothing Then

            ' The host window handle is wrapped so it can act as the owner of the modeless dialog.
            Dim prWin As Win32HWNDWrapper = New Win32HWNDWrapper(New IntPtr(hWnd))

            Dim tmpDlg As dlgPROActiveMgr = Nothing

            Try
                Dim hlAttribSet As IMCAPI.IZAttributeSet
                Dim hlAttr As IMCAPI.IZAttribute
                hlAttribSet = ZAppBase.AttributeMgr.GetAttributeSet("DraraRen")

                If hlAttribSet IsNot Nothing Then
                    hlAttr = hlAttribSet.Item("DraraRenDialog")
                    ' If the stored value cannot be cast to the dialog type, the Catch leaves
                    ' tmpDlg as Nothing and a new dialog is created below.
                    tmpDlg = CType(hlAttr.AttributeValue, dlgPROActiveMgr)
                    tmpDlg.WindowState = FormWindowState.Normal
                    tmpDlg.Activate()
                    tmpDlg.Focus()
                End If
            Catch ex As Exception
            End Try

            If tmpDlg Is Nothing Then
                tmpDlg = New dlgPROActiveMgr
                Dim atribset As IMCAPI.IZAttributeSet = ZAppBase.AttributeMgr.CreateAttributeSet("DraraRen")
                ' The new dialog is stored under a fixed attribute name so the next start finds it
                ' and only re-activates it.
                Call atribset.Add("DraraRenDialog", tmpDlg, False)

                tmpDlg.ICApplication = ZAppBase
                ' The drag-and-drop path passes the hook's page on to the dialog. The direct start
                ' path sets it to Nothing.
                tmpDlg.ICPage = pDragDropHook.page
                tmpDlg.LicenseIsActive = bLicenseOK
                tmpDlg.Show(prWin)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Direct entry that receives the host API object itself. Here the window handle comes from the
    ''' frame, and there is no compose check.
    ''' </summary>
    Public Sub StartApplication(ByVal objAppBase As Object)
        Dim ZAppBase As IMCAPI.IZBaseApp = objAppBase
        Dim hWnd As Integer

        'Get the APP-HWND
        hWnd = ZAppBase.Frame.HWND

        'Check the Licence...premiumVersion   (Option Premium = True)
        Dim objLic As New IPROMain.IPROLic
        Dim verifyResult As Long = 0
        Dim verifyErrorDays As Long = 0
        Dim bLicenseOK As Boolean = False
        ' Unlike the hook path, this licence check is not inside a Try, so an exception from the
        ' licence object reaches the caller.
        If objLic.IsIronCADAddinVersion Then
            'Switching to the new Addin Licensing...
            'We have to verify the License from within IronCAD
            objLic.SilentMode = False
            Select Case objLic.VerifyIronCADAddInLicense(ZAppBase)
                Case IPROMain.IPROLic.LicenseAddinType.LicenseTypeAddinPro
                    bLicenseOK = True
                Case IPROMain.IPROLic.LicenseAddinType.LicenseTypeAdminProActive
                    bLicenseOK = True
            End Select
        Else
            objLic.SilentMode = False
            verifyResult = objLic.verifyLicense(Utils.GetAppFolder() & "\IronPROXT.lic", "", verifyErrorDays)
            If verifyResult - verifyErrorDays <> 15061985 Then
                'Version not OK
                bLicenseOK = False
            Else
                bLicenseOK = True
            End If
        End If
        objLic = Nothing
        '//////////////////////////////////////////////////////////////////
        If bLicenseOK = True Then

            '//////////////////////////////////////////////////////////////////

            Dim bStartCodeGen As Boolean = False

            Select Case CInt(Val(GetSetting("IronPROXT-PROActiveManager", "PROActiveManager", "StartupIPROCodeGen", CStr(evStartupCodeGen.No))))
                Case evStartupCodeGen.No
                    bStartCodeGen = False
                Case evStartupCodeGen.Ask
                    If MessageBox.Show(My.Resources.SN_UPDATEIPROCODEGEN, "IPROCodeGen", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        bStartCodeGen = True
                    End If
                Case evStartupCodeGen.Yes
                    bStartCodeGen = True
            End Select

            If bStartCodeGen = True Then

                Try
                    Dim pSceneDoc As IMCAPI.IZSceneDoc = CType(ZAppBase.ActiveDoc, IMCAPI.IZSceneDoc)
                    Dim pElement As IMCAPI.IZElement = Nothing
                    Dim pParentElement As IMCAPI.IZElement = Nothing

                    Dim tmpElement As Object = 0

                    pParentElement = pSceneDoc.GetFirstChild
                    Dim pList As ArrayList = GetAllAssemblyElements(pParentElement)
                    For i As Integer = 0 To pList.Count - 1
                        pElement = pList.Item(i)
                        UpdateIPROCodeGenParts(pElement, tmpElement)
                    Next
                    pList.Clear()

                    Dim frmProg As New dlgGenCodeUpdated
                    frmProg.UpdatedElements = tmpElement
                    frmProg.ShowDialog()

                Catch ex As Exception
                End Try

            End If

        End If

        If ZAppBase IsNot Nothing Then

            Dim prWin As Win32HWNDWrapper = New Win32HWNDWrapper(New IntPtr(hWnd))

            Dim tmpDlg As dlgPROActiveMgr = Nothing

            Try
                Dim hlAttribSet As IMCAPI.IZAttributeSet
                Dim hlAttr As IMCAPI.IZAttribute
                hlAttribSet = ZAppBase.AttributeMgr.GetAttributeSet("DraraRen")

                If hlAttribSet IsNot Nothing Then
                    hlAttr = hlAttribSet.Item("DraraRenDialog")
                    tmpDlg = CType(hlAttr.AttributeValue, dlgPROActiveMgr)
                    tmpDlg.WindowState = FormWindowState.Normal
                    tmpDlg.Activate()
                    tmpDlg.Focus()
                End If
            Catch ex As Exception
            End Try

            If tmpDlg Is Nothing Then
                tmpDlg = New dlgPROActiveMgr
                Dim atribset As IMCAPI.IZAttributeSet = ZAppBase.AttributeMgr.CreateAttributeSet("DraraRen")
                Call atribset.Add("DraraRenDialog", tmpDlg, False)

                tmpDlg.ICApplication = ZAppBase
                tmpDlg.LicenseIsActive = bLicenseOK
                tmpDlg.ICPage = Nothing
                tmpDlg.Show(prWin)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns the given element and all its descendants, with internally linked elements removed.
    ''' If the parent is Nothing the list stays empty.
    ''' </summary>
    Private Function GetAllAssemblyElements(ByVal cIZParent As IMCAPI.IZElement) As ArrayList

        Dim ret As ArrayList = New ArrayList()

        If cIZParent IsNot Nothing Then

            ret.Add(cIZParent)

            Call GetElementsFromAssembly(cIZParent, ret)

        End If

        Call RemoveLinkedFromList(ret)

        Return ret

    End Function

    ''' <summary>
    ''' Adds children depth-first. Each child is added before its own subtree, and only assembly
    ''' elements are descended into.
    ''' </summary>
    Private Sub GetElementsFromAssembly(ByVal cIZParent As IMCAPI.IZElement, ByVal cList As ArrayList)
        Dim pElement As IMCAPI.IZElement = Nothing

        pElement = cIZParent.GetFirstChild

        Do Until pElement Is Nothing
            If pElement IsNot Nothing Then

                cList.Add(pElement)

                If pElement.Type = IMCAPI.eZElementType.Z_ELEMENT_ASSEMBLY Then
                    Call GetElementsFromAssembly(pElement, cList)
                End If

            End If

            pElement = cIZParent.GetNextChild
        Loop

    End Sub

    ''' <summary>
    ''' For each element, asks for its internally linked elements and removes from the list every
    ''' entry after index 0, matched by Id. An element whose linked array has a length of 1 or less
    ''' removes nothing.
    ''' </summary>
    Private Sub RemoveLinkedFromList(ByRef cList As ArrayList)
        Dim pElem As IMCAPI.IZElement
        Dim tmpCurElem As IMCAPI.IZSceneElement
        Dim tmpNext As Object

        For i As Integer = 0 To cList.Count - 1
            pElem = cList(i)

            Try
                tmpCurElem = pElem
                tmpNext = tmpCurElem.GetInternallyLinkedElements()

                ' For example, a length of 3 removes the Ids of entries 1 and 2 and keeps entry 0.
                If tmpNext.length > 1 Then

                    'Ok this is again a silly way of getting the objects out of an AIOArray. A visual basic limitation!
                    For k As Integer = 1 To tmpNext.length - 1
                        Dim b As IMCAPI.IZElement = tmpNext(k)

                        Try
                            Dim iID As Integer = b.Id
                            Call RemoveElementFormList(cList, iID)

                        Catch ex As Exception

                        End Try
                    Next k
                End If

                ' The For bound is fixed when the loop starts, but removals shrink the list.
                ' Stopping once i reaches the last surviving index keeps cList(i) inside the list.
                If i >= cList.Count - 1 Then
                    Exit For
                End If

            Catch ex As Exception

            End Try

        Next i


    End Sub

    ''' <summary>
    ''' Searches from the end and removes only the first match, so with duplicate Ids one copy
    ''' stays. Elements whose Id cannot be read are skipped.
    ''' </summary>
    Private Sub RemoveElementFormList(ByRef cList As ArrayList, ByVal iID As Integer)

        For i As Integer = cList.Count - 1 To 0 Step -1

            Dim pElem As IMCAPI.IZElement

            pElem = cList.Item(i)

            Try
                If pElem.Id = iID Then

                    'This is it
                    cList.RemoveAt(i)

                    Exit For

                End If

            Catch ex As Exception

            End Try

        Next

    End Sub

    ''' <summary>
    ''' Re-evaluates the expressions on one element if it is marked as a code-generation part. The
    ''' count goes up only when the evaluation does not throw.
    ''' </summary>
    Private Sub UpdateIPROCodeGenParts(ByVal cIZelem As IMCAPI.IZElement, ByRef iCount As Integer)

        If cIZelem IsNot Nothing Then
            Debug.Print(cIZelem.Name)
            If Utils.getCodeGenEDO(cIZelem) = True Then
                'We have a CodeGen Part!
                'We should update this one
                Try

                    Dim objPart As New IPROCodeGen.IPROCodeGen
                    Call objPart.EvaluateAllExpressionOnElement(cIZelem, False)
                    iCount += 1

                Catch ex As Exception

                End Try
            End If
        End If

    End Sub

    ''' <summary>
    ''' On Error Resume Next means any failure, such as a missing property or title, leaves the
    ''' result False.
    ''' </summary>
    Private Function IsRunningOnICCompose(ByVal objApplication As Object) As Boolean
        IsRunningOnICCompose = False

        On Error Resume Next

        Dim oTmp As Object = objApplication.ZIronCADApp

        If oTmp IsNot Nothing Then
            Dim iCAD As IMCAPI.IZBaseApp = oTmp
            Debug.Print(iCAD.Frame.Title)
            ' ToUpper makes the prefix check case-insensitive against the host frame title.
            If iCAD.Frame.Title.ToUpper.StartsWith("IRONCAD COMPOSE") Then
                IsRunningOnICCompose = True
            End If
        End If

    End Function

End Class
