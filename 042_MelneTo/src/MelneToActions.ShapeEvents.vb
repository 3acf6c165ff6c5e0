' Handles the host CAD application's events for a parametric component shape: a refresh, a
' double-click edit and a drop onto the scene. Update copies parameter values whose expressions
' reference the size box into the size box variables, writes every parameter as a rounded custom
' property, reloads BOM fields and then updates the shape. DblClick and DropHook first resolve the
' host application, do nothing while any host dialog is open and require a license check. DblClick
' then opens dlgSelectComponent for editing. DropHook records the shape it was dropped onto and
' defers the parameter update and the dialog to a one-shot timer. All methods share state through
' the m_ fields, which are filled before the dialog is handed this instance.
Imports interop.ValvaVik
Imports ICAOCommon
Imports Infragistics.Win.UltraWinTree
Imports IPROGetICOpenDialogs

Partial Public Class MelneToActions



    Public Sub Update(ByVal objShape As Object)

        ' If the shape cannot be converted to an element, the shape is still updated so the host
        ' refresh happens, but no parameters, properties or BOM fields are touched.
        m_cIZElement = Utils.XformShapeToIZElement(objShape)

        If m_cIZElement Is Nothing Then
            objShape.update()
            Exit Sub
        End If

        m_objShape = objShape

        Debug.Print(m_cIZElement.Name)

        Call SetPostUpdateEvent(objShape)

        'Reading data and storing them as script variables.
        Call GetData(objShape)

        'Updating the size of parts
        Dim arrParamCollection As New ArrayList
        ' The list is filled once and walked twice below: first for size-box expressions, then to
        ' write custom properties.
        Call Utils.GetParamsInShape(objShape, arrParamCollection, True)

        Dim cParamCollection As Object
        Dim iIndex As Integer

        Dim uParamsCount As Integer
        Dim lJ As Integer
        Dim lParamExpression As Long
        Dim strExpressionText As String

        For iIndex = 0 To arrParamCollection.Count - 1
            cParamCollection = arrParamCollection(iIndex)

            uParamsCount = cParamCollection.NumberOfParameters

            ' Parameters are addressed by position 1 through NumberOfParameters; GetParameterAt
            ' returns the handle the other accessors take.
            For lJ = 1 To uParamsCount

                lParamExpression = cParamCollection.GetParameterAt(lJ)
                ' Trimming and lowercasing let the prefix test and the Select Case ignore case and
                ' spacing, so " SizeBox\Height " becomes "sizebox\height" and then "height".
                strExpressionText = cParamCollection.ParameterExpression(lParamExpression).ToString.Trim.ToLower()

                If strExpressionText.StartsWith("sizebox") = True Then
                    'Cut reference name
                    strExpressionText = strExpressionText.Replace("sizebox\", "")

                    'Find Variables
                    Dim instanceVariables As Object
                    Dim instanceVarValue As Double

                    ' Only the first size-box component of the shape receives values.
                    instanceVariables = objShape.Components(DordaTra.EyeShapeComponentTypes.triSizeBox).Item(1)
                    instanceVarValue = cParamCollection.Parametervalue(lParamExpression)

                    ' A negative m_iNumOfDecimals leaves the value unrounded; with 2, 12.3456
                    ' becomes 12.35. Math.Round rounds midpoints to even by default.
                    If m_iNumOfDecimals >= 0 Then
                        instanceVarValue = System.Math.Round(cParamCollection.Parametervalue(lParamExpression), m_iNumOfDecimals)
                    End If


                    ' Any other name is ignored; an expression starting with "sizebox" but without
                    ' the backslash keeps its prefix and matches no case.
                    Select Case strExpressionText
                        Case "height"
                            instanceVariables.Variable(DordaTra.EyeSizeboxComponentVariables.triHeight).Value = instanceVarValue
                        Case "width"
                            instanceVariables.Variable(DordaTra.EyeSizeboxComponentVariables.triWidth).Value = instanceVarValue
                        Case "length"
                            instanceVariables.Variable(DordaTra.EyeSizeboxComponentVariables.triLength).Value = instanceVarValue
                    End Select
                End If
            Next lJ
        Next iIndex

        Call GetCustomData(m_cIZElement)

        Dim uniqueModelDoc As IZBaseAppOptions
        uniqueModelDoc = m_cIZElement.Application

        Dim iDecimals As Integer
        ' Custom properties are rounded to the application's dialog precision, independent of the
        ' m_iNumOfDecimals used for the size box.
        iDecimals = uniqueModelDoc.General.DialogPrecision

        Dim objCustomPropMgr As IZCustomPropMgr
        objCustomPropMgr = m_cIZElement.CustomProperties(True)


        For iIndex = 0 To arrParamCollection.Count - 1
            cParamCollection = arrParamCollection(iIndex)

            uParamsCount = cParamCollection.NumberOfParameters

            For lJ = 1 To uParamsCount

                lParamExpression = cParamCollection.GetParameterAt(lJ)
                ' The parameter name, not its expression, becomes the property name, so every
                ' parameter is written whether or not it drives the size box.
                strExpressionText = cParamCollection.ParameterName(lParamExpression)

                Dim dblValue As Double

                dblValue = System.Math.Round(cParamCollection.Parametervalue(lParamExpression), iDecimals)

                ' A failure on one property is swallowed so the remaining parameters are still
                ' written.
                Try
                    objCustomPropMgr.AddCustomProp(strExpressionText, dblValue, True)
                Catch ex As Exception
                End Try

            Next lJ
        Next iIndex


        Try

            ' The element is read as an assembly or a part by its type; if a cast or read fails,
            ' any BOM field not yet reached keeps its previous value.
            If m_cIZElement.Type = eZElementType.Z_ELEMENT_ASSEMBLY Then
                Dim cIZAssembly As IZAssembly
                cIZAssembly = m_cIZElement

                m_strDescription = cIZAssembly.BOMDescription
                m_strPartNumber = cIZAssembly.BOMPartNumber
                m_bAddToBOM = cIZAssembly.IncludedInBOM

            Else
                Dim cIZPart As IZPart
                cIZPart = m_cIZElement
                m_strDescription = cIZPart.BOMDescription
                m_strPartNumber = cIZPart.BOMPartNumber
                m_bAddToBOM = cIZPart.IncludedInBOM
            End If

        Catch ex As Exception

        End Try

        Call SetBOMInformations(False)

        ' The shape is updated only after the size-box variables and properties above are written.
        objShape.update()

        arrParamCollection.Clear()
        arrParamCollection = Nothing

    End Sub

    Public Sub DblClick(ByVal objShape As Object, ByVal x As Long, ByVal Y As Long)

        Dim cIPROLic As New IPROMain.IPROLic

        Dim lngRes As Long
        Dim lngKey As Long
        Dim bUpdateAllowed As Boolean


        lngRes = 0
        lngKey = 0
        bUpdateAllowed = False
        Dim obj As Object
        Dim cIZBaseApp As IZBaseApp = Nothing
        Dim iPID As Integer
        Dim dialogWindows As IPROGetICOpenDialogs.GetICOpenWindows

        obj = objShape.application
        ' The host application is first looked up as ZIronCADApp; the ZInovateApp lookup runs only
        ' if that left nothing. Failed late-bound lookups are swallowed.
        Try
            cIZBaseApp = obj.ZIronCADApp
        Catch ex As Exception
        End Try
        Try
            If cIZBaseApp Is Nothing Then
                cIZBaseApp = obj.ZInovateApp
            End If

        Catch ex As Exception
        End Try

        iPID = cIZBaseApp.GetProcessID
        dialogWindows = New GetICOpenWindows
        ' Editing is skipped entirely while the host process reports an open dialog.
        If dialogWindows.AreAllDialogsClosed(iPID) = False Then
            Exit Sub
        End If


        ' Add-in builds accept executable or trial authorization with messages allowed; otherwise
        ' the license file in the application folder is checked silently and accepted only when
        ' the result minus the returned key equals the fixed constant.
        If cIPROLic.IsIronCADAddinVersion = True Then
            cIPROLic.SilentMode = False
            Select Case cIPROLic.VerifyIronCADAddInLicense(cIZBaseApp)
                Case IPROMain.IPROLic.LicenseAddinType.VSV_EXE_AUTHORIZED, IPROMain.IPROLic.LicenseAddinType.VSV_TRIAL_AUTHORIZED
                    bUpdateAllowed = True
            End Select

        Else

            'Verifica della licenza
            cIPROLic.SilentMode = True
            lngRes = cIPROLic.verifyLicense(Utils.GetAppFolder & "\IronPROXT.lic", , lngKey)

            If (lngRes - lngKey) <> 15061985 Then
                'Tentativo di violazione
                bUpdateAllowed = False
            Else
                bUpdateAllowed = True

            End If
        End If

        ' On refusal the method returns before any m_ field is changed.
        If bUpdateAllowed = False Then
            Exit Sub
        End If


        m_objShape = objShape
        m_cIZBaseApp = cIZBaseApp

        'Reading data and storing them as script variables.
        m_bAutoredState = objShape.AuthoredState

        m_cIZElement = Utils.XformShapeToIZElement(m_objShape)


        'Inizializzazione della parameter collection.
        m_cParamArray = New ArrayList
        ' A fresh list replaces m_cParamArray on each edit; TerminateClass releases it.
        Call Utils.GetParamsInShape(m_objShape, m_cParamArray, True)

        Try
            If m_cIZElement.Type = eZElementType.Z_ELEMENT_ASSEMBLY Then
                Dim iZASM As IZAssembly

                iZASM = CType(m_cIZElement, IZAssembly)

                m_strPartNumber = iZASM.BOMPartNumber
                m_strDescription = iZASM.BOMDescription
                m_bAddToBOM = iZASM.IncludedInBOM

            Else
                Dim cIZPart As IZPart

                cIZPart = CType(m_cIZElement, IZPart)

                m_strPartNumber = cIZPart.BOMPartNumber
                m_strDescription = cIZPart.BOMDescription
                m_bAddToBOM = cIZPart.IncludedInBOM
            End If

        Catch ex As Exception

        End Try

        Call GetData(m_objShape)

        Call GetCustomData(m_cIZElement)

        ' The dialog gets the host main window as owner through its window handle, OnEdit True to
        ' mark an edit, and this instance to read the m_ fields filled above.
        Dim dlg As New dlgSelectComponent

        obj = objShape.application
        Dim hWnd As Integer
        hWnd = obj.hwnd
        Dim ownerWindow As Win32HWNDWrapper

        ownerWindow = New Win32HWNDWrapper(hWnd)
        dlg.OnEdit = True
        dlg.IPROActions = Me
        dlg.Show(ownerWindow)

    End Sub

    Public Sub DropHook(ByVal objShape As Object, ByVal pDragDropHook As Object)

        Dim cIPROLic As New IPROMain.IPROLic

        Dim lngRes As Long
        Dim lngKey As Long
        Dim bUpdateAllowed As Boolean

        lngRes = 0
        lngKey = 0
        bUpdateAllowed = False

        Dim obj As Object

        obj = objShape.application
        Try
            ' Unlike DblClick, the resolved application is stored directly in m_cIZBaseApp.
            m_cIZBaseApp = obj.ZIronCADApp
        Catch ex As Exception
        End Try
        Try
            If m_cIZBaseApp Is Nothing Then
                m_cIZBaseApp = obj.ZInovateApp
            End If

        Catch ex As Exception
        End Try

        Dim iPID As Integer
        iPID = m_cIZBaseApp.GetProcessID
        Dim dialogWindows As IPROGetICOpenDialogs.GetICOpenWindows
        dialogWindows = New GetICOpenWindows
        ' A dropped shape is deleted rather than left in the scene when a host dialog is open, and
        ' again below when the license check fails.
        If dialogWindows.AreAllDialogsClosed(iPID) = False Then
            Dim editUtils As SceneUtils
            editUtils = New SceneUtils
            editUtils.DeleteShape(objShape)
            Exit Sub
        End If

        If cIPROLic.IsIronCADAddinVersion = True Then
            cIPROLic.SilentMode = False

            Select Case cIPROLic.VerifyIronCADAddInLicense(m_cIZBaseApp)
                Case IPROMain.IPROLic.LicenseAddinType.VSV_EXE_AUTHORIZED, IPROMain.IPROLic.LicenseAddinType.VSV_TRIAL_AUTHORIZED
                    bUpdateAllowed = True
            End Select
        Else

            'Verifica della licenza
            cIPROLic.SilentMode = False
            ' Unlike DblClick, this file check runs with SilentMode False.
            lngRes = cIPROLic.verifyLicense(Utils.GetAppFolder & "\IronPROXT.lic", , lngKey)

            If (lngRes - lngKey) <> 15061985 Then
                'Tentativo di violazione
                bUpdateAllowed = False
            Else
                bUpdateAllowed = True

            End If

        End If


        If bUpdateAllowed = False Then
            Dim cSceneUtils As New SceneUtils
            cSceneUtils.DeleteShape(objShape)
            cSceneUtils = Nothing
            Exit Sub
        End If


        m_objShape = objShape
        m_objHitShape = Nothing

        Dim objDragDropHook As Object
        objDragDropHook = pDragDropHook

        ' HitElement is what the shape was dropped onto; when present, its part's instance shape
        ' and element become the hit target, otherwise m_objHitShape stays Nothing.
        If objDragDropHook.HitElement Is Nothing Then
        Else
            Dim objThing As Object
            Dim objShapeInfo As Object

            objThing = objDragDropHook.HitElement.part(True)
            objShapeInfo = objThing.instanceshape
            m_objHitShape = objShapeInfo
            m_cIZHitElement = Utils.XFormTShapeToIZElement(m_cIZBaseApp.ActiveDoc, objThing)
        End If


        ' New drops are marked as included in the BOM both in the field and on the element; a
        ' Nothing element leaves only the field set.
        m_bAddToBOM = True

        m_cIZElement = Utils.XformShapeToIZElement(m_objShape)

        If m_cIZElement Is Nothing Then
        ElseIf m_cIZElement.Type = eZElementType.Z_ELEMENT_ASSEMBLY Then

            Dim iZASM As IZAssembly

            iZASM = CType(m_cIZElement, IZAssembly)

            iZASM.IncludedInBOM = True

        Else

            Dim cIZPart As IZPart

            cIZPart = CType(m_cIZElement, IZPart)

            cIZPart.IncludedInBOM = True

        End If


        'Inizializzazione della parameter collection.
        m_cParamArray = New ArrayList

        ' m_strOrgParams is reset to a single entry before GetOriginalParams refills it from the
        ' new parameter list.
        ReDim m_strOrgParams(0)
        Call Utils.GetParamsInShape(m_objShape, m_cParamArray, True)

        GetOriginalParams()

        m_bRecordNotFound = False

        Dim strLabel As String

        strLabel = ""

        If m_objHitShape Is Nothing Then

        Else

            ' Data is read from the hit shape, not the dropped one, so the target seeds the new
            ' component.
            GetData(m_objHitShape)
            Dim strNormativa As String

            ' The norm falls back from the hit shape to the saved registry setting and then to
            ' "UNI"; an empty hit value with no saved setting gives "UNI".
            strNormativa = GetNormativa(m_objHitShape)
            If strNormativa = "" Then

                strNormativa = GetSetting("IronPROXT-MelneTo", "Norma", "Name", "")

                If strNormativa = "" Then
                    strNormativa = "UNI"
                End If

            End If

            m_strNormaDir = strNormativa

        End If


        Call UpdateDataInfo()
        Dim myTimer As System.Windows.Forms.Timer

        ' A WinForms timer fires from the UI message loop after this handler returns, so the
        ' parameter update and dialog run once the drop is complete.
        myTimer = New System.Windows.Forms.Timer
        AddHandler myTimer.Tick, AddressOf OnTimedEvent
        ' Adjust the value in Interval to set the duration.
        myTimer.Interval = 150
        myTimer.Enabled = True


    End Sub


    Private Sub OnTimedEvent(ByVal source As Object, ByVal e As EventArgs)
        Dim myTimer As System.Windows.Forms.Timer

        myTimer = CType(source, System.Windows.Forms.Timer)
        ' Use the Enabled property to stop the timer.
        myTimer.Enabled = False


        Dim bRes As Boolean
        Dim strMessage As String = ""


        ' The update is tried with True first; if it fails, parameters are reset and it is retried
        ' with False.
        bRes = UpdateShapeParamsReadingData(True, strMessage)

        If bRes = False Then
            ResetParameters()

            strMessage = ""
            bRes = UpdateShapeParamsReadingData(False, strMessage)
        End If

        m_objShape.page.update()
        Dim strRes As Object

        ' DropBehavior 0, the default, always opens the dialog; 1 opens it only when the drop hit
        ' nothing; any other value never opens it.
        strRes = Val(GetSetting("IronPROXT-MelneTo", "Dialog", "DropBehavior", "0"))

        If strRes = 0 Or (strRes = 1 And m_objHitShape Is Nothing) Then

            Dim dlg As New dlgSelectComponent
            Dim obj As Object
            Dim hWnd As Integer


            obj = m_objShape.application
            hWnd = obj.hwnd
            Dim ownerWindow As Win32HWNDWrapper

            ownerWindow = New Win32HWNDWrapper(hWnd)

            ' OnEdit False marks a new placement, unlike the edit opened by DblClick.
            dlg.OnEdit = False
            dlg.IPROActions = Me

            dlg.Show(ownerWindow)
        End If

    End Sub


    Public Sub UpdateData()

        'Reading data and storing them as script variables.

        Call GetData(m_objShape)

    End Sub

    ' Releases memory
    Public Sub TerminateClass()

        ' A second call finds the list already Nothing and does nothing.
        If m_cParamArray Is Nothing Then
        Else
            m_cParamArray.Clear()
            m_cParamArray = Nothing
        End If

    End Sub


End Class
