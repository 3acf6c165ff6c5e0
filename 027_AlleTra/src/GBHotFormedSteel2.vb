' Backs a dialog that lists steel sections in a grid, takes a beam length through an expression
' server and, on OK, either creates a beam, replaces the beam being edited, or changes only its
' length in place. A caller first builds columns with SetDataGridHead and fills rows with
' SetDataGrid; on OK, GetCurData reads the selected row into the shared dblCurData array, which is
' then compared with dblOldData and dblOldLength to pick the action. State is shared with other
' code through module-level values such as objHFSForm1, EditingBeam, EditCondition and m_CurIndex.
' LastBtn hides this dialog and returns to objHFSForm1.
Imports ICAOCommon
Imports FendaLor
Imports ICAOStandard
Imports Microsoft.VisualBasic.Compatibility

Friend Class GBHotFormedSteel2
	
	
	''' <summary>
	''' Created on demand by SetDataGridHead; SetDataGrid, UpdateDataGrid and ClearDataGrid use it
	''' without a Nothing check, so a non-empty header must be set first.
	''' </summary>
	Public m_DataSource As _DataSource
	
	Public m_PreBtnCol As Short
	Private m_Lengths() As String
	Private m_iBtnCol As Short
	Private m_ClickRow As Short
	
	''' <summary>
	''' Holds the single length field; it is Nothing until InitializeServer runs and again after the
	''' form closes.
	''' </summary>
	Private WithEvents m_cExpressionServer1 As ExpressionServer
	''' <summary>
	''' Must run before GetFieldValue, SetFieldValue, OK or length validation, all of which read
	''' m_cExpressionServer1 directly.
	''' </summary>
	Sub InitializeServer()
		
		m_cExpressionServer1 = New ExpressionServer
		m_cExpressionServer1.Precision = objPage.Application.DialogPrecision
		
		m_cExpressionServer1.AddField(txtLength, ExpressionServer.Dimension.IC_LENGTH, "L")
		' Starting length shown in txtLength before the user edits it.
		m_cExpressionServer1.FieldValue(UnitInput.L) = 500
		
		m_cExpressionServer1.Enabled = True
		
	End Sub
	Public Function GetFieldValue(ByRef UserID As Integer) As Double
		GetFieldValue = m_cExpressionServer1.FieldValue(UserID)
	End Function
	Public Sub SetFieldValue(ByRef UserID As Integer, ByRef Value As Double)
		m_cExpressionServer1.FieldValue(UserID) = Value
	End Sub
	
	Private Sub m_cExpressionServer1_CircularDependency(ByRef Field As Object, ByRef UserID As Integer) Handles m_cExpressionServer1.CircularDependency
		MsgBox(My.Resources.IDS_MB_EXPRESSION_ERROR_CIRC_DEPENDENCY, MsgBoxStyle.Information, My.Resources.IDS_MB_EXPRESSION_ERROR_TITLE)
	End Sub
	
	Private Sub m_cExpressionServer1_DependentFieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String) Handles m_cExpressionServer1.DependentFieldEvaluationFailed
		MsgBox(ErrorDescription, MsgBoxStyle.Information, My.Resources.IDS_MB_EXPRESSION_ERROR_TITLE)
	End Sub
	
	''' <summary>
	''' Applies the range rule to the length field only; other IDs always pass. Examples: 0 or -3
	''' give the length error, 1000000 passes because the test is strictly greater, and 1000000.5
	''' gives the too-large message.
	''' </summary>
	Private Function IsValueOK(ByRef UserID As Integer, ByRef Value As Double) As Boolean
		Dim ValueOK As Boolean
		ValueOK = True
		
		Select Case UserID
			
			Case UnitInput.L
				If Value <= 0 Then
					MsgBox(My.Resources.IDS_MB_EXPRESSION_ERROR_LENGTH, MsgBoxStyle.Information, My.Resources.IDS_MB_EXPRESSION_ERROR_TITLE)
					ValueOK = False
				ElseIf Value > 1000000 Then 
					MsgBox(My.Resources.IDS_EXPRESSION_ERROR_LENGTH_TOOLARGE, MsgBoxStyle.Information, My.Resources.IDS_MB_EXPRESSION_ERROR_TITLE)
					ValueOK = False
				End If
			Case Else
				'do nothing
		End Select
		
		IsValueOK = ValueOK
		
	End Function
	
	''' <summary>
	''' Dependent and direct evaluation results both go through IsValueOK, so the length limits hold
	''' whichever way the server reports a value.
	''' </summary>
	Private Sub m_cExpressionServer1_DependentFieldEvaluationPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean) Handles m_cExpressionServer1.DependentFieldEvaluationPassed
		ValueOK = IsValueOK(UserID, Value)
	End Sub
	
	
	Private Sub m_cExpressionServer1_FieldEvaluatedPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean) Handles m_cExpressionServer1.FieldEvaluatedPassed
		ValueOK = IsValueOK(UserID, Value)
	End Sub
	
	Private Sub m_cExpressionServer1_FieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String) Handles m_cExpressionServer1.FieldEvaluationFailed
		MsgBox(ErrorDescription, MsgBoxStyle.Information, My.Resources.IDS_MB_EXPRESSION_ERROR_TITLE)
	End Sub
	
	Private Sub m_cExpressionServer1_FieldFlagImplemented(ByRef Field As Object, ByRef UserID As Integer, ByRef Flag As Integer) Handles m_cExpressionServer1.FieldFlagImplemented
    End Sub
	
	Private Sub CancelButton_Renamed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelButton_Renamed.Click
		Call cmdCancel_Click()
	End Sub
	
    ''' <summary>
    ''' An empty edited cell shows a message, rolls back the edit and sets e.Cancel so the cell
    ''' keeps focus.
    ''' </summary>
    Private Sub DataGrid1_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DataGrid1.CellValidating
        Dim sErrText As String
        With DataGrid1
            sErrText = DataGrid1.CurrentCell.GetEditedFormattedValue(e.RowIndex, DataGridViewDataErrorContexts.CurrentCellChange)
            If sErrText = "" Or IsDBNull(sErrText) Or sErrText = vbNullString Then
                MsgBox(My.Resources.IDS_ERROR_INPUT_NOTBENULL, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Resources.IDS_MB_EXPRESSION_ERROR_TITLE)
                DataGrid1.CancelEdit()
                e.Cancel = True
            End If
        End With
    End Sub

	Private Sub DataGrid1_ButtonClick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles DataGrid1.Click
	End Sub
	
	''' <summary>
	''' Refreshes on click and on scroll so the grid repaints its current contents.
	''' </summary>
	Private Sub DataGrid1_ClickEvent(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles DataGrid1.Click
        With DataGrid1
            .Refresh()
        End With
    End Sub
	
	Private Sub DataGrid1_RowColChange(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles DataGrid1.SelectionChanged
	End Sub
	
	Private Sub DataGrid1_ScrollEvent(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles DataGrid1.Scroll
		' ------------------------------------------  Handle scroll event
		With DataGrid1
			.Refresh()
		End With
		
	End Sub
	
	''' <summary>
	''' Gives objHFSForm1 a fresh BeamStandards object each time this form loads, then restores the
	''' saved position for this dialog ID; FormClosed saves it under the same ID.
	''' </summary>
	Private Sub GBHotFormedSteel2_Load(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
		Debug.Print("Form_Load")
		
		Dim dlgUtils As New DialogUtils
		Dim top, left As Integer
		Dim cs As New ICSystemUtils
		
		objHFSForm1.objStandard = New BeamStandards
		Call dlgUtils.GetStartPosition(DialogUtils.ICToolDialogs.IC_GENERAL_BEAM_STEEL2_DLG, left, top)
		Me.Top = top
		Me.Left = left
		
		cs = Nothing
		
	End Sub
	
	Private Sub GBHotFormedSteel2_FormClosed(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		Dim dlgUtils As New DialogUtils

        dlgUtils.SetStartPosition(DialogUtils.ICToolDialogs.IC_GENERAL_BEAM_STEEL2_DLG, Me.Left, Me.Top)

        m_DataSource = Nothing
        ' Dropping the server means InitializeServer must run again before this form's length is
        ' used.
        m_cExpressionServer1 = Nothing
        
    End Sub
    ''' <summary>
    ''' In edit mode with EditCondition set, the first form is shown modally and this form is closed
    ''' afterwards; otherwise this form is only hidden and the first form is shown modelessly with
    ''' its list selection restored.
    ''' </summary>
    Private Sub LastBtn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LastBtn.Click
        If EditingBeam And EditCondition Then
            Me.Hide()
            EditCondition = False
            Call ClearDataGrid()
            ' Only X and Y are specified, so the zero width and height are ignored and the form
            ' just moves to the screen origin.
            objHFSForm1.SetBounds(0, 0, 0, 0, System.Windows.Forms.BoundsSpecified.X Or Windows.Forms.BoundsSpecified.Y)
            ' Style 1 is modal, so Me.Close runs only after objHFSForm1 is dismissed.
            VB6.ShowForm(objHFSForm1, 1, Me)
            Me.Close()
        Else
            Me.Hide()
            Call ClearDataGrid()
            objHFSForm1.SetBounds(0, 0, 0, 0, System.Windows.Forms.BoundsSpecified.X Or Windows.Forms.BoundsSpecified.Y)
            objHFSForm1.List1.SelectedIndex = m_CurIndex     'added for mark selection when return and do other different selection
            objHFSForm1.Show()
        End If
    End Sub

	''' <summary>
	''' With Resume Next active, any failing statement below is skipped and execution continues;
	''' Err.Number is tested once, right after Validate runs txtLength_Validating.
	''' </summary>
	Private Sub OKButton_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
		Debug.Print("Entering cmdOK_Click()")
		
		On Error Resume Next
        Me.Validate()

		Dim oldCrossArea, newCrossArea As Object
		Dim SelView As Object
		Dim SolidComponent As Object
		Dim Utils As New SceneUtils
		Dim Unitutil As New UnitUtils
		Dim i As Double
		Dim str As String

        If Err.Number = 0 Then

            ' Fills dblCurData and the standard's designation from the selected grid row before
            ' any comparison.
            Call GetCurData()

            ' When editing, the nested tests fall through to the inner block only if beam type,
            ' shape type and all six dimensions match the stored old values. Any mismatch skips to
            ' DeleteShape and CreateBeam, which rebuild the beam.
            If EditingBeam Then    'handle if user changes the standard at the first time
                If Not (intOldBeamType <> objHFSForm1.objStandard.BeamType) Then
                    If Not (intOldShapeType <> objHFSForm1.objStandard.ShapeType) Then
                        ' Differences under 0.000001 count as equal; for example 100 against
                        ' 100.0000005 differs by 5e-7 and is treated as unchanged.
                        If Not (Math.Abs(dblOldData(1) - dblCurData(1)) >= 0.000001) Then
                            If Not (Math.Abs(dblOldData(2) - dblCurData(2)) >= 0.000001) Then
                                If Not (Math.Abs(dblOldData(3) - dblCurData(3)) >= 0.000001) Then
                                    If Not (Math.Abs(dblOldData(4) - dblCurData(4)) >= 0.000001) Then
                                        If Not (Math.Abs(dblOldData(5) - dblCurData(5)) >= 0.000001) Then
                                            If Not (Math.Abs(dblOldData(6) - dblCurData(6)) >= 0.000001) Then
                                                ' Everything including length matches, so the dialog
                                                ' closes with no scene change.
                                                If Not (Math.Abs(dblOldLength - m_cExpressionServer1.FieldValue(UnitInput.L)) >= 0.000001) Then
                                                    GoTo CloseDialog
                                                End If

                                                'only the length is changed, for the fastened beam
                                                str = My.Resources.IDS_SB_CHANGING_LENGTH
                                                Call SetDisplayText(str)

                                                ' Only the length differs, so the existing shapes
                                                ' are adjusted in place instead of being rebuilt.
                                                SelView = Utils.GetShapeHistory(objDropParent)
                                                'get change shape of fastener
                                                newCrossArea = SelView.Shapes(CType(3, DordaTra.EyeShapeTypes)).Item(1)

                                                SelView = Utils.GetShapeHistory(OldBeam)
                                                oldCrossArea = SelView.Shapes(CType(5, DordaTra.EyeShapeTypes)).Item(1)
                                                SolidComponent = oldCrossArea.Components(CType(14, DordaTra.EyeShapeComponentTypes)).Item(1)

                                                ' The length is divided by 25.4 and passed through
                                                ' ConvertUnits from inch to millimetre; the result i
                                                ' is written to each solid component updated below.
                                                i = Unitutil.ConvertUnits(objPage, (m_cExpressionServer1.FieldValue(UnitInput.L) / 25.4), UnitUtils.ICUnit.IC_INCH, UnitUtils.ICUnit.IC_MILLIMETER)

                                                SolidComponent.Variable(CType(55, DordaTra.EyeSolidComponentVariables)).Value = i
                                                oldCrossArea.Update()
                                                oldCrossArea.ResetSizeBox()

                                                ' When two shapes of this type exist, the second
                                                ' receives the same length; the Update calls that
                                                ' follow then apply to whichever shape was set last.
                                                If SelView.Shapes(CType(5, DordaTra.EyeShapeTypes)).Count = 2 Then
                                                    oldCrossArea = SelView.Shapes(CType(5, DordaTra.EyeShapeTypes)).Item(2)
                                                    SolidComponent = oldCrossArea.Components(CType(14, DordaTra.EyeShapeComponentTypes)).Item(1)
                                                    SolidComponent.Variable(CType(55, DordaTra.EyeSolidComponentVariables)).Value = i
                                                End If       '2007.12.20 to update the smaller shape of fastener
                                                oldCrossArea.Update()
                                                oldCrossArea.ResetSizeBox()

                                                ' The new cross area and the page are updated last
                                                ' so the page shows both changed shapes.
                                                newCrossArea.Update()
                                                newCrossArea.ResetSizeBox()
                                                objPage.Update()
                                                GoTo CloseDialog
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If

                ' The old beam is removed before CreateBeam so that an edit replaces it rather
                ' than adding a second beam.
                Call DeleteShape(OldBeam)
            End If

            Call CreateBeam(objHFSForm1.objStandard)

' Shared exit for the unchanged and length-only paths as well as after creation.
CloseDialog:
            Unitutil = Nothing

            Me.Close()

        End If
        On Error GoTo 0

    Debug.Print("Exiting cmdOK_Click()" & vbCr)
End Sub
	
	' --------------------------------------------  Set the header of the DataGrid
	'     The format of input data must be like this:
	'     Name 1 | Name 2 | ... | Name n
	Public Sub SetDataGridHead(ByRef str_Renamed As String, ByRef length As Short)
		' Splits a pipe-separated header into field names and adds each one to m_DataSource. The
		' string is passed ByRef and is consumed, so the caller's variable is empty on return.
		Dim i As Short
		Dim pos As Short
		Dim sName As String
		
		'* Do not add data source, if the head is empty
		If str_Renamed = "" Then
			' An empty header adds no fields, reports zero through length and asserts in debug
			' builds.
			length = 0
			Debug.Assert(False)
			Exit Sub
		Else
			' Starting at -1 makes length end as the index of the last field, not the count.
			i = -1
			
			If m_DataSource Is Nothing Then
				m_DataSource = New _DataSource
			End If
			
			'For loop to add field in _DataSource
			Do While str_Renamed <> ""
				i = i + 1
				
				' Example "A | B | C": the first pass takes "A" and leaves "B | C", the second
				' takes "B", the third finds no pipe and takes "C", and length ends as 2.
				pos = InStr(str_Renamed, "|")
				If pos = 0 Then
					sName = Trim(str_Renamed)
					str_Renamed = ""
				Else
					sName = Trim(Strings.Left(str_Renamed, pos - 1))
					str_Renamed = Trim(Strings.Right(str_Renamed, Len(str_Renamed) - pos))
				End If
				
				m_DataSource.AddField(sName)
				
			Loop 
			
			'Write data back
			length = i
			
			' Called once after all fields are added rather than once per field.
			m_DataSource.UpdateAfterAddField()
			
		End If
		
	End Sub
	
	
	' ------------------------------------------ Update DataGrid
	Public Sub UpdateDataGrid()
		
		Dim i As Short
		Dim sHide As String
		
		' Pushes the data source's current state before the grid repaints.
		m_DataSource.Update()
		
		For i = 0 To DataGrid1.Columns.Count - 1
			
			If InStr(sHide, "--") > 0 Then
				DataGrid1.Columns(i).Visible = False
			End If
			
		Next i
        DataGrid1.Refresh()
    End Sub


    ' ------------------------------------------  Set the DataSource of DataGrid and the size of its columns
    Public Sub SetDataGrid(ByRef varData(,) As Object)

        ' Appends the rows to m_DataSource and then binds the grid to its table, so the columns
        ' exist before their widths are set.
        m_DataSource.AddRecord(varData)

        DataGrid1.DataSource = m_DataSource.GetDataTable()

        Dim j As Short
        For j = 0 To DataGrid1.Columns.Count - 1
            ' The first column, which holds the designation, is 105 wide; every other column is
            ' 51.
            If j = 0 Then
                DataGrid1.Columns(0).Width = 105
            Else
                DataGrid1.Columns(j).Width = 51
            End If
        Next j

        Call DataGrid1.Refresh()

        Call UpdateDataGrid()

    End Sub

    ' ------------------------------------------  Clear DataGrid
    Public Sub ClearDataGrid()
        ' Only the data source is cleared; the fields added by SetDataGridHead are left to the
        ' data source's Clear.
        m_DataSource.Clear()
    End Sub

    ' ------------------------------------------  Show Steel Bar's Picture in Special Form
    Public Sub ShowPicture(ByRef sSelectFileName As String)
        Dim strPath As String
        Dim fs As New ICAOCommon.AppUtils
        Dim strFile As String = ""

        ' The image is chosen by comparing m_CurSteelbarName case-insensitively with the first six
        ' entries of strFileName, in order.
        strPath = fs.SysAppDataPath & "Steelbars\hotsteelbar\hotbar2djpg\"
        If StrComp(m_CurSteelbarName, strFileName(0), CompareMethod.Text) = 0 Then
            strFile = "Hotbar2dh.jpg"
        ElseIf StrComp(m_CurSteelbarName, strFileName(1), CompareMethod.Text) = 0 Then
            strFile = "Hotbar2ds.jpg"
        ElseIf StrComp(m_CurSteelbarName, strFileName(2), CompareMethod.Text) = 0 Then
            strFile = "Hotbar2dc.jpg"
        ElseIf StrComp(m_CurSteelbarName, strFileName(3), CompareMethod.Text) = 0 Then
            strFile = "Hotbar2da.jpg"
        ElseIf StrComp(m_CurSteelbarName, strFileName(4), CompareMethod.Text) = 0 Then
            strFile = "Hotbar2dua.jpg"
        ElseIf StrComp(m_CurSteelbarName, strFileName(5), CompareMethod.Text) = 0 Then
            strFile = "Hotbar2dst.jpg"
        Else
            ' With no match, strFile stays empty and the path passed to FromFile is the folder
            ' alone.
            Debug.Assert(False)
        End If
        strPath = strPath & strFile
        ' Backslashes are changed to the platform's separator before loading.
        Picture1.Image = System.Drawing.Image.FromFile(strPath.Replace("\"c, IO.Path.DirectorySeparatorChar))

        fs = Nothing

    End Sub


    ' ------------------------------------------  Find information in the Datagrid for a special name
    Public Sub GetRecDataFromGrid(ByRef Data() As Double)
        Dim i As Short
        ' Reads the current row: column 0 sets the designation on the standard and m_CurBeamType,
        ' and each later column i goes to Data(i - 1), so a seven-column grid fills Data(0) to
        ' Data(5).
        For i = 0 To DataGrid1.Columns.Count - 1

            If i = 0 Then
                objHFSForm1.objStandard.DesignationString = DataGrid1.CurrentRow.Cells(i).Value.ToString()
                m_CurBeamType = objHFSForm1.objStandard.DesignationString
            Else
                Data(i - 1) = DataGrid1.CurrentRow.Cells(i).Value
            End If
        Next i

    End Sub

    ' ------------------------------------------- Get the column (width) of Datagrid
    Public Sub GetDataGridColCount(ByRef iCol As Short)
        iCol = DataGrid1.Columns.Count
    End Sub
	
	
	Private Sub txtLength_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtLength.Validating
		Dim Cancel As Boolean = eventArgs.Cancel
		Dim ValueOK As Boolean
		' The server fills ValueOK; returning Cancel = True keeps focus in txtLength until the
		' length is valid.
		m_cExpressionServer1.EvaluateField(UnitInput.L, ValueOK, False)
		Cancel = Not ValueOK
		eventArgs.Cancel = Cancel
	End Sub

    ''' <summary>
    ''' The beam type must be known before the row values are mapped, because the Select below
    ''' chooses the mapping by BeamType.
    ''' </summary>
    Public Sub GetCurData()
        'Firstly, get the current beam type .
        Call GetCurrentBeamType(objHFSForm1)

        'Get current beam type data from datagrid
        Call GetRecDataFromGrid(m_DataFromGrid)

        ' The row index is taken from objHFSForm2's grid, not through Me.
        beamDesigType = objHFSForm2.DataGrid1.CurrentRow.Index

        ' Each value starts at 0 so that any dimension a beam type does not supply, or every
        ' dimension for an unlisted type, is stored as 0.
        Dim W As Double = 0
        Dim H1 As Double = 0
        Dim Web As Double = 0
        Dim RootFillet As Double = 0
        Dim ToeFillet As Double = 0
        Dim H2 As Double = 0

        Select Case objHFSForm1.objStandard.BeamType
            ' Types 2 and 4 use six consecutive row values.
            Case 2, 4
                W = m_DataFromGrid(0)
                H1 = m_DataFromGrid(1)
                Web = m_DataFromGrid(2)
                RootFillet = m_DataFromGrid(3)
                ToeFillet = m_DataFromGrid(4)
                H2 = m_DataFromGrid(5)

            ' Types 1, 3 and 11 use five values, so H2 stays 0.
            Case 1, 3, 11                                                                  'No H2
                W = m_DataFromGrid(0)
                H1 = m_DataFromGrid(1)
                Web = m_DataFromGrid(2)
                RootFillet = m_DataFromGrid(3)
                ToeFillet = m_DataFromGrid(4)

            Case 12                                                                               'Special process for Unequal Angle
                ' Without m_bUnAng, W and H1 both come from the first value and Web and RootFillet
                ' move up one place; in either branch ToeFillet and H2 stay 0.
                If Not m_bUnAng Then
                    W = m_DataFromGrid(0)
                    H1 = m_DataFromGrid(0)
                    Web = m_DataFromGrid(1)
                    RootFillet = m_DataFromGrid(2)
                Else
                    W = m_DataFromGrid(0)
                    H1 = m_DataFromGrid(1)
                    Web = m_DataFromGrid(2)
                    RootFillet = m_DataFromGrid(3)
                End If

        End Select

        ' dblCurData is filled from index 1 to match dblOldData, which OK compares at indexes 1 to
        ' 6.
        dblCurData(1) = W
        dblCurData(2) = H1
        dblCurData(3) = Web
        dblCurData(4) = RootFillet
        dblCurData(5) = ToeFillet
        dblCurData(6) = H2

    End Sub

    Private Sub DataGrid1_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGrid1.DataError
        ' Setting e.Cancel after the message keeps a rejected value from being committed to the
        ' cell.
        MsgBox(My.Resources.IDS_ERROR_DATAGRIDVIEW_EXCEPTION, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Resources.IDS_MB_EXPRESSION_ERROR_TITLE)
        e.Cancel = True
    End Sub

End Class
