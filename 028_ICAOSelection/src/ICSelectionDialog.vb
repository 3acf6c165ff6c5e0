' Drives a modeless selection prompt over a page object. Show builds either a custom dialog
' created from a program ID or the built-in frmSelectionForm, sets the page's selection context,
' starts a TimerUtils timer and displays the window. While it runs, TimerProcedure is called on
' each tick: it reads the page's current selection, checks its count and shape type against an
' ICSelectionInfo, and enables or disables the OK/Finish command. Finish and Cancel, from the
' built-in form's events or from the custom dialog, both go through OnCommand, which pauses the
' timer, hides the window and invokes the callback. The callback's return value decides whether
' the dialog comes back or is torn down. Set the properties before Show, because Show and
' ApplyDialogProperties read them from the fields.
Option Strict Off
Option Explicit On

Imports CX_ICAOCommon
Imports DordaTra

Partial Public Class ICSelectionDialog

    ''' <summary>
    ''' Key this instance uses with TimerUtils.PauseTimer, ResumeTimer and RemoveTimer; it is read
    ''' back through the ID property.
    ''' </summary>
    Private m_lDialogID As Integer
    Public Enum ICCallbackResults
        ICCallback_OK
        ICCallback_FAILED
    End Enum

    ''' <summary>
    ''' Codes passed as the first argument to InvokeCallback: HandleError sends CALLBACK_ERROR with
    ''' the error number, and OnCommand sends CALLBACK_FINISH or CALLBACK_CANCEL with 0.
    ''' </summary>
    Const CALLBACK_ERROR As Short = 0
    Const CALLBACK_FINISH As Short = 1
    Const CALLBACK_CANCEL As Short = 2

