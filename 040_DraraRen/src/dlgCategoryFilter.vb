' Lets the user edit a named list of category names used as a filter, stored as .flt files in the
' BOMConfigs subfolder of the prefs folder. On load it restores the window geometry, lists the
' saved filters, fills the category choices from Categories.dat, builds a 25-row grid and loads
' the first filter. Cells are edited through a floating ComboCategory placed over the clicked or
' entered cell; choosing a name writes it into the current cell unless the grid already holds it.
' m_strFileFilter and m_bDataChanged tie loading, saving, OK and closing together, so unsaved
' edits to a named filter are prompted about.
Option Explicit On
Imports System.IO
Imports System.IO.File
Imports Microsoft.VisualBasic.FileIO
Imports System.Text
Imports IPRO_Common.IO
Imports Microsoft.VisualBasic.FileIO.FileSystem

Public Class dlgCategoryFilter
#Region "Private Member Variables"

    ''' <summary>
    ''' Name of the loaded or last saved filter, without folder or extension; empty means none, so
    ''' OK and Save write nothing and closing does not prompt.
    ''' </summary>
    Dim m_strFileFilter As String
    ''' <summary>
    ''' Set when a category is written into a cell, cleared by a successful save or a load, and set
    ''' again when a save fails so OK keeps the dialog open.
    ''' </summary>
    Dim m_bDataChanged As Boolean
    ''' <summary>
    ''' True while the cell handlers move and preselect the overlay combo, so that preselection is
    ''' not treated as a user choice and written back into the grid.
    ''' </summary>
    Dim m_bDontUpdate As Boolean
#End Region

