Option Strict Off
Option Explicit On

Imports DordaTra
Imports interop
Imports ICAOCommon

Imports System.Runtime.InteropServices

<Guid("D6C76B7F-6028-43db-99B8-97D9E00825A5"), ClassInterface(ClassInterfaceType.None), ProgId("MelneTo.MelneToActions")> _
Partial Public Class MelneToActions
    '
    ' Local Variables
    '
    Private Property m_strMatNAME As Object
    Private m_objPage As Object
    Private m_cIZBaseApp As ValvaVik.IZBaseApp           'IRONCAD Session Object
    Private m_objShape As Object                             'Shape Object in Window
    Private m_objHitShape As Object
    Private m_cIZElement As ValvaVik.IZElement           'Shape Element in Window
    Private m_cIZHitElement As ValvaVik.IZElement
    ''' <summary>
    ''' This holds the values read by GetOriginalParams and is resized before each new read.
    ''' </summary>
    Private m_strOrgParams() As String                       'Saves original Value of PartNumber and Description
    Private m_cParamArray As ArrayList
    Private m_cHitParamArray As ArrayList                    'Pointer to parameter in part
    Private m_bAddToBOM As Boolean                           'Flag to set/unset "include in BOM"
    Private m_iAutoPartNumber As Integer                     'Flag to set Autonumbering on PartNumber
    Private m_dblDensity As Double                           'Density fo the material
    Private m_iPartNameMode As Integer                       'Type of Part Name (PartNumber or Description)
    Private m_strDataFile As String
    Private m_strFileMaterial As String
    Private m_strMatCode As String                           'Material Part Number
    Private m_iIDType As Integer
    Private m_strPartNumber As String                        'Part Number after the Dialog
    Private m_strDescription As String                       'Description after the Dialog
    Private m_strDescrType As String
    Private m_strPNSchema As String                          'Schema for Automatic PartNumber Generator
    Private m_strDescrSchema As String                       'Schema for Automatic Description Generator
    Private m_strGridPartNumber As String                    'PartNumber used to select the correct record in CSV
    Private m_strMainKey As String                           'Key code for Alioth-Link
    Private m_strSubKey1 As String                           ' "
    Private m_strSubKey2 As String                           ' "
    Private m_strSubKey3 As String                           ' "
    Private m_tDCustoms() As tCustomData                     ' Structure for custom data
    Private m_strNormaDir As String               ' Directory for Normative libraries
    Private m_bAutoredState As Boolean                       ' Flag for Autored State
    Private m_bIsConnected As Boolean                        ' Flag for Connection State
    Private m_bRecordNotFound As Boolean                     ' Flag to say Record was not found
    Private m_iNumOfDecimals As Integer                      'Number of decimal to round
    Private m_bPlacedOnWire As Boolean                       'Flag to say part is placed on wire
    Private m_cIZWireElement As ValvaVik.IZElement       ' Wire where to place the part
    ''' <summary>
    ''' This is the wire index where replacement starts.
    ''' </summary>
    Private m_iStartWireIndex As Integer                     ' Replacement Point
    Private m_dblFirstTubeLength As Double                   ' Lenght of First Tube Section
    Private m_iUnit As UnitUtils.ICUnit                       ' Unit of Measure of IRONCAD Document