#Region "Form Properties"

    Friend Property ID() As Integer
        Get
            ID = m_lDialogID
        End Get
        Set(ByVal Value As Integer)
            m_lDialogID = Value
        End Set
    End Property
    ''' <summary>
    ''' When True (the constructor's default), HandleError reports a failure through InvokeCallback
    ''' before clearing the callback data; when False the dialog just closes.
    ''' </summary>
    Public Property NotifyOnError() As Boolean
        Get
            NotifyOnError = m_bNotifyOnError
        End Get
        Set(ByVal Value As Boolean)
            m_bNotifyOnError = Value
        End Set
    End Property


    Public Property Caption() As String
        Get
            Caption = m_strFormCaption
        End Get
        Set(ByVal Value As String)
            m_strFormCaption = Value
        End Set
    End Property

    ''' <summary>
    ''' Besides storing the text, the setter recounts m_lngMessageLines, starting at 1 and adding
    ''' one per carriage-return character; ApplyDialogProperties uses that count to size the form.
    ''' For example "Pick a face" &amp; vbCr &amp; "then Finish" gives 2.
    ''' </summary>
    Public Property Message() As String
        Get
            Message = m_strFormMessage
        End Get
        Set(ByVal Value As String)
            Dim lngCounter As Integer
            Dim strChar As String

            m_strFormMessage = Value
            m_lngMessageLines = 1
            For lngCounter = 1 To Len(m_strFormMessage)
                strChar = Mid(m_strFormMessage, lngCounter, 1)
                If strChar = vbCrLf Or strChar = vbCr Then m_lngMessageLines = m_lngMessageLines + 1
            Next

        End Set
    End Property

    ''' <summary>
    ''' Late-bound page object. TimerProcedure calls its SelectedItems with a filter value on each
    ''' tick, and SetSelectionContext and OnCommand write its SelectionContext, so it must be set
    ''' before Show.
    ''' </summary>
    Public Property Page() As Object
        Get
            Page = m_objPage
        End Get
        Set(ByVal Value As Object)
            m_objPage = Value
        End Set
    End Property

    Public Property CallbackObject() As String
        Get
            CallbackObject = m_strCallbackClass
        End Get
        Set(ByVal Value As String)
            m_strCallbackClass = Value
        End Set
    End Property

    Public Property CallbackData() As Object
        Get
            CallbackData = m_objDataObject
        End Get
        Set(ByVal Value As Object)
            m_objDataObject = Value
        End Set
    End Property

    ''' <summary>
    ''' Read only by ApplyDialogProperties for the built-in form's Cancel button; the custom dialog
    ''' path does not read it.
    ''' </summary>
    Public Property EnableCancel() As Boolean
        Get
            EnableCancel = m_bEnableCancel
        End Get
        Set(ByVal Value As Boolean)
            m_bEnableCancel = Value
        End Set
    End Property

    ''' <summary>
    ''' Rules read on every timer tick; TimerProcedure uses this object without a Nothing check, so
    ''' an unset value raises an error there, which goes to HandleError and closes the dialog.
    ''' </summary>
    Public Property SelectionParameters() As ICSelectionInfo
        Get
            SelectionParameters = m_cSelectionInfo
        End Get
        Set(ByVal Value As ICSelectionInfo)
            m_cSelectionInfo = Value
        End Set
    End Property

    Public Property InProcessCallback() As Boolean
        Get
            InProcessCallback = m_bInProcCallback
        End Get
        Set(ByVal Value As Boolean)
            m_bInProcCallback = Value
        End Set
    End Property

    ''' <summary>
    ''' Program ID that Show passes to CreateObject when UsingCustomDialog is True; if creation
    ''' fails, Show sets UsingCustomDialog back to False and uses the built-in form.
    ''' </summary>
    Public Property CustomDialogProgramID() As String
        Get
            CustomDialogProgramID = m_szCustomDlgProgramID
        End Get
        Set(ByVal Value As String)
            m_szCustomDlgProgramID = Value
        End Set
    End Property

    Public Property UsingCustomDialog() As Boolean
        Get
            UsingCustomDialog = m_bUseCustomDialog
        End Get
        Set(ByVal Value As Boolean)
            m_bUseCustomDialog = Value
        End Set
    End Property
#End Region

#Region "Module Level Vars"
    ''' <summary>
    ''' Declared WithEvents so its FinishClicked and CancelClicked events reach the handlers at the
    ''' end of the class; it stays Nothing while a custom dialog is in use.
    ''' </summary>
    Private WithEvents m_cFormInstance As frmSelectionForm
    Private m_strFormCaption As String = ""
    Private m_strFormMessage As String = ""
    Private m_bEnableCancel As Boolean = True
    Private m_bInProcCallback As Boolean
    Private m_bNotifyOnError As Boolean
    Private m_objPage As Object = Nothing
    Private m_cSelectionInfo As ICSelectionInfo
    ''' <summary>
    ''' Collection returned by the page on the latest tick; its Count and Item(1..Count) drive the
    ''' checks.
    ''' </summary>
    Private m_objSelectedItems As Object
    Private m_strCallbackClass As String = ""
    Private m_objDataObject As Object = Nothing
    Private m_bUseCustomDialog As Boolean
    Private m_szCustomDlgProgramID As String
    Private m_pCustomDlg As ICCustomDlgInterface
    ''' <summary>
    ''' Line count derived from Message, at least 1; ApplyDialogProperties turns it into form,
    ''' button and label geometry.
    ''' </summary>
    Private m_lngMessageLines As Integer
#End Region

    ''' <summary>
    ''' Defaults: error notification and in-process callback on, built-in form, one message line, ID
    ''' 0.
    ''' </summary>
    Public Sub New()
        m_cFormInstance = Nothing
        m_lngMessageLines = 1
        m_bNotifyOnError = True
        m_bInProcCallback = True
        m_bUseCustomDialog = False
        m_szCustomDlgProgramID = String.Empty
        m_pCustomDlg = Nothing
        m_lDialogID = 0
    End Sub

    ''' <summary>
    ''' Each tick recomputes bAllowOK from a False start, so the button state follows the current
    ''' selection; any error raised here jumps to TimerError, and HandleError then closes the
    ''' dialog.
    ''' </summary>
    Friend Sub TimerProcedure()
        '=== Used to enable / disable the finish button
        Dim lngNumSelected As Integer
        Dim lngCount As Integer
        Dim vntArg As Object
        Dim lngType As Integer
        Dim lngSelectedType As Integer
        Dim bAllowOK As Boolean = False
        Dim bShapesOK As Boolean

        On Error GoTo TimerError


        ' Face and solid sub-element types only need a count check; Shape and TreeShape below also
        ' get a per-item type check. Any other SelectedObjectType value leaves bAllowOK False, so
        ' Finish stays disabled.
        If m_cSelectionInfo.SelectedObjectType = ICSelectionInfo.ICSelectedObjectTypes.ICSelectedObject_Face _
            Or m_cSelectionInfo.SelectedObjectType = ICSelectionInfo.ICSelectedObjectTypes.ICSelectedObject_SolidEdges _
            Or m_cSelectionInfo.SelectedObjectType = ICSelectionInfo.ICSelectedObjectTypes.ICSelectedObject_SolidFaces _
            Or m_cSelectionInfo.SelectedObjectType = ICSelectionInfo.ICSelectedObjectTypes.ICSelectedObject_SolidVertices Then

            ' Translates the object type to the numeric filter passed to SelectedItems: the three
            ' solid types keep their own enum value (4, 8, 16), while Face, whose enum value is 1,
            ' becomes 2.
            Select Case m_cSelectionInfo.SelectedObjectType
                Case ICSelectionInfo.ICSelectedObjectTypes.ICSelectedObject_Face
                    lngSelectedType = 2
                Case ICSelectionInfo.ICSelectedObjectTypes.ICSelectedObject_SolidEdges
                    lngSelectedType = 8
                Case ICSelectionInfo.ICSelectedObjectTypes.ICSelectedObject_SolidFaces
                    lngSelectedType = 4
                Case ICSelectionInfo.ICSelectedObjectTypes.ICSelectedObject_SolidVertices
                    lngSelectedType = 16
            End Select

            m_objSelectedItems = m_objPage.SelectedItems(lngSelectedType)
            If Not m_objSelectedItems Is Nothing Then
                lngNumSelected = m_objSelectedItems.Count
                ' With AllowedToSelectMore False the count must equal NumberOfItems exactly; with
                ' True it is a minimum. For NumberOfItems = 2, a selection of 3 passes only in the
                ' second case.
                If m_cSelectionInfo.AllowedToSelectMore = False Then
                    If lngNumSelected = m_cSelectionInfo.NumberOfItems Then
                        bAllowOK = True
                    End If
                ElseIf m_cSelectionInfo.AllowedToSelectMore = True Then
                    If lngNumSelected >= m_cSelectionInfo.NumberOfItems Then
                        bAllowOK = True
                    End If
                End If
            End If
        ElseIf m_cSelectionInfo.SelectedObjectType = ICSelectionInfo.ICSelectedObjectTypes.ICSelectedObject_Shape _
            Or m_cSelectionInfo.SelectedObjectType = ICSelectionInfo.ICSelectedObjectTypes.ICSelectedObject_TreeShape Then
            ' TreeShape reads the tree-shape selection and Shape reads the plain shape selection;
            ' the count rule that follows is the same as above.
            If m_cSelectionInfo.SelectedObjectType = ICSelectionInfo.ICSelectedObjectTypes.ICSelectedObject_TreeShape Then
                m_objSelectedItems = m_objPage.SelectedItems(EyeSelectedItemsTypes.EyeSelectedItems_TreeShapes)
            Else
                m_objSelectedItems = m_objPage.SelectedItems(EyeSelectedItemsTypes.EyeSelectedItems_Shapes)
            End If
            If Not m_objSelectedItems Is Nothing Then
                lngNumSelected = m_objSelectedItems.Count
                If m_cSelectionInfo.AllowedToSelectMore = False Then
                    If lngNumSelected = m_cSelectionInfo.NumberOfItems Then
                        bAllowOK = True
                    End If
                ElseIf m_cSelectionInfo.AllowedToSelectMore = True Then
                    If lngNumSelected >= m_cSelectionInfo.NumberOfItems Then
                        bAllowOK = True
                    End If
                End If
                ' The type filter applies to every Shape selection, but to TreeShape only when
                ' UseShapeFilterForTreeShapes is set. Otherwise bShapesOK stays False, the loop is
                ' skipped, and the count result alone decides.
                If bAllowOK = True Then
                    '=== Check if all of the selected items are of a valid type
                    If (m_cSelectionInfo.SelectedObjectType = ICSelectionInfo.ICSelectedObjectTypes.ICSelectedObject_TreeShape) And (m_cSelectionInfo.UseShapeFilterForTreeShapes = True) Then
                        bShapesOK = True
                    ElseIf m_cSelectionInfo.SelectedObjectType = ICSelectionInfo.ICSelectedObjectTypes.ICSelectedObject_Shape Then
                        bShapesOK = True
                    Else
                        bShapesOK = False
                    End If
                End If

                If bAllowOK = True And bShapesOK = True Then
                    For lngCount = 1 To lngNumSelected
                        If (m_cSelectionInfo.SelectedObjectType = ICSelectionInfo.ICSelectedObjectTypes.ICSelectedObject_TreeShape) Then
                            ' Tree entries are checked through their InstanceShape, plain shapes
                            ' through their own Type.
                            vntArg = m_objSelectedItems.Item(lngCount)
                            lngType = CInt(vntArg.InstanceShape.Type)
                        Else
                            vntArg = m_objSelectedItems.Item(lngCount)
                            lngType = CInt(vntArg.Type)
                        End If
                        ' Maps the page's raw shape type codes to the single-bit
                        ' ICSelectedShapeTypes flags so they can be masked; a code with no Case
                        ' keeps its raw value and is tested as it is. Example: raw 3 becomes Part
                        ' (32).
                        Select Case lngType
                            Case 1 : lngType = ICSelectionInfo.ICSelectedShapeTypes.ICSelectedShape_Assembly
                            Case 2 : lngType = ICSelectionInfo.ICSelectedShapeTypes.ICSelectedShape_Facet
                            Case 3 : lngType = ICSelectionInfo.ICSelectedShapeTypes.ICSelectedShape_Part
                            Case 4 : lngType = ICSelectionInfo.ICSelectedShapeTypes.ICSelectedShape_Sweep
                            Case 5 : lngType = ICSelectionInfo.ICSelectedShapeTypes.ICSelectedShape_Extrude
                            Case 6 : lngType = ICSelectionInfo.ICSelectedShapeTypes.ICSelectedShape_Spin
                            Case 7 : lngType = ICSelectionInfo.ICSelectedShapeTypes.ICSelectedShape_Loft
                            Case 8 : lngType = ICSelectionInfo.ICSelectedShapeTypes.ICSelectedShape_Brep
                            Case 9 : lngType = ICSelectionInfo.ICSelectedShapeTypes.ICSelectedShape_Profile
                            Case 12 : lngType = ICSelectionInfo.ICSelectedShapeTypes.ICSelectedShape_Complex
                            Case 14 : lngType = ICSelectionInfo.ICSelectedShapeTypes.ICSelectedShape_SheetMetalBend
                            Case 11 : lngType = ICSelectionInfo.ICSelectedShapeTypes.ICSelectedShape_SheetMetalExtrude
                            Case 13 : lngType = ICSelectionInfo.ICSelectedShapeTypes.ICSelectedShape_SheetMetalForm
                        End Select
                        ' The first item that fails the mask disables Finish and stops the loop,
                        ' so one wrong shape in the selection is enough to block it.
                        If IsShapeTypeValid(lngType) = False Then
                            bAllowOK = False
                            Exit For
                        End If
                    Next lngCount
                End If
            End If
        End If


        ' The result goes to whichever dialog Show created; Show has already reset
        ' m_bUseCustomDialog to False if the custom dialog could not be created.
        If m_bUseCustomDialog Then
            m_pCustomDlg.SetCommandEnabled(ICCustomDlgInterface.ICSelectionCommands.ICSelectionCommand_OK, bAllowOK)
        Else
            m_cFormInstance.cmdFinish.Enabled = bAllowOK
        End If

        On Error GoTo 0
' Normal execution also falls through this label; the Err.Number test means HandleError runs only
' after an error was raised above.
TimerError:
        If Err.Number Then
            HandleError(Err.Number)
        End If

    End Sub

    ''' <summary>
    ''' Tears the dialog down after a timer error. It stops the timer first so no further ticks
    ''' arrive, closes whichever window is in use, optionally reports the error number with
    ''' CALLBACK_ERROR, then drops the callback data. lngDialog is reused: it holds the timer key
    ''' first and the callback code after.
    ''' </summary>
    Private Sub HandleError(ByRef lngErrorNumber As Integer)
        Dim lngDialog As Integer

        lngDialog = ID

        TimerUtils.RemoveTimer(lngDialog)
        If m_bUseCustomDialog = True Then
            m_pCustomDlg.Unload()
        Else
            m_cFormInstance.Close()
        End If

        If m_bNotifyOnError Then
            lngDialog = CALLBACK_ERROR
            InvokeCallback(lngDialog, lngErrorNumber)
        End If

        m_objDataObject = Nothing

    End Sub

    ''' <summary>
    ''' True when the flag shares any bit with the TypeOfSelectedShapes mask. With the mask Part Or
    ''' Assembly (96), Part (32) gives 32 and so True, while Extrude (2) gives 0 and so False; with
    ''' the default Any mask every mapped flag passes.
    ''' </summary>
    Private Function IsShapeTypeValid(ByRef lngShapeType As Integer) As Boolean
        Return CBool(m_cSelectionInfo.TypeOfSelectedShapes And lngShapeType)
    End Function


    ''' <summary>
    ''' Pushes the stored properties into the built-in form and sizes it from the message line
    ''' count; Finish starts disabled until a timer tick enables it.
    ''' </summary>
    Private Sub ApplyDialogProperties()
        Dim lngHgt As Integer


        m_cFormInstance.Text = m_strFormCaption
        m_cFormInstance.lblMessage.Text = m_strFormMessage
        m_cFormInstance.cmdCancel.Enabled = m_bEnableCancel
        m_cFormInstance.cmdFinish.Enabled = False

        ' Each extra message line adds 13 to the form height, the button top and the label height.
        ' For 3 lines: form height 83 + 2*13 = 109, buttons at 25 + 26 = 51, label 13 * 3 = 39.
        lngHgt = 83 + (m_lngMessageLines - 1) * 13
        m_cFormInstance.Height = lngHgt

        lngHgt = 25 + (m_lngMessageLines - 1) * 13
        m_cFormInstance.cmdFinish.Top = lngHgt
        m_cFormInstance.cmdCancel.Top = lngHgt

        lngHgt = 13 * m_lngMessageLines
        m_cFormInstance.lblMessage.Height = lngHgt

    End Sub


    ''' <summary>
    ''' The window object is created before the timer starts, because TimerProcedure writes to it on
    ''' each tick. The later Left, Top, Show and Handle calls are late-bound through an Object under
    ''' Option Strict Off, so the same calls work on either dialog type.
    ''' </summary>
    Public Sub Show()
        Dim vntDlgObject As Object

        If m_bUseCustomDialog Then
            ' Create the custom dialog
            On Error Resume Next
            m_pCustomDlg = CreateObject(m_szCustomDlgProgramID)
            If Err.Number <> 0 Or m_pCustomDlg Is Nothing Then
                m_bUseCustomDialog = False
            Else
                m_pCustomDlg.Initialize(Me)
            End If
            On Error GoTo 0
        End If

        ' This tests m_pCustomDlg rather than the flag, so the built-in form is built whenever no
        ' custom dialog object exists.
        If (m_pCustomDlg Is Nothing) Then
            m_cFormInstance = New frmSelectionForm
            ApplyDialogProperties()
        End If

        TimerUtils.StartTimer(Me)

        If m_bUseCustomDialog Then
            vntDlgObject = m_pCustomDlg
        Else
            vntDlgObject = m_cFormInstance
        End If
        SetSelectionContext()

        vntDlgObject.Left = 0
        vntDlgObject.Top = 0

        vntDlgObject.Show()
        TimerUtils.SetWindowPos(vntDlgObject.Handle(), -1, 0, 0, 0, 0, 3)
        vntDlgObject = Nothing

    End Sub

    ''' <summary>
    ''' Sets the page's selection context to match the requested object type. Shape, TreeShape and
    ''' any unlisted type leave it at 0. An error while assigning it is ignored, so it does not stop
    ''' Show; with no SelectionParameters the page is left untouched.
    ''' </summary>
    Private Sub SetSelectionContext()

        Dim eContext As EyePageSelectionContexts = 0
        If Not m_cSelectionInfo Is Nothing Then

            Select Case m_cSelectionInfo.SelectedObjectType
                Case ICSelectionInfo.ICSelectedObjectTypes.ICSelectedObject_Face, ICSelectionInfo.ICSelectedObjectTypes.ICSelectedObject_SolidFaces
                    eContext = EyePageSelectionContexts.EyePageSelectionContext_Faces
                Case ICSelectionInfo.ICSelectedObjectTypes.ICSelectedObject_SolidEdges
                    eContext = EyePageSelectionContexts.EyePageSelectionContext_SolidEdges
                Case ICSelectionInfo.ICSelectedObjectTypes.ICSelectedObject_SolidVertices
                    eContext = EyePageSelectionContexts.EyePageSelectionContext_SolidVertices
                Case ICSelectionInfo.ICSelectedObjectTypes.ICSelectedObject_Shape, ICSelectionInfo.ICSelectedObjectTypes.ICSelectedObject_Face Or ICSelectionInfo.ICSelectedObjectTypes.ICSelectedObject_Shape
                    ' Nothing to do for now
            End Select

            On Error Resume Next
            m_objPage.SelectionContext = eContext
            On Error GoTo 0
        End If

    End Sub

    ''' <summary>
    ''' Common path for OK and Cancel from either dialog. The timer is paused and the window hidden,
    ''' so no tick changes the button while InvokeCallback runs. Both cases pass the command code
    ''' first and 0 second. A nonzero return keeps the dialog alive; zero ends it.
    ''' </summary>
    Public Sub OnCommand(ByVal CommandID As ICCustomDlgInterface.ICSelectionCommands)

        Dim lngReturn As Integer
        Dim lngSourceDlg As Integer
        Dim lngParam As Integer

        lngSourceDlg = ID
        TimerUtils.PauseTimer(lngSourceDlg)
        If m_bUseCustomDialog = True Then
            m_pCustomDlg.Visible = False
        Else
            m_cFormInstance.Visible = False
        End If

        Select Case CommandID
            Case ICCustomDlgInterface.ICSelectionCommands.ICSelectionCommand_OK
                lngSourceDlg = CALLBACK_FINISH
                lngParam = 0
                lngReturn = InvokeCallback(lngSourceDlg, lngParam)

            Case ICCustomDlgInterface.ICSelectionCommands.ICSelectionCommand_Cancel
                lngParam = CALLBACK_CANCEL
                lngSourceDlg = 0
                lngReturn = InvokeCallback(lngParam, lngSourceDlg)
        End Select

        ' Reapplying properties lets a callback change Caption or Message before the form
        ' reappears, and it disables Finish again until the next tick re-evaluates the selection.
        If lngReturn Then
            If m_bUseCustomDialog = False Then
                ApplyDialogProperties()
            End If

            If m_bUseCustomDialog = True Then
                m_pCustomDlg.Visible = True
            Else
                m_cFormInstance.Visible = True
            End If
            lngSourceDlg = ID
            TimerUtils.ResumeTimer(lngSourceDlg)
        Else
            ' Final teardown: the timer is removed, the window closed and released, the callback
            ' data dropped, and the page's selection context reset to None.
            lngSourceDlg = ID
            TimerUtils.RemoveTimer(lngSourceDlg)
            If m_bUseCustomDialog Then
                m_pCustomDlg.Unload()
                m_pCustomDlg = Nothing
            Else
                m_cFormInstance.Close()
                m_cFormInstance = Nothing
            End If
            m_objDataObject = Nothing
            m_objPage.SelectionContext = EyePageSelectionContexts.EyePageSelectionContext_None
        End If

    End Sub

    ''' <summary>
    ''' The built-in form's buttons are routed into OnCommand so both dialog types share one path.
    ''' </summary>
    Private Sub m_cFormInstance_CancelClicked() Handles m_cFormInstance.CancelClicked
        OnCommand(ICCustomDlgInterface.ICSelectionCommands.ICSelectionCommand_Cancel)
    End Sub

    Private Sub m_cFormInstance_FinishClicked() Handles m_cFormInstance.FinishClicked
        OnCommand(ICCustomDlgInterface.ICSelectionCommands.ICSelectionCommand_OK)
    End Sub
End Class
