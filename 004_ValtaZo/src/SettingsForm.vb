Option Strict Off
Option Explicit On

Imports ICAOCommon

Friend Class SettingsForm
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Set only by the buttons; any other close returns False.
	''' </summary>
	Dim bOK As Boolean

	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		'--- signal the user canceled
		bOK = False
		
		'--- close this dialog (closed, a modal dialog is not disposed)
		Me.Close()
	End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		'--- signal the user selected OK
		bOK = True
		
		'--- close this dialog (closed, a modal dialog is not disposed)
		Me.Close()
	End Sub
	
	Private Sub SettingsForm_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
		txtSettingName.Focus()
	End Sub
	
	Private Sub SettingsForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim oSysUtils As New ICSystemUtils
        oSysUtils.SetDefaultSystemFont(Me, True)
    End Sub
	
	Private Sub SettingsForm_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
	End Sub
	
	Function Display(ByRef strSettingName As String, ByRef objMainForm As Object) As Boolean
		'--- position this dialog within the MainForm
		Top = objMainForm.Top + (objMainForm.Height / 2)
		' Left 100, Width 800, dialog 300 gives Left 350; the top edge sits at the main form's
		' middle.
		Left = objMainForm.Left + ((objMainForm.Width - Width) / 2)
		
		bOK = False
		ShowDialog()
		
		' Read after ShowDialog returns; Close ends the modal loop without disposing, so the text
		' box is still readable.
		strSettingName = txtSettingName.Text
		
		Display = bOK
	End Function
	
	Private Sub txtSettingName_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSettingName.Enter
		txtSettingName.SelectionStart = 0
		' Selecting all lets typing replace the previous name.
		txtSettingName.SelectionLength = Len(txtSettingName.Text)
	End Sub
End Class
