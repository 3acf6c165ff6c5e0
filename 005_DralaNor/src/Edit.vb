' Opens an existing fastener shape for editing. DispatchEditProcess resets the shared edit-mode
' flags, creates the fastener form and the size dialog, hides every tab except the requested
' fastener's, and passes the shape to the matching Edit routine. Each Edit routine reads the shape
' through its fastener class, converts metric values from stored inches to millimetres, fills a
' module-level Current...Data record and ShapeOrigin, then sets units and material and loads the
' form. For parts with a spec name, the dispatcher picks a data file by matching that name against
' fixed substrings, preselects the grid row whose thread size matches the shape, and shows the
' size dialog; otherwise it shows the fastener form. GetFastener searches a parent's history for a
' companion shape by unique ID and class ID, and EditBolt relies on it to find an assembly's bolt,
' nut and washer.
Option Strict Off
Option Explicit On

Imports DralaNor.ICAOCommon
Imports DordaTra.SysEyeShapeComponentArray
Imports DordaTra.SysEyeShapeVariableArray
Imports stdole
Imports DralaNor.Globals_Renamed
Imports DralaNor.ICAOCommon.SceneUtils
Imports ICAOCommon.ICSystemUtils
Imports DralaNor.ICAOCommon.AppUtils
Imports DralaNor.ICAOCommon.UIListUtils
Imports System.Math
Imports System.Windows.Forms

Module Edit