#Region "Constructor and Identifiers for MelneTo COM Object"

    ''' <summary>
    ''' A public parameterless constructor is needed so COM clients can create the class through its
    ''' ProgId. It loads no shape data.
    ''' </summary>
    Public Sub New()
         End Sub

    ' Constructor that creates class for an object that's selected
    Public Sub New(ByVal objShapePart As Object)
        MyBase.New()

        ' The shape is stored before GetData reads it. On failure it is reset to Nothing, so a
        ' Nothing Shape marks an invalid selection.
        m_objShape = objShapePart
        ' Get specific information about a part from the object
        ' IF form returns true THEN do all this ELSE shape is invalid so nullify it
        If GetData(objShapePart) = True Then
            GetBOMInformation()
            ' The element is derived from the shape only when the calls above left it unset, so an
            ' element they supplied is kept.
            If m_cIZElement Is Nothing Then
                m_cIZElement = XformShapeToIZElement(m_objShape)
            End If

        Else
            m_objShape = Nothing
        End If
    End Sub

    ' Constructor that creates class for an object that's selected and with IZElement
    Public Sub New(ByVal cIZElement As ValvaVik.IZElement, ByVal objShapePart As Object)
        MyBase.New()

        ' The given element is kept even when GetData fails. Only the shape is cleared in that
        ' case.
        m_cIZElement = cIZElement
        m_objShape = objShapePart

        ' Get specific information about a part from the object
        ' IF form returns true THEN do all this ELSE shape is invalid so nullify it
        If GetData(objShapePart) = True Then GetBOMInformation() Else m_objShape = Nothing

    End Sub

    ' Constructor that creates class for an object that's selected and with IZBaseApp
    Public Sub New(ByVal cIZBaseApp As ValvaVik.IZBaseApp)
        MyBase.New()

        ' Only the session is stored. Shape, element and BOM fields stay at their defaults until a
        ' drag-drop handler fills them.
        m_cIZBaseApp = cIZBaseApp
    End Sub

#End Region


#Region "Properties of MelneTo COM Object"
    '----------------------------------------------------------------------------------
    'Property FirstWireLength
    'Gives back value of Variable
    '----------------------------------------------------------------------------------
    Public ReadOnly Property FirstWireLength() As Double
        Get
            ' This returns the first tube section length, despite the property name.
            Return m_dblFirstTubeLength
        End Get
    End Property

    '----------------------------------------------------------------------------------
    'Property NumOfDecimal
    'Gives back or set Variable
    '----------------------------------------------------------------------------------
    Public Property NumOfDecimalInLen() As Integer
        Get
            Return m_iNumOfDecimals
        End Get
        Set(ByVal Value As Integer)
            m_iNumOfDecimals = Value
        End Set
    End Property

    '----------------------------------------------------------------------------------
    'Property UnitOfMeasure
    'Gives back or set Variable
    '----------------------------------------------------------------------------------
    Public Property UnitOfMeasure() As UnitUtils.ICUnit
        Get
            Return m_iUnit
        End Get
        Set(ByVal Value As UnitUtils.ICUnit)
            m_iUnit = Value
        End Set
    End Property

    '----------------------------------------------------------------------------------
    'Property IZElement
    'Gives back value of IZElem Object made in this dll
    '----------------------------------------------------------------------------------
    Public ReadOnly Property Element() As ValvaVik.IZElement
        Get
            Return m_cIZElement
        End Get
    End Property

    '----------------------------------------------------------------------------------
    'Property Shape
    'Gives back value of IZElem Object made in this dll
    '----------------------------------------------------------------------------------
    Public ReadOnly Property Shape() As Object
        Get
            Return m_objShape
        End Get
    End Property

    '----------------------------------------------------------------------------------
    'Property ICBaseApp
    'Gives back value of IZElem Object made in this dll
    '----------------------------------------------------------------------------------
    Public ReadOnly Property ICBaseApp() As Object
        Get
            Return m_cIZBaseApp
        End Get
    End Property

    '----------------------------------------------------------------------------------
    'Property HitShape
    'Gives back value of IZElem Object made in this dll
    '----------------------------------------------------------------------------------
    Public ReadOnly Property HitShape() As Object
        Get
            Return m_objHitShape
        End Get
    End Property

    '----------------------------------------------------------------------------------
    'Property HitIZElement
    'Gives back value of IZElem Object made in this dll
    '----------------------------------------------------------------------------------
    Public ReadOnly Property HitIZElement() As ValvaVik.IZElement
        Get
            Return m_cIZHitElement
        End Get
    End Property

    '----------------------------------------------------------------------------------
    'Property PlacementOnWire
    'Gives back value of Variable
    '----------------------------------------------------------------------------------
    ReadOnly Property PlacementOnWire() As Boolean
        Get
            Return m_bPlacedOnWire
        End Get
    End Property

    '----------------------------------------------------------------------------------
    'Property NormativeDir
    'Gives back value of Variable
    '----------------------------------------------------------------------------------
    Public Property NormativeDir() As String
        Get
            Return m_strNormaDir
        End Get
        Set(ByVal Value As String)
            m_strNormaDir = Value
        End Set
    End Property

    '----------------------------------------------------------------------------------
    'Property AuthoredState
    'Gives back value of Variable
    '----------------------------------------------------------------------------------
    Public Property AuthoredState() As Boolean
        Get
            Return m_bAutoredState
        End Get
        Set(ByVal Value As Boolean)
            m_bAutoredState = Value
        End Set
    End Property

    '----------------------------------------------------------------------------------
    'Property IsConnected
    'Gives back value of Variable
    '----------------------------------------------------------------------------------
    Public Property IsConnected() As Boolean
        Get
            Return m_bIsConnected
        End Get
        Set(ByVal Value As Boolean)
            m_bIsConnected = Value
        End Set
    End Property

