Option Strict Off
Option Explicit On

Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' The first fastener dialog: the kind of fastener (bolts, screws, nuts, washers, rings, pins), its
''' subtype (SubType.txt of the kind's folder) and its standard (the subtype's section of
''' SubTypeList.txt). Next opens the size table of that standard in the second dialog (MySndDlg);
''' pins have no size table: Next opens the fastener form (UIForm) on its pin tab.
''' </summary>
Friend Class MyFstDlg
	Inherits System.Windows.Forms.Form

	Public WithEvents MajorType As New ComboBox
	Public WithEvents SubType As New ComboBox
	Public WithEvents ListType As New ComboBox
	Public WithEvents NextButton As New Button
	Public WithEvents CancelButton_Renamed As New Button
	Private lblMajorType As New Label
	Private lblSubType As New Label
	Private m_bFilling As Boolean

	Public Sub New()
		MyBase.New()
		Me.Text = My.Resources.IDS_SN_FASTENER
		Me.FormBorderStyle = FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.ShowInTaskbar = False
		Me.ClientSize = New Size(380, 170)
		lblMajorType.SetBounds(12, 15, 110, 20)
		lblMajorType.Text = My.Resources.IDS_SN_FASTENER_MAJORTYPE
		MajorType.SetBounds(130, 12, 238, 21)
		lblSubType.SetBounds(12, 48, 110, 20)
		lblSubType.Text = My.Resources.IDS_SN_FASTENER_SUBTYPE
		SubType.SetBounds(130, 45, 238, 21)
		ListType.SetBounds(12, 82, 356, 21)
		MajorType.DropDownStyle = ComboBoxStyle.DropDownList
		SubType.DropDownStyle = ComboBoxStyle.DropDownList
		ListType.DropDownStyle = ComboBoxStyle.DropDownList
		NextButton.SetBounds(196, 128, 82, 26)
		NextButton.Text = My.Resources.IDS_SN_FASTENER_NEXT
		CancelButton_Renamed.SetBounds(286, 128, 82, 26)
		CancelButton_Renamed.Text = My.Resources.IDS_SN_FASTENER_CANCEL
		Me.Name = "MyFstDlg"
		For Each c As Control In New Control() {lblMajorType, MajorType, lblSubType, SubType, ListType, NextButton, CancelButton_Renamed}
			Me.Controls.Add(c)
		Next
		MajorType.Name = "MajorType"
		SubType.Name = "SubType"
		ListType.Name = "ListType"
		NextButton.Name = "NextButton"
		CancelButton_Renamed.Name = "CancelButton_Renamed"
		Me.AcceptButton = NextButton
		Me.CancelButton = CancelButton_Renamed
		MajorType.Items.AddRange(New Object() {My.Resources.IDS_DG_TAB_BOLTS, My.Resources.IDS_DG_TAB_SCREWS, My.Resources.IDS_DG_TAB_NUTS, _
			My.Resources.IDS_DG_TAB_WASHERS, My.Resources.IDS_DG_TAB_RINGS, My.Resources.IDS_DG_TAB_PINS})
	End Sub

	Private Function KindPath() As String
		Dim o_AppUtils As New ICAOCommon.AppUtils
		Return o_AppUtils.SysAppDataPath & "Fasteners\" & strDirectoryName(m_PartType) & "\"
	End Function

	Private Sub MyFstDlg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' In an edit only the kind being edited is offered.
		MajorType.Enabled = (EditMode = UIFormModes.MODE_CREATE)
		MajorType.SelectedIndex = m_PartType
		If MajorType.SelectedIndex = m_PartType And SubType.Items.Count = 0 Then FillSubTypes()
	End Sub

	Private Sub MajorType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MajorType.SelectedIndexChanged
		m_PartType = MajorType.SelectedIndex
		FillSubTypes()
	End Sub

	Private Sub FillSubTypes()
		m_bFilling = True
		SubType.Items.Clear()
		ListType.Items.Clear()
		m_bFilling = False
		If m_PartType = PartType.PIN Then Exit Sub
		ReadFile.ReadSubTypeFile(KindPath() & "SubType.txt")
	End Sub

	Private Sub SubType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SubType.SelectedIndexChanged
		If m_bFilling Then Exit Sub
		ListType.Items.Clear()
		ReadFile.ReadSubTypeListFile(SubType.Text, KindPath() & "SubTypeList.txt")
	End Sub

	''' <summary>
	''' Opens the size table of the chosen standard (Data[subtype].txt) in the second dialog.
	''' </summary>
	Private Sub NextButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NextButton.Click
		If m_PartType = PartType.PIN Then
			Me.Hide()
			g_pDlgInstance.ctlTabs.SelectedIndex = Fastener.FastenerParts.PIN
			UIHelper.LoadFormData(Fastener.FastenerParts.PIN)   ' the size boxes show the pin's defaults
			g_pDlgInstance.ShowDialog()
			Me.Close()
			Exit Sub
		End If
		If ListType.Text = "" Then Exit Sub
		Try
			GSndDlg = New MySndDlg
			GSndDlg.WasherCheckBox.Visible = (m_PartType = PartType.BOLT)
			GSndDlg.CompressCheckBox.Visible = (m_PartType = PartType.WASHER)
			UIHelper.FillSndDlg(KindPath() & "Data" & SubType.SelectedIndex & ".txt", ListType.Text)
			' The preview of the standard: its place among the subtype's standards numbers the image.
			Dim iIndex As Short = 0
			Dim strStandard As String = ListType.Text
			ReadFile.SearchSubTypeIndex(KindPath() & "SubTypeList.txt", strStandard, iIndex)
			GSndDlg.ShowPicture(m_PartType, SubType.SelectedIndex, iIndex)
			Me.Hide()
			GSndDlg.SetBounds(0, 0, 0, 0, BoundsSpecified.Location)
			GSndDlg.ShowDialog()
			GSndDlg.Dispose()
			Me.Close()
		Catch ex As Exception
			MessageBox.Show(String.Format(My.Resources.IDS_EXCEPT_MESSAGE, ex.Message))
		End Try
	End Sub

	Private Sub CancelButton_Renamed_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CancelButton_Renamed.Click
		UIHelper.ClickCancel()
	End Sub

End Class