Public Sub DispatchEditProcess(ByVal intFastener As Short, ByVal objShape As Object)
    SetUiCulture()

    ' Starts True and is cleared only by a case that finds a non-empty spec name. A pin, or any
    ' intFastener not matched by the Select, therefore ends in the fastener form rather than the
    ' size dialog.
    Dim blnUpdate As Boolean = True
    Dim strFastenerFile As String
    Dim strSubTypeFile As String
    Dim strItemName As String
    Dim intSubCategory As Short
    Dim strFastenerType As String = String.Empty
    Dim o_SceneUtils As New SceneUtils

    ' Both dialogs are created fresh on every call. They must exist before the Select, because the
    ' Edit routines and UIHelper.UpdateSndDlgForEdit write into their controls.
    g_pDlgInstance = New UIForm
    GSndDlg = New MySndDlg

    ' Indexes 0 to 4 follow the same order as the intFastener cases for bolt, screw, nut, washer
    ' and ring, and the names match the folders used in the data paths below.
    strDirectoryName(0) = "Bolts"
    strDirectoryName(1) = "Screws"
    strDirectoryName(2) = "Nuts"
    strDirectoryName(3) = "Washers"
    strDirectoryName(4) = "Rings"

    ' These shared flags put the rest of the module in edit mode. blnFormInitializing stays True
    ' through the Edit routine and the size-dialog setup, and is cleared only after the compress
    ' check box is configured. blnEditValid can be cleared by EditBolt when the bolt it needs is
    ' not found in the shape history.
    EditMode = UIFormModes.MODE_EDIT
    SecLastbtnEdit = False
    blnFormInitializing = True
    blnEditValid = True
    blnEditingFastener = True

    Call GetDefaults()

    Call UIHelper.LoadMaterials(g_pDlgInstance.cboMaterial)
    ' Index 2 is only an initial selection; each Edit routine later calls SetMaterial with the
    ' material stored on the shape.
    [g_pDlgInstance].cboMaterial.SelectedIndex = 2

    Dim j As Short
    ' Tabs 0 to 5 line up with the intFastener values dispatched below. For example, intFastener =
    ' 3 leaves only tab 3, the washer tab, visible.
    For j = 0 To 5
        If j <> intFastener Then
            g_pDlgInstance.ctlTabs.TabPages(j).Visible = False
        End If
    Next j

    g_pDlgInstance.InitializeExpressionServer(intFastener)

    Dim o_AppUtils As New AppUtils

    ' Each case runs the Edit routine that fills the Current...Data record and the form, and
    ' records the drop parent. Where the part has a table, the case then classifies the spec name
    ' into a data-file suffix and a sub-category index.
    Select Case intFastener
        Case 2 'Nut
            Call EditNut(objShape)

            objDropParent = o_SceneUtils.GetShapeParent(objShape)

            ' The tests run in order and the first match wins. The substring in the third test is
            ' the start of the substring in the second test, so the longer one must be tested
            ' first; otherwise a name containing it would be claimed as type "0". A name matching
            ' none of the substrings falls to type "5".
            If InStr(UIHelper.m_NutData.m_SpecName, "Ëø½ô", CompareMethod.Binary) > 0 Then
                strFastenerType = "1"
                intSubCategory = 1
            ElseIf InStr(UIHelper.m_NutData.m_SpecName, "Áù½Ç¿ª²Û", CompareMethod.Binary) > 0 Then
                strFastenerType = "2"
                intSubCategory = 2
            ElseIf InStr(UIHelper.m_NutData.m_SpecName, "Áù½Ç", CompareMethod.Binary) > 0 Then
                strFastenerType = "0"
                intSubCategory = 0
            ElseIf InStr(UIHelper.m_NutData.m_SpecName, "Ô²", CompareMethod.Binary) > 0 Then
                strFastenerType = "3"
                intSubCategory = 3
            ElseIf InStr(UIHelper.m_NutData.m_SpecName, "¹ö»¨", CompareMethod.Binary) > 0 Then
                strFastenerType = "4"
                intSubCategory = 4
            Else
                strFastenerType = "5"
                intSubCategory = 5
            End If
            strItemName = UIHelper.m_NutData.m_SpecName

            ' The suffix selects one data file per sub-type; for example, type "1" gives
            ' SysAppDataPath & "Fasteners\Nuts\Data1.txt". SubTypeList.txt is shared by every nut
            ' sub-type.
            strFastenerFile = o_AppUtils.SysAppDataPath & "Fasteners\Nuts\Data" & strFastenerType & ".txt"
            strSubTypeFile = o_AppUtils.SysAppDataPath & "Fasteners\Nuts\SubTypeList.txt"

            ' Each case sets m_PartType: 0 for bolt, 1 for screw, 2 for nut, 3 for washer, 4 for
            ' ring, and PartType.PIN for the pin. The compress check-box test after the Select
            ' reads it.
            m_PartType = 2
            ' An empty spec name leaves blnUpdate True, so the size table is skipped and the
            ' fastener form edits the part instead.
            If strItemName <> "" Then
                Call UIHelper.UpdateSndDlgForEdit(strSubTypeFile, strFastenerFile, strItemName, intSubCategory)
                blnUpdate = False
            Else
                blnUpdate = True
            End If

        Case 4 'Pin
            Call EditPin(objShape)

            objDropParent = o_SceneUtils.GetShapeParent(objShape)
            m_PartType = PartType.PIN

        Case 3 'Washer
            Call EditWasher(objShape)

            objDropParent = o_SceneUtils.GetShapeParent(objShape)

            ' This uses the same first-match classification as the nut case. Sub-category 1 here
            ' is also the only value that shows the compress check box after the Select.
            If InStr(UIHelper.m_WasherData.m_SpecName, "Ô²ÐÎ", CompareMethod.Binary) > 0 Then
                strFastenerType = "0"
                intSubCategory = 0
            ElseIf InStr(UIHelper.m_WasherData.m_SpecName, "µ¯»É", CompareMethod.Binary) > 0 Then
                strFastenerType = "1"
                intSubCategory = 1
            ElseIf InStr(UIHelper.m_WasherData.m_SpecName, "ÒìÐÎ", CompareMethod.Binary) > 0 Then
                strFastenerType = "2"
                intSubCategory = 2
            ElseIf InStr(UIHelper.m_WasherData.m_SpecName, "Ö¹¶¯", CompareMethod.Binary) > 0 Then
                strFastenerType = "3"
                intSubCategory = 3
            Else
            End If
            strItemName = UIHelper.m_WasherData.m_SpecName

            strFastenerFile = o_AppUtils.SysAppDataPath & "Fasteners\Washers\Data" & strFastenerType & ".txt"
            strSubTypeFile = o_AppUtils.SysAppDataPath & "Fasteners\Washers\SubTypeList.txt"

            m_PartType = 3
            If strItemName <> "" Then
                Call UIHelper.UpdateSndDlgForEdit(strSubTypeFile, strFastenerFile, strItemName, intSubCategory)
                blnUpdate = False
            Else
                blnUpdate = True
            End If


        Case 1
            Call EditScrew(objShape)

            objDropParent = o_SceneUtils.GetShapeParent(objShape)
            ' The file suffix does not follow test order: "3" is tested third, and any name
            ' matching none of the three substrings goes to type "2".
            If InStr(UIHelper.m_ScrewData.m_SpecName, "Ê®×Ö²Û", CompareMethod.Binary) > 0 Then
                strFastenerType = "0"
                intSubCategory = 0
            ElseIf InStr(UIHelper.m_ScrewData.m_SpecName, "Ô²ÖùÍ·", CompareMethod.Binary) > 0 Then
                strFastenerType = "1"
                intSubCategory = 1
            ElseIf InStr(UIHelper.m_ScrewData.m_SpecName, "½ô¶¨", CompareMethod.Binary) > 0 Then
                strFastenerType = "3"
                intSubCategory = 3
            Else
                strFastenerType = "2"
                intSubCategory = 2
            End If
            strItemName = UIHelper.m_ScrewData.m_SpecName

            strFastenerFile = o_AppUtils.SysAppDataPath & "Fasteners\Screws\Data" & strFastenerType & ".txt"
            strSubTypeFile = o_AppUtils.SysAppDataPath & "Fasteners\Screws\SubTypeList.txt"

            m_PartType = 1
            If strItemName <> "" Then
                Call UIHelper.UpdateSndDlgForEdit(strSubTypeFile, strFastenerFile, strItemName, intSubCategory)
                blnUpdate = False
            Else
                blnUpdate = True
            End If

        Case 0 'Bolt
            ' Unlike the other cases, the parent is taken before the Edit routine runs. EditBolt
            ' may then overwrite objDropParent itself while resolving the bolt's family.
            objDropParent = o_SceneUtils.GetShapeParent(objShape)
            Call EditBolt(objShape)

            ' This uses the same first-match order as the other cases; each matched substring sets
            ' both the Data file suffix and the sub-category passed to the size dialog.
            If InStr(UIHelper.m_BoltData.m_SpecName, "Áù½ÇÍ·", CompareMethod.Binary) > 0 Then
                strFastenerType = "0"
                intSubCategory = 0
            ElseIf InStr(UIHelper.m_BoltData.m_SpecName, "Ë«Í·", CompareMethod.Binary) > 0 Then
                strFastenerType = "2"
                intSubCategory = 2
            ElseIf InStr(UIHelper.m_BoltData.m_SpecName, "ÂÝË¨", CompareMethod.Binary) > 0 Then
                strFastenerType = "1"
                intSubCategory = 1
            Else
            End If
            strItemName = UIHelper.m_BoltData.m_SpecName

            strFastenerFile = o_AppUtils.SysAppDataPath & "Fasteners\Bolts\Data" & strFastenerType & ".txt"
            strSubTypeFile = o_AppUtils.SysAppDataPath & "Fasteners\Bolts\SubTypeList.txt"

            m_PartType = 0
            If strItemName <> "" Then
                Call UIHelper.UpdateSndDlgForEdit(strSubTypeFile, strFastenerFile, strItemName, intSubCategory)
                blnUpdate = False
            Else
                blnUpdate = True
            End If

        Case 5
            Call EditRing(objShape)
            objDropParent = o_SceneUtils.GetShapeParent(objShape)

            ' A name matching none of the three substrings is treated as ring type "3".
            If InStr(UIHelper.m_RingData.m_SpecName, "Öá¶Ë", CompareMethod.Binary) > 0 Then
                strFastenerType = "0"
                intSubCategory = 0
            ElseIf InStr(UIHelper.m_RingData.m_SpecName, "Ëø½ô", CompareMethod.Binary) > 0 Then
                strFastenerType = "1"
                intSubCategory = 1
            ElseIf InStr(UIHelper.m_RingData.m_SpecName, "µ¯ÐÔ", CompareMethod.Binary) > 0 Then
                strFastenerType = "2"
                intSubCategory = 2
            Else
                strFastenerType = "3"
                intSubCategory = 3
            End If
            strItemName = UIHelper.m_RingData.m_SpecName

            strFastenerFile = o_AppUtils.SysAppDataPath & "Fasteners\Rings\Data" & strFastenerType & ".txt"
            strSubTypeFile = o_AppUtils.SysAppDataPath & "Fasteners\Rings\SubTypeList.txt"

            m_PartType = 4
            If strItemName <> "" Then
                Call UIHelper.UpdateSndDlgForEdit(strSubTypeFile, strFastenerFile, strItemName, intSubCategory)
                blnUpdate = False
            Else
                blnUpdate = True
            End If
    End Select

    ' The compress box is visible only for a washer of sub-category 1, and it is pre-checked when
    ' EditWasher read CompressType as True. Every other part type and washer sub-type hides it.
    If m_PartType = 3 Then
        If intSubCategory = 1 Then
            GSndDlg.CompressCheckBox.Visible = True
            If UIHelper.CurrentWasherData.isCompress = True Then GSndDlg.CompressCheckBox.Checked = True
        Else
            GSndDlg.CompressCheckBox.Visible = False
        End If
    Else
        GSndDlg.CompressCheckBox.Visible = False
    End If

    m_EditISubType = intSubCategory

    blnFormInitializing = False

    ' The expression server is enabled and the form initialised only after blnFormInitializing has
    ' been cleared.
    Call g_pDlgInstance.SetServerStatus(intFastener, True)
    Call g_pDlgInstance.InitializeForm()

    Dim strShapeName, strThreadSize As String
    Dim intIndex As Integer
    Dim dblThreadSize As Double
    Dim tmpText As String

    ' Size-table path: the thread size is parsed from text and used to preselect the matching grid
    ' row. m_CurFasterThreadSizeInfo takes precedence over the shape's own name when it is
    ' non-empty.
    If blnUpdate = False Then
        If m_CurFasterThreadSizeInfo <> "" Then
            strShapeName = m_CurFasterThreadSizeInfo
        Else
            strShapeName = objShape.Name
        End If
        ' This parses the number between the first "M" and the following "x". For example, "Nut
        ' M10x1.5" has "M" at position 5, which leaves "10x1.5"; "x" is then at 3, so "10" is
        ' taken and Val gives 10. If there is no "x", dblThreadSize keeps its default of 0.
        intIndex = InStr(strShapeName, "M", CompareMethod.Binary)
        tmpText = Right$(strShapeName, Len(strShapeName) - intIndex)
        intIndex = InStr(tmpText, "x", CompareMethod.Binary)
        If Not intIndex = 0 Then
            strThreadSize = Trim(Left$(tmpText, intIndex - 1))
            dblThreadSize = CDbl(Val(strThreadSize))
        End If
        Dim strHeader As String
        Dim Column As Short
        ' This finds the first column whose trimmed header contains the fixed substring, and
        ' leaves its index in Column for the row search.
        For Column = 0 To GSndDlg.DataGrid1.Columns.Count - 1
            strHeader = Trim(GSndDlg.DataGrid1.Columns.Item(Column).HeaderText)
            If InStr(strHeader, "¹æ¸ñ", CompareMethod.Binary) > 0 Then
                Exit For
            End If
        Next Column

        Dim strCell As String
        Dim dblThreadSizeAll As Double
        Dim Row As Short

        ' Rows are compared in order, and the first row whose value equals dblThreadSize exactly
        ' wins. A cell containing "M" loses its first character before Val, so "M10" gives 10.
        For Row = 0 To GSndDlg.DataGrid1.Rows.Count - 1
            strCell = GSndDlg.DataGrid1(Column, Row).Value.ToString
            If InStr(strCell, "M", CompareMethod.Binary) > 0 Then
                strCell = Right$(strCell, Len(strCell) - 1)
            End If
            dblThreadSizeAll = CDbl(Val(strCell))
            If dblThreadSizeAll = dblThreadSize Then
                Exit For
            End If
        Next Row
        ' A For loop that ends without Exit For leaves Row equal to Rows.Count. For example, with
        ' 5 rows and no match, Row = 5 and the top-left cell is selected instead.
        If Row = GSndDlg.DataGrid1.Rows.Count Then
            GSndDlg.DataGrid1.CurrentCell = GSndDlg.DataGrid1(0, 0)
        Else
            GSndDlg.DataGrid1.CurrentCell = GSndDlg.DataGrid1(Column, Row)
        End If

        GSndDlg.WasherCheckBox.Visible = False

        ' BoundsSpecified.Location moves the dialog to 0,0 and leaves its size unchanged. The
        ' dialog is shown modally and disposed once it closes.
        GSndDlg.SetBounds(0, 0, 0, 0, BoundsSpecified.Location)
        GSndDlg.ShowDialog()
        GSndDlg.Dispose()
    Else
        ' No size table (a pin, or a fastener without a standard): the fastener form, on the one
        ' tab left visible, edits it.
        g_pDlgInstance.ctlTabs.SelectedIndex = intFastener
        g_pDlgInstance.ShowDialog()
    End If

