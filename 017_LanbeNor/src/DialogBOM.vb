' Runs the BOM dialog. The left side holds an assembly tree and a draggable separator. The right
' side holds a part-data grid, a custom-data grid and a document-property grid, and a BOM list
' sits below; the dialog only grows tall enough to show that list while the BOM is enabled. Each
' grid is edited through overlay controls that its CellEnter handler places over the current cell;
' their TextChanged handlers copy text back into the grid and raise the shared bBOMDataChanged,
' bCustomDataChanged or bDocPropertyChanged flags. Those flags are flushed through UIHelper save
' calls when focus moves to the tree or another grid, and again on close. Toolbar buttons are
' dispatched by their index in the owning strip, so the item order of ToolbarCMD and ToolbarBOM is
' part of this code's contract.
Partial Friend Class DialogBOM
#Region "Global Variables"
    ''' <summary>
    ''' Raised only while a grid Scroll handler runs, so that the overlay TextChanged handlers
    ''' neither write into the grid nor mark data as changed during that work.
    ''' </summary>
    Private bInScroll As Boolean
#End Region

#Region "Global DataMember of Class can be refered outside"
    ' Does this physical Document have a BOM?
    Private m_bCalBOM As Boolean
    ''' <summary>
    ''' Turning the BOM on or off also enables or disables the ToolbarCMD buttons that only make
    ''' sense with a BOM, changes the dialog height, and fills the BOM list when it is turned on.
    ''' </summary>
    Public Property enableBOM() As Boolean
        Get
            enableBOM = m_bCalBOM
        End Get
        Set(ByVal Value As Boolean)
            m_bCalBOM = Value
            'if no BOM presend then disable times necessary to create a BOM
            Me.ToolbarCMD.Items(4).Enabled = Value
            Me.ToolbarCMD.Items(5).Enabled = Value
            Me.ToolbarCMD.Items(6).Enabled = Value
            Me.ToolbarCMD.Items(8).Enabled = Value
            Me.ToolbarCMD.Items(10).Enabled = Value
            If (Not m_bCalBOM) Then
                ' Fix the size
                Me.Height = 400
            Else
                ' Fix the size
                Me.Height = 660
                ' The list is rebuilt only when the BOM is turned on; turning it off just shrinks
                ' the form so the list area is cut off.
                UIHelper.displayBOM()

            End If
        End Set
    End Property
    ' Members that determines Type of BOM List displayed( Either VirtualComponent/PartNumber/Both)
    Private m_iListType As Short
    ''' <summary>
    ''' Holds one of the BOMTYPE_ constants set by ToolbarCMD buttons 4, 5 and 6; changing it
    ''' redraws the list only while the BOM is enabled.
    ''' </summary>
    Public Property TypeOfBOMList() As Short
        Get
            TypeOfBOMList = m_iListType
        End Get
        Set(ByVal Value As Short)

            m_iListType = Value
            If (m_bCalBOM) Then
                ' When the BOM is off the new type is only stored, and takes effect the next time
                ' enableBOM is set to True, because that setter calls displayBOM.
                UIHelper.displayBOM()
            End If
        End Set
    End Property
    Private m_bShowCustom As Boolean
    ''' <summary>
    ''' Controls whether custom data columns appear in the BOM list; like TypeOfBOMList, the value
    ''' is stored even when the BOM is off and is applied on the next redraw.
    ''' </summary>
    Public Property ShowCustomDataInBOMList() As Boolean
        Get
            ShowCustomDataInBOMList = m_bShowCustom
        End Get
        Set(ByVal Value As Boolean)

            m_bShowCustom = Value
            If (m_bCalBOM) Then
                UIHelper.displayBOM()
            End If
        End Set
    End Property
#End Region

