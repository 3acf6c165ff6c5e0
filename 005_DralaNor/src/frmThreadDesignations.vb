' Shows a modal list of thread designations for metric or non-metric threads and returns the
' chosen diameter, callout and thread count. GetSize fills the list from a new ThreadingStandards
' object, selects the first row, centers the form and blocks in ShowDialog. OK and double-click
' both run SetDesignationSize to copy the selected row into the fields, which GetSize then returns
' through its ByRef arguments. Only those two handlers clear m_bCancelled, so any other close
' reports failure.
Option Strict Off
Option Explicit On
#If Not _MyType = "Disabled" Then
Imports VB = Microsoft.VisualBasic
Imports ICAOCommon
Imports FendaLor
Imports ICAOStandard

Friend Class frmThreadDesignations
	Inherits System.Windows.Forms.Form
	Private m_dSize As Double
	Private m_szCallout As String
	Private m_bCancelled As Boolean
	Private m_dThreadCount As Double
	Private m_pStandards As ThreadingStandards

	<System.Diagnostics.DebuggerNonUserCode()> _
	Public Sub New()
		MyBase.New()
		InitializeComponent()
		Form_Initialize_Renamed()
	End Sub


	''' <summary>
	''' The standards lookups count from 1 while the list counts from 0, so the third row (index 2)
	''' gives lSelected 3. With no row selected, the dialog counts as cancelled even after OK.
	''' </summary>
	Private Sub SetDesignationSize()
		Dim i As Integer
		Dim lSelected As Integer

		If lstDesignations.SelectedItems.Count > 0 Then
			For i = 1 To lstDesignations.Items.Count
				If lstDesignations.GetSelected(i - 1) Then
					lSelected = i
					Exit For
				End If
			Next 
			' m_pStandards is set only inside GetSize, so these lookups need the form to be shown
			' through GetSize.
			m_dSize = m_pStandards.GetDiameter(lSelected)
			m_szCallout = m_pStandards.GetDesignation(lSelected)
			m_dThreadCount = m_pStandards.GetThreadCount(lSelected)
		Else
			m_bCancelled = True
		End If
	End Sub


	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		m_bCancelled = True
		Me.Close()
	End Sub


	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

		m_bCancelled = False
		SetDesignationSize()
		Me.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Close()
	End Sub

	Private Sub LoadDialogCaptions()
		'load dialog captions from the resource file
		cmdOK.Text = My.Resources.IDS_DG_BTN_OK
		cmdCancel.Text = My.Resources.IDS_DG_BTN_CANCEL
		Me.Text = My.Resources.IDS_THREAD_DESIGNATIONS
	End Sub


	Private Sub Form_Initialize_Renamed()
		m_dSize = 0
		m_bCancelled = True
	End Sub

	Private Sub frmThreadDesignations_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim pSysUtils As ICSystemUtils

		pSysUtils = New ICSystemUtils
		pSysUtils.SetDefaultSystemFont(Me, True)
		LoadDialogCaptions()
		pSysUtils = Nothing
	End Sub


	Private Sub frmThreadDesignations_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		Dim Cancel As Boolean = eventArgs.Cancel
		Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
		' OK and double-click set DialogResult to OK before closing, so this check only marks
		' other user closes, such as the title-bar button, as cancelled.
		If UnloadMode = System.Windows.Forms.CloseReason.UserClosing AndAlso Me.DialogResult <> System.Windows.Forms.DialogResult.OK Then
			m_bCancelled = True
		End If
		eventArgs.Cancel = Cancel
	End Sub

	Public Function GetSize(ByRef Metric As Boolean, ByRef Size_Renamed As Double, ByRef Callout As String, ByRef ThreadCount As Double) As Boolean
		Dim i As Integer

		m_pStandards = New ThreadingStandards
		m_pStandards.MajorDiameter = 0
		m_pStandards.Metric = Metric
		m_pStandards.SetDesignations()

		For i = 1 To m_pStandards.Designations
			lstDesignations.Items.Add(m_pStandards.GetDesignation(i))
		Next
		If lstDesignations.Items.Count > 0 Then
			lstDesignations.SetSelected(0, True)
		End If

		' Centers on g_pDlgInstance, which must already be set.
		Me.Left = CInt(Globals_Renamed.g_pDlgInstance.Left + Globals_Renamed.g_pDlgInstance.Width / 2 - Me.Width / 2)
		Me.Top = CInt(Globals_Renamed.g_pDlgInstance.Top + Globals_Renamed.g_pDlgInstance.Height / 2 - Me.Height / 2)

		Me.ShowDialog()
		' The outputs are written even on cancel, so callers must check the return value. A cancel
		' with no earlier pick gives size 0.
		Size_Renamed = m_dSize
		Callout = m_szCallout
		ThreadCount = m_dThreadCount
		m_pStandards = Nothing
		GetSize = Not m_bCancelled

	End Function

	Private Sub lstDesignations_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstDesignations.DoubleClick
		m_bCancelled = False

		SetDesignationSize()
		Me.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Close()
	End Sub
End Class
#End If
