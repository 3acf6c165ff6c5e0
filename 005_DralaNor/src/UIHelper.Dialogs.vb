Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Windows.Forms

' The dialog side of UIHelper that the forms and the fastener classes call: the size table of the
' second dialog (MySndDlg), the chosen row, OK and Cancel, and the settings of the hidden UIForm.
Partial Friend Module UIHelper

	' True once the user typed the threads per inch, so a callout pick does not overwrite it.
	Public bUserSetThreadPerInch As Boolean
	' True while SetUnits checks an option button, so its handler does not convert again.
	Public bSettingUnits As Boolean
	' The item the size pop-up was opened for.
	Public objItem As Object
	' The fastener shape built last (the washer is placed on it).
	Public m_CurrentFastern As Object
	' The button column of the previous table shown.
	Public m_PreBtnCol As Short
	' The grid row chosen when OK was pressed.
	Public SelOKRecord As Short
	' The grid columns whose value follows the length picked (set by MySndDlg.GetRecDataFromGrid).
	Public m_iColLinkWithLength(Max_LinkCol) As Short
	' Per row of the size table, the lengths it offers.
	Private m_LenData(,) As String
	' The nominal size of the row chosen (its first column, "M8" gives 8), in mm.
	Private m_dblNominalSize As Double
	' 1 inch, 2 metric (EnumUnitSystems).
	Private m_lngUnits As Integer = EnumUnitSystems.UNIT_METRIC

	''' <summary>
	''' Shows a progress or help text in the status bar of the fastener form.
	''' </summary>
	Public Sub SetDisplayText(ByVal strText As String)
		If g_pDlgInstance IsNot Nothing Then g_pDlgInstance.ToolStripStatusLabel1.Text = strText
	End Sub

	Public Function GetCurrentUnits() As Integer
		Return m_lngUnits
	End Function

	''' <summary>
	''' Sets the unit system (1 inch, 2 metric) and checks its option button on the hidden form.
	''' </summary>
	Public Sub SetUnits(ByVal lngUnits As Integer, ByVal bSetControls As Boolean)
		m_lngUnits = lngUnits
		If bSetControls And g_pDlgInstance IsNot Nothing Then
			bSettingUnits = True
			If lngUnits = EnumUnitSystems.UNIT_ENGLISH Then
				g_pDlgInstance.optEnglish.Checked = True
			Else
				g_pDlgInstance.optMetric.Checked = True
			End If
			bSettingUnits = False
		End If
	End Sub

	''' <summary>
	''' Fills the material list from the defaults (Defaults.strMaterials).
	''' </summary>
	Public Sub LoadMaterials(ByVal cboMaterial As ComboBox)
		Dim i As Integer
		cboMaterial.Items.Clear()
		For i = 0 To UBound(strMaterials)
			If strMaterials(i) <> "" Then cboMaterial.Items.Add(strMaterials(i))
		Next i
	End Sub

	Public Sub SetMaterial(ByVal strMaterial As String)
		If g_pDlgInstance Is Nothing Or strMaterial = "" Then Exit Sub
		Dim i As Integer = g_pDlgInstance.cboMaterial.FindStringExact(strMaterial)
		If i >= 0 Then g_pDlgInstance.cboMaterial.SelectedIndex = i
	End Sub

	Private Function GetMaterial() As String
		If g_pDlgInstance Is Nothing Then Return ""
		Return g_pDlgInstance.cboMaterial.Text
	End Function

	''' <summary>
	''' The threads field as threads per inch: in metric units it holds the pitch in mm (as an edit
	''' fills it), so 1.27 gives 20.
	''' </summary>
	Private Function ThreadsPerInchFromField(ByVal dblField As Double) As Double
		Return If(m_lngUnits = EnumUnitSystems.UNIT_METRIC, MM_PER_INCH / dblField, dblField)
	End Function

	''' <summary>
	''' Shows the data of one fastener (Fastener.FastenerParts) in the fields of the hidden form.
	''' </summary>
	Public Sub LoadFormData(ByVal intFastener As Integer)
		If g_pDlgInstance Is Nothing Then Exit Sub
		With g_pDlgInstance
			Select Case intFastener
				Case Fastener.FastenerParts.BOLT
					.cboBParamNSize.Text = CStr(CurrentBoltData.dblNominalSize)
					.cboBParamThreads.Text = CStr(CurrentBoltData.dblThreadsPerInch)
					.cboBParamLength.Text = CStr(CurrentBoltData.dblLength)
				Case Fastener.FastenerParts.SCREW
					.cboSParamNSize.Text = CStr(CurrentScrewData.dblNominalSize)
					.cboSParamThreads.Text = CStr(CurrentScrewData.dblThreadsPerInch)
					.cboSParamLength.Text = CStr(CurrentScrewData.dblLength)
				Case Fastener.FastenerParts.NUT
					.cboNSizeNSize.Text = CStr(CurrentNutData.dblNominalSize)
					.cboNSizeThreads.Text = CStr(CurrentNutData.dblThreadsPerInch)
				Case Fastener.FastenerParts.WASHER
					.cboWSizeNSize.Text = CStr(CurrentWasherData.dblNominalSize)
				Case Fastener.FastenerParts.PIN
					.cboPSizeNSize.Text = CStr(CurrentPinData.dblNominalSize)
					.cboPSizeLength.Text = CStr(CurrentPinData.dblLength)
				Case Fastener.FastenerParts.RING
					.cboRSizeShaftDiameter.Text = CStr(CurrentRingData.dblShaftDiameter)
					.cboRSizeHousingDiameter.Text = CStr(CurrentRingData.dblHousingDiameter)
			End Select
		End With
	End Sub

	''' <summary>
	''' Keeps the values of the tab being left in the Current*Data of its fastener.
	''' </summary>
	Public Sub SetFormData(ByVal iPreviousTab As Integer, ByVal iCurrentTab As Integer)
		Dim strMaterial As String = GetMaterial()
		Select Case iPreviousTab
			Case Fastener.FastenerParts.BOLT : CurrentBoltData.strMaterial = strMaterial
			Case Fastener.FastenerParts.SCREW : CurrentScrewData.strMaterial = strMaterial
			Case Fastener.FastenerParts.NUT : CurrentNutData.strMaterial = strMaterial
			Case Fastener.FastenerParts.WASHER : CurrentWasherData.strMaterial = strMaterial
			Case Fastener.FastenerParts.PIN : CurrentPinData.strMaterial = strMaterial
			Case Fastener.FastenerParts.RING : CurrentRingData.strMaterial = strMaterial
		End Select
	End Sub

	Public Sub OnFormActivate()
		If g_pDlgInstance IsNot Nothing Then SetFormData(g_pDlgInstance.ctlTabs.SelectedIndex, g_pDlgInstance.ctlTabs.SelectedIndex)
	End Sub

	''' <summary>
	''' The range rule of every size field: a size, length or thread count must be above zero.
	''' </summary>
	Public Function ValidateInput(ByVal UserID As Integer, ByVal Value As Double) As Boolean
		Return Value > 0
	End Function

	''' <summary>
	''' Keeps an accepted field value (the field numbers of UIForm.InitializeExpressionServer).
	''' </summary>
	Public Sub OnValidationSucceeded(ByVal UserID As Integer, ByVal Value As Double)
		Select Case UserID
			Case 1 : CurrentBoltData.dblNominalSize = Value
			Case 2 : CurrentBoltData.dblBodyDiameter = Value
			Case 3 : CurrentBoltData.dblThreadsPerInch = Value
			Case 4 : CurrentBoltData.dblLength = Value
			Case 5 : CurrentScrewData.dblNominalSize = Value
			Case 6 : CurrentScrewData.dblThreadsPerInch = Value
			Case 7 : CurrentScrewData.dblLength = Value
			Case 8 : CurrentScrewData.dblBodyDiameter = Value
			Case 9 : CurrentNutData.dblNominalSize = Value
			Case 10 : CurrentNutData.dblThreadsPerInch = Value
			Case 11 : CurrentWasherData.dblNominalSize = Value
			Case 12 : CurrentPinData.dblNominalSize = Value
			Case 13 : CurrentPinData.dblLength = Value
			Case 14 : CurrentRingData.dblShaftDiameter = Value
			Case 15 : CurrentRingData.dblHousingDiameter = Value
		End Select
	End Sub

	''' <summary>
	''' The callout label and list are usable only while their transfer box is checked.
	''' </summary>
	Public Sub SetControlValue(ByVal chkBox As CheckBox, ByVal State As CheckState, ByVal lblLabel As Label, ByVal cboList As ComboBox)
		lblLabel.Enabled = (State = CheckState.Checked)
		cboList.Enabled = (State = CheckState.Checked)
	End Sub

	Public Sub SetBoltBodyType(ByVal lngBodyType As Fastener.BoltBodyTypes)
		CurrentBoltData.lngBodyType = lngBodyType
	End Sub

	Public Sub SetScrewBodyType(ByVal lngBodyType As Fastener.ScrewBodyTypes)
		CurrentScrewData.lngBodyType = lngBodyType
	End Sub

	Public Sub ClickBoltAddNut(ByVal State As Integer)
		If g_pDlgInstance IsNot Nothing Then g_pDlgInstance.cboBParamAddNut.Enabled = (State = CheckState.Checked)
		If State <> CheckState.Checked Then CurrentBoltData.lngNut = Fastener.NutTypes.None
	End Sub

	Public Sub ClickBoltAddWasher(ByVal State As Integer)
		If g_pDlgInstance IsNot Nothing Then g_pDlgInstance.cboBParamAddWasher.Enabled = (State = CheckState.Checked)
		If State <> CheckState.Checked Then CurrentBoltData.lngWasher = Fastener.WasherTypes.None
	End Sub

	''' <summary>
	''' Opens the nominal size pop-up under the mouse for the current tab's size field.
	''' </summary>
	Public Sub PopupNominalSizes()
		Dim frm As New PopupMenuForm
		objItem = g_pDlgInstance.ctlTabs.SelectedIndex
		' The menu opens at once; a size picked (after its own handler) closes the pop-up.
		AddHandler frm.Shown, Sub() frm.mnuNominalSizes.ShowDropDown()
		For Each item As ToolStripItem In frm.mnuNominalSizes.DropDownItems
			AddHandler item.Click, Sub() frm.Close()
		Next
		frm.ShowDialog()
		frm.Dispose()
	End Sub

	''' <summary>
	''' Puts the nominal size picked in the pop-up (an index into the defaults' nominal sizes of
	''' the current units; -1 for More...) into the current tab's size field.
	''' </summary>
	Public Sub PopupNominalSizesSet(ByVal iIndex As Integer)
		If iIndex < 0 Or g_pDlgInstance Is Nothing Then Exit Sub
		Dim dblSizes() As Double = If(m_lngUnits = EnumUnitSystems.UNIT_ENGLISH, dblNominalSizesEnglish, dblNominalSizesMetric)
		If dblSizes Is Nothing OrElse iIndex > UBound(dblSizes) Then Exit Sub
		Dim iField As Integer
		Select Case g_pDlgInstance.ctlTabs.SelectedIndex
			Case Fastener.FastenerParts.BOLT : iField = 1
			Case Fastener.FastenerParts.SCREW : iField = 5
			Case Fastener.FastenerParts.NUT : iField = 9
			Case Fastener.FastenerParts.WASHER : iField = 11
			Case Fastener.FastenerParts.PIN : iField = 12
			Case Else : iField = 14
		End Select
		g_pDlgInstance.SetFieldValue(iField, dblSizes(iIndex))
	End Sub

	''' <summary>
	''' The lengths each row of the size table offers (rows of the table, lengths along).
	''' </summary>
	Public Sub GetLengths(ByRef Lengths(,) As String)
		If m_LenData Is Nothing Then ReDim m_LenData(0, 0)
		Lengths = m_LenData
	End Sub

	''' <summary>
	''' A length rule of the "L" kind: like InterpretStr, the part of the length its code names.
	''' </summary>
	Public Function NewInterpretStr(ByRef str_Renamed As String, ByRef dLen As Double) As Double
		Dim dblRet As Double = InterpretStr(Replace(LCase(str_Renamed), "l", "b"), dLen)
		If dblRet = -1 Then dblRet = dLen
		Return dblRet
	End Function

	''' <summary>
	''' Fills the size table of the second dialog from the data file: strHeadLine names the columns
	''' ("|" between them), each line holds its cells ("|" between them) and, after " / ", the lengths
	''' offered (", " between them). The column named L is the length (button) column.
	''' </summary>
	Public Sub FillSndDlg(ByVal strFastenerFile As String, ByVal strItemName As String)
		Dim strLines() As String = Nothing
		Dim strHead As String
		Dim iCols, iBtnCol, iRow, iCol, iLen As Short
		ReadFile.HeadLine = ""
		ReadFile.m_strLines = Nothing
		ReadFileData(strFastenerFile, strItemName)
		If ReadFile.m_strLines Is Nothing OrElse ReadFile.HeadLine = "" Then
			Throw New FileNotFoundException(strFastenerFile & ": " & strItemName)
		End If
		ReadFile.GetLines(strLines)
		strHead = ReadFile.HeadLine
		Dim strNames() As String = Split(strHead, "|")
		iBtnCol = -1
		For iCol = 0 To UBound(strNames)
			If Trim(strNames(iCol)) = "L" Then iBtnCol = iCol
		Next iCol
		' Bolts and screws get the length range as a column of its own (DataSource.AddRecord).
		iCols = UBound(strNames) + 1
		If iBtnCol >= 0 And m_PartType <= PartType.SCREW Then iCols = iCols - 1
		Dim varData(UBound(strLines), iCols - 1) As Object
		ReDim m_LenData(UBound(strLines), LEN_MAX)
		For iRow = 0 To UBound(strLines)
			Dim strParts() As String = Split(strLines(iRow) & " / ", " / ")
			Dim strCells() As String = Split(strParts(0), "|")
			For iCol = 0 To iCols - 1
				varData(iRow, iCol) = If(iCol <= UBound(strCells), Trim(strCells(iCol)), "")
			Next iCol
			Dim strLens() As String = Split(strParts(1), ",")
			For iLen = 0 To Math.Min(UBound(strLens), LEN_MAX - 1)
				m_LenData(iRow, iLen) = Trim(strLens(iLen))
			Next iLen
			For iLen = iLen To LEN_MAX
				m_LenData(iRow, iLen) = ""
			Next iLen
		Next iRow
		Dim iLength As Short
		GSndDlg.SetDataGridHead(strHead, iLength)
		GSndDlg.SetDataGrid(varData, m_LenData, iBtnCol)
		m_PreBtnCol = iBtnCol
	End Sub

	''' <summary>
	''' Opens the second dialog for an edit: the standards of the subtype, the size table of the
	''' fastener's standard.
	''' </summary>
	Public Sub UpdateSndDlgForEdit(ByVal strSubTypeFile As String, ByVal strFastenerFile As String, ByVal strItemName As String, ByVal intSubCategory As Short)
		If GSndDlg Is Nothing Then GSndDlg = New MySndDlg
		FillSndDlg(strFastenerFile, strItemName)
	End Sub

	''' <summary>
	''' Takes the row chosen in the second dialog into the size record of the fastener kind: each
	''' column goes to the record field of its name ("Type" to the fastener's type).
	''' </summary>
	Public Sub SetOkData(ByVal iPartType As Integer, ByVal iRecord As Short)
		Dim grid As DataGridView = GSndDlg.DataGrid1
		Dim Data(Math.Max(grid.Columns.Count, DataNumForScrew) - 1) As Double
		Dim i As Integer
		For i = 0 To UBound(m_iColLinkWithLength)
			m_iColLinkWithLength(i) = -1
		Next i
		GSndDlg.GetRecDataFromGrid(Data)
		m_dblNominalSize = Data(0)
		Dim strSpec As String = If(EditMode = UIFormModes.MODE_CREATE And GFstDlg IsNot Nothing, GFstDlg.ListType.Text, "")
		Select Case iPartType
			Case PartType.BOLT
				SetRecord(m_BoltData, grid, Data, strSpec)
				CurrentBoltData.lngHeadType = m_BoltData.m_HeadType
			Case PartType.SCREW
				SetRecord(m_ScrewData, grid, Data, strSpec)
				CurrentScrewData.lngHeadType = m_ScrewData.m_HeadType
			Case PartType.NUT
				SetRecord(m_NutData, grid, Data, strSpec)
			Case PartType.WASHER
				SetRecord(m_WasherData, grid, Data, strSpec)
				CurrentWasherData.isCompress = GSndDlg.CompressCheckBox.Checked
			Case PartType.RING
				SetRecord(m_RingData, grid, Data, strSpec)
		End Select
		SecDlgWasherCheck = GSndDlg.WasherCheckBox.Checked
		If SecDlgWasherCheck And iPartType = PartType.BOLT Then SetBoltWasherData(Trim(grid.CurrentRow.Cells(0).Value.ToString))
		' The thread size text "M10x50" that an edit finds the row by; a nut's is "M8x6.8", its height, as its name.
		m_CurFasterThreadSizeInfo = Trim(grid.CurrentRow.Cells(0).Value.ToString) & "x" & CStr(Data(GetColumn(grid, If(iPartType = PartType.NUT, "Height", "L"))))
	End Sub

	''' <summary>
	''' The washer a bolt adds (its washer box) is built from m_WasherData as a washer of its own is:
	''' the row of the bolt's size in the washer table of the first washer standard.
	''' </summary>
	Private Sub SetBoltWasherData(ByVal strSize As String)
		Dim o_AppUtils As New ICAOCommon.AppUtils
		Dim strPath As String = o_AppUtils.SysAppDataPath & "Fasteners\" & strDirectoryName(PartType.WASHER) & "\"
		Dim strStandard As String = ""
		Dim strLine As String
		m_WasherData = New WasherRecord
		For Each strLine In File.ReadAllLines(strPath & "SubTypeList.txt")
			If Trim(strLine) <> "" And Left(Trim(strLine), 1) <> "#" Then
				strStandard = Trim(strLine)
				Exit For
			End If
		Next
		Dim strLines() As String = Nothing
		ReadFile.HeadLine = ""
		ReadFile.m_strLines = Nothing
		ReadFileData(strPath & "Data0.txt", strStandard)
		If ReadFile.m_strLines Is Nothing Then Exit Sub
		ReadFile.GetLines(strLines)
		Dim strNames() As String = Split(ReadFile.HeadLine, "|")
		Dim vBox As ValueType = m_WasherData
		For Each strLine In strLines
			Dim strCells() As String = Split(Split(strLine, " / ")(0), "|")
			If Trim(strCells(0)) = strSize Then
				Dim i As Integer
				For i = 1 To Math.Min(UBound(strCells), UBound(strNames))
					Dim fld As System.Reflection.FieldInfo = GetType(WasherRecord).GetField("m_" & Trim(strNames(i)))
					If fld IsNot Nothing AndAlso fld.FieldType IsNot GetType(String) Then fld.SetValue(vBox, Convert.ChangeType(Val(strCells(i)), fld.FieldType))
				Next i
				Exit For
			End If
		Next
		m_WasherData = CType(vBox, WasherRecord)
		m_WasherData.m_SpecName = strStandard
	End Sub

	Private Function GetColumn(ByVal grid As DataGridView, ByVal strName As String) As Integer
		Dim i As Integer
		For i = 0 To grid.Columns.Count - 1
			If Trim(grid.Columns(i).HeaderText) = strName Then Return i
		Next i
		Return 0
	End Function

	Private Sub SetRecord(Of T As Structure)(ByRef tRecord As T, ByVal grid As DataGridView, ByVal Data() As Double, ByVal strSpec As String)
		Dim i As Integer
		Dim fld As System.Reflection.FieldInfo
		Dim strName As String
		' A ValueType variable keeps the one box the fields are written into.
		Dim vBox As ValueType = tRecord
		For i = 0 To grid.Columns.Count - 1
			strName = Trim(grid.Columns(i).HeaderText)
			If strName = "L" Then strName = "TotlLen"
			If strName = "Type" Then
				SetFastenerType(CInt(Data(i)))
			Else
				fld = GetType(T).GetField("m_" & strName)
				If fld IsNot Nothing AndAlso fld.FieldType IsNot GetType(String) Then
					fld.SetValue(vBox, Convert.ChangeType(Data(i), fld.FieldType))
				End If
			End If
		Next i
		If strSpec <> "" Then GetType(T).GetField("m_SpecName").SetValue(vBox, strSpec)
		tRecord = CType(vBox, T)
	End Sub

	Private Sub SetFastenerType(ByVal lngType As Integer)
		Select Case m_PartType
			Case PartType.BOLT : CurrentBoltData.lngHeadType = lngType
			Case PartType.SCREW : CurrentScrewData.lngHeadType = lngType
			Case PartType.NUT : CurrentNutData.lngNutType = lngType
			Case PartType.WASHER : CurrentWasherData.lngWasherType = lngType
			Case PartType.RING : CurrentRingData.lngRingType = lngType
		End Select
	End Sub

	''' <summary>
	''' Builds the fastener of the chosen row where it was dropped (or, in an edit, in place of the
	''' one edited), then closes the dialogs. The classes keep sizes in inches, the table in mm.
	''' </summary>
	Public Sub ClickOK()
		Dim objNew As Object = Nothing
		Dim dblNutHeight As Double
		Dim tPos As typShapeOrientation = ShapeOrigin
		Dim strMaterial As String = GetMaterial()
		If EditMode = UIFormModes.MODE_EDIT And objEditFastener IsNot Nothing Then
			objEditFastener.Delete()
			objEditFastener = Nothing
		End If
		Select Case m_PartType
			Case PartType.BOLT
				Dim objBolt As New Bolt
				SetOrigin(objBolt, tPos)
				objBolt.Metric = True
				objBolt.NominalSize = m_BoltData.m_Dia / MM_PER_INCH
				objBolt.Length = m_BoltData.m_TotlLen / MM_PER_INCH
				objBolt.BodyDiameter = m_BoltData.m_Dia / MM_PER_INCH
				objBolt.ThreadsPerInch = ThreadsPerInchFromField(CurrentBoltData.dblThreadsPerInch)
				objBolt.HeadType = CurrentBoltData.lngHeadType
				objBolt.BodyType = If(CurrentBoltData.lngBodyType = 0, Fastener.BoltBodyTypes.Standard, CurrentBoltData.lngBodyType)
				objBolt.Nut = If(CurrentBoltData.lngNut = 0, Fastener.NutTypes.None, CurrentBoltData.lngNut)
				objBolt.Washer = If(SecDlgWasherCheck, Fastener.WasherTypes.Plain, If(CurrentBoltData.lngWasher = 0, Fastener.WasherTypes.None, CurrentBoltData.lngWasher))
				objBolt.Material = strMaterial
				objBolt.ThreadCallout = m_CurFasterThreadSizeInfo
				objNew = objBolt.Create(objDropParent)
			Case PartType.SCREW
				Dim objScrew As New Screw
				SetOrigin(objScrew, tPos)
				objScrew.Metric = True
				objScrew.NominalSize = m_ScrewData.m_Dia / MM_PER_INCH
				objScrew.Length = m_ScrewData.m_TotlLen / MM_PER_INCH
				objScrew.BodyDiameter = If(m_ScrewData.m_BodyDia > 0, m_ScrewData.m_BodyDia, m_ScrewData.m_Dia) / MM_PER_INCH
				objScrew.ThreadsPerInch = ThreadsPerInchFromField(CurrentScrewData.dblThreadsPerInch)
				objScrew.HeadType = CurrentScrewData.lngHeadType
				objScrew.BodyType = If(CurrentScrewData.lngBodyType = 0, Fastener.ScrewBodyTypes.Standard, CurrentScrewData.lngBodyType)
				objScrew.Material = strMaterial
				objScrew.ThreadCallout = m_CurFasterThreadSizeInfo
				objNew = objScrew.Create(objDropParent)
			Case PartType.NUT
				Dim objNut As New Nut
				SetOrigin(objNut, tPos)
				objNut.Metric = True
				objNut.NominalSize = m_dblNominalSize / MM_PER_INCH
				objNut.ThreadsPerInch = ThreadsPerInchFromField(CurrentNutData.dblThreadsPerInch)
				objNut.NutType = If(CurrentNutData.lngNutType = 0, Fastener.NutTypes.Standard, CurrentNutData.lngNutType)
				objNut.NutSize = Fastener.NutSizes.Standard
				objNut.Material = strMaterial
				objNut.ThreadCallout = m_CurFasterThreadSizeInfo
				objNew = objNut.Create(objDropParent, dblNutHeight)
			Case PartType.WASHER
				Dim objWasher As New Washer
				SetOrigin(objWasher, tPos)
				objWasher.Metric = True
				objWasher.NominalSize = m_dblNominalSize / MM_PER_INCH
				objWasher.WasherType = If(CurrentWasherData.lngWasherType = 0, Fastener.WasherTypes.Plain, CurrentWasherData.lngWasherType)
				objWasher.WasherSize = Fastener.WasherSizes.Regular
				objWasher.CompressType = CurrentWasherData.isCompress
				objWasher.Material = strMaterial
				objNew = objWasher.Create(objDropParent)
			Case PartType.RING
				Dim objRing As New Ring
				SetOrigin(objRing, tPos)
				objRing.Metric = True
				objRing.RingType = If(CurrentRingData.lngRingType = 0, Fastener.RingTypes.External, CurrentRingData.lngRingType)
				objRing.ShaftDiameter = m_RingData.m_d1 / MM_PER_INCH
				objRing.HousingDiameter = m_RingData.m_D / MM_PER_INCH
				objRing.Material = strMaterial
				objNew = objRing.Create(objDropParent)
			Case PartType.PIN
				' Sized on the form's pin tab, in the form's units.
				Dim objPin As New Pin
				Dim dblToInch As Double = If(m_lngUnits = EnumUnitSystems.UNIT_METRIC, MM_PER_INCH, 1)
				SetOrigin(objPin, tPos)
				objPin.Metric = (m_lngUnits = EnumUnitSystems.UNIT_METRIC)
				objPin.PinType = If(CurrentPinData.lngPinType = 0, Fastener.PinTypes.Parallel, CurrentPinData.lngPinType)
				objPin.NominalSize = CurrentPinData.dblNominalSize / dblToInch
				objPin.Length = CurrentPinData.dblLength / dblToInch
				objPin.Material = strMaterial
				objNew = objPin.Create(objDropParent)
		End Select
		m_CurrentFastern = objNew
		If objPage IsNot Nothing Then objPage.Update()
		CloseDialogs()
	End Sub

	Private Sub SetOrigin(ByVal objFastener As Object, ByRef tPos As typShapeOrientation)
		objFastener.PosX = tPos.dblXPos
		objFastener.PosY = tPos.dblYPos
		objFastener.PosZ = tPos.dblZpos
		objFastener.RotX = tPos.dblXRot
		objFastener.RotY = tPos.dblYRot
		objFastener.RotZ = tPos.dblZRot
		objFastener.RotAngle = tPos.dblRotAngle
	End Sub

	Public Sub ClickCancel()
		CloseDialogs()
	End Sub

	Private Sub CloseDialogs()
		' The innermost dialog first.
		' The fastener form is shown modal; closing it by Close runs its fields' validation (Mono).
		If g_pDlgInstance IsNot Nothing AndAlso g_pDlgInstance.Visible Then g_pDlgInstance.DialogResult = DialogResult.OK
		If GSndDlg IsNot Nothing Then GSndDlg.Close()
		If GFstDlg IsNot Nothing Then GFstDlg.Close()
	End Sub

End Module
