' Holds the settings dialog: it loads persisted options into its controls, lets the user edit two
' name lists in grids, and writes everything back when OK is pressed. Scalar options go through
' the Visual Basic registry helpers GetSetting and SaveSetting under one fixed application and
' section pair, while the grid lists are read from and saved through DataUtils. Three form-level
' flags decide what OK persists: the two change flags are raised by grid edits and toolbar
' actions, and the init flag hides the edits made while the grids are being filled. A text export
' and import path uses "key = value" lines in an .ipd file and only changes the controls. Nothing
' it imports is stored until OK is pressed.
Imports System.IO
Public Class dlgSettings

    ''' <summary>
    ''' True only while the Load handler is filling controls, so CellValueChanged events raised by
    ''' that programmatic filling do not count as user edits.
    ''' </summary>
    Dim m_bOnInit As Boolean
    ''' <summary>
    ''' Set when the custom-name grid (GridDefaultData) has been edited, reordered or had a row
    ''' removed; btnOk_Click saves that grid only when this is True.
    ''' </summary>
    Dim m_bDataChanged As Boolean
    ''' <summary>
    ''' Same role as m_bDataChanged but for GridFileProperties, which btnOk_Click saves through
    ''' SaveDefaultDataFile only when this is True.
    ''' </summary>
    Dim m_bDataFileChanged As Boolean


    Public Sub New()
        ' Runs before InitializeComponent, so whatever it sets is already in place when the
        ' designer code builds the controls.
        setActiveLanguage()
        InitializeComponent()
    End Sub

    Private Sub dlgSettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Raised first so the CellValueChanged handlers fired by InitGridCustoms and InitGridFile
        ' return at once instead of marking the grids as changed.
        m_bOnInit = True

        ' The combos must be filled before GetSettings runs, because GetSettings restores them by
        ' SelectedIndex and an index into an empty list would throw.
        populateComboConfigs(ComboBOMConfig, "*.dat")
        populateComboConfigs(ComboCategory, "*.flt")

        'carica impostazioni preceentemente salvate
        GetSettings()
        ' Both grids are rebuilt from DataUtils here; the same two methods back the Reload toolbar
        ' buttons.
        InitGridCustoms()
        InitGridFile()

        m_bOnInit = False
        ' Both change flags are cleared after filling, so a dialog opened and closed with OK and
        ' no edits persists only the registry options.
        m_bDataChanged = False
        m_bDataFileChanged = False
    End Sub

    Private Sub GridFileProperties_CellValueChanged(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridFileProperties.CellValueChanged
        ' Programmatic filling during Load must not raise m_bDataFileChanged.
        If m_bOnInit Then
            Exit Sub
        End If
        m_bDataFileChanged = True
    End Sub

    ''' <summary>
    ''' Columns 1 to 3 hold the all, assemblies and parts flags, and column 0 holds the name,
    ''' colored by the flag set on the row. Setting a cell's Value from code raises this event again
    ''' for that cell, and this also happens during the row swaps done by the move buttons, so the
    ''' row color follows the flags.
    ''' </summary>
    Private Sub GridDefaultData_CellValueChanged(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridDefaultData.CellValueChanged
        If m_bOnInit Then
            Exit Sub
        End If
        m_bDataChanged = True

        ' When a name is typed into a row where no flag is set, the row defaults to the first
        ' group (column 1). The assignment below re-enters this handler with ColumnIndex 1, which
        ' only recolors the row.
        If e.ColumnIndex = 0 Then
            If GridDefaultData.Rows(e.RowIndex).Cells(1).Value = False And GridDefaultData.Rows(e.RowIndex).Cells(2).Value = False And GridDefaultData.Rows(e.RowIndex).Cells(3).Value = False Then
                GridDefaultData.Rows(e.RowIndex).Cells(1).Value = True
            End If
        End If

        ' The three checks run in order and each overwrites the color, so if more than one flag
        ' were set, the highest column would decide the color. For example, columns 1 and 3 both
        ' True give PaleGreen. With no flag set, the color is left as it was.
        If GridDefaultData.Rows(e.RowIndex).Cells(1).Value Then
            GridDefaultData.Rows(e.RowIndex).Cells(0).Style.BackColor = Drawing.Color.PaleTurquoise
        End If

        If GridDefaultData.Rows(e.RowIndex).Cells(2).Value Then
            GridDefaultData.Rows(e.RowIndex).Cells(0).Style.BackColor = Drawing.Color.MistyRose
        End If


        If GridDefaultData.Rows(e.RowIndex).Cells(3).Value Then
            GridDefaultData.Rows(e.RowIndex).Cells(0).Style.BackColor = Drawing.Color.PaleGreen
        End If
    End Sub

    ''' <summary>
    ''' Makes columns 1 to 3 act as a radio group in which exactly one flag stays set. Column 0
    ''' clicks are ignored.
    ''' </summary>
    Private Sub GridDefaultData_CellContentClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridDefaultData.CellContentClick
        If e.ColumnIndex > 0 Then
            ' The value read here is the state the checkbox had before this click.
            Dim bSet As Boolean = GridDefaultData.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
            ' Clicking an unset flag clears the other two flag columns and sets the clicked one.
            If Not bSet Then
                For i As Integer = 1 To 3
                    If i <> e.ColumnIndex Then
                        GridDefaultData.Rows(e.RowIndex).Cells(i).Value = False
                    End If
                Next
                GridDefaultData.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = True
            Else
                ' Clicking a flag that is already set moves the choice to the next column and
                ' wraps from 3 back to 1. For example, clicking a set column 2 leaves column 3
                ' set, and clicking a set column 3 leaves column 1 set. A row therefore can never
                ' be left with no flag.
                For i As Integer = 1 To 3
                    GridDefaultData.Rows(e.RowIndex).Cells(i).Value = False
                Next
                If e.ColumnIndex < 3 Then
                    GridDefaultData.Rows(e.RowIndex).Cells(e.ColumnIndex + 1).Value = True
                Else
                    GridDefaultData.Rows(e.RowIndex).Cells(1).Value = True
                End If
            End If
            ' Recoloring uses the same priority order as CellValueChanged.
            GridDefaultData.Refresh()

            If GridDefaultData.Rows(e.RowIndex).Cells(1).Value Then
                GridDefaultData.Rows(e.RowIndex).Cells(0).Style.BackColor = Drawing.Color.PaleTurquoise
            End If

            If GridDefaultData.Rows(e.RowIndex).Cells(2).Value Then
                GridDefaultData.Rows(e.RowIndex).Cells(0).Style.BackColor = Drawing.Color.MistyRose
            End If
            If GridDefaultData.Rows(e.RowIndex).Cells(3).Value Then
                GridDefaultData.Rows(e.RowIndex).Cells(0).Style.BackColor = Drawing.Color.PaleGreen
            End If
            ' The flag is raised directly because this handler runs whether or not the value
            ' assignments above raise CellValueChanged.
            m_bDataChanged = True

        End If
    End Sub

    Private Sub tsBtnReload_Click(sender As Object, e As EventArgs) Handles tsBtnReloadCustom.Click
        ' Discards unsaved grid edits by rebuilding the grid from DataUtils, so the change flag is
        ' reset to match.
        InitGridCustoms()
        m_bDataChanged = False
    End Sub

    Private Sub tsBtnSave_Click(sender As Object, e As EventArgs) Handles tsBtnSaveCustom.Click
        ' Saves the grid immediately. Clearing the flag stops OK from writing the same data a
        ' second time.
        SaveDefaultData()
        m_bDataChanged = False
    End Sub

    ''' <summary>
    ''' Inserts a blank row above the current row. Any exception from the grid is swallowed, and the
    ''' grid is then left as it was.
    ''' </summary>
    Private Sub tsInsertRow_Click(sender As Object, e As EventArgs) Handles tsInsertRowCustom.Click
        If GridDefaultData.CurrentRow Is Nothing Then
            Exit Sub
        End If
        Try
            GridDefaultData.Rows.Insert(GridDefaultData.CurrentRow.Index)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub tsRemoveRow_Click(sender As Object, e As EventArgs) Handles tsRemoveRowCustom.Click
        If GridDefaultData.CurrentRow Is Nothing Then
            Exit Sub
        End If
        Try
            ' The removed row is replaced by a blank row appended at the end, so the row count
            ' stays the same. With only one row nothing is removed, and the grid would then have
            ' to be repopulated.
            If GridDefaultData.Rows.Count > 1 Then 'altrimenti va ripopolata
                GridDefaultData.Rows.RemoveAt(GridDefaultData.CurrentRow.Index)
                GridDefaultData.Rows.Add()
                m_bDataChanged = True
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Moves the current row one place up by exchanging the Value and Tag of every cell with the
    ''' row above. The row objects and their Style stay where they are.
    ''' </summary>
    Private Sub tsMoveUp_Click(sender As Object, e As EventArgs) Handles tsMoveUpCustom.Click
        If GridDefaultData.CurrentRow Is Nothing Then
            Exit Sub
        End If

        ' A row at index 0 has nothing above it.
        If GridDefaultData.CurrentRow.Index < 1 Then 'siamo sulla prima riga
            Exit Sub
        End If

        ' Commits any cell being edited, so the text the user is typing is part of what gets
        ' swapped.
        GridDefaultData.EndEdit()

        Dim iMove As Integer
        ' For example, with the current row at index 4, iMove is 3: row 3 takes row 4's cells, and
        ' row 4 receives row 3's values saved in the arrays.
        iMove = GridDefaultData.CurrentRow.Index - 1

        Dim aTmpVal As Object() = Nothing
        Dim aTmpTag As Object() = Nothing

        ' The arrays are sized to the current row's cell count. That count is the same for every
        ' row, because all rows share the grid's columns.
        Array.Resize(aTmpVal, GridDefaultData.CurrentRow.Cells.Count)
        Array.Resize(aTmpTag, GridDefaultData.CurrentRow.Cells.Count)

        ' The row above is copied out first, because the next loop overwrites it.
        For i As Integer = 0 To GridDefaultData.CurrentRow.Cells.Count - 1
            aTmpVal(i) = GridDefaultData.Rows(iMove).Cells(i).Value
            aTmpTag(i) = GridDefaultData.Rows(iMove).Cells(i).Tag
        Next i

        Try
            ' CurrentRow still points at the original row (iMove + 1) throughout both loops,
            ' because the current cell is only moved afterwards.
            For i As Integer = 0 To GridDefaultData.CurrentRow.Cells.Count - 1
                GridDefaultData.Rows(iMove).Cells(i).Value = GridDefaultData.CurrentRow.Cells(i).Value
                GridDefaultData.Rows(iMove).Cells(i).Tag = GridDefaultData.CurrentRow.Cells(i).Tag
            Next
            For i As Integer = 0 To GridDefaultData.CurrentRow.Cells.Count - 1
                GridDefaultData.Rows(iMove + 1).Cells(i).Value = aTmpVal(i)
                GridDefaultData.Rows(iMove + 1).Cells(i).Tag = aTmpTag(i)
            Next

            GridDefaultData.ClearSelection()

            ' Selection and the current cell follow the moved entry, so repeated clicks keep
            ' moving the same item up.
            GridDefaultData.Rows(iMove).Selected = True

            GridDefaultData.CurrentCell = GridDefaultData.Rows(iMove).Cells(0)

            GridDefaultData.Refresh()
            GridDefaultData.Update()
            m_bDataChanged = True
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Mirror of tsMoveUp_Click: exchanges the current row's cell values and tags with the row
    ''' below, then makes the lower row current.
    ''' </summary>
    Private Sub tsMoveDown_Click(sender As Object, e As EventArgs) Handles tsMoveDownCustom.Click
        If GridDefaultData.CurrentRow Is Nothing Then
            Exit Sub
        End If

        If GridDefaultData.CurrentRow.Index < 0 Then 'siamo sulla prima riga
            Exit Sub
        End If

        ' Stops when the current row is the last row counted by Rows.Count, since it has no row
        ' below it.
        If GridDefaultData.CurrentRow.Index >= GridDefaultData.Rows.Count - 1 Then 'siamo sull'ultima riga
            Exit Sub
        End If

        GridDefaultData.EndEdit()

        Dim iMove As Integer
        ' For example, with the current row at index 2, iMove is 3: row 3 receives row 2's cells,
        ' and row 2 receives the values saved from row 3.
        iMove = GridDefaultData.CurrentRow.Index + 1

        Dim aTmpVal As Object() = Nothing
        Dim aTmpTag As Object() = Nothing

        Array.Resize(aTmpVal, GridDefaultData.CurrentRow.Cells.Count)
        Array.Resize(aTmpTag, GridDefaultData.CurrentRow.Cells.Count)

        ' The row below is saved before it is overwritten.
        For i As Integer = 0 To GridDefaultData.CurrentRow.Cells.Count - 1
            aTmpVal(i) = GridDefaultData.Rows(iMove).Cells(i).Value
            aTmpTag(i) = GridDefaultData.Rows(iMove).Cells(i).Tag
        Next i

        Try
            For i As Integer = 0 To GridDefaultData.CurrentRow.Cells.Count - 1
                GridDefaultData.Rows(iMove).Cells(i).Value = GridDefaultData.CurrentRow.Cells(i).Value
                GridDefaultData.Rows(iMove).Cells(i).Tag = GridDefaultData.CurrentRow.Cells(i).Tag
            Next
            For i As Integer = 0 To GridDefaultData.CurrentRow.Cells.Count - 1
                GridDefaultData.Rows(iMove - 1).Cells(i).Value = aTmpVal(i)
                GridDefaultData.Rows(iMove - 1).Cells(i).Tag = aTmpTag(i)

            Next



            GridDefaultData.ClearSelection()
            ' The moved entry stays selected and current, so the button can be pressed repeatedly.
            GridDefaultData.Rows(iMove).Selected = True

            GridDefaultData.CurrentCell = GridDefaultData.Rows(iMove).Cells(0)


            GridDefaultData.Refresh()
            GridDefaultData.Update()
            m_bDataChanged = True
        Catch ex As Exception

        End Try


    End Sub

    Private Sub tsBtnReloadFile_Click(sender As Object, e As EventArgs) Handles tsBtnReloadFile.Click
        ' Rebuilds the file-property grid from DataUtils and drops the unsaved edits, so the
        ' change flag is cleared.
        InitGridFile()
        m_bDataFileChanged = False
    End Sub

    Private Sub tsBtnSaveFile_Click(sender As Object, e As EventArgs) Handles tsBtnSaveFile.Click
        ' Writes the list immediately, and clearing the flag stops OK from writing it again.
        SaveDefaultDataFile()
        m_bDataFileChanged = False
    End Sub


    ''' <summary>
    ''' Inserts a blank row above the current row of the file-property grid. Exceptions are ignored.
    ''' </summary>
    Private Sub tsInsertRowFile_Click(sender As Object, e As EventArgs) Handles tsInsertRowFile.Click
        If GridFileProperties.CurrentRow Is Nothing Then
            Exit Sub
        End If
        Try
            GridFileProperties.Rows.Insert(GridFileProperties.CurrentRow.Index)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub tsRemoveRowFile_Click(sender As Object, e As EventArgs) Handles tsRemoveRowFile.Click
        If GridFileProperties.CurrentRow Is Nothing Then
            Exit Sub
        End If
        Try
            ' As with the custom grid, a blank row is appended to keep the row count constant, and
            ' a single remaining row is never removed.
            If GridFileProperties.Rows.Count > 1 Then 'altrimenti va ripopolata
                GridFileProperties.Rows.RemoveAt(GridFileProperties.CurrentRow.Index)
                GridFileProperties.Rows.Add()
                m_bDataFileChanged = True
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Swaps every cell's Value and Tag of the current row with the row above, then makes the upper
    ''' row current, so the entry keeps moving on repeated clicks.
    ''' </summary>
    Private Sub tsMoveUpFile_Click(sender As Object, e As EventArgs) Handles tsMoveUpFile.Click


        If GridFileProperties.CurrentRow Is Nothing Then
            Exit Sub
        End If

        If GridFileProperties.CurrentRow.Index < 1 Then 'siamo sulla prima riga
            Exit Sub
        End If

        ' Commits any pending edit so the typed text travels with the row.
        GridFileProperties.EndEdit()

        Dim iMove As Integer
        iMove = GridFileProperties.CurrentRow.Index - 1

        Dim aTmpVal As Object() = Nothing
        Dim aTmpTag As Object() = Nothing

        Array.Resize(aTmpVal, GridFileProperties.CurrentRow.Cells.Count)
        Array.Resize(aTmpTag, GridFileProperties.CurrentRow.Cells.Count)

        ' The row above is saved before it is overwritten by the current row.
        For i As Integer = 0 To GridFileProperties.CurrentRow.Cells.Count - 1
            aTmpVal(i) = GridFileProperties.Rows(iMove).Cells(i).Value
            aTmpTag(i) = GridFileProperties.Rows(iMove).Cells(i).Tag
        Next i

        Try
            For i As Integer = 0 To GridFileProperties.CurrentRow.Cells.Count - 1
                GridFileProperties.Rows(iMove).Cells(i).Value = GridFileProperties.CurrentRow.Cells(i).Value
                GridFileProperties.Rows(iMove).Cells(i).Tag = GridFileProperties.CurrentRow.Cells(i).Tag
            Next
            For i As Integer = 0 To GridFileProperties.CurrentRow.Cells.Count - 1
                GridFileProperties.Rows(iMove + 1).Cells(i).Value = aTmpVal(i)
                GridFileProperties.Rows(iMove + 1).Cells(i).Tag = aTmpTag(i)
            Next

            GridFileProperties.ClearSelection()

            GridFileProperties.Rows(iMove).Selected = True

            GridFileProperties.CurrentCell = GridFileProperties.Rows(iMove).Cells(0)

            GridFileProperties.Refresh()
            GridFileProperties.Update()
            m_bDataFileChanged = True
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Swaps the current row's cells with those of the row below, in the same way as
    ''' tsMoveDown_Click does for the custom grid.
    ''' </summary>
    Private Sub tsMoveDownFile_Click(sender As Object, e As EventArgs) Handles tsMoveDownFile.Click
        If GridFileProperties.CurrentRow Is Nothing Then
            Exit Sub
        End If

        If GridFileProperties.CurrentRow.Index < 0 Then 'siamo sulla prima riga
            Exit Sub
        End If

        ' Stops on the last row counted by Rows.Count, which has no row below it.
        If GridFileProperties.CurrentRow.Index >= GridFileProperties.Rows.Count - 1 Then 'siamo sull'ultima riga
            Exit Sub
        End If

        GridFileProperties.EndEdit()

        Dim iMove As Integer
        iMove = GridFileProperties.CurrentRow.Index + 1

        Dim aTmpVal As Object() = Nothing
        Dim aTmpTag As Object() = Nothing

        Array.Resize(aTmpVal, GridFileProperties.CurrentRow.Cells.Count)
        Array.Resize(aTmpTag, GridFileProperties.CurrentRow.Cells.Count)

        ' The row below is saved before the current row overwrites it.
        For i As Integer = 0 To GridFileProperties.CurrentRow.Cells.Count - 1
            aTmpVal(i) = GridFileProperties.Rows(iMove).Cells(i).Value
            aTmpTag(i) = GridFileProperties.Rows(iMove).Cells(i).Tag
        Next i

        Try
            For i As Integer = 0 To GridFileProperties.CurrentRow.Cells.Count - 1
                GridFileProperties.Rows(iMove).Cells(i).Value = GridFileProperties.CurrentRow.Cells(i).Value
                GridFileProperties.Rows(iMove).Cells(i).Tag = GridFileProperties.CurrentRow.Cells(i).Tag
            Next
            For i As Integer = 0 To GridFileProperties.CurrentRow.Cells.Count - 1
                GridFileProperties.Rows(iMove - 1).Cells(i).Value = aTmpVal(i)
                GridFileProperties.Rows(iMove - 1).Cells(i).Tag = aTmpTag(i)

            Next

            GridFileProperties.ClearSelection()
            GridFileProperties.Rows(iMove).Selected = True

            ' The moved entry becomes current so the next click continues from it.
            GridFileProperties.CurrentCell = GridFileProperties.Rows(iMove).Cells(0)


            GridFileProperties.Refresh()
            GridFileProperties.Update()
            m_bDataFileChanged = True
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Restores every option from the registry. GetSetting returns the given default when a key has
    ''' never been written, so a first run shows those defaults.
    ''' </summary>
    Private Sub GetSettings()

        Dim sReadString As String

        ' Values are stored as the strings "True" and "False" by SaveSettings, and CBool converts
        ' them back.
        Me.OptTopLevelBOM.Checked = CBool(GetSetting("IronPROXT-PROActiveManager", "PROActiveManager", "BOMType1", CStr(True)))
        Me.OptOnlyPartsBOM.Checked = CBool(GetSetting("IronPROXT-PROActiveManager", "PROActiveManager", "BOMType2", CStr(False)))
        Me.OptStructuredBOM.Checked = CBool(GetSetting("IronPROXT-PROActiveManager", "PROActiveManager", "BOMType3", CStr(False)))
        Me.OptMultiLevelBOM.Checked = CBool(GetSetting("IronPROXT-PROActiveManager", "PROActiveManager", "BOMType4", CStr(False)))
        Me.OptMultyAssBOM.Checked = CBool(GetSetting("IronPROXT-PROActiveManager", "PROActiveManager", "BOMType5", CStr(False)))
        Me.OptFlatBOM.Checked = CBool(GetSetting("IronPROXT-PROActiveManager", "PROActiveManager", "BOMType6", CStr(False)))


        ' A stored index can exceed the items now listed, for example if config files were
        ' deleted. The exception is swallowed, and the combo keeps the index 0 that
        ' populateComboConfigs selected.
        Try
            Me.ComboBOMConfig.SelectedIndex = CInt(GetSetting("IronPROXT-PROActiveManager", "PROActiveManager", "SelectedConfig", CStr(0)))
        Catch ex As Exception

        End Try

        Try
            Me.ComboCategory.SelectedIndex = CInt(GetSetting("IronPROXT-PROActiveManager", "PROActiveManager", "SelectedCategoryFilter", CStr(0)))
        Catch ex As Exception

        End Try


        ' Val yields 0 for a non-numeric stored string, and the default is level 1.
        Me.txtLevel.Text = Val(GetSetting("IronPROXT-PROActiveManager", "PROActiveManager", "MultiLevelBOM", CStr(1)))
        Me.ToggleIncludeCustoms.Checked = CBool(GetSetting("IronPROXT-PROActiveManager", "PROActiveManager", "IncludeCustoms", CStr(True)))
        Me.ToggleIncludeSuppressed.Checked = CBool(GetSetting("IronPROXT-PROActiveManager", "PROActiveManager", "IncludeSuppressed", CStr(False)))
        Me.ToggleIncludeUnfoldedSM.Checked = CBool(GetSetting("IronPROXT-PROActiveManager", "PROActiveManager", "IncludeUnfoldedSM", CStr(False)))
        Me.ToggleMultiplyForAssembly.Checked = CBool(GetSetting("IronPROXT-PROActiveManager", "PROActiveManager", "MultiplyByAssembly", CStr(False)))
        Me.ToggleCountEmptyPN.Checked = CBool(GetSetting("IronPROXT-PROActiveManager", "PROActiveManager", "IncludeEmptyPN", CStr(True)))

        Me.ToggleCompactLayoutForStructuredBOM.Checked = CBool(GetSetting("IronPROXT-PROActiveManager", "PROActiveManager", "CompactLayout", CStr(False)))
        Me.ToggleOpenAutoExportedBOM.Checked = CBool(GetSetting("IronPROXT-PROActiveManager", "PROActiveManager", "OpenAutoExportedBOM", CStr(True)))
        Me.ToggleAutoResizeGridColumn.Checked = CBool(GetSetting("IronPROXT-PROActiveManager", "PROActiveManager", "AutoResizeGridColumn", CStr(True)))
        ' The stored value is the combo index, and its default is the numeric value of
        ' evStartupCodeGen.No.
        Me.ComboIPROCodeGenStartup.SelectedIndex = Val(GetSetting("IronPROXT-PROActiveManager", "PROActiveManager", "StartupIPROCodeGen", CStr(evStartupCodeGen.No)))

        ' The format is "A;R;G;B;Name". The default parses to alpha 255, red 224, green 255 and
        ' blue 255, with the name used only as the picker's Text.
        sReadString = GetSetting("IronPROXT-PROActiveManager", "PROActiveManager", "AlternateRowColor", "255;224;255;255;LightCyan")

        ' An empty stored string leaves the picker unchanged. A string with fewer than four fields
        ' would throw on the indexing below, because this block has no Try.
        If sReadString <> "" Then
            Dim aTmp As String() = Split(sReadString, ";")
            Dim iA As Integer = Val(aTmp(0))
            Dim iR As Integer = Val(aTmp(1))
            Dim iG As Integer = Val(aTmp(2))
            Dim iB As Integer = Val(aTmp(3))

            Dim cARGB As Color
            ' FromArgb requires each component to be in the range 0 to 255.
            cARGB = System.Drawing.Color.FromArgb(iA, iR, iG, iB)
            Me.ColorPickerAlternateRow.Color = cARGB

            ' The fifth field is optional, and an empty one keeps the picker's current Text.
            If aTmp.Length > 4 Then
                If aTmp(4) <> "" Then
                    Me.ColorPickerAlternateRow.Text = aTmp(4)
                End If
            End If
        End If

        Me.ToggleCustomToFileProperties.Checked = CBool(GetSetting("IronPROXT-PROActiveManager", "PROActiveManager", "CustomToFileProperties", CStr(False)))


    End Sub

    ''' <summary>
    ''' Writes the same keys that GetSettings reads, so the two methods must be kept in step when
    ''' options are added or renamed.
    ''' </summary>
    Private Sub SaveSettings()


        SaveSetting("IronPROXT-PROActiveManager", "PROActiveManager", "BOMType1", CStr(Me.OptTopLevelBOM.Checked))
        SaveSetting("IronPROXT-PROActiveManager", "PROActiveManager", "BOMType2", CStr(Me.OptOnlyPartsBOM.Checked))
        SaveSetting("IronPROXT-PROActiveManager", "PROActiveManager", "BOMType3", CStr(Me.OptStructuredBOM.Checked))
        SaveSetting("IronPROXT-PROActiveManager", "PROActiveManager", "BOMType4", CStr(Me.OptMultiLevelBOM.Checked))
        SaveSetting("IronPROXT-PROActiveManager", "PROActiveManager", "BOMType5", CStr(Me.OptMultyAssBOM.Checked))
        SaveSetting("IronPROXT-PROActiveManager", "PROActiveManager", "BOMType6", CStr(Me.OptFlatBOM.Checked))

        ' Indexes are stored and not file names, so they only round-trip while the BOMConfigs
        ' folder lists the same files in the same order.
        SaveSetting("IronPROXT-PROActiveManager", "PROActiveManager", "SelectedConfig", CStr(Me.ComboBOMConfig.SelectedIndex))
        SaveSetting("IronPROXT-PROActiveManager", "PROActiveManager", "SelectedCategoryFilter", CStr(Me.ComboCategory.SelectedIndex))

        ' Stores the numeric value of the text box, so non-numeric input is persisted as 0.
        SaveSetting("IronPROXT-PROActiveManager", "PROActiveManager", "MultiLevelBOM", CStr(Val(Me.txtLevel.Text)))
        SaveSetting("IronPROXT-PROActiveManager", "PROActiveManager", "IncludeCustoms", CStr(Me.ToggleIncludeCustoms.Checked))
        SaveSetting("IronPROXT-PROActiveManager", "PROActiveManager", "IncludeSuppressed", CStr(Me.ToggleIncludeSuppressed.Checked))
        SaveSetting("IronPROXT-PROActiveManager", "PROActiveManager", "IncludeUnfoldedSM", CStr(Me.ToggleIncludeUnfoldedSM.Checked))
        SaveSetting("IronPROXT-PROActiveManager", "PROActiveManager", "MultiplyByAssembly", CStr(Me.ToggleMultiplyForAssembly.Checked))
        SaveSetting("IronPROXT-PROActiveManager", "PROActiveManager", "IncludeEmptyPN", CStr(Me.ToggleCountEmptyPN.Checked))

        SaveSetting("IronPROXT-PROActiveManager", "PROActiveManager", "CompactLayout", CStr(Me.ToggleCompactLayoutForStructuredBOM.Checked))
        SaveSetting("IronPROXT-PROActiveManager", "PROActiveManager", "OpenAutoExportedBOM", CStr(Me.ToggleOpenAutoExportedBOM.Checked))
        SaveSetting("IronPROXT-PROActiveManager", "PROActiveManager", "AutoResizeGridColumn", CStr(Me.ToggleAutoResizeGridColumn.Checked))
        SaveSetting("IronPROXT-PROActiveManager", "PROActiveManager", "StartupIPROCodeGen", CStr(Me.ComboIPROCodeGenStartup.SelectedIndex))

        ' Builds the same "A;R;G;B;Name" string that GetSettings splits, with the color's Name in
        ' the fifth field.
        SaveSetting("IronPROXT-PROActiveManager", "PROActiveManager", "AlternateRowColor", CStr(Me.ColorPickerAlternateRow.Color.A) + ";" + CStr(Me.ColorPickerAlternateRow.Color.R) + ";" + CStr(Me.ColorPickerAlternateRow.Color.G) + ";" + CStr(Me.ColorPickerAlternateRow.Color.B) + ";" + Me.ColorPickerAlternateRow.Color.Name)
        SaveSetting("IronPROXT-PROActiveManager", "PROActiveManager", "CustomToFileProperties", CStr(Me.ToggleCustomToFileProperties.Checked))

    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        ' Registry options are always written. The two grid lists are written only when their
        ' change flags show an edit after the last load, reload or save.
        SaveSettings()

        If m_bDataChanged Then
            SaveDefaultData()
        End If

        If m_bDataFileChanged Then
            SaveDefaultDataFile()
        End If


        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens a separate options dialog modally. Nothing it returns is used here.
    ''' </summary>
    Private Sub btnOptFlatBOM_Click(sender As Object, e As EventArgs) Handles btnOptFlatBOM.Click
        Dim dlgSettings As New dlgFlatBOMOptions
        dlgSettings.ShowDialog()

    End Sub

    Private Sub btnExcelExportOption_Click(sender As Object, e As EventArgs) Handles btnExcelExportOption.Click
        Dim dlgExcelSettings As New dlgExcelExportOptions
        dlgExcelSettings.ShowDialog()
    End Sub

    ''' <summary>
    ''' Rebuilds the single-column file-property grid. The rows are pre-created so that
    ''' populateGridFileData can write by index.
    ''' </summary>
    Private Sub InitGridFile()

        With GridFileProperties
            ' Rows are cleared before ColumnCount is set, so that a Reload starts from an empty
            ' grid.
            .Rows.Clear()
            .ColumnCount = 1
            ' Fifty blank rows are pre-created, and populateGridFileData adds more rows when the
            ' list is longer.
            .Rows.Add(50)
            .ColumnHeadersVisible = True
            .RowHeadersVisible = False
            .AllowUserToOrderColumns = False
            .AllowUserToResizeColumns = True
            .AllowUserToResizeRows = False
            .AllowUserToAddRows = True

            .Columns(0).HeaderText = My.Resources.SNFIELDTITLE
            .Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            .SelectionMode = DataGridViewSelectionMode.CellSelect

            ' EditOnEnter is only in force while the rows are filled. Afterwards the grid returns
            ' to EditOnKeystroke.
            .EditMode = DataGridViewEditMode.EditOnEnter

            .ClearSelection()
            .Refresh()
            Call populateGridFileData()
            .EditMode = DataGridViewEditMode.EditOnKeystroke
        End With
    End Sub

    ''' <summary>
    ''' Builds the custom-name grid with four columns: column 0 holds the name, and columns 1, 2 and
    ''' 3 are checkboxes for all, assemblies only and parts only. Every other method here relies on
    ''' those column indexes.
    ''' </summary>
    Private Sub InitGridCustoms()

        With GridDefaultData
            .Rows.Clear()
            ' Setting ColumnCount to 1 drops the checkbox columns added by an earlier call, so a
            ' Reload ends with exactly three checkbox columns again.
            .ColumnCount = 1
            ' Fifty blank rows are pre-created, so populateGridDefaultData can write to rows by
            ' index.
            .Rows.Add(50)

            ' Columns are appended in order, so these three become indexes 1, 2 and 3.
            Dim dvCheckColumn As New DataGridViewCheckBoxColumn()
            dvCheckColumn.HeaderText = My.Resources.SN_CUSTOMBOM_ALL
            .Columns.Add(dvCheckColumn)

            Dim dvCheckColumn1 As New DataGridViewCheckBoxColumn()
            dvCheckColumn1.HeaderText = My.Resources.SN_CUSTOMBOM_ASSEMBLIES
            .Columns.Add(dvCheckColumn1)

            Dim dvCheckColumn2 As New DataGridViewCheckBoxColumn()
            dvCheckColumn2.HeaderText = My.Resources.SN_CUSTOMBOM_PARTS
            .Columns.Add(dvCheckColumn2)


            .ColumnHeadersVisible = True
            .RowHeadersVisible = False
            .AllowUserToOrderColumns = False
            .AllowUserToResizeColumns = True
            .AllowUserToResizeRows = False
            .AllowUserToAddRows = True

            .Columns(0).HeaderText = My.Resources.SNFIELDTITLE
            .Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            ' Whole-row selection matches the move buttons, which operate on the entire current
            ' row.
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect

            .ClearSelection()
            .Refresh()

            ' Called after the columns exist, because it writes to cells 1 to 3 of each row.
            Call populateGridDefaultData()
            .EditMode = DataGridViewEditMode.EditOnKeystroke

        End With

    End Sub


    ''' <summary>
    ''' Fills the grid from three lists in turn: the all-items names, then the assembly names, then
    ''' the part names. Each row gets one flag set and the matching color. iRow runs on across all
    ''' three lists, so the groups appear one after another.
    ''' </summary>
    Private Sub populateGridDefaultData()
        Dim SNList As System.Collections.ArrayList = DataUtils.getDefaultCustomNames()

        Dim iRow As Integer = 0
        ' Each name gets its flag set in column 1 and the PaleTurquoise color used by the handlers
        ' above.
        For i As Integer = 0 To SNList.Count - 1
            GridDefaultData.Rows(iRow).Cells(0).Value = SNList(i).ToString
            GridDefaultData.Rows(iRow).Cells(1).Value = True
            GridDefaultData.Rows(iRow).Cells(2).Value = False
            GridDefaultData.Rows(iRow).Cells(3).Value = False
            GridDefaultData.Rows(iRow).Cells(0).Style.BackColor = Drawing.Color.PaleTurquoise

            iRow = iRow + 1
            ' When the write index reaches the row count, two more rows are added, so the next
            ' name always has a row to land in.
            If GridDefaultData.Rows.Count <= iRow Then
                'e' il caso off che l utente abbia più di 50 custom
                ' popola altre 2 righe
                GridDefaultData.Rows.Add(2)
            End If
        Next

        ' The assembly names continue from where the first list stopped, with column 2 set and the
        ' MistyRose color.
        Dim SNListA As System.Collections.ArrayList = DataUtils.getDefaultCustomAssemblyNames()

        For i As Integer = 0 To SNListA.Count - 1
            GridDefaultData.Rows(iRow).Cells(0).Value = SNListA(i).ToString
            GridDefaultData.Rows(iRow).Cells(1).Value = False
            GridDefaultData.Rows(iRow).Cells(2).Value = True
            GridDefaultData.Rows(iRow).Cells(3).Value = False

            GridDefaultData.Rows(iRow).Cells(0).Style.BackColor = Drawing.Color.MistyRose

            iRow = iRow + 1
            If GridDefaultData.Rows.Count <= iRow Then
                'e' il caso off che l utente abbia più di 50 custom
                ' popola altre 2 righe
                GridDefaultData.Rows.Add(2)
            End If
        Next

        ' The part names follow last, with column 3 set and the PaleGreen color.
        Dim SNListP As System.Collections.ArrayList = DataUtils.getDefaultCustomPartNames()

        For i As Integer = 0 To SNListP.Count - 1
            GridDefaultData.Rows(iRow).Cells(0).Value = SNListP(i).ToString
            GridDefaultData.Rows(iRow).Cells(1).Value = False
            GridDefaultData.Rows(iRow).Cells(2).Value = False
            GridDefaultData.Rows(iRow).Cells(3).Value = True

            GridDefaultData.Rows(iRow).Cells(0).Style.BackColor = Drawing.Color.PaleGreen

            iRow = iRow + 1
            If GridDefaultData.Rows.Count <= iRow Then
                'e' il caso off che l utente abbia più di 50 custom
                ' popola altre 2 righe
                GridDefaultData.Rows.Add(2)
            End If
        Next
    End Sub

  

    ''' <summary>
    ''' Writes each default file-property name into column 0, one name per row from row 0 onward,
    ''' and adds two rows whenever the list is longer than the rows available.
    ''' </summary>
    Private Sub populateGridFileData()
        Dim SNList As System.Collections.ArrayList = DataUtils.getDefaultFileProperties()
        Dim iRow As Integer = 0
        For i As Integer = 0 To SNList.Count - 1
            GridFileProperties.Rows(iRow).Cells(0).Value = SNList(i).ToString
            iRow = iRow + 1
            If GridFileProperties.Rows.Count <= iRow Then
                'e' il caso off che l utente abbia più di 50 custom
                ' popola altre 2 righe
                GridFileProperties.Rows.Add(2)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Rebuilds the three lists from the grid and saves each one through its own DataUtils call.
    ''' Each list keeps the grid's top-to-bottom order.
    ''' </summary>
    Private Sub SaveDefaultData()

        ' The array grows by one element for every match. When no row matches, it stays Nothing,
        ' and Nothing is what gets passed to DataUtils.
        Dim aObj As String() = Nothing
        Dim iFound As Object = 0

        'aggiorna lista dei soli custom ALL
        For i As Integer = 0 To GridDefaultData.Rows.Count - 1
            ' Rows with a blank or empty name are skipped. In Visual Basic, Nothing compared with
            ' "" counts as equal, so untouched rows drop out here.
            If GridDefaultData.Rows(i).Cells(0).Value <> "" Then
                ' Only rows flagged in column 1 go to the all-items list. The radio behavior of
                ' CellContentClick keeps each row in a single list.
                If GridDefaultData.Rows(i).Cells(1).Value = True Then
                    Array.Resize(aObj, iFound + 1)
                    aObj(iFound) = GridDefaultData.Rows(i).Cells(0).Value
                    iFound = iFound + 1
                End If
            End If
        Next

        DataUtils.SaveDefaultCustomNames(aObj)
        ' The array and the counter are reset before the assembly pass, so the lists do not share
        ' entries.
        aObj = Nothing
        iFound = 0
        'aggiorna lista solo assembly
        For i As Integer = 0 To GridDefaultData.Rows.Count - 1
            If GridDefaultData.Rows(i).Cells(0).Value <> "" Then
                If GridDefaultData.Rows(i).Cells(2).Value = True Then
                    Array.Resize(aObj, iFound + 1)
                    aObj(iFound) = GridDefaultData.Rows(i).Cells(0).Value
                    iFound = iFound + 1
                End If
            End If
        Next

        ' Rows flagged in column 2 form the assemblies-only list.
        DataUtils.SaveDefaultCustomNamesAssemblies(aObj)
        aObj = Nothing
        iFound = 0
        'aggiorna lista sole parti
        For i As Integer = 0 To GridDefaultData.Rows.Count - 1
            If GridDefaultData.Rows(i).Cells(0).Value <> "" Then
                If GridDefaultData.Rows(i).Cells(3).Value = True Then
                    Array.Resize(aObj, iFound + 1)
                    aObj(iFound) = GridDefaultData.Rows(i).Cells(0).Value
                    iFound = iFound + 1
                End If
            End If
        Next

        ' Rows flagged in column 3 form the parts-only list.
        DataUtils.SaveDefaultCustomNamesParts(aObj)
    End Sub

    ''' <summary>
    ''' Collects the non-blank names from the file-property grid in row order and saves them as one
    ''' array. The array stays Nothing when every row is blank.
    ''' </summary>
    Private Sub SaveDefaultDataFile()

        Dim aObj As String() = Nothing
        Dim iFound As Object = 0

        For i As Integer = 0 To GridFileProperties.Rows.Count - 1
            If GridFileProperties.Rows(i).Cells(0).Value <> "" Then
                Array.Resize(aObj, iFound + 1)
                aObj(iFound) = GridFileProperties.Rows(i).Cells(0).Value
                iFound = iFound + 1
            End If
        Next

        DataUtils.SaveDefaultCustomDataFile(aObj)
    End Sub

    ''' <summary>
    ''' Exports the current control values and not the stored registry values, so unsaved changes
    ''' made in the dialog are included.
    ''' </summary>
    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        'richiede il salvataggio in un file di testo delle impostazioni
        Dim sFilename As String = SelectFileToSave()
        ' An empty string means the save dialog was cancelled.
        If sFilename <> "" Then
            Dim oWriter As StreamWriter = Nothing
            Try
                ' The file is overwritten, not appended, and it is written in the system's default
                ' ANSI code page, which StreamReader in btnLoad_Click also uses.
                oWriter = New StreamWriter(sFilename, False, System.Text.Encoding.Default) ' permette di scrivere dati su file
                ' Lines beginning with "#" are header comments that btnLoad_Click skips.
                oWriter.WriteLine("#")
                oWriter.WriteLine("# DraraRen Settings - vers. " + My.Application.Info.Version.Major.ToString + "." + My.Application.Info.Version.Minor.ToString)
                oWriter.WriteLine("# IronPROXT      - by Prirevo Srl - www.vendor.example - ")
                oWriter.WriteLine("#")
                oWriter.WriteLine("#")

                ' CInt converts True to -1 and False to 0, so a checked option is written as
                ' "BOMType1 = -1". Import treats any non-zero value as checked.
                oWriter.WriteLine("BOMType1 = " + CStr(CInt(Me.OptTopLevelBOM.Checked)))
                oWriter.WriteLine("BOMType2 = " + CStr(CInt(Me.OptOnlyPartsBOM.Checked)))
                oWriter.WriteLine("BOMType3 = " + CStr(CInt(Me.OptStructuredBOM.Checked)))
                oWriter.WriteLine("BOMType4 = " + CStr(CInt(Me.OptMultiLevelBOM.Checked)))
                oWriter.WriteLine("BOMType5 = " + CStr(CInt(Me.OptMultyAssBOM.Checked)))
                oWriter.WriteLine("BOMType6 = " + CStr(CInt(Me.OptFlatBOM.Checked)))

                ' The combo index is written, so the file only means the same configuration where
                ' BOMConfigs lists the same files.
                oWriter.WriteLine("SelectedConfig = " + CStr(Me.ComboBOMConfig.SelectedIndex))

                oWriter.WriteLine("MultiLevelBOM = " + CStr(Val(Me.txtLevel.Text)))
                oWriter.WriteLine("IncludeCustoms = " + CStr(CInt(Me.ToggleIncludeCustoms.Checked)))
                oWriter.WriteLine("IncludeSuppressed = " + CStr(CInt(Me.ToggleIncludeSuppressed.Checked)))
                oWriter.WriteLine("IncludeUnfoldedSM = " + CStr(CInt(Me.ToggleIncludeUnfoldedSM.Checked)))
                oWriter.WriteLine("MultiplyByAssembly = " + CStr(CInt(Me.ToggleMultiplyForAssembly.Checked)))
                oWriter.WriteLine("IncludeEmptyPN = " + CStr(CInt(Me.ToggleCountEmptyPN.Checked)))

                oWriter.WriteLine("CompactLayout = " + CStr(CInt(Me.ToggleCompactLayoutForStructuredBOM.Checked)))
                oWriter.WriteLine("OpenAutoExportedBOM = " + CStr(CInt(Me.ToggleOpenAutoExportedBOM.Checked)))
                oWriter.WriteLine("AutoResizeGridColumn = " + CStr(CInt(Me.ToggleAutoResizeGridColumn.Checked)))
                oWriter.WriteLine("StartupIPROCodeGen = " + CStr(Me.ComboIPROCodeGenStartup.SelectedIndex))
                ' The "A;R;G;B;Name" layout contains no "=", so the importer's split on "=" leaves
                ' it whole in the second field.
                oWriter.WriteLine("AlternateRowColor = " + CStr(Me.ColorPickerAlternateRow.Color.A) + ";" + CStr(Me.ColorPickerAlternateRow.Color.R) + ";" + CStr(Me.ColorPickerAlternateRow.Color.G) + ";" + CStr(Me.ColorPickerAlternateRow.Color.B) + ";" + Me.ColorPickerAlternateRow.Color.Name)

                ' This key is named "Category", while the registry uses "SelectedCategoryFilter"
                ' for the same combo.
                oWriter.WriteLine("Category = " + CStr(Me.ComboCategory.SelectedIndex))


                oWriter.Flush()
                oWriter.Close()
            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show("Error Exporting DraraRen Settings" + Chr(13) + Chr(10) + ex.Message, "DraraRen", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                If oWriter IsNot Nothing Then oWriter.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Applies an exported file to the controls line by line. Nothing is persisted until OK runs
    ''' SaveSettings. Keys it does not recognize are ignored.
    ''' </summary>
    Private Sub btnLoad_Click(sender As Object, e As EventArgs) Handles btnLoad.Click
        'richiede il caricamento di un file di impostazioni
        Dim sFilename As String = SelectFileToImport()
        ' An empty string means the user cancelled the open dialog.
        If sFilename <> "" Then
            Dim oReader As StreamReader = Nothing
            Try
                oReader = New StreamReader(sFilename, System.Text.Encoding.Default)
                Dim sReadString As String
                Dim strArray() As String
                ' Only "=" splits a line. The value side of AlternateRowColor uses ";" and stays
                ' in one piece.
                Dim Separators() As Char = {"="c}

                Do
                    sReadString = oReader.ReadLine
                    ' ReadLine returns Nothing at end of file. The loop condition tests the same
                    ' variable, so the last pass does nothing.
                    If Not sReadString Is Nothing Then
                        sReadString = sReadString.Trim
                        ' The line is trimmed first, so indented "#" comment lines are skipped as
                        ' well.
                        If Not sReadString.StartsWith("#") Then
                            strArray = sReadString.Split(Separators)
                            ' Lines without "=", such as blank lines, are ignored.
                            If strArray.Length > 1 Then
                                ' Keys are trimmed, because the exporter writes a space before
                                ' "=".
                                Select Case strArray(0).Trim
                                    Case "BOMType1"
                                        ' Val skips leading blanks and reads the number: " -1"
                                        ' gives -1, so the option is checked, and " 0" leaves it
                                        ' cleared. Non-numeric text gives 0.
                                        Me.OptTopLevelBOM.Checked = Not (Val(strArray(1)) = 0)
                                    Case "BOMType2"
                                        Me.OptOnlyPartsBOM.Checked = Not (Val(strArray(1)) = 0)
                                    Case "BOMType3"
                                        Me.OptStructuredBOM.Checked = Not (Val(strArray(1)) = 0)
                                    Case "BOMType4"
                                        Me.OptMultiLevelBOM.Checked = Not (Val(strArray(1)) = 0)
                                    Case "BOMType5"
                                        Me.OptMultyAssBOM.Checked = Not (Val(strArray(1)) = 0)
                                    Case "BOMType6"
                                        Me.OptFlatBOM.Checked = Not (Val(strArray(1)) = 0)
                                    Case "SelectedConfig"
                                        ' An index past the end of the list throws. The exception
                                        ' is caught below, a message box is shown, and the
                                        ' remaining lines are not read.
                                        Me.ComboBOMConfig.SelectedIndex = Val(strArray(1))

                                    Case "MultiLevelBOM"
                                        ' Val then CStr normalises the value, so " 3" becomes "3"
                                        ' and non-numeric text becomes "0".
                                        Me.txtLevel.Text = CStr(Val(strArray(1)))
                                    Case "IncludeCustoms"
                                        Me.ToggleIncludeCustoms.Checked = Not (Val(strArray(1)) = 0)
                                    Case "IncludeSuppressed"
                                        Me.ToggleIncludeSuppressed.Checked = Not (Val(strArray(1)) = 0)
                                    Case "IncludeUnfoldedSM"
                                        Me.ToggleIncludeUnfoldedSM.Checked = Not (Val(strArray(1)) = 0)
                                    Case "MultiplyByAssembly"
                                        Me.ToggleMultiplyForAssembly.Checked = Not (Val(strArray(1)) = 0)
                                    Case "IncludeEmptyPN"
                                        Me.ToggleCountEmptyPN.Checked = Not (Val(strArray(1)) = 0)
                                    ' This reads the "Category" key written by btnExport_Click
                                    ' into the category combo.
                                    Case "Category"
                                        Me.ComboCategory.SelectedIndex = Val(strArray(1))

                                    Case "CompactLayout"
                                        Me.ToggleCompactLayoutForStructuredBOM.Checked = Not (Val(strArray(1)) = 0)
                                    Case "OpenAutoExportedBOM"
                                        Me.ToggleOpenAutoExportedBOM.Checked = Not (Val(strArray(1)) = 0)
                                    Case "AutoResizeGridColumn"
                                        Me.ToggleAutoResizeGridColumn.Checked = Not (Val(strArray(1)) = 0)
                                    Case "StartupIPROCodeGen"
                                        Me.ComboIPROCodeGenStartup.SelectedIndex = Val(strArray(1))
                                    ' Parsed the same way GetSettings parses the registry string:
                                    ' four numeric fields, then an optional name.
                                    Case "AlternateRowColor"
                                        Dim s As String = strArray(1).Trim
                                        If s <> "" Then
                                            Dim aTmp As String() = Split(s, ";")
                                            Dim iA As Integer = Val(aTmp(0))
                                            Dim iR As Integer = Val(aTmp(1))
                                            Dim iG As Integer = Val(aTmp(2))
                                            Dim iB As Integer = Val(aTmp(3))

                                            Dim cARGB As Color
                                            cARGB = System.Drawing.Color.FromArgb(iA, iR, iG, iB)
                                            Me.ColorPickerAlternateRow.Color = cARGB

                                            If aTmp.Length > 4 Then
                                                If aTmp(4) <> "" Then
                                                    Me.ColorPickerAlternateRow.Text = aTmp(4)
                                                End If
                                            End If
                                        End If

                                End Select
                            End If
                        End If
                    End If
                Loop Until sReadString Is Nothing
                ' Closing again in Finally has no further effect once the reader is closed.
                oReader.Close()
            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show("Error Importing DraraRen Settings" + Chr(13) + Chr(10) + ex.Message, "DraraRen", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                If oReader IsNot Nothing Then oReader.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Shows a save dialog for .ipd files that starts in the BOMConfigs folder under the
    ''' preferences folder. It returns the chosen path, or "" on cancel, and the callers test for
    ''' "".
    ''' </summary>
    Private Function SelectFileToSave() As String
        Dim fdlg As New SaveFileDialog()
        Dim PrefsFolder As String = GetPrefsFolder()
        ' A separator is added only when it is missing, so a folder with a trailing backslash does
        ' not get a doubled one.
        If Not PrefsFolder.EndsWith("\") Then
            PrefsFolder += "\"
        End If

        PrefsFolder += "BOMConfigs"


        ' With RestoreDirectory set to False, the dialog is allowed to change the process's
        ' current directory.
        fdlg.RestoreDirectory = False
        fdlg.InitialDirectory = PrefsFolder
        fdlg.Title = "DraraRen - Export DraraRen Settings"
        fdlg.Filter = "Setting File (*.ipd)|*.ipd"
        If fdlg.ShowDialog() = DialogResult.OK Then
            Return fdlg.FileName
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Open-dialog counterpart of SelectFileToSave, with the same folder, the same filter and the
    ''' same "" result on cancel.
    ''' </summary>
    Private Function SelectFileToImport() As String
        Dim fdlg As New OpenFileDialog()
        Dim PrefsFolder As String = GetPrefsFolder()
        If Not PrefsFolder.EndsWith("\") Then
            PrefsFolder += "\"
        End If

        PrefsFolder += "BOMConfigs"


        fdlg.RestoreDirectory = False
        fdlg.InitialDirectory = PrefsFolder
        fdlg.Title = "DraraRen - Import DraraRen Settings"
        fdlg.Filter = "Setting File (*.ipd)|*.ipd"
        If fdlg.ShowDialog() = DialogResult.OK Then
            Return fdlg.FileName
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Opens the category filter dialog modally. The OK branch is empty, so the dialog's result has
    ''' no effect here.
    ''' </summary>
    Private Sub btnSetCategories_Click(sender As Object, e As EventArgs) Handles btnSetCategories.Click
        Dim dlg As New dlgCategoryFilter
        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then

        End If
    End Sub

    ''' <summary>
    ''' Fills a combo with the base names of the files in the preferences BOMConfigs folder that
    ''' match the given pattern. Load uses "*.dat" for configurations and "*.flt" for category
    ''' filters.
    ''' </summary>
    Private Sub populateComboConfigs(ByVal cCombo As ComboBox, ByVal strFileType As String)
        ' popola le combo presenti con la lista delle configurazioni (file dat) trovate

        cCombo.Items.Clear()
        ' A blank first entry puts index 0 on an empty choice, so the stored indexes used by
        ' GetSettings and SaveSettings count from 1 for real files.
        cCombo.Items.Add("")
        Dim PrefsFolder As String
        ' Unlike the file dialogs, this path always inserts a backslash after the preferences
        ' folder.
        PrefsFolder = GetPrefsFolder() + "\BOMConfigs\"

        ' When the folder is missing, the combo holds only the blank entry and no index is
        ' selected here.
        If My.Computer.FileSystem.DirectoryExists(PrefsFolder) Then
            Dim di As DirectoryInfo = New DirectoryInfo(PrefsFolder)

            If Not (di Is Nothing) Then
                Try
                    ' The file order comes from GetFiles, so the meaning of a stored index depends
                    ' on that listing. An exception keeps the items added before it.
                    For Each oFile As FileInfo In di.GetFiles(strFileType)
                        Dim sName As String = oFile.Name
                        ' The extension is removed by text replacement, so "Main.dat" is listed as
                        ' "Main".
                        sName = sName.Replace(oFile.Extension, "")
                        cCombo.Items.Add(sName)
                    Next
                Catch ex As Exception

                End Try
            End If
            ' The blank entry makes the count at least 1, so index 0 is selected whenever the
            ' folder exists.
            If cCombo.Items.Count > 0 Then
                cCombo.SelectedIndex = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the property-search settings dialog modally and ignores its result.
    ''' </summary>
    Private Sub btnSearchMaterialSettings_Click(sender As Object, e As EventArgs) Handles btnSearchMaterialSettings.Click
        Dim dlg As New dlgSearchByPropertySettings
        dlg.ShowDialog()

    End Sub
End Class