#Region "Properties for Alioth-Link"
    '----------------------------------------------------------------------------------
    'Property KeyCode
    'Gives back or set value of Variable KeyCode
    '----------------------------------------------------------------------------------
    Public Property KeyCode() As String
        Get
            Return m_strMainKey
        End Get
        Set(ByVal Value As String)
            m_strMainKey = Value
        End Set
    End Property

    '----------------------------------------------------------------------------------
    'Property SubKeyCode1
    'Gives back or set value of Variable KeyCode
    '----------------------------------------------------------------------------------
    Public Property SubKeyCode1() As String
        Get
            Return m_strSubKey1
        End Get
        Set(ByVal Value As String)
            m_strSubKey1 = Value
        End Set
    End Property

    '----------------------------------------------------------------------------------
    'Property SubKeyCode2
    'Gives back or set value of Variable KeyCode
    '----------------------------------------------------------------------------------
    Public Property SubKeyCode2() As String
        Get
            Return m_strSubKey2
        End Get
        Set(ByVal Value As String)
            m_strSubKey2 = Value
        End Set
    End Property

    '----------------------------------------------------------------------------------
    'Property SubKeyCode3
    'Gives back or set value of Variable KeyCode
    '----------------------------------------------------------------------------------
    Public Property SubKeyCode3() As String
        Get
            Return m_strSubKey3
        End Get
        Set(ByVal Value As String)
            m_strSubKey3 = Value
        End Set
    End Property
