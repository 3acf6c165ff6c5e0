' Keeps a bill-of-materials dialog in step with the CAD scene. Selecting a tree node saves pending
' grid edits onto the previously selected shape. It then loads that shape's data back into the
' grids and can rebuild the BOM list grid by walking the tree recursively. All shared state lives
' in GlobalUtils: the dialog (objDialogBOM), the current selection (objTreeShapeSelected), the
' three dirty flags, and objTreeShape, which maps a node's Name (a numeric ordinal) to its shape.
' The Save routines read objTreeShapeSelected, so they must run before the selection changes;
' SelectEntry does this first. The rest of the module handles part isolation by suppression,
' tab-separated export, column sizing and totals, and navigation between nodes that share a part
' code.
Option Strict Off
Option Explicit On
Imports DordaTra
Imports PPropCOMInterop

''' <summary>
''' Tree node conventions used throughout: Node.Name holds the ordinal used as the objTreeShape key
''' and stored as BOM-row data, and a numeric Node.Tag greater than 0 marks a node whose instance
''' links to an external page.
''' </summary>
Module UIHelper

  ''' <summary>
  ''' Rebuilds the BOM list for the selected tree node: the caption becomes the resource prefix plus
  ''' the node text, the list is reset, the node's children are walked from level 0 and row 0, and
  ''' then every column is sized (-1). A selected node must exist, or objNode.Text fails.
  ''' </summary>
  Sub displayBOM()
    Dim objNode As System.Windows.Forms.TreeNode

    objNode = GlobalUtils.objDialogBOM.AssemblyTree.SelectedNode
    GlobalUtils.objDialogBOM.FrmBOMList.Text = My.Resources.IDS_STR_BOMPARENT & objNode.Text
    Call Initialize.initBOMList()
    Call elaborateBOM(objNode, 0, 0)
    Call adjustColumns(-1)
  End Sub


  ''' <summary>
  ''' Handles a tree selection in three branches: a node with a positive Tag whose linked page opens
  ''' shows that page's document properties; a node whose Name maps to a shape shows its BOM and
  ''' custom data; otherwise the main page's document properties are shown and the scene selection
  ''' is cleared.
  ''' </summary>
  Sub SelectEntry(ByVal Node As System.Windows.Forms.TreeNode)
    Dim objShape As Object
    Dim objPage As Object
    Dim iSuppressed As Short

    ' Each pending edit is written against the shape that is still in objTreeShapeSelected, before
    ' any branch below replaces it. The flag is cleared only after its save runs.
    If GlobalUtils.bBOMDataChanged Then
      Call SaveBOMData()
      GlobalUtils.bBOMDataChanged = False
    End If

    If GlobalUtils.bCustomDataChanged Then
      Call SaveCustomData()
      GlobalUtils.bCustomDataChanged = False
    End If

    If GlobalUtils.bDocPropertyChanged Then
      Call SaveDocProperties()
      GlobalUtils.bDocPropertyChanged = False
    End If

    ' The linked page is fetched under Resume Next, so a shape without a linked page, or a failing
    ' call, leaves objPage as Nothing and control falls through to the Name lookup below.
    If (Val(Node.Tag) > 0) Then
      On Error Resume Next
      objPage = GlobalUtils.objTreeShape(Node.Tag).InstanceShape.ExternallyLinkedPage()
      On Error GoTo 0
      If Err.Number > 0 Then
        Exit Sub
      End If

      ' With a linked page, the instance is selected in the scene only when GetIronCADVersion is
      ' above 3, but it is recorded as the selection in every case. Exit Sub keeps the part grids
      ' from being filled for this node.
      If (Not (objPage Is Nothing)) Then
        If (GlobalUtils.GetIronCADVersion > 3) Then
          Call GlobalUtils.objPage.SelectItem(GlobalUtils.objTreeShape(Node.Tag), EyeSelectActionType.eyeSelectActionSelect)
          GlobalUtils.objTreeShapeSelected = GlobalUtils.objTreeShape(Node.Tag)
        Else
          GlobalUtils.objTreeShapeSelected = GlobalUtils.objTreeShape(Node.Tag)
        End If

        Call Initialize.initDocProperty()
        Call Initialize.PopulateDocProperty(objPage)
        GlobalUtils.objDialogBOM.FrameDataPart.Visible = False
        GlobalUtils.objDialogBOM.FrameDocProperty.Visible = True
        Exit Sub
      End If
    End If

    ' The Name lookup yields Nothing for nodes without a shape, such as the document root, which
    ' sends control to the document-level branch further down.
    objShape = GlobalUtils.objTreeShape(Node.Name)
    If (Not (objShape Is Nothing)) Then
      If (GlobalUtils.GetIronCADVersion > 3) Then
        Call GlobalUtils.objPage.SelectItem(objShape, EyeSelectActionType.eyeSelectActionSelect)
        GlobalUtils.objTreeShapeSelected = objShape
      Else
        GlobalUtils.objTreeShapeSelected = objShape
      End If

      GlobalUtils.objDialogBOM.FrameDocProperty.Visible = False
      GlobalUtils.objDialogBOM.FrameDataPart.Visible = True

      ' Toolbar item 0 acts as an isolate toggle: when checked, every other part is hidden and the
      ' tree icons are recomputed to show the new suppression states.
      If (DirectCast(GlobalUtils.objDialogBOM.ToolbarCMD.Items(0), System.Windows.Forms.ToolStripButton).Checked) Then
        Call SuppressAllOthers()
        Call updateAssemblyTree()
      End If

      ' Both populate routines clear their dirty flag at the end, so the freshly loaded values are
      ' not saved back on the next selection.
      Call populateBOMGrid()
      Call populateCustomGrid()

      If (objShape.InstanceShape.Type = EyeShapeTypes.eyeShapeAssembly) Then
        ' The stored expansion value maps onto the combo as 0 or 2 to index 0 and anything else to
        ' index 1. SaveBOMData writes index 0 as 2 and index 1 as 1, so an unset value 0 is
        ' displayed as index 0 and saved back as 2.
        iSuppressed = GlobalUtils.getBOMAssemblyExpand(objShape)

        If (iSuppressed = 2 Or iSuppressed = 0) Then
          GlobalUtils.objDialogBOM.ComboAssemblyExpansion.SelectedIndex = 0
        Else
          GlobalUtils.objDialogBOM.ComboAssemblyExpansion.SelectedIndex = 1
        End If

        GlobalUtils.objDialogBOM.ComboAssemblyExpansion.Visible = True
        GlobalUtils.objDialogBOM.PictureAssembly.Visible = True
        ' For an assembly the BOM list is regenerated only when the dialog's enableBOM is set.
        If (GlobalUtils.objDialogBOM.enableBOM) Then
          Call displayBOM()
        End If
      ElseIf (objShape.InstanceShape.Type = EyeShapeTypes.eyeShapePart) Then
        ' Parts and all other shape types hide the expansion controls in the same way; only
        ' assemblies show them.
        GlobalUtils.objDialogBOM.ComboAssemblyExpansion.Visible = False
        GlobalUtils.objDialogBOM.PictureAssembly.Visible = False
      Else
        GlobalUtils.objDialogBOM.ComboAssemblyExpansion.Visible = False
        GlobalUtils.objDialogBOM.PictureAssembly.Visible = False
      End If

      GlobalUtils.objDialogBOM.StatusBar.Items(0).Text = ""
      ' The status bar shows the hierarchical name path of the selected instance.
      GlobalUtils.objDialogBOM.StatusBar.Items(0).Text = GlobalUtils.GetShapeNamePath(objShape.instanceShape)
    Else
      ' Document-level branch: no shape is selected, so later saves of BOM and custom data do
      ' nothing and SaveDocProperties targets the main page.
      GlobalUtils.objTreeShapeSelected = Nothing

      Call Initialize.initDocProperty()
      Call Initialize.PopulateDocProperty(GlobalUtils.objPage)
      GlobalUtils.objDialogBOM.FrameDataPart.Visible = False
      GlobalUtils.objDialogBOM.FrameDocProperty.Visible = True

      Call GlobalUtils.objPage.ClearSelectedItems()

      If (DirectCast(GlobalUtils.objDialogBOM.ToolbarCMD.Items(0), System.Windows.Forms.ToolStripButton).Checked) Then
        ' With isolation on, leaving a shape restores the suppression states recorded in
        ' GlobalUtils.arraySuppressState rather than showing everything.
        Call UnSuppressAll()
        Call updateAssemblyTree()
      End If

      ' Node ordinal 1 combined with more than one node in the tree triggers a whole-tree BOM.
      ' CInt fails if Name is not numeric, and And evaluates both operands.
      If (CInt(Node.Name) = 1 And GetTotalNodeCount(GlobalUtils.objDialogBOM.AssemblyTree.Nodes) > 1) Then
        If (GlobalUtils.objDialogBOM.enableBOM) Then
          Call displayBOM()
        End If
      End If
    End If
  End Sub

  ''' <summary>
  ''' Icons are recomputed only below the first root node; that root's own icon is left as it is.
  ''' The tree must have at least one root node.
  ''' </summary>
  Public Sub updateAssemblyTree()
    Call updateDialogAssemblyTree(GlobalUtils.objDialogBOM.AssemblyTree.Nodes(0))
    GlobalUtils.objDialogBOM.AssemblyTree.Refresh()
  End Sub


  ''' <summary>
  ''' Walks the children of Node depth-first and sets each node's normal and selected icon from its
  ''' shape type and suppression state. The parameter is reassigned locally, so the caller's node is
  ''' not moved.
  ''' </summary>
  Private Sub updateDialogAssemblyTree(ByVal Node As System.Windows.Forms.TreeNode)
    Dim objShape As Object

    Dim iIndexBmp As Short
    Dim iSuppressed As Short

    'for each shape
    Node = Node.FirstNode
    ' The guard inside the loop makes a childless node a no-op: Node stays Nothing and the Loop
    ' Until test exits.
    Do
      If (Not (Node Is Nothing)) Then
        objShape = GlobalUtils.objTreeShape(Node.Name)
        If (Not (objShape Is Nothing)) Then
          If (GlobalUtils.GetIronCADVersion > 4) Then
            ' Above version 4, visibility is read from DisplayFlag and inverted. Otherwise the
            ' Suppressed property is read. In both cases a nonzero iSuppressed means hidden:
            ' Option Strict Off turns True into -1.
            iSuppressed = Not objShape.DisplayFlag
          Else
            iSuppressed = objShape.InstanceShape.Suppressed
          End If

          ' Only nodes with Tag 0 get icon updates; linked nodes keep their icon, but their
          ' children are still visited below.
          If (Val(Node.Tag) = 0) Then
            If (objShape.InstanceShape.Type = EyeShapeTypes.eyeShapeAssembly) Then
              If (iSuppressed) Then
                iIndexBmp = ICON_ASSEMBLY_SUPPRESSED
              Else
                iIndexBmp = ICON_ASSEMBLY
              End If
              Node.ImageIndex = iIndexBmp
              Node.SelectedImageIndex = iIndexBmp

            ElseIf (objShape.InstanceShape.Type = EyeShapeTypes.eyeShapePart) Then
              ' Engineering parts have their own icon pair, separate from ordinary parts.
              If (objShape.InstanceShape.IsEngPart) Then
                If (iSuppressed) Then
                  iIndexBmp = ICON_ENG_PART_SUPPRESSED
                Else
                  iIndexBmp = ICON_ENG_PART
                End If
              Else
                If (iSuppressed) Then
                  iIndexBmp = ICON_PART_SUPPRESSED
                Else
                  iIndexBmp = ICON_PART
                End If
              End If

              Node.ImageIndex = iIndexBmp
              Node.SelectedImageIndex = iIndexBmp


            ElseIf (objShape.instanceShape.Type > 0) Then
              ' Remaining shape types with a Type above 0 get the feature icons; a Type of 0 or
              ' below leaves the icon unchanged.
              If (iSuppressed) Then
                iIndexBmp = ICON_FEATURE_SUPPRESSED
              Else
                iIndexBmp = ICON_FEATURE
              End If

              Node.ImageIndex = iIndexBmp
              Node.SelectedImageIndex = iIndexBmp
            End If
          End If


          ' Recursion happens only for nodes whose shape was found, so children under a node with
          ' no shape are not updated.
          If (Node.GetNodeCount(False) > 0) Then
            Call updateDialogAssemblyTree(Node)
          End If
        End If

        Node = Node.NextNode
      End If
    Loop Until Node Is Nothing
  End Sub

  ''' <summary>
  ''' Writes the document-property grid into the selected shape's linked page, or into the main page
  ''' when there is no selection or no linked page. Each row with a non-empty name in column 0
  ''' updates an existing property or adds a new one. Rows with an empty name are skipped, and
  ''' properties absent from the grid are left untouched.
  ''' </summary>
  Public Sub SaveDocProperties()
    Dim objDocPropertyManager As Object
    Dim iRow As Short
    Dim strPropertyName As String
    Dim strPropertyValue As String
    Dim objDocument As Object = Nothing
    Dim objShape As Object = GlobalUtils.objTreeShapeSelected

    If (Not (objShape Is Nothing)) Then
      objDocument = objShape.InstanceShape.ExternallyLinkedPage
    End If
    If (objDocument Is Nothing) Then
      objDocument = GlobalUtils.objPage
    End If

    objDocPropertyManager = objDocument.DocumentPropertyManager
    For iRow = 0 To GlobalUtils.objDialogBOM.GridDocProperty.Rows.Count - 1
      strPropertyName = GlobalUtils.GetGridTextMatrix(GlobalUtils.objDialogBOM.GridDocProperty, iRow, 0)
      If (strPropertyName <> "") Then
        strPropertyValue = GlobalUtils.GetGridTextMatrix(GlobalUtils.objDialogBOM.GridDocProperty, iRow, 1)
        If (objDocPropertyManager.PropertyExists(strPropertyName)) Then
          objDocPropertyManager.Property(strPropertyName) = strPropertyValue
        Else
          Call objDocPropertyManager.AddProperty(strPropertyName, strPropertyValue)
        End If
      End If
    Next

    ' save() runs whenever a shape is selected, even when the fallback main page was the target.
    ' With no selection, the changes stay in the open page.
    If (Not (objShape Is Nothing)) Then
      Call objDocument.save()
    End If
  End Sub

  ''' <summary>
  ''' Replaces the selected shape's custom-data collection with the rows of the custom grid. The
  ''' collection is stored on the shape under the first data-object key string and is created and
  ''' attached when missing or when reading fails.
  ''' </summary>
  Public Sub SaveCustomData()
    Dim strCustomValue As String
    Dim objTreeShape As Object = GlobalUtils.objTreeShapeSelected

    If (Not (objTreeShape Is Nothing)) Then
      ' Resume Next covers the whole body, so a failure at any step is skipped silently and the
      ' remaining steps still run.
      On Error Resume Next
      Dim objDataParametric As Object = objTreeShape.DataObject("{3DE10049-922D-11CF-AC2E-00A024581E5C}", True)
      Dim objDataParamObject As Object
      Dim iRow As Short
      Dim iCustomID As Short
      Dim strCustomName As String
      Dim objEyeTreeShape As _IEyeTreeShapeDisp

      If (objDataParametric Is Nothing Or Err.Number <> 0) Then
        objDataParametric = New CPPropCollectionClass
        ' Assigning through the typed interface variable is what stores the new collection on the
        ' shape.
        objEyeTreeShape = objTreeShape
        objEyeTreeShape.DataObject("{3DE10049-922D-11CF-AC2E-00A024581E5C}", True) = objDataParametric
      End If

      'clear the stored custom data
      For iRow = objDataParametric.Count To 1 Step -1
        ' Deleting from Count down to 1 keeps the 1-based indexes of the remaining items valid
        ' while items are removed.
        Call objDataParametric.Delete(objDataParametric.Item(iRow))
      Next

      ' Rows keep the ID held in their row data; rows without one take the running counter, which
      ' advances for every named row. For example, named rows with row data 0, 7 and 0 get IDs 1,
      ' 7 and 3.
      iCustomID = 1
      For iRow = 0 To GlobalUtils.objDialogBOM.GridCustomData.Rows.Count - 1
        strCustomName = GlobalUtils.GetGridTextMatrix(GlobalUtils.objDialogBOM.GridCustomData, iRow, 0)
        strCustomValue = GlobalUtils.GetGridTextMatrix(GlobalUtils.objDialogBOM.GridCustomData, iRow, 1)
        If (strCustomName <> "") Then
          objDataParamObject = New CPPropObjClass
          objDataParamObject.name = strCustomName
          objDataParamObject.Value = strCustomValue
          If (GlobalUtils.GetGridRowData(GlobalUtils.objDialogBOM.GridCustomData, iRow) <> 0) Then
            objDataParamObject.ID = GlobalUtils.GetGridRowData(GlobalUtils.objDialogBOM.GridCustomData, iRow)
          Else
            objDataParamObject.ID = iCustomID
          End If
          iCustomID = iCustomID + 1
          Call objDataParametric.Add(objDataParamObject)
        End If
      Next
      On Error GoTo 0
    End If
  End Sub

  ''' <summary>
  ''' Copies the BOM grid and the toolbar states into the BOM master object stored on the selected
  ''' shape under the second data-object key string, creating it when absent. Column 1 of the grid
  ''' holds the part number in row 0, the description in row 1 and the quantity in row 2.
  ''' </summary>
  Public Sub SaveBOMData()
    Dim objTreeShape As Object = GlobalUtils.objTreeShapeSelected

    If (Not (objTreeShape Is Nothing)) Then
      On Error Resume Next
      Dim objBOMMaster As Object = objTreeShape.DataObject("{3DE1004A-922D-11CF-AC2E-00A024581E5C}", True)
      If (objBOMMaster Is Nothing Or Err.Number <> 0) Then
        objBOMMaster = New CBOMMasterClass
        objTreeShape.DataObject("{3DE1004A-922D-11CF-AC2E-00A024581E5C}", False) = objBOMMaster
      End If

      If (Not (objBOMMaster Is Nothing)) Then
        objBOMMaster.Description = GlobalUtils.GetGridTextMatrix(GlobalUtils.objDialogBOM.GridBOM, 1, 1)
        objBOMMaster.partNumber = GlobalUtils.GetGridTextMatrix(GlobalUtils.objDialogBOM.GridBOM, 0, 1)

        ' Toolbar item 5 is the include-in-BOM toggle; populateBOMGrid sets it from the flag that
        ' GetBOMProperties returns.
        If (DirectCast(GlobalUtils.objDialogBOM.ToolbarBOM.Items(5), System.Windows.Forms.ToolStripButton).Checked) Then
          objBOMMaster.IncludeInBOM(objTreeShape) = True
        Else
          objBOMMaster.IncludeInBOM(objTreeShape) = False
        End If

        ' A user quantity is stored only when toolbar item 6 is checked and Val of row 2 is
        ' positive; otherwise 0 is stored, which populateBOMGrid shows as computed. For example,
        ' "3" stores 3, and "abc" or "-2" stores 0.
        If (DirectCast(GlobalUtils.objDialogBOM.ToolbarBOM.Items(6), System.Windows.Forms.ToolStripButton).Checked And Val(GlobalUtils.GetGridTextMatrix(GlobalUtils.objDialogBOM.GridBOM, 2, 1)) > 0) Then
          objBOMMaster.UserQty = Val(GlobalUtils.GetGridTextMatrix(GlobalUtils.objDialogBOM.GridBOM, 2, 1))
        Else
          objBOMMaster.UserQty = 0
        End If

        ' The expansion state is written only while the combo is visible, which SelectEntry limits
        ' to assemblies: index 0 stores 2 and index 1 stores 1.
        If (GlobalUtils.objDialogBOM.ComboAssemblyExpansion.Visible) Then
          If (GlobalUtils.objDialogBOM.ComboAssemblyExpansion.SelectedIndex = 0) Then
            objBOMMaster.AssemblyState = 2
          Else
            objBOMMaster.AssemblyState = 1
          End If
        End If
      End If
      On Error GoTo 0
    End If
  End Sub

  ''' <summary>
  ''' Returns the AssemblyState of the shape's BOM master, attaching a new master when none exists,
  ''' and 0 when no master is available. Callers treat 1 as meaning the assembly is expanded into
  ''' its children.
  ''' </summary>
  Private Function GetAssemblyState(ByVal objTreeShape As Object) As Integer
    Dim objBOMMaster As Object
    GetAssemblyState = 0

    objBOMMaster = objTreeShape.DataObject("{3DE1004A-922D-11CF-AC2E-00A024581E5C}", True)
    If (objBOMMaster Is Nothing Or Err.Number <> 0) Then
      objBOMMaster = New CBOMMasterClass
      objTreeShape.DataObject("{3DE1004A-922D-11CF-AC2E-00A024581E5C}", False) = objBOMMaster
    End If

    If (Not (objBOMMaster Is Nothing)) Then
      GetAssemblyState = objBOMMaster.AssemblyState
    End If
  End Function

  ''' <summary>
  ''' Recursively appends rows to GridBomList for the parts and assemblies below Node. Columns 0 to
  ''' nbMaxCodePart-1 hold one part-code column per indent level, nbMaxCodePart holds the quantity
  ''' and nbMaxCodePart+1 the description, with custom columns after. iStartRow limits where an
  ''' existing matching code is searched for.
  ''' </summary>
  Private Sub elaborateBOM(ByVal Node As System.Windows.Forms.TreeNode, ByVal iIndexLevel As Short, ByVal iStartRow As Short)
    Dim objShape As Object
    Dim bSuppressed As Boolean
    Dim strBOMPartCode As String = String.Empty
    Dim strBOMPartDescr As String = String.Empty
    Dim dQty As Double
    Dim iRow As Short
    Dim nbMaxCodePart As Short

    nbMaxCodePart = GlobalUtils.getCodePartLevel()

    'for each shape
    Node = Node.FirstNode
    ' Per-node values are reset at the start of each pass so that properties from the previous
    ' sibling never carry over.
    Do
      If (Not (Node Is Nothing)) Then
        strBOMPartCode = String.Empty
        strBOMPartDescr = String.Empty
        bSuppressed = False
        dQty = 0#

        If (Val(Node.Tag) = 0) Then
          objShape = GlobalUtils.objTreeShape(Node.Name)
          If ((Not (objShape Is Nothing)) AndAlso (objShape.InstanceShape.Type = EyeShapeTypes.eyeShapePart Or objShape.InstanceShape.Type = EyeShapeTypes.eyeShapeAssembly)) Then
            Call GlobalUtils.GetBOMProperties(objShape, strBOMPartDescr, strBOMPartCode, bSuppressed, dQty)

            Dim displayFlag As Boolean
            If (GlobalUtils.GetIronCADVersion > 4) Then
              ' Despite its name, displayFlag is True when the shape is hidden, in both version
              ' branches.
              displayFlag = Not objShape.DisplayFlag
            Else
              displayFlag = objShape.InstanceShape.Suppressed
            End If

            ' In parts-only mode an expanded assembly (state 1) gets no row of its own, and its
            ' children are flattened into the same level by the recursion below.
            If (GlobalUtils.objDialogBOM.TypeOfBOMList = BOMTYPE_ONLYPARTS And objShape.InstanceShape.Type = EyeShapeTypes.eyeShapeAssembly) Then
              If (GetAssemblyState(objShape) = 1) Then
                bSuppressed = False
              End If
            End If

            ' A row is produced only when the GetBOMProperties flag (shown as include-in-BOM) is
            ' set and the shape is visible.
            If (bSuppressed And Not displayFlag) Then
              ' A level deeper than the existing code columns inserts a new code column at that
              ' level. nbMaxCodePart is then re-read so that the quantity and description indexes
              ' follow the shift. For example, with one code column, a level-1 entry inserts
              ' column 1, which pushes the quantity to column 2.
              If (iIndexLevel > (nbMaxCodePart - 1)) Then
                Call GlobalUtils.objDialogBOM.GridBomList.Columns.Insert(iIndexLevel, New System.Windows.Forms.DataGridViewTextBoxColumn)
                Call GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridBomList, 0, iIndexLevel, My.Resources.IDS_DN_BOMPARTNUMBER)
                Call GlobalUtils.SetGridColumnAlignment(GlobalUtils.objDialogBOM.GridBomList, iIndexLevel, DataGridViewContentAlignment.MiddleLeft)
                GlobalUtils.objDialogBOM.GridBomList.Columns(iIndexLevel).DisplayIndex = iIndexLevel
              End If

              nbMaxCodePart = GlobalUtils.getCodePartLevel()
              If (strBOMPartCode <> "") Then
                iRow = GlobalUtils.findCodePartInBomList(strBOMPartCode, iIndexLevel, iStartRow)
                ' A code already present from iStartRow onward adds 1 to that row's quantity, not
                ' dQty, so repeats merge into one line.
                If (iRow > 0) Then
                  Call GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridBomList, iRow, nbMaxCodePart, Val(GlobalUtils.GetGridTextMatrix(GlobalUtils.objDialogBOM.GridBomList, iRow, nbMaxCodePart)) + 1)
                Else
                  ' The current last row is filled and a fresh row is appended after it, so the
                  ' grid always ends with a blank row that sumColumns later uses for totals. The
                  ' quantity falls back to 1 when dQty is not positive.
                  iRow = GlobalUtils.objDialogBOM.GridBomList.Rows.Count - 1
                  Call GlobalUtils.objDialogBOM.GridBomList.Rows.Add()
                  Call GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridBomList, iRow, iIndexLevel, strBOMPartCode)
                  If (dQty > 0) Then
                    Call GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridBomList, iRow, nbMaxCodePart, dQty)
                  Else
                    Call GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridBomList, iRow, nbMaxCodePart, 1)
                  End If
                  Call GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridBomList, iRow, nbMaxCodePart + 1, strBOMPartDescr)
                  If (GlobalUtils.objDialogBOM.ShowCustomDataInBOMList) Then
                    Call addCustomsDataToBom(objShape, iRow, 1)
                  End If
                  ' The node ordinal stored as row data lets selectPartUsingBOM map a BOM row back
                  ' to its tree node.
                  Call GlobalUtils.SetGridRowData(GlobalUtils.objDialogBOM.GridBomList, iRow, Node.Name)
                End If
              Else
                ' Entries without a part code are never merged; each one gets its own row.
                iRow = GlobalUtils.objDialogBOM.GridBomList.Rows.Count - 1
                Call GlobalUtils.objDialogBOM.GridBomList.Rows.Add()
                Call GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridBomList, iRow, iIndexLevel, strBOMPartCode)
                If (dQty > 0) Then
                  Call GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridBomList, iRow, nbMaxCodePart, dQty)
                Else
                  Call GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridBomList, iRow, nbMaxCodePart, 1)
                End If
                Call GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridBomList, iRow, nbMaxCodePart + 1, strBOMPartDescr)
                If (GlobalUtils.objDialogBOM.ShowCustomDataInBOMList) Then
                  Call addCustomsDataToBom(objShape, iRow, 1)
                End If
                Call GlobalUtils.SetGridRowData(GlobalUtils.objDialogBOM.GridBomList, iRow, Node.Name)
              End If
            End If
          End If

          ' Children are visited only for Tag-0 nodes. In indented mode iRow is passed as the
          ' start row and still holds the row last added or matched in this call, or 0 if none.
          If (Node.GetNodeCount(False) > 0) Then
            If (GlobalUtils.objDialogBOM.TypeOfBOMList = BOMTYPE_INDENTLIST) Then
              Call elaborateBOM(Node, iIndexLevel + 1, iRow)
            ElseIf (GlobalUtils.objDialogBOM.TypeOfBOMList = BOMTYPE_ONLYPARTS) Then
              If (GetAssemblyState(objShape) = 1) Then
                ' In parts-only mode only expanded assemblies are descended into, at the same
                ' level and searching from row 0. Assemblies in any other state appear as a single
                ' row.
                Call elaborateBOM(Node, iIndexLevel, 0)
              End If
            End If
          End If
        End If

        Node = Node.NextNode
      End If
    Loop Until Node Is Nothing
  End Sub


  ''' <summary>
  ''' Same walk as elaborateBOM, but for shapes that are neither parts nor assemblies, with
  ''' feature-code columns. An entry is listed only when GetBOMProperties succeeds and its flag is
  ''' set. Custom data is always added, and children of every node are visited; parts-only mode
  ''' flattens them without any assembly-state check.
  ''' </summary>
  Public Sub elaborateBOMFeatures(ByVal Node As System.Windows.Forms.TreeNode, ByVal iIndexLevel As Short, ByVal iStartRow As Short)
    Dim objShape As Object
    Dim strBOMPartCode As String = String.Empty
    Dim strBOMPartDescr As String = String.Empty
    Dim iRow As Short
    Dim dQty As Double
    Dim nbMaxCodePart As Short
    Dim bSuppressed As Boolean

    nbMaxCodePart = GlobalUtils.getCodePartLevel()

    'for each feature
    Node = Node.FirstNode
    Do
      If (Not (Node Is Nothing)) Then
        objShape = GlobalUtils.objTreeShape(Node.Name)
        If ((Not (objShape Is Nothing)) AndAlso (objShape.InstanceShape.Type <> EyeShapeTypes.eyeShapePart And objShape.InstanceShape.Type <> EyeShapeTypes.eyeShapeAssembly)) Then
          If (GlobalUtils.GetBOMProperties(objShape, strBOMPartDescr, strBOMPartCode, bSuppressed, dQty)) Then
            If (bSuppressed) Then
              If (iIndexLevel > (nbMaxCodePart - 1)) Then
                Call GlobalUtils.objDialogBOM.GridBomList.Columns.Insert(iIndexLevel, New System.Windows.Forms.DataGridViewTextBoxColumn)
                Call GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridBomList, 0, iIndexLevel, My.Resources.IDS_DN_BOMLAVCODE)
                GlobalUtils.objDialogBOM.GridBomList.Columns(iIndexLevel).DisplayIndex = iIndexLevel
              End If

              nbMaxCodePart = GlobalUtils.getCodePartLevel()

              ' Unlike elaborateBOM, the code is always looked up here, so entries with an empty
              ' code can merge with one another.
              iRow = GlobalUtils.findCodePartInBomList(strBOMPartCode, iIndexLevel, iStartRow)
              If (iRow > 0) Then
                Call GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridBomList, iRow, nbMaxCodePart, Val(GlobalUtils.GetGridTextMatrix(GlobalUtils.objDialogBOM.GridBomList, iRow, nbMaxCodePart)) + 1)
              Else
                iRow = GlobalUtils.objDialogBOM.GridBomList.Rows.Count - 1
                Call GlobalUtils.objDialogBOM.GridBomList.Rows.Add()
                Call GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridBomList, iRow, iIndexLevel, strBOMPartCode)
                If (dQty > 0) Then
                  Call GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridBomList, iRow, nbMaxCodePart, dQty)
                Else
                  Call GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridBomList, iRow, nbMaxCodePart, 1)
                End If
                Call GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridBomList, iRow, nbMaxCodePart + 1, strBOMPartDescr)
                Call addCustomsDataToBom(objShape, iRow, 1)
                Call GlobalUtils.SetGridRowData(GlobalUtils.objDialogBOM.GridBomList, iRow, Node.Name)
              End If
            End If
          End If
        End If

        If (Node.GetNodeCount(False) > 0) Then
          If (GlobalUtils.objDialogBOM.TypeOfBOMList = BOMTYPE_INDENTLIST) Then
            Call elaborateBOMFeatures(Node, iIndexLevel + 1, iRow)
          ElseIf (GlobalUtils.objDialogBOM.TypeOfBOMList = BOMTYPE_ONLYPARTS) Then
            Call elaborateBOMFeatures(Node, iIndexLevel, 0)
          End If
        End If

        Node = Node.NextNode
      End If
    Loop Until Node Is Nothing
  End Sub

  ''' <summary>
  ''' Sizes one column, or every column when colNumber is -1, from its longest cell text, header row
  ''' included. The width is (3 + 14 × length × font size in points) / 15; for example, 10
  ''' characters at 8.25 pt gives 82.5, so (3 + 1155) / 15 = 77.2, and an empty column gives 0.2.
  ''' </summary>
  Public Sub adjustColumns(ByVal colNumber As Short)
    Dim iRow As Short
    Dim iCol As Short
    Dim iMaxDim As Short
    Dim dLen As Double
    Dim dMaxLen As Double

    If (colNumber = -1) Then
      For iCol = 0 To GlobalUtils.objDialogBOM.GridBomList.ColumnCount - 1
        dMaxLen = 0
        For iRow = 0 To GlobalUtils.objDialogBOM.GridBomList.Rows.Count - 1
          iMaxDim = Len(GlobalUtils.GetGridTextMatrix(GlobalUtils.objDialogBOM.GridBomList, iRow, iCol))
          dLen = Len(GlobalUtils.GetGridTextMatrix(GlobalUtils.objDialogBOM.GridBomList, iRow, iCol)) * GlobalUtils.objDialogBOM.GridBomList.Font.SizeInPoints
          If (dLen > dMaxLen) Then
            dMaxLen = dLen
          End If
        Next

        Call GlobalUtils.SetGridColumnWidth(GlobalUtils.objDialogBOM.GridBomList, iCol, (3 + 14 * dMaxLen) / 15)
      Next
    Else
      dMaxLen = 0
      For iRow = 0 To GlobalUtils.objDialogBOM.GridBomList.Rows.Count - 1
        dLen = Len(GlobalUtils.GetGridTextMatrix(GlobalUtils.objDialogBOM.GridBomList, iRow, colNumber)) * GlobalUtils.objDialogBOM.GridBomList.Font.SizeInPoints
        If (dLen > dMaxLen) Then
          dMaxLen = dLen
        End If
      Next

      Call GlobalUtils.SetGridColumnWidth(GlobalUtils.objDialogBOM.GridBomList, colNumber, (3 + 14 * dMaxLen) / 15)
    End If

    ' Totals are recomputed after every resize while the sum menu item is checked.
    If (GlobalUtils.objDialogBOM.MenuSumColumn.Checked) Then
      Call sumColumns()
    End If
  End Sub

  ''' <summary>
  ''' Adds each custom property of the shape to row iRow, reading properties from index 1 until
  ''' GetCustomProperties fails. A name that already has a column reuses it; any other name appends
  ''' a left-aligned column whose header in row 0 is the name. The search starts after column
  ''' iCol-1, and a result of 0 means no matching column.
  ''' </summary>
  Private Sub addCustomsDataToBom(ByVal treeShape As Object, ByVal iRow As Short, ByVal iCol As Short)
    Dim iIndex As Short
    Dim bSuccess As Boolean
    Dim strCustomName As String = String.Empty
    Dim strCustomValue As String = String.Empty
    Dim iCustomID As Integer
    Dim iCol2 As Short

    iIndex = 1
    Do
      bSuccess = GlobalUtils.GetCustomProperties(treeShape, iIndex, strCustomName, strCustomValue, iCustomID, 0)
      If (bSuccess) Then
        iCol2 = GlobalUtils.findCustomNameInBomList(strCustomName, iCol - 1)
        If (iCol2 > 0) Then
          Call GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridBomList, iRow, iCol2, strCustomValue)
        Else
          Call GlobalUtils.objDialogBOM.GridBomList.Columns.Add(New System.Windows.Forms.DataGridViewTextBoxColumn)
          Call GlobalUtils.SetGridColumnAlignment(GlobalUtils.objDialogBOM.GridBomList, GlobalUtils.objDialogBOM.GridBomList.ColumnCount - 1, DataGridViewContentAlignment.MiddleLeft)

          Call GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridBomList, 0, GlobalUtils.objDialogBOM.GridBomList.ColumnCount - 1, strCustomName)
          Call GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridBomList, iRow, GlobalUtils.objDialogBOM.GridBomList.ColumnCount - 1, strCustomValue)
        End If
      End If

      ' The loop stops at the first index that fails, so properties after a gap are not read.
      iIndex = iIndex + 1
    Loop While (bSuccess)
  End Sub

  ''' <summary>
  ''' Adds position, diameter and height cells for cut features only. Circle, cone and sphere shapes
  ''' are read through their revolve definition and extrude shapes through their extrude definition;
  ''' every other type exits at once.
  ''' </summary>
  Private Sub addXYZPosToBom(ByVal treeShape As Object, ByVal iRow As Short, ByVal iCol As Short)
    Dim dPosX As Double
    Dim dPosY As Double
    Dim dPosZ As Double
    Dim dSizeX As Double
    Dim dSizeY As Double
    Dim dSizeZ As Double
    Dim dDiam As Double
    Dim iCol2 As Short
    Dim objHole As Object
    Dim strHoleCode As String = String.Empty


    If (treeShape.InstanceShape.Type = EyeShapeTypes.eyeShapeCircle Or treeShape.InstanceShape.Type = EyeShapeTypes.eyeShapeCone Or treeShape.InstanceShape.Type = EyeShapeTypes.eyeShapeSphere) Then
      objHole = treeShape.InstanceShape.Components(EyeShapeComponentTypes.eyeShapeRevolveDefinition).Item(1)
    ElseIf (treeShape.InstanceShape.Type = EyeShapeTypes.eyeShapeExtrude) Then
      objHole = treeShape.InstanceShape.Components(EyeShapeComponentTypes.eyeShapeExtrudeDefinition).Item(1)
    Else
      GoTo quit_sub
    End If

    If (objHole.Variable(EyeSolidComponentVariables.eyeSolidOperation).Value = EyeShapeOperationTypes.eyeShapeCut) Then
      Call GlobalUtils.GetShapePosition(treeShape.InstanceShape, dPosX, dPosY, dPosZ)
      Call GlobalUtils.GetShapeSizebox(treeShape.instanceShape, dSizeX, dSizeY, dSizeZ)

      ' A hole code takes priority. Without one, the diameter rounded to the application's
      ' DialogPrecision is used when positive; otherwise the Diam. cell is left empty.
      Call GlobalUtils.GetHoleCode(treeShape.instanceShape, strHoleCode)
      If (strHoleCode = "") Then
        Call GlobalUtils.GetShapeDiam(treeShape.instanceShape, dDiam)
        If (dDiam > 0) Then
          strHoleCode = Trim(Math.Round(dDiam, GlobalUtils.objPage.Application.DialogPrecision))
        End If
      End If

      ' Each of the five headers (Pos. X, Pos. Y, Pos. Z, Diam., H) is found or appended like
      ' custom columns. Values are rounded to DialogPrecision and implicitly turned into text; for
      ' example, 12.34567 at precision 2 becomes "12.35".
      iCol2 = GlobalUtils.findCustomNameInBomList("Pos. X", iCol - 1)
      If (iCol2 > 0) Then
        Call GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridBomList, iRow, iCol2, Trim(Math.Round(dPosX, GlobalUtils.objPage.Application.DialogPrecision)))
      Else
        Call GlobalUtils.objDialogBOM.GridBomList.Columns.Add(New System.Windows.Forms.DataGridViewTextBoxColumn)
        Call GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridBomList, 0, GlobalUtils.objDialogBOM.GridBomList.ColumnCount - 1, "Pos. X")
        Call GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridBomList, iRow, GlobalUtils.objDialogBOM.GridBomList.ColumnCount - 1, Trim(Math.Round(dPosX, GlobalUtils.objPage.Application.DialogPrecision)))
      End If

      iCol2 = GlobalUtils.findCustomNameInBomList("Pos. Y", iCol - 1)
      If (iCol2 > 0) Then
        Call GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridBomList, iRow, iCol2, Trim(Math.Round(dPosY, GlobalUtils.objPage.Application.DialogPrecision)))
      Else
        Call GlobalUtils.objDialogBOM.GridBomList.Columns.Add(New System.Windows.Forms.DataGridViewTextBoxColumn)
        Call GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridBomList, 0, GlobalUtils.objDialogBOM.GridBomList.ColumnCount - 1, "Pos. Y")
        Call GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridBomList, iRow, GlobalUtils.objDialogBOM.GridBomList.ColumnCount - 1, Trim(Math.Round(dPosY, GlobalUtils.objPage.Application.DialogPrecision)))
      End If

      iCol2 = GlobalUtils.findCustomNameInBomList("Pos. Z", iCol - 1)
      If (iCol2 > 0) Then
        Call GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridBomList, iRow, iCol2, Trim(Math.Round(dPosZ, GlobalUtils.objPage.Application.DialogPrecision)))
      Else
        Call GlobalUtils.objDialogBOM.GridBomList.Columns.Add(New System.Windows.Forms.DataGridViewTextBoxColumn)
        Call GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridBomList, 0, GlobalUtils.objDialogBOM.GridBomList.ColumnCount - 1, "Pos. Z")
        Call GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridBomList, iRow, GlobalUtils.objDialogBOM.GridBomList.ColumnCount - 1, Trim(Math.Round(dPosZ, GlobalUtils.objPage.Application.DialogPrecision)))
      End If


      iCol2 = GlobalUtils.findCustomNameInBomList("Diam.", iCol - 1)
      If (iCol2 > 0) Then
        Call GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridBomList, iRow, iCol2, strHoleCode)
      Else
        Call GlobalUtils.objDialogBOM.GridBomList.Columns.Add(New System.Windows.Forms.DataGridViewTextBoxColumn)
        ' Only the Diam. column is right-aligned when it is created.
        Call GlobalUtils.SetGridColumnAlignment(GlobalUtils.objDialogBOM.GridBomList, GlobalUtils.objDialogBOM.GridBomList.ColumnCount - 1, DataGridViewContentAlignment.MiddleRight)
        Call GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridBomList, 0, GlobalUtils.objDialogBOM.GridBomList.ColumnCount - 1, "Diam.")
        Call GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridBomList, iRow, GlobalUtils.objDialogBOM.GridBomList.ColumnCount - 1, strHoleCode)
      End If

      iCol2 = GlobalUtils.findCustomNameInBomList("H", iCol - 1)
      If (iCol2 > 0) Then
        ' H is filled from the Z extent of the size box.
        Call GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridBomList, iRow, iCol2, Trim(Math.Round(dSizeZ, GlobalUtils.objPage.Application.DialogPrecision)))
      Else
        Call GlobalUtils.objDialogBOM.GridBomList.Columns.Add(New System.Windows.Forms.DataGridViewTextBoxColumn)
        Call GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridBomList, 0, GlobalUtils.objDialogBOM.GridBomList.ColumnCount - 1, "H")
        Call GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridBomList, iRow, GlobalUtils.objDialogBOM.GridBomList.ColumnCount - 1, Trim(Math.Round(dSizeZ, GlobalUtils.objPage.Application.DialogPrecision)))
      End If
    End If

