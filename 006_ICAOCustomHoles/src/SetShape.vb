Option Explicit On

Imports System.Windows.Forms
Imports ICAOStandard
Imports UIHelper
Imports DordaTra

Module SetShape

#Region "Constants"
    ''' <summary>
    ''' SHAPE_UNITS_METRIC is compared directly with cboUnits.SelectedIndex, so the units list must
    ''' keep English at index 0 and Metric at index 1.
    ''' </summary>
    Public Const SHAPE_UNITS_ENGLISH As Short = 0
    Public Const SHAPE_UNITS_METRIC As Short = 1
    ''' <summary>
    ''' Stored in hole variable 15 when the thread box is unchecked. It sits below every valid
    ''' thread list index.
    ''' </summary>
    Public Const THREAD_TYPE_NO_THREAD As Short = -1
#End Region

#Region "Exported Subs"

    ' Sub UpdateThreadsPerInch
    '  This sub was created so it is called only from within a locked event since it is not
    '  generally safe to set the thread data in any other event. Note that at the beginning
    '  of this sub the threading standards are found and the threads per inch is extracted
    '  once and looked for using the name in the control. This name may not be unique so we
    '  look set the global class object's name so that we can find it this instance.
    Public Sub UpdateThreadsPerInch(ByRef objForm As UIForm, ByVal Index As Integer, _
                              ByRef pStandards As ThreadingStandards, ByVal bHasThread As Boolean, _
                              ByVal bTransferThread As Boolean)

        Dim bMetric As Boolean
        Dim lngTPI As Double
        Dim pHoleData As HoleData

        ' get the threads per inch
        If Not pStandards Is Nothing And bHasThread Then
            bMetric = pStandards.Metric
            On Error Resume Next
            ' Index + 1 is passed, so list entry 0 asks the standards for thread count 1.
            lngTPI = pStandards.GetThreadCount(Index + 1)
            ' If the lookup raises an error, the hole falls back to English with a thread count of
            ' -1, the same as having no thread.
            If Err.Number Then
                bMetric = False
                lngTPI = -1
            End If
            On Error GoTo 0
        Else
            bMetric = False
            lngTPI = -1
        End If

        pHoleData = New HoleData
        pHoleData.Metric = bMetric
        If pHoleData.InitializeForPartialSave(objAppHole) Then
            ' While Initializing, nothing is written to the shape. RefreshValues below still runs
            ' in every case.
            If Not Initializing Then
                pHoleData.ThreadsPerInch = lngTPI
                pHoleData.SaveThreadsPerInch()
                pHoleData.ThreadsPerInchUsedForModeling = bTransferThread
                pHoleData.SaveThreadsPerInchUsedForModeling()
            End If
        End If
        RefreshValues(objForm)
        pHoleData = Nothing
    End Sub

    ' Sub SetValues
    '   Sub to set values based on the information entered by the user
    Public Sub SetValues(ByRef objForm As UIForm)

        Dim strProfileName As String
        Dim nHoleType As Short
        Dim nTaperMethod As Short
        Dim nHowExtent As Short
        Dim nUnits As Short
        Dim nThreadType As Short
        Dim selText As String
        Dim profVars As Object
        Dim holePathVar1_5Exp As String
        Dim pHoleData As HoleData

        ' get the threading ratio based on the power selected.
        ThreadRatio(objForm)

        ' Default Profile Name
        strProfileName = My.Resources.IDS_SN_CUSTOM_HOLE

        selText = objForm.frameMain.Text

        ' If the frame caption matches none of these strings, nHoleType stays 0 and 0 is written
        ' as the hole type.
        If selText = My.Resources.IDS_DG_PIC_SIMPLE_HOLE Then        ' one
            nHoleType = 1
        ElseIf selText = My.Resources.IDS_DG_PIC_COUNTERBORED_HOLE Then       ' two
            nHoleType = 2
        ElseIf selText = My.Resources.IDS_DG_PIC_COUNTERSUNK_HOLE Then ' three
            nHoleType = 3
        ElseIf selText = My.Resources.IDS_DG_PIC_COUNTERDRILLED_HOLE Then ' Four
            nHoleType = 4
        End If

        If objForm.chkTaper.CheckState = CheckState.Unchecked Then
            nTaperMethod = 0
        Else
            ' The + 1 keeps 0 for "no taper". An empty selection (-1) also becomes 0.
            nTaperMethod = objForm.cboTaperMethod.SelectedIndex + 1 '1-Angle 2- Diameter 3. Taper Per Foot
        End If

        nHowExtent = objForm.cboHExtent.SelectedIndex
        nUnits = objForm.cboUnits.SelectedIndex

        If objForm.chkThread.CheckState = CheckState.Unchecked Then
            strProfileName = My.Resources.IDS_SN_HOLE   ' Used for naming links so that single holes will be threaded.
            ' Use a unique name to set a link on the translate feature so that the macro will
            ' know what hole got added to the build
            nThreadType = THREAD_TYPE_NO_THREAD
        Else
            strProfileName = objForm.cboThreadType.Text
            nThreadType = objForm.cboThreadType.SelectedIndex
        End If

        ' Set Variables
        HoleVariables.Variable(1, 12).Value = nTaperMethod
        HoleVariables.Variable(1, 11).Value = nHoleType
        HoleVariables.Variable(1, 13).Value = nHowExtent
        HoleVariables.Variable(1, 14).Value = nUnits
        HoleVariables.Variable(1, 15).Value = nThreadType

        ' Get the current path expression
        profVars = objAppHole.Components(EyeShapeComponentTypes.triProfile).Item(1).Profile.Components(EyeShapeComponentTypes.triPath).Item(1)
        holePathVar1_5Exp = profVars.Variable(1, 5).Expression
        ' Only expressions containing the marker are touched. A small hole gets 0.99995 and a
        ' large one 0.99999. For example, an expression with 0.99999 on a hole whose variable 18
        ' is 0.2 becomes 0.99995. An expression holding neither literal is left as it was.
        If holePathVar1_5Exp.IndexOf("0.9999") > -1 Then
            If IsHoleSamll() Then
                holePathVar1_5Exp = holePathVar1_5Exp.Replace("0.99999", "0.99995")
            Else
                holePathVar1_5Exp = holePathVar1_5Exp.Replace("0.99995", "0.99999")
            End If
            ' The expression is written back only when the marker was found, so other path
            ' expressions stay unchanged.
            profVars.Variable(1, 5).Expression = holePathVar1_5Exp
        End If

        ' hanle the parent
        objAppHole.Update()

        ' Set shape and link names
        SetShapeAndLinkNames(objAppHole, strProfileName)

        ' Update the page
        objAppPage.Update()

        ' Set Texture and Thread information
        SetThreadTexture(objAppHole, strProfileName)

        pHoleData = New HoleData
        If pHoleData.InitializeForPartialSave(objAppHole) Then

            If objForm.cboUnits.SelectedIndex = SHAPE_UNITS_METRIC Then
                pHoleData.Metric = True
            Else
                pHoleData.Metric = False
            End If
            ' Flag bits are 2 for callout transfer and 1 for thread transfer, so both checked
            ' gives 3. An indeterminate check box counts as set.
            pHoleData.TransferFlags = 0
            If objForm.chkTransferCallout.CheckState <> CheckState.Unchecked Then
                pHoleData.TransferFlags = pHoleData.TransferFlags Or 2
            End If
            If objForm.chkTransferThread.CheckState <> CheckState.Unchecked Then
                pHoleData.TransferFlags = pHoleData.TransferFlags Or 1
            End If

            pHoleData.SaveTransferFlags()
        End If

        pHoleData.ThreadDepthFlags = objForm.chk_threadDepth_offset.Checked
        pHoleData.SaveThreadDepthFlags()

        pHoleData.ThreadRatio = HoleVariables.Variable(1, 16).Value
        pHoleData.SaveThreadRatio()

        pHoleData = Nothing

    End Sub

    Public Sub SetValuesBySavedData(ByRef redoUndoData As HoleData)
        ' this is a modified set value based data saved in an object of RedoUndoHoleData
        ' it seems there is similarities between redoUndo and save data in objProperties
        ' also it seems it is supposed to be complete. 

        ' Increment update locks. This subroutine can be called during the undo process
        ' so to gurantee that the correct values are set the update lock is incremented
        ' prior to actually updating the objects.

        Dim strProfileName As String
        Dim shapeVars As Object

        ' This must stay paired with DecrementUpdateLocks at the end of this sub, so the lock
        ' count returns to its starting value.
        IncrementUpdateLocks()         ' lock updates

        ' Initialize global variables to disable events from firing.
        objAppHole = redoUndoData.PShape
        objAppPage = objAppHole.Page
        HoleVariables = objAppHole.Components(EyeShapeComponentTypes.triVariable).Item(1)
        ' The saved data is applied before the path expression is overwritten, so the directly set
        ' expression wins.
        redoUndoData.SetSavedDataToShape()

        shapeVars = objAppHole.Components(EyeShapeComponentTypes.triProfile).Item(1).Profile.Components(EyeShapeComponentTypes.triPath).Item(1)
        ' set path variable
        shapeVars.Variable(1, 5).Expression = redoUndoData.ExpForPathSCVar1_5
        ' setting the profile expression typically will propagate it to the path
        ' because the expression is not driven Direct. However if path variable is 
        ' varied already as long as the profile expression does not change, we have
        ' problem. thus the custom expression should be set directly.

        ' get name for setting shape name and link names after update
        strProfileName = redoUndoData.HoleName

        objAppHole.Update()

        ' Set shape and link names because it appears that link names sometimes
        ' get lost just as the shape names do
        SetShapeAndLinkNames(objAppHole, strProfileName)

        ' Update the page
        objAppPage.Update()

        ' Set Texture and Thread information
        SetThreadTexture(objAppHole, strProfileName)

        ' Decrement the update lock count because it was incremented at the
        ' beginning of this subroutine
        DecrementUpdateLocks()

    End Sub

    ' This is a modified set value to set the RedoUndoData objects
    ' It does not really save the data to the shape.
    Public Sub GetRedoData(ByRef objForm As UIForm, ByRef pRedoData As HoleData)

        Dim strProfileName As String
        Dim nHoleType As Short
        Dim nTaperMethod As Short
        Dim nHowExtent As Short
        Dim nUnits As Short
        Dim nThreadType As Short
        Dim selText As String
        Dim holePathVar1_5Exp As String

        ' get the threading ratio based on the power selected.
        ThreadRatio(objForm)

        ' Default Profile Name
        strProfileName = My.Resources.IDS_SN_CUSTOM_HOLE

        selText = objForm.frameMain.Text

        If selText = My.Resources.IDS_DG_PIC_SIMPLE_HOLE Then        ' one
            nHoleType = 1
        ElseIf selText = My.Resources.IDS_DG_PIC_COUNTERBORED_HOLE Then       ' two
            nHoleType = 2
        ElseIf selText = My.Resources.IDS_DG_PIC_COUNTERSUNK_HOLE Then ' three
            nHoleType = 3
        ElseIf selText = My.Resources.IDS_DG_PIC_COUNTERDRILLED_HOLE Then ' Four
            nHoleType = 4
        End If

        If objForm.chkTaper.CheckState = CheckState.Unchecked Then
            nTaperMethod = 0
        Else
            nTaperMethod = objForm.cboTaperMethod.SelectedIndex + 1 '1-Angle 2- Diameter 3. Taper Per Foot
        End If

        nHowExtent = objForm.cboHExtent.SelectedIndex
        nUnits = objForm.cboUnits.SelectedIndex

        If objForm.chkThread.CheckState = CheckState.Unchecked Then
            strProfileName = My.Resources.IDS_SN_HOLE   ' Used for naming links so that single holes will be threaded.
            ' Use a unique name to set a link on the translate feature so that the macro will
            ' know what hole got added to the build
            nThreadType = THREAD_TYPE_NO_THREAD
        Else
            strProfileName = objForm.cboThreadType.Text
            nThreadType = objForm.cboThreadType.SelectedIndex
        End If

        ' The name is captured with the same rule SetValues uses, so undo and redo restore the
        ' same shape and link names.
        pRedoData.HoleName = strProfileName

        ' Set Variables
        HoleVariables.Variable(1, 12).Value = nTaperMethod
        HoleVariables.Variable(1, 11).Value = nHoleType
        HoleVariables.Variable(1, 13).Value = nHowExtent
        HoleVariables.Variable(1, 14).Value = nUnits
        HoleVariables.Variable(1, 15).Value = nThreadType

        ' Get the current path expression
        holePathVar1_5Exp = objAppHole.Components(EyeShapeComponentTypes.triProfile).Item(1).Profile.Components(EyeShapeComponentTypes.triPath).Item(1).Variable(1, 5).Expression
        ' Same swap as in SetValues, but the result is only stored in pRedoData and is not written
        ' to the path.
        If holePathVar1_5Exp.IndexOf("0.9999") > -1 Then
            If IsHoleSamll() Then
                holePathVar1_5Exp = holePathVar1_5Exp.Replace("0.99999", "0.99995")
            Else
                holePathVar1_5Exp = holePathVar1_5Exp.Replace("0.99995", "0.99999")
            End If
        End If
        ' SetValuesBySavedData later writes this value straight onto the path variable.
        pRedoData.ExpForPathSCVar1_5 = holePathVar1_5Exp

        ' all multi-click values which are not in the variables should be subsequently saved
        ' and keep track by the initialization variable

        If pRedoData.InitializeForPartialSave(objAppHole) Then

            If objForm.cboUnits.SelectedIndex = SHAPE_UNITS_METRIC Then
                pRedoData.Metric = True
            Else
                pRedoData.Metric = False
            End If

            pRedoData.TransferFlags = 0
            If objForm.chkTransferCallout.CheckState <> CheckState.Unchecked Then
                pRedoData.TransferFlags = pRedoData.TransferFlags Or 2
            End If
            If objForm.chkTransferThread.CheckState <> CheckState.Unchecked Then
                pRedoData.TransferFlags = pRedoData.TransferFlags Or 1
            End If

        End If

        pRedoData.ThreadDepthFlags = objForm.chk_threadDepth_offset.Checked
        pRedoData.SaveThreadDepthFlags()

        ' Variable 16 is read after ThreadRatio(objForm) has run at the top of this sub.
        pRedoData.ThreadRatio = HoleVariables.Variable(1, 16).Value


        pRedoData.LoadRedoData()

    End Sub

    ' Function Errors
    '   This function will check to make sure that the values enter by the user are acceptable.
    '   Sub can be modified to allow more control when wrong input is entered by the user
    Public Function Errors(ByRef objForm As UIForm) As Short

        Dim intCount As Short
        Dim strMessage As String
        Dim bSomeError As Boolean
        Dim boldCBorCTersink As String

        ' set some default values
        Errors = 0
        bSomeError = False
        strMessage = String.Empty
        boldCBorCTersink = String.Empty

        ' VB And evaluates both sides, so the text of a disabled field is still converted even
        ' though it is not checked.
        If objForm.cboHDiameter.Enabled And AfxCDbl(objForm.cboHDiameter.Text) <= 0 Then
            intCount = intCount + 1
            strMessage = strMessage & intCount & My.Resources.IDS_MB_ERROR_HOLE_DIAM_GT_ZERO & Environment.NewLine
            bSomeError = True
        End If

        If objForm.cboHDepth.Enabled And AfxCDbl(objForm.cboHDepth.Text) <= 0 Then
            intCount = intCount + 1
            strMessage = strMessage & intCount & My.Resources.IDS_MB_ERROR_HOLE_DEPTH_GT_ZERO & Environment.NewLine
            bSomeError = True
        End If


        If objForm.cboCBDepth.Enabled And AfxCDbl(objForm.cboCBDepth.Text) <= 0 Then
            intCount = intCount + 1
            strMessage = strMessage & intCount & My.Resources.IDS_MB_ERROR_COUNTERBORE_DEPTH_GT_ZERO & Environment.NewLine
            bSomeError = True
        End If

        ' This check also covers the countersink and counterdrill diameter, because those types
        ' reuse the counterbore diameter field.
        If objForm.cboCBDiameter.Enabled And AfxCDbl(objForm.cboCBDiameter.Text) <= 0 Then
            intCount = intCount + 1

            ' find out the hole type. note that for countersink, the Hole Angle variable is used
            ' as the C'Sink Angle and the Counterbore Diam is used as the C'Sink Diam. The check
            ' is the same. But varaibles need to be checked again when filling in multi-click values.

            Select Case intHoleType
                Case UIHelper.extHoletypes.kstCounterBored
                    boldCBorCTersink = My.Resources.IDS_MB_ERROR_COUNTERBORED
                Case UIHelper.extHoletypes.kstCounterSunk
                    boldCBorCTersink = My.Resources.IDS_MB_ERROR_COUNTERSUNK
                Case UIHelper.extHoletypes.kstCounterDrilled
                    boldCBorCTersink = My.Resources.IDS_MB_ERROR_COUNTERDRILLED
            End Select

            strMessage = strMessage & intCount & " : " & _
                boldCBorCTersink & My.Resources.IDS_MB_ERROR_DIAMETER_GT_ZERO & Environment.NewLine
            bSomeError = True
        End If

        ' The countersink angle allows 0 through 180 inclusive, while the bottom angle below
        ' rejects 0.
        If objForm.cboCSAngle.Enabled And (AfxCDbl(objForm.cboCSAngle.Text) < 0 Or AfxCDbl(objForm.cboCSAngle.Text) > 180) Then
            intCount = intCount + 1
            strMessage = strMessage & intCount & My.Resources.IDS_MB_ERROR_ANGLE_GT_ZERO_1 & Environment.NewLine & My.Resources.IDS_MB_ERROR_ANGLE_GT_ZERO_2 & Environment.NewLine
            bSomeError = True
        End If

        If objForm.cboBottomAngle.Enabled And (AfxCDbl(objForm.cboBottomAngle.Text) <= 0 Or AfxCDbl(objForm.cboBottomAngle.Text) > 180) Then
            intCount = intCount + 1
            strMessage = strMessage & intCount & My.Resources.IDS_MB_ERROR_BOTTOM_ANGLE_GT_ZERO_1 & Environment.NewLine & My.Resources.IDS_MB_ERROR_BOTTOM_ANGLE_GT_ZERO_2 & Environment.NewLine
            bSomeError = True
        End If

        ' A taper of exactly 0 is accepted; only negative values fail.
        If objForm.cboTaperTaper.Enabled And AfxCDbl(objForm.cboTaperTaper.Text) < 0 Then
            intCount = intCount + 1
            strMessage = strMessage & intCount & My.Resources.IDS_MB_ERROR_TAPER_GT_ZERO & Environment.NewLine
            bSomeError = True
        End If

        If bSomeError Then
            MessageBox.Show(My.Resources.IDS_MB_ERROR_MAIN_1 & intCount & My.Resources.IDS_MB_ERROR_MAIN_2 & Environment.NewLine & Environment.NewLine & strMessage, My.Resources.IDS_MB_ERROR_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If
        ' Assigning a Boolean to Short gives -1 for True, so callers get -1 when any check failed
        ' and 0 otherwise.
        Errors = bSomeError
    End Function

    ' this function is use to determine the threshold between small and large hole. It is set to 0.25
    Public Function IsHoleSamll() As Boolean
        ' The comparison is strict, so a value of exactly 0.25 counts as large.
        IsHoleSamll = HoleVariables.Variable(1, 18).Value < 0.25
        Return IsHoleSamll

    End Function
#End Region

End Module
