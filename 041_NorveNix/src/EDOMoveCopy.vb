' Reacts to triball copies and moves and to drag-and-drop on elements carrying this extension
' object, rebuilding drill holes through IPROActivePart. After a copy, or after a move in the
' default configuration, the handlers reach the running application's active page through
' late-bound COM. They take the first selected tree shape and scan its child shapes with
' AreThereDrillingShapes, which also suppresses the first drill it finds unless the drill's name
' starts with "#". When a drill exists, CreateHWDrills rebuilds the holes (on a move,
' DeleteHolesCreatedByTShape runs first) and pvbHandled is set. A drop onto a hit feature is
' handed to OnDropToElement, and no state is kept between callbacks.
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

Imports interop
Imports interop.ValvaVik

''' <summary>
''' The GUID and ProgId are the COM identity of this extension object. With ClassInterfaceType.None
''' it is reachable only through the interfaces listed below.
''' </summary>
<Guid("B026E81E-B1A9-4B9E-9928-4000141982A1")> <ClassInterface(ClassInterfaceType.None)> <ProgId("IPROActivePart.EDOMoveCopy")> Public Class EDOMoveCopy
    Implements IZExtensionDataObject
    Implements IZEDOSelectionCallback
    Implements IZEDOTriballCallback
    Implements IZEDOInteractionCallback
    Implements IZEDODragAndDropCallback
    Implements interop.ValvaVik.IPersistStream


#Region " IZEDOSelectionCallback Members "

    Public Sub OnDeselect(ByVal piElement As ValvaVik.IZElement, ByRef pvbOverride As Boolean) Implements ValvaVik.IZEDOSelectionCallback.OnDeselect

    End Sub

    Public Sub OnSelect(ByVal piElement As ValvaVik.IZElement, ByRef pvbOverride As Boolean) Implements ValvaVik.IZEDOSelectionCallback.OnSelect

    End Sub

#End Region


#Region " IZExtensionDataObject Implementation "

    ReadOnly Property Description() As String Implements ValvaVik.IZExtensionDataObject.Description
        Get
            Return "EDO for NorveNix"
        End Get
    End Property

    ReadOnly Property Developer() As String Implements ValvaVik.IZExtensionDataObject.Developer
        Get
            Return "Prirevo Srl"
        End Get
    End Property

    ReadOnly Property Name() As String Implements ValvaVik.IZExtensionDataObject.Name
        Get
            Return "EDOMoveCopy"
        End Get
    End Property

    Public Sub OnInitialized(ByVal piElement As ValvaVik.IZElement) Implements ValvaVik.IZExtensionDataObject.OnInitialized

    End Sub

    Public Sub OnLoadCompleted(ByVal piElement As ValvaVik.IZElement) Implements ValvaVik.IZExtensionDataObject.OnLoadCompleted

    End Sub
#End Region


