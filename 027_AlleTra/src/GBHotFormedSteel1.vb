' Runs the first step of the GB hot-formed steel dialog, which shows a list of steel standards
' with a preview picture. Selecting an entry records its index and name in m_CurIndex and
' m_CurSteelbarName and loads the matching 3D image. The next button then fills the shared
' objStandard through GetCurrentBeamType and shows the second form modally. objStandard and
' cPosition live from Load to FormClosed, where the dialog position is also saved.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports ICADApp
Imports ICADSrv
Imports ICADDwg
Imports ICAODraw
Imports ICAOUtilTool
Imports ICAOTables
Imports ICAOCollection
Imports ICAOProperty
Imports FendaLor
Imports System.Drawing
Imports VBRUN
Friend Class GBHotFormedSteel1
	Inherits System.Windows.Forms.Form
	
	' GR Standard, first form for GB
	Public cPosition As TextPosition
	Public objStandard As ICAOStandard.BeamStandards
	
	Private Sub GBHotFormedSteel1_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load


		Debug.Print("Entering BHotFormedSteel1Form_Load()")
		
		cPosition = New TextPosition
		objStandard = New ICAOStandard.BeamStandards

		Debug.Print("Exiting Form_Load()")
		
	End Sub
	
	Public Sub GBHotFormedSteel1_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

		Debug.Print("Entering BHotFormedSteel1Form_Unload()")
		Dim FormUtil As New ICAOCommon.DialogUtils
		' Saves the current left and top so the steel beam dialog can reopen where it was closed.
		FormUtil.SetStartPosition(ICAOCommon.DialogUtils.ICToolDialogs.SteelBeamDlg, Me.Left, Me.Top)
		
		cPosition = Nothing
		objStandard = Nothing

		Debug.Print("Exiting Form_Unload()")
		
	End Sub
	
	Private Sub GBFirCommand2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GBFirCommand2.Click
		Debug.Print("Entering cmdCancel_Click()")
		Me.Close()

		Debug.Print("Exiting cmdCancel_Click()" & vbCr)

	End Sub
	
	Private Sub GBFirCommand1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GBFirCommand1.Click

		Try
			' GetCurrentBeamType reads List1 at m_CurIndex, so a selection must be made before
			' this button is pressed. The second form is disposed once its modal display returns.
			Me.Hide()
			objHFSForm2 = New GBHotFormedSteel2
			UpdateGBHotFormedSteel2(objHFSForm2)
			GetCurrentBeamType(Me)
			objHFSForm2.LastBtn.Enabled = True
			' Only X and Y are specified, so the second form moves to the top-left corner and
			' keeps its size.
			objHFSForm2.SetBounds(0, 0, 0, 0, BoundsSpecified.X Or BoundsSpecified.Y)
			VB6.ShowForm(objHFSForm2, VB6.FormShowConstants.Modal, Me)
			objHFSForm2.Dispose()
		Catch objException As Exception
			MessageBox.Show(String.Format(My.Resources.IDS_EXCEPT_MESSAGE, objException.Message))
		End Try
	End Sub

	Private Sub List1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles List1.SelectedIndexChanged
		Dim sFilePath As String
		Dim objAppUtils As New ICAOCommon.AppUtils
		Dim sFileName As String = String.Empty

		m_CurIndex = List1.SelectedIndex
		m_CurSteelbarName = List1.SelectedItem.ToString
		sFilePath = objAppUtils.SysAppDataPath + "Steelbars\hotsteelbar\hotbar3djpg\"
		
		If StrComp(m_CurSteelbarName, strFileName(0), CompareMethod.Text) = 0 Then
			sFileName = "Hotbar3dh.jpg"
		ElseIf StrComp(m_CurSteelbarName, strFileName(1), CompareMethod.Text) = 0 Then
			sFileName = "Hotbar3ds.jpg"
		ElseIf StrComp(m_CurSteelbarName, strFileName(2), CompareMethod.Text) = 0 Then
			sFileName = "Hotbar3dc.jpg"
		ElseIf StrComp(m_CurSteelbarName, strFileName(3), CompareMethod.Text) = 0 Then
			sFileName = "Hotbar3da.jpg"
		ElseIf StrComp(m_CurSteelbarName, strFileName(4), CompareMethod.Text) = 0 Then
			sFileName = "Hotbar3dua.jpg"
		ElseIf StrComp(m_CurSteelbarName, strFileName(5), CompareMethod.Text) = 0 Then
			sFileName = "Hotbar3dst.jpg"
		Else
			Debug.Assert(False, "")
		End If
		sFilePath = sFilePath + sFileName
		' The picture name is chosen in the same strFileName order that GetCurrentBeamType uses.
		' Backslashes are replaced with the platform separator before the image is loaded.
		Picture1.Image = Image.FromFile(sFilePath.Replace("\"c, IO.Path.DirectorySeparatorChar))
		objAppUtils = Nothing

	End Sub

End Class
