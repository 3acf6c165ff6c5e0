' Event handlers for a hole-definition dialog, which keep the form's controls and a shared grid of
' hole variables in step. Each handler changes which controls are enabled. When the global
' Initializing flag is False, it also writes into HoleVariables.Variable(1, n) and calls
' Macros.RefreshValues so the form shows the new values. It then calls SetPictures with the global
' intHoleType to redraw the preview. Unit changes pass from ClickUnits through ConvertUnits to
' AddToBox. ClickCancel writes a cancelled action into the shape's behaviour component so the host
' knows the add-on was dismissed.
Option Strict Off
Option Explicit On

Imports Microsoft.Win32
Imports Microsoft.VisualBasic
Imports System
Imports System.Reflection

Module Commands

    ''' <summary>
    ''' Reads the default annotation transfer flags from the "Annotations" registry preference
    ''' through ICAOCommon.AppUtils. Returns True only when both the section and the
    ''' DefaultTransferFlags value are read. Otherwise both outputs stay False. Bit &amp;H10 selects
    ''' cosmetic thread transfer and bit &amp;H20 selects callout transfer, so a stored value of
    ''' &amp;H30 sets both and &amp;H10 sets only the thread flag.
    ''' </summary>
    Function GetAnnotationTransferPreferences(ByRef TransferCosmeticThread As Boolean, ByRef TransferCallout As Boolean) As Boolean

        'default to false, if can't get preferences from registry, then the checkboxes will not be checked
        TransferCosmeticThread = False
        TransferCallout = False

        Dim bRetval As Boolean = False

        Dim nCallOutFlags As Integer
        Dim iAppUtils As New ICAOCommon.AppUtils

        If iAppUtils.RegistryPreferenceBegin("Annotations") = True Then
            If iAppUtils.GetRegistryPreferenceLong("DefaultTransferFlags", nCallOutFlags) = True Then
                TransferCosmeticThread = ((nCallOutFlags And &H10) <> 0)
                TransferCallout = ((nCallOutFlags And &H20) <> 0)
                bRetval = True
            End If
        End If

        iAppUtils = Nothing
        Return bRetval

    End Function

    ''' <summary>
    ''' Reads no preference: it sets the output to True and returns True on every call.
    ''' </summary>
    Function GetThreadDepthOffsetferPreferences(ByRef bThreadDepthOffset As Boolean) As Boolean

        bThreadDepthOffset = True
        Return True

    End Function

    ''' <summary>
    ''' The first Select picks a picture set from the frame caption: 1 for simple, 2 for
    ''' counterbored, 3 for countersunk and 4 for counterdrilled. A caption that matches none of
    ''' these skips that call.
    ''' </summary>
    Sub ClickBottomShape(ByRef objForm As UIForm)

        Dim intActiveAngle As Short
        Dim strBottomShape As String
        'get value of string
        'based on value select radio hole type
        strBottomShape = objForm.frameMain.Text

        Select Case strBottomShape
            Case My.Resources.IDS_DG_PIC_SIMPLE_HOLE
                intActiveAngle = 1
                SetPictures(intActiveAngle, objForm)
            Case My.Resources.IDS_DG_PIC_COUNTERBORED_HOLE
                intActiveAngle = 2
                SetPictures(intActiveAngle, objForm)
            Case My.Resources.IDS_DG_PIC_COUNTERSUNK_HOLE
                intActiveAngle = 3
                SetPictures(intActiveAngle, objForm)
            Case My.Resources.IDS_DG_PIC_COUNTERDRILLED_HOLE
                intActiveAngle = 4
                SetPictures(intActiveAngle, objForm)
        End Select

        'Was BtmFlat but now it is BottomShape
        If (Initializing = False) Then
            If objForm.optBottomFlat.Checked Then
                ' A flat bottom is stored as 0 in variable (1, 6), while any other bottom is
                ' stored as a 45-degree angle.
                HoleVariables.Variable(1, 6).Value = 0
            Else
                'the next line forcefully sets the BottomShape variable to Angle.
                'This is very important because BottomShape determines what type of hole will
                'be rendered and also affects the drive and power variables.
                HoleVariables.Variable(1, 6).Value = 45
            End If

            Macros.RefreshValues(objForm)
        End If

        ' SetPictures runs again with the global intHoleType, so the final picture follows the
        ' stored hole type rather than the caption match above.
        intActiveAngle = intHoleType
        SetPictures(intActiveAngle, objForm)

    End Sub

    ''' <summary>
    ''' A Value of 1 turns on tapering and locks out the thread controls; any other value turns
    ''' tapering off and re-enables threading.
    ''' </summary>
    Sub CheckTapered(ByRef objForm As UIForm, ByVal Value As Short)

        If (Value = 1) Then 'Tapered
            objForm.chkTaper.CheckState = 1
            objForm.lblTaperMethod.Enabled = True
            objForm.cboTaperMethod.Enabled = True
            objForm.FrameThreaded.Enabled = False
            objForm.chkThread.Enabled = False
            objForm.lblThreadType.Enabled = False
            objForm.cboThreadType.Enabled = False
            If objForm.cboTaperMethod.SelectedIndex > -1 Then
                objForm.lblTaperTaper.Enabled = True
                objForm.cboTaperTaper.Enabled = True
            Else
                ' With no taper method chosen yet, the first method is selected so the taper combo
                ' has a value to work with.
                objForm.cboTaperMethod.SelectedIndex = 0
                objForm.lblTaperTaper.Enabled = True
                objForm.cboTaperTaper.Enabled = True
            End If
            If Initializing = False And objForm.cboTaperTaper.Enabled = True Then
                ' A tapered hole is stored as variable (1, 5) = 1, with threading in (1, 16)
                ' cleared. The taper method index is stored one-based in (1, 12), so list index 0
                ' becomes 1.
                HoleVariables.Variable(1, 5).Value = 1
                HoleVariables.Variable(1, 16).Value = 0
                HoleVariables.Variable(1, 12).Value = objForm.cboTaperMethod.SelectedIndex + 1
                Macros.RefreshValues(objForm)
            End If
        Else
            objForm.chkTaper.CheckState = 0
            objForm.FrameThreaded.Enabled = True
            objForm.chkThread.Enabled = True
            ' The thread type controls follow the thread checkbox, so a hole that is still
            ' threaded keeps them usable after taper is turned off.
            If objForm.chkThread.CheckState = 0 Then
                objForm.lblThreadType.Enabled = False
                objForm.cboThreadType.Enabled = False
            Else
                objForm.lblThreadType.Enabled = True
                objForm.cboThreadType.Enabled = True
            End If
            objForm.lblTaperMethod.Enabled = False
            objForm.cboTaperMethod.Enabled = False
            objForm.lblTaperTaper.Enabled = False
            objForm.cboTaperTaper.Enabled = False
            If Initializing = False Then
                ' Turning the taper off resets the method combo to its second entry and stores 0
                ' in both taper variables.
                objForm.cboTaperMethod.SelectedIndex = 1
                HoleVariables.Variable(1, 5).Value = 0
                HoleVariables.Variable(1, 12).Value = 0
                Macros.RefreshValues(objForm)
            End If
        End If
        Dim intActiveAngle As Short
        intActiveAngle = intHoleType
        SetPictures(intActiveAngle, objForm)

    End Sub



    ''' <summary>
    ''' Value is tested as a Boolean, so any nonzero value turns threading on. Threading disables
    ''' every taper control and enables the thread type, thread depth and transfer options.
    ''' </summary>
    Sub CheckThreaded(ByRef objForm As UIForm, ByVal Value As Short)

        If Value Then
            objForm.chkThread.CheckState = 1
            objForm.FrameTapered.Enabled = False
            objForm.chkTaper.Enabled = False
            objForm.lblTaperMethod.Enabled = False
            objForm.lblTaperTaper.Enabled = False
            objForm.cboTaperMethod.Enabled = False
            objForm.cboTaperTaper.Enabled = False
            objForm.lblThreadType.Enabled = True
            objForm.lblThreadDepth.Enabled = True
            objForm.cboThreadType.Enabled = True
            objForm.cboThreadDepth.Enabled = True
            objForm.chkTransferCallout.Enabled = True
            objForm.chkTransferThread.Enabled = True
            objForm.chk_threadDepth_offset.Enabled = True


            If Initializing = False Then
                HoleVariables.Variable(1, 16).Value = 1
                objForm.cboThreadDepth.SelectedIndex = 0
            End If
            ' The depth combo is reset to its first entry whether or not the dialog is
            ' initializing; only the write to variable (1, 16) is skipped during initialization.
            objForm.cboThreadDepth.SelectedIndex = 0

            'If cosmetic thread transfer checkbox is enabled
            'Read the user's preferences for Enhancing Revised Annotation Defaults and apply them to the callout checkbox ...
            '   BUT only do this if it appears that the checkboxes are blank and have not yet been touched.
            Dim bTransferCosmeticThread As Boolean
            Dim bTransferCallout As Boolean
            ' DiameterWarningSuppressed acts as a guard. The preferences are applied only when it
            ' is False on entry, and it is held True while the two checkboxes change so code
            ' reading it in the meantime sees True. If the registry read fails, the checkboxes
            ' keep their current state.
            If (objForm.DiameterWarningSuppressed = False) Then
                If (GetAnnotationTransferPreferences(bTransferCosmeticThread, bTransferCallout)) Then
                    objForm.DiameterWarningSuppressed = True
                    If (bTransferCosmeticThread) Then
                        objForm.chkTransferThread.CheckState = CheckState.Checked
                    Else
                        objForm.chkTransferThread.CheckState = CheckState.Unchecked
                    End If
                    If (bTransferCallout) Then
                        objForm.chkTransferCallout.CheckState = CheckState.Checked
                    Else
                        objForm.chkTransferCallout.CheckState = CheckState.Unchecked
                    End If
                    objForm.DiameterWarningSuppressed = False
                End If 'end of If (GetAnnotationTransferPreferences(bTransferCosmeticThread, bTransferCallout))
            End If 'end of If (objForm.DiameterWarningSuppressed = False)

        Else
            ' When threading is off, the taper controls come back, but the taper-angle combo is
            ' enabled only if the taper box is checked and a method is selected.
            objForm.chkThread.CheckState = 0
            objForm.FrameTapered.Enabled = True
            objForm.chkTaper.Enabled = True
            objForm.lblTaperMethod.Enabled = False
            objForm.cboTaperMethod.Enabled = False
            objForm.lblThreadDepth.Enabled = False
            objForm.cboThreadDepth.Enabled = False
            objForm.chkTransferCallout.Enabled = False
            objForm.chkTransferThread.Enabled = False

            If objForm.cboTaperMethod.SelectedIndex > -1 And objForm.chkTaper.CheckState = 1 Then
                objForm.lblTaperTaper.Enabled = True
                objForm.cboTaperTaper.Enabled = True
            Else
                objForm.lblTaperTaper.Enabled = False
                objForm.cboTaperTaper.Enabled = False
            End If

            If objForm.chkThread.CheckState = 0 Then
                objForm.lblThreadType.Enabled = False
                objForm.cboThreadType.Enabled = False
            Else
                objForm.lblThreadType.Enabled = True
                objForm.cboThreadType.Enabled = True
            End If
            If Initializing = False Then
                HoleVariables.Variable(1, 16).Value = 0
            End If

            ' Clearing the thread also clears and disables both transfer options and the depth
            ' offset box, so they hold no stale state for the next threaded hole.
            objForm.chkTransferThread.CheckState = CheckState.Unchecked
            objForm.chkTransferCallout.CheckState = CheckState.Unchecked
            objForm.chk_threadDepth_offset.Enabled = False
            objForm.chk_threadDepth_offset.CheckState = CheckState.Unchecked

        End If

        Dim intActiveAngle As Short
        intActiveAngle = intHoleType
        SetPictures(intActiveAngle, objForm)

    End Sub

    ''' <summary>
    ''' Removes the selected saved setting. An entry must be selected, because the index is read
    ''' before RemoveAt is called.
    ''' </summary>
    Sub ClearSetting(ByRef objForm As UIForm)

        Dim intItem As Short
        Dim intItemCount As Short
        Dim intCount As Short
        Dim intFieldCount As Short

        intItem = objForm.cboSettingsSaved.SelectedIndex
        intItemCount = objForm.cboSettingsSaved.Items.Count

        objForm.cboSettingsSaved.Items.RemoveAt(intItem)
        objForm.cmdSettingsApply.Enabled = False
        objForm.cmdSettingsClear.Enabled = False
        objForm.cboSettingsSaved.SelectedIndex = -1

        ' The loop treats array row intItem + 1 as the removed entry and moves each later row up
        ' by one across all 16 fields. For example, removing list item 0 from a list of 3 copies
        ' row 2 into row 1 and row 3 into row 2.
        For intCount = intItem + 1 To intItemCount - 1

            For intFieldCount = 1 To 16
                SettingsArray(intCount, intFieldCount) = SettingsArray(intCount + 1, intFieldCount)
            Next intFieldCount

        Next intCount

        ' The selection moves to the previous entry. When the first entry was removed, it moves to
        ' the new first entry, or to nothing if the list is now empty.
        If intItem <> 0 Then
            objForm.cboSettingsSaved.SelectedIndex = intItem - 1
        Else
            If intItemCount - 1 > 0 Then
                objForm.cboSettingsSaved.SelectedIndex = 0
            Else
                objForm.cboSettingsSaved.SelectedIndex = -1
            End If
        End If

        ClearSettings(objForm)

    End Sub

    ''' <summary>
    ''' Unit 0 selects the first units entry with the plain diameter label; any other value selects
    ''' the second entry.
    ''' </summary>
    Sub ClickUnits(ByRef objForm As UIForm, ByVal Unit As Short)

        If Unit = 0 Then
            objForm.cboUnits.SelectedIndex = 0
            objForm.lblHDiameter.Text = My.Resources.IDS_DG_LBL_HOLE_DIAMETER
        Else
            objForm.cboUnits.SelectedIndex = 1
            objForm.lblHDiameter.Text = My.Resources.IDS_DG_LBL_HOLE_DIAMETER_2
        End If

        Dim dblHoleDiameter As Double
        Dim dblHoleDepth As Double
        Dim dblCBDepth As Double
        Dim dblCBDiameter As Double
        Dim dblSinkAngle As Double
        Dim dblBottomAngle As Double
        Dim cThreadDepth As String

        ' The current numbers are read before SetBoxData is called on the boxes, and the stored
        ' values are then passed to ConvertUnits. Only the diameter, depth and counterbore boxes
        ' are converted this way.
        dblHoleDiameter = AfxCDbl(objForm.cboHDiameter.Text)
        dblHoleDepth = AfxCDbl(objForm.cboHDepth.Text)
        dblCBDepth = AfxCDbl(objForm.cboCBDepth.Text)
        dblCBDiameter = AfxCDbl(objForm.cboCBDiameter.Text)
        dblSinkAngle = AfxCDbl(objForm.cboCSAngle.Text)
        dblBottomAngle = AfxCDbl(objForm.cboBottomAngle.Text)
        cThreadDepth = objForm.cboThreadDepth.Text
        Call SetBoxData(objForm.cboHDiameter)
        Call SetBoxData(objForm.cboHDepth)
        Call SetBoxData(objForm.cboCBDepth)
        Call SetBoxData(objForm.cboCBDiameter)

        Call SetBoxData(objForm.cboTaperTaper)
        Call SetBoxData(objForm.cboThreadDepth)

        Call ConvertUnits(objForm.cboHDiameter, Unit, dblHoleDiameter)
        Call ConvertUnits(objForm.cboHDepth, Unit, dblHoleDepth)
        Call ConvertUnits(objForm.cboCBDepth, Unit, dblCBDepth)
        Call ConvertUnits(objForm.cboCBDiameter, Unit, dblCBDiameter)

        ' A numeric thread depth is converted like the other sizes. Empty or non-numeric text
        ' resets the combo to its first entry.
        If cThreadDepth.Length > 0 Then
            If IsNumeric(cThreadDepth) Then
                Call ConvertUnits(objForm.cboThreadDepth, Unit, AfxCDbl(cThreadDepth))
            Else 'cThreadDepth IS "As Tapped" or "As Threaded"
                objForm.cboThreadDepth.SelectedIndex = 0
            End If

        Else
            objForm.cboThreadDepth.SelectedIndex = 0
        End If


    End Sub

    ''' <summary>
    ''' When not initializing, Unit 0 converts millimetres to inches rounded to four decimals, and
    ''' any other unit converts inches to millimetres rounded to two. For example, 12.7 with Unit 0
    ''' becomes 0.5, and 0.5 with Unit 1 becomes 12.7. During initialization the value is added
    ''' unchanged.
    ''' </summary>
    Sub ConvertUnits(ByRef CBox As System.Windows.Forms.ComboBox, ByVal Unit As Short, ByVal Value As Double)

        Dim objForm As UIForm
        objForm = GetUIFormFromControl(CBox)

        Dim cValue As String

        If Initializing = False Then

            If Unit = 0 Then

                ' Formatting to text and parsing it back with AfxCDbl is what performs the
                ' rounding before the value reaches the box.
                cValue = String.Format("{0:0.####}", Value / 25.4)
                Value = AfxCDbl(cValue)
                AddToBox(CBox, Value, objForm)
            Else

                cValue = String.Format("{0:0.##}", Value * 25.4)
                Value = AfxCDbl(cValue)
                AddToBox(CBox, Value, objForm)
            End If

        Else
            AddToBox(CBox, Value, objForm)
        End If

    End Sub

    ''' <summary>
    ''' Saves the cancel data to objAppHole only when some was passed in. The cancel action is
    ''' written in either case.
    ''' </summary>
    Sub ClickCancel(ByRef pCancelData As HoleData)

        If IsNothing(pCancelData) = False Then

            pCancelData.SaveCancelDataToShape(objAppHole)

        End If

        Dim objViewBehavior As Object
        ' The behaviour component is late-bound as Object, which Option Strict Off allows, so the
        ' Variable calls below are resolved at run time.
        objViewBehavior = objAppHole.Components(DordaTra.EyeShapeComponentTypes.triUIBehavior).Item(1)

        ' InitialDrop decides which event is marked cancelled: the drop event for a first
        ' placement, otherwise the double-click event used for editing.
        If InitialDrop = False Then
            objViewBehavior.Variable(DordaTra.EyeBehaviorComponentVariables.triDoubleClickEvent).Value = DordaTra.EyeEventActions.triAddonCancelled
        Else
            objViewBehavior.Variable(DordaTra.EyeBehaviorComponentVariables.triDropEvent).Value = DordaTra.EyeEventActions.triAddonCancelled
        End If

    End Sub

    ''' <summary>
    ''' Converts to centimetres. The text "true", in any letter case, means the value is in inches
    ''' and is multiplied by 2.54; any other text means millimetres, which are divided by 10. For
    ''' example, 1 inch becomes 2.54 and 25 mm becomes 2.5.
    ''' </summary>
    Function UnitsToApp(ByVal Value As Double, ByVal cUnits As String) As Double

        If LCase(cUnits) = "true" Then

            'Inch
            UnitsToApp = Value * 2.54

        Else
            'mm
            UnitsToApp = Value / 10

        End If

    End Function

End Module