End Sub

''' <summary>
''' Reads a bolt and, when it belongs to an assembly, its companion nut and washer. It fills
''' CurrentBoltData, snapshots it into OriginalBoltData, records positions and loads the bolt tab.
''' blnUpdateShape decides whether the companions are looked up.
''' </summary>
Public Sub EditBolt(ByVal objBolt As Object)
    Dim blnMetric As Boolean
    Dim objFastener As New Bolt
    Dim objNewBolt As New Bolt
    Dim objFastenerWasher As New Washer
    Dim objFastenerNut As New Nut
    Dim pUtils As New SceneUtils
    Dim tFastenerData As typGetFastenerData
    Dim lngUnits As Short
    Dim dblNominalSize As Double, dblBodyDiameter As Double, dblLength As Double, dblThreadsPerInch As Double
    Dim objShapeVariables As Object
    Dim blnUpdateShape As Boolean
    Dim lngFamilyValue, lngOriginalCode As Integer
    Dim lngCurrentCode As Integer
    Dim objCurrentShapeVariables, vCurrentParentShape As Object
    Dim tShapePosition As ICAOCommon.ICPosition

    vCurrentParentShape = vbNullString

    ' All reads and writes below use the first part-file component. Its variable (1, 0) holds a
    ' code that selects the branch, and variable (1, 11) holds the family value that links
    ' assembly members.
    objShapeVariables = objBolt.Components(DordaTra.EyeShapeComponentTypes.eyeCompPartFile).Item(1)

    lngOriginalCode = objShapeVariables.Variable(1, 0S).Value

    ' Codes from 112 up to 1111 resolve the bolt through its parent; codes from 1112 upward use
    ' the shape itself as the parent to search.
    If (lngOriginalCode >= 112) And (lngOriginalCode < 1112) Then
        lngFamilyValue = objShapeVariables.Variable(1, 11S).Value
        ' A family value of 0 marks a standalone bolt: blnUpdateShape stays False, so the nut and
        ' washer lookups are skipped.
        If (lngFamilyValue = 0) Then
            objEditFastener = objBolt
            objEditBolt = objBolt
            objDropParent = pUtils.GetShapeParent(objBolt)
            blnUpdateShape = False
            Call objNewBolt.GetBoltData(objBolt)
            Call SetShapePosition(tBoltPosition, objNewBolt)
        Else
            objEditFastener = objBolt
            objEditBolt = objBolt
            vCurrentParentShape = pUtils.GetShapeParent(objBolt)
            objDropParent = vCurrentParentShape

            ' If the parent has no part-file component, the bolt's family variable is reset to 0
            ' and the bolt is handled as standalone, like the branch above.
            If vCurrentParentShape.Components(DordaTra.EyeShapeComponentTypes.eyeCompPartFile).Count = 0 Then
                objShapeVariables.Variable(1, 11S).Value = 0

                blnUpdateShape = False
                objDropParent = vCurrentParentShape

                Call objNewBolt.GetBoltData(objBolt)
                Call SetShapePosition(tBoltPosition, objNewBolt)
            Else
                objCurrentShapeVariables = vCurrentParentShape.Components(DordaTra.EyeShapeComponentTypes.eyeCompPartFile).Item(1)
                lngCurrentCode = objCurrentShapeVariables.Variable(1, 11S).Value
                ' If the parent's family value differs from the bolt's, the bolt is reset to
                ' standalone in the same way. Equal values keep the parent and that value for the
                ' companion searches below.
                If (lngCurrentCode <> lngFamilyValue) Then
                    objShapeVariables.Variable(1, 11S).Value = 0

                    blnUpdateShape = False
                    objDropParent = vCurrentParentShape

                    Call objNewBolt.GetBoltData(objBolt)
                    Call SetShapePosition(tBoltPosition, objNewBolt)
                Else
                    'Family Table should still be intact.
                    blnUpdateShape = True
                End If
            End If
        End If
    ElseIf lngOriginalCode >= 1112 Then
        ' Here objBolt is its own search parent, and its variable (1, 11) becomes the ID.
        ' GetFastener with class 0 locates the bolt shape in its history, and objEditBolt is set
        ' to that found shape rather than to objBolt.
        vCurrentParentShape = objBolt
        objEditFastener = objBolt
        objDropParent = vCurrentParentShape
        objCurrentShapeVariables = objShapeVariables
        lngCurrentCode = objCurrentShapeVariables.Variable(1, 11S).Value
        blnUpdateShape = True

        tFastenerData = GetFastener(vCurrentParentShape, lngCurrentCode, 0)

        If tFastenerData.blnShapeFound = False Then
            ' On failure the routine exits before any Current or Original data is written or the
            ' form is loaded, leaving blnEditValid False for the caller to see.
            MessageBox.Show(My.Resources.IDS_MB_WARNING_1 & Environment.NewLine & My.Resources.IDS_MB_WARNING_2 & Environment.NewLine & My.Resources.IDS_MB_WARNING_3, My.Resources.IDS_MB_WARNING_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            blnEditValid = False
            Exit Sub
        End If

        Call objNewBolt.GetBoltData(tFastenerData.objShape)
        objEditBolt = tFastenerData.objShape

        Call SetShapePosition(tBoltPosition, objNewBolt)
    End If

    ' Bolt values are always read from objBolt, the passed shape, even when objEditBolt points to
    ' a shape found in the history.
    Call objFastener.GetBoltData(objBolt)
    blnMetric = objFastener.Metric
    If blnMetric = False Then
        dblThreadsPerInch = objFastener.ThreadsPerInch
        dblNominalSize = objFastener.NominalSize
        dblLength = objFastener.Length
        dblBodyDiameter = objFastener.BodyDiameter
        lngUnits = 1
    ElseIf blnMetric = True Then
        ' For example, a stored 20 gives a pitch of 25.4 / 20 = 1.27. Because this is Double
        ' division, a stored 0 yields Infinity rather than an exception. lngUnits 1 marks inch
        ' values and 2 marks millimetre values for SetUnits.
        dblThreadsPerInch = 25.4 / objFastener.ThreadsPerInch
        ' Stored sizes are in inches and are shown in millimetres, e.g. 0.375 * 25.4 = 9.525.
        ' ThreadsPerInch becomes a pitch in millimetres, as for screws and nuts.
        dblNominalSize = objFastener.NominalSize * 25.4
        dblLength = objFastener.Length * 25.4
        dblBodyDiameter = objFastener.BodyDiameter * 25.4
        lngUnits = 2
    End If

    CurrentBoltData.bMetric = objFastener.Metric
    CurrentBoltData.lngHeadType = objFastener.HeadType
    CurrentBoltData.lngBodyType = objFastener.BodyType
    ' Heavy is stored inverted: a heavy bolt is marked non-standard.
    If objFastener.Heavy Then
        CurrentBoltData.blnStandard = False
    Else
        CurrentBoltData.blnStandard = True
    End If

    ' The nut is searched only for an assembly bolt that records a nut, using class 2 with the
    ' same parent and ID. When found, its type, shape and anchor position are recorded; when
    ' missing, the nut type reverts to None and blnNutExists is cleared.
    If blnUpdateShape = True And objFastener.Nut <> Fastener.NutTypes.None Then
        tFastenerData = GetFastener(vCurrentParentShape, lngCurrentCode, 2)
        If tFastenerData.blnShapeFound = True Then
            Call objFastenerNut.GetNutData(tFastenerData.objShape)
            CurrentBoltData.lngNut = objFastenerNut.NutType
            objEditNut = tFastenerData.objShape
            blnNutExists = True

            tShapePosition = New ICAOCommon.ICPosition()
            tShapePosition.GetAnchorFromShape(objEditNut)
            tNutPosition.dblXPos = tShapePosition.AnchorPosX
            tNutPosition.dblYPos = tShapePosition.AnchorPosY
            tNutPosition.dblZpos = tShapePosition.AnchorPosZ
            tNutPosition.dblXRot = tShapePosition.AnchorRotX
            tNutPosition.dblYRot = tShapePosition.AnchorRotY
            tNutPosition.dblZRot = tShapePosition.AnchorRotZ
            tNutPosition.dblRotAngle = tShapePosition.AnchorRotAngle

            tShapePosition = Nothing
        Else
            CurrentBoltData.lngNut = Fastener.NutTypes.[None]
            blnNutExists = False
        End If
    Else
        CurrentBoltData.lngNut = Fastener.NutTypes.[None]
    End If

    ' This mirrors the nut lookup with class 3. When the washer is found, its position comes from
    ' SetShapePosition on the washer object rather than from an anchor.
    If blnUpdateShape = True And objFastener.Washer <> Fastener.WasherTypes.None Then
        tFastenerData = GetFastener(vCurrentParentShape, lngCurrentCode, 3)
        If tFastenerData.blnShapeFound = True Then
            Call objFastenerWasher.GetWasherData(tFastenerData.objShape)
            CurrentBoltData.lngWasher = objFastenerWasher.WasherType
            objEditWasher = tFastenerData.objShape
            blnWasherExists = True
            Call SetShapePosition(tWasherPosition, objFastenerWasher)
        Else
            CurrentBoltData.lngWasher = Fastener.WasherTypes.None
            blnWasherExists = False
        End If
    Else
        CurrentBoltData.lngWasher = Fastener.WasherTypes.None
    End If

    CurrentBoltData.dblBodyDiameter = dblBodyDiameter
    CurrentBoltData.dblNominalSize = dblNominalSize
    CurrentBoltData.dblLength = dblLength
    CurrentBoltData.dblThreadsPerInch = dblThreadsPerInch
    CurrentBoltData.strMaterial = objFastener.Material

    CurrentBoltData.lDwgTransferFlags = objFastener.TransferToDrawingFlags
    CurrentBoltData.szCallout = objFastener.ThreadCallout

    ' The field-by-field copy is taken only after every Current field is set, so both records
    ' start identical.
    OriginalBoltData.blnStandard = CurrentBoltData.blnStandard
    OriginalBoltData.dblBodyDiameter = CurrentBoltData.dblBodyDiameter
    OriginalBoltData.dblLength = CurrentBoltData.dblLength
    OriginalBoltData.dblNominalSize = CurrentBoltData.dblNominalSize
    OriginalBoltData.dblThreadsPerInch = CurrentBoltData.dblThreadsPerInch
    OriginalBoltData.lngBodyType = CurrentBoltData.lngBodyType
    OriginalBoltData.lngHeadType = CurrentBoltData.lngHeadType
    OriginalBoltData.lngNut = CurrentBoltData.lngNut
    OriginalBoltData.lngWasher = CurrentBoltData.lngWasher
    OriginalBoltData.strMaterial = CurrentBoltData.strMaterial
    OriginalBoltData.bMetric = CurrentBoltData.bMetric

    OriginalBoltData.lDwgTransferFlags = CurrentBoltData.lDwgTransferFlags
    OriginalBoltData.szCallout = CurrentBoltData.szCallout

    ' The origin comes from objEditBolt's anchor. In the 1112-and-above branch, that is the shape
    ' found in the history, not the passed shape.
    tShapePosition = New ICAOCommon.ICPosition()
    tShapePosition.GetAnchorFromShape(objEditBolt)

    ShapeOrigin.dblXPos = tShapePosition.AnchorPosX
    ShapeOrigin.dblYPos = tShapePosition.AnchorPosY
    ShapeOrigin.dblZpos = tShapePosition.AnchorPosZ
    ShapeOrigin.dblXRot = tShapePosition.AnchorRotX
    ShapeOrigin.dblYRot = tShapePosition.AnchorRotY
    ShapeOrigin.dblZRot = tShapePosition.AnchorRotZ
    ShapeOrigin.dblRotAngle = tShapePosition.AnchorRotAngle

    tShapePosition = Nothing

    ' Units and material are set before LoadFormData, so the form loads with the shape's own unit
    ' system and material.
    Call SetUnits(lngUnits, True)
    Call SetMaterial(CurrentBoltData.strMaterial)
    Call LoadFormData(Fastener.FastenerParts.BOLT)

    ' The add-nut and add-washer boxes are disabled only for a standalone bolt that has neither a
    ' nut nor a washer.
    If CurrentBoltData.lngNut = Fastener.NutTypes.None And CurrentBoltData.lngWasher = Fastener.WasherTypes.None And blnUpdateShape = False Then
        g_pDlgInstance.chkBParamAddNut.Enabled = False
        g_pDlgInstance.chkBParamAddWasher.Enabled = False
    End If
End Sub

''' <summary>
''' Loads a screw's data into CurrentScrewData and the screw tab using the same read, convert and
''' position steps as EditBolt, without any companion lookup.
''' </summary>
Public Sub EditScrew(ByVal objScrew As Object)

    Dim objFastener As New Screw
    Dim blnMetric As Boolean
    Dim lngUnits As Short
    Dim dblNominalSize As Double
    Dim dblBodyDiameter As Double
    Dim dblLength As Double
    Dim dblThreadsPerInch As Double
    Dim tShapePosition As ICAOCommon.ICPosition

    Call objFastener.GetScrewData(objScrew)
    blnMetric = objFastener.Metric
    If blnMetric = False Then
        dblThreadsPerInch = objFastener.ThreadsPerInch
        dblNominalSize = objFastener.NominalSize
        dblLength = objFastener.Length
        dblBodyDiameter = objFastener.BodyDiameter
        lngUnits = 1
    ElseIf blnMetric = True Then
        ' For example, a stored 12.7 threads per inch gives a pitch of 25.4 / 12.7 = 2 mm, and a
        ' stored diameter of 0.25 gives 6.35 mm.
        dblThreadsPerInch = 25.4 / objFastener.ThreadsPerInch
        dblNominalSize = objFastener.NominalSize * 25.4
        dblLength = objFastener.Length * 25.4
        dblBodyDiameter = objFastener.BodyDiameter * 25.4
        lngUnits = 2
    End If

    CurrentScrewData.bMetric = objFastener.Metric
    CurrentScrewData.lngHeadType = objFastener.HeadType
    CurrentScrewData.lngBodyType = objFastener.BodyType
    CurrentScrewData.lngRecessType = objFastener.CrossRecess
    CurrentScrewData.lngPointType = objFastener.Point
    CurrentScrewData.dblBodyDiameter = dblBodyDiameter
    CurrentScrewData.dblNominalSize = dblNominalSize
    CurrentScrewData.dblLength = dblLength
    CurrentScrewData.dblThreadsPerInch = dblThreadsPerInch
    CurrentScrewData.strMaterial = objFastener.Material

    CurrentScrewData.lDwgTransferFlags = objFastener.TransferToDrawingFlags
    CurrentScrewData.szCallout = objFastener.ThreadCallout

    ' The origin is taken from the shape's anchor through ICPosition.
    tShapePosition = New ICAOCommon.ICPosition()
    tShapePosition.GetAnchorFromShape(objScrew)

    ShapeOrigin.dblXPos = tShapePosition.AnchorPosX
    ShapeOrigin.dblYPos = tShapePosition.AnchorPosY
    ShapeOrigin.dblZpos = tShapePosition.AnchorPosZ
    ShapeOrigin.dblXRot = tShapePosition.AnchorRotX
    ShapeOrigin.dblYRot = tShapePosition.AnchorRotY
    ShapeOrigin.dblZRot = tShapePosition.AnchorRotZ
    ShapeOrigin.dblRotAngle = tShapePosition.AnchorRotAngle

    tShapePosition = Nothing

    Call SetUnits(lngUnits, True)
    Call SetMaterial(CurrentScrewData.strMaterial)

    Call LoadFormData(Fastener.FastenerParts.SCREW)
    ' objEditFastener is set only after the form has loaded, whereas EditBolt sets it before
    ' reading any data.
    objEditFastener = objScrew
End Sub


''' <summary>
''' Loads a washer into CurrentWasherData and the washer tab. Only the nominal size is converted for
''' metric values, for example 0.5 * 25.4 = 12.7.
''' </summary>
Public Sub EditWasher(ByVal objWasher As Object)
    Dim objFastener As Washer
    Dim blnMetric As Boolean
    Dim lngUnits As Short
    Dim dblNominalSize As Double

    objFastener = New Washer
    Call objFastener.GetWasherData(objWasher)

    blnMetric = objFastener.Metric
    If blnMetric = False Then
        lngUnits = 1
        dblNominalSize = objFastener.NominalSize
    ElseIf blnMetric = True Then
        lngUnits = 2
        dblNominalSize = objFastener.NominalSize * 25.4
    End If

    CurrentWasherData.bMetric = objFastener.Metric
    CurrentWasherData.lngWasherSize = objFastener.WasherSize
    CurrentWasherData.lngWasherType = objFastener.WasherType
    CurrentWasherData.dblNominalSize = dblNominalSize
    CurrentWasherData.strMaterial = objFastener.Material
    ' DispatchEditProcess reads isCompress to pre-check the compress box for washer sub-category
    ' 1.
    CurrentWasherData.isCompress = objFastener.CompressType

    ' The origin comes from the washer object's Pos and Rot properties rather than from an
    ' ICPosition anchor.
    ShapeOrigin.dblXPos = objFastener.PosX
    ShapeOrigin.dblYPos = objFastener.PosY
    ShapeOrigin.dblZpos = objFastener.PosZ
    ShapeOrigin.dblXRot = objFastener.RotX
    ShapeOrigin.dblYRot = objFastener.RotY
    ShapeOrigin.dblZRot = objFastener.RotZ
    ShapeOrigin.dblRotAngle = objFastener.RotAngle

    Call SetUnits(lngUnits, True)
    Call SetMaterial(CurrentWasherData.strMaterial)
    Call LoadFormData(Fastener.FastenerParts.WASHER)

    objEditFastener = objWasher

End Sub

''' <summary>
''' Loads a pin into CurrentPinData and the pin tab, converting the nominal size and length to
''' millimetres for metric pins. The pin has no spec-name table, so the dispatcher always shows the
''' fastener form for it.
''' </summary>
Public Sub EditPin(ByVal objPin As Object)
    Dim objFastener As Pin
    Dim blnMetric As Boolean
    Dim lngUnits As Short
    Dim dblNominalSize As Double
    Dim dblLength As Double

    objFastener = New Pin
    Call objFastener.GetPinData(objPin)

    blnMetric = objFastener.Metric
    If blnMetric = False Then

        lngUnits = 1
        dblNominalSize = objFastener.NominalSize
        dblLength = objFastener.Length

    ElseIf blnMetric = True Then

        lngUnits = 2
        dblNominalSize = objFastener.NominalSize * 25.4
        dblLength = objFastener.Length * 25.4

    End If

    CurrentPinData.bMetric = objFastener.Metric
    CurrentPinData.lngPinType = objFastener.PinType
    CurrentPinData.dblLength = dblLength
    CurrentPinData.dblNominalSize = dblNominalSize
    CurrentPinData.strMaterial = objFastener.Material

    ' As for washers, the origin comes from the fastener object's own position properties.
    ShapeOrigin.dblXPos = objFastener.PosX
    ShapeOrigin.dblYPos = objFastener.PosY
    ShapeOrigin.dblZpos = objFastener.PosZ
    ShapeOrigin.dblXRot = objFastener.RotX
    ShapeOrigin.dblYRot = objFastener.RotY
    ShapeOrigin.dblZRot = objFastener.RotZ
    ShapeOrigin.dblRotAngle = objFastener.RotAngle

    Call SetUnits(lngUnits, True)
    Call SetMaterial(CurrentPinData.strMaterial)
    Call LoadFormData(Fastener.FastenerParts.PIN)

    objEditFastener = objPin