#Region " IZEDOTriballCallback Implementation "

    Public Sub OnPreTriballCopy(ByVal piElementToBeCopied As ValvaVik.IZElement, ByRef pvbHandled As Boolean) Implements ValvaVik.IZEDOTriballCallback.OnPreTriballCopy

    End Sub

    ''' <summary>
    ''' pvbHandled becomes True only when a drill child was found and CreateHWDrills returned. Any
    ''' exception inside the Try, including there being no running application instance, leaves
    ''' pvbHandled as it was.
    ''' </summary>
    Public Sub OnPostTriballCopy(ByVal piNewElement As ValvaVik.IZElement, ByRef pvbHandled As Boolean) Implements ValvaVik.IZEDOTriballCallback.OnPostTriballCopy
        Try
            Dim objCheck As Object
            ' GetObject with an empty path returns the instance already running under this ProgID.
            ' It raises an error instead of starting one, and the Catch absorbs that error.
            objCheck = GetObject(, "IronCAD.Application")
            If (objCheck Is Nothing = False) Then
                Dim page As Object
                ' Every member access on these Object variables is late-bound and resolved at run
                ' time through COM, so a misspelled member fails only when that line executes.
                page = objCheck.activepage
                Dim zItem As Object
                ' Item(1) is the first entry of the one-based collection of selected tree shapes.
                ' The new copy itself arrives separately as piNewElement and is passed alongside
                ' it to CreateHWDrills.
                zItem = page.SelectedItems(DordaTra.EyeSelectedItemsTypes.triTreeShape).Item(1)

                If zItem Is Nothing = False Then
                    ' This check has a side effect: the drill it finds may be suppressed before
                    ' the holes are created.
                    If AreThereDrillingShapes(zItem.childshapes) = True Then
                        Dim oActivePart As New IPROActivePart()
                        oActivePart.CreateHWDrills(zItem, piNewElement)
                        pvbHandled = True
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Holes are rebuilt only in the default configuration. In any other configuration pvbHandled
    ''' is set to True without doing anything else.
    ''' </summary>
    Public Sub OnPostTriballMove(ByVal piElement As ValvaVik.IZElement, ByRef pvbHandled As Boolean) Implements ValvaVik.IZEDOTriballCallback.OnPostTriballMove

        Dim oActiveDoc As IZSceneDoc
        oActiveDoc = piElement.OwningDoc
        ' Reading the configuration happens outside the Try, so a failure here propagates to the
        ' caller.
        Dim oIZConfigMgr As IZConfigurationMgr = oActiveDoc.ConfigurationMgr
        If oIZConfigMgr.ActiveConfiguration.IsDefault = True Then

            Try
                Dim objCheck As Object
                objCheck = GetObject(, "IronCAD.Application")
                If (objCheck Is Nothing = False) Then
                    Dim page As Object
                    page = objCheck.activepage
                    Dim zItem As Object
                    zItem = page.SelectedItems(DordaTra.EyeSelectedItemsTypes.triTreeShape).Item(1)

                    If zItem Is Nothing = False Then
                        If AreThereDrillingShapes(zItem.childshapes) = True Then
                            Dim objActivePart As New IPROActivePart
                            ' Holes previously made by the shape are deleted first, and only then
                            ' are they rebuilt against the moved element piElement.
                            Call objActivePart.DeleteHolesCreatedByTShape(zItem)
                            Call objActivePart.CreateHWDrills(zItem, piElement)
                            pvbHandled = True
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try

        Else
            pvbHandled = True
        End If
    End Sub

    ''' <summary>
    ''' Walks children from 1 to Count and returns True at the first drill; Nothing or an empty
    ''' collection gives False. Only that first drill is considered, and it is suppressed unless its
    ''' name begins with "#".
    ''' </summary>
    Private Function AreThereDrillingShapes(ByVal pChildShapes As Object) As Boolean
        Dim bRet As Boolean = False
        If pChildShapes Is Nothing = True Then Return bRet
        Dim i As Integer
        For i = 1 To pChildShapes.Count
            Dim objTreeShape As Object = pChildShapes.Item(i)
            ' Children whose instance shape Type is zero or negative are skipped before the name
            ' test.
            If objTreeShape.InstanceShape.Type > 0 Then
                'controlla se è un drill
                objTreeShape = pChildShapes.Item(i)
                If Me.isShapeADrill(objTreeShape) = True Then

                    'controlla la modalità d'inserimento del foro

                    objTreeShape = pChildShapes.Item(i)
                    ' A "#" prefix keeps the drill active, while any other drill is suppressed.
                    ' For example, "DRILL_1" gets suppressed and "#DRILL_1" does not, yet both
                    ' make the function return True.
                    If objTreeShape.instanceshape.name().ToString.StartsWith("#") = False Then
                        objTreeShape = pChildShapes.Item(i)
                        objTreeShape.instanceshape.suppressed = True
                    End If
                    bRet = True
                    Exit For
                End If
            End If
        Next
        Return bRet
    End Function

    ''' <summary>
    ''' Upper-cases the name, then requires one of four prefixes and one of four shape types. For
    ''' example, a turn shape named "hwDrill3" becomes "HWDRILL3", matches HWDRILL, and returns
    ''' True. An extrude named "MyDrill" fails the prefix test and returns False.
    ''' </summary>
    Friend Shared Function isShapeADrill(ByVal objTreeShape As Object) As Boolean
        Dim bRet As Boolean = False
        Dim strName As String = objTreeShape.InstanceShape.Name.ToString.ToUpper
        ' HWDRILL is listed separately because it does not start with DRILL. The "#" variants let
        ' marked drills pass here as well.
        If strName.StartsWith("HWDRILL") Or strName.StartsWith("DRILL") Or strName.StartsWith("#HWDRILL") Or strName.StartsWith("#DRILL") Then
            If (objTreeShape.InstanceShape.Type = DordaTra.EyeShapeTypes.triExtrudeShape) Or _
                  (objTreeShape.InstanceShape.Type = DordaTra.EyeShapeTypes.triTurnShape) Or _
                  (objTreeShape.InstanceShape.Type = DordaTra.EyeShapeTypes.triLoftShape) Or _
                  (objTreeShape.InstanceShape.Type = DordaTra.EyeShapeTypes.triGeneralSweepShape) Then
                bRet = True
            End If
        End If
        Return bRet
    End Function

    Public Sub OnPreTriballMove(ByVal piElement As ValvaVik.IZElement, ByRef pvbHandled As Boolean) Implements ValvaVik.IZEDOTriballCallback.OnPreTriballMove

    End Sub

#End Region

#Region " IPersistStream Implementation "

    Sub GetClassID(ByRef pClassID As System.Guid) Implements interop.ValvaVik.IPersist.GetClassID
    End Sub

    Private Sub GetClassID1(ByRef pClassID As System.Guid) Implements interop.ValvaVik.IPersistStream.GetClassID
    End Sub

    ' IPersistStream Interface implementation
    Sub GetSizeMax(ByRef pcbSize As interop.ValvaVik._ULARGE_INTEGER) Implements interop.ValvaVik.IPersistStream.GetSizeMax

    End Sub

    Sub IsDirty() Implements interop.ValvaVik.IPersistStream.IsDirty

    End Sub

    Sub Load(ByVal pstm As interop.ValvaVik.IStream) Implements interop.ValvaVik.IPersistStream.Load
        ' Only the stream's COM wrapper is released; nothing is loaded.
        If System.Runtime.InteropServices.Marshal.IsComObject(pstm) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(pstm)
    End Sub

    Sub Save(ByVal pstm As interop.ValvaVik.IStream, ByVal fClearDirty As Integer) Implements interop.ValvaVik.IPersistStream.Save
        If System.Runtime.InteropServices.Marshal.IsComObject(pstm) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(pstm)
    End Sub
#End Region

#Region " IZEDOInteractionCallback Members "

    Public Sub OnPopupMenu(ByVal piElement As ValvaVik.IZElement, ByVal lHWND As Long, ByVal lClientX As Integer, ByVal lClientY As Integer, ByVal eSelType As ValvaVik.eZSubSelectionType, ByVal piMenu As ValvaVik.ZMenu, ByRef pvbOverride As Boolean) Implements ValvaVik.IZEDOInteractionCallback.OnPopupMenu
        '1) Solo per gli Assembly
        If (eSelType = eZSubSelectionType.Z_SELECT_SHAPE) And (eSelType <> eZSubSelectionType.Z_SELECT_CHILD_ATTACHMENTPT) Then
            If piElement.Type = eZElementType.Z_ELEMENT_ASSEMBLY Then

            Else

            End If
        End If
    End Sub

    Public Sub OnMenuCommand(ByVal piElement As ValvaVik.IZElement, ByVal lCommandID As Integer) Implements ValvaVik.IZEDOInteractionCallback.OnMenuCommand

    End Sub

#End Region

#Region " IZEDODragAndDropCallback Members "

    Public Sub OnDrop(ByVal piDroppedElement As ValvaVik.IZElement, ByVal piHitResult As ValvaVik.IZRayTestResult, ByVal lKeyState As Integer) Implements ValvaVik.IZEDODragAndDropCallback.OnDrop
        ' Drops that hit no feature are ignored. A hit on a feature is forwarded together with its
        ' hit result.
        If Not piHitResult.HitFeature Is Nothing Then
            Dim oActivePart As New IPROActivePart
            Call oActivePart.OnDropToElement(piDroppedElement, piHitResult)
        End If
    End Sub

    Public Sub OnCruiseDrop(ByVal piDroppedElement As ValvaVik.IZElement, ByVal piHitResult As ValvaVik.IZRayTestResult, ByVal lKeyState As Integer) Implements ValvaVik.IZEDODragAndDropCallback.OnCruiseDrop
        Throw New NotImplementedException
    End Sub

    Public Sub OnHit(ByVal piDroppedElement As ValvaVik.IZElement, ByVal piHitResult As ValvaVik.IZRayTestResult, ByVal lKeyState As Integer) Implements ValvaVik.IZEDODragAndDropCallback.OnHit
        Throw New NotImplementedException
    End Sub

    Public Sub OnCruiseHit(ByVal piDroppedElement As ValvaVik.IZElement, ByVal piHitResult As ValvaVik.IZRayTestResult, ByVal lKeyState As Integer) Implements ValvaVik.IZEDODragAndDropCallback.OnCruiseHit
        Throw New NotImplementedException
    End Sub

#End Region
End Class
