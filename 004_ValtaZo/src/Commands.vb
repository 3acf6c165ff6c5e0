' Drives a hole-definition dialog by keeping the controls of a UIForm and the shared HoleVariables
' entries in step. Check-box and option handlers enable or disable related controls. When the
' shared Initializing flag is False, they also write numeric codes into HoleVariables and call
' RefreshValues. Most handlers end with SetPictures(intHoleType, ...), so the pictures follow the
' current hole type. Combo values pass through AddToBox, either directly or after a
' millimetre/inch conversion. Annotation transfer defaults come from registry preferences, and the
' saved-settings list is kept aligned with rows of SettingsArray.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices.Marshal
Imports System.Math
Imports System.Runtime.InteropServices.RuntimeInformation
Imports ICAOCommon
Imports IronCAD
Imports System.Windows.Forms
Imports System.Runtime.CompilerServices
Imports CX_ICAOStandard

Module Commands
   ''' <summary>
   ''' When True, ClickUnits leaves HDiameter at 0 instead of reading the diameter box and skips
   ''' converting the thread depth.
   ''' </summary>
   Public BoolUnit As Boolean = False

   ''' <summary>
   ''' Outputs and the result are reset to False first, so any failure to open the "Annotations"
   ''' section or to read DefaultTransferFlags reports False with both options off.
   ''' </summary>
   Public Function GetAnnotationTransferPreferences(ByRef TransferCosmeticThread As Boolean, ByRef TransferCallout As Boolean) As Boolean

      TransferCosmeticThread = False
      TransferCallout = False
      GetAnnotationTransferPreferences = False

      Dim lFlags As Integer
      Dim objAppUtils As New AppUtils()

      If objAppUtils.RegistryPreferenceBegin("Annotations") Then
         If objAppUtils.GetRegistryPreferenceLong("DefaultTransferFlags", lFlags) Then
            ' Bit 16 selects cosmetic thread transfer and bit 32 selects callout transfer; for
            ' example, flags 48 turn both on and flags 16 turn on only the thread.
            TransferCosmeticThread = CBool(lFlags And 16)
            TransferCallout = CBool(lFlags And 32)
            GetAnnotationTransferPreferences = True
         End If
      End If

      objAppUtils = Nothing

   End Function

   ''' <summary>
   ''' Selects the item that matches Value and appends Value through AddToBox when nothing matches.
   ''' Thread depths compare as strings, other numeric boxes compare against the parsed double, and
   ''' non-numeric values compare directly. With Option Strict Off, these comparisons are
   ''' late-bound.
   ''' </summary>
   Public Sub DetermineCBoxIndex(ByRef CBox As ComboBox, ByRef Value As Object)
      Dim CBIndex As Short
      Dim Exist As Boolean
      Dim objForm As UIForm

      objForm = GetUIFormFromControl(CBox)

      ' A thread type of "-1" clears the selection and never adds an item.
      If CBox.Name = "cboThreadType" And Value = "-1" Then
         objForm.cboThreadType.SelectedIndex = -1
         Exit Sub
      End If

      Exist = False

      If IsNumeric(Value) Then
         If CBox.Name = "cboThreadDepth" Then
            ' A depth of 0 always selects the first item, whatever its text is.
            If Value = 0 Then
               Exist = True
               CBox.SelectedIndex = 0
            Else
               ' The loop does not stop at a match, so if several items match, the last one stays
               ' selected.
               For CBIndex = 0 To CBox.Items.Count - 1
                  If CBox.Items.Item(CInt(CBIndex)) = CStr(Value) Then
                     Exist = True
                     CBox.SelectedIndex = CBIndex
                  End If
               Next CBIndex
            End If
         Else
            For CBIndex = 0 To CBox.Items.Count - 1
               If CBox.Items.Item(CBIndex) = AfxCDbl(CStr(Value)) Then
                  Exist = True
                  CBox.SelectedIndex = CBIndex
               End If
            Next CBIndex
         End If
      Else
         For CBIndex = 0 To CBox.Items.Count - 1
            If CBox.Items.Item(CBIndex) = Value Then
               Exist = True
               CBox.SelectedIndex = CBIndex
            End If
         Next
      End If

      ' An unmatched value is passed through AfxCDbl before it is added, including a non-numeric
      ' one.
      If Exist = False Then
         AddToBox(CBox, AfxCDbl(CStr(Value)), objForm)
      End If
   End Sub

   ''' <summary>
   ''' Writes the bottom angle into Variable(1, 6), 0 for a flat bottom and 45 otherwise, but only
   ''' outside initialization. It then picks pictures from the frame caption. The final SetPictures
   ''' with intHoleType runs last, so it decides what stays shown.
   ''' </summary>
   Public Sub ClickBottomShape(ByRef objForm As UIForm)

      If Not Initializing Then
         If objForm.optBottomFlat.Checked Then
            HoleVariables.Variable(1, 6).Value = 0
         Else
            HoleVariables.Variable(1, 6).Value = 45
         End If
         RefreshValues(objForm)
      End If

      Select Case objForm.frameMain.Text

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
      SetPictures(intHoleType, objForm)

   End Sub

   ''' <summary>
   ''' Taper and thread exclude each other, so checking taper disables every thread control. If no
   ''' taper method is selected, the first one is chosen. Outside initialization, Variable(1, 5)
   ''' becomes 1 and Variable(1, 16) becomes 0, and Variable(1, 12) stores the method index plus one
   ''' (index 0 gives 1). Unchecking clears the method selection and writes 0 to Variable(1, 5) and
   ''' Variable(1, 12).
   ''' </summary>
   Public Sub CheckTapered(ByRef objForm As UIForm, ByVal Value As Short)

      If Value = 1 Then
         objForm.chkTaper.CheckState = CheckState.Checked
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
            objForm.cboTaperMethod.SelectedIndex = 0
            objForm.lblTaperTaper.Enabled = True
            objForm.cboTaperTaper.Enabled = True
         End If

         ' Both branches above enable cboTaperTaper, so only the Initializing flag decides whether
         ' values are written.
         If Not Initializing And objForm.cboTaperTaper.Enabled Then
            HoleVariables.Variable(1, 5).Value = 1
            HoleVariables.Variable(1, 16).Value = 0
            HoleVariables.Variable(1, 12).Value = objForm.cboTaperMethod.SelectedIndex + 1
            RefreshValues(objForm)
         End If
      Else
         objForm.chkTaper.CheckState = CheckState.Unchecked
         objForm.FrameThreaded.Enabled = True
         objForm.chkThread.Enabled = True
         If objForm.chkThread.CheckState = CheckState.Unchecked Then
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

         If Not Initializing Then
            objForm.cboTaperMethod.SelectedIndex = -1
            HoleVariables.Variable(1, 5).Value = 0
            HoleVariables.Variable(1, 12).Value = 0
            RefreshValues(objForm)
         End If
      End If

      SetPictures(intHoleType, objForm)
   End Sub

   ''' <summary>
   ''' Checking thread disables the taper controls, sets Variable(1, 16) to 1 outside initialization
   ''' and moves the depth to the first item. The transfer check boxes are loaded from the registry
   ''' preferences. If the preferences cannot be read, those boxes keep their current state.
   ''' DiameterWarningSuppressed is held True while the boxes are set and returned to False
   ''' afterwards.
   ''' </summary>
   Public Sub CheckThreaded(ByRef objForm As UIForm, ByVal Value As Short)
      Dim Result As Boolean
      Dim TransferCallouts As Boolean

      If Value <> 0 Then
         objForm.chkThread.CheckState = CheckState.Checked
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

         If Not Initializing Then
            HoleVariables.Variable(1, 16).Value = 1
            objForm.cboThreadDepth.SelectedIndex = 0
         End If

         ' The depth is reset to the first item even during initialization.
         objForm.cboThreadDepth.SelectedIndex = 0

         If Not objForm.DiameterWarningSuppressed Then
            If GetAnnotationTransferPreferences(Result, TransferCallouts) Then ' Are we turned on?
               objForm.DiameterWarningSuppressed = True
               If Result Then
                  objForm.chkTransferThread.CheckState = CheckState.Checked
               Else
                  objForm.chkTransferThread.CheckState = CheckState.Unchecked
               End If

               If TransferCallouts Then
                  objForm.chkTransferCallout.CheckState = CheckState.Checked
               Else
                  objForm.chkTransferCallout.CheckState = CheckState.Unchecked
               End If
               objForm.DiameterWarningSuppressed = False
            End If
         End If

      Else
         objForm.chkThread.CheckState = CheckState.Unchecked
         objForm.FrameTapered.Enabled = True
         objForm.chkTaper.Enabled = True
         objForm.lblTaperMethod.Enabled = False
         objForm.cboTaperMethod.Enabled = False
         objForm.lblThreadDepth.Enabled = False
         objForm.cboThreadDepth.Enabled = False
         objForm.chkTransferCallout.Enabled = False
         objForm.chkTransferThread.Enabled = False

         ' The taper value controls are enabled again only when taper is checked and a method is
         ' selected.
         If objForm.cboTaperMethod.SelectedIndex > -1 And objForm.chkTaper.CheckState = CheckState.Checked Then
            objForm.lblTaperTaper.Enabled = True
            objForm.cboTaperTaper.Enabled = True
         Else
            objForm.lblTaperTaper.Enabled = False
            objForm.cboTaperTaper.Enabled = False
         End If

         If objForm.chkThread.CheckState = CheckState.Unchecked Then
            objForm.lblThreadType.Enabled = False
            objForm.cboThreadType.Enabled = False
         Else
            objForm.lblThreadType.Enabled = True
            objForm.cboThreadType.Enabled = True
         End If

         If Not Initializing Then
            HoleVariables.Variable(1, 16).Value = 0
         End If

         ' Turning threading off always clears both transfer options, whatever the preferences
         ' say.
         objForm.chkTransferThread.CheckState = CheckState.Unchecked
         objForm.chkTransferCallout.CheckState = CheckState.Unchecked
      End If

      SetPictures(intHoleType, objForm)
   End Sub

   ''' <summary>
   ''' Expects a selected saved setting, because the combo index is used to remove the item. Rows
   ''' idx+1 through Count-1 of SettingsArray each take the row after them, across columns 1 to 19.
   ''' For example, with Count 4 and idx 1, rows 2 and 3 take rows 3 and 4. The selection then moves
   ''' to the previous item, or to the first item when the first one was removed and others remain.
   ''' </summary>
   Public Sub ClearSetting(ByRef objForm As UIForm)
      Dim idx As Short
      Dim Count As Short
      idx = objForm.cboSettingsSaved.SelectedIndex
      Count = objForm.cboSettingsSaved.Items.Count
      objForm.cboSettingsSaved.Items.RemoveAt(idx)
      objForm.cmdSettingsApply.Enabled = False
      objForm.cmdSettingsClear.Enabled = False
      objForm.cboSettingsSaved.SelectedIndex = -1

      For i As Short = idx + 1 To Count - 1
         For j As Short = 1 To 19
            SettingsArray(i, j) = SettingsArray(i + 1, j)
         Next j
      Next i

      If idx <> 0 Then
         objForm.cboSettingsSaved.SelectedIndex = idx - 1
      Else
         If Count - 1 > 0 Then
            objForm.cboSettingsSaved.SelectedIndex = 0
         Else
            objForm.cboSettingsSaved.SelectedIndex = -1
         End If
      End If
      ClearSettings(objForm)
   End Sub

   ''' <summary>
   ''' Unit 0 selects the first units entry and the first diameter label, and any other value
   ''' selects the second ones. The current texts are captured before SetBoxData runs on the boxes.
   ''' Each captured length is then converted into its box.
   ''' </summary>
   Public Sub ClickUnits(ByRef objForm As UIForm, ByVal Unit As Short)
      Dim HDiameter As Double
      Dim HDepth As Double
      Dim CBDepth As Double
      Dim CBDiameter As Double
      Dim CSAngle As Double
      Dim BottomAngle As Double
      Dim ThreadDepth As String

      If Unit = 0 Then
         objForm.cboUnits.SelectedIndex = 0
         objForm.lblHDiameter.Text = My.Resources.IDS_DG_LBL_HOLE_DIAMETER
      Else
         objForm.cboUnits.SelectedIndex = 1
         objForm.lblHDiameter.Text = My.Resources.IDS_DG_LBL_HOLE_DIAMETER_2
      End If

      If Not BoolUnit Then HDiameter = AfxCDbl(objForm.cboHDiameter.Text) ' Hole  Diameter
      HDepth = AfxCDbl(objForm.cboHDepth.Text)
      CBDepth = AfxCDbl(objForm.cboCBDepth.Text)
      CBDiameter = AfxCDbl(objForm.cboCBDiameter.Text)
      CSAngle = AfxCDbl(objForm.cboCSAngle.Text)
      BottomAngle = AfxCDbl(objForm.cboBottomAngle.Text)
      ThreadDepth = objForm.cboThreadDepth.Text

      SetBoxData(objForm.cboHDiameter)
      SetBoxData(objForm.cboHDepth)
      SetBoxData(objForm.cboCBDepth)
      SetBoxData(objForm.cboCBDiameter)
      SetBoxData(objForm.cboTaperTaper)
      SetBoxData(objForm.cboThreadDepth)

      ConvertUnits(objForm.cboHDiameter, Unit, HDiameter)
      ConvertUnits(objForm.cboHDepth, Unit, HDepth)
      ConvertUnits(objForm.cboCBDepth, Unit, CBDepth)
      ConvertUnits(objForm.cboCBDiameter, Unit, CBDiameter)

      If Not BoolUnit Then
         ' A non-numeric thread depth is not converted; the box falls back to its first item.
         If IsNumeric(ThreadDepth) Then
            ConvertUnits(objForm.cboThreadDepth, Unit, AfxCDbl(ThreadDepth))
         Else
            objForm.cboThreadDepth.SelectedIndex = 0
         End If
      End If
   End Sub

   ''' <summary>
   ''' Outside initialization, Unit 0 divides by 25.4 and keeps four decimals, so 10 becomes 0.3937.
   ''' Any other unit multiplies by 25.4 and keeps two decimals, so 0.5 becomes 12.7. The rounding
   ''' goes through formatted text and AfxCDbl. During initialization the value is added unchanged.
   ''' </summary>
   Public Sub ConvertUnits(ByRef CBox As ComboBox, ByVal Unit As Short, ByVal Value As Double)
      Dim objForm As UIForm

      objForm = GetUIFormFromControl(CBox)

      If Not Initializing Then
         If Unit = 0 Then
            Value = AfxCDbl(String.Format("{0:0.####}", (Value / 25.4)))
            AddToBox(CBox, Value, objForm)
         Else
            Value = AfxCDbl(String.Format("{0:0.##}", (Value * 25.4)))
            AddToBox(CBox, Value, objForm)
         End If
      Else
         AddToBox(CBox, Value, objForm)
      End If
   End Sub

   ''' <summary>
   ''' Nothing is written when there is no cancel data; otherwise the stored data is written back to
   ''' objAppHole.
   ''' </summary>
   Public Sub ClickCancel(ByRef pCancelData As HoleData)

      If (pCancelData IsNot Nothing) Then pCancelData.SaveCancelDataToShape(objAppHole)

   End Sub

   ''' <summary>
   ''' Returns centimetres. Only a case-insensitive "true" takes the inch path, for example 0.5
   ''' gives 1.27. Every other string takes the millimetre path, for example 12 gives 1.2.
   ''' </summary>
   Function UnitsToApp(ByVal Value As Double, ByVal cUnits As String) As Double
      If LCase(cUnits) = "true" Then
         UnitsToApp = Value * 2.54 'convert from inches to centimeters
      Else
         UnitsToApp = Value / 10.0 ' convert from mm to cm
      End If
   End Function

End Module