End Sub

''' <summary>
''' Loads a ring into CurrentRingData and the ring tab. The shaft and housing diameters are its only
''' converted sizes; for example, a metric 1.0 becomes 25.4.
''' </summary>
Public Sub EditRing(ByVal objRing As Object)
    Dim dblShaftDiameter As Double
    Dim dblHousingDiameter As Double
    Dim lngUnits As Short
    Dim objRingFastener As New Ring
    Dim blnMetric As Boolean

    Call objRingFastener.GetRingData(objRing)

    blnMetric = objRingFastener.Metric
    If blnMetric = False Then
        dblShaftDiameter = objRingFastener.ShaftDiameter
        dblHousingDiameter = objRingFastener.HousingDiameter
        lngUnits = 1
    ElseIf blnMetric = True Then
        dblShaftDiameter = objRingFastener.ShaftDiameter * 25.4
        dblHousingDiameter = objRingFastener.HousingDiameter * 25.4
        lngUnits = 2
    End If

    CurrentRingData.bMetric = objRingFastener.Metric
    CurrentRingData.dblShaftDiameter = dblShaftDiameter
    CurrentRingData.dblHousingDiameter = dblHousingDiameter
    CurrentRingData.lngRingType = objRingFastener.RingType
    CurrentRingData.strMaterial = objRingFastener.Material

    ShapeOrigin.dblXPos = objRingFastener.PosX
    ShapeOrigin.dblYPos = objRingFastener.PosY
    ShapeOrigin.dblZpos = objRingFastener.PosZ
    ShapeOrigin.dblXRot = objRingFastener.RotX
    ShapeOrigin.dblYRot = objRingFastener.RotY
    ShapeOrigin.dblZRot = objRingFastener.RotZ
    ShapeOrigin.dblRotAngle = objRingFastener.RotAngle

    Call SetUnits(lngUnits, True)
    Call SetMaterial(CurrentRingData.strMaterial)
    Call LoadFormData(Fastener.FastenerParts.RING)

    objEditFastener = objRing
