' Dialog for editing a punch's dimensions, either by picking one row from a list of standard sizes
' or by typing custom values into up to seven expression text boxes. InitializeFields must be
' called after NumberOfFields is set and before the form loads: it stores the punch, creates the
' ExpressionServer and registers each text box under user ID equal to its one-based field number.
' Later code relies on that ID scheme when it reads FieldValue(count) directly. OK writes the
' choice back to the punch and sets TransactionFlags. It uses 0 when UpdateGeometry_Renamed has
' been called and 1 when the dialog was cancelled or nothing changed.
Imports System.ComponentModel

Imports SelroRo

Imports ICAOCommon


Imports FendaLor


Friend Class UIForm
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Help context ID passed to the punch's DisplayHelp when the Help button is clicked.
	''' </summary>
	Const PUNCH_DLG_HELP_ID As Short = 0
	
    ''' <summary>
    ''' Created in InitializeFields, so every handler and public accessor below needs that call to
    ''' have run first. WithEvents routes its evaluation events to the m_ExpressionServer_*
    ''' handlers.
    ''' </summary>
    Private WithEvents m_ExpressionServer As ExpressionServer
	
	'Number of fields
	Dim m_lFields As Integer
	
	'Punch being edited
    Dim m_cEditPunch As CPunch
			
	'Flag to determine if we are setting a radio option
    Dim m_bSettingOption As Boolean
    ''' <summary>
    ''' The option-button CheckedChanged handlers do nothing while this is True.
    ''' </summary>
    Dim m_bInitialzing As Boolean = True

	'Flag to indicate if a standard button was programmatically selected
    Dim m_bStandardSelected As Boolean
	
	Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
		m_cEditPunch.DisplayHelp(PUNCH_DLG_HELP_ID)
	End Sub
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		OnCancel()
	End Sub
	''' <summary>
	''' Flag 1 is the "no change" result, so closing through Cancel leaves the punch geometry
	''' untouched.
	''' </summary>
	Private Sub OnCancel()
		m_cEditPunch.TransactionFlags = 1
		Close()
	End Sub
	
    ''' <summary>
    ''' Returns True only if the punch accepts every field's current server value; with zero fields
    ''' the loop is skipped and the result is True. On the first rejected field it moves focus to
    ''' that text box, tells the server the field got focus, and stops checking.
    ''' </summary>
    Private Function ValidateFields() As Boolean
		
		''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
		'Verify that each control has a valid entry
		''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

		Dim nFieldIndex As Integer
		Dim Field As Short
		Dim bFieldValid As Boolean
		
        ValidateFields = True
        For Field = 1 To m_lFields
            ' The control-to-ID lookup keeps the punch and server keyed by the same user ID, here
            ' equal to Field.
            nFieldIndex = m_ExpressionServer.GetUserIDFromField(txtFields(Field - 1))

            ' Range checking lives in the punch, since the server's pass events always report
            ' success.
            bFieldValid = m_cEditPunch.IsFieldValueOK(nFieldIndex, m_ExpressionServer.FieldValue(nFieldIndex), m_ExpressionServer)

            If Not bFieldValid Then
                ValidateFields = False
                txtFields(Field - 1).Focus()
                m_ExpressionServer.OnFieldGotFocus(nFieldIndex)
                Exit For
            End If
		Next Field
		
	End Function
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

		Dim count As Integer
        Dim bFieldsSame As Boolean
        Dim nTransactionFlags As Short

		Dim nStandardIndex As Integer
		Dim cCustomTable As CDimensionTable
		Dim dValue As Double
		
        Dim bValidated As Boolean

        bValidated = True

        On Error Resume Next

		
		' Validate raises Validating on the active text box, which re-evaluates its expression. If
		' that raises an error the dialog stays open and nothing is written back.
		Me.Validate()
		If Err.Number <> 0 Then Exit Sub
		On Error GoTo 0
		
		'Default transaction flags
        nTransactionFlags = 0

        ' Custom path: validate every field, skip the update when values equal the punch's stored
        ' custom values, otherwise push a new custom table.
        If optCustom.Checked Then
            If ValidateFields() Then
                ' Only compared when the punch is already in custom mode; switching from standards
                ' to custom always counts as a change.
                If Not m_cEditPunch.UsingStandards Then
                    bFieldsSame = False
                    For count = 1 To m_lFields
                        dValue = m_cEditPunch.Custom(count) - m_ExpressionServer.FieldValue(count)
                        ' The loop stops at the first field whose stored value differs beyond
                        ' tolerance, leaving flags at 0. If every field matches, flags becomes 1
                        ' and no new table is built.
                        If Not IsZeroWithinTol(dValue) Then
                            bFieldsSame = True
                            Exit For
                        End If
                    Next
                    If Not bFieldsSame Then
                        nTransactionFlags = 1
                    End If
                End If


                If nTransactionFlags = 0 Then
                    m_cEditPunch.UsingStandards = False
                    
                    ' A table of one row by m_lFields columns, with row 1 holding the server's
                    ' current value for fields 1..m_lFields.
                    cCustomTable = New CDimensionTable()

                    cCustomTable.SetTableDimensions(1, m_lFields, False)

                    For count = 1 To m_lFields
                        cCustomTable.SetValue(1, count, m_ExpressionServer.FieldValue(count))
                    Next count

                    'Set custom dimensions in punch
                    m_cEditPunch.SetCustomDimensions(cCustomTable)
                End If
            Else
                ' A rejected field leaves the dialog open with focus on that field.
                bValidated = False
            End If
            

        Else
            'Get index of selected item
            'Items start at 0 for .net
            If lvwStandards.SelectedItems.Count > 0 Then
                ' List view indexes are zero-based while StandardIndex is one-based, so the first
                ' row (index 0) becomes standard 1.
                nStandardIndex = lvwStandards.SelectedItems(0).Index + 1
            Else
                nStandardIndex = lvwStandards.FocusedItem.Index + 1
            End If

            ' Re-selecting the same standard the punch already uses is treated as no change (flag
            ' 1).
            If (m_cEditPunch.UsingStandards And (m_cEditPunch.StandardIndex = nStandardIndex)) Then
                nTransactionFlags = 1
            End If

            m_cEditPunch.UsingStandards = True

            m_cEditPunch.StandardIndex = nStandardIndex

        End If

        If bValidated Then

            ' Geometry is regenerated only when something changed.
            If (nTransactionFlags = 0) Then
                m_cEditPunch.UpdateGeometry_Renamed()
            End If


            m_cEditPunch.TransactionFlags = nTransactionFlags
            Call Me.Close()
        End If

	End Sub
	
	''' <summary>
	''' Applies the system font and localized captions. It then defaults TransactionFlags to 1, so
	''' closing the form by any route other than OK reports no change. It dereferences m_cEditPunch,
	''' so InitializeFields must already have run.
	''' </summary>
	Private Sub UIForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
        Call New ICSystemUtils().SetDefaultSystemFont((Me), True)

        m_bSettingOption = False
				
        'Set dialog name
        Text = My.Resources.RESOURCE_STR_311
        lblInstructions.Text = My.Resources.RESOURCE_STR_312
        optStandard.Text = My.Resources.RESOURCE_STR_313
        optCustom.Text = My.Resources.RESOURCE_STR_314
        frmKey.Text = My.Resources.RESOURCE_STR_315
        cmdOK.Text = My.Resources.RESOURCE_STR_316
        cmdCancel.Text = My.Resources.RESOURCE_STR_317
        cmdHelp.Text = My.Resources.RESOURCE_STR_318
		
		'Set default transaction flags
        m_cEditPunch.TransactionFlags = 1
	End Sub
	
	''' <summary>
	''' Circular references between field expressions are reported with a fixed resource message.
	''' </summary>
	Private Sub m_ExpressionServer_CircularDependency(ByRef Field As Object, ByRef UserID As Integer) Handles m_ExpressionServer.CircularDependency
        Call DisplayEvaluationError(My.Resources.RESOURCE_EVAL_CIRC_DEPEND)
	End Sub
	
    Private Sub m_ExpressionServer_DependentFieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String) Handles m_ExpressionServer.DependentFieldEvaluationFailed
        Call DisplayEvaluationError(ErrorDescription)
	End Sub
	
    Private Sub m_ExpressionServer_FieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String) Handles m_ExpressionServer.FieldEvaluationFailed
        Call DisplayEvaluationError(ErrorDescription)
	End Sub
	
	'
	'**********************  Private Sub m_ExpressionServer_FieldFlagImplemented(...)  ********************************
	'*                         Called By: -- Expression Evaluator
	'*
	'*                         Implements the Application supplied FieldFlags
	'*
	'*****************************************************************************************************************
	'
    Private Sub m_ExpressionServer_FieldFlagImplemented(ByRef Field As Object, ByRef UserID As Integer, ByRef Flag As Integer) Handles m_ExpressionServer.FieldFlagImplemented

        ' Only the NoExpressionsTo flag produces a message; any other flag value is ignored.
        Select Case Flag

            Case ExpressionServer.EFieldFlags.CExpServerFieldFlag_NoExpressionsTo
                Call DisplayEvaluationError(My.Resources.RESOURCE_EVAL_DISABLED_FIELD)
        End Select

    End Sub
	
    ''' <summary>
    ''' Accepting every value here defers bounds checking to IsFieldValueOK in ValidateFields, which
    ''' runs when OK is pressed.
    ''' </summary>
    Private Sub m_ExpressionServer_FieldEvaluatedPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean) Handles m_ExpressionServer.FieldEvaluatedPassed

        'Always pass when evaluating fields.  Let the punch be responsible
        'for the figure out if the dimension is out of bounds
        ValueOK = True

	End Sub
	
    Private Sub m_ExpressionServer_DependentFieldEvaluationPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean) Handles m_ExpressionServer.DependentFieldEvaluationPassed

        'Always pass here, let punch do all the validation

        ValueOK = True

    End Sub

    ''' <summary>
    ''' Public wrappers that let callers such as the punch enable the server and read or write field
    ''' values by user ID.
    ''' </summary>
    Public Sub SetServerStatus(ByRef Enabled_Renamed As Boolean)
        m_ExpressionServer.Enabled = Enabled_Renamed
    End Sub

    Public Function GetFieldValue(ByRef UserID As Integer) As Double
        GetFieldValue = m_ExpressionServer.FieldValue(UserID)
    End Function

    Public Sub SetFieldValue(ByRef UserID As Integer, ByRef Value As Double)
        m_ExpressionServer.FieldValue(UserID) = Value
    End Sub

    ''' <summary>
    ''' Fields are numbered from 1 while the control arrays are indexed from 0.
    ''' </summary>
    Public Property NumberOfFields() As Integer
        Get
            NumberOfFields = m_lFields
        End Get
        Set(ByVal Value As Integer)

            ' The setter shows the first Value slots of the seven label/description/text-box
            ' triples and hides the rest. For example, a value of 3 shows slots 0-2 and hides
            ' slots 3-6. It must be set before InitializeFields, which loops to m_lFields.
            Dim nIndex As Integer

            Dim lNumberOfFields As Integer
            lNumberOfFields = Value

            'Set m_number of fields
            m_lFields = lNumberOfFields

            'Enable fields as specified
            For nIndex = 1 To 7
                If (nIndex <= lNumberOfFields) Then
                    lblFields(nIndex - 1).Visible = True
                    lblDescriptions(nIndex - 1).Visible = True
                    txtFields(nIndex - 1).Visible = True
                Else
                    lblFields(nIndex - 1).Visible = False
                    lblDescriptions(nIndex - 1).Visible = False
                    txtFields(nIndex - 1).Visible = False
                End If
            Next nIndex
        End Set
    End Property

    ''' <summary>
    ''' Binds the dialog to a punch: it registers the fields with a new server, labels them and
    ''' fills the standards list. It then selects either the punch's current standard or custom mode
    ''' and loads the matching values into the server.
    ''' </summary>
    Public Sub InitializeFields(ByRef cEditPunch As CPunch)

        Dim field As Integer
        Dim count As Integer

        Dim sFieldVariableName As String
        Dim sLabel As String

        Dim colWidth As Integer

        Dim dValue As Double

        Dim lvItem As System.Windows.Forms.ListViewItem


        'Save reference to punch being edited
        m_cEditPunch = cEditPunch

        'Get diagram picture from punch
        pctDiagram.Image = m_cEditPunch.DiagramPicture

        'Create and initialize expression server
        m_ExpressionServer = New ExpressionServer()

        'Set precision to use in server
        m_ExpressionServer.Precision = cEditPunch.Punch.Application.DialogPrecision

        'Add sheet thickness constant
        m_ExpressionServer.AddConstant(My.Resources.RESOURCE_SHEET_THICKNESS, m_cEditPunch.SheetThickness)

        'Initialize all fields ( assumes that user has ALREADY set m_number of fields )

        For field = 1 To m_lFields

            'Get name of variable
            sFieldVariableName = cEditPunch.FieldVariableName(field)

            'Add field to server
            m_ExpressionServer.AddField(txtFields(field - 1), field, sFieldVariableName)

            'Initialize individual field
            sLabel = cEditPunch.FieldUserName(field) & " (" & cEditPunch.FieldVariableName(field) & "):"
            ' Label text is built as "UserName (VariableName):", and the variable name is the
            ' identifier registered with the server.
            lblFields(field - 1).Text = sLabel

            'Initialize descriptions
            sLabel = cEditPunch.FieldDescription(field)
            lblDescriptions(field - 1).Text = sLabel


        Next field

        'Initialize listview

        If cEditPunch.NumberOfStandards > 4 Then
            'Need alittle space for vertical scroll bar
            colWidth = CInt((lvwStandards.Width - 20) / 7)
        Else
            'No scroll bars so use entire listview width
            colWidth = CInt((lvwStandards.Width - 4) / 7)
        End If

        'Add column headers
        For field = 1 To m_lFields
            sLabel = cEditPunch.FieldUserName(field) & " (" & cEditPunch.FieldVariableName(field) & ")"
            lvwStandards.Columns.Add("", sLabel, colWidth)
        Next field


        'Fill fields
        If (cEditPunch.HasStandards) Then

            ' Each standard becomes one row. Values are rounded with the server's precision so the
            ' list shows the same values the fields would.
            For count = 1 To cEditPunch.NumberOfStandards
                'Item 1
                dValue = cEditPunch.Standard(count, 1)
                'Set to value precision
                dValue = m_ExpressionServer.GetPrecisionValue(dValue)

                sLabel = dValue

                'Insert  item (this sets the first column)
                lvItem = lvwStandards.Items.Insert(count - 1, sLabel)

                'Set subitems
                For field = 2 To m_lFields
                    dValue = cEditPunch.Standard(count, field)
                    'Set to value precision
                    dValue = m_ExpressionServer.GetPrecisionValue(dValue)
                    sLabel = dValue.ToString()
                    ' Overwrites the subitem if one already exists at that position, otherwise
                    ' inserts it, so the subitem index always matches field - 1.
                    If lvItem.SubItems.Count > (field - 1) Then
                        lvItem.SubItems(field - 1).Text = sLabel
                    Else
                        lvItem.SubItems.Insert(field - 1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, sLabel))
                    End If
                Next field


            Next count
        Else
            ' Without standards only custom entry is possible.
            optStandard.Enabled = False
            lvwStandards.Enabled = False
        End If

        'Set options and initialize values
        If cEditPunch.UsingStandards Then

            'Disable standard selection event
            m_bStandardSelected = True

            ' m_bStandardSelected is set around this so optStandard_CheckedChanged does not
            ' auto-select a row before the punch's own StandardIndex row is selected.
            optStandard.Checked = True

            'Scroll to selected item
            lvwStandards.Items(cEditPunch.StandardIndex - 1).Selected = True
            lvwStandards.Select()

            'Enable standard selection event
            m_bStandardSelected = False

            'Add standard values to the server
            For field = 1 To m_lFields
                ' Loads the chosen standard's values into the server, so the text boxes show them
                ' even though they are disabled in standard mode.
                dValue = cEditPunch.Standard(cEditPunch.StandardIndex, field)
                m_ExpressionServer.FieldValue(field) = dValue
            Next field

        Else
            optCustom.Checked = True

            'Get custom values
            For field = 1 To m_lFields
                dValue = cEditPunch.Custom(field)
                m_ExpressionServer.FieldValue(field) = dValue
            Next field

        End If


    End Sub
	
    ''' <summary>
    ''' Custom text boxes and the standards list are enabled in opposite states, so only one input
    ''' mode is active at a time.
    ''' </summary>
    Private Sub SetCustomFieldsEnabled(ByRef Enabled_Renamed As Boolean)

        Dim field As Integer

        For field = 1 To m_lFields
            txtFields(field - 1).Enabled = Enabled_Renamed
            lblFields(field - 1).Enabled = Enabled_Renamed
        Next field

        'Can't click on standard listview when in Custom mode
        lvwStandards.Enabled = Not Enabled_Renamed

    End Sub

    Private Sub optCustom_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optCustom.CheckedChanged

        ' Both option handlers react only to the button becoming checked. m_bSettingOption keeps
        ' the enable/disable work from re-entering while it runs.
        If Not m_bInitialzing Then

            If eventSender.Checked Then

                'Ignore "Checked" events when we are in the process of changing the checked
                'state of an option
                If Not m_bSettingOption Then
                    m_bSettingOption = True
                    SetCustomFieldsEnabled(True)
                    m_bSettingOption = False
                End If

            End If


        End If

    End Sub

    Private Sub optStandard_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optStandard.CheckedChanged

        If Not m_bInitialzing Then

            If eventSender.Checked Then

                'Ignore "Checked" events when we are in the process of changing the checked
                'state of an option
                If Not m_bSettingOption Then
                    m_bSettingOption = True
                    SetCustomFieldsEnabled(False)
                    m_bSettingOption = False
                End If

                'If standard checked, then select the first item if nothing
                'is currently selected
                If Not m_bStandardSelected Then
                    If lvwStandards.SelectedItems.Count = 0 Then
                        If m_cEditPunch.StandardIndex < 1 Then
                            m_cEditPunch.StandardIndex = 1
                        End If
                        lvwStandards.Items(m_cEditPunch.StandardIndex - 1).Selected = True
                    End If
                    lvwStandards.Select()

                End If

            End If


        End If
    End Sub

    ''' <summary>
    ''' Keeps the server informed of which field is active; ValidateFields makes the same call when
    ''' it moves focus to a rejected field.
    ''' </summary>
    Private Sub txtFields_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtFields.Enter

        Dim Index As Short = txtFields.GetIndex(eventSender)

        m_ExpressionServer.OnFieldGotFocus(m_ExpressionServer.GetUserIDFromField(txtFields(Index)))

    End Sub

    Private Sub txtFields_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtFields.Validating

        Dim Cancel As Boolean = eventArgs.Cancel
        Dim Index As Short = txtFields.GetIndex(eventSender)

        Dim FieldOK As Boolean

        ' Evaluates the expression in the box being left. Setting Cancel when evaluation fails
        ' keeps focus in that box. This is also the path Me.Validate triggers from OK.
        m_ExpressionServer.EvaluateField(m_ExpressionServer.GetUserIDFromField(txtFields(Index)), FieldOK, False)

        Cancel = Not FieldOK

        eventArgs.Cancel = Cancel
    End Sub
End Class
