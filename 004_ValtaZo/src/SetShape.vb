' Copies the choices in a hole-definition dialog onto the current hole and checks the dialog's
' numeric fields. UpdateThreadsPerInch looks up a thread count from a threading standard and saves
' it, with the modeling-transfer flag, through a HoleData partial save, then refreshes the form.
' SetValues maps the dialog to a hole type, builds a shape name from the fit, diameter, thread and
' taper choices, and writes the selection indexes into row 1 of HoleVariables. It then updates the
' hole and page, renames them, applies the thread texture, and saves the units and transfer flags.
' Errors checks the enabled fields, numbers each problem and reports them all in one message box.
Imports DordaTra

Module SetShape

    Public Const SHAPE_UNITS_ENGLISH As Short = 0
    Public Const SHAPE_UNITS_METRIC As Short = 1

    Public Const THREAD_TYPE_NO_THREAD As Short = -1
    Public Const TAPER_TYPE_NO_TAPER As Short = -1

    ''' <summary>
    ''' Index is zero-based and the standard is queried with Index + 1. With no standard, or with
    ''' bHasThread false, the hole is saved as non-metric with the no-thread value -1.
    ''' </summary>
    Public Sub UpdateThreadsPerInch(ByRef objForm As UIForm, Index As Integer, ByRef pStandards As ICAOStandard.ThreadingStandards, ByVal bHasThread As Boolean, ByVal bTransferThread As Boolean)

        Dim bMetric As Boolean
        Dim nThreadPerInches As Double

        Dim hdNew As HoleData

        If ((Not pStandards Is Nothing) And bHasThread) Then

            'Get threads per inch
            bMetric = pStandards.Metric
            ' Resume Next turns a failing GetThreadCount into an Err value, so the same
            ' non-metric, -1 fallback applies. GoTo 0 then restores normal error handling.
            On Error Resume Next
            nThreadPerInches = pStandards.GetThreadCount(Index + 1)
            If (Err.Number) Then
                bMetric = False
                nThreadPerInches = THREAD_TYPE_NO_THREAD
            End If
            On Error GoTo 0
        Else
            bMetric = False
            nThreadPerInches = THREAD_TYPE_NO_THREAD
        End If

        ' For taper-thread holes whose Index is below nCountOfTaperThread, TaperThreadPitch(Index
        ' + 1) replaces whatever the standard gave, including the -1 fallback, while the Metric
        ' value from the standard stays.
        If nHoleType = HoleData.EHoleTypes.HT_TaperThread And Index < nCountOfTaperThread Then
            nThreadPerInches = TaperThreadPitch(Index + 1)
        End If

        hdNew = New ValtaZo.HoleData
        hdNew.Metric = bMetric

        With hdNew
            ' The extra parentheses make the argument an expression, so a ByRef parameter could
            ' not reassign objAppHole.
            If .InitializeForPartialSave((objAppHole)) Then
                ' Each property is set and then saved by its own Save call, and nothing is saved
                ' while Initializing. RefreshValues runs in every case.
                If Not Initializing Then
                    hdNew.ThreadsPerInch = nThreadPerInches
                    hdNew.SaveThreadsPerInch()
                    hdNew.ThreadsPerInchUsedForModeling = bTransferThread
                    hdNew.SaveThreadsPerInchUsedForModeling()
                End If
            End If
        End With
        RefreshValues(objForm)

        hdNew = Nothing
    End Sub

    'Get the form values and set them on the Hole
    Public Sub SetValues(ByRef objForm As UIForm)
        Dim nHoleType As Short
        Dim nTaperMethod As Short
        Dim nHowExtent As Short
        Dim nUnits As Short
        Dim nThreadType As Short

        Dim nTaperType As Short

        Dim sHoleShapeName As String

        Dim hdNew As HoleData
        Dim bFitOK As Boolean

        sHoleShapeName = My.Resources.IDS_SN_CUSTOM_HOLE

        ' The hole type comes from the frame caption matched against resource strings. If no
        ' caption matches, nHoleType keeps its default of 0.
        Select Case objForm.frameMain.Text
            Case My.Resources.IDS_DG_PIC_SIMPLE_HOLE
                nHoleType = HoleData.EHoleTypes.HT_Simple
            Case My.Resources.IDS_DG_PIC_COUNTERBORED_HOLE
                nHoleType = HoleData.EHoleTypes.HT_Counterbore
            Case My.Resources.IDS_DG_PIC_COUNTERSUNK_HOLE
                nHoleType = HoleData.EHoleTypes.HT_Countersunk
            Case My.Resources.IDS_DG_PIC_COUNTERDRILLED_HOLE
                nHoleType = HoleData.EHoleTypes.HT_Counterdrilled
            Case My.Resources.IDS_DG_PIC_TAPERTHREAD_HOLE
                nHoleType = HoleData.EHoleTypes.HT_TaperThread
        End Select

        ' The taper method is stored one-based, with 0 meaning nothing is selected.
        If objForm.cboTaperMethod.SelectedIndex = -1 Then
            nTaperMethod = 0
        Else
            nTaperMethod = objForm.cboTaperMethod.SelectedIndex + 1
        End If

        nHowExtent = objForm.cboHExtent.SelectedIndex
        nUnits = objForm.cboUnits.SelectedIndex

        bFitOK = False
        ' Fit-based naming needs a simple, counterbored or countersunk hole with no thread and no
        ' taper. The first fit-object entry (index 0) does not qualify, and a size and a fit type
        ' must both be selected.
        If (objForm.chkThread.CheckState = CheckState.Unchecked And objForm.chkTaper.CheckState = CheckState.Unchecked And (nHoleType = HoleData.EHoleTypes.HT_Simple Or nHoleType = HoleData.EHoleTypes.HT_Counterbore Or nHoleType = HoleData.EHoleTypes.HT_Countersunk) And objForm.cboFitObjectName.SelectedIndex > 0 And objForm.cboFitObjectSize.SelectedIndex >= 0 And objForm.cboFitTypes.SelectedIndex >= 0) Then bFitOK = True

        If bFitOK Then
            Dim sFitName As String = objForm.cboFitObjectName.Text
            Dim sFitPrefix As String
            ' The prefix is the fit name up to its first space, or the whole name if it has none.
            ' For example, name "H7 fit" with size "10" gives "10H7_" followed by the hole
            ' resource.
            Dim nSpacePos As Integer = InStr(1, sFitName, " ")
            If nSpacePos = 0 Then
                sFitPrefix = sFitName
            Else
                sFitPrefix = Left(sFitName, nSpacePos - 1)
            End If
            sHoleShapeName = objForm.cboFitObjectSize.Text + sFitPrefix + "_" + My.Resources.IDS_SN_HOLE
        Else
            ' Without a fit, the name is a fixed prefix, the diameter text, "_" and the hole
            ' resource.
            sHoleShapeName = "¦Õ" + objForm.cboHDiameter.Text + "_" + My.Resources.IDS_SN_HOLE
        End If

        ' The name steps below run in order and each replaces the last, so thread overrides the
        ' fit or diameter name, taper overrides thread, and the taper-thread hole type overrides
        ' both.
        If objForm.chkThread.CheckState = CheckState.Unchecked Then
            nThreadType = THREAD_TYPE_NO_THREAD
        Else
            sHoleShapeName = objForm.cboThreadType.Text & My.Resources.IDS_DG_CHK_THREAD & "_" + My.Resources.IDS_SN_HOLE
            nThreadType = objForm.cboThreadType.SelectedIndex
        End If

        If Not objForm.chkTaper.CheckState = CheckState.Unchecked Then
            sHoleShapeName = My.Resources.IDS_DG_CHK_TAPER + "_" + My.Resources.IDS_SN_HOLE
            nTaperType = objForm.cboTaperTaper.SelectedIndex
        End If

        If nHoleType = HoleData.EHoleTypes.HT_TaperThread Then
            sHoleShapeName = objForm.cboThreadType.Text + My.Resources.IDS_DG_CHK_TAPER & My.Resources.IDS_DG_CHK_THREAD + "_" + My.Resources.IDS_SN_HOLE
        End If

        ' Row 1, slots 11 to 15 hold hole type, taper method, extent, units and thread type.
        HoleVariables.Variable(1, 12).Value = nTaperMethod                  'Save the variables
        HoleVariables.Variable(1, 11).Value = nHoleType
        HoleVariables.Variable(1, 13).Value = nHowExtent
        HoleVariables.Variable(1, 14).Value = nUnits
        HoleVariables.Variable(1, 15).Value = nThreadType

        ' Fit indexes are stored one-based when fit naming applies, or when a simple, counterbore
        ' or countersunk hole has fit-object index 0. An index of -1 (nothing selected) is stored
        ' as 0. In every other case all three slots are 0.
        If bFitOK Or (nHoleType = HoleData.EHoleTypes.HT_Simple And (objForm.cboFitObjectName.SelectedIndex = 0)) Or (nHoleType = HoleData.EHoleTypes.HT_Counterbore And (objForm.cboFitObjectName.SelectedIndex = 0)) Or (nHoleType = HoleData.EHoleTypes.HT_Countersunk And (objForm.cboFitObjectName.SelectedIndex = 0)) Then
            HoleVariables.Variable(1, 22).Value = objForm.cboFitObjectName.SelectedIndex + 1        'fit name
            HoleVariables.Variable(1, 23).Value = objForm.cboFitObjectSize.SelectedIndex + 1        'fit size
            HoleVariables.Variable(1, 24).Value = objForm.cboFitTypes.SelectedIndex + 1             'fit type
        Else
            HoleVariables.Variable(1, 22).Value = 0
            HoleVariables.Variable(1, 23).Value = 0
            HoleVariables.Variable(1, 24).Value = 0
        End If

        ' The hole is updated after its variables are written and before it is renamed, and the
        ' page is updated after the rename.
        objAppHole.Update()
        SetShapeAndLinkNames(objAppHole, sHoleShapeName)   'Rename the hole shape and the hole link
        objAppPage.Update()

        ' The texture is given the final shape name and the hole type.
        SetThreadTexture(objAppHole, sHoleShapeName, nHoleType)
        hdNew = New ValtaZo.HoleData
        If hdNew.InitializeForPartialSave(objAppHole) Then
            ' Metric is true only when the units index equals SHAPE_UNITS_METRIC (1).
            If objForm.cboUnits.SelectedIndex = SHAPE_UNITS_METRIC Then
                hdNew.Metric = True
            Else
                hdNew.Metric = False
            End If

            ' The flags start at 0 and gain 2 for the callout and 1 for the thread, so both
            ' checked gives 3.
            hdNew.TransferFlags = 0
            If objForm.chkTransferCallout.CheckState <> CheckState.Unchecked Then
                hdNew.TransferFlags = hdNew.TransferFlags Or 2
            End If
            If objForm.chkTransferThread.CheckState <> CheckState.Unchecked Then
                hdNew.TransferFlags = hdNew.TransferFlags Or 1
            End If
            hdNew.SaveTransferFlags()
        End If
        hdNew = Nothing
    End Sub

    ''' <summary>
    ''' The Boolean result converts to Short, so errors return -1 and none return 0. While
    ''' g_bLoadProcess is set, nothing is checked, no box appears and 0 is returned.
    ''' </summary>
    Public Function Errors(ByRef objForm As UIForm) As Short
        Dim i As Short
        Dim sMessage As String
        Dim sSubMsg As String
        Dim bErrors As Boolean

        i = 0
        bErrors = False
        sMessage = String.Empty
        sSubMsg = String.Empty

        If Not g_bLoadProcess Then

            ' And does not short-circuit, so AfxCDbl converts each field's text even when the
            ' control is disabled.
            If (objForm.cboHDiameter.Enabled And AfxCDbl((objForm.cboHDiameter.Text)) <= 0) Then
                i = i + 1
                ' i numbers each message, and its final value is shown as the error count in the
                ' box heading.
                sMessage = sMessage & i & My.Resources.IDS_MB_ERROR_HOLE_DIAM_GT_ZERO & System.Environment.NewLine
                bErrors = True
            End If

            If (objForm.cboHDepth.Enabled And AfxCDbl((objForm.cboHDepth.Text)) <= 0) Then
                i = i + 1
                sMessage = sMessage & i & My.Resources.IDS_MB_ERROR_HOLE_DEPTH_GT_ZERO & System.Environment.NewLine
                bErrors = True
            End If

            If (objForm.cboCBDepth.Enabled And AfxCDbl((objForm.cboCBDepth.Text)) <= 0) Then
                i = i + 1
                sMessage = sMessage & i & My.Resources.IDS_MB_ERROR_COUNTERBORE_DEPTH_GT_ZERO & System.Environment.NewLine
                bErrors = True
            End If

            If (objForm.cboCBDiameter.Enabled And AfxCDbl((objForm.cboCBDiameter.Text)) <= 0) Then
                i = i + 1
                ' The sub-message depends on intHoleType, and it stays empty for any other hole
                ' type.
                Select Case intHoleType
                    Case HoleData.EHoleTypes.HT_Counterbore
                        sSubMsg = My.Resources.IDS_MB_ERROR_COUNTERBORED
                    Case HoleData.EHoleTypes.HT_Countersunk
                        sSubMsg = My.Resources.IDS_MB_ERROR_COUNTERSUNK
                    Case HoleData.EHoleTypes.HT_Counterdrilled
                        sSubMsg = My.Resources.IDS_MB_ERROR_COUNTERDRILLED
                End Select

                sMessage = sMessage & i & " : " & sSubMsg & My.Resources.IDS_MB_ERROR_DIAMETER_GT_ZERO & System.Environment.NewLine
                bErrors = True
            End If

            ' The countersink angle accepts 0 to 180 inclusive, while the bottom angle below
            ' rejects 0.
            If (objForm.cboCSAngle.Enabled And (AfxCDbl((objForm.cboCSAngle.Text)) < 0 Or AfxCDbl((objForm.cboCSAngle.Text)) > 180)) Then
                i = i + 1
                sMessage = sMessage & i & My.Resources.IDS_MB_ERROR_ANGLE_GT_ZERO_1 & System.Environment.NewLine & My.Resources.IDS_MB_ERROR_ANGLE_GT_ZERO_2 & System.Environment.NewLine
                bErrors = True
            End If

            If (objForm.cboBottomAngle.Enabled And (AfxCDbl((objForm.cboBottomAngle.Text)) <= 0 Or AfxCDbl((objForm.cboBottomAngle.Text)) > 180)) Then
                i = i + 1
                sMessage = sMessage & i & My.Resources.IDS_MB_ERROR_BOTTOM_ANGLE_GT_ZERO_1 & System.Environment.NewLine & My.Resources.IDS_MB_ERROR_BOTTOM_ANGLE_GT_ZERO_2 & System.Environment.NewLine
                bErrors = True
            End If

            ' A taper of zero is accepted and only negative values are reported.
            If (objForm.cboTaperTaper.Enabled And AfxCDbl((objForm.cboTaperTaper.Text)) < 0) Then
                i = i + 1
                sMessage = sMessage & i & My.Resources.IDS_MB_ERROR_TAPER_GT_ZERO & System.Environment.NewLine
                bErrors = True
            End If
        End If

        ' All problems appear in a single box, headed by the count and followed by the numbered
        ' lines.
        If bErrors Then MessageBox.Show(My.Resources.IDS_MB_ERROR_MAIN_1 & i & My.Resources.IDS_MB_ERROR_MAIN_2 & System.Environment.NewLine & System.Environment.NewLine & sMessage, My.Resources.IDS_MB_ERROR_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)

        Return bErrors
    End Function

End Module
