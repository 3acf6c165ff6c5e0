' Shows a dialog where the user either picks one row from a table of standard dimension sets or
' types custom values for up to seven fields. An ExpressionServer evaluates each field and also
' knows the sheet thickness as a constant. The caller sets NumberOfFields, then calls
' InitializeFields with the CForm before the form loads, because Load and most handlers use
' m_cFormShape or the server that InitializeFields creates. Load and Cancel leave TransactionFlags
' at 1. OK writes the chosen standard or a custom dimension table back to the CForm, rebuilds its
' geometry only when something changed, and stores 0 or 1 in TransactionFlags before closing.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports FendaLor
Imports SelroRo
Imports ICAOCommon
Imports System.Windows.Forms.Form
Imports System.ComponentModel
Friend Class frmForming
	Inherits System.Windows.Forms.Form
	
	Const FORMING_DLG_HELP_ID As Short = 0
	
	''' <summary>
	''' Created in InitializeFields; maps each text box to a 1-based field ID and raises the
	''' evaluation events handled below.
	''' </summary>
	Private WithEvents m_ExpressionServer As ZALRIDORExpression.ExpressionServer
	''' <summary>
	''' Count of active fields, set through NumberOfFields; loops run from 1 to this value while the
	''' control arrays are indexed from 0.
	''' </summary>
	Private m_lFields As Integer
	Private m_cFormShape As CForm
	
	''' <summary>
	''' Re-entry guard so SetCustomFieldsEnabled runs once per option change.
	''' </summary>
	Private m_bSettingOption As Boolean
	''' <summary>
	''' While True, both option CheckedChanged handlers do nothing.
	''' </summary>
	Private m_bInitialzing As Boolean = True
	''' <summary>
	''' Set while InitializeFields selects the stored standard itself, so optStandard_CheckedChanged
	''' does not pick a row of its own.
	''' </summary>
	Private m_bStandardSelected As Boolean
	
	Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
		m_cFormShape.DisplayHelp(FORMING_DLG_HELP_ID)
	End Sub
	Private Sub frmForming_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		Call New ICSystemUtils().SetDefaultSystemFont(Me, True)

		Me.Text = My.Resources.RESOURCE_STR_319
		Me.lblInstructions.Text = My.Resources.RESOURCE_STR_312
		Me.optStandard.Text = My.Resources.RESOURCE_STR_313
		Me.optCustom.Text = My.Resources.RESOURCE_STR_314
		frmKey.Text = My.Resources.RESOURCE_STR_315
		cmdOK.Text = My.Resources.RESOURCE_STR_316
		cmdCancel.Text = My.Resources.RESOURCE_STR_317
		cmdHelp.Text = My.Resources.RESOURCE_STR_318
		chkDirectionUp.Text = My.Resources.RESOURCE_STR_320
		
		
		' Defaults the result to 1, the same value Cancel stores, so closing the window any other
		' way reports no change; cmdOK_Click overwrites it.
		m_cFormShape.TransactionFlags = 1

	End Sub
	
	''' <summary>
	''' Marks the transaction as unchanged and closes without touching the form's dimensions.
	''' </summary>
	Private Sub OnCancel()
		
		m_cFormShape.TransactionFlags = 1
		
		Me.Close()
		Exit Sub
		
	End Sub
	
	''' <summary>
	''' Evaluation problems are shown to the user through DisplayEvaluationError rather than raised.
	''' </summary>
	Private Sub m_ExpressionServer_CircularDependency(ByRef Field As Object, ByRef UserID As Integer) Handles m_ExpressionServer.CircularDependency
		Call DisplayEvaluationError(My.Resources.RESOURCE_EVAL_CIRC_DEPEND)
		
	End Sub
	
	Private Sub m_ExpressionServer_DependentFieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String) Handles m_ExpressionServer.DependentFieldEvaluationFailed
		Call DisplayEvaluationError(ErrorDescription)
		
	End Sub
	
	''' <summary>
	''' Any value the server computes is accepted here; range checks happen later in ValidateFields
	''' through IsFieldValueOK.
	''' </summary>
	Private Sub m_ExpressionServer_DependentFieldEvaluationPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean) Handles m_ExpressionServer.DependentFieldEvaluationPassed
		'Nothing to do here
		ValueOK = True
	End Sub
	
	Private Sub m_ExpressionServer_FieldEvaluatedPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean) Handles m_ExpressionServer.FieldEvaluatedPassed
		'Nothing to do here
		ValueOK = True
	End Sub
	
	Private Sub m_ExpressionServer_FieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String) Handles m_ExpressionServer.FieldEvaluationFailed
		Call DisplayEvaluationError(ErrorDescription)
		
	End Sub
	
	''' <summary>
	''' Only the NoExpressionsTo flag produces a message; other flags are ignored.
	''' </summary>
	Private Sub m_ExpressionServer_FieldFlagImplemented(ByRef Field As Object, ByRef UserID As Integer, ByRef Flag As Integer) Handles m_ExpressionServer.FieldFlagImplemented
		Select Case Flag
			Case ExpressionServer.EFieldFlags.CExpServerFieldFlag_NoExpressionsTo
				Call DisplayEvaluationError((My.Resources.RESOURCE_EVAL_DISABLED_FIELD))
		End Select
		
	End Sub
	''' <summary>
	''' Must follow NumberOfFields, since every loop stops at m_lFields. Registers each text box
	''' with the server, labels it, fills the standards table and loads either the chosen standard's
	''' values or the custom values into the fields.
	''' </summary>
	Public Sub InitializeFields(ByRef FormingShape As CForm)

		Dim dCurrFormat As Double
		Dim lFieldIndex As Integer
		Dim lNumberOfStandards As Integer
		Dim lFormat As Integer
		Dim lColumn As Integer
		Dim sTempStr As String
		Dim itmListViewItem As System.Windows.Forms.ListViewItem
		Dim dValue As Double
		m_cFormShape = FormingShape
		pctDiagram.Image = m_cFormShape.DiagramPicture
		
		m_ExpressionServer = New ZALRIDORExpression.ExpressionServer
		m_ExpressionServer.Precision = m_cFormShape.DialogPrecision
		m_ExpressionServer.AddConstant(My.Resources.RESOURCE_SHEET_THICKNESS, m_cFormShape.SheetThickness)
		
		For lFieldIndex = 1 To m_lFields
			
			' Text box i-1 becomes field ID i, named by the CForm's variable name so expressions
			' can refer to other fields.
			Call m_ExpressionServer.AddField(txtFields(lFieldIndex - 1), lFieldIndex, m_cFormShape.FieldVariableName(lFieldIndex))
			sTempStr = m_cFormShape.FieldUserName(lFieldIndex) & " (" & m_cFormShape.FieldVariableName(lFieldIndex) & "):"
			lblFields(lFieldIndex - 1).Text = sTempStr
			
			'Put the description
			sTempStr = m_cFormShape.FieldDescription(lFieldIndex)
			lblDescriptions(lFieldIndex - 1).Text = sTempStr
			
		Next lFieldIndex

		'Initialize the ListView columns for the standards
		If (m_cFormShape.NumberOfStandards > 4) Then
			' Column width is a seventh of the list width, minus 20 pixels instead of 4 when there
			' are more than four standards; for example, width 500 with six standards gives
			' CInt(480/7) = 69.
			lFormat = CInt(((lvwStandards.Width - 20) / 7))
		Else
			lFormat = CInt(((lvwStandards.Width - 4) / 7))
		End If

		For lFieldIndex = 1 To m_lFields
			sTempStr = m_cFormShape.FieldUserName(lFieldIndex) & " (" & m_cFormShape.FieldVariableName(lFieldIndex) & ")"
			lvwStandards.Columns.Add("", sTempStr, lFormat)
		Next

		If m_cFormShape.HasStandards Then

			lNumberOfStandards = m_cFormShape.NumberOfStandards

			For lColumn = 1 To lNumberOfStandards

				' Field 1 of each standard becomes the row's item text, rounded to the dialog
				' precision.
				dCurrFormat = m_cFormShape.Standard(lColumn, 1)
				dCurrFormat = m_ExpressionServer.GetPrecisionValue(dCurrFormat)
				sTempStr = CStr(dCurrFormat)
				itmListViewItem = lvwStandards.Items.Insert(lColumn - 1, sTempStr)

				For lFieldIndex = 2 To m_lFields

					dCurrFormat = m_cFormShape.Standard(lColumn, lFieldIndex)
					dCurrFormat = m_ExpressionServer.GetPrecisionValue(dCurrFormat)
					sTempStr = CStr(dCurrFormat)

					' Subitem 0 is the item text, so a fresh row has Count 1 and field 2 is
					' inserted at index 1; the replace branch covers a subitem that already
					' exists.
					If (itmListViewItem.SubItems.Count > (lFieldIndex - 1)) Then

						itmListViewItem.SubItems(lFieldIndex - 1).Text = sTempStr

					Else

						itmListViewItem.SubItems.Insert(lFieldIndex - 1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, sTempStr))

					End If

				Next lFieldIndex

			Next lColumn

		Else

			' Without standards, only custom values can be used.
			optStandard.Enabled = False
			lvwStandards.Enabled = False

		End If

		If m_cFormShape.UsingStandards Then

			' StandardIndex is 1-based, hence the -1 for the list row.
			m_bStandardSelected = True
			optStandard.Checked = True
			lvwStandards.Items(m_cFormShape.StandardIndex - 1).Selected = True
			lvwStandards.Select()
			m_bStandardSelected = False
			For lFieldIndex = 1 To m_lFields
				' The server fields take the standard's values, so a switch to Custom starts from
				' that standard's numbers.
				dValue = m_cFormShape.Standard(m_cFormShape.StandardIndex, lFieldIndex)
				m_ExpressionServer.FieldValue(lFieldIndex) = dValue
			Next lFieldIndex

		Else

			optCustom.Checked = True
			For lFieldIndex = 1 To m_lFields
				dValue = m_cFormShape.Custom(lFieldIndex)
				m_ExpressionServer.FieldValue(lFieldIndex) = dValue
			Next lFieldIndex

		End If

	End Sub
	
	''' <summary>
	''' Only valid after InitializeFields, which creates the server.
	''' </summary>
	Public Sub SetServerStatus(ByRef Enabled_Renamed As Boolean)
		'Set the expression server status
		m_ExpressionServer.Enabled = Enabled_Renamed
		
	End Sub
	
	Public Property NumberOfFields() As Integer
		Get
			NumberOfFields = m_lFields
		End Get
		Set(ByVal Fields As Integer)
			Dim i As Integer
			
			m_lFields = Fields
			' The form holds seven field rows; rows beyond Fields are hidden, so a value above 7
			' shows all seven.
			For i = 1 To 7
				If (i <= Fields) Then
					lblFields(i - 1).Visible = True
					lblDescriptions(i - 1).Visible = True
					txtFields(i - 1).Visible = True
				Else
					lblFields(i - 1).Visible = False
					lblDescriptions(i - 1).Visible = False
					txtFields(i - 1).Visible = False
				End If
			Next i
		End Set
	End Property
	
	''' <summary>
	''' Custom fields and the standards list are always left in opposite enabled states.
	''' </summary>
	Private Sub SetCustomFieldsEnabled(ByRef Enabled_Renamed As Boolean)
		
		Dim lFieldIndex As Integer
		
		'Set the custom dimensions
		For lFieldIndex = 1 To m_lFields
			txtFields(lFieldIndex - 1).Enabled = Enabled_Renamed
			lblFields(lFieldIndex - 1).Enabled = Enabled_Renamed
		Next lFieldIndex
		
		'Disable the standards
		lvwStandards.Enabled = Not Enabled_Renamed
		
	End Sub
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Call OnCancel()
	End Sub
	
	Private Sub optCustom_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optCustom.CheckedChanged
		Dim Enabled As Boolean
		If Not m_bInitialzing Then
			' Reacts only when this button becomes checked, not when it is cleared; Checked is
			' read late-bound, which Option Strict Off allows.
			If eventSender.Checked Then
				If Not m_bSettingOption Then
					m_bSettingOption = True
					Enabled = True
					Call SetCustomFieldsEnabled(Enabled)
					m_bSettingOption = False
				End If
			End If
		End If 
	End Sub
	
	Private Sub optStandard_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optStandard.CheckedChanged
		
		Dim Enabled As Boolean
		
		If Not m_bInitialzing Then
			If eventSender.Checked Then
				If Not m_bSettingOption Then
					m_bSettingOption = True
					Enabled = False
					Call SetCustomFieldsEnabled(Enabled)
					m_bSettingOption = False
				End If
				
				' When no row is selected, the stored StandardIndex is selected, raised to 1 first
				' if it is below 1, and then focus moves to the list.
				If Not m_bStandardSelected Then
					
					If lvwStandards.SelectedItems.Count = 0 Then
						If m_cFormShape.StandardIndex < 1 Then
							m_cFormShape.StandardIndex = 1
						End If
						lvwStandards.Items(m_cFormShape.StandardIndex - 1).Selected = True
						
					End If
					lvwStandards.Select()
					
				End If
				
			End If
		End If
	End Sub
	
	''' <summary>
	''' Checks the fields in order with the CForm's own rule and stops at the first failure,
	''' focusing that box and telling the server it has focus; returns True when every field passes
	''' or there are none.
	''' </summary>
	Private Function ValidateFields() As Boolean
		
		Dim iFieldIndex As Short
		Dim lID As Integer
		Dim bOK As Boolean
		Dim bPass As Boolean
		
		bPass = True
		For iFieldIndex = 1 To m_lFields
			
			' Looks up the ID through the text box instead of assuming index + 1.
			lID = m_ExpressionServer.GetUserIDFromField(txtFields(iFieldIndex - 1))

			bOK = m_cFormShape.IsFieldValueOK(lID, m_ExpressionServer.FieldValue(lID), m_ExpressionServer)
			
			If (Not bOK) Then
				bPass = False
				
				'Select the field
				txtFields(iFieldIndex - 1).Focus()
				Call m_ExpressionServer.OnFieldGotFocus(lID)
				
				Exit For
			End If
		Next iFieldIndex
		
		ValidateFields = bPass
		
	End Function
	
	''' <summary>
	''' Stores 0 in TransactionFlags and rebuilds the geometry when the choice changed, or 1 when it
	''' matches the current state; a failing custom field keeps the dialog open.
	''' </summary>
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

		Dim lFieldIndex As Integer
		Dim bRecalculate As Boolean = True
		Dim dNewValue As Double
		Dim bChanged As Boolean
		Dim lFormat As Integer
		Dim dimTable As CDimensionTable
		Dim lCancelStatus As Short

		'Suppress error handling errors
		On Error Resume Next

		' Runs the Validating handler of the focused box first, so a value typed but not yet
		' committed is evaluated; if Validate raises, the click does nothing.
		Me.Validate()
		
		If Err.Number = 0 Then

			'Turn error handling on
			On Error GoTo 0

			lCancelStatus = 0

			If optCustom.Checked Then

				If ValidateFields() Then

					'See if the current state is custom (based only on the dimensions)
					'If it is, and the user has made no changes, exit.  Otherwise
					'set the current dimensions
					If (Not m_cFormShape.UsingStandards) Then

						'See if the data has changed
						bChanged = False
						For lFieldIndex = 1 To m_lFields

							' Custom values count as unchanged only when every field differs from
							' the stored one by no more than the tolerance of IsZeroWithinTol.
							If Not IsZeroWithinTol(m_cFormShape.Custom(lFieldIndex) - m_ExpressionServer.FieldValue(lFieldIndex)) Then
								bChanged = True
								Exit For
							End If

						Next lFieldIndex

						If (Not bChanged) Then lCancelStatus = 1

					End If

					If (lCancelStatus <> 1) Then

						'Set the custom dimensions
						m_cFormShape.UsingStandards = False
						dimTable = New CDimensionTable
						' A one-row table with one column per field holds the custom set.
						Call dimTable.SetTableDimensions(1, m_lFields, False)

						For lFieldIndex = 1 To m_lFields

							'Get the new value from the expression server
							dNewValue = m_ExpressionServer.FieldValue(lFieldIndex)
							'build the table now
							Call dimTable.SetValue(1, lFieldIndex, dNewValue)
							m_ExpressionServer.FieldValue(lFieldIndex) = dNewValue

						Next lFieldIndex

						Call m_cFormShape.SetCustomDimensions(dimTable, True)

					End If

				Else

					bRecalculate = False

				End If

			Else

				'See if the current state is custom (based only on the dimensions)
				'If it is, let the user switch it to standard
				If lvwStandards.SelectedItems.Count > 0 Then
					' List rows are 0-based and standards 1-based; with no selection the focused
					' row is used.
					lFormat = lvwStandards.SelectedItems(0).Index() + 1
				Else
					lFormat = lvwStandards.FocusedItem.Index() + 1
				End If

				' Picking the standard already in use counts as no change, so the geometry is not
				' rebuilt.
				If (m_cFormShape.UsingStandards And (m_cFormShape.StandardIndex = lFormat)) Then
					lCancelStatus = 1
				End If

				m_cFormShape.UsingStandards = True
				m_cFormShape.StandardIndex = lFormat

			End If

			If bRecalculate Then

				If lCancelStatus = 0 Then

					Call m_cFormShape.UpdateGeometry_Renamed()

				End If

				m_cFormShape.TransactionFlags = lCancelStatus

				Me.Close()

			End If

		End If
		On Error GoTo 0
	End Sub
	
	Private Sub txtFields_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtFields.Enter
		Dim Index As Short = txtFields.GetIndex(eventSender)
		Call m_ExpressionServer.OnFieldGotFocus(m_ExpressionServer.GetUserIDFromField(txtFields(Index)))
	End Sub
	
	Private Sub txtFields_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtFields.Validating
		Dim Cancel As Boolean = eventArgs.Cancel
		Dim Index As Short = txtFields.GetIndex(eventSender)
		Dim bOK As Boolean
		
		' Cancelling keeps focus in the box until its expression evaluates.
		Call m_ExpressionServer.EvaluateField(m_ExpressionServer.GetUserIDFromField(txtFields(Index)), bOK, False)
		Cancel = Not bOK
		eventArgs.Cancel = Cancel
	End Sub
End Class
