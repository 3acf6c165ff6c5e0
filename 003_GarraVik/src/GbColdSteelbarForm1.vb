' Shows a list of cold-formed steel section names and, when one is picked, loads a matching 3D
' picture from the application's data folder and records the choice in shared fields. Pressing OK
' hides this form and opens a new second form modally, owned by this one. The standards and
' text-position objects are created on load and released on close. The window's last position is
' saved on close.
Option Compare Text
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Friend Class GbColdSteelbarForm1
	Inherits System.Windows.Forms.Form
	'=========================================================================================
	'   Module   :  GbColdSteelbarForm1
	'   Function :  Cold-formed Steel Shape select Form
	'   Reference:  GB50018-2002
	'=========================================================================================
	Public objStandard As ICAOStandard.CFSStandards
	Public cPosition As TextPosition
  '------------------------------------------------------------------------
	Private Sub GbColdSteelbarForm1_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		' Both objects live only while the form is open and are set to Nothing again in
		' FormClosed.
		cPosition = New TextPosition
		objStandard = New ICAOStandard.CFSStandards
   '-------------------------------------------------------
	End Sub
  '------------------------------------------------------------------------------------------------------------
    Public Sub GbColdSteelbarForm1_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    'Save Position
    Dim myDialogUtils As New ICAOCommon.DialogUtils
    ' Saves the current top-left corner under the cold-formed shape dialog's key so the dialog can
    ' reopen where it was.
    myDialogUtils.SetStartPosition(ICAOCommon.DialogUtils.ICToolDialogs.ICCFSShapeDialog, Me.Left, Me.Top)
    '--------------------------------------------------------
    cPosition = Nothing
    objStandard = Nothing
  End Sub
    '------------------------------------------------------------------------
  Private Sub GBFirCommand2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GBFirCommand2.Click
		Me.Close()
  '----------------------------------------------------------------------------
	End Sub
  '-- OK Button---------------------------------------------------------------
	Private Sub GBFirCommand1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GBFirCommand1.Click

    Try
      ' The form is hidden before the second form is shown, so only one of the two is visible
      ' while the modal form runs.
      Me.Hide()
      objCFSForm2 = New GbColdSteelbarForm2
      UpdateGbColdSteelbarForm2(objCFSForm2)

      GetCurrentBeamType(Me)
      objCFSForm2.LastBtn.Enabled = True
      ' With BoundsSpecified.Location only the X and Y of 0,0 are applied, so the second form
      ' moves to the screen's top-left corner and keeps its size.
      objCFSForm2.SetBounds(0, 0, 0, 0, System.Windows.Forms.BoundsSpecified.Location)
      VB6.ShowForm(objCFSForm2, VB6.FormShowConstants.Modal, Me)
    Catch ex As Exception
      ' Any failure while building or showing the second form is reported in a message box instead
      ' of being raised.
      MessageBox.Show(String.Format(My.Resources.IDS_EXCEPT_MESSAGE, ex.Message))
    End Try
	End Sub
  '-------------------------------------------------------------------------------------
	Private Sub List1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles List1.SelectedIndexChanged
		Dim myAppUtils As New ICAOCommon.AppUtils
		Dim ls3dimage As String
		Dim str As String = String.Empty
		m_CurIndex = CShort(List1.SelectedIndex) 'the current selected
		m_CurSteelbarName = CStr(List1.Items(m_CurIndex).ToString)  'the current section name
		ls3dimage = myAppUtils.SysAppDataPath & "Steelbars\coldsteelbar\coldbar3djpg\"
		' Option Compare Text makes these string matches case-insensitive. Eleven names map to
		' eleven pictures, and a name that matches none leaves str empty.
		Select Case m_CurSteelbarName

			Case strFileName(0)
				str = "coldbar3da.jpg"
			Case strFileName(1)
				str = "coldbar3dua.jpg"
			Case strFileName(2)
				str = "coldbar3dc.jpg"
			Case strFileName(3)
				str = "coldbar3duc.jpg"
			Case strFileName(4)
				str = "coldbar3dinc.jpg"
			Case strFileName(5)
				str = "coldbar3dutc.jpg"
			Case strFileName(6)
				str = "coldbar3dz.jpg"
			Case strFileName(7)
				str = "coldbar3dbox1.jpg"
			Case strFileName(8)
				str = "coldbar3dbox2.jpg"
			Case strFileName(9)
				str = "coldbar3dbox3.jpg"
			Case strFileName(10)
				str = "coldbar3dbox4.jpg"
			Case Else
		End Select
		ls3dimage = ls3dimage & str
		' The old picture is disposed only after the new one is assigned, so the picture box never
		' shows a disposed image and the previous file's handle is released.
		Dim oldImg As System.Drawing.Image = Picture1.Image
		' Backslashes become the platform's directory separator before the file is opened.
		Picture1.Image = System.Drawing.Image.FromFile(ls3dimage.Replace("\"c, IO.Path.DirectorySeparatorChar))
		If oldImg IsNot Nothing Then oldImg.Dispose()
		myAppUtils = Nothing
   '-----------------------------------------------------------------------------
	End Sub
End Class
