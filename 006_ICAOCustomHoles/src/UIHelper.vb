' Helper routines for a hole dialog (UIForm) that fill and select combo box entries, switch button
' pictures, diagrams and enabled fields for four hole types, and compute a ratio of thread depth
' to hole depth. Values move between the dialog's boxes and the shared HoleVariables store.
' ValidateInput passes typed text to Macros, places the number in the box's sorted list through
' AddToBox, and then calls Macros.RefreshValues. SetPictures writes default values into
' HoleVariables before it refreshes. The module fields SetMacro and intHoleType are shared state
' across these calls, and numbers read from box text go through AfxCDbl, so bad text becomes 0
' instead of raising an error.
Imports DordaTra
Imports ICAOStandard

Module UIHelper

    '*******************************************************
    '*                  UI Helper Module                   *
    '*-----------------------------------------------------*
    '* This module holds helper procedures for the hole    *
    '* dialog: thread designations, tooltips, hole type    *
    '* pictures, pick lists and input validation.          *
    '*******************************************************

    Public SetMacro As Boolean
    ''' <summary>
    ''' Set by SetPictures to 1 to 4 for the hole type last shown; an argument outside that range
    ''' leaves it unchanged.
    ''' </summary>
    Public intHoleType As Short

    ' Constants
    Public Const VAR_HOLE_HEIGHT As Short = 0
    ''' <summary>
    ''' Together with VAR_HOLE_HEIGHT, these are the second index of HoleVariables.Variable(1, n);
    ''' ThreadRatio uses the bare numbers 0 and 2 for hole and counterbore height, plus 7 and 16,
    ''' which have no constant here.
    ''' </summary>
    Public Const VAR_HOLE_DIAMETER As Short = 1
    Public Const VAR_CBORE_HEIGHT As Short = 2
    Public Const VAR_CBORE_DIAMETER As Short = 3
    Public Const VAR_CSINK_ANGLE As Short = 4
    Public Const VAR_CSINK_TAPER As Short = 5
    Public Const VAR_BOTTOM_ANGLE As Short = 6

    '*********************************************************
    '*          Update Designations From Standard            *
    '*-------------------------------------------------------*
    '* Fills the thread type list with the designations of   *
    '* the standard, keeping the current selection if asked. *
    '*********************************************************
    Public Sub UpdateDesignationsFromStandard(ByRef pStandard As ThreadingStandards, ByRef pDlg As UIForm, Optional ByRef bPreserve As Boolean = True)
        Dim i As Integer
        ' Read before Items.Clear, which drops the selection this text came from.
        Dim strOldDesignation As String = pDlg.cboThreadType.Text

        pDlg.cboThreadType.Items.Clear()
        ' The standard numbers its designations from 1 and they are added in order, so designation
        ' i sits at list index i - 1.
        For i = 1 To pStandard.Designations
            pDlg.cboThreadType.Items.Add(pStandard.GetDesignation(i))
        Next i

        If bPreserve Then
            If vbNullString <> strOldDesignation Then
                For i = 1 To pStandard.Designations
                    ' The comparison ignores case and the first match wins, so old text "m6" would
                    ' select a designation "M6".
                    If LCase(pStandard.GetDesignation(i)) = LCase(strOldDesignation) Then
                        pDlg.cboThreadType.SelectedIndex = i - 1
                        Exit For
                    End If
                Next i
                ' Clear left SelectedIndex at -1, so a value still below 0 means the old
                ' designation is not in this standard, and the first entry is chosen instead; an
                ' empty standard leaves nothing selected.
                If pDlg.cboThreadType.SelectedIndex < 0 And pStandard.Designations > 0 Then
                    pDlg.cboThreadType.SelectedIndex = 0
                    Exit Sub
                End If
            ElseIf pStandard.Designations > 0 Then
                ' The box had no text, so the first designation is picked; when bPreserve is False
                ' no index is set at all.
                pDlg.cboThreadType.SelectedIndex = 0
            End If
        End If
    End Sub

    Public Function GetUIFormFromControl(ByRef objCtrl As Control) As UIForm
        ' FindForm returns Nothing for a control not placed on a form, which gives Nothing here; a
        ' control on a form that is not a UIForm makes CType throw InvalidCastException.
        Return CType(objCtrl.FindForm(), UIForm)
    End Function

    Public Sub SetToolTip(ByRef objCtrl As Control, ByVal strToolTip As String)
        ' Uses the tooltip component that the owning UIForm returns; a control with no form is
        ' skipped silently.
        Dim objToolTip As ToolTip = GetToolTipFromControl(objCtrl)
        If objToolTip IsNot Nothing Then
            objToolTip.SetToolTip(objCtrl, strToolTip)
        End If
    End Sub

    Public Function GetToolTip(ByRef objCtrl As Control) As String
        Dim strToolTip As String
        Dim objToolTip As ToolTip = GetToolTipFromControl(objCtrl)
        If objToolTip IsNot Nothing Then
            strToolTip = objToolTip.GetToolTip(objCtrl)
        Else
            ' With no form found, an empty string is returned instead of Nothing, so callers
            ' always get a string.
            strToolTip = String.Empty
        End If
        Return strToolTip
    End Function

    ''' <summary>
    ''' Shared lookup behind SetToolTip and GetToolTip.
    ''' </summary>
    Private Function GetToolTipFromControl(ByRef objCtrl As Control) As ToolTip
        Dim objToolTip As ToolTip
        Dim objForm As UIForm = GetUIFormFromControl(objCtrl)
        If objForm IsNot Nothing Then
            objToolTip = objForm.GetTooltip()
        Else
            objToolTip = Nothing
        End If
        Return objToolTip
    End Function

    '*********************************************************
    '*                      AfxCDbl                          *
    '*-------------------------------------------------------*
    '* Converts text to a number, returning 0 when the text  *
    '* is empty or not numeric.                              *
    '*********************************************************
    Public Function AfxCDbl(ByRef Text As String) As Double
        ' IsNumeric and CDbl both follow the current culture's number format. Examples: "" gives
        ' 0, "abc" gives 0, and "12.5" gives 12.5 where '.' is the decimal mark. A real "0" and
        ' invalid text give the same result.
        If Len(Text) > 0 Then
            If IsNumeric(Text) Then
                AfxCDbl = CDbl(Text)
            Else
                AfxCDbl = 0
            End If
        Else
            AfxCDbl = 0
        End If
    End Function

    '*********************************************************
    '*                    Set Pictures                       *
    '*-------------------------------------------------------*
    '* Sets the hole type buttons, the diagram and enables   *
    '* the fields that belong to the selected hole type.     *
    '*********************************************************
    Public Sub SetPictures(ByRef HoleType As Short, ByRef pDlg As UIForm)
        ' Only values 1 to 4 are handled; any other value changes nothing, including intHoleType.
        Select Case HoleType
            Case 1
                intHoleType = 1
                ' The selected type's button gets its alternate bitmap (bmp102 here, bmp101
                ' otherwise), and the other three buttons get their normal ones; each case follows
                ' this pattern.
                pDlg.pctSimple.Image = My.Resources.bmp102
                pDlg.pctCBored.Image = My.Resources.bmp103
                pDlg.pctCSunk.Image = My.Resources.bmp105
                pDlg.pctCDrilled.Image = My.Resources.bmp107
                pDlg.frameMain.Text = My.Resources.IDS_DG_PIC_SIMPLE_HOLE
                pDlg.lblCBDiameter.Text = My.Resources.IDS_DG_LBL_CBORE_DIAMETER
                ' A simple hole uses none of the counterbore or countersink boxes, so disabling
                ' them also resets their back colour and clears their tooltip, leaving nothing set
                ' on them earlier visible.
                pDlg.lblCBDiameter.Enabled = False
                pDlg.cboCBDiameter.Enabled = False
                pDlg.cboCBDiameter.BackColor = SystemColors.Window
                pDlg.ToolTip1.SetToolTip(pDlg.cboCBDiameter, "")
                pDlg.lblCBDepth.Enabled = False
                pDlg.cboCBDepth.Enabled = False
                pDlg.cboCBDepth.BackColor = SystemColors.Window
                pDlg.ToolTip1.SetToolTip(pDlg.cboCBDepth, "")
                pDlg.lblCSAngle.Enabled = False
                pDlg.cboCSAngle.Enabled = False
                pDlg.cboCSAngle.BackColor = SystemColors.Window
                pDlg.ToolTip1.SetToolTip(pDlg.cboCSAngle, "")
                ' The diagram depends first on whether the bottom is V-shaped, then thread wins
                ' over taper, which wins over plain. The second If lets a checked thread override
                ' the taper image, and its ElseIf only repeats the plain image. Example: V bottom
                ' with both taper and thread checked ends on bmp120, and taper alone gives bmp118.
                If pDlg.optBottomVShape.Checked Then
                    If pDlg.chkTaper.CheckState = CheckState.Checked Then
                        pDlg.pctDiagram.Image = My.Resources.bmp118
                    Else
                        pDlg.pctDiagram.Image = My.Resources.bmp113
                    End If
                    If pDlg.chkThread.CheckState = CheckState.Checked Then
                        pDlg.pctDiagram.Image = My.Resources.bmp120
                    ElseIf pDlg.chkTaper.CheckState = CheckState.Unchecked Then
                        pDlg.pctDiagram.Image = My.Resources.bmp113
                    End If
                Else
                    If pDlg.chkTaper.CheckState = CheckState.Checked Then
                        pDlg.pctDiagram.Image = My.Resources.bmp117
                    Else
                        pDlg.pctDiagram.Image = My.Resources.bmp109
                    End If
                    If pDlg.chkThread.CheckState = CheckState.Checked Then
                        pDlg.pctDiagram.Image = My.Resources.bmp119
                    ElseIf pDlg.chkTaper.CheckState = CheckState.Unchecked Then
                        pDlg.pctDiagram.Image = My.Resources.bmp109
                    End If
                End If
                ' Hole variables are changed only when Initializing is False, so a call made
                ' during initialization leaves stored values alone. Each case calls
                ' Macros.RefreshValues after its writes.
                If Not Initializing Then
                    HoleVariables.Variable(1, VAR_CBORE_HEIGHT).Value = 0
                    ' Here the diameter gets an expression rather than a fixed value, unlike the
                    ' other writes in this method.
                    HoleVariables.Variable(1, VAR_CBORE_DIAMETER).Expression = "(Variable\Number[1])"
                    HoleVariables.Variable(1, VAR_CSINK_ANGLE).Value = 0
                    Macros.RefreshValues(pDlg)
                End If

            Case 2
                intHoleType = 2
                pDlg.pctSimple.Image = My.Resources.bmp101
                pDlg.pctCBored.Image = My.Resources.bmp104
                pDlg.pctCSunk.Image = My.Resources.bmp105
                pDlg.pctCDrilled.Image = My.Resources.bmp107
                pDlg.frameMain.Text = My.Resources.IDS_DG_PIC_COUNTERBORED_HOLE
                pDlg.lblCBDiameter.Text = My.Resources.IDS_DG_LBL_CBORE_DIAMETER
                ' Counterbore diameter and depth are enabled; only the countersink angle box is
                ' disabled and cleared.
                pDlg.lblCBDiameter.Enabled = True
                pDlg.cboCBDiameter.Enabled = True
                pDlg.lblCBDepth.Enabled = True
                pDlg.cboCBDepth.Enabled = True
                pDlg.lblCSAngle.Enabled = False
                pDlg.cboCSAngle.Enabled = False
                pDlg.cboCSAngle.BackColor = SystemColors.Window
                pDlg.ToolTip1.SetToolTip(pDlg.cboCSAngle, "")
                If pDlg.optBottomVShape.Checked Then
                    If pDlg.chkTaper.CheckState = CheckState.Checked Then
                        pDlg.pctDiagram.Image = My.Resources.bmp122
                    Else
                        pDlg.pctDiagram.Image = My.Resources.bmp114
                    End If
                    If pDlg.chkThread.CheckState = CheckState.Checked Then
                        pDlg.pctDiagram.Image = My.Resources.bmp124
                    ElseIf pDlg.chkTaper.CheckState = CheckState.Unchecked Then
                        pDlg.pctDiagram.Image = My.Resources.bmp114
                    End If
                Else
                    If pDlg.chkTaper.CheckState = CheckState.Checked Then
                        pDlg.pctDiagram.Image = My.Resources.bmp121
                    Else
                        pDlg.pctDiagram.Image = My.Resources.bmp110
                    End If
                    If pDlg.chkThread.CheckState = CheckState.Checked Then
                        pDlg.pctDiagram.Image = My.Resources.bmp123
                    ElseIf pDlg.chkTaper.CheckState = CheckState.Unchecked Then
                        pDlg.pctDiagram.Image = My.Resources.bmp110
                    End If
                End If
                If Not Initializing Then
                    ' Defaults replace only missing values. A zero counterbore height becomes a
                    ' quarter of the hole height, so hole height 8 gives 2. A counterbore diameter
                    ' not larger than the hole diameter becomes double that diameter, so hole 5
                    ' with counterbore 5 gives 10.
                    If HoleVariables.Variable(1, VAR_CBORE_HEIGHT).Value = 0 Then
                        HoleVariables.Variable(1, VAR_CBORE_HEIGHT).Value = 0.25 * HoleVariables.Variable(1, VAR_HOLE_HEIGHT).Value
                    End If
                    If HoleVariables.Variable(1, VAR_CBORE_DIAMETER).Value <= HoleVariables.Variable(1, VAR_HOLE_DIAMETER).Value Then
                        HoleVariables.Variable(1, VAR_CBORE_DIAMETER).Value = HoleVariables.Variable(1, VAR_HOLE_DIAMETER).Value * 2
                    End If
                    ' The countersink angle is forced to 0 for a counterbored hole.
                    HoleVariables.Variable(1, VAR_CSINK_ANGLE).Value = 0
                    Macros.RefreshValues(pDlg)
                End If

            Case 3
                intHoleType = 3
                pDlg.pctSimple.Image = My.Resources.bmp101
                pDlg.pctCBored.Image = My.Resources.bmp103
                pDlg.pctCSunk.Image = My.Resources.bmp106
                pDlg.pctCDrilled.Image = My.Resources.bmp107
                pDlg.frameMain.Text = My.Resources.IDS_DG_PIC_COUNTERSUNK_HOLE
                ' The counterbore diameter box is relabelled and reused for the countersink
                ' diameter.
                pDlg.lblCBDiameter.Text = My.Resources.IDS_DG_LBL_CSINK_DIAMETER
                pDlg.lblCBDiameter.Enabled = True
                pDlg.cboCBDiameter.Enabled = True
                ' A countersunk hole has no counterbore depth, so this box is disabled and the
                ' matching height variable is zeroed below, while the angle box is enabled.
                pDlg.lblCBDepth.Enabled = False
                pDlg.cboCBDepth.Enabled = False
                pDlg.cboCBDepth.BackColor = SystemColors.Window
                pDlg.ToolTip1.SetToolTip(pDlg.cboCBDepth, "")
                pDlg.lblCSAngle.Enabled = True
                pDlg.cboCSAngle.Enabled = True
                If pDlg.optBottomVShape.Checked Then
                    If pDlg.chkTaper.CheckState = CheckState.Checked Then
                        pDlg.pctDiagram.Image = My.Resources.bmp126
                    Else
                        pDlg.pctDiagram.Image = My.Resources.bmp115
                    End If
                    If pDlg.chkThread.CheckState = CheckState.Checked Then
                        pDlg.pctDiagram.Image = My.Resources.bmp128
                    ElseIf pDlg.chkTaper.CheckState = CheckState.Unchecked Then
                        pDlg.pctDiagram.Image = My.Resources.bmp115
                    End If
                Else
                    If pDlg.chkTaper.CheckState = CheckState.Checked Then
                        pDlg.pctDiagram.Image = My.Resources.bmp125
                    Else
                        pDlg.pctDiagram.Image = My.Resources.bmp111
                    End If
                    If pDlg.chkThread.CheckState = CheckState.Checked Then
                        pDlg.pctDiagram.Image = My.Resources.bmp127
                    ElseIf pDlg.chkTaper.CheckState = CheckState.Unchecked Then
                        pDlg.pctDiagram.Image = My.Resources.bmp111
                    End If
                End If
                If Not Initializing Then
                    HoleVariables.Variable(1, VAR_CBORE_HEIGHT).Value = 0
                    If HoleVariables.Variable(1, VAR_CBORE_DIAMETER).Value <= HoleVariables.Variable(1, VAR_HOLE_DIAMETER).Value Then
                        HoleVariables.Variable(1, VAR_CBORE_DIAMETER).Value = HoleVariables.Variable(1, VAR_HOLE_DIAMETER).Value * 2
                    End If
                    ' A non-positive angle defaults to 45; a positive angle already set is kept.
                    If HoleVariables.Variable(1, VAR_CSINK_ANGLE).Value <= 0 Then
                        HoleVariables.Variable(1, VAR_CSINK_ANGLE).Value = 45
                    End If
                    Macros.RefreshValues(pDlg)
                End If

            Case 4
                intHoleType = 4
                pDlg.pctSimple.Image = My.Resources.bmp101
                pDlg.pctCBored.Image = My.Resources.bmp103
                pDlg.pctCSunk.Image = My.Resources.bmp105
                pDlg.pctCDrilled.Image = My.Resources.bmp108
                pDlg.frameMain.Text = My.Resources.IDS_DG_PIC_COUNTERDRILLED_HOLE
                pDlg.lblCBDiameter.Text = My.Resources.IDS_DG_LBL_CBORE_DIAMETER
                ' A counterdrilled hole uses all three boxes.
                pDlg.lblCBDiameter.Enabled = True
                pDlg.cboCBDiameter.Enabled = True
                pDlg.lblCBDepth.Enabled = True
                pDlg.cboCBDepth.Enabled = True
                pDlg.lblCSAngle.Enabled = True
                pDlg.cboCSAngle.Enabled = True
                If pDlg.optBottomVShape.Checked Then
                    If pDlg.chkTaper.CheckState = CheckState.Checked Then
                        pDlg.pctDiagram.Image = My.Resources.bmp130
                    Else
                        pDlg.pctDiagram.Image = My.Resources.bmp116
                    End If
                    If pDlg.chkThread.CheckState = CheckState.Checked Then
                        pDlg.pctDiagram.Image = My.Resources.bmp132
                    ElseIf pDlg.chkTaper.CheckState = CheckState.Unchecked Then
                        pDlg.pctDiagram.Image = My.Resources.bmp116
                    End If
                Else
                    If pDlg.chkTaper.CheckState = CheckState.Checked Then
                        pDlg.pctDiagram.Image = My.Resources.bmp129
                    Else
                        pDlg.pctDiagram.Image = My.Resources.bmp112
                    End If
                    If pDlg.chkThread.CheckState = CheckState.Checked Then
                        pDlg.pctDiagram.Image = My.Resources.bmp131
                    ElseIf pDlg.chkTaper.CheckState = CheckState.Unchecked Then
                        pDlg.pctDiagram.Image = My.Resources.bmp112
                    End If
                End If
                If Not Initializing Then
                    ' Unlike case 2, the test here is <= 0 and the factor is 0.2, so hole height
                    ' 10 gives a default height of 2.
                    If HoleVariables.Variable(1, VAR_CBORE_HEIGHT).Value <= 0 Then
                        HoleVariables.Variable(1, VAR_CBORE_HEIGHT).Value = 0.2 * HoleVariables.Variable(1, VAR_HOLE_HEIGHT).Value
                    End If
                    If HoleVariables.Variable(1, VAR_CBORE_DIAMETER).Value <= HoleVariables.Variable(1, VAR_HOLE_DIAMETER).Value Then
                        HoleVariables.Variable(1, VAR_CBORE_DIAMETER).Value = HoleVariables.Variable(1, VAR_HOLE_DIAMETER).Value * 2
                    End If
                    If HoleVariables.Variable(1, VAR_CSINK_ANGLE).Value <= 0 Then
                        HoleVariables.Variable(1, VAR_CSINK_ANGLE).Value = 45
                    End If
                    Macros.RefreshValues(pDlg)
                End If
        End Select
    End Sub

    '*********************************************************
    '*                     Add To Box                        *
    '*-------------------------------------------------------*
    '* Inserts a number into a combo box list in ascending   *
    '* order and selects it.                                 *
    '*********************************************************
    Public Sub AddToBox(ByRef CBox As ComboBox, ByVal CNumber As Double, ByRef pDlg As UIForm)
        Dim i As Short
        Dim dblItem As Double

        ' The list must already be in ascending numeric order. The number goes in before the first
        ' larger item, or an equal item is selected instead, so no duplicate appears. Example:
        ' items 2, 5, 8 with CNumber 6 insert at index 2, giving 2, 5, 6, 8.
        If CBox.Items.Count > 0 Then
            For i = 0 To CBox.Items.Count - 1
                dblItem = AfxCDbl(CBox.Items(i).ToString())
                If CNumber < dblItem Then
                    ' Items are stored as Double and read back through ToString and AfxCDbl.
                    CBox.Items.Insert(i, CNumber)
                    CBox.SelectedIndex = i
                    Exit For
                End If
                If CNumber = dblItem Then
                    CBox.SelectedIndex = i
                    Exit For
                End If
            Next i
            ' This runs after the loop in every case, and only a number larger than the last item
            ' is appended, such as 9 against 2, 5, 8. After an insert the last item is still
            ' larger, so nothing is added twice.
            If CNumber > AfxCDbl(CBox.Items(CBox.Items.Count - 1)) Then
                CBox.Items.Add(CNumber)
                CBox.SelectedIndex = CBox.Items.Count - 1
            End If
        Else
            ' For an empty list, the number becomes the only item and is selected.
            CBox.Items.Add(CNumber)
            CBox.SelectedIndex = 0
        End If

        ' Only the hole diameter box triggers thread lookup, using the text of the item just
        ' selected.
        If CBox.Name = "cboHDiameter" Then
            Threads.DetermineThreads(AfxCDbl(CBox.Text), pDlg)
        End If
    End Sub

    '*********************************************************
    '*                   Validate Input                      *
    '*-------------------------------------------------------*
    '* Takes a number or a macro typed into a combo box and  *
    '* stores its value.                                     *
    '*********************************************************
    Public Sub ValidateInput(ByRef CBox As ComboBox, ByVal CInput As String, ByRef pDlg As UIForm)
        ' Numeric text is passed to Macros.SetValue before AddToBox, so any DetermineThreads call
        ' from the diameter box comes after it. SetShape.Errors is checked only after both steps.
        If IsNumeric(CInput) Then
            Macros.SetValue(CBox, AfxCDbl(CInput), pDlg)
            AddToBox(CBox, AfxCDbl(CInput), pDlg)
            ' When errors are reported, OK is disabled and the Sub returns before the final
            ' RefreshValues; otherwise OK is enabled again.
            If SetShape.Errors(pDlg) > 0 Then
                pDlg.cmdOK.Enabled = False
                Exit Sub
            End If
            pDlg.cmdOK.Enabled = True
        Else
            Dim dblValue As Double
            ' Non-numeric text is treated as a macro, and its result passes through AfxCDbl, so a
            ' non-numeric result becomes 0.
            dblValue = AfxCDbl(Macros.EvaluateMacro(CBox, CInput).ToString())
            ' SetMacro is read right after EvaluateMacro. When it is False, the box is emptied and
            ' no item is added.
            If SetMacro Then
                ' These factors reverse the ones ThreadRatio applies to box text: unit index 0
                ' divides by 2.54 and the other units multiply by 10. Example: 5.08 with index 0
                ' becomes 2.
                If pDlg.cboUnits.SelectedIndex = 0 Then
                    dblValue = dblValue / 2.54
                Else
                    dblValue = dblValue * 10
                End If
                AddToBox(CBox, dblValue, pDlg)
            Else
                CBox.SelectedIndex = -1
                CBox.Text = ""
            End If
        End If
        ' This is reached on the error-free numeric path and on both macro paths; the macro path
        ' never changes cmdOK.
        Macros.RefreshValues(pDlg)
    End Sub

    '*********************************************************
    '*                    Thread Ratio                       *
    '*-------------------------------------------------------*
    '* Computes the ratio of the thread depth to the hole    *
    '* depth and stores it in the hole variables.            *
    '*********************************************************
    Public Function ThreadRatio(ByRef objForm As UIForm) As Double
        Dim dblThreadDepth, dblHoleDepth, dblCBoreDepth As Double
        Dim objPosition As Object
        Dim dblRatio As Double
        Dim dblOffset As Double = 0
        Dim objX, objY As Object
        Dim dblZ, dblBottomHeight As Double
        Dim strValue As String

        ' Indices 2 (VAR_CBORE_HEIGHT) and 7 are read by number, and their sum becomes the thread
        ' depth offset when the offset box is checked.
        dblCBoreDepth = CDbl(HoleVariables.Variable(1, 2).Value + HoleVariables.Variable(1, 7).Value)
        If objForm.chk_threadDepth_offset.Checked Then
            dblOffset = dblCBoreDepth
        End If

        ' Takes the first position component of objAppHole and adds one when none exists, so
        ' calling this function can change objAppHole.
        If objAppHole.Components(EyeShapeComponentTypes.triPosition).Count = 0 Then
            objPosition = objAppHole.Components(EyeShapeComponentTypes.triPosition).Add
        Else
            objPosition = objAppHole.Components(EyeShapeComponentTypes.triPosition).Item(1)
        End If

        objX = objPosition.Variable(EyePositionAndAnchorComponentVariables.triX).Value
        objY = objPosition.Variable(EyePositionAndAnchorComponentVariables.triY).Value
        dblZ = CDbl(objPosition.Variable(EyePositionAndAnchorComponentVariables.triZ).Value)
        dblBottomHeight = CDbl(HoleVariables.Variable(1, 7).Value)

        ' Usable depth is hole height (index 0) minus indices 2 and 7, rounded to at most four
        ' decimals by formatting and re-parsing with AfxCDbl. Example: 10 - 2 - 1 gives 7.
        strValue = String.Format("{0:0.####}", HoleVariables.Variable(1, 0).Value - HoleVariables.Variable(1, 2).Value - HoleVariables.Variable(1, 7).Value)
        dblHoleDepth = AfxCDbl(strValue)

        ' An unchecked thread gives 0, and the first thread-depth entry gives 1; any other entry
        ' is converted and compared with the hole depth.
        If objForm.chkThread.CheckState = CheckState.Unchecked Then
            dblRatio = 0
        ElseIf objForm.cboThreadDepth.SelectedIndex = 0 Then
            dblRatio = 1
        Else
            ' Unit index 0 multiplies the text by 2.54 and other units divide it by 10, the
            ' reverse of ValidateInput.
            If objForm.cboUnits.SelectedIndex = 0 Then
                strValue = objForm.cboThreadDepth.Text
                dblThreadDepth = AfxCDbl(strValue) * 2.54
            Else
                strValue = objForm.cboThreadDepth.Text
                dblThreadDepth = AfxCDbl(strValue) / 10
            End If
            ' The result is capped at 1. With depth 7 and text 2 in unit 0, the thread depth is
            ' 5.08. Without offset that gives 5.08 / 7 ≈ 0.726, and with offset 3 (2 + 1) it gives
            ' (5.08 - 3) / 7 ≈ 0.297. Text 3 gives 7.62, which is at least 7, so the ratio is 1
            ' without offset.
            If dblThreadDepth - dblOffset >= dblHoleDepth Then
                dblRatio = 1
            Else
                dblRatio = (dblThreadDepth - dblOffset) / dblHoleDepth
            End If
        End If

        ' The ratio is stored at index 16 of HoleVariables as well as returned.
        HoleVariables.Variable(1, 16).Value = dblRatio
        Return dblRatio
    End Function

End Module