End Sub

''' <summary>
''' Loads a nut into CurrentNutData and the nut tab. It converts size and pitch the same way as
''' EditBolt and EditScrew and takes the origin from the nut's anchor.
''' </summary>
Public Sub EditNut(ByVal objNut As Object)
    Dim objFastener As New Nut
    Dim blnMetric As Boolean
    Dim dblNominalSize As Double
    Dim dblThreadsPerInch As Double
    Dim lngUnits As Short
    Dim tShapePosition As ICAOCommon.ICPosition

    Call objFastener.GetNutData(objNut)

    blnMetric = objFastener.Metric
    If blnMetric = False Then
        dblThreadsPerInch = objFastener.ThreadsPerInch
        dblNominalSize = objFastener.NominalSize
        lngUnits = 1
    ElseIf blnMetric = True Then
        dblThreadsPerInch = 25.4 / objFastener.ThreadsPerInch
        dblNominalSize = objFastener.NominalSize * 25.4
        lngUnits = 2
    End If

    CurrentNutData.bMetric = objFastener.Metric
    CurrentNutData.dblNominalSize = dblNominalSize
    CurrentNutData.lngNutSize = objFastener.NutSize
    CurrentNutData.lngNutType = objFastener.NutType
    CurrentNutData.dblThreadsPerInch = dblThreadsPerInch
    CurrentNutData.strMaterial = objFastener.Material

    CurrentNutData.lDwgTransferFlags = objFastener.TransferToDrawingFlags
    CurrentNutData.szCallout = objFastener.ThreadCallout

    tShapePosition = New ICAOCommon.ICPosition()
    tShapePosition.GetAnchorFromShape(objNut)

    ShapeOrigin.dblXPos = tShapePosition.AnchorPosX
    ShapeOrigin.dblYPos = tShapePosition.AnchorPosY
    ShapeOrigin.dblZpos = tShapePosition.AnchorPosZ
    ShapeOrigin.dblXRot = tShapePosition.AnchorRotX
    ShapeOrigin.dblYRot = tShapePosition.AnchorRotY
    ShapeOrigin.dblZRot = tShapePosition.AnchorRotZ
    ShapeOrigin.dblRotAngle = tShapePosition.AnchorRotAngle

    tShapePosition = Nothing

    Call SetUnits(lngUnits, True)
    Call SetMaterial(CurrentNutData.strMaterial)
    Call LoadFormData(Fastener.FastenerParts.NUT)

    objEditFastener = objNut
