' Fills the hole-editing form from an existing hole shape. StartProgram sets the order: it first
' takes HoleVariables from objAppHole and calls GetAll, then raises Initializing while it sets
' tooltips, settings, the values read from the shape and the cancel-expression highlighting, and
' clears it before RefreshValues. SetShapeVariables reads a HoleData and hands each value to
' helpers that select, or add, combo box entries and toggle the thread and taper options. The
' flags Initializing, InitializingUnits and g_bLoadProcess stay raised while these controls are
' changed by code.
Option Strict Off
Option Explicit On

Module Initialize

	Public objAppHole As Object
	Public objAppPage As Object
	
	''' <summary>
	''' Set in StartProgram to the first item of the component collection that objAppHole returns
	''' for component type 34.
	''' </summary>
	Public HoleVariables As Object

    ''' <summary>
    ''' True from just after GetAll until SetBoxExpressions returns; RefreshValues runs only after
    ''' it is cleared.
    ''' </summary>
    Public Initializing As Boolean
	''' <summary>
	''' Raised only while DetermineUnits changes cboUnits; StartProgram also resets it before
	''' loading.
	''' </summary>
	Public InitializingUnits As Boolean
	
	'Settings form global.
    Public m_settingForm As SettingsForm
    Public InitialDrop As Boolean

    Public Const THREAD_TEXTURE_FILE As String = "3iaoftt.jpg"
    Public Const CUSTOM_HOLE_FILE As String = "CustomHole.txt"

    ''' <summary>
    ''' Starts True; SetShapeVariables sets it True when a shape loads and always sets it False on
    ''' exit, even if loading failed.
    ''' </summary>
    Public g_bLoadProcess As Boolean = True

    Public dblHoleVersion As Double
	
	''' <summary>
	''' objAppHole must be set before this is called, because HoleVariables is read from it first
	''' and it is also the shape passed to SetShapeVariables.
	''' </summary>
	Public Sub StartProgram(ByRef pCancelData As HoleData, ByRef objForm As UIForm)
		
		HoleVariables = objAppHole.Components(CType(34, DordaTra.EyeShapeComponentTypes)).Item(1)
        InitializingUnits = False
		Call GetAll()
        Initializing = True
        Call SetTextFromStringTable(objForm)
        Call ReadSettings(objForm)
        Call SetShapeVariables(objAppHole, objForm)
        Call SetBoxExpressions(pCancelData, objForm)
        Initializing = False
        Call RefreshValues(objForm)
	End Sub
	
	Public Sub SetTextFromStringTable(ByRef objForm As UIForm)
		
        objForm.ToolTip1.SetToolTip(objForm.pctSimple, My.Resources.IDS_DG_PIC_SIMPLE_HOLE)
        objForm.ToolTip1.SetToolTip(objForm.pctCBored, My.Resources.IDS_DG_PIC_COUNTERBORED_HOLE)
        objForm.ToolTip1.SetToolTip(objForm.pctCSunk, My.Resources.IDS_DG_PIC_COUNTERSUNK_HOLE)
        objForm.ToolTip1.SetToolTip(objForm.pctCDrilled, My.Resources.IDS_DG_PIC_COUNTERDRILLED_HOLE)
		
	End Sub
	
	Public Sub SetShapeVariables(ByRef CShape As Object, ByRef objForm As UIForm)

        ' This subroutine sets the hole variables to match the
        ' shape being edited.
        Dim objHoleData As New HoleData
        Dim overallDepth, overallDiameter, CBDepth, CBDiameter, CSAngle, BottomAngle, TaperAngle, CSDepth As Double
        Dim TaperMethod, HExtent, ThreadType As Short
        Dim ThreadDepth, ThreadRatio As Double

        ' If loading fails, the local values stay at zero and are still pushed into the combo
        ' boxes below, so zero entries may be selected or added.
        If objHoleData.LoadFromShape(CShape, True) Then
            g_bLoadProcess = True
            Call DetermineUnits(objForm, objHoleData.Metric)
            intHoleType = objHoleData.Shapetype
            overallDepth = objHoleData.HoleDepth(False)
            overallDiameter = objHoleData.OutsideDiameter(False)
            CBDepth = objHoleData.CounterboreDepth(False)
            CBDiameter = objHoleData.CounterboreDiameter(False)
            CSAngle = objHoleData.CountersinkAngle(False)
            BottomAngle = objHoleData.BottomAngle(False)
            TaperMethod = objHoleData.TaperMethod
            TaperAngle = objHoleData.TaperAngle
            HExtent = objHoleData.HoleExtent
            ThreadType = objHoleData.ThreadType
            ThreadRatio = objHoleData.ThreadRatio
            CSDepth = objHoleData.CountersinkDepth(False)
            dblHoleVersion = objHoleData.Version
            ' Bit value 2 drives the callout checkbox and bit value 1 the thread checkbox, so
            ' flags of 3 check both and flags of 2 check only the callout.
            If (objHoleData.TransferFlags And 2) <> 0 Then
                objForm.chkTransferCallout.CheckState = CheckState.Checked
            Else
                objForm.chkTransferCallout.CheckState = CheckState.Unchecked
            End If
            If (objHoleData.TransferFlags And 1) <> 0 Then
                objForm.chkTransferThread.CheckState = CheckState.Checked
            Else
                objForm.chkTransferThread.CheckState = CheckState.Unchecked
            End If

            ' Save variables
            intOrigShapeType = objHoleData.Shapetype
            intOrigThreadType = objHoleData.ThreadType
        End If

        ' The diameter must be placed in cboHDiameter before DetermineThreads, which reads the
        ' thread list's diameter from that box's text.
        Call SetPictures(intHoleType, objForm)
        Call DetermineIndex(objForm.cboHDiameter, overallDiameter)
        Call DetermineIndex(objForm.cboHDepth, overallDepth)
        Call DetermineIndex(objForm.cboCBDepth, CBDepth)
        Call DetermineIndex(objForm.cboCBDiameter, CBDiameter)
        Call DetermineIndex(objForm.cboCSAngle, CSAngle)
        Call DetermineIndex(objForm.cboTaperTaper, TaperAngle)
        Call DetermineIndex(objForm.cboBottomAngle, BottomAngle)
        ' Cleared so that DetermineThreads rebuilds the thread list for the current diameter
        ' instead of appending to the old one.
        objForm.cboThreadType.Items.Clear()
        Call DetermineThreads(AfxCDbl(objForm.cboHDiameter.Text), objForm)
        Call DetermineThread(objForm, ThreadType)
        Call DetermineHExtent(objForm, HExtent)
        Call DetermineTaperMethod(objForm, TaperMethod)
        If nHoleType <> 5 Then
            ' The thread depth is measured below the countersink and counterbore, so with depth
            ' 20, countersink 2 and counterbore 3 the base is 15.
            Call DetermineThreadDepth(objForm, ThreadRatio, (overallDepth - CSDepth - CBDepth))
        ElseIf nHoleType = HoleData.EHoleTypes.HT_TaperThread Then
            Call DetermineThreadDepth(objForm, ThreadRatio, CSDepth)
        End If
        ' HoleData stores these as 1-based values, while combo indexes are 0-based, so 1 selects
        ' the first entry and 0 gives -1, which clears the selection.
        objForm.cboFitObjectName.SelectedIndex = objHoleData.FitName - 1
        objForm.cboFitObjectSize.SelectedIndex = objHoleData.FitSize - 1
        objForm.cboFitTypes.SelectedIndex = objHoleData.FitType - 1

        objHoleData = Nothing

        g_bLoadProcess = False
    End Sub
	
	''' <summary>
	''' A ratio of exactly 1 selects the first entry of the depth box. Any other ratio scales the
	''' depth and keeps at most four decimals: 0.5 × 15 gives "7.5", and a third of 10 gives
	''' "3.3333".
	''' </summary>
	Public Sub DetermineThreadDepth(ByRef objForm As UIForm, ByVal CRatio As Double, ByVal HDepth As Double)
		
		Dim Ctrl As System.Windows.Forms.ComboBox
		Dim TDepth As Double
		
		If nHoleType <> 5 Then
            If CRatio = 1 Then
                objForm.cboThreadDepth.SelectedIndex = 0
            Else
                TDepth = CRatio * HDepth
                Ctrl = objForm.cboThreadDepth
                AddToBox(Ctrl, AfxCDbl(String.Format("{0:0.0###}", TDepth)), objForm)
            End If
        ElseIf nHoleType = HoleData.EHoleTypes.HT_TaperThread Then
            TDepth = CRatio * HDepth
            Ctrl = objForm.cboThreadDepth
            AddToBox(Ctrl, AfxCDbl(String.Format("{0:0.0###}", TDepth)), objForm)
        End If
	End Sub
	
	''' <summary>
	''' Method 0 means no taper, so the selection is cleared and the taper option is turned off.
	''' Other methods are 1-based, so method 2 selects index 1.
	''' </summary>
	Public Sub DetermineTaperMethod(ByRef objForm As UIForm, ByVal CMethod As Short)
		
		If CMethod = 0 Then
            objForm.cboTaperMethod.SelectedIndex = -1
            Call CheckTapered(objForm, 0)
        Else
            objForm.cboTaperMethod.SelectedIndex = CMethod - 1
            Call CheckTapered(objForm, 1)
        End If
	End Sub 'DetermineTaperMethod
	
	Public Sub DetermineHExtent(ByRef objForm As UIForm, ByVal CExtent As Short)
		' The extent value is used directly as a 0-based index.
		objForm.cboHExtent.SelectedIndex = CExtent
    End Sub

    Public Sub DetermineUnits(ByRef objForm As UIForm, ByVal IsMetric As Boolean)
        InitializingUnits = True
        If IsMetric Then
            ' Index 1 is metric and index 0 is the other unit.
            objForm.cboUnits.SelectedIndex = 1
        Else
            objForm.cboUnits.SelectedIndex = 0
        End If
        InitializingUnits = False
    End Sub

    Public Sub DetermineThread(ByRef objForm As UIForm, ByVal CThread As Short)

        ' A thread type of -1 marks an unthreaded hole.
        If CThread = -1 Then
            Call CheckThreaded(objForm, 0)
        Else
            ' The set to zero will select the wrong item in the combo box and will
            ' trigger the warning.  Just ignore the error.
            On Error Resume Next
            objForm.DiameterWarningSuppressed = True
            Call CheckThreaded(objForm, 1)
            objForm.cboThreadType.SelectedIndex = CThread
            objForm.DiameterWarningSuppressed = False
            On Error GoTo 0
        End If

    End Sub

    ''' <summary>
    ''' Numeric values are compared as doubles through AfxCDbl. The loop does not stop at the first
    ''' match, so the last matching entry wins. After any box is set, the bottom-angle box is
    ''' re-checked, so the flat/V option stays in step whatever box was passed.
    ''' </summary>
    Public Sub DetermineIndex(ByRef CBox As System.Windows.Forms.ComboBox, ByRef Value As Object)

        ' This subroutine selects the appropriate index to use on the combo
        ' box.  If the value is not present in the drop down menu it adds it
        ' and selects it.

        Dim counter As Short
        Dim bFound As Boolean
        Dim objText As String
        Dim objForm As UIForm
        Dim pVal As Double

        objForm = GetUIFormFromControl(CBox)

        ' This takes care of the condition that the thread type is zero which is
        ' not a valid thread.
        If CBox.Name = "cboThreadType" And Value = "-1" Then
            objForm.cboThreadType.SelectedIndex = -1

            Exit Sub
        Else
            bFound = False
            If IsNumeric(Value) Then
                For counter = 0 To CBox.Items.Count - 1
                    objText = CStr(Value)
                    If CBox.Items.Item(counter) = AfxCDbl(objText) Then
                        bFound = True
                        CBox.SelectedIndex = counter
                    End If
                Next
            Else
                For counter = 0 To CBox.Items.Count - 1
                    If CBox.Items.Item(counter) = Value Then
                        bFound = True
                        CBox.SelectedIndex = counter
                    End If
                Next
            End If
            If Not bFound Then
                objText = CStr(Value)
                Call AddToBox(CBox, AfxCDbl(objText), objForm)
            End If

            ' Choose BottomAngle
            '
            If objForm.cboBottomAngle.Text = "" Then GoTo Exit_Sub
            objText = objForm.cboBottomAngle.Text
            If AfxCDbl(objText) = 180 Then
                objForm.optBottomFlat.Checked = True
                objForm.cboBottomAngle.Text = ""
                ' The loop walks backwards so that RemoveAt does not shift entries that have not
                ' yet been checked.
                For counter = objForm.cboBottomAngle.Items.Count - 1 To 0 Step -1
                    pVal = AfxCDbl(objForm.cboBottomAngle.Items(counter))
                    If pVal = 180 Then
                        objForm.cboBottomAngle.Items.RemoveAt(counter)
                    End If
                Next counter
            Else
                objForm.optBottomVShape.Checked = True
            End If

