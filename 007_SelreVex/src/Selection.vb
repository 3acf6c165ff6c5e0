''' <summary>
''' Callbacks for the cross-section selection dialog. Only the first selected item is read, and it
''' supplies both the profile and the page.
''' </summary>
Module Selection
#Region "Global Variables"
    Public bInSelectionCallback As Boolean
#End Region

    '**********************************************************************************
    '* Function: Helix_SelectionJDE_OnFinish
    '* Purpose:
    '*      Callback triggered by JDE, occurs when the selection dialog has been
    '*      trigerred and succesfully ended the selection of the items it required.
    '* Arguments:
    '*      objSelectedItems -  Collection of objects, containing the items that
    '*                          have been selected by the user.
    '*      objData          -  Helper data passed to the callback. The function will
    '*                          return false if the pass through data is not valid.
    '* Returns:
    '*      EyeApplicationReturnCodes -  EyeApplicationReturnSuccess: if dialog completed.
    '*                                   EyeApplicationReturnInvalidParameters:
    '*                                                          if selection is invalid.
    '**********************************************************************************/
    Public Function OnFinish(ByRef objSelectedItems As Object, ByRef objData As Object) As Integer
        Dim objProfileShape As Object
        Dim tData As CHelixData, tCopyData As CHelixData
        Dim cICProfile As ICAOCommon.ICProfile
        Dim cICShape As ICAOCommon.ICShape

        ' The sketch-defined shape component of the first selected item is taken as the profile.
        ' Any further selected items are ignored.
        objProfileShape = objSelectedItems.Item(1).Components(DordaTra.EyeShapeComponentTypes.EyeSketchElementShapeSketchDefinedShape)
        ' Application and page come from the selected shape, so every later page operation acts on
        ' the page that holds the profile.
        tApp.objApp = objSelectedItems.Item(1).Application
        tApp.objPage = tApp.objApp.ActivePage

        cICProfile = New ICAOCommon.ICProfile
        cICProfile.Page = tApp.objPage
        cICProfile.GetProfileFromPaths(objProfileShape)
        ' An empty profile is rejected before closedness is tested. Either failure shows a
        ' message, returns 1 and creates no helix.
        If cICProfile.IsProfileEmpty Then
            Dim strError As String = My.Resources.IDS_MB_INVALID_CROSS_SECTION_NO_GEOMETRY
            DisplaySelectionError(strError)
            OnFinish = 1
        ElseIf Not cICProfile.IsProfileCompletelyClosed Then
            Dim strError As String = My.Resources.IDS_MB_INVALID_CROSS_SECTION_NOT_CLOSED
            DisplaySelectionError(strError)
            OnFinish = 1
        Else
            ' Set only when the profile is accepted, and not cleared again in this function.
            bInSelectionCallback = True
            eHelixContext = ICHelix_Contexts.ICContext_SelectionCallback
            CreateStatusFormInstance()
            tData = New CHelixData
            tData.GetDataFromIUnknown(objData)
            tData.CustomCrossSection = cICProfile

            'Do NOT treat the curves in the current sketch page
            'The user can literally do whatever he wants, including making the profile overlap
            'with the selection, as long as he clicks outside the rectangle of the helix before validating the selection
            Dim dblYCrosshair As Double, dblXCrosshair As Double
            cICShape = New ICAOCommon.ICShape
            cICShape.Shape = objSelectedItems.Item(1)
            ' The crosshair offsets are never assigned and keep their default of 0, so the stored
            ' box equals the shape's own bounding box. A shape spanning X 2 to 5 gives XMin 2 and
            ' XMax 5.
            tData.ProfileBoundingBox(CHelixData.ICHelix_CustXSecDims.ICHelixDim_XMin) = cICShape.BoundingBox(ICAOCommon.ICShape.ICBoundingBoxIndices.ICBoundingBoxXmin) - dblXCrosshair
            tData.ProfileBoundingBox(CHelixData.ICHelix_CustXSecDims.ICHelixDim_XMax) = cICShape.BoundingBox(ICAOCommon.ICShape.ICBoundingBoxIndices.ICBoundingBoxXmax) - dblXCrosshair
            tData.ProfileBoundingBox(CHelixData.ICHelix_CustXSecDims.ICHelixDim_YMin) = cICShape.BoundingBox(ICAOCommon.ICShape.ICBoundingBoxIndices.ICBoundingBoxYmin) - dblYCrosshair
            tData.ProfileBoundingBox(CHelixData.ICHelix_CustXSecDims.ICHelixDim_YMax) = cICShape.BoundingBox(ICAOCommon.ICShape.ICBoundingBoxIndices.ICBoundingBoxYmax) - dblYCrosshair
            cICShape = Nothing

            ' Snapshot of the helix before dispatch. cEditHelix keeps this pre-edit state so
            ' DispatchHelix receives the new data first and the old data second.
            tCopyData = New CHelixData
            tCopyData.Helix = tData.Helix
            tCopyData.GetDataFromHelix(tData.Helix, tApp.objPage)
            cEditHelix = tCopyData
            'Make sure the cEditHelix.Helix is the OLD helix as seen from the GUI
            'If we take it from the Iso. Solver, it will be the updated helix already
            cEditHelix.Helix = tCopyData.Helix
            Call DispatchHelix(tData, tCopyData)

            ' The page is refreshed before the status form is removed, so the form stays up while
            ' the page redraws.
            tApp.objPage.Update()
            DestructStatusFormInstance()
        End If
        ' Released on every path, including the rejected ones.
        tData = Nothing
        tCopyData = Nothing
        cICProfile = Nothing
        cICShape = Nothing
    End Function

    '**********************************************************************************
    '* Function: Helix_SelectionJDE_OnCancel
    '* Purpose:
    '*      Callback triggered by JDE, occurs when the selection dialog is closed by the user
    '* Arguments:
    '*      objSelectedItems -  Collection of objects, containing the items that
    '*                          have been selected by the user.
    '*      objData          -  Helper data passed to the callback. The function will
    '*                          return false if the pass through data is not valid.
    '* Returns:
    '*      EyeApplicationReturnCodes -  EyeApplicationReturnSuccess: if dialog completed.
    '*                                   EyeApplicationReturnInvalidParameters:
    '*                                                          if selection is invalid.
    '**********************************************************************************/
    Public Function OnCancel(ByRef objSelectedItems As Object, ByRef objData As Object) As Integer
    End Function

    Public Sub OnError(ByRef lngError As Integer)
    End Sub
    ''' <summary>
    ''' Modal. It blocks until the user dismisses the message.
    ''' </summary>
    Public Sub DisplaySelectionError(ByRef strMessage As String)
        Call MessageBox.Show(strMessage, My.Resources.IDS_MB_INVALID_CROSS_SECTION_TITLE, MessageBoxButtons.OK,
                             MessageBoxIcon.Information)
    End Sub
End Module