End Sub

''' <summary>
''' Linear search of the parent's history shapes, indexed from 1. A shape matches only when its
''' part-file variable (1, 11) equals lngUniqueID and its external-source part number equals the
''' class ID for intFastener. The first match is returned, and blnShapeFound stays False when
''' nothing matches.
''' </summary>
Public Function GetFastener(ByVal objParent As Object, ByVal lngUniqueID As Integer, ByVal intFastener As Short) As typGetFastenerData
    Dim objHistoryFastener As Object
    Dim objShape As Object
    Dim lngHistoryFastenerCount As Integer
    Dim lngShapeCount As Integer
    Dim vFastenerItem As Object
    Dim pUtils As New SceneUtils
    Dim strClassID As String
    Dim strFileName As String
    Dim lngFastenerUniqueID As Integer

    GetFastener.blnShapeFound = False
    ' intFastener selects the class: 0, 2 and 3 are used in this module for bolt, nut and washer
    ' lookups.
    strClassID = GetClassID(intFastener)

    objHistoryFastener = pUtils.GetShapeHistory(objParent)

    lngHistoryFastenerCount = objHistoryFastener.Shapes.Count()

    For lngShapeCount = 1 To lngHistoryFastenerCount
        objShape = objHistoryFastener.Shapes.Item(lngShapeCount)

        ' Shapes without a part-file component are skipped, and so are shapes without an
        ' external-source component.
        If objShape.Components(DordaTra.EyeShapeComponentTypes.eyeCompPartFile).Count() <> 0 Then
            lngFastenerUniqueID = objShape.Components(DordaTra.EyeShapeComponentTypes.eyeCompPartFile).Item(1).Variable(1, 11S).Value

            If objShape.Components(DordaTra.EyeShapeComponentTypes.eyeCompExternalSource).Count() <> 0 Then
                vFastenerItem = objShape.Components(DordaTra.EyeShapeComponentTypes.eyeCompExternalSource).Item(1)
                strFileName = vFastenerItem.Variable(DordaTra.EyeAddOnComponentVariables.eyePartNumber).Value

                ' Both sides are lower-cased, so the class ID comparison ignores case, while the
                ' ID comparison is exact.
                If lngFastenerUniqueID = lngUniqueID And LCase(strFileName) = LCase(strClassID) Then
                    GetFastener.objShape = objShape
                    GetFastener.blnShapeFound = True
                    Exit For
                End If
            End If

        End If

    Next lngShapeCount

End Function

End Module