#End Region

    '----------------------------------------------------------------------------------
    'Property AddToBOM
    'Gives back or set value of Variable m_bAddToBOM
    '----------------------------------------------------------------------------------
    Public Property AddToBOM() As Boolean
        Get
            Return m_bAddToBOM
        End Get
        Set(ByVal Value As Boolean)
            m_bAddToBOM = Value
        End Set
    End Property

    '----------------------------------------------------------------------------------
    'Property AutoPartNumber
    'Gives back or set value of Variable m_iAutoPartNumber
    '----------------------------------------------------------------------------------
    Public Property PartNumberAuto() As Integer
        Get
            Return m_iAutoPartNumber
        End Get
        Set(ByVal Value As Integer)
            m_iAutoPartNumber = Value
        End Set
    End Property

    '----------------------------------------------------------------------------------
    'Property Density
    'Gives back or set value of Variable m_dblDensity
    '----------------------------------------------------------------------------------
    Public Property Density() As Double
        Get
            Return m_dblDensity
        End Get
        Set(ByVal Value As Double)
            ' Zero, negative and NaN values are ignored, and the previous density is kept.
            If Value > 0 Then m_dblDensity = Value
        End Set
    End Property

    '----------------------------------------------------------------------------------
    'Property Name Mode
    'Gives back or set value of Variable m_iPartNameMode
    '----------------------------------------------------------------------------------
    Public Property PartNameMode() As Integer
        Get
            Return m_iPartNameMode
        End Get
        Set(ByVal Value As Integer)
            m_iPartNameMode = Value
        End Set
    End Property

    '----------------------------------------------------------------------------------
    'Property DataFile
    'Gives back or sets path of the Data File
    '----------------------------------------------------------------------------------
    Public Property FileData() As String
        Get
            Return m_strDataFile
        End Get
        Set(ByVal Value As String)
            m_strDataFile = Value
        End Set
    End Property
    '----------------------------------------------------------------------------------
    'Property MaterialFile
    'Gives back or set path of the Material File
    '----------------------------------------------------------------------------------
    Public Property FileMaterial() As String
        Get
            Return m_strFileMaterial
        End Get
        Set(ByVal Value As String)
            m_strFileMaterial = Value
        End Set
    End Property
    '----------------------------------------------------------------------------------
    'Property Material
    'Gives back or set value of Variable MatCode
    '----------------------------------------------------------------------------------
    Public Property Material() As String
        Get
            Return m_strMatCode
        End Get
        Set(ByVal Value As String)
            m_strMatCode = Value
        End Set
    End Property

    '----------------------------------------------------------------------------------
    'Property IDType
    'Gives back or set value of IDType
    '----------------------------------------------------------------------------------
    Public Property IDType() As Integer
        Get
            Return m_iIDType
        End Get
        Set(ByVal Value As Integer)
            m_iIDType = Value
        End Set
    End Property

    '----------------------------------------------------------------------------------
    'Property TypeDescr
    'Gives back or set value of Variable DescrType
    '----------------------------------------------------------------------------------
    Public Property TypeDescr() As String
        Get
            Return m_strDescrType
        End Get
        Set(ByVal Value As String)
            m_strDescrType = Value
        End Set
    End Property

    '----------------------------------------------------------------------------------
    'Property PartNumber
    'Gives back or set value of Variable PartNumber
    '----------------------------------------------------------------------------------
    Public Property PartNumber() As String
        Get
            Return m_strPartNumber
        End Get
        Set(ByVal Value As String)
            m_strPartNumber = Value
        End Set
    End Property

    '----------------------------------------------------------------------------------
    'Property Description
    'Gives back or set value of Variable Description
    '----------------------------------------------------------------------------------
    Public Property Description() As String
        Get
            Return m_strDescription
        End Get
        Set(ByVal Value As String)
            m_strDescription = Value
        End Set
    End Property

    '----------------------------------------------------------------------------------
    'Property PNSchema
    'Gives back or set value of Variable PNSchema
    '----------------------------------------------------------------------------------
    Public Property SchemaPN() As String
        Get
            Return m_strPNSchema
        End Get
        Set(ByVal Value As String)
            m_strPNSchema = Value
        End Set
    End Property

    '----------------------------------------------------------------------------------
    'Property DescrSchema
    'Gives back or set value of Variable DescrSchema
    '----------------------------------------------------------------------------------
    Public Property SchemaDescr() As String
        Get
            Return m_strDescrSchema
        End Get
        Set(ByVal Value As String)
            m_strDescrSchema = Value
        End Set
    End Property

    '----------------------------------------------------------------------------------
    'Property CustomData
    'Gives back or set value of Variable CustomData
    '----------------------------------------------------------------------------------
    Public Property CustomData() As tCustomData()
        Get
            Return m_tDCustoms
        End Get
        Set(ByVal Value As tCustomData())
            m_tDCustoms = Value
        End Set
    End Property


#End Region