#Region "Control Events"
    Private Sub AssemblyTree_AfterLabelEdit(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.NodeLabelEditEventArgs) Handles AssemblyTree.AfterLabelEdit
        ' Label is Nothing when the user leaves the text unchanged; in VB Nothing compares equal
        ' to "", so that case is skipped by the test below together with empty names.
        Dim Cancel As Boolean = eventArgs.CancelEdit
        Dim newName As String = eventArgs.Label
        If (Not Cancel) And (newName <> "") Then
            'There is change of name
            UIHelper.changeNameToPart(newName)
        End If
    End Sub
    ''' <summary>
    ''' Vetoes label editing for certain tree nodes before the edit box opens. The node's Name
    ''' carries a numeric entry type, and its Tag carries a number read with Val.
    ''' </summary>
    Private Sub AssemblyTree_BeforeLabelEdit(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.NodeLabelEditEventArgs) Handles AssemblyTree.BeforeLabelEdit
        Dim Cancel As Boolean = eventArgs.CancelEdit
        Dim selectedNode As System.Windows.Forms.TreeNode = Me.AssemblyTree.SelectedNode

        ' CInt throws if the node Name is not numeric, so every node in AssemblyTree is expected
        ' to have a numeric Name.
        Dim entryType As Integer = CInt(selectedNode.Name)
        ' Val returns 0 for a Tag with no leading number, so such nodes count as not suppressed
        ' and stay editable.
        Dim entryData As Double = Val(selectedNode.Tag)

        'Reference node and suppressed node cannot be selected
        If (entryType = 1) Or (entryData > 0) Then
            eventArgs.CancelEdit = True
        End If
    End Sub
    ''' <summary>
    ''' Leaving the right-hand grids for the tree hides every overlay editor, then saves any pending
    ''' edits and clears their flags so that the same data is not saved again.
    ''' </summary>
    Private Sub AssemblyTree_Enter(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles AssemblyTree.Enter
        TxtCustom.Visible = False
        ComboCustom.Visible = False
        TxtBOM.Visible = False
        TxtDocProperty.Visible = False

        Dim selectedNode As Object = Me.AssemblyTree.SelectedNode

        If (bBOMDataChanged) Then
            UIHelper.SaveBOMData()
            bBOMDataChanged = False
        End If

        If (bCustomDataChanged) Then
            UIHelper.SaveCustomData()
            bCustomDataChanged = False
        End If

        If (bDocPropertyChanged) Then
            UIHelper.SaveDocProperties()
            bDocPropertyChanged = False
        End If
    End Sub
    Private Sub AssemblyTree_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles AssemblyTree.MouseMove
        ' PicSeparator_MouseMove sets the SizeWE cursor; moving over other controls puts the
        ' normal cursor back.
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    Private Sub AssemblyTree_NodeClick(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles AssemblyTree.NodeMouseClick
        ' NodeMouseClick comes before the tree selects the node, and displayBOM reads SelectedNode.
        Me.AssemblyTree.SelectedNode = eventArgs.Node
        UIHelper.SelectEntry(eventArgs.Node)
    End Sub
    ''' <summary>
    ''' True while the dialog is being set up. Resize handling, TextChanged write-backs and the
    ''' expansion combo's change flag are all ignored while it is set, so loading values into
    ''' controls does not count as a user edit.
    ''' </summary>
    Dim m_bInitialzing As Boolean = True
    Private Sub ComboAssemblyExpansion_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles ComboAssemblyExpansion.SelectedIndexChanged
        If (Not m_bInitialzing) Then
            ' Picking a different assembly expansion counts as a BOM data edit and is saved with
            ' the rest of the BOM data.
            bBOMDataChanged = True
        End If
    End Sub
    Private Sub DialogBOM_Load(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' initDialog must run before the layout call below, because that call sizes grids and
        ' frames that the dialog setup is expected to have prepared.
        Initialize.initDialog()
        'Initilize first GUI display
        PicSeparator_MouseMove(Me.PicSeparator, New System.Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 0, 2, 0, 0))
        Me.Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' Pending BOM, custom and document-property edits are saved before close. If ToolbarCMD
    ''' item 0 (suppress all others) is still checked, everything is unsuppressed so the model
    ''' does not stay suppressed after the dialog goes.
    ''' </summary>
    Private Sub DialogBOM_FormClosed(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Unlike AssemblyTree_Enter, these saves do not clear their flags.
        If (bBOMDataChanged) Then
            UIHelper.SaveBOMData()
        End If

        If (bCustomDataChanged) Then
            UIHelper.SaveCustomData()
        End If

        If (bDocPropertyChanged) Then
            UIHelper.SaveDocProperties()
        End If

        If CType(Me.ToolbarCMD.Items(0), System.Windows.Forms.ToolStripButton).Checked Then
            UIHelper.UnSuppressAll()
        End If

        ' Initialise for next time
        objPage.ClearSelectedItems()

    End Sub
    ''' <summary>
    ''' Clamps the form to a minimum of 525 wide, then stretches the BOM list, places the right-hand
    ''' frames and fits the tree to the space that remains. Nothing happens while m_bInitialzing is
    ''' True.
    ''' </summary>
    Private Sub DialogBOM_Resize(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        If (Not m_bInitialzing) Then
            ' With the BOM on, the minimum height is 426; with it off, the height is pinned to
            ' 410, which hides the list area.
            If (Me.Width < 525) Then Me.Width = 525
            If (Me.Height < 426) And Me.enableBOM Then Me.Height = 426
            If (Not Me.enableBOM) Then
                Me.Height = 410
            Else
                ' Resize folder frames
                Me.FrmBOMList.Height = (Me.Height - (Me.FrmBOMList.Top + Me.StatusBar.Height + 27))
                ' Resize folder frames
                Me.FrmBOMList.Width = (Me.Width - 13)
                ' Resize list itself
                Me.GridBomList.Width = (Me.FrmBOMList.Width - 7)
                ' The list frame fills the height below its own top, less the status bar and 27
                ' pixels of margin, and the grid sits 7 pixels narrower and 17 pixels shorter
                ' inside the frame.
                Me.GridBomList.Height = (Me.FrmBOMList.Height - 17)
            End If
            'Re-set to it's minimum size
            If (Me.Width - (Me.FrameDataPart.Width + 19) <= 133) Then Me.Width = (Me.FrameDataPart.Width + 19) + 133
            'Reset Left & Top Property
            Me.FrameDataPart.Left = (Me.Width - (Me.FrameDataPart.Width + 3))
            ' The data frame and the document-property frame share one slot on the right, so they
            ' must always be placed at the same position.
            Me.FrameDocProperty.Left = Me.FrameDataPart.Left
            Me.FrameDocProperty.Top = Me.FrameDataPart.Top
            ' Resize treeview assembly
            Me.AssemblyTree.Width = (Me.Width - (Me.FrameDataPart.Width + 19))
            ' Left position of picSeparator.
            Me.PicSeparator.Left = (Me.AssemblyTree.Left + Me.AssemblyTree.Width)
            'Adjust height accoring to the dialog height
            Me.PicSeparator.Height = Me.Height
        End If
    End Sub
    ''' <summary>
    ''' Clicking a cell that is already current raises no CellEnter, so the handler is replayed here
    ''' to bring the overlay text box back.
    ''' </summary>
    Private Sub GridBOM_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles GridBOM.Click

        GridBOM_CellEnter(Me.GridBOM, New System.Windows.Forms.DataGridViewCellEventArgs(Me.GridBOM.CurrentCell.ColumnIndex, Me.GridBOM.CurrentCell.RowIndex))


    End Sub
    ''' <summary>
    ''' Any pending custom-data edit is saved before the BOM grid takes over, and the overlays of
    ''' the other grids are hidden so that only TxtBOM can appear.
    ''' </summary>
    Private Sub GridBOM_Enter(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles GridBOM.Enter

        If (bCustomDataChanged) Then
            UIHelper.SaveCustomData()
            bCustomDataChanged = False
        End If

        TxtCustom.Visible = False
        ComboCustom.Visible = False
        TxtDocProperty.Visible = False

        ' Assumes the grid has a current cell; the replay puts TxtBOM over it straight away when
        ' the grid receives focus.
        GridBOM_CellEnter(Me.GridBOM, New System.Windows.Forms.DataGridViewCellEventArgs(Me.GridBOM.CurrentCell.ColumnIndex, Me.GridBOM.CurrentCell.RowIndex))

    End Sub
    Private Sub GridBOM_CellEnter(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridBOM.CellEnter
        ' Column 0 never gets the overlay. Row 2 gets it only while ToolbarBOM item 6 is checked;
        ' when that item is unchecked, row 2 shows the computed text and stays read-only.
        If (Me.GridBOM.CurrentRow.Index = 2 And Not CType(Me.ToolbarBOM.Items(6), System.Windows.Forms.ToolStripButton).Checked) Or (Me.GridBOM.CurrentCell.ColumnIndex = 0) Then
            TxtBOM.Visible = False
            Return
        End If

        TxtBOM.Visible = True

        'Position the text box over the cell
        TxtBOM.Top = (GlobalUtils.GetCurrentCellTop(Me.GridBOM) + Me.GridBOM.Top)
        ' The GlobalUtils helpers return the cell position inside the grid; adding the grid's own
        ' Top and Left converts it into coordinates of the grid's parent, where the text box
        ' lives.
        TxtBOM.Left = (GlobalUtils.GetCurrentCellLeft(Me.GridBOM) + Me.GridBOM.Left)
        TxtBOM.Width = Me.GridBOM.CurrentCell.Size.Width

        If Not Me.GridBOM.CurrentCell.Value Is Nothing Then
            ' The text box is filled while m_bInitialzing may be False, so this assignment goes
            ' through TxtBOM_TextChanged and writes the same value back into column 1 of the
            ' current row.
            TxtBOM.Text = Me.GridBOM.CurrentCell.Value.ToString()
        Else
            TxtBOM.Text = ""
        End If

        If (TxtBOM.Visible = True) Then
            TxtBOM.Focus()
        Else
            TxtBOM.Visible = True
        End If

    End Sub
    Private Sub GridBOM_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GridBOM.MouseMove

        ' These MouseMove handlers undo the SizeWE cursor that the separator sets, once the
        ' pointer moves over any other part of the dialog.
        Me.Cursor = Cursors.Default

    End Sub
    Private Sub GridBomList_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GridBomList.MouseMove

        Me.Cursor = Cursors.Default

    End Sub
    Private Sub GridCustomData_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GridCustomData.MouseMove

        Me.Cursor = Cursors.Default

    End Sub
    Private Sub GridDocProperty_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GridDocProperty.MouseMove

        Me.Cursor = Cursors.Default

    End Sub
    Public Sub MenuExport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MenuExport.Click
        ' Export BOM
        UIHelper.exportBOM()
    End Sub
    Public Sub MenuFitColumn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MenuFitColumn.Click

        ' Reads the current cell before the BOM check, so a current cell in GridBomList is needed
        ' even when nothing is adjusted.
        Dim iCol As Short = (Me.GridBomList.CurrentCell.ColumnIndex)
        If (Me.enableBOM) Then
            UIHelper.adjustColumns(iCol)
        End If

    End Sub
    Public Sub MenuSelectPart_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MenuSelectPart.Click
        UIHelper.selectPartUsingBOM()
    End Sub
    ''' <summary>
    ''' Toggles a totals feature for the BOM list. Unchecking it blanks the last row, where the
    ''' totals are written; checking it computes the totals only when the BOM is enabled.
    ''' </summary>
    Public Sub MenuSumColumn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MenuSumColumn.Click
        'Change the state of checkbox
        If (Me.MenuSumColumn.Checked) Then
            Me.MenuSumColumn.Checked = False

            'uncheck,reset all this column cell otherwise these will continue to have a value
            Dim i As Integer
            For i = 0 To Me.GridBomList.ColumnCount - 1
                ' Every column of the last row is cleared, because sumColumns leaves its totals
                ' there and they would otherwise remain after the option is turned off.
                GlobalUtils.SetGridTextMatrix(Me.GridBomList, Me.GridBomList.Rows.Count - 1, i, "")
            Next

            Exit Sub
        End If

        Me.MenuSumColumn.Checked = True
        If (Me.enableBOM) Then
            UIHelper.sumColumns()
        End If
    End Sub
    ''' <summary>
    ''' Dragging the separator moves it by the mouse X offset, then re-lays out the tree on the left
    ''' and every right-hand frame, grid and text box to fill the space left over.
    ''' </summary>
    Private Sub PicSeparator_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles PicSeparator.MouseMove

        ' MouseButtons.Left is &H100000 and Right is &H200000, so this gives 0 with no button
        ' pressed, 1 for the left button and 2 for the right button.
        Dim Button As Short = eventArgs.Button \ &H100000 ' Divide by 1048576
        Me.Cursor = Cursors.SizeWE
        ' A plain hover still shows the resize cursor, but nothing moves unless a button is held
        ' down.
        If Button = 0 Then Exit Sub ' No mouse button pressed
        ' resize check
        If ((eventArgs.X + Me.PicSeparator.Left) <= 133 Or _
            (eventArgs.X + Me.PicSeparator.Left) >= (Me.Width - (340))) Then Exit Sub
        'Otherwise hide all text to avoid clipping them against the divider
        Me.TxtBOM.Visible = False
        ' The overlays are placed in absolute positions over grid cells, so they are hidden rather
        ' than left at positions that no longer match the cells.
        Me.TxtCustom.Visible = False
        Me.TxtDocProperty.Visible = False
        Me.ComboCustom.Visible = False
        ' Move the line
        Me.PicSeparator.Left = (Me.PicSeparator.Left + eventArgs.X)
        ' Resize object on the left
        Me.AssemblyTree.Width = (Me.PicSeparator.Left)
        ' Resize object on the right
        Me.FrameDataPart.Left = (Me.PicSeparator.Left + Me.PicSeparator.Width)
        ' FrameDocProperty is moved in step with FrameDataPart here and again below, so both
        ' frames keep the same left edge whichever one is visible.
        Me.FrameDocProperty.Left = Me.FrameDataPart.Left
        ' Change width of the right frame
        Me.FrameDataPart.Width = (Me.Width - Me.PicSeparator.Left - Me.PicSeparator.Width - 10)

        'Resize gridBOM
        Me.GridBOM.Width = (Me.FrameDataPart.Width - 8)
        ' The two columns split the grid's inner width 40/60. For example, a grid 307 wide gives
        ' (307 - 7) * 0.4 = 120 and * 0.6 = 180.
        GlobalUtils.SetGridColumnWidth(Me.GridBOM, 0, CInt(((Me.GridBOM.Width - 7) * 0.4)))
        GlobalUtils.SetGridColumnWidth(Me.GridBOM, 1, CInt(((Me.GridBOM.Width - 7) * 0.6)))

        Me.GridCustomData.Width = Me.GridBOM.Width
        ' The custom-data grid copies the BOM grid's column widths so that the two stacked grids
        ' line up.
        GlobalUtils.SetGridColumnWidth(Me.GridCustomData, 0, GlobalUtils.GetGridColumnWidth(Me.GridBOM, 0))
        GlobalUtils.SetGridColumnWidth(Me.GridCustomData, 1, GlobalUtils.GetGridColumnWidth(Me.GridBOM, 1))

        Me.FrameDocProperty.Left = (Me.PicSeparator.Left + Me.PicSeparator.Width)
        Me.FrameDataPart.Left = Me.FrameDocProperty.Left
        Me.FrameDocProperty.Width = (Me.Width - Me.PicSeparator.Left - Me.PicSeparator.Width - 10)
        Me.GridDocProperty.Width = Me.GridBOM.Width

        ' The document-property grid copies the same widths, so all three right-hand grids share
        ' one column layout.
        GlobalUtils.SetGridColumnWidth(Me.GridDocProperty, 0, GlobalUtils.GetGridColumnWidth(Me.GridBOM, 0))
        GlobalUtils.SetGridColumnWidth(Me.GridDocProperty, 1, GlobalUtils.GetGridColumnWidth(Me.GridBOM, 1))
        ' The file and path boxes leave 45 pixels of the frame for their labels.
        Me.TxtFileName.Width = (Me.FrameDocProperty.Width - 45)
        Me.TxtPathName.Width = (Me.FrameDocProperty.Width - 45)

        ' Repaints at once, so the layout follows the mouse while it is being dragged.
        Me.Refresh()

        Me.ToolbarBOM.Width = Me.GridBOM.Width

    End Sub

    Private Sub StatusBar_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles StatusBar.MouseMove

        Me.Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' All eight ToolbarBOM buttons share this handler, which picks the action from the button's
    ''' index in its strip. Index 4 and index 7 have no case and do nothing.
    ''' </summary>
    Private Sub ToolbarBOM_ButtonClick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles _ToolbarBOM_Button1.Click, _ToolbarBOM_Button2.Click, _ToolbarBOM_Button3.Click, _ToolbarBOM_Button4.Click, _ToolbarBOM_Button5.Click, _ToolbarBOM_Button6.Click, _ToolbarBOM_Button7.Click, _ToolbarBOM_Button8.Click
        If TypeOf eventSender Is System.Windows.Forms.ToolStripButton Then
            Dim ToolbarButton As System.Windows.Forms.ToolStripButton = CType(eventSender, System.Windows.Forms.ToolStripButton)
            Select Case ToolbarButton.Owner.Items.IndexOf(CType(ToolbarButton, System.Windows.Forms.ToolStripItem))
                Case 0
                    'get the text
                    Dim sText As String = GlobalUtils.GetGridTextMatrix(Me.GridBOM, 0, 1)
                    ' An empty name is ignored, so neither the tree node nor the part is renamed
                    ' to blank.
                    If (sText = "") Then Exit Sub

                    'change treeBox name
                    Me.AssemblyTree.SelectedNode.Text = sText

                    ' Renames the tree node first and then the part through UIHelper, so the
                    ' visible label and the model stay in step.
                    UIHelper.changeNameToPart(sText)

                    Exit Sub
                Case 1
                    'get the text
                    Dim sText As String = GlobalUtils.GetGridTextMatrix(Me.GridBOM, 1, 1)
                    If (sText = "") Then Exit Sub

                    'change treeBox name
                    Me.AssemblyTree.SelectedNode.Text = sText

                    UIHelper.changeNameToPart(sText)

                    Exit Sub

                Case 2
                    'get the text
                    Dim sText As String = GlobalUtils.GetGridTextMatrix(Me.GridBOM, 0, 1)
                    If (sText = "") Then Exit Sub
                    ' Moves to an earlier part whose row-0 value matches sText.
                    UIHelper.selectPreviousPartLikeThis(sText)

                    Exit Sub
                Case 3
                    'get the text
                    Dim sText As String = GlobalUtils.GetGridTextMatrix(Me.GridBOM, 0, 1)
                    If (sText = "") Then Exit Sub
                    ' Moves to a later part whose row-0 value matches sText.
                    UIHelper.selectNextPartLikeThis(sText)

                    Exit Sub
                ' Button 5 locks or unlocks editing of the BOM grid. Unchecking it also disables
                ' button 6, which guards row 2, and hides the overlay so that nothing can be typed
                ' into a disabled grid.
                Case 5

                    bBOMDataChanged = True

                    If (ToolbarButton.Checked) Then ' User can not change part number if pro i-set is not visible
                        Me.ToolbarBOM.Items(6).Enabled = True
                        Me.GridBOM.Enabled = True
                        Me.GridBOM.Focus()
                        ' The enabled and disabled grid colors are given as OLE color values and
                        ' converted through GlobalUtils.FromOleColor.
                        Me.GridBOM.BackColor = GlobalUtils.FromOleColor(-2147483643)

                    Else  'otherwise disable part number at 4th position
                        Me.ToolbarBOM.Items(6).Enabled = False
                        Me.GridBOM.Enabled = False
                        Me.TxtBOM.Visible = False
                        Me.GridBOM.BackColor = GlobalUtils.FromOleColor(-2147483633)
                    End If
                    Exit Sub

                ' Button 6 switches row 2 between a manual value and a computed one. Checking it
                ' sets the value to 1 and places the cursor on that cell; unchecking it puts back
                ' the resource text for a computed value and moves focus to the BOM list.
                Case 6
                    bBOMDataChanged = True

                    If (ToolbarButton.Checked) Then
                        'set data to 1
                        SetGridTextMatrix(Me.GridBOM, 2, 1, "1")
                        ' Item(1, 2) is column 1, row 2; making it current raises CellEnter, which
                        ' now shows the overlay because the button is checked.
                        Me.GridBOM.CurrentCell = Me.GridBOM.Item(1, 2)
                        Me.GridBOM.Focus()
                    Else
                        'set data to computed.
                        SetGridTextMatrix(Me.GridBOM, 2, 1, My.Resources.IDS_DN_BOMCOMPUTED)
                        ' Hidden explicitly, because a TxtBOM left on row 2 could still overwrite
                        ' the computed text through TxtBOM_TextChanged.
                        Me.TxtBOM.Visible = False
                        Me.GridBomList.Focus()
                    End If

                    Exit Sub
            End Select
        End If

    End Sub
    ''' <summary>
    ''' Dispatches ToolbarCMD buttons by index: 0 suppresses or unsuppresses, 2 switches the BOM on
    ''' or off, 4 to 6 choose the list type, 8 toggles custom data and 10 exports.
    ''' </summary>
    Private Sub ToolbarCMD_ButtonClick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles _ToolbarCMD_Button1.Click, _ToolbarCMD_Button2.Click, _ToolbarCMD_Button3.Click, _ToolbarCMD_Button4.Click, _ToolbarCMD_Button5.Click, _ToolbarCMD_Button6.Click, _ToolbarCMD_Button7.Click, _ToolbarCMD_Button8.Click, _ToolbarCMD_Button9.Click, _ToolbarCMD_Button10.Click, _ToolbarCMD_Button11.Click

        If TypeOf eventSender Is System.Windows.Forms.ToolStripButton Then
            Dim ToolbarButton As System.Windows.Forms.ToolStripButton = CType(eventSender, System.Windows.Forms.ToolStripButton)

            Select Case ToolbarButton.Owner.Items.IndexOf(CType(ToolbarButton, System.Windows.Forms.ToolStripItem))
                Case 0
                    If (ToolbarButton.Checked) Then
                        ' While button 0 is checked, the other parts stay suppressed;
                        ' DialogBOM_FormClosed unsuppresses them if the dialog closes in that
                        ' state.
                        UIHelper.SuppressAllOthers()
                    Else
                        UIHelper.UnSuppressAll()
                    End If

                    ' The tree is rebuilt in both branches so that it reflects the new suppression
                    ' state.
                    UIHelper.updateAssemblyTree()

                Case 2
                    If (ToolbarButton.Checked) Then
                        Me.enableBOM = True
                    Else
                        Me.enableBOM = False
                    End If
                Case 4
                    ' Buttons 4, 5 and 6 act as one radio group: the clicked one is forced to
                    ' checked, even if the click has just unchecked it, and the other two are
                    ' cleared.
                    ToolbarButton.Checked = True
                    ' Setting TypeOfBOMList redraws the list at once if the BOM is enabled.
                    Me.TypeOfBOMList = BOMTYPE_TOPLEVEL

                    'Uncheck other two
                    CType(ToolbarButton.Owner.Items(5), System.Windows.Forms.ToolStripButton).Checked = False
                    CType(ToolbarButton.Owner.Items(6), System.Windows.Forms.ToolStripButton).Checked = False

                Case 5
                    ToolbarButton.Checked = True
                    Me.TypeOfBOMList = BOMTYPE_ONLYPARTS

                    'Uncheck other two
                    CType(ToolbarButton.Owner.Items(4), System.Windows.Forms.ToolStripButton).Checked = False
                    CType(ToolbarButton.Owner.Items(6), System.Windows.Forms.ToolStripButton).Checked = False

                Case 6
                    ToolbarButton.Checked = True
                    Me.TypeOfBOMList = BOMTYPE_INDENTLIST
                    'Uncheck other two
                    CType(ToolbarButton.Owner.Items(5), System.Windows.Forms.ToolStripButton).Checked = False
                    CType(ToolbarButton.Owner.Items(4), System.Windows.Forms.ToolStripButton).Checked = False

                ' The setter stores the flag and refreshes the list only while the BOM is on.
                Case 8
                    If (ToolbarButton.Checked) Then
                        Me.ShowCustomDataInBOMList = True
                    Else
                        Me.ShowCustomDataInBOMList = False
                    End If

                Case 10

                    UIHelper.exportBOM()

            End Select

        End If

    End Sub
    Private Sub ToolbarCMD_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles ToolbarCMD.MouseMove

        Me.Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' Copies every change back into column 1 of the row being edited and marks the BOM data as
    ''' changed, except while the dialog is still initialising.
    ''' </summary>
    Private Sub TxtBOM_TextChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles TxtBOM.TextChanged
        If (m_bInitialzing) Then
            Exit Sub
        End If

        GlobalUtils.SetGridTextMatrix(Me.GridBOM, Me.GridBOM.CurrentCell.RowIndex, 1, Me.TxtBOM.Text)
        bBOMDataChanged = True
    End Sub
    ''' <summary>
    ''' Down or Enter moves one row down and Up moves one row up, but only inside the grid, and
    ''' never onto row 2 while ToolbarBOM item 6 is unchecked. For example, on row 1 with item 6
    ''' unchecked, Down does nothing.
    ''' </summary>
    Private Sub TxtBOM_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TxtBOM.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode

        Dim Shift As Short = eventArgs.KeyData \ &H10000

        Dim CurrentRow As Integer = Me.GridBOM.CurrentCell.RowIndex
        Dim CurrentColumn As Integer = Me.GridBOM.CurrentCell.ColumnIndex

        If ((KeyCode = Keys.Down Or KeyCode = Keys.Enter) AndAlso CurrentRow < Me.GridBOM.RowCount - 1) Then
            'move the focus
            If (CurrentRow + 1 = 2 And Not CType(Me.ToolbarBOM.Items(6), System.Windows.Forms.ToolStripButton).Checked) Then
                Exit Sub
            End If
            ' Setting CurrentCell raises GridBOM_CellEnter, which moves TxtBOM onto the new cell.
            Me.GridBOM.CurrentCell = Me.GridBOM.Item(CurrentColumn, CurrentRow + 1)
        End If
        If (KeyCode = System.Windows.Forms.Keys.Up AndAlso CurrentRow >= 1) Then
            'move the focus
            Me.GridBOM.CurrentCell = Me.GridBOM.Item(CurrentColumn, CurrentRow - 1)
        End If
    End Sub
    Private Sub GridBOMList_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GridBomList.DoubleClick
        Dim iCol As Short = Me.GridBomList.CurrentCell.ColumnIndex
        If (Me.enableBOM) Then
            UIHelper.adjustColumns(iCol)
        End If
    End Sub
    ''' <summary>
    ''' Shows the full shape path of the clicked BOM list row in the status bar, and leaves it blank
    ''' when the row has no shape linked to it.
    ''' </summary>
    Private Sub GridBomList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GridBomList.Click

        'if there is a status bar, then do following.
        Me.StatusBar.Items(0).Text = ""

        Dim temp As Object
        Dim nTempNo As Short
        ' The row data is an index into objTreeShape; zero or a negative value means no shape, so
        ' the status bar stays cleared.
        nTempNo = GetGridRowData(Me.GridBomList, Me.GridBomList.CurrentCell.RowIndex)
        If (nTempNo <= 0) Then Exit Sub

        temp = objTreeShape(nTempNo)
        If temp IsNot Nothing Then
            ' temp is typed As Object, so InstanceShape is resolved late, at run time.
            Me.StatusBar.Items(0).Text = GetShapeNamePath(temp.InstanceShape)
        End If

    End Sub
    ''' <summary>
    ''' Scrolling hides both custom-data overlays, because they are placed in absolute positions and
    ''' would no longer sit over their cells; bInScroll is raised while this happens.
    ''' </summary>
    Private Sub GridCustomData_Scroll(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles GridCustomData.Scroll
        bInScroll = True
        TxtCustom.Visible = False
        ComboCustom.Visible = False
        bInScroll = False
    End Sub
    Private Sub GridCustomData_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles GridCustomData.Click
    End Sub
    ''' <summary>
    ''' Entering the custom-data grid saves any pending BOM edits first, hides the controls of the
    ''' other grids, and replays CellEnter so that an editor appears over the current cell.
    ''' </summary>
    Private Sub GridCustomData_Enter(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles GridCustomData.Enter
        If (bBOMDataChanged) Then
            UIHelper.SaveBOMData()
        End If

        TxtBOM.Visible = False
        ComboCustom.Visible = False

        GridCustomData_CellEnter(Me.GridCustomData, New System.Windows.Forms.DataGridViewCellEventArgs(Me.GridCustomData.CurrentCell.ColumnIndex, Me.GridCustomData.CurrentCell.RowIndex))
    End Sub
    ''' <summary>
    ''' Column 0 is edited with ComboCustom and every other column with TxtCustom. Only one of the
    ''' two is visible at a time, placed over the current cell.
    ''' </summary>
    Private Sub GridCustomData_CellEnter(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridCustomData.CellEnter

        If (Me.GridCustomData.CurrentCell.ColumnIndex = 0) Then
            'Position the combo over the cell
            ComboCustom.Top = (GlobalUtils.GetCurrentCellTop(Me.GridCustomData) + Me.GridCustomData.Top)
            ComboCustom.Left = (GlobalUtils.GetCurrentCellLeft(Me.GridCustomData) + Me.GridCustomData.Left)
            ComboCustom.Width = Me.GridCustomData.CurrentCell.Size.Width

            If Not Me.GridCustomData.CurrentCell.Value Is Nothing Then
                ' Loading the combo's text raises ComboCustom_TextChanged, which writes the same
                ' value back into the cell and sets bCustomDataChanged unless initialising or
                ' scrolling.
                ComboCustom.Text = Me.GridCustomData.CurrentCell.Value.ToString()
            Else
                ComboCustom.Text = ""
            End If

            TxtCustom.Visible = False
            ComboCustom.Visible = True

        Else
            'Position the text box over the cell
            TxtCustom.Top = (GlobalUtils.GetCurrentCellTop(Me.GridCustomData) + Me.GridCustomData.Top)
            TxtCustom.Left = (GlobalUtils.GetCurrentCellLeft(Me.GridCustomData) + Me.GridCustomData.Left)
            TxtCustom.Width = Me.GridCustomData.CurrentCell.Size.Width
            ' The text box is made 13 pixels narrower than the cell. For example, a 180-wide cell
            ' gets a 167-wide box.
            TxtCustom.Width = TxtCustom.Width - 13

            If Not Me.GridCustomData.CurrentCell.Value Is Nothing Then
                TxtCustom.Text = Me.GridCustomData.CurrentCell.Value.ToString()
            Else
                TxtCustom.Text = ""
            End If

            ComboCustom.Visible = False
            TxtCustom.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Writes each change straight into the current custom-data cell and marks custom data as
    ''' changed; skipped during setup and scrolling.
    ''' </summary>
    Private Sub TxtCustom_TextChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles TxtCustom.TextChanged
        If (m_bInitialzing) Then Exit Sub
        If (bInScroll) Then Exit Sub

        Me.GridCustomData.CurrentCell.Value = Me.TxtCustom.Text
        bCustomDataChanged = True
    End Sub
    ''' <summary>
    ''' Arrow keys and Enter move the current cell one step inside the grid bounds; each move raises
    ''' GridCustomData_CellEnter, which switches between the combo and the text box as the column
    ''' changes.
    ''' </summary>
    Private Sub TxtCustom_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TxtCustom.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        Dim CurrentRow As Integer = Me.GridCustomData.CurrentCell.RowIndex
        Dim CurrentColumn As Integer = Me.GridCustomData.CurrentCell.ColumnIndex

        'If user hits the down arrow or enter, and he isn't already in the bottom row, then move down by one row
        If ((KeyCode = System.Windows.Forms.Keys.Down Or KeyCode = System.Windows.Forms.Keys.Enter) AndAlso Me.GridCustomData.CurrentCell.RowIndex < Me.GridCustomData.RowCount - 1) Then
            'move the focus
            Me.GridCustomData.CurrentCell = Me.GridCustomData.Item(CurrentColumn, CurrentRow + 1)
        End If

        If (KeyCode = System.Windows.Forms.Keys.Up AndAlso Me.GridCustomData.CurrentCell.RowIndex >= 1) Then
            'move the focus
            Me.GridCustomData.CurrentCell = Me.GridCustomData.Item(CurrentColumn, CurrentRow - 1)
        End If

        If (KeyCode = System.Windows.Forms.Keys.Right AndAlso Me.GridCustomData.CurrentCell.ColumnIndex < Me.GridCustomData.ColumnCount - 1) Then
            'move the focus
            Me.GridCustomData.CurrentCell = Me.GridCustomData.Item(CurrentColumn + 1, CurrentRow)
        End If

        If (KeyCode = System.Windows.Forms.Keys.Left AndAlso Me.GridCustomData.CurrentCell.ColumnIndex >= 1) Then
            'move the focus
            Me.GridCustomData.CurrentCell = Me.GridCustomData.Item(CurrentColumn - 1, CurrentRow)
        End If

    End Sub

    Private Sub ComboCustom_TextChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles ComboCustom.TextChanged
        If (m_bInitialzing) Then Exit Sub
        If (bInScroll) Then Exit Sub

        Me.GridCustomData.CurrentCell.Value = Me.ComboCustom.Text
        bCustomDataChanged = True
    End Sub
    ''' <summary>
    ''' A selection from the list is written to the cell as text; a cleared selection (Nothing) is
    ''' ignored, so a cell is never set from an empty selection.
    ''' </summary>
    Private Sub ComboCustom_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles ComboCustom.SelectedIndexChanged
        If (m_bInitialzing) Then Exit Sub
        If (bInScroll) Then Exit Sub
        If (Me.ComboCustom.SelectedItem Is Nothing) Then Exit Sub

        Me.GridCustomData.CurrentCell.Value = Me.ComboCustom.SelectedItem.ToString()
        bCustomDataChanged = True
    End Sub
    ''' <summary>
    ''' After a scroll, the overlay text is reloaded from the current cell, with bInScroll raised so
    ''' that TxtDocProperty_TextChanged does not write it back or mark the properties as changed.
    ''' </summary>
    Private Sub GridDocProperty_Scroll(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles GridDocProperty.Scroll
        Dim nRowIndex As Integer

        bInScroll = True
        nRowIndex = Me.GridDocProperty.CurrentCell.RowIndex
        If nRowIndex < Me.GridDocProperty.RowCount Then Me.TxtDocProperty.Text = GetGridTextMatrix(Me.GridDocProperty, nRowIndex, Me.GridDocProperty.CurrentCell.ColumnIndex)
        bInScroll = False

    End Sub
    Private Sub GridDocProperty_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles GridDocProperty.Click
    End Sub
    ''' <summary>
    ''' Replays CellEnter for the current cell, so TxtDocProperty appears when the grid receives
    ''' focus.
    ''' </summary>
    Private Sub GridDocProperty_Enter(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles GridDocProperty.Enter
        GridDocProperty_CellEnter(Me.GridDocProperty, New System.Windows.Forms.DataGridViewCellEventArgs(Me.GridDocProperty.CurrentCell.ColumnIndex, Me.GridDocProperty.CurrentCell.RowIndex))
    End Sub
    ''' <summary>
    ''' Places TxtDocProperty over the current document-property cell and fills it with the cell's
    ''' value. The last column is drawn 13 pixels narrower, and column 0 gets its own background
    ''' color, set from an OLE color value.
    ''' </summary>
    Private Sub GridDocProperty_CellEnter(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridDocProperty.CellEnter

        TxtDocProperty.Top = (GlobalUtils.GetCurrentCellTop(Me.GridDocProperty) + Me.GridDocProperty.Top)
        TxtDocProperty.Left = (GlobalUtils.GetCurrentCellLeft(Me.GridDocProperty) + Me.GridDocProperty.Left)

        TxtDocProperty.Width = Me.GridDocProperty.CurrentCell.Size.Width

        If (Me.GridDocProperty.CurrentCell.ColumnIndex = Me.GridDocProperty.ColumnCount - 1) Then
            TxtDocProperty.Width = TxtDocProperty.Width - 13
        End If

        If Not (Me.GridDocProperty.CurrentCell.Value = Nothing) Then
            TxtDocProperty.Text = Me.GridDocProperty.CurrentCell.Value.ToString()
        Else
            TxtDocProperty.Text = ""
        End If

        If (Me.GridDocProperty.CurrentCell.ColumnIndex = 0) Then
            TxtDocProperty.BackColor = System.Drawing.ColorTranslator.FromOle(14737632)
        Else
            TxtDocProperty.BackColor = GlobalUtils.FromOleColor(-2147483643)
        End If

        If (TxtDocProperty.Visible = True) Then
            ' If the box is already showing it only takes focus; otherwise it is made visible and
            ' keeps the place and text set above.
            TxtDocProperty.Focus()
        Else
            TxtDocProperty.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' In this form, AssemblyTree_Enter and DialogBOM_FormClosed are where this flag leads to
    ''' SaveDocProperties.
    ''' </summary>
    Private Sub TxtDocProperty_TextChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles TxtDocProperty.TextChanged
        If (m_bInitialzing) Then Exit Sub
        If (bInScroll) Then Exit Sub ' running through code

        ' The text is stored in the current cell, and the flag it raises is what the summary above
        ' refers to.
        Me.GridDocProperty.CurrentCell.Value = Me.TxtDocProperty.Text
        bDocPropertyChanged = True
    End Sub
    ''' <summary>
    ''' Same arrow and Enter navigation as the custom-data editor; each move raises
    ''' GridDocProperty_CellEnter, which repositions the overlay.
    ''' </summary>
    Private Sub TxtDocProperty_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TxtDocProperty.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000

        Dim CurrentRow As Integer = Me.GridDocProperty.CurrentCell.RowIndex
        Dim CurrentColumn As Integer = Me.GridDocProperty.CurrentCell.ColumnIndex

        'If user hits the down arrow or enter, and he isn't already in the bottom row, then move down by one row
        If ((KeyCode = System.Windows.Forms.Keys.Down Or KeyCode = System.Windows.Forms.Keys.Enter) AndAlso Me.GridDocProperty.CurrentCell.RowIndex < Me.GridDocProperty.RowCount - 1) Then
            'move the focus
            Me.GridDocProperty.CurrentCell = Me.GridDocProperty.Item(CurrentColumn, CurrentRow + 1)
        End If

        If (KeyCode = System.Windows.Forms.Keys.Up AndAlso Me.GridDocProperty.CurrentCell.RowIndex >= 1) Then
            'move the focus
            Me.GridDocProperty.CurrentCell = Me.GridDocProperty.Item(CurrentColumn, CurrentRow - 1)
        End If

        If (KeyCode = System.Windows.Forms.Keys.Right AndAlso Me.GridDocProperty.CurrentCell.ColumnIndex < Me.GridDocProperty.ColumnCount - 1) Then
            'move the focus
            Me.GridDocProperty.CurrentCell = Me.GridDocProperty.Item(CurrentColumn + 1, CurrentRow)
        End If

        If (KeyCode = System.Windows.Forms.Keys.Left AndAlso Me.GridDocProperty.CurrentCell.ColumnIndex >= 1) Then
            'move the focus
            Me.GridDocProperty.CurrentCell = Me.GridDocProperty.Item(CurrentColumn - 1, CurrentRow)
        End If

    End Sub
    Private Sub TxtFileName_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TxtFileName.KeyDown

        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000

        If KeyCode <> Keys.Right And KeyCode <> Keys.Left Then KeyCode = 0

    End Sub
    ''' <summary>
    ''' Every key press is swallowed: KeyAscii is forced to 0, so Handled is always set and no
    ''' character is typed into the file name box.
    ''' </summary>
    Private Sub TxtFileName_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TxtFileName.KeyPress

        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        KeyAscii = 0
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    Private Sub TxtPathName_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TxtPathName.KeyDown

        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000

        If KeyCode <> Keys.Right And KeyCode <> Keys.Left Then KeyCode = 0
    End Sub
    Private Sub TxtPathName_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TxtPathName.KeyPress
        ' As with TxtFileName, every typed character is discarded, so the path box cannot be
        ' changed from the keyboard.
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        KeyAscii = 0
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    Private Sub FrameDataPart_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FrameDataPart.MouseMove
        ' The frames reset the cursor as well, so the resize cursor from the separator does not
        ' stay on in the gaps between controls.
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub FrameDocProperty_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FrameDocProperty.MouseMove
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub FrmBOMList_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FrmBOMList.MouseMove
        Me.Cursor = Cursors.Default
    End Sub
#End Region


End Class