Exit_Sub:
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Steps 0 to 6 each map to one combo box. The CancelExpression index equals the step, except
    ''' that diameter uses 18. A non-empty expression tints the box green-grey and shows the
    ''' expression as its tooltip. A Nothing pCancelData leaves every box unchanged.
    ''' </summary>
    Public Sub SetBoxExpressions(ByRef pCancelData As HoleData, ByRef objForm As UIForm)

        ' This subroutine sets a background color and tooltip text based on the user
        ' having selected something else in the missing parameter dialog.

        Dim counter As Short
        Dim index As Short
        Dim cbox As System.Windows.Forms.ComboBox = Nothing

        For counter = 0 To 6
            index = counter
            Select Case counter
                Case 0
                    cbox = objForm.cboHDepth
                Case 1
                    cbox = objForm.cboHDiameter
                    index = 18
                Case 2
                    cbox = objForm.cboCBDepth
                Case 3
                    cbox = objForm.cboCBDiameter
                Case 4
                    cbox = objForm.cboCSAngle
                Case 5
                    cbox = objForm.cboTaperTaper
                Case 6
                    cbox = objForm.cboBottomAngle
            End Select
            If Not pCancelData Is Nothing Then
                If "" <> pCancelData.CancelExpression(index) Then
                    cbox.BackColor = System.Drawing.Color.FromArgb(128, 164, 128)
                    SetToolTip(cbox, pCancelData.CancelExpression(index))
                End If
            End If
        Next counter

    End Sub

End Module