#Region "Modify BOM"
    Public Sub OnDragDropModifySelection(ByVal pDragDropHook As Object)

        Dim objIPROLic As New IPROMain.IPROLic
        Dim iActivationCode As Long
        Dim iVerificationCode As Long
        Dim bIsVerified As Boolean = False
        Dim cIZApplication As Object
        Dim cIZBaseApp As ValvaVik.IZBaseApp = Nothing
        Dim lHWND As Integer
        Dim iG As IPROGetICOpenDialogs.GetICOpenWindows
        Dim bIsOpen As Boolean
        Dim iTL As IPROMain.IPROLic.LicenseAddinType

        cIZApplication = pDragDropHook.application

        ' ZIronCADApp is tried first and ZInovateApp only as a fallback. Exceptions from either
        ' property are swallowed, so cIZBaseApp can still be Nothing after both attempts.
        Try
            cIZBaseApp = cIZApplication.ZIronCADApp
        Catch ex As Exception
            'Nothing to do
        End Try
        Try
            If cIZBaseApp Is Nothing Then cIZBaseApp = cIZApplication.ZInovateApp
        Catch ex As Exception
            'Nothing to do
        End Try

        ' This runs before the Nothing check further down, so it assumes one of the two lookups
        ' above succeeded.
        lHWND = cIZBaseApp.GetProcessID

        iG = New IPROGetICOpenDialogs.GetICOpenWindows
        ' lHWND holds the process ID here, not a window handle. If any dialog of that process is
        ' still open, the drop is ignored silently, before any licence prompt appears.
        bIsOpen = iG.AreAllDialogsClosed(lHWND)
        If bIsOpen = False Then Exit Sub

        ' There are two licence paths. The add-in build accepts only a standard or evaluation
        ' licence type, and any other returned type leaves bIsVerified False. The other build
        ' reads IronPROXT.lic from the application folder.
        If objIPROLic.IsIronCADAddinVersion() = True Then
            objIPROLic.SilentMode = False
            iTL = objIPROLic.VerifyIronCADAddInLicense(cIZApplication)
            If iTL = IPROMain.IPROLic.LicenseAddinType.LICENSE_STANDARD Then bIsVerified = True
            If iTL = IPROMain.IPROLic.LicenseAddinType.LICENSE_EVALUATION Then bIsVerified = True
        Else
            objIPROLic.SilentMode = False
            iActivationCode = objIPROLic.verifyLicense(GetAppFolder() & "\IronPROXT.lic", "", iVerificationCode)
            'Check to see if Evaluation copy is running
            If iActivationCode - iVerificationCode <> 15061985 Then bIsVerified = False Else bIsVerified = True
        End If

        ' The licence object is released before any early exit below.
        objIPROLic = Nothing

        ' Quit if license is not verified
        If bIsVerified = False Then Exit Sub
        ' The session object is checked only after the licence, so licence verification happens
        ' even when no session was found.
        If cIZBaseApp Is Nothing Then Exit Sub

        m_cIZBaseApp = cIZBaseApp

        Try
            Dim objPage As Object
            Dim bTubeFound As Boolean = False

            ' The page is read from the hook, not from the session, so the selection belongs to
            ' the page where the drop happened.
            objPage = pDragDropHook.page

            ' Get the shape element object from the application
            If objPage.SelectedItems(EyeSelectedItemsTypes.triShape).Count > 0 Then
                Dim objSelShapes As Object = objPage.SelectedItems(EyeSelectedItemsTypes.triShape)
                ' The COM selection collection is 1-based. The loop stops at the first tube found,
                ' so later selected items are never examined.
                For i As Integer = 1 To objSelShapes.Count
                    Dim objItem As Object = objPage.SelectedItems(EyeSelectedItemsTypes.triShape).item(i)

                    With objItem
                        ' A group is searched for a tube inside it. A compound shape is taken only
                        ' when it is itself a tube element. Every other shape type is skipped.
                        If .type = EyeShapeTypes.triGroupShape Then
                            Dim objShape As Object
                            objShape = GetTubeInAssembly(objItem)
                            If Not objShape Is Nothing Then
                                m_objShape = objShape
                                ' The first tube found becomes m_objShape and replaces any shape
                                ' held from earlier.
                                bTubeFound = True
                                Exit For
                            End If
                        ElseIf .type = EyeShapeTypes.triCompoundShape Then
                            If IsTubeElement(objItem) = True Then
                                m_objShape = objItem
                                bTubeFound = True
                                Exit For
                            End If
                        End If
                    End With
                Next

                If bTubeFound = True Then
                    ' Create an instance of the form
                    Dim dlgModify As New dlgModify
                    ' The dialog receives the tree-shape selection, not the shape collection
                    ' searched above.
                    dlgModify.ActiveSelection = objPage.SelectedItems(EyeSelectedItemsTypes.triTreeShape)
                    ' This refreshes the cached part data from the chosen tube before the dialog
                    ' reads it. The return value is not checked here.
                    GetData(m_objShape)

                    cIZApplication = m_objShape.application
                    ' lHWND is reused here for the IRONCAD window handle, which is taken from the
                    ' chosen shape's application.
                    lHWND = cIZApplication.hwnd

                    ' Instantiate a win32 window and set it to the Ironcad window
                    Dim win32Window As New Win32HWNDWrapper(lHWND)
                    ' Set something in this class from the form because the form knows about all the
                    ' buttons and such.
                    dlgModify.IPROActions = Me
                    ' Show the form and set this form in it's focus.  Most important part.
                    dlgModify.Show(win32Window)
                Else
                    ' The same message covers a selection with no tube and an empty selection.
                    MessageBox.Show(My.Resources.SN_BAD_SELECTION, "MelneTo", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                End If

            Else
                MessageBox.Show(My.Resources.SN_BAD_SELECTION, "MelneTo", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If

        Catch ex As Exception
        End Try

    End Sub

#End Region

#Region "Place Tubes on Wire"
    Public Sub OnDragDropPlaceTubesOnWire(ByVal pDragDropHook As Object)

        Dim objIPROLic As New IPROMain.IPROLic
        Dim iActivationCode As Long
        Dim iVerificationCode As Long
        Dim bIsVerified As Boolean = False
        Dim cIZApplication As Object
        Dim cIZBaseApp As ValvaVik.IZBaseApp = Nothing
        Dim iTL As IPROMain.IPROLic.LicenseAddinType

        cIZApplication = pDragDropHook.application

        Try
            cIZBaseApp = cIZApplication.ZIronCADApp
        Catch ex As Exception
            'Nothing to do
        End Try
        Try
            If cIZBaseApp Is Nothing Then cIZBaseApp = cIZApplication.ZInovateApp
        Catch ex As Exception
            'Nothing to do
        End Try

        If objIPROLic.IsIronCADAddinVersion() = True Then
            objIPROLic.SilentMode = False
            iTL = objIPROLic.VerifyIronCADAddInLicense(cIZApplication)
            If iTL = IPROMain.IPROLic.LicenseAddinType.LICENSE_STANDARD Then bIsVerified = True
            If iTL = IPROMain.IPROLic.LicenseAddinType.LICENSE_EVALUATION Then bIsVerified = True
        Else
            objIPROLic.SilentMode = False
            iActivationCode = objIPROLic.verifyLicense(GetAppFolder() & "\IronPROXT.lic", "", iVerificationCode)
            'Check to see if Evaluation copy is running
            If iActivationCode - iVerificationCode <> 15061985 Then bIsVerified = False Else bIsVerified = True
        End If

        objIPROLic = Nothing

        ' Quit if license is not verified
        If bIsVerified = False Then Exit Sub
        If cIZBaseApp Is Nothing Then Exit Sub

        m_cIZBaseApp = cIZBaseApp

        Try
            ' The page is kept in a field because the placement dialog works on it after this
            ' method returns.
            m_objPage = pDragDropHook.page

            ' Get the shape elements from the application
            If pDragDropHook.Page.SelectedItems(EyeSelectedItemsTypes.triShape).Count > 0 Then
                Dim objItem As Object

                ' The count is taken on shapes, but the element comes from the first tree-shape
                ' item. Only that first item is used.
                objItem = pDragDropHook.Page.SelectedItems(EyeSelectedItemsTypes.triTreeShape).Item(1)

                Dim cIZElement As ValvaVik.IZElement = XFormTShapeToIZElement(cIZBaseApp.ActiveDoc, objItem)

                ' Placement continues only when the picked element is a wire. Any other element
                ' type gets the bad-wire message.
                If cIZElement.Type = ValvaVik.eZElementType.Z_ELEMENT_WIRE Then
                    '
                    ' Set placement on wire and flags
                    '
                    
                    m_bPlacedOnWire = setPositionOnWire(cIZElement, pDragDropHook)
                    ' Parts placed on a wire always start with BOM inclusion on.
                    m_bAddToBOM = True
                    
                    ' The element is derived from m_objShape, so the shape must already be set
                    ' when this line runs.
                    m_cIZElement = XformShapeToIZElement(m_objShape)

                    '
                    ' To solve BOM errors with "exploded parts"
                    '
                    If m_cIZElement.Type = ValvaVik.eZElementType.Z_ELEMENT_ASSEMBLY Then
                        Dim cIZAsm As ValvaVik.IZAssembly = CType(m_cIZElement, ValvaVik.IZAssembly)
                        cIZAsm.IncludedInBOM = True
                    Else
                        Dim cIZPart As ValvaVik.IZPart = CType(m_cIZElement, ValvaVik.IZPart)
                        cIZPart.IncludedInBOM = True
                    End If

                    '
                    ' Get Parameters in selected Part and original values
                    '
                    m_cParamArray = New ArrayList

                    ' The original-value array is reset to a single slot. Parameters are then
                    ' collected first and the originals read second, so the originals match the
                    ' freshly read parameter list.
                    ReDim m_strOrgParams(0)
                    GetParamsInShape(m_objShape, m_cParamArray, True)

                    GetOriginalParams()

                    ' The flag is cleared before UpdateDataInfo, so a result from a previous
                    ' lookup does not carry over.
                    m_bRecordNotFound = False

                    UpdateDataInfo()

                    Dim dlgPlaceOnWire As New dlgPlaceOnWire

                    Dim hwnd As Integer
                    ' Show with an owner window returns immediately. The dialog acts on this
                    ' instance through IPROActions after this method has ended.
                    hwnd = m_objShape.application.hwnd

                    ' Instantiate a win32 window and set it to the Ironcad window
                    Dim win32Window As New Win32HWNDWrapper(hwnd)
                    ' Set something in this class from the form because the form knows about all the
                    ' buttons and such.
                    dlgPlaceOnWire.IPROActions = Me
                    ' Show the form and set this form in it's focus.  Most important part.
                    dlgPlaceOnWire.Show(win32Window)

                Else
                    MessageBox.Show(My.Resources.SN_BAD_WIRESELECTION, "MelneTo", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                End If
            Else
                MessageBox.Show(My.Resources.SN_BAD_WIRESELECTION, "MelneTo", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If

        Catch ex As Exception
        End Try

    End Sub
#End Region

#Region "Actions MelneToActions COM Object"
    '----------------------------------------------------------------------------------
    'Sub/Funct: PostUpdate
    'Purpose:   Sub checks that the shape pointer and IZElement pointer are aligned
    '           and updates the BOM with the appropriate informations
    '----------------------------------------------------------------------------------
    Public Sub PostUpdate(ByVal objShape As Object)


        ' If the shape cannot be converted, the method exits with the element cleared and the
        ' previous shape still stored.
        m_cIZElement = XformShapeToIZElement(objShape)
        If m_cIZElement Is Nothing Then Exit Sub
        m_objShape = objShape

        ' This writes the element name to debug output only and does not affect the update.
        Debug.Print(m_cIZElement.Name)


        ' The order matters. Part data is read first, then the BOM settings, and only then written
        ' back.
        GetData(objShape)
        GetBOMInformation()
        ' False is passed to SetBOMInformations on the post-update path.
        SetBOMInformations(False)


    End Sub

    '----------------------------------------------------------------------------------
    'Sub/Funct: SetPostUpdate
    'Purpose:   Set a behavior so that the Addin will be called when IRONCAD post updates
    '           the part (Calls PostUpdate)
    '----------------------------------------------------------------------------------
    Private Sub SetPostUpdateEvent(ByVal objShape As Object)
        ' Only the first UI behaviour component is changed. A shape without one is left without
        ' the post-update call.
        If objShape.Components(EyeShapeComponentTypes.triUIBehavior).Count > 0 Then
            Dim objUIBehavior As Object
            objUIBehavior = objShape.Components(EyeShapeComponentTypes.triUIBehavior).Item(1)
            'Default exec script for triPostUpdateEvent = Edit Script...
            objUIBehavior.Variable(EyeBehaviorComponentVariables.triPostUpdateEvent).Value = EyeEventActions.triExecuteAddOn
        End If
    End Sub

#End Region

End Class
