' Sets up the bill-of-materials dialog from the open page. initDialog sets localized captions and
' tooltips, then calls the other routines in a fixed order to fill the document property grid, the
' assembly tree, the BOM and custom grids, the custom property combo and the per-shape suppression
' array. The page and its shapes are reached through late-bound Object calls, which need Option
' Strict off. The assembly tree and objTreeShape share an index: each node's Name holds the slot
' number UpdateTreeShapeArray computes just after the node is added, and m_totalTreeNodes carries
' that number between routines. Custom property names come from versioned registry keys, searched
' from the newest listed key downward.
Option Strict Off
Option Explicit On

Imports ICAOCommon

Module Initialize
    'Subroutine initializes dialog box controls
    Private m_totalTreeNodes As Integer
    ''' <summary>
    ''' Every step reads GlobalUtils.objDialogBOM and several read GlobalUtils.objPage, so both must
    ''' be set before this runs.
    ''' </summary>
    Public Sub initDialog()
        GlobalUtils.objDialogBOM.Text = My.Resources.IDS_DN_DLGTITLE

        ' Cleared first so that running initDialog again does not duplicate the two expansion
        ' choices.
        GlobalUtils.objDialogBOM.ComboAssemblyExpansion.Items.Clear()
        GlobalUtils.objDialogBOM.ComboAssemblyExpansion.Items.Add(My.Resources.IDS_DN_ASSEMBLYTREATASPART)
        GlobalUtils.objDialogBOM.ComboAssemblyExpansion.Items.Add(My.Resources.IDS_DN_ASSEMBLYEXPAND)

        GlobalUtils.objDialogBOM.MenuExport.Text = My.Resources.IDS_MENU_EXPORT
        GlobalUtils.objDialogBOM.MenuFitColumn.Text = My.Resources.IDS_MENU_FITCOLUMN
        GlobalUtils.objDialogBOM.MenuSelectPart.Text = My.Resources.IDS_MENU_SELECTPART
        GlobalUtils.objDialogBOM.MenuSumColumn.Text = My.Resources.IDS_MENU_ADDCOLUMN

        ' Toolbar items are addressed by fixed index, and indices skipped here get no tooltip.
        ' Reordering the toolbar items means updating these numbers and the two Enabled lines
        ' below.
        GlobalUtils.objDialogBOM.ToolbarCMD.Items.Item(0).ToolTipText = My.Resources.IDS_TIP_SUPPRESSMANAGER
        GlobalUtils.objDialogBOM.ToolbarCMD.Items.Item(2).ToolTipText=My.Resources.IDS_TIP_SHOWBOM
        GlobalUtils.objDialogBOM.ToolbarCMD.Items.Item(4).ToolTipText=My.Resources.IDS_TIP_TOPLEVEL
        GlobalUtils.objDialogBOM.ToolbarCMD.Items.Item(5).ToolTipText=My.Resources.IDS_TIP_PARTSONLY
        GlobalUtils.objDialogBOM.ToolbarCMD.Items.Item(6).ToolTipText=My.Resources.IDS_TIP_INDENTLIST
        GlobalUtils.objDialogBOM.ToolbarCMD.Items.Item(8).ToolTipText=My.Resources.IDS_TIP_CUSTOMDISPLAY
        GlobalUtils.objDialogBOM.ToolbarCMD.Items.Item(10).ToolTipText=My.Resources.IDS_TIP_EXPORT

        GlobalUtils.objDialogBOM.ToolbarBOM.Items.Item(0).ToolTipText=My.Resources.IDS_TIP_COPYCODETOPARTNAME
        GlobalUtils.objDialogBOM.ToolbarBOM.Items.Item(1).ToolTipText=My.Resources.IDS_TIP_COPYDESCRTOPARTNAME
        GlobalUtils.objDialogBOM.ToolbarBOM.Items.Item(2).ToolTipText=My.Resources.IDS_TIP_SELPREVPART
        GlobalUtils.objDialogBOM.ToolbarBOM.Items.Item(3).ToolTipText=My.Resources.IDS_TIP_SELNEXTPART
        GlobalUtils.objDialogBOM.ToolbarBOM.Items.Item(5).ToolTipText=My.Resources.IDS_TIP_INCLUDESHAPEINBOM
        GlobalUtils.objDialogBOM.ToolbarBOM.Items.Item(6).ToolTipText=My.Resources.IDS_TIP_USERSETQUANTITY

        GlobalUtils.objDialogBOM.LblFile.Text = My.Resources.IDS_DN_FILE
        GlobalUtils.objDialogBOM.LblPath.Text = My.Resources.IDS_DN_PATH
        GlobalUtils.objDialogBOM.LblSize.Text = My.Resources.IDS_DN_SIZE

        'Initialize document property grid
        initDocProperty()
        ' Must follow initDocProperty, which creates the 254 rows this call writes into.
        PopulateDocProperty(GlobalUtils.objPage)
        'Initialize assembly tree view
        initAssemblyTree()
        ' A count of 1 or less means only the root page node was added, so toolbar items 0 and 2
        ' are disabled. This test depends on initAssemblyTree having just set m_totalTreeNodes.
        If m_totalTreeNodes <= 1 Then
            GlobalUtils.objDialogBOM.ToolbarCMD.Items.Item(0).Enabled = False
            GlobalUtils.objDialogBOM.ToolbarCMD.Items.Item(2).Enabled = False
        End If
        'Initalize BOM grid
        initBOMGrid()
        'Initialize Custom grid
        initCustomGrid()
        'Initialize Custom combo box with list of custom properties
        initComboCustom(GlobalUtils.objDialogBOM.ComboCustom)
        initBOMList()


        'Populate supression state in assembly tree shape array
        ReDim arraySuppressState(1)
        ' The array is first sized to index 1 and the walk starts at 1, so slot 0 is never
        ' written. Each child shape, in depth-first order, takes the next slot.
        traverseSceneGettingSuppressedState(GlobalUtils.objPage.shape.ChildShapes, 1)
        ' Both flags are cleared last so the dialog opens with nothing marked as changed, whatever
        ' the earlier steps set.
        GlobalUtils.bBOMDataChanged = False
        GlobalUtils.bCustomDataChanged = False
    End Sub

    ''' <summary>
    ''' Records a suppression value per child shape, walking each shape's children right after the
    ''' shape itself. index is passed by reference, so the caller's counter advances with the
    ''' recursive call.
    ''' </summary>
    Private Sub traverseSceneGettingSuppressedState(ByVal pChildShapes As Object, ByRef index As Short)
        Dim ichild As Short


        ' A shape with no child collection ends the recursion here.
        If pChildShapes Is Nothing Then Exit Sub

        With pChildShapes
            For ichild = 1 To .Count
                ' The array grows only as far as index needs. Preserve keeps the values already
                ' recorded.
                If index > UBound(arraySuppressState) Then
                    ReDim Preserve arraySuppressState(index + 0)
                End If

                    ' Above version 4 the shape's DisplayFlag is stored. Older versions store the
                    ' instance shape's Suppressed property.
                    If (GlobalUtils.GetIronCADVersion > 4) Then
                        arraySuppressState(index) = .Item(ichild).DisplayFlag
                    Else
                        arraySuppressState(index) = .Item(ichild).InstanceShape.Suppressed
                    End If
                ' index is advanced before recursing, so a shape's descendants take the slots
                ' right after it. For example, a shape at slot 1 with two childless children puts
                ' them at 2 and 3, and its next sibling at 4.
                index = index + 1
                traverseSceneGettingSuppressedState(.Item(ichild).ChildShapes, index)
            Next ichild
        End With


    End Sub
    ''' <summary>
    ''' Rebuilds the tree from the page's child shapes. m_totalTreeNodes ends as the last slot
    ''' number used, which initDialog reads next.
    ''' </summary>
    Private Sub initAssemblyTree()
        Dim pChildShapes As Object
        Dim rootNode As TreeNode

        ' ReDim without Preserve discards shapes from an earlier tree, and the counter restarts,
        ' so slot numbering begins afresh on a rebuild.
        ReDim objTreeShape(1) 'assembly tree view info object array
        m_totalTreeNodes = 0
        'Assign the assembly shape
        pChildShapes = GlobalUtils.objPage.shape.ChildShapes  'assembly shape...

        GlobalUtils.objDialogBOM.AssemblyTree.Nodes.Clear()
        ' Node paths use a carriage return as separator, so a backslash in a page or shape name
        ' does not split a node's FullPath.
        GlobalUtils.objDialogBOM.AssemblyTree.PathSeparator = vbCr
        rootNode = GlobalUtils.objDialogBOM.AssemblyTree.Nodes.Add("", GlobalUtils.objPage.name, ICON_IC)
        'Insert node into tree shape array
        UpdateTreeShapeArray()
        ' The root gets a slot number like every other node, but no shape is stored in
        ' objTreeShape for it.
        rootNode.Name = m_totalTreeNodes.ToString()
        ' False means parts are not walked into and no feature nodes are added. Assemblies are
        ' still walked to every depth.
        PopulateAssemblyTree(pChildShapes, rootNode, False)
        'Expand the added nodes
        GlobalUtils.objDialogBOM.AssemblyTree.Nodes.Item(rootNode.Index).Expand()
    End Sub
    ''' <summary>
    ''' Lays out the two-column BOM grid: field labels in column 0 and values in column 1, with
    ''' three rows for part number, description and quantity.
    ''' </summary>
    Private Sub initBOMGrid()
        Dim lColWidth As Integer
        Dim lRow As Integer
        GlobalUtils.objDialogBOM.GridBOM.ColumnCount = 2
        GlobalUtils.objDialogBOM.GridBOM.RowCount = 3

        ' Width minus 7 is split into tenths, and 4/10 and 6/10 go to the two columns. For
        ' example, a width of 407 gives 40 per tenth, so 160 and 240. The Double from / is rounded
        ' on assignment to the Integer.
        lColWidth = (GlobalUtils.objDialogBOM.GridBOM.Width - 7) / 10

        GlobalUtils.SetGridColumnWidth(GlobalUtils.objDialogBOM.GridBOM, 0, lColWidth * 4)
        GlobalUtils.SetGridColumnWidth(GlobalUtils.objDialogBOM.GridBOM, 1, lColWidth * 6)


        GlobalUtils.SetGridColumnAlignment(GlobalUtils.objDialogBOM.GridBOM, 0, DataGridViewContentAlignment.MiddleLeft)
        GlobalUtils.SetGridColumnAlignment(GlobalUtils.objDialogBOM.GridBOM, 1, DataGridViewContentAlignment.MiddleLeft)

        GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridBOM, 0, 0, My.Resources.IDS_DN_BOMPARTNUMBER)
        GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridBOM, 1, 0, My.Resources.IDS_DN_BOMDESCR)
        GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridBOM, 2, 0, My.Resources.IDS_DN_BOMQUANTITY)

        ' Each row is at least as tall as TxtBOM, matching the way the other grids size rows to
        ' their text boxes.
        For lRow = 0 To GlobalUtils.objDialogBOM.GridBOM.RowCount - 1
            GlobalUtils.objDialogBOM.GridBOM.Rows(lRow).MinimumHeight = GlobalUtils.objDialogBOM.TxtBOM.Height
        Next lRow
        'Gray out BOM field column header
        GlobalUtils.objDialogBOM.GridBOM.Columns(0).DefaultCellStyle.BackColor = GlobalUtils.FromOleColor(&H8000000F)
        GlobalUtils.objDialogBOM.GridBOM.Columns(0).DefaultCellStyle.SelectionBackColor = GlobalUtils.FromOleColor(&H8000000F)
        ' Column 0 is read-only, so only column 1 can be edited in this grid.
        GlobalUtils.objDialogBOM.GridBOM.Columns(0).ReadOnly = True
    End Sub
    ''' <summary>
    ''' Public, so it can be called again to reset the list to a header row and one blank row.
    ''' </summary>
    Public Sub initBOMList()
        ' SetGridTextMatrix takes the row and then the column here: row 0 gets the headers and row
        ' 1 is blanked.
        GlobalUtils.objDialogBOM.GridBomList.RowCount = 2
        GlobalUtils.objDialogBOM.GridBomList.ColumnCount = 3
        GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridBomList, 1, 0, "")
        GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridBomList, 1, 1, "")
        GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridBomList, 1, 2, "")
        GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridBomList, 0, 0, My.Resources.IDS_DN_BOMPARTNUMBER)
        GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridBomList, 0, 1, My.Resources.IDS_DN_BOMQTY)
        GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridBomList, 0, 2, My.Resources.IDS_DN_BOMDESCR)

        ' Column 1, the quantity column, keeps the grid's default alignment.
        GlobalUtils.SetGridColumnAlignment(GlobalUtils.objDialogBOM.GridBomList, 0, DataGridViewContentAlignment.MiddleLeft)
        GlobalUtils.SetGridColumnAlignment(GlobalUtils.objDialogBOM.GridBomList, 2, DataGridViewContentAlignment.MiddleLeft)

        'Gray out BOM list column header
        GlobalUtils.objDialogBOM.GridBomList.Rows(0).DefaultCellStyle.BackColor = GlobalUtils.FromOleColor(&H8000000F)
        GlobalUtils.objDialogBOM.GridBomList.Rows(0).DefaultCellStyle.SelectionBackColor = GlobalUtils.FromOleColor(&H8000000F)

    End Sub
    Private Sub initCustomGrid()
        Dim lColWidth As Integer
        GlobalUtils.objDialogBOM.GridCustomData.ColumnCount = 2
        ' The row count is fixed at 254, and the loop below hard-codes 0 to 253, so the two must
        ' change together.
        GlobalUtils.objDialogBOM.GridCustomData.RowCount = 254

        ' Same 4/10 and 6/10 column split as the BOM grid.
        lColWidth = (GlobalUtils.objDialogBOM.GridCustomData.Width - 7) / 10

        GlobalUtils.SetGridColumnWidth(GlobalUtils.objDialogBOM.GridCustomData, 0, lColWidth * 4)
        GlobalUtils.SetGridColumnWidth(GlobalUtils.objDialogBOM.GridCustomData, 1, lColWidth * 6)
        GlobalUtils.SetGridColumnAlignment(GlobalUtils.objDialogBOM.GridCustomData, 0, DataGridViewContentAlignment.MiddleLeft)
        GlobalUtils.SetGridColumnAlignment(GlobalUtils.objDialogBOM.GridCustomData, 1, DataGridViewContentAlignment.MiddleLeft)

        'Size column rows to allow matching of control
        For linx As Integer = 0 To 253
            GlobalUtils.objDialogBOM.GridCustomData.Rows(linx).MinimumHeight = GlobalUtils.objDialogBOM.TxtCustom.Height
        Next linx
        'Gray out Custom field column header
        GlobalUtils.objDialogBOM.GridCustomData.Columns(0).DefaultCellStyle.BackColor = GlobalUtils.FromOleColor(&H8000000F)
        GlobalUtils.objDialogBOM.GridCustomData.Columns(0).DefaultCellStyle.SelectionBackColor = GlobalUtils.FromOleColor(&H8000000F)

        'Work round to force row heights to take effect
        GlobalUtils.objDialogBOM.GridCustomData.CurrentCell = GlobalUtils.objDialogBOM.GridCustomData.Item(0, 0)

    End Sub
    ''' <summary>
    ''' Fills the combo with the custom property names listed in the registry. It does nothing else
    ''' with the document.
    ''' </summary>
    Private Sub initComboCustom(ByRef cCombo As System.Windows.Forms.ComboBox)
        Dim iCount As Short
        Dim iProps As Integer
        Dim inum As String
        Dim strPropName As String
        Dim sCustomProps As String
        Dim utils As ICAOCommon.ICSystemUtils = New ICAOCommon.ICSystemUtils

        cCombo.Items.Clear()

        ' Each versioned key is tried in turn, newest listed first, until one yields a non-zero
        ' CustListCount. lpath keeps the key that succeeded, so the names below are read from that
        ' same key.
        Dim lpath As String = "Software\IronCAD\IronCAD 14.0\CustPropList"
        utils.ReadRegistryLongValue(ICAOCommon.ICSystemUtils.ICRegistryKeys.CurrentUser, lpath, "CustListCount", iProps)

        If iProps = 0 Then
            lpath = "Software\IronCAD\IronCAD 13.0\CustPropList"
            utils.ReadRegistryLongValue(ICAOCommon.ICSystemUtils.ICRegistryKeys.CurrentUser, lpath, "CustListCount", iProps)
        End If
        If iProps = 0 Then
            lpath = "Software\IronCAD\IronCAD 12.0\CustPropList"
            utils.ReadRegistryLongValue(ICAOCommon.ICSystemUtils.ICRegistryKeys.CurrentUser, lpath, "CustListCount", iProps)
        End If
        If iProps = 0 Then
            lpath = "Software\IronCAD\IronCAD 11.0\CustPropList"
            utils.ReadRegistryLongValue(ICAOCommon.ICSystemUtils.ICRegistryKeys.CurrentUser, lpath, "CustListCount", iProps)
        End If
        If iProps = 0 Then
            lpath = "Software\IronCAD\IronCAD 10.0\CustPropList"
            utils.ReadRegistryLongValue(ICAOCommon.ICSystemUtils.ICRegistryKeys.CurrentUser, lpath, "CustListCount", iProps)
        End If
        If iProps = 0 Then
            lpath = "Software\IronCAD\IronCAD 9.0\CustPropList"
            utils.ReadRegistryLongValue(ICAOCommon.ICSystemUtils.ICRegistryKeys.CurrentUser, lpath, "CustListCount", iProps)
        End If
        If iProps = 0 Then
            lpath = "Software\IronCAD\IronCAD 8.0\CustPropList"
            utils.ReadRegistryLongValue(ICAOCommon.ICSystemUtils.ICRegistryKeys.CurrentUser, lpath, "CustListCount", iProps)
        End If
        If iProps = 0 Then
            lpath = "Software\IronCAD\IronCAD 7.0\CustPropList"
            utils.ReadRegistryLongValue(ICAOCommon.ICSystemUtils.ICRegistryKeys.CurrentUser, lpath, "CustListCount", iProps)
        End If
        If iProps = 0 Then
            lpath = "Software\IronCAD\IronCAD 6.0\CustPropList"
            utils.ReadRegistryLongValue(ICAOCommon.ICSystemUtils.ICRegistryKeys.CurrentUser, lpath, "CustListCount", iProps)
        End If
        If iProps = 0 Then
            lpath = "Software\IronCAD\IronCAD 5.0\CustPropList"
            utils.ReadRegistryLongValue(ICAOCommon.ICSystemUtils.ICRegistryKeys.CurrentUser, lpath, "CustListCount", iProps)
        End If
        If iProps = 0 Then
            lpath = "Software\IronCAD\IronCAD 4.2\CustPropList"
            utils.ReadRegistryLongValue(ICAOCommon.ICSystemUtils.ICRegistryKeys.CurrentUser, lpath, "CustListCount", iProps)
        End If
        If iProps = 0 Then
            lpath = "Software\ALVENTIVE\IronCAD 4.0\CustPropList"
            utils.ReadRegistryLongValue(ICAOCommon.ICSystemUtils.ICRegistryKeys.CurrentUser, lpath, "CustListCount", iProps)
        End If

        ' If no key gave a count, the combo stays empty.
        If iProps > 0 Then
            For iCount = 0 To iProps - 1
                ' Str puts a leading space before a non-negative number, which Trim removes. The
                ' index is then zero-padded to four digits: iCount 7 gives CustPropName0007 and 12
                ' gives CustPropName0012.
                inum = Trim(Str(iCount))
                strPropName = New String("0", 4 - Len(inum))
                strPropName = "CustPropName" & strPropName & inum
                ' Reset before each read, so a read that does not set the value leaves it empty
                ' rather than holding the previous name.
                sCustomProps = ""
                utils.ReadRegistryStringValue(ICAOCommon.ICSystemUtils.ICRegistryKeys.CurrentUser, lpath, strPropName, sCustomProps)


                If sCustomProps <> "" Then
                    ' Empty names and names starting with FLD are left out, so the combo can hold
                    ' fewer entries than the count.
                    If Left(sCustomProps, 3) <> "FLD" Then
                        cCombo.Items.Add(sCustomProps)
                    End If
                End If
            Next
        End If

    End Sub
    ''' <summary>
    ''' Public, so it can rebuild the grid for another document. The grid is hidden while its rows
    ''' are rebuilt and shown again at the end.
    ''' </summary>
    Public Sub initDocProperty()
        Dim lColWidth As Integer
        Dim lRow As Integer
        GlobalUtils.objDialogBOM.GridDocProperty.Visible = False
        ' Rows are cleared before the count is set, so values from an earlier document do not
        ' survive a re-run.
        GlobalUtils.objDialogBOM.GridDocProperty.Rows.Clear()
        GlobalUtils.objDialogBOM.GridDocProperty.RowCount = 254
        GlobalUtils.objDialogBOM.GridDocProperty.ColumnCount = 2
        lColWidth = (GlobalUtils.objDialogBOM.GridDocProperty.Width - 7) / 10

        GlobalUtils.SetGridColumnWidth(GlobalUtils.objDialogBOM.GridDocProperty, 0, lColWidth * 4)
        GlobalUtils.SetGridColumnWidth(GlobalUtils.objDialogBOM.GridDocProperty, 1, lColWidth * 6)
        GlobalUtils.SetGridColumnAlignment(GlobalUtils.objDialogBOM.GridDocProperty, 0, DataGridViewContentAlignment.MiddleLeft)
        GlobalUtils.SetGridColumnAlignment(GlobalUtils.objDialogBOM.GridDocProperty, 1, DataGridViewContentAlignment.MiddleLeft)

        'Size column rows to allow matching of control

        For lRow = 0 To 253
            GlobalUtils.objDialogBOM.GridDocProperty.Rows(lRow).MinimumHeight = GlobalUtils.objDialogBOM.TxtDocProperty.Height
        Next lRow

        'Gray out Doc Property field column header
        GlobalUtils.objDialogBOM.GridDocProperty.Columns(0).DefaultCellStyle.BackColor = GlobalUtils.FromOleColor(&H8000000F)
        GlobalUtils.objDialogBOM.GridDocProperty.Columns(0).DefaultCellStyle.SelectionBackColor = GlobalUtils.FromOleColor(&H8000000F)

        'Work round to force row heights to take effect
        GlobalUtils.objDialogBOM.GridDocProperty.CurrentCell = GlobalUtils.objDialogBOM.GridDocProperty.Item(0, 0)
        ' The text box is hidden, and the grid is shown only after all sizing is done.
        GlobalUtils.objDialogBOM.TxtDocProperty.Visible = False
        GlobalUtils.objDialogBOM.GridDocProperty.Visible = True


    End Sub
    ''' <summary>
    ''' Assumes initDocProperty has already created the rows. Fills the file name, path and size
    ''' labels. Then it fills the property grid from the document, or from registry names when the
    ''' document has no properties.
    ''' </summary>
    Public Sub PopulateDocProperty(ByVal objPage As Object)

        Dim iCount As Short
        Dim iProps As Integer
        Dim sCaption As String = String.Empty
        Dim lFileLen As Integer
        Dim iPos As Short
        Dim sCustomProps, strPropName As String
        Dim cDocProperty As Object
        Dim inum As String 'Doc property index (string)

        'Display file name and path
        GlobalUtils.objDialogBOM.TxtFileName.Text = objPage.name
        GlobalUtils.objDialogBOM.ToolTip1.SetToolTip(GlobalUtils.objDialogBOM.TxtFileName, objPage.name)
        If objPage.FullName <> "" Then
            ' The path is FullName up to and including its last backslash; for example,
            ' C:\work\part1 gives C:\work\. With no backslash, or an empty FullName, the path text
            ' is empty.
            iPos = InStrRev(objPage.FullName, "\")
            If iPos > 0 Then
                sCaption = Mid(objPage.FullName, 1, iPos)
            End If
        End If
        'Display file path
        GlobalUtils.objDialogBOM.TxtPathName.Text = sCaption
        GlobalUtils.objDialogBOM.ToolTip1.SetToolTip(GlobalUtils.objDialogBOM.TxtPathName, sCaption)
        'Display file size
        If objPage.FullName <> "" AndAlso System.IO.File.Exists(objPage.FullName) Then
            ' FileLen reads the file on disk, so the size is shown only when the file exists. No
            ' error handler is set up in this routine.
            lFileLen = FileLen(objPage.FullName)
            ' Bytes are divided by 1000 and rounded on assignment to the Integer. For example,
            ' 12,345 bytes shows as " 12 KB", with Str's leading space. A zero-length or missing
            ' file leaves the size label unchanged.
            If lFileLen > 0 Then
                lFileLen = lFileLen / 1000
                GlobalUtils.objDialogBOM.LblSizeVal.Text = Str(lFileLen) & " KB"
            End If
        End If

        ' Accessed late-bound. The manager's indices start at 1, so property n lands in grid row
        ' n-1, and each value is looked up by name, not by index.
        cDocProperty = objPage.DocumentPropertyManager
        Dim icIronCADUtilities As ICAOCommon.ICSystemUtils = New ICAOCommon.ICSystemUtils
        If cDocProperty.Count > 0 Then  'the document has custom properties
            For iCount = 1 To cDocProperty.Count
                'Place property name into document property grid
                GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridDocProperty, iCount - 1, 0, cDocProperty.PropertyNameByIndex(iCount))

                'Place property value into document property grid
                GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridDocProperty, iCount - 1, 1, cDocProperty.Property(cDocProperty.PropertyNameByIndex(iCount)))
            Next iCount
        Else    'extract the generic custom properties from the registry
            ' This fallback search starts at 14.0, as in initComboCustom. The first
            ' key with a non-zero CustListCount is used.
            Dim lpath As String = "Software\IronCAD\IronCAD 14.0\CustPropList"
            icIronCADUtilities.ReadRegistryLongValue(ICAOCommon.ICSystemUtils.ICRegistryKeys.CurrentUser, lpath, "CustListCount", iProps)

            If iProps = 0 Then
                lpath = "Software\IronCAD\IronCAD 13.0\CustPropList"
                icIronCADUtilities.ReadRegistryLongValue(ICAOCommon.ICSystemUtils.ICRegistryKeys.CurrentUser, lpath, "CustListCount", iProps)
            End If
            If iProps = 0 Then
                lpath = "Software\IronCAD\IronCAD 12.0\CustPropList"
                icIronCADUtilities.ReadRegistryLongValue(ICAOCommon.ICSystemUtils.ICRegistryKeys.CurrentUser, lpath, "CustListCount", iProps)
            End If
            If iProps = 0 Then
                lpath = "Software\IronCAD\IronCAD 11.0\CustPropList"
                icIronCADUtilities.ReadRegistryLongValue(ICAOCommon.ICSystemUtils.ICRegistryKeys.CurrentUser, lpath, "CustListCount", iProps)
            End If

            If iProps = 0 Then
                lpath = "Software\IronCAD\IronCAD 10.0\CustPropList"
                icIronCADUtilities.ReadRegistryLongValue(ICAOCommon.ICSystemUtils.ICRegistryKeys.CurrentUser, lpath, "CustListCount", iProps)
            End If
            If iProps = 0 Then
                lpath = "Software\IronCAD\IronCAD 9.0\CustPropList"
                icIronCADUtilities.ReadRegistryLongValue(ICAOCommon.ICSystemUtils.ICRegistryKeys.CurrentUser, lpath, "CustListCount", iProps)
            End If
            If iProps = 0 Then
                lpath = "Software\IronCAD\IronCAD 8.0\CustPropList"
                icIronCADUtilities.ReadRegistryLongValue(ICAOCommon.ICSystemUtils.ICRegistryKeys.CurrentUser, lpath, "CustListCount", iProps)
            End If
            If iProps = 0 Then
                lpath = "Software\IronCAD\IronCAD 7.0\CustPropList"
                icIronCADUtilities.ReadRegistryLongValue(ICAOCommon.ICSystemUtils.ICRegistryKeys.CurrentUser, lpath, "CustListCount", iProps)
            End If
            If iProps = 0 Then
                lpath = "Software\IronCAD\IronCAD 6.0\CustPropList"
                icIronCADUtilities.ReadRegistryLongValue(ICAOCommon.ICSystemUtils.ICRegistryKeys.CurrentUser, lpath, "CustListCount", iProps)
            End If
            If iProps = 0 Then
                lpath = "Software\IronCAD\IronCAD 5.0\CustPropList"
                icIronCADUtilities.ReadRegistryLongValue(ICAOCommon.ICSystemUtils.ICRegistryKeys.CurrentUser, lpath, "CustListCount", iProps)
            End If
            If iProps = 0 Then
                lpath = "Software\IronCAD\IronCAD 4.2\CustPropList"
                icIronCADUtilities.ReadRegistryLongValue(ICAOCommon.ICSystemUtils.ICRegistryKeys.CurrentUser, lpath, "CustListCount", iProps)
            End If
            If iProps = 0 Then
                lpath = "Software\ALVENTIVE\IronCAD 4.0\CustPropList"
                icIronCADUtilities.ReadRegistryLongValue(ICAOCommon.ICSystemUtils.ICRegistryKeys.CurrentUser, lpath, "CustListCount", iProps)
            End If

            ' Names go to the row matching their registry index. A skipped empty or FLD entry
            ' therefore leaves that row blank instead of closing the gap, unlike the combo list.
            ' No values are written in this branch.
            If iProps > 0 Then
                For iCount = 0 To iProps - 1
                    inum = Trim(Str(iCount))
                    strPropName = New String("0", 4 - Len(inum))
                    strPropName = "CustPropName" & strPropName & inum
                    sCustomProps = ""
                    icIronCADUtilities.ReadRegistryStringValue(ICAOCommon.ICSystemUtils.ICRegistryKeys.CurrentUser, lpath, strPropName, sCustomProps)


                    If sCustomProps <> "" Then 'if have a document property name in the registry
                        If Left(sCustomProps, 3) <> "FLD" Then 'if field has not been used i.e. default name
                            'Place property name into document property grid
                            GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridDocProperty, iCount, 0, sCustomProps)

                        End If
                    End If
                Next iCount
            End If
        End If
        ' Cleared after filling, so the freshly loaded grid starts out as unchanged.
        GlobalUtils.bDocPropertyChanged = False 'set flag indicating no custom properties need saving
    End Sub
    ''' <summary>
    ''' Recursive. Adds one node under objParentNode for each child shape it shows and stores that
    ''' shape in objTreeShape at the node's slot.
    ''' </summary>
    Private Sub PopulateAssemblyTree(ByVal pChildShapes As Object, ByVal objParentNode As System.Windows.Forms.TreeNode, ByVal bFeatures As Boolean)
        Dim iCount As Integer
        Dim nodTreeItem As System.Windows.Forms.TreeNode
        Dim nodTreePageItem As System.Windows.Forms.TreeNode
        Dim strNodeText As String
        Dim strPageName As String
        Dim iNodeImage As Short 'image index to display in tree node
        Dim bSuppressed As Boolean
        Dim iCountMax As Integer
        ' Any statement whose late-bound call raises an error is skipped, and the walk carries on
        ' with the next statement.
        On Error Resume Next

        If pChildShapes Is Nothing Then Exit Sub

        ' The count is read once, before the loop.
        iCountMax = pChildShapes.Count

        For iCount = 1 To iCountMax

            strNodeText = pChildShapes.Item(iCount).InstanceShape.name

            ' Above version 4, suppression is the inverse of DisplayFlag; otherwise it is the
            ' instance shape's Suppressed property. The flag only chooses between the suppressed
            ' and normal icon.
            If GetIronCADVersion() > 4 Then
                bSuppressed = Not (pChildShapes.Item(iCount).DisplayFlag)
            Else
                bSuppressed = pChildShapes.Item(iCount).InstanceShape.Suppressed
            End If

            ' Assemblies are always walked into, whatever bFeatures says, so every nested assembly
            ' and part is listed.
            If pChildShapes.Item(iCount).InstanceShape.Type = DordaTra.EyeShapeTypes.eyeAssembly Then

                If bSuppressed = True Then
                    iNodeImage = ICON_ASSEMBLY_SUPPRESSED
                Else
                    iNodeImage = ICON_ASSEMBLY
                End If
                nodTreeItem = objParentNode.Nodes.Add("", strNodeText, iNodeImage)
                'Insert node into tree shape array
                UpdateTreeShapeArray()
                nodTreeItem.Name = m_totalTreeNodes.ToString()
                objTreeShape(m_totalTreeNodes) = pChildShapes.Item(iCount)    'populate tree node with respective shape
                ' An externally linked shape gets an extra child node showing the linked page's
                ' full path. Its Tag holds the parent's slot, taken before UpdateTreeShapeArray
                ' runs again, and its own slot stores the same shape. For example, a parent in
                ' slot 5 gives the link node Tag "5", and the next count's slot also holds that
                ' shape.
                If pChildShapes.Item(iCount).InstanceShape.ExternallyLinked Then
                    'This shape is externally linked to a page

                    strPageName = pChildShapes.Item(iCount).InstanceShape.ExternallyLinkedPage.FullName
                    nodTreePageItem = nodTreeItem.Nodes.Add("", strPageName, ICON_EXTERNAL_LINKED)
                    nodTreePageItem.Tag = CStr(m_totalTreeNodes)
                    'Insert node into tree shape array
                    UpdateTreeShapeArray()
                    nodTreePageItem.Name = m_totalTreeNodes.ToString()
                    objTreeShape(m_totalTreeNodes) = pChildShapes.Item(iCount)    'populate tree node with respective shape
                End If

                PopulateAssemblyTree(pChildShapes.Item(iCount).ChildShapes, nodTreeItem, bFeatures)
            ElseIf pChildShapes.Item(iCount).InstanceShape.Type = DordaTra.EyeShapeTypes.eyePart Then
                ' Shapes whose IsEngPart is true get the ICON_ENG_PART pair of icons; other parts
                ' get the ICON_PART pair.
                If pChildShapes.Item(iCount).InstanceShape.IsEngPart Then
                    If bSuppressed = True Then
                        iNodeImage = ICON_ENG_PART_SUPPRESSED
                    Else
                        iNodeImage = ICON_ENG_PART
                    End If
                Else
                    If bSuppressed = True Then
                        iNodeImage = ICON_PART_SUPPRESSED
                    Else
                        iNodeImage = ICON_PART
                    End If
                End If
                nodTreeItem = objParentNode.Nodes.Add("", strNodeText, iNodeImage)
                'Insert node into tree shape array
                UpdateTreeShapeArray()
                nodTreeItem.Name = m_totalTreeNodes.ToString()
                objTreeShape(m_totalTreeNodes) = pChildShapes.Item(iCount)    'populate tree node with respective shape
                If pChildShapes.Item(iCount).InstanceShape.ExternallyLinked Then
                    'This shape is externally linked to a page

                    strPageName = pChildShapes.Item(iCount).InstanceShape.ExternallyLinkedPage.FullName
                    nodTreePageItem = nodTreeItem.Nodes.Add("", strPageName, ICON_EXTERNAL_LINKED)
                    nodTreePageItem.Tag = CStr(m_totalTreeNodes)
                    'Insert node into tree shape array
                    UpdateTreeShapeArray()
                    nodTreePageItem.Name = m_totalTreeNodes.ToString()
                    objTreeShape(m_totalTreeNodes) = pChildShapes.Item(iCount)    'populate tree node with respective shape
                End If

                ' Parts are walked into only when bFeatures is True. initAssemblyTree passes
                ' False, so their children are not listed.
                If bFeatures = True Then
                    PopulateAssemblyTree(pChildShapes.Item(iCount).ChildShapes, nodTreeItem, bFeatures)
                End If

            Else
                'Feature
                If bFeatures And (pChildShapes.Item(iCount).InstanceShape.Type > 0) Then
                    ' Reached only when bFeatures is True and the shape type is above 0. Other
                    ' shapes are neither added nor walked into.
                    If bSuppressed = True Then
                        iNodeImage = ICON_FEATURE_SUPPRESSED
                    Else
                        iNodeImage = ICON_FEATURE
                    End If
                    nodTreeItem = objParentNode.Nodes.Add("", strNodeText, iNodeImage)
                    'Insert node into tree shape array
                    UpdateTreeShapeArray()
                    nodTreeItem.Name = m_totalTreeNodes.ToString()
                    objTreeShape(m_totalTreeNodes) = pChildShapes.Item(iCount)    'populate tree node with respective shape
                End If
            End If
        Next iCount
        ' Restores normal error handling before returning.
        On Error GoTo 0
    End Sub
    Private Sub UpdateTreeShapeArray()
        ' Takes the count from UIHelper.GetTotalNodeCount over the tree's node collection instead
        ' of keeping a running counter, so the number depends on the nodes already added.
        m_totalTreeNodes = UIHelper.GetTotalNodeCount(GlobalUtils.objDialogBOM.AssemblyTree.Nodes)
        ' objTreeShape grows only when the new slot is past its upper bound. Preserve keeps the
        ' shapes already stored.
        If m_totalTreeNodes > UBound(objTreeShape) Then
            ReDim Preserve objTreeShape(m_totalTreeNodes)
        End If
    End Sub

End Module