quit_sub:
  End Sub

  Private Sub populateCustomGrid()
    Dim iRow As Short
    Dim iCustomRow As Short
    Dim objTreeShape As Object
    Dim objDataParametric As Object
    Dim objDataParamObject As Object

    'clear custom grid
    For iRow = 0 To GlobalUtils.objDialogBOM.GridCustomData.Rows.Count - 1
      ' Every row's name and value cells are blanked first, so a shape with fewer properties
      ' leaves no stale rows from the previous selection.
      Call GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridCustomData, iRow, 0, "")
      Call GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridCustomData, iRow, 1, "")
    Next

    objDataParamObject = Nothing
    objTreeShape = GlobalUtils.objTreeShapeSelected
    If (Not (objTreeShape Is Nothing)) Then
      On Error Resume Next
      objDataParametric = objTreeShape.DataObject("{3DE10049-922D-11CF-AC2E-00A024581E5C}", True)
      If (Not (objDataParametric Is Nothing) And Err.Number = 0) Then

        ' Items are written to consecutive grid rows from 0 while the 1-based item index stays
        ' below the grid's row count minus one.
        iCustomRow = 0
        For iRow = 1 To objDataParametric.Count
          Dim StoreAsCustom As Boolean

          If objDataParamObject Is Nothing Then
            StoreAsCustom = True
          ElseIf objDataParamObject.ID > -1000 Then
            StoreAsCustom = True
          Else
            StoreAsCustom = False
          End If

          If StoreAsCustom Then
            If (iRow < GlobalUtils.objDialogBOM.GridCustomData.Rows.Count - 1) Then
              objDataParamObject = objDataParametric.Item(iRow)
              Call GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridCustomData, iCustomRow, 0, objDataParamObject.name)
              Call GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridCustomData, iCustomRow, 1, objDataParamObject.Value)
              ' The item's ID goes into the row data, so that SaveCustomData can keep the same ID
              ' when rewriting the collection.
              Call GlobalUtils.SetGridRowData(GlobalUtils.objDialogBOM.GridCustomData, iCustomRow, objDataParamObject.ID)
              iCustomRow = iCustomRow + 1
            End If
          End If
        Next
      End If
      On Error GoTo 0
    End If

    ' The flag is reset after loading, so the values just shown do not count as a pending edit.
    GlobalUtils.bCustomDataChanged = False
  End Sub

  ''' <summary>
  ''' Fills the BOM grid and toolbar items 5 and 6 from the selected shape's BOM properties. The
  ''' part number and description cells are cleared first; when GetBOMProperties fails, the grid
  ''' defaults to included and editable.
  ''' </summary>
  Private Sub populateBOMGrid()
    Dim objShape As Object
    Dim strBOMPartCode As String = String.Empty
    Dim strBOMPartDescr As String = String.Empty
    Dim bSuppressed As Boolean
    Dim dQty As Double

    Call GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridBOM, 0, 1, "")
    Call GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridBOM, 1, 1, "")

    objShape = GlobalUtils.objTreeShapeSelected
    If (Not (objShape Is Nothing)) Then
      If (GlobalUtils.GetBOMProperties(objShape, strBOMPartDescr, strBOMPartCode, bSuppressed, dQty)) Then
        Call GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridBOM, 1, 1, strBOMPartDescr)
        Call GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridBOM, 0, 1, strBOMPartCode)

        ' The include flag also enables the quantity toggle and the grid, and switches between two
        ' OLE system colours, one for the enabled state and one for the disabled state.
        If (bSuppressed) Then
          DirectCast(GlobalUtils.objDialogBOM.ToolbarBOM.Items(5), System.Windows.Forms.ToolStripButton).Checked = True
          GlobalUtils.objDialogBOM.ToolbarBOM.Items(6).Enabled = True
          GlobalUtils.objDialogBOM.GridBOM.Enabled = True
          GlobalUtils.objDialogBOM.GridBOM.BackColor = GlobalUtils.FromOleColor(&H80000005)
        Else
          DirectCast(GlobalUtils.objDialogBOM.ToolbarBOM.Items(5), System.Windows.Forms.ToolStripButton).Checked = False
          GlobalUtils.objDialogBOM.ToolbarBOM.Items(6).Enabled = False
          GlobalUtils.objDialogBOM.GridBOM.Enabled = False
          GlobalUtils.objDialogBOM.GridBOM.BackColor = GlobalUtils.FromOleColor(&H8000000F)
        End If

        If (dQty > 0) Then
          DirectCast(GlobalUtils.objDialogBOM.ToolbarBOM.Items(6), System.Windows.Forms.ToolStripButton).Checked = True
          ' A stored quantity shows only its integer part: Int drops the fraction and Trim removes
          ' the leading space that Str adds, so 2.7 becomes "2".
          Call GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridBOM, 2, 1, Trim(Str((Int(dQty)))))
        Else
          DirectCast(GlobalUtils.objDialogBOM.ToolbarBOM.Items(6), System.Windows.Forms.ToolStripButton).Checked = False
          Call GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridBOM, 2, 1, My.Resources.IDS_DN_BOMCOMPUTED)
        End If
      Else
        DirectCast(GlobalUtils.objDialogBOM.ToolbarBOM.Items(5), System.Windows.Forms.ToolStripButton).Checked = True
        GlobalUtils.objDialogBOM.ToolbarBOM.Items(6).Enabled = True
        GlobalUtils.objDialogBOM.GridBOM.Enabled = True
        GlobalUtils.objDialogBOM.GridBOM.BackColor = GlobalUtils.FromOleColor(&H80000005)
      End If
    End If
    GlobalUtils.bBOMDataChanged = False
  End Sub

  ''' <summary>
  ''' Isolates the selection: every part in the scene is hidden, and then the parts under a selected
  ''' assembly, or the selected part itself, are shown again. Nothing happens while
  ''' areThereUnfoldeedParts reports true or when there is no selection.
  ''' </summary>
  Public Sub SuppressAllOthers()
    Dim objShape As Object

    If (Not (GlobalUtils.areThereUnfoldeedParts)) Then
      objShape = GlobalUtils.objTreeShapeSelected
      If (Not (objShape Is Nothing)) Then
        Call traverseAssembly(GlobalUtils.objPage.shape.ChildShapes, True)
        If (objShape.InstanceShape.Type = EyeShapeTypes.eyeShapeAssembly) Then
          Call traverseAssembly(objShape.ChildShapes, False)
        Else
          ' Parts whose name starts with "Unfolded" (compared in upper case) are never made
          ' visible here.
          Dim tName = UCase(objShape.InstanceShape.name)
          If Left(tName, 8) <> UCase("Unfolded") Then
            If (GlobalUtils.GetIronCADVersion > 4) Then
              objShape.DisplayFlag = True
            Else
              objShape.InstanceShape.Suppressed = False
            End If
          End If
        End If
        Call GlobalUtils.objPage.Update()
      End If
    End If
  End Sub

  ''' <summary>
  ''' Restores each shape's stored state from arraySuppressState in depth-first order, starting at
  ''' index 1, then redraws the page.
  ''' </summary>
  Public Sub UnSuppressAll()
    Call traverseSceneResettingSuppressedState(GlobalUtils.objPage.shape.ChildShapes, 1)
    Call GlobalUtils.objPage.Update()
  End Sub


  ''' <summary>
  ''' Renames the selected shape's instance; does nothing when there is no selection.
  ''' </summary>
  Sub changeNameToPart(ByVal strNewName As String)
    Dim objShape As Object

    objShape = GlobalUtils.objTreeShapeSelected
    If (Not (objShape Is Nothing)) Then
      objShape.InstanceShape.name = strNewName
    End If
  End Sub


  ''' <summary>
  ''' index is ByRef so the counter keeps advancing across recursive calls, in preorder. For
  ''' example, A with children A1 and A2, followed by B, reads slots 1, 2, 3 and 4. The array must
  ''' have been filled in this same order for the current scene.
  ''' </summary>
  Public Sub traverseSceneResettingSuppressedState(ByVal pChildShapes As Object, ByRef index As Short)
    Dim iShape As Short
    Dim iMaxShape As Short

    If (Not (pChildShapes Is Nothing)) Then
      iMaxShape = pChildShapes.Count
      For iShape = 1 To iMaxShape
        If (GlobalUtils.GetIronCADVersion > 4) Then
          pChildShapes.Item(iShape).DisplayFlag = GlobalUtils.arraySuppressState(index)
        Else
          pChildShapes.Item(iShape).InstanceShape.Suppressed = GlobalUtils.arraySuppressState(index)
        End If
        index = index + 1
        Call traverseSceneResettingSuppressedState(pChildShapes.Item(iShape).ChildShapes, index)
      Next
    End If
  End Sub

  ''' <summary>
  ''' Sets every part in the subtree hidden when bSuppress is True and shown when it is False,
  ''' skipping names that start with "Unfolded". The part that is the Parent of the selected shape
  ''' is always shown. Children of every shape, not only parts, are visited.
  ''' </summary>
  Private Sub traverseAssembly(ByVal pChildShapes As Object, ByVal bSuppress As Boolean)
    Dim iShape As Short
    Dim iMaxShape As Short
    Dim Name As Object

    If (Not (pChildShapes Is Nothing)) Then
      iMaxShape = pChildShapes.Count
      For iShape = 1 To iMaxShape
        If (pChildShapes.Item(iShape).InstanceShape.Type = EyeShapeTypes.eyeShapePart) Then
          Name = UCase(pChildShapes.Item(iShape).InstanceShape.name)
          If Left(Name, 8) <> UCase("Unfolded") Then
            If (GlobalUtils.objTreeShapeSelected.Parent IsNot pChildShapes.Item(iShape)) Then
              If (GlobalUtils.GetIronCADVersion > 4) Then
                pChildShapes.Item(iShape).DisplayFlag = Not bSuppress
              Else
                pChildShapes.Item(iShape).InstanceShape.Suppressed = bSuppress
              End If
            Else
              If (GlobalUtils.GetIronCADVersion > 4) Then
                pChildShapes.Item(iShape).DisplayFlag = True
              Else
                pChildShapes.Item(iShape).InstanceShape.Suppressed = False
              End If
            End If
          End If
        End If
        Call traverseAssembly(pChildShapes.Item(iShape).ChildShapes, bSuppress)
      Next
    End If
  End Sub

  ''' <summary>
  ''' Proposes a default export name and passes whatever file name the dialog then holds to
  ''' exportBOMList. A saved page drops its last four characters and adds "BOM.xls", so "gear.abc"
  ''' becomes "gearBOM.xls"; an unsaved page uses its name plus "BOM.xls".
  ''' </summary>
  Public Sub exportBOM()
    Dim strFileName As String
    Dim iLen As String

    GlobalUtils.objDialogBOM.ComDlgSave.Filter = My.Resources.IDS_DN_SAVE_FILE_FILTER
    GlobalUtils.objDialogBOM.ComDlgSave.FilterIndex = 1

    strFileName = GlobalUtils.objPage.FullName
    If (strFileName = "") Then
      strFileName = GlobalUtils.objPage.name + "BOM.xls"
    Else
      iLen = Len(strFileName)
      strFileName = Mid(strFileName, 1, iLen - 4)
      strFileName = strFileName + "BOM.xls"
    End If

    GlobalUtils.objDialogBOM.ComDlgSave.FileName = strFileName
    GlobalUtils.objDialogBOM.ComDlgSave.ShowDialog()
    strFileName = GlobalUtils.objDialogBOM.ComDlgSave.FileName
    If (strFileName <> "") Then
      Call exportBOMList(strFileName)
    End If
  End Sub

  ''' <summary>
  ''' Writes every grid row, header and last row included, as one line of text with a tab after each
  ''' cell, so each line ends with a tab. Any error shows a message box and closes the file.
  ''' </summary>
  Private Sub exportBOMList(ByVal fileName As String)
    On Error GoTo error_export

    Dim iRow As Short
    Dim iCol As Short
    Dim iFileHandle As Short

    iFileHandle = FreeFile()
    FileOpen(iFileHandle, fileName, OpenMode.Output)
    For iRow = 0 To GlobalUtils.objDialogBOM.GridBomList.Rows.Count - 1
      For iCol = 0 To GlobalUtils.objDialogBOM.GridBomList.ColumnCount - 1
        Print(iFileHandle, GlobalUtils.GetGridTextMatrix(GlobalUtils.objDialogBOM.GridBomList, iRow, iCol) & Chr(9))
      Next
      PrintLine(iFileHandle)
    Next
    FileClose(iFileHandle)
    Exit Sub

