Module UIHelper

    Public SetMacro As Boolean

    ''' <summary>
    ''' This holds the type last applied by SetPictures, and SetPictures reads it as the previous
    ''' type before overwriting it.
    ''' </summary>
    Public intHoleType As Short

    ' Constants for storing variables to HoleVariables object.
    Public Const VAR_HOLE_HEIGHT As Short = 0
    Public Const VAR_HOLE_DIAMETER As Short = 1
    Public Const VAR_CBORE_HEIGHT As Short = 2
    Public Const VAR_CBORE_DIAMETER As Short = 3
    Public Const VAR_CSINK_ANGLE As Short = 4
    Public Const VAR_CSINK_TAPER As Short = 5
    Public Const VAR_BOTTOM_ANGLE As Short = 6

    '-****************************************************************************
    Public Sub UpdateDesignationsFromStandard(ByRef pStandard As ICAOStandard.ThreadingStandards, ByRef pDlg As UIForm, Optional ByRef bPreserve As Boolean = True)
        '-****************************************************************************
        Dim iDesCount As Integer
        Dim X As Integer
        Dim strDesig As String

        ' Taper-thread holes take their list from TaperThreadTypes in SetPictures, and a
        ' standard's designations must not replace it.
        If HoleConstants.nHoleType = HoleData.EHoleTypes.HT_TaperThread Then Exit Sub

        ' The text is read before Clear, because clearing the items also drops the current
        ' selection.
        strDesig = pDlg.cboThreadType.Text
        pDlg.cboThreadType.Items.Clear()
        ' fill up the box with the designations
        iDesCount = pStandard.Designations

        ' Designations are numbered from 1 while combo indexes start at 0, which is why a match at
        ' X selects X - 1.
        For X = 1 To iDesCount
            pDlg.cboThreadType.Items.Add(pStandard.GetDesignation(X))
        Next X

        ' check if we need to preserve the current designation index
        If bPreserve = True Then
            If strDesig <> vbNullString Then
                ' don't replace the designation unless a new designation of the same name is there
                For X = 1 To pStandard.Designations
                    ' Names are compared without regard to case, so a designation that differs
                    ' only in case is still kept.
                    If LCase(pStandard.GetDesignation(X)) = LCase(strDesig) Then
                        pDlg.cboThreadType.SelectedIndex = X - 1
                        Exit For
                    End If
                Next X
                ' if the old designation is not in new list then just select the first one
                If pDlg.cboThreadType.SelectedIndex < 0 And pStandard.Designations > 0 Then pDlg.cboThreadType.SelectedIndex = 0
            Else
                If pStandard.Designations > 0 Then pDlg.cboThreadType.SelectedIndex = 0
            End If
        End If

    End Sub

    '-***************************************************************
    Public Function GetUIFormFromControl(ByRef objCtrl As Control) As UIForm
        '-***************************************************************
        GetUIFormFromControl = objCtrl.FindForm
    End Function

    '-************************************************************************************
    Public Sub SetToolTip(ByRef objCtrl As Control, strToolTip As String)
        '-************************************************************************************
        Dim objTT As ToolTip

        objTT = GetToolTipFromControl(objCtrl)
        If Not objTT Is Nothing Then objTT.SetToolTip(objCtrl, strToolTip)

    End Sub

    '-****************************************************************
    Public Function GetToolTip(ByRef objCtrl As Control) As String
        '-****************************************************************
        Dim objTT As ToolTip

        objTT = GetToolTipFromControl(objCtrl)
        If Not objTT Is Nothing Then
            GetToolTip = objTT.GetToolTip(objCtrl)
        Else
            GetToolTip = String.Empty
        End If
    End Function

    '-************************************************************************************
    Private Function GetToolTipFromControl(ByRef objCtrl As Control) As ToolTip
        '-************************************************************************************
        Dim objFrm As UIForm
        objFrm = GetUIFormFromControl(objCtrl)
        ' A control that is not on a form yields no tooltip. SetToolTip then does nothing and
        ' GetToolTip returns an empty string.
        If Not objFrm Is Nothing Then GetToolTipFromControl = objFrm.GetTooltip() Else GetToolTipFromControl = Nothing
    End Function

    '-************************************************************
    Public Function AfxCDbl(ByRef Text As String) As Double
        '-************************************************************

        If Len(Text) > 0 Then 'If there is a expression then..
            If IsNumeric(Text) Then 'if there is a expression & it is  numeric then..
                ' The conversion uses the current culture, like IsNumeric. Empty or non-numeric
                ' text returns 0, so callers cannot tell "0" apart from bad input.
                AfxCDbl = Text
            Else
                AfxCDbl = 0.0#
            End If
        Else
            AfxCDbl = 0.0#
        End If
    End Function

    '-**********************************************************************
    Public Sub SetPictures(ByRef HoleType As Short, ByRef pDlg As UIForm)
        '-**********************************************************************

        Dim bDoFit As Boolean
        ' This is captured before the Select Case overwrites intHoleType. The check after the
        ' Select Case relies on it to detect a switch away from type 5.
        Dim intOldHoleType As Object

        bDoFit = False
        ' Fitting is offered only for simple, counterbored and countersunk holes with neither
        ' taper nor thread checked.
        If (pDlg.chkTaper.CheckState = CheckState.Unchecked) And (pDlg.chkThread.CheckState = CheckState.Unchecked) And ((HoleType = 1) Or (HoleType = 2) Or (HoleType = 3)) Then
            'Only simple, counterbored, and countersunk holes can be used to fit objects.
            bDoFit = True
            pDlg.lblFitObjectName.Enabled = True
            pDlg.lblFitObjectSize.Enabled = True
            pDlg.lblFitTypes.Enabled = True
            pDlg.cboFitObjectName.Enabled = True
            pDlg.cboFitObjectSize.Enabled = True
            pDlg.cboFitTypes.Enabled = True
        Else
            pDlg.lblFitObjectName.Enabled = False
            pDlg.lblFitObjectSize.Enabled = False
            pDlg.lblFitTypes.Enabled = False
            pDlg.cboFitObjectName.Enabled = False
            pDlg.cboFitObjectSize.Enabled = False
            pDlg.cboFitTypes.Enabled = False
        End If
        pDlg.chkThread.Enabled = True
        pDlg.cboHDiameter.Enabled = True
        pDlg.cboUnits.Enabled = True

        ' This must be set before the thread-list rebuild further down.
        ' UpdateDesignationsFromStandard returns early while nHoleType is 5, so leaving a
        ' taper-thread hole would otherwise keep the taper list.
        HoleConstants.nHoleType = HoleType

        If (bDoFit = True) Then
            Dim ICAOCHoleType As Integer
            ICAOCHoleType = -1
            Dim strFitShape As String = ""
            Dim strFitHole As String = ""

            GetFitCustomHoleData(strFitShape, strFitHole, ICAOCHoleType)
            If ICAOCHoleType = 1 Then 'Fit To Object
                Dim Count As Integer
                Count = 0
                ' FitObjectNames is read from index 1, and the blank entry at index 0 stands for
                ' no fit object. With an upper bound of 0 the combo is not refilled and keeps its
                ' old items.
                Count = FitObjectNames.GetUpperBound(0)
                If (Count > 0) Then
                    Dim X As Integer
                    pDlg.cboFitObjectName.Items.Clear()
                    ' The blank first entry is the one selected afterwards.
                    pDlg.cboFitObjectName.Items.Add(My.Resources.IDS_DG_EMPTY)
                    For X = 1 To Count
                        pDlg.cboFitObjectName.Items.Add(FitObjectNames(X))
                    Next X
                    pDlg.cboFitObjectName.SelectedIndex = 0
                End If

            End If
        End If

        intOldHoleType = intHoleType

        Select Case HoleType
            Case HoleData.EHoleTypes.HT_Simple  'Simple Hole
                intHoleType = HoleData.EHoleTypes.HT_Simple
                ' Shift pictures.
                pDlg.pctSimple.Image = My.Resources.bmp102
                pDlg.pctCBored.Image = My.Resources.bmp103
                pDlg.pctCSunk.Image = My.Resources.bmp105
                pDlg.pctCDrilled.Image = My.Resources.bmp107
                pDlg.pctTaperThread.Image = My.Resources.bmp135

                ' Reconfigure the user interface based on above selection.

                pDlg.frameMain.Text = My.Resources.IDS_DG_PIC_SIMPLE_HOLE
                pDlg.lblCBDiameter.Text = My.Resources.IDS_DG_LBL_CBORE_DIAMETER
                'Set the labels and combo boxes as disabled.

                ' C'bore dia. elements
                pDlg.lblCBDiameter.Enabled = False
                pDlg.cboCBDiameter.Enabled = False
                ' Disabled fields are given the default background and an empty tooltip, so an
                ' earlier colour or hint does not stay on them.
                pDlg.cboCBDiameter.BackColor = SystemColors.Window
                pDlg.ToolTip1.SetToolTip(pDlg.cboCBDiameter, "")
                ' C'bore depth elements
                pDlg.lblCBDepth.Enabled = False
                pDlg.cboCBDepth.Enabled = False
                pDlg.cboCBDepth.BackColor = SystemColors.Window
                pDlg.ToolTip1.SetToolTip(pDlg.cboCBDepth, "")
                ' C'sink angle elements
                pDlg.lblCSAngle.Enabled = False
                pDlg.cboCSAngle.Enabled = False

                'Tapered simple Hole
                pDlg.FrameTapered.Enabled = True
                ' The taper block runs before the thread block and clears chkThread. When both are
                ' checked, taper wins and the thread block below is skipped.
                If pDlg.chkTaper.CheckState = CheckState.Checked Then
                    pDlg.chkTaper.Enabled = True 'Taper options
                    pDlg.lblTaperMethod.Enabled = True
                    pDlg.lblTaperTaper.Enabled = True
                    pDlg.cboTaperMethod.Enabled = True
                    pDlg.cboTaperTaper.Enabled = True
                    pDlg.chkThread.CheckState = CheckState.Unchecked
                    pDlg.chkTransferCallout.CheckState = CheckState.Unchecked
                    pDlg.chkTransferThread.CheckState = CheckState.Unchecked
                    pDlg.chkThread.Enabled = False
                    pDlg.chkTransferThread.Enabled = False
                    pDlg.chkTransferCallout.Enabled = False
                End If

                'Thread for this type of hole is enabled, thread type and depth values
                If pDlg.chkThread.CheckState = CheckState.Checked Then
                    pDlg.FrameTapered.Enabled = False
                    pDlg.chkTaper.Enabled = False
                    pDlg.lblTaperMethod.Enabled = False
                    pDlg.lblTaperTaper.Enabled = False
                    pDlg.cboTaperMethod.Enabled = False
                    pDlg.cboTaperTaper.Enabled = False
                    pDlg.lblThreadType.Enabled = True
                    pDlg.lblThreadDepth.Enabled = True
                    pDlg.cboThreadType.Enabled = True
                    pDlg.cboThreadDepth.Enabled = True
                    pDlg.chkTransferCallout.Enabled = True
                    pDlg.chkTransferThread.Enabled = True
                End If

                pDlg.cboCSAngle.BackColor = SystemColors.Window
                pDlg.ToolTip1.SetToolTip(pDlg.cboCSAngle, "")

                'Select Picture for OptBottomVShape value
                If pDlg.optBottomVShape.Checked = True Then
                    'Bottom shape of hole = VShape
                    If pDlg.chkTaper.CheckState = CheckState.Checked Then
                        pDlg.pctDiagram.Image = My.Resources.bmp118
                    Else
                        pDlg.pctDiagram.Image = My.Resources.bmp113
                    End If
                    ' The thread diagram overrides the taper choice. With neither box checked, the
                    ' plain diagram is set again. This line follows the same pattern in every
                    ' case.
                    If pDlg.chkThread.CheckState = CheckState.Checked Then pDlg.pctDiagram.Image = My.Resources.bmp120 Else If pDlg.chkTaper.CheckState = CheckState.Unchecked Then pDlg.pctDiagram.Image = My.Resources.bmp113
                Else
                    'Bottom shape of hole = VCone
                    If pDlg.chkTaper.CheckState = CheckState.Checked Then
                        pDlg.pctDiagram.Image = My.Resources.bmp117
                    Else
                        pDlg.pctDiagram.Image = My.Resources.bmp109
                    End If
                    If pDlg.chkThread.CheckState = CheckState.Checked Then pDlg.pctDiagram.Image = My.Resources.bmp119 Else If pDlg.chkTaper.CheckState = CheckState.Unchecked Then pDlg.pctDiagram.Image = My.Resources.bmp109
                End If

                ' Defaults are applied only when the user changes the type. While the dialog is
                ' loading, stored values are left untouched.
                If Initializing = False Then
                    ' Reset the values in the c'bore depth & c'sink angle.
                    HoleVariables.Variable(1, VAR_CBORE_HEIGHT).Value = 0
                    ' The counterbore diameter is stored as an expression here, not as a number.
                    HoleVariables.Variable(1, VAR_CBORE_DIAMETER).Expression = "(Variable\Number[1])"
                    HoleVariables.Variable(1, VAR_CSINK_ANGLE).Value = 0

                    ' Refresh the values of the macro & values/validity
                    RefreshValues(pDlg)
                End If
            Case HoleData.EHoleTypes.HT_Counterbore  'Counterbored hole
                intHoleType = HoleData.EHoleTypes.HT_Counterbore
                'Shift the pictures
                pDlg.pctSimple.Image = My.Resources.bmp101
                pDlg.pctCBored.Image = My.Resources.bmp104
                pDlg.pctCSunk.Image = My.Resources.bmp105
                pDlg.pctCDrilled.Image = My.Resources.bmp107
                pDlg.pctTaperThread.Image = My.Resources.bmp135

                'Reconfigure the user interface based on above selection
                pDlg.frameMain.Text = My.Resources.IDS_DG_PIC_COUNTERBORED_HOLE
                pDlg.lblCBDiameter.Text = My.Resources.IDS_DG_LBL_CBORE_DIAMETER
                'Set the Labels and combo boxes as enabled/disabled
                'all for this type of hole is enabled.
                pDlg.lblCBDiameter.Enabled = True
                pDlg.cboCBDiameter.Enabled = True
                pDlg.lblCBDepth.Enabled = True
                pDlg.cboCBDepth.Enabled = True
                pDlg.FrameTapered.Enabled = True
                pDlg.chkTaper.Enabled = True

                If pDlg.chkTaper.CheckState = CheckState.Checked Then
                    pDlg.chkTaper.Enabled = True 'Taper options
                    pDlg.lblTaperMethod.Enabled = True
                    pDlg.lblTaperTaper.Enabled = True
                    pDlg.cboTaperMethod.Enabled = True
                    pDlg.cboTaperTaper.Enabled = True
                    pDlg.chkThread.CheckState = CheckState.Unchecked
                    pDlg.chkTransferCallout.CheckState = CheckState.Unchecked
                    pDlg.chkTransferThread.CheckState = CheckState.Unchecked
                    pDlg.chkThread.Enabled = False
                    pDlg.chkTransferThread.Enabled = False
                    pDlg.chkTransferCallout.Enabled = False
                End If

                'Thread for this type of hole is enabled, thread type and depth values
                If pDlg.chkThread.CheckState = CheckState.Checked Then
                    pDlg.FrameTapered.Enabled = False
                    pDlg.chkTaper.Enabled = False
                    pDlg.lblTaperMethod.Enabled = False
                    pDlg.lblTaperTaper.Enabled = False
                    pDlg.cboTaperMethod.Enabled = False
                    pDlg.cboTaperTaper.Enabled = False
                    pDlg.lblThreadType.Enabled = True
                    pDlg.lblThreadDepth.Enabled = True
                    pDlg.cboThreadType.Enabled = True
                    pDlg.cboThreadDepth.Enabled = True
                    pDlg.chkTransferCallout.Enabled = True
                    pDlg.chkTransferThread.Enabled = True
                End If

                pDlg.cboCSAngle.BackColor = SystemColors.Window
                pDlg.ToolTip1.SetToolTip(pDlg.cboCSAngle, "")

                'Select Picture for OptBottomVShape value
                If pDlg.optBottomVShape.Checked = True Then
                    'Bottom shape of hole = VShape
                    If pDlg.chkTaper.CheckState = CheckState.Checked Then
                        pDlg.pctDiagram.Image = My.Resources.bmp122
                    Else
                        pDlg.pctDiagram.Image = My.Resources.bmp114
                    End If
                    If pDlg.chkThread.CheckState = CheckState.Checked Then pDlg.pctDiagram.Image = My.Resources.bmp124 Else If pDlg.chkTaper.CheckState = CheckState.Unchecked Then pDlg.pctDiagram.Image = My.Resources.bmp114
                Else
                    'Bottom shape of hole = VCone
                    If pDlg.chkTaper.CheckState = CheckState.Checked Then
                        pDlg.pctDiagram.Image = My.Resources.bmp121
                    Else
                        pDlg.pctDiagram.Image = My.Resources.bmp110
                    End If
                    If pDlg.chkThread.CheckState = CheckState.Checked Then pDlg.pctDiagram.Image = My.Resources.bmp123 Else If pDlg.chkTaper.CheckState = CheckState.Unchecked Then pDlg.pctDiagram.Image = My.Resources.bmp110
                End If

                If Initializing = False Then
                    'Check the c'bore depth..
                    If HoleVariables.Variable(1, VAR_CBORE_HEIGHT).Value = 0 Then
                        ' An unset counterbore depth defaults to a quarter of the hole height, so
                        ' a height of 4 gives 1.
                        HoleVariables.Variable(1, VAR_CBORE_HEIGHT).Value = 0.25 * HoleVariables.Variable(1, VAR_HOLE_HEIGHT).Value
                    End If
                    ' This keeps the counterbore diameter above the hole diameter. With a hole
                    ' diameter of 1 and a counterbore diameter of 1, the diameter becomes 2.
                    If HoleVariables.Variable(1, VAR_CBORE_DIAMETER).Value <= _
                          HoleVariables.Variable(1, VAR_HOLE_DIAMETER).Value Then
                        HoleVariables.Variable(1, VAR_CBORE_DIAMETER).Value = _
                        HoleVariables.Variable(1, VAR_HOLE_DIAMETER).Value * 2
                    End If

                    ' Set the c'sink angle.
                    HoleVariables.Variable(1, VAR_CSINK_ANGLE).Value = 0

                    RefreshValues(pDlg)
                End If

                'Countersink angle elements are disabled
                pDlg.lblCSAngle.Enabled = False
                pDlg.cboCSAngle.Enabled = False

            Case HoleData.EHoleTypes.HT_Countersunk  'Countersunk hole
                intHoleType = HoleData.EHoleTypes.HT_Countersunk
                'Shift the pictures
                pDlg.pctSimple.Image = My.Resources.bmp101
                pDlg.pctCBored.Image = My.Resources.bmp103
                pDlg.pctCSunk.Image = My.Resources.bmp106
                pDlg.pctCDrilled.Image = My.Resources.bmp107
                pDlg.pctTaperThread.Image = My.Resources.bmp135

                'Reconfigure the user interface based on above selection.
                pDlg.frameMain.Text = My.Resources.IDS_DG_PIC_COUNTERSUNK_HOLE
                pDlg.lblCBDiameter.Text = My.Resources.IDS_DG_LBL_CSINK_DIAMETER
                'Set the labels and combo boxes as enabled/disabled

                'C'sink dia. elements are enabled
                pDlg.lblCBDiameter.Enabled = True
                pDlg.cboCBDiameter.Enabled = True

                'C'bore depth elements are disabled
                pDlg.lblCBDepth.Enabled = False
                pDlg.cboCBDepth.Enabled = False
                pDlg.cboCBDepth.BackColor = SystemColors.Window
                pDlg.ToolTip1.SetToolTip(pDlg.cboCBDepth, "")

                'C'sink angle elements
                pDlg.lblCSAngle.Enabled = True
                pDlg.cboCSAngle.Enabled = True

                pDlg.FrameTapered.Enabled = True
                pDlg.chkTaper.Enabled = True

                If pDlg.chkTaper.CheckState = CheckState.Checked Then
                    pDlg.chkTaper.Enabled = True 'Taper options
                    pDlg.lblTaperMethod.Enabled = True
                    pDlg.lblTaperTaper.Enabled = True
                    pDlg.cboTaperMethod.Enabled = True
                    pDlg.cboTaperTaper.Enabled = True
                    pDlg.chkThread.CheckState = CheckState.Unchecked
                    pDlg.chkTransferCallout.CheckState = CheckState.Unchecked
                    pDlg.chkTransferThread.CheckState = CheckState.Unchecked
                    pDlg.chkThread.Enabled = False
                    pDlg.chkTransferThread.Enabled = False
                    pDlg.chkTransferCallout.Enabled = False
                End If

                'Thread for this type of hole is enabled, thread type and depth values
                If pDlg.chkThread.CheckState = CheckState.Checked Then
                    pDlg.FrameTapered.Enabled = False
                    pDlg.chkTaper.Enabled = False
                    pDlg.lblTaperMethod.Enabled = False
                    pDlg.lblTaperTaper.Enabled = False
                    pDlg.cboTaperMethod.Enabled = False
                    pDlg.cboTaperTaper.Enabled = False
                    pDlg.lblThreadType.Enabled = True
                    pDlg.lblThreadDepth.Enabled = True
                    pDlg.cboThreadType.Enabled = True
                    pDlg.cboThreadDepth.Enabled = True
                    pDlg.chkTransferCallout.Enabled = True
                    pDlg.chkTransferThread.Enabled = True
                End If

                'Select Picture for OptBottomVShape value
                If pDlg.optBottomVShape.Checked = True Then
                    'Bottom shape of hole = VShape
                    If pDlg.chkTaper.CheckState = CheckState.Checked Then
                        pDlg.pctDiagram.Image = My.Resources.bmp126
                    Else
                        pDlg.pctDiagram.Image = My.Resources.bmp115
                    End If
                    If pDlg.chkThread.CheckState = CheckState.Checked Then pDlg.pctDiagram.Image = My.Resources.bmp128 Else If pDlg.chkTaper.CheckState = CheckState.Unchecked Then pDlg.pctDiagram.Image = My.Resources.bmp115
                Else
                    'Bottom shape of hole = VCone
                    If pDlg.chkTaper.CheckState = CheckState.Checked Then
                        pDlg.pctDiagram.Image = My.Resources.bmp125
                    Else
                        pDlg.pctDiagram.Image = My.Resources.bmp111
                    End If
                    If pDlg.chkThread.CheckState = CheckState.Checked Then pDlg.pctDiagram.Image = My.Resources.bmp127 Else If pDlg.chkTaper.CheckState = CheckState.Unchecked Then pDlg.pctDiagram.Image = My.Resources.bmp111
                End If


                ' Check values.
                If Initializing = False Then
                    ' Set the default c'bore depth.
                    HoleVariables.Variable(1, VAR_CBORE_HEIGHT).Value = 0
                    ' The countersink diameter must exceed the hole diameter. A hole diameter of
                    ' 0.5 with a countersink diameter of 0.4 gives 1.0.
                    If HoleVariables.Variable(1, VAR_CBORE_DIAMETER).Value <= _
                        HoleVariables.Variable(1, VAR_HOLE_DIAMETER).Value Then _
                         HoleVariables.Variable(1, VAR_CBORE_DIAMETER).Value = _
                         HoleVariables.Variable(1, VAR_HOLE_DIAMETER).Value * 2

                    ' Set the default c'sink angle.
                    HoleVariables.Variable(1, VAR_CSINK_ANGLE).Value = 45

                    RefreshValues(pDlg)
                End If

            Case HoleData.EHoleTypes.HT_Counterdrilled  'Countersunk/drilled hole
                intHoleType = HoleData.EHoleTypes.HT_Counterdrilled
                ' Shift the pictures.
                pDlg.pctSimple.Image = My.Resources.bmp101
                pDlg.pctCBored.Image = My.Resources.bmp103
                pDlg.pctCSunk.Image = My.Resources.bmp105
                pDlg.pctCDrilled.Image = My.Resources.bmp108
                pDlg.pctTaperThread.Image = My.Resources.bmp135

                ' Reconfigure the user interface based on above selection.
                pDlg.frameMain.Text = My.Resources.IDS_DG_PIC_COUNTERDRILLED_HOLE
                pDlg.lblCBDiameter.Text = My.Resources.IDS_DG_LBL_CBORE_DIAMETER

                ' Set the labels and combo boxes as enabled/disabled.

                ' Cbore dia. elements are enabled
                pDlg.lblCBDiameter.Enabled = True
                pDlg.cboCBDiameter.Enabled = True
                ' C'bore depth elements are enabled
                pDlg.lblCBDepth.Enabled = True
                pDlg.cboCBDepth.Enabled = True

                ' C'sink angle elements
                pDlg.lblCSAngle.Enabled = True
                pDlg.cboCSAngle.Enabled = True

                pDlg.FrameTapered.Enabled = True
                If pDlg.chkTaper.CheckState = CheckState.Checked Then
                    pDlg.chkTaper.Enabled = True 'Taper options
                    pDlg.lblTaperMethod.Enabled = True
                    pDlg.lblTaperTaper.Enabled = True
                    pDlg.cboTaperMethod.Enabled = True
                    pDlg.cboTaperTaper.Enabled = True
                    pDlg.chkThread.CheckState = CheckState.Unchecked
                    pDlg.chkTransferCallout.CheckState = CheckState.Unchecked
                    pDlg.chkTransferThread.CheckState = CheckState.Unchecked
                    pDlg.chkThread.Enabled = False
                    pDlg.chkTransferThread.Enabled = False
                    pDlg.chkTransferCallout.Enabled = False
                End If

                'Thread for this type of hole is enabled, thread type and depth values
                If pDlg.chkThread.CheckState = CheckState.Checked Then
                    pDlg.FrameTapered.Enabled = False
                    pDlg.chkTaper.Enabled = False
                    pDlg.lblTaperMethod.Enabled = False
                    pDlg.lblTaperTaper.Enabled = False
                    pDlg.cboTaperMethod.Enabled = False
                    pDlg.cboTaperTaper.Enabled = False
                    pDlg.lblThreadType.Enabled = True
                    pDlg.lblThreadDepth.Enabled = True
                    pDlg.cboThreadType.Enabled = True
                    pDlg.cboThreadDepth.Enabled = True
                    pDlg.chkTransferCallout.Enabled = True
                    pDlg.chkTransferThread.Enabled = True
                End If

                ' Select Picture for OptBottomVShape value.
                If pDlg.optBottomVShape.Checked = True Then
                    ' Bottom shape of hole = VShape
                    If pDlg.chkTaper.CheckState = CheckState.Checked Then
                        pDlg.pctDiagram.Image = My.Resources.bmp130
                    Else
                        pDlg.pctDiagram.Image = My.Resources.bmp116
                    End If
                    If pDlg.chkThread.CheckState = CheckState.Checked Then pDlg.pctDiagram.Image = My.Resources.bmp132 Else If pDlg.chkTaper.CheckState = CheckState.Unchecked Then pDlg.pctDiagram.Image = My.Resources.bmp116
                Else
                    ' Bottom shape of hole = VCone
                    If pDlg.chkTaper.CheckState = CheckState.Checked Then
                        pDlg.pctDiagram.Image = My.Resources.bmp129
                    Else
                        pDlg.pctDiagram.Image = My.Resources.bmp112
                    End If
                    If pDlg.chkThread.CheckState = CheckState.Checked Then pDlg.pctDiagram.Image = My.Resources.bmp131 Else If pDlg.chkTaper.CheckState = CheckState.Unchecked Then pDlg.pctDiagram.Image = My.Resources.bmp112
                End If

                If Initializing = False Then
                    ' Check the c'bore depth & hole dia. & set defaults if necessary.
                    If HoleVariables.Variable(1, VAR_CBORE_HEIGHT).Value <= 0 Then _
                        HoleVariables.Variable(1, VAR_CBORE_HEIGHT).Value = _
                        0.2 * HoleVariables.Variable(1, VAR_HOLE_HEIGHT).Value
                    If HoleVariables.Variable(1, VAR_CBORE_DIAMETER).Value <= _
                        HoleVariables.Variable(1, VAR_HOLE_DIAMETER).Value Then _
                        HoleVariables.Variable(1, VAR_CBORE_DIAMETER).Value = _
                        HoleVariables.Variable(1, VAR_HOLE_DIAMETER).Value * 2

                    ' Set the default c'sink angle.
                    HoleVariables.Variable(1, VAR_CSINK_ANGLE).Value = 45

                    RefreshValues(pDlg)
                End If

            Case HoleData.EHoleTypes.HT_TaperThread  'TapThreadSimple
                intHoleType = HoleData.EHoleTypes.HT_TaperThread
                'Shift the pictures
                pDlg.pctSimple.Image = My.Resources.bmp101
                pDlg.pctCBored.Image = My.Resources.bmp103
                pDlg.pctCSunk.Image = My.Resources.bmp105
                pDlg.pctCDrilled.Image = My.Resources.bmp107
                pDlg.pctTaperThread.Image = My.Resources.bmp136

                'Reconfigure the user interface based on above selection
                pDlg.frameMain.Text = My.Resources.IDS_DG_PIC_TAPERTHREAD_HOLE
                pDlg.lblCBDiameter.Text = My.Resources.IDS_DG_LBL_CSINK_DIAMETER
                'Set the labels and combo boxes as disabled.
                'Cbore dia. elements are enabled
                pDlg.lblCBDiameter.Enabled = True
                pDlg.cboCBDiameter.Enabled = True
                'Cbore depth elements are disabled
                pDlg.lblCBDepth.Enabled = False
                pDlg.cboCBDepth.Enabled = False
                pDlg.cboCBDepth.BackColor = SystemColors.Window
                pDlg.ToolTip1.SetToolTip(pDlg.cboCBDepth, "")

                'C'sink angle elements are enabled
                pDlg.lblCSAngle.Enabled = True
                pDlg.cboCSAngle.Enabled = True

                'The tapper thread simples have to have thread of same type et al,
                ' recheck their location & mate bottom VPlane to that 45 degree point

                pDlg.chkThread.CheckState = CheckState.Checked
                pDlg.FrameTapered.Enabled = False
                pDlg.chkTaper.Enabled = False
                pDlg.lblTaperMethod.Enabled = False
                pDlg.lblTaperTaper.Enabled = False
                pDlg.cboTaperMethod.Enabled = False
                pDlg.cboTaperTaper.Enabled = False
                pDlg.lblThreadType.Enabled = True
                pDlg.lblThreadDepth.Enabled = True
                pDlg.cboThreadType.Enabled = True
                pDlg.cboThreadDepth.Enabled = True
                pDlg.chkThread.Enabled = False
                pDlg.chkTransferCallout.Enabled = False
                pDlg.chkTransferThread.Enabled = False

                'Disable HDiameter.. values
                pDlg.cboHDiameter.Enabled = False
                pDlg.cboUnits.Enabled = False
                pDlg.cboCBDiameter.Enabled = False
                pDlg.cboCSAngle.Enabled = False

                'Select Picture for OptBottomVShape value
                If pDlg.optBottomVShape.Checked = True Then
                    pDlg.pctDiagram.Image = My.Resources.bmp138
                Else
                    pDlg.pctDiagram.Image = My.Resources.bmp137
                    pDlg.cboBottomAngle.Enabled = False ' This I disabled because we cannot Get AnchorAngle as of now for the Thread Hole.
                End If


        End Select
        ' Type 5 shape is reduced to a simple hole and is reinserted if required,
        ' therefore we cannot disable the thread combos.
        If (intOldHoleType = 5) And Not (HoleType = 5) Then
            Dim objThreadStandards As ICAOStandard.ThreadingStandards
            objThreadStandards = New ICAOStandard.ThreadingStandards

            If pDlg.cboUnits.SelectedIndex = 1 Then
                ' Metric
                objThreadStandards.Metric = True
            Else
                objThreadStandards.Metric = False
            End If
            objThreadStandards.SetDesignations()
            pDlg.SetThreadingStandard(objThreadStandards)
            ' bPreserve defaults to True, so the previous designation is kept when the new
            ' standard has it.
            UpdateDesignationsFromStandard(objThreadStandards, pDlg)
            'Fills the thread depth combo
            HoleConstants.SetBoxData(pDlg.cboThreadDepth)
            ' This assumes SetBoxData adds at least one item. Index 0 makes ThreadRatio return 1
            ' for non-taper holes.
            pDlg.cboThreadDepth.SelectedIndex = 0
            ' Using the bottom of thread as tapper thread is the depth.
            HoleVariables.Variable(1, 7).Expression = "IF( (!31\!1[4] >= 90), 0, SQRT( (SQR( (((!31\!1[3] / 2) - (!31\!1[1] / 2)) / COS( ((!31\!1[4] * PI(  )) / 180) )) ) - SQR( ((!31\!1[3] / 2) - (!31\!1[1] / 2)) )) ) )"

            Exit Sub
        End If
        If HoleType = 5 Then
            ' Set up version of threadtypes.
            pDlg.cboThreadType.Items.Clear()
            Dim X As Integer
            ' TaperThreadTypes is read from index 1 up to nCountOfTaperThread.
            For X = 1 To nCountOfTaperThread
                pDlg.cboThreadType.Items.Add(TaperThreadTypes(X))
            Next X
            ' The saved thread index is restored only when the shape was originally type 5. It
            ' must be below nCountOfTaperThread, or setting SelectedIndex fails.
            If intOrigShapeType = HoleData.EHoleTypes.HT_TaperThread Then
                pDlg.cboThreadType.SelectedIndex = intOrigThreadType
            Else
                pDlg.cboThreadType.SelectedIndex = 0
            End If
            Exit Sub
        End If

    End Sub

    '-********************************************************************
    Public Sub AddToBox(ByRef CBox As ComboBox, ByVal CNumber As Double, ByRef pDlg As UIForm)
        '-********************************************************************

        Dim X As Short
        Dim nNumber As Double
        Dim Count As Short
        Dim strText As String

        ' This assumes the items are already in ascending order. For example, adding 3 to 1, 2, 4
        ' inserts it at index 2. An equal value only selects the existing item, and text items
        ' count as 0.
        If CBox.Items.Count > 0 Then

            'Otherwise, loop through the elements in the combo box to find the correct space.
            'Insert it there when found.
            Count = CBox.Items.Count - 1
            For X = 0 To Count
                strText = CBox.Items(X).ToString()
                nNumber = AfxCDbl(strText)
                If CNumber < nNumber Then
                    CBox.Items.Insert(X, CNumber)
                    CBox.SelectedIndex = X
                    Exit For
                ElseIf CNumber = nNumber Then
                    CBox.SelectedIndex = X
                    Exit For
                    ' Else not less than so carry on.
                End If
            Next X
            'Now test if the one to add is greater than the last value if so then add it.
            If CNumber > AfxCDbl(CBox.Items(CBox.Items.Count - 1)) Then
                CBox.Items.Add(CNumber)
                CBox.SelectedIndex = CBox.Items.Count - 1
            End If
        Else
            CBox.Items.Add(CNumber)
            CBox.SelectedIndex = 0
        End If

        ' This matches on the control name, so renaming the hole-diameter combo stops the thread
        ' list from being refreshed.
        If CBox.Name = "cboHDiameter" Then
            DetermineThreads(AfxCDbl(CBox.Text), pDlg)
        End If

    End Sub


    '-********************************************************************************************
    Public Sub ValidateInput(ByRef CBox As ComboBox, ByVal CInput As String, ByRef pDlg As UIForm)
        '-********************************************************************************************

        Dim strTemp As String
        Dim nResult As Double

        If IsNumeric(CInput) Then
            SetValue(CBox, AfxCDbl(CInput), pDlg)
            AddToBox(CBox, AfxCDbl(CInput), pDlg)

            ' With errors, OK is disabled and the method returns before RefreshValues. Values are
            ' refreshed only once the input is error-free.
            If SetShape.Errors(pDlg) <> 0 Then
                pDlg.cmdOK.Enabled = False
                Exit Sub
            Else
                pDlg.cmdOK.Enabled = True
            End If

        Else
            ' Check if it is a macro & do whatever is necessary here to get AfxCDbl value
            strTemp = EvaluateMacro(CBox, CInput).ToString()
            nResult = AfxCDbl(strTemp)
            ' The module-level SetMacro flag decides whether the evaluated result is kept. When it
            ' is false, the box is cleared instead.
            If SetMacro = True Then
                'Needs to be in current units, ie if cm then convert here from inches
                If pDlg.cboUnits.SelectedIndex = 0 Then
                    'The units are in inches, convert from cm
                    nResult = nResult / 2.54
                Else
                    'The units are in cm, convert from inches
                    nResult = nResult * 10
                End If
                AddToBox(CBox, nResult, pDlg)
            Else
                ' The expression is no longer to be used.. remove from control
                CBox.SelectedIndex = -1
                CBox.Text = ""
            End If
        End If

        RefreshValues(pDlg)

    End Sub

    '-***************************************************************
    Public Function ThreadRatio(ByRef objForm As UIForm) As Double
        '-***************************************************************
        Dim dblThreadDepth As Double
        Dim dblLength As Double
        Dim objRedPointComp As Object
        Dim nX As Object
        Dim nY As Object
        Dim nZ As Double
        Dim strTemp As String

        dblLength = HoleVariables.Variable(1, 2).Value + HoleVariables.Variable(1, 7).Value
        'Position point of shape override anchor point
        If objAppHole.Components(CType(4, DordaTra.EyeShapeComponentTypes)).Count = 0 Then
            objRedPointComp = objAppHole.Components(CType(4, DordaTra.EyeShapeComponentTypes)).Add
        Else
            objRedPointComp = objAppHole.Components(CType(4, DordaTra.EyeShapeComponentTypes)).Item(1)
        End If
        nX = objRedPointComp.Variable(CType(1, DordaTra.EyePositionAndAnchorComponentVariables)).Value
        nY = objRedPointComp.Variable(CType(2, DordaTra.EyePositionAndAnchorComponentVariables)).Value
        nZ = objRedPointComp.Variable(CType(3, DordaTra.EyePositionAndAnchorComponentVariables)).Value
        dblThreadDepth = HoleVariables.Variable(1, 7).Value
        ' V8.5
        ' If a thread depth is not identified or is invalid, set it to the min of the distance or the length
        ' otherwise the macro will be invalid
        If (objForm.cboThreadDepth.SelectedIndex = 0) And Not (nHoleType = HoleData.EHoleTypes.HT_TaperThread) Then     'in custom coming from Fit
            ThreadRatio = 1
        Else


            ' The typed depth is scaled here so it can be compared with the hole variables. Index
            ' 0 multiplies by 2.54 and any other index divides by 10, so 0.5 becomes 1.27 and 12
            ' becomes 1.2.
            If objForm.cboUnits.SelectedIndex = 0 Then
                ' The units are in inches.
                strTemp = objForm.cboThreadDepth.Text
                dblThreadDepth = AfxCDbl(strTemp) * 2.54
            Else
                ' The units are in centimeters.
                strTemp = objForm.cboThreadDepth.Text
                dblThreadDepth = AfxCDbl(strTemp) / 10
            End If

            If nHoleType = HoleData.EHoleTypes.HT_TaperThread Then
                ' The value is rounded to four decimals before the sign test, so differences under
                ' 0.00005 count as zero. Format and parse use the same culture, so the round trip
                ' holds.
                strTemp = String.Format("{0:0.####}", HoleVariables.Variable(1, 0).Value - dblThreadDepth)
                If AfxCDbl(strTemp) >= 0 Then
                    ' The thread depth is capped at the hole height. With a height of 2 and a
                    ' depth of 2.5, variable 7 becomes 2.
                    HoleVariables.Variable(1, 7).Value = dblThreadDepth
                Else
                    HoleVariables.Variable(1, 7).Value = AfxCDbl(String.Format("{0:0.####}", HoleVariables.Variable(1, 0).Value))
                End If
                ThreadRatio = 1
            Else
                ' The remaining length is the hole height minus variables 2 and 7. With 3, 0.5 and
                ' 0.5 that leaves 2, so a depth of 0.5 gives a ratio of 0.25.
                strTemp = String.Format("{0:0.####}", HoleVariables.Variable(1, 0).Value - HoleVariables.Variable(1, 2).Value - HoleVariables.Variable(1, 7).Value)
                dblLength = AfxCDbl(strTemp)
                ' V8.4 - change ThreadRatio only for Threaded holes
                'If not Threaded Hole, just use extrude as is.

                If dblThreadDepth >= dblLength Then
                    ThreadRatio = 1
                Else
                    ThreadRatio = dblThreadDepth / dblLength
                End If

            End If
        End If

        ' Every call stores the ratio in variable 16 as well as returning it.
        HoleVariables.Variable(1, 16).Value = ThreadRatio
    End Function


End Module