#Region "Initialization and Layout"
    ''' <summary>
    ''' Runs before InitializeComponent, so the language it activates is already in effect when the
    ''' designer code builds the controls.
    ''' </summary>
    Public Sub New()
        Utils.setActiveLanguage()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Private Sub dlgCategoryFilter_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ' Val turns a missing or non-numeric setting into 0, and the current designer value is the
        ' default, so a first run keeps the designer geometry.
        Me.Top = CInt((Val(GetSetting("IronPROXT-PROActiveManager", "DialogCategoryFilter", "Top", CStr(Me.Top)))))
        Me.Left = CInt((Val(GetSetting("IronPROXT-PROActiveManager", "DialogCategoryFilter", "Left", CStr(Me.Left)))))
        Me.Width = CInt((Val(GetSetting("IronPROXT-PROActiveManager", "DialogCategoryFilter", "Width", CStr(Me.Width)))))
        Me.Height = CInt((Val(GetSetting("IronPROXT-PROActiveManager", "DialogCategoryFilter", "Height", CStr(Me.Height)))))

        ' Pulls the dialog back onto the screen if the saved position is off it, e.g. Left 2500 on
        ' a 1920-wide screen becomes 960, and a negative Left becomes the screen's X.
        If Me.Left > My.Computer.Screen.Bounds.Width Then
            Me.Left = CInt(My.Computer.Screen.Bounds.Width / 2)
        End If
        If Me.Top > My.Computer.Screen.Bounds.Height Then
            Me.Top = CInt(My.Computer.Screen.Bounds.Height / 2)
        End If
        If Me.Left < My.Computer.Screen.Bounds.X Then
            Me.Left = My.Computer.Screen.Bounds.X
        End If
        If Me.Top < My.Computer.Screen.Bounds.Y Then
            Me.Top = My.Computer.Screen.Bounds.Y
        End If
        ComboType.SelectedIndex = 0
        ' populateComboConfigs already selects the first entry when any exist; the next check
        ' repeats that.
        populateComboConfigs(tsComboFilters, "*.flt") 'get configs and dispaly the filter files been saved
        If tsComboFilters.Items.Count > 0 Then
            tsComboFilters.SelectedIndex = 0   'display the first filer file
        End If
        populateCategoryCombo(ComboCategory)
        InitGrid()
        ' With no saved filters SelectedItem is Nothing, which VB compares equal to "", so no
        ' filter is loaded and m_strFileFilter stays empty.
        If tsComboFilters.SelectedItem <> "" Then
            populateGrid(CStr(tsComboFilters.SelectedItem))
            m_strFileFilter = CStr(tsComboFilters.SelectedItem)
            StatusLabel.Text = m_strFileFilter
            ComboType.Focus()
        End If
        ' Discards any change flag raised during setup so a freshly opened dialog does not prompt
        ' on close.
        m_bDataChanged = False
        ComboCategory.Visible = False
    End Sub

    Private Sub dlgCategoryFilter_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Prepare to save form size/position
        'Save the left/top/width/height of the dialog
        SaveSetting("IronPROXT-PROActiveManager", "DialogCategoryFilter", "Top", CStr(Me.Top))
        SaveSetting("IronPROXT-PROActiveManager", "DialogCategoryFilter", "Left", CStr(Me.Left))
        SaveSetting("IronPROXT-PROActiveManager", "DialogCategoryFilter", "Width", CStr(Me.Width))
        SaveSetting("IronPROXT-PROActiveManager", "DialogCategoryFilter", "Height", CStr(Me.Height))

        ' Prompts only for a named filter with unsaved edits: Yes saves, Cancel keeps the form
        ' open, No closes without saving. Geometry is stored even if closing is cancelled.
        If m_strFileFilter <> "" Then
            If m_bDataChanged = True Then
                Dim lAnswer As Integer = CInt((MsgBox(My.Resources.Resources.SN_WOULDYOUSAVECHANGES, MsgBoxStyle.Question Or MsgBoxStyle.YesNoCancel)))
                If lAnswer = MsgBoxResult.Yes Then
                    saveGrid(m_strFileFilter)
                ElseIf lAnswer = MsgBoxResult.Cancel Then
                    e.Cancel = True
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Hides the overlay combo, which entering the first cell during display may have shown, and
    ''' leaves no cell selected.
    ''' </summary>
    Private Sub dlgCategoryFilter_Shown(sender As System.Object, e As System.EventArgs) Handles Me.Shown
        ComboCategory.Visible = False
        GridData.ClearSelection()
        GridData.EndEdit()
    End Sub

    Private Sub dlgCategoryFilter_ResizeEnd(sender As System.Object, e As System.EventArgs) Handles Me.ResizeEnd
        ComboCategory.Visible = False
        ResizeGridColumns()
        GridData.ClearSelection()
    End Sub

    Private Sub GridData_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles GridData.CellClick

        ' Header clicks report index -1 and are ignored.
        If e.RowIndex < 0 Or e.ColumnIndex < 0 Then Return

        ComboCategory.Visible = False
        m_bDontUpdate = True

        ' The cell rectangle is relative to the grid, so the grid's own Left and Top are added to
        ' place the combo in form coordinates over the cell.
        Dim rec As Rectangle = Me.GridData.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, True)
        ComboCategory.BringToFront()
        ComboCategory.Left = Me.GridData.Left + rec.Left
        ComboCategory.Top = Me.GridData.Top + rec.Top
        ComboCategory.Width = rec.Width

        ' An empty cell preselects index 0, the blank entry populateCategoryCombo always puts
        ' first.
        If GridData.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing Then
            ComboCategory.SelectedItem = GridData.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
        Else
            ComboCategory.SelectedIndex = 0
        End If
        ' The drop-down list is half again as wide as the cell, e.g. a 200-pixel cell gives a
        ' 300-pixel list.
        ComboCategory.DropDownWidth = CInt(ComboCategory.Width * 1.5)
        ComboCategory.Visible = True
        m_bDontUpdate = False
    End Sub

    ''' <summary>
    ''' Same placement as CellClick, so the overlay also follows keyboard navigation between cells.
    ''' </summary>
    Private Sub GridData_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles GridData.CellEnter
        ComboCategory.Visible = False
        m_bDontUpdate = True

        Dim rec As Rectangle = Me.GridData.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, True)
        ComboCategory.BringToFront()
        ComboCategory.Left = Me.GridData.Left + rec.Left
        ComboCategory.Top = Me.GridData.Top + rec.Top
        ComboCategory.Width = rec.Width

        If GridData.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing Then
            ComboCategory.SelectedItem = GridData.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
        Else
            ComboCategory.SelectedIndex = 0
        End If
        ComboCategory.DropDownWidth = CInt(ComboCategory.Width * 1.5)
        ComboCategory.Visible = True
        m_bDontUpdate = False
    End Sub

    Private Sub ComboGetDataFrom_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboCategory.SelectedIndexChanged
        If m_bDontUpdate Then Return
        Dim tmpString As String = ComboCategory.SelectedItem.ToString
        Dim index As Integer
        ' Scans every row, the current cell included, for the chosen name. On a match the combo is
        ' reset to the blank entry, which raises this handler again with ""; that matches no
        ' non-empty cell, so the current cell is then emptied and marked changed.
        Dim lastIndex As Integer = GridData.Rows.Count - 1
        For index = 0 To lastIndex
            'check to see if this is already in the list
            If GridData.Rows(index).Cells(0).Value <> "" Then
                If GridData.Rows(index).Cells(0).Value = tmpString Then
                    ComboCategory.SelectedIndex = 0   ' DO NOT ADD THIS.WE ALREADY HAVE IT IN THE LIST
                    Exit Sub
                End If
            End If
        Next
        ' CurrentCell is set here because the overlay only becomes visible from a cell handler.
        GridData.CurrentCell.Value = ComboCategory.SelectedItem.ToString
        m_bDataChanged = True
    End Sub

    ''' <summary>
    ''' Blanks the current row and removes it, ignoring any exception from the grid; populateGrid
    ''' adds rows again as needed.
    ''' </summary>
    Private Sub tsRemoveRow_Click(sender As System.Object, e As System.EventArgs)
        If GridData.CurrentRow Is Nothing Then Return
        Try
            If GridData.CurrentRow.Index >= 0 Then
                GridData.Rows(GridData.CurrentRow.Index).Cells(0).Value = ""
                GridData.Rows.RemoveAt(GridData.CurrentRow.Index)
            End If

        Catch ex As Exception
        End Try

    End Sub
    Private Sub tsOK_Click(sender As System.Object, e As System.EventArgs) Handles tsOK.Click
        ' If the save fails, m_bDataChanged stays True and the dialog remains open so the error
        ' can be dealt with. After a successful save, FormClosing sees no changes and does not
        ' prompt.
        If m_strFileFilter <> "" Then
            saveGrid(m_strFileFilter)
            If m_bDataChanged Then Return
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Saves under a new trimmed name, refreshes the filter list (which reselects its first entry,
    ''' not the new one) and makes the new name the current filter.
    ''' </summary>
    Private Sub tsSaveAsSetting_Click(sender As System.Object, e As System.EventArgs) Handles tsSaveAsSetting.Click
        Dim dlgSetName As New dlgSettingName()
        If dlgSetName.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim strTitle As String = dlgSetName.txtSettingName.Text.Trim
            saveGrid(strTitle)
            populateComboConfigs(tsComboFilters, "*.flt")
            m_strFileFilter = strTitle
            StatusLabel.Text = m_strFileFilter
        End If
    End Sub

    Private Sub tsSaveSetting_Click(sender As System.Object, e As System.EventArgs) Handles tsSaveSetting.Click
        If m_strFileFilter <> "" Then
            saveGrid(m_strFileFilter)
            StatusLabel.Text = m_strFileFilter
        End If
    End Sub

    ''' <summary>
    ''' Loads the filter chosen in the toolbar list, discarding unsaved edits without a prompt; a
    ''' missing file leaves the grid unchanged but the name is still taken.
    ''' </summary>
    Private Sub btnLoadFrom_Click(sender As System.Object, e As System.EventArgs) Handles tsLoadSetting.Click

        Dim strTitle As String = CStr(tsComboFilters.SelectedItem)
        If strTitle <> "" Then
            populateGrid(strTitle)
            m_bDataChanged = False
            m_strFileFilter = strTitle
            StatusLabel.Text = m_strFileFilter
            ComboCategory.Visible = False
            GridData.ClearSelection()
            GridData.EndEdit()
        End If
    End Sub
#End Region

#Region "Open and Save Grid"
    ''' <summary>
    ''' Lists the files matching strFileType in BOMConfigs by name without extension; Replace drops
    ''' every occurrence of the extension text, e.g. "a.flt.b.flt" becomes "a.b". A read error
    ''' leaves whatever was added so far, and a missing folder leaves the list empty.
    ''' </summary>
    Private Sub populateComboConfigs(cCombo As ToolStripComboBox, strFileType As String)
        cCombo.Items.Clear()
        Dim strPath As String = GetPrefsFolder() & "\BOMConfigs\"
        If My.Computer.FileSystem.DirectoryExists(strPath) Then
            Dim dirMonths = New System.IO.DirectoryInfo(strPath)
            If dirMonths Is Nothing = False Then
                Try
                    Dim FilesInfo As FileInfo()
                    FilesInfo = dirMonths.GetFiles(strFileType)
                    Dim fInfo As FileInfo
                    Dim strName As String
                    For Each fInfo In FilesInfo
                        strName = fInfo.Name
                        strName = strName.Replace(fInfo.Extension, "")
                        cCombo.Items.Add(strName)
                    Next
                Catch ex As Exception

                End Try
            End If
            If cCombo.Items.Count > 0 Then
                cCombo.SelectedIndex = 0
            End If
        End If
    End Sub
    ''' <summary>
    ''' Categories.dat holds one category per line; lines starting with "#" are skipped and the rest
    ''' are trimmed, so blank lines become extra empty items. Read errors are swallowed.
    ''' </summary>
    Private Sub populateCategoryCombo(cCombo As ComboBox)

        ' Get categories
        Dim strCategoriesFile As String = GetPrefsFolder() & "\Categories.dat"
        cCombo.Items.Clear()
        cCombo.Items.Add("") ' first row should be empty
        If My.Computer.FileSystem.FileExists(strCategoriesFile) Then
            Try
                Dim srAssignment As New StreamReader(strCategoriesFile, System.Text.Encoding.Default)
                Do
                    Dim SettingLine As String = srAssignment.ReadLine() ' Read lines.
                    If SettingLine Is Nothing Then Exit Do ' Quit Loop if all lines are read.
                    If SettingLine.StartsWith("#") = False Then
                        cCombo.Items.Add(SettingLine.Trim)
                    End If
                Loop
                srAssignment.Close()
            Catch ex As Exception

            End Try
        End If

    End Sub
    ''' <summary>
    ''' Empties every cell but keeps the row count, so a loaded filter overwrites from row 0.
    ''' </summary>
    Private Sub clearGrid()
        GridData.EndEdit()
        Dim lastIndex As Integer = GridData.Rows.Count - 1
        Dim index As Integer
        For index = 0 To lastIndex
            GridData.Rows(index).Cells(0).Value = ""
        Next
    End Sub
    ''' <summary>
    ''' A line starting with "#" sets ComboType from the number after it, e.g. "#1" selects index 1;
    ''' every other line, blank ones included, fills the next row. After each line a row is added
    ''' once the grid is full, so more than 25 entries grow the grid and one spare row follows the
    ''' last filled one. An out-of-range type index throws and is reported by the Catch.
    ''' </summary>
    Private Sub populateGrid(strTitle As String)

        ' Get file 
        Dim strConfigFile As String = GetPrefsFolder() & "\BOMConfigs\" & strTitle & ".flt"
        If My.Computer.FileSystem.FileExists(strConfigFile) Then
            clearGrid()
            ComboType.SelectedIndex = 0 ' include
            Try
                Dim srAssignment As New StreamReader(strConfigFile, System.Text.Encoding.Default)
                Dim separator() As Char = {Chr(9)}
                Dim SettingLine As String
                Dim iRow As Integer = 0

                Do
                    SettingLine = srAssignment.ReadLine() ' Read lines.
                    If SettingLine IsNot Nothing Then
                        Dim aSettingLine As String = SettingLine.Trim

                        If aSettingLine.StartsWith("#") Then
                            ComboType.SelectedIndex = CInt(Val(aSettingLine.Substring(1)))
                        Else
                            GridData.Rows(iRow).Cells(0).Value = aSettingLine
                            iRow = iRow + 1
                        End If
                        If iRow >= GridData.Rows.Count Then
                            GridData.Rows.Add(1)
                        End If
                    End If
                    GridData.Rows(0).Cells(0).Selected = False
                Loop Until SettingLine Is Nothing ' Quit Loop if all lines are read.
                srAssignment.Close()
            Catch ex As Exception
                MessageBox.Show(ex.ToString(), "DraraRen - File Reading", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Writes "#" and the ComboType index, e.g. "#1", then each non-blank cell in row order, so
    ''' gaps close on the next load. Any error, such as a missing BOMConfigs folder, is shown in a
    ''' message and leaves the data marked as changed.
    ''' </summary>
    Private Sub saveGrid(strTitle As String)
        Dim strConfigFile As String = GetPrefsFolder() & "\BOMConfigs\" & strTitle & ".flt"
        GridData.EndEdit()
        Try
            ' CreateText creates or truncates the file, which is then reopened in the system
            ' default encoding, the same encoding populateGrid reads with.
            Dim Writer As StreamWriter = File.CreateText(strConfigFile)
            Writer.Flush()
            Writer.Close()
            Writer = New System.IO.StreamWriter(strConfigFile, False, System.Text.Encoding.Default)
            Writer.WriteLine("#" & CStr(ComboType.SelectedIndex))
            Dim iLastIndex As Integer = GridData.Rows.Count - 1
            For index As Integer = 0 To iLastIndex
                If GridData.Rows(index).Cells(0).Value <> "" Then
                    Writer.WriteLine(GridData.Rows(index).Cells(0).Value.ToString())
                End If
            Next
            Writer.Flush()
            Writer.Close()
            m_bDataChanged = False

        Catch ex As Exception
            MessageBox.Show(ex.Message, "File Writing", MessageBoxButtons.OK, MessageBoxIcon.Error)
            m_bDataChanged = True
        End Try

    End Sub

    ''' <summary>
    ''' Builds a single fill-width column with no headers and no user-added rows, so rows come only
    ''' from the 25 added here and from populateGrid's growth. EditOnEnter opens a cell editor as
    ''' soon as a cell is entered.
    ''' </summary>
    Private Sub InitGrid()
        With GridData
            .EnableHeadersVisualStyles = False
            .Columns.Clear()
            .ColumnCount = 1                                  ' Set the datagridview to 1 column
            .ColumnHeadersVisible = False
            .RowHeadersVisible = False
            .AllowUserToOrderColumns = False
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            .AllowUserToAddRows = False
            .Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .SelectionMode = DataGridViewSelectionMode.CellSelect
            .EditMode = DataGridViewEditMode.EditOnEnter
            'first clear
            .Rows.Clear()
            ' then add how may fields you want to show
            .Rows.Add(25)
            ResizeGridColumns()
            Dim lastIndex As Integer = GridData.Rows.Count - 1
            Dim index As Integer
            For index = 0 To lastIndex
                ' Index 0 of ComboType colours cells pale green and any other index misty rose,
                ' the same rule ComboType_SelectedIndexChanged applies.
                If ComboType.SelectedIndex = 0 Then
                    GridData.Rows(index).Cells(0).Style.BackColor = Color.PaleGreen
                Else
                    GridData.Rows(index).Cells(0).Style.BackColor = Color.MistyRose
                End If

            Next
            .ClearSelection()

            .Refresh()
        End With
    End Sub

    Private Sub ResizeGridColumns()
        Dim iCollWidth As Integer
        With GridData
            ' Sets the column to the grid width less 4 pixels.
            iCollWidth = .Width - 4
            .Columns(0).Width = iCollWidth
        End With
    End Sub

    Private Sub ComboType_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboType.SelectedIndexChanged
        ' Commits any open edit before recolouring every row to match the new type.
        GridData.EndEdit()
        Dim lastIndex As Integer = GridData.Rows.Count - 1
        Dim index As Integer
        For index = 0 To lastIndex
            If ComboType.SelectedIndex = 0 Then
                GridData.Rows(index).Cells(0).Style.BackColor = Color.PaleGreen
            Else
                GridData.Rows(index).Cells(0).Style.BackColor = Color.MistyRose
            End If

        Next
    End Sub

    ''' <summary>
    ''' Hides the overlay on scroll, since it stays at the form position of the cell it was placed
    ''' over.
    ''' </summary>
    Private Sub GridData_Scroll(sender As Object, e As ScrollEventArgs) Handles GridData.Scroll
        ComboCategory.Visible = False
    End Sub

#End Region

End Class