error_export:
    MsgBox("Error " & Str(Err.Number) & " " & ErrorToString() & vbCrLf & "in exportBOM", MsgBoxStyle.Critical)
    FileClose(iFileHandle)
    On Error GoTo 0
  End Sub

  ''' <summary>
  ''' The current row's data is the tree-node ordinal written by elaborateBOM. Rows without one give
  ''' 0 and are ignored. Selecting through SelectEntry also saves any pending edits.
  ''' </summary>
  Public Sub selectPartUsingBOM()
    Dim iIndex As Short
    Dim objNode As System.Windows.Forms.TreeNode

    iIndex = GlobalUtils.GetGridRowData(GlobalUtils.objDialogBOM.GridBomList, GlobalUtils.objDialogBOM.GridBomList.CurrentCell.RowIndex)
    If (iIndex > 0) Then
      GlobalUtils.objDialogBOM.AssemblyTree.Focus()

      objNode = UIHelper.GetTreeNodeByOrder(iIndex)
      GlobalUtils.objDialogBOM.AssemblyTree.SelectedNode = objNode

      Call UIHelper.SelectEntry(objNode)
    End If
  End Sub

  ''' <summary>
  ''' Scans ordinals after the selected node up to the total node count, treating node names as
  ''' consecutive ordinals. The first shape with the same part code whose node has Tag 0 is
  ''' selected. Returns its ordinal, or 0 when the code is empty or nothing matches; the scan does
  ''' not wrap around.
  ''' </summary>
  Public Function selectNextPartLikeThis(ByVal partCode As String) As Short
    Dim objShape As Object
    Dim objNode As System.Windows.Forms.TreeNode
    Dim iIndex As Short
    Dim strBOMPartCode As String = String.Empty

    selectNextPartLikeThis = 0

    If (partCode <> "") Then
      For iIndex = (CInt(GlobalUtils.objDialogBOM.AssemblyTree.SelectedNode.Name) + 1) To UIHelper.GetTotalNodeCount(GlobalUtils.objDialogBOM.AssemblyTree.Nodes)
        objShape = GlobalUtils.objTreeShape(iIndex)
        If (Not (objShape Is Nothing)) Then
          ' Literal arguments fill the outputs this search does not need; only the part code is
          ' compared.
          If (GlobalUtils.GetBOMProperties(objShape, "", strBOMPartCode, False, 0)) Then
            If (strBOMPartCode = partCode) Then
              objNode = UIHelper.GetTreeNodeByOrder(iIndex)
              If (Val(objNode.Tag) = 0) Then
                GlobalUtils.objDialogBOM.AssemblyTree.SelectedNode = objNode

                Call UIHelper.SelectEntry(objNode)
                selectNextPartLikeThis = iIndex
                Exit For
              End If
            End If
          End If
        End If
      Next
    End If
  End Function

  ''' <summary>
  ''' Mirror of selectNextPartLikeThis that scans downward from the ordinal before the selected node
  ''' to 1, returning the matching ordinal or 0.
  ''' </summary>
  Public Function selectPreviousPartLikeThis(ByVal partCode As String) As Short
    Dim objShape As Object
    Dim objNode As System.Windows.Forms.TreeNode
    Dim iIndex As Short
    Dim strBOMPartCode As String = String.Empty

    selectPreviousPartLikeThis = 0

    If (partCode <> "") Then
      For iIndex = CInt(GlobalUtils.objDialogBOM.AssemblyTree.SelectedNode.Name) - 1 To 1 Step -1
        objShape = GlobalUtils.objTreeShape(iIndex)
        If (Not (objShape Is Nothing)) Then
          If (GlobalUtils.GetBOMProperties(objShape, "", strBOMPartCode, False, 0)) Then
            If (strBOMPartCode = partCode) Then
              objNode = UIHelper.GetTreeNodeByOrder(iIndex)
              If (Val(objNode.Tag) = 0) Then
                GlobalUtils.objDialogBOM.AssemblyTree.SelectedNode = objNode

                Call UIHelper.SelectEntry(objNode)
                selectPreviousPartLikeThis = iIndex
                Exit For
              End If
            End If
          End If
        End If
      Next
    End If
  End Function

  ''' <summary>
  ''' Bolds the last row and writes into it each column's sum of Val over every other row, header
  ''' row included. Text columns sum to 0 and stay blank; quantities 2, 1 and 3 give 6.
  ''' </summary>
  Public Sub sumColumns()
    Dim iCol As Short
    Dim iRow As Short
    Dim dQty As Double

    GlobalUtils.objDialogBOM.GridBomList.Rows(GlobalUtils.objDialogBOM.GridBomList.RowCount - 1).DefaultCellStyle.Font = New Font(GlobalUtils.objDialogBOM.GridBomList.Font, FontStyle.Bold)

    For iCol = 0 To GlobalUtils.objDialogBOM.GridBomList.ColumnCount - 1
      dQty = 0
      For iRow = 0 To GlobalUtils.objDialogBOM.GridBomList.RowCount - 2
        dQty = dQty + Val(GlobalUtils.GetGridTextMatrix(GlobalUtils.objDialogBOM.GridBomList, iRow, iCol))
      Next

      If (dQty <> 0) Then
        Call GlobalUtils.SetGridTextMatrix(GlobalUtils.objDialogBOM.GridBomList, GlobalUtils.objDialogBOM.GridBomList.RowCount - 1, iCol, dQty)
      End If
    Next
  End Sub

  ''' <summary>
  ''' Counts the nodes of a collection and all their descendants. For example, two roots, one of
  ''' which has three children, give 2 + 3 = 5; an empty collection gives 0.
  ''' </summary>
  Public Function GetTotalNodeCount(ByVal nodes As System.Windows.Forms.TreeNodeCollection) As Integer
    ' Total of all nodes
    Dim nCount As Integer = nodes.Count
    Dim node As System.Windows.Forms.TreeNode

    ' Now call recursively
    For Each node In nodes
      nCount += GetTotalNodeCount(node.Nodes)
    Next

    Return nCount
  End Function

  ''' <summary>
  ''' Searches the whole assembly tree from its root nodes.
  ''' </summary>
  Public Function GetTreeNodeByOrder(ByVal intOrder As Integer) As System.Windows.Forms.TreeNode
    Return GetTreeNodeByOrder(intOrder, GlobalUtils.objDialogBOM.AssemblyTree.Nodes)
  End Function

  ''' <summary>
  ''' Depth-first preorder search for the first node whose Name equals the ordinal's text; returns
  ''' Nothing when no node matches.
  ''' </summary>
  Public Function GetTreeNodeByOrder(ByVal intOrder As Integer, ByVal nodeList As System.Windows.Forms.TreeNodeCollection) As System.Windows.Forms.TreeNode
    Dim node As System.Windows.Forms.TreeNode
    Dim objNode As System.Windows.Forms.TreeNode = Nothing

    For Each node In nodeList
      If (node.Name = intOrder.ToString()) Then
        objNode = node
        Exit For
      Else
        objNode = GetTreeNodeByOrder(intOrder, node.Nodes)
        If Not (objNode Is Nothing) Then
          Exit For
        End If
      End If
    Next

    Return objNode
  End Function

End Module
