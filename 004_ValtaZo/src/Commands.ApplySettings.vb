Option Strict Off
Option Explicit On

Partial Module Commands

    ''' <summary>
    ''' Puts the saved setting chosen in cboSettingsSaved back into the dialog: row SelectedIndex + 1
    ''' of SettingsArray, columns as GetDDSettings stores them. Units, hole type, taper and thread go
    ''' first, as the lists of the value boxes depend on them; the values then go in through
    ''' ValidateInput, as typed ones do, and so onto the hole. "-1" marks a value saved without a
    ''' selection, which is left as it is.
    ''' </summary>
    Public Sub ClickApplySettings(ByRef objForm As UIForm)
        Dim iRow As Short = objForm.cboSettingsSaved.SelectedIndex + 1

        g_bLoadProcess = True

        If CBool(SettingsArray(iRow, 14)) Then
            objForm.cboUnits.SelectedIndex = 0
        Else
            objForm.cboUnits.SelectedIndex = 1
        End If

        Select Case SettingsArray(iRow, 15)
            Case My.Resources.IDS_DG_PIC_SIMPLE_HOLE
                SetPictures(HoleData.EHoleTypes.HT_Simple, objForm)
            Case My.Resources.IDS_DG_PIC_COUNTERBORED_HOLE
                SetPictures(HoleData.EHoleTypes.HT_Counterbore, objForm)
            Case My.Resources.IDS_DG_PIC_COUNTERSUNK_HOLE
                SetPictures(HoleData.EHoleTypes.HT_Countersunk, objForm)
            Case My.Resources.IDS_DG_PIC_COUNTERDRILLED_HOLE
                SetPictures(HoleData.EHoleTypes.HT_Counterdrilled, objForm)
            Case My.Resources.IDS_DG_PIC_TAPERTHREAD_HOLE
                SetPictures(HoleData.EHoleTypes.HT_TaperThread, objForm)
        End Select

        If CShort(SettingsArray(iRow, 11)) <> 0 Then
            DetermineTaperMethod(objForm, CShort(SettingsArray(iRow, 10)) + 1)
        Else
            DetermineTaperMethod(objForm, 0)
        End If
        CheckThreaded(objForm, CShort(SettingsArray(iRow, 12)))

        If SettingsArray(iRow, 2) <> "-1" Then DetermineHExtent(objForm, CShort(SettingsArray(iRow, 2)))
        If SettingsArray(iRow, 1) <> "-1" Then ValidateInput(objForm.cboHDiameter, SettingsArray(iRow, 1), objForm)
        If SettingsArray(iRow, 3) <> "-1" Then ValidateInput(objForm.cboHDepth, SettingsArray(iRow, 3), objForm)
        If SettingsArray(iRow, 4) <> "-1" Then ValidateInput(objForm.cboCBDepth, SettingsArray(iRow, 4), objForm)
        If SettingsArray(iRow, 5) <> "-1" Then ValidateInput(objForm.cboCBDiameter, SettingsArray(iRow, 5), objForm)
        If SettingsArray(iRow, 6) <> "-1" Then ValidateInput(objForm.cboCSAngle, SettingsArray(iRow, 6), objForm)
        If SettingsArray(iRow, 9) <> "-1" Then ValidateInput(objForm.cboTaperTaper, SettingsArray(iRow, 9), objForm)

        If CBool(SettingsArray(iRow, 13)) Then
            objForm.optBottomVShape.Checked = True
            If SettingsArray(iRow, 7) <> "-1" Then ValidateInput(objForm.cboBottomAngle, SettingsArray(iRow, 7), objForm)
        Else
            objForm.optBottomFlat.Checked = True
        End If

        ' The thread list follows the diameter set above.
        DetermineCBoxIndex(objForm.cboThreadType, SettingsArray(iRow, 8))
        If SettingsArray(iRow, 16) <> "-1" Then DetermineCBoxIndex(objForm.cboThreadDepth, SettingsArray(iRow, 16))
        If SettingsArray(iRow, 20) <> "" Then objForm.chkTransferThread.CheckState = CShort(SettingsArray(iRow, 20))
        If SettingsArray(iRow, 21) <> "" Then objForm.chkTransferCallout.CheckState = CShort(SettingsArray(iRow, 21))

        If CShort(SettingsArray(iRow, 17)) < objForm.cboFitObjectName.Items.Count Then objForm.cboFitObjectName.SelectedIndex = CShort(SettingsArray(iRow, 17))
        If CShort(SettingsArray(iRow, 18)) < objForm.cboFitObjectSize.Items.Count Then objForm.cboFitObjectSize.SelectedIndex = CShort(SettingsArray(iRow, 18))
        If CShort(SettingsArray(iRow, 19)) < objForm.cboFitTypes.Items.Count Then objForm.cboFitTypes.SelectedIndex = CShort(SettingsArray(iRow, 19))

        g_bLoadProcess = False
    End Sub

End Module
