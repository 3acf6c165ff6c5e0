' Lists the layers of the viewer control's DXF model in a three-column grid (name, visibility
' check box, colour swatch) and writes each edit straight back to the layer before redrawing. A
' floating colour picker is placed over the clicked colour cell and keeps that cell's row index in
' its Tag. The bOnInit flag stops the picker's change handler from acting while code, not the
' user, sets its colour. A second picker and a toggle recolour all elements at once, and their
' state is kept through GetSetting/SaveSetting. The viewer must be assigned through the property
' before the form loads, since Load reads its model.
Imports WW.Cad.Drawing
Imports WW.Cad.Model.Tables
Imports WW.Cad.Model
Imports Microsoft.VisualBasic

Public Class dlgLevels
    ''' <summary>
    ''' True while code is filling controls; ColorPickerLevel_ColorChanged returns early while it is
    ''' set, so loading a colour into the picker does not rewrite a layer.
    ''' </summary>
    Private bOnInit As Boolean
    Private m_cCADViewerCtrl As GARSAVIKCtrlCADViewer

    ''' <summary>
    ''' Must be set before the form is shown; Load and every handler read the model through this
    ''' control.
    ''' </summary>
    Public WriteOnly Property IxlaNix() As GARSAVIKCtrlCADViewer
        Set(ByVal value As GARSAVIKCtrlCADViewer)
            m_cCADViewerCtrl = value
        End Set
    End Property

    Private Sub dlgLevels_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sTemp As String
        Dim aTemp As String()

        bOnInit = True
        initGridLevels()
        ' Adds one empty row per layer in a single call, so grid row i always matches layer index
        ' i; the click, colour and reset code index layers by row number on that basis.
        GridLevels.Rows.Add(m_cCADViewerCtrl.DxfModel.Layers.Count)

        For iLevel As Integer = 0 To m_cCADViewerCtrl.DxfModel.Layers.Count - 1
            Dim cLayer As DxfLayer = m_cCADViewerCtrl.DxfModel.Layers(iLevel)
            GridLevels.Rows(iLevel).Cells(0).Value = cLayer.Name
            GridLevels.Rows(iLevel).Cells(1).Value = cLayer.Enabled
            ' The swatch comes from the layer's colour index; if the conversion throws, the cell
            ' keeps its default back colour.
            Dim cAutoCADColor As Color = Color.CreateFromColorIndex(cLayer.Color.ColorIndex)
            Try
                GridLevels.Rows(iLevel).Cells(2).Style.BackColor = System.Drawing.Color.FromArgb(cAutoCADColor.ToArgb())
            Catch ex As Exception

            End Try
        Next

        ' The value was stored as Val of a Boolean, so it is "-1" or "0" and converts back to True
        ' or False. Setting Checked to True here raises ToggleColorElms_CheckedChanged, which
        ' recolours the elements straight away.
        ToggleColorElms.Checked = GetSetting("IxlaNix", "Settings", "ConvertElementsColor", 0)
        sTemp = GetSetting("IxlaNix", "Settings", "ConvertElementsToColor", "")
        If sTemp <> "" Then
            ' Stored as "A;R;G;B;Name". For example, "255;255;0;0;Red" gives opaque red with the
            ' text Red. The fifth part is optional.
            aTemp = Split(sTemp, ";")
            Dim iA As Integer = Val(aTemp(0))
            Dim iR As Integer = Val(aTemp(1))
            Dim iG As Integer = Val(aTemp(2))
            Dim iB As Integer = Val(aTemp(3))

            Dim clNewColor As System.Drawing.Color = System.Drawing.Color.FromArgb(iA, iR, iG, iB)
            ColorPickerElms.Color = clNewColor
            If aTemp.Length > 4 Then
                If aTemp(4) <> "" Then
                    ColorPickerElms.Text = aTemp(4)
                End If
            End If
        End If

        bOnInit = False
    End Sub

    Private Sub dlgCADLevels_ResizeBegin(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ResizeBegin
        ColorPickerLevel.Visible = False
        GridLevels.ClearSelection()
    End Sub

    Private Sub GridLevels_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles GridLevels.Scroll
        ColorPickerLevel.Visible = False
        GridLevels.ClearSelection()
    End Sub

    Private Sub GridLevels_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridLevels.CellContentClick
        If e.ColumnIndex = 1 Then
            If e.RowIndex >= 0 Then
                ' EditedFormattedValue is read because the check box change is not yet committed
                ' to Value when CellContentClick fires.
                Dim bVisible As Boolean = CBool(GridLevels.Rows(e.RowIndex).Cells(e.ColumnIndex).EditedFormattedValue)
                Dim cLayer As DxfLayer = m_cCADViewerCtrl.DxfModel.Layers(e.RowIndex)
                cLayer.Enabled = bVisible
                m_cCADViewerCtrl.UpdateDrawing()
            End If
        End If
    End Sub

    Private Sub GridLevels_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridLevels.CellClick
        ColorPickerLevel.Visible = False
        If e.RowIndex >= 0 Then
            If e.ColumnIndex = 2 Then
                ' The cell rectangle is relative to the grid, so the grid's Left and Top are added
                ' to place the picker in the grid's parent. It is right-aligned with a 1-pixel
                ' inset.
                Dim r As Rectangle = GridLevels.GetCellDisplayRectangle(2, e.RowIndex, True)
                ColorPickerLevel.Parent = GridLevels.Parent
                ColorPickerLevel.BringToFront()
                ColorPickerLevel.Width = r.Width
                ColorPickerLevel.Left = GridLevels.Left + r.Right - ColorPickerLevel.Width - 1
                ColorPickerLevel.Top = GridLevels.Top + r.Top
                ' Tag carries the row to ColorPickerLevel_ColorChanged, which uses it as the layer
                ' index.
                ColorPickerLevel.Tag = e.RowIndex
                ' Guards the Color assignment below so the cell's current colour is not written
                ' back to the layer.
                bOnInit = True
                ColorPickerLevel.Color = GridLevels.Rows(e.RowIndex).Cells(2).Style.BackColor
                bOnInit = False
                ColorPickerLevel.Visible = True
            End If
        End If
    End Sub

    Private Sub ColorPickerLevel_ColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ColorPickerLevel.ColorChanged
        If bOnInit Then Exit Sub
        Dim iRow As Integer = ColorPickerLevel.Tag
        Dim cLayer As DxfLayer = m_cCADViewerCtrl.DxfModel.Layers(iRow)
        ' The picker's ARGB value is turned into an RGB colour for the layer, and the grid swatch
        ' is updated to match.
        cLayer.Color = Color.CreateFromRgb(ColorPickerLevel.Color.ToArgb())
        GridLevels.Rows(iRow).Cells(2).Style.BackColor = ColorPickerLevel.Color
        m_cCADViewerCtrl.UpdateDrawing()
    End Sub

    Private Sub ToggleColorElms_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToggleColorElms.CheckedChanged
        ' Val(True) is -1, so the setting is saved as "-1" or "0".
        SaveSetting("IxlaNix", "Settings", "ConvertElementsColor", Val(ToggleColorElms.Checked))
        If ToggleColorElms.Checked Then
            m_cCADViewerCtrl.ConvertAllElementsToColor(ColorPickerElms.Color)
        Else
            ' Turning the option off restores the original colours by reloading the drawing rather
            ' than undoing each change.
            ResetAllElementColors()
        End If
        m_cCADViewerCtrl.UpdateDrawing()
    End Sub

    Private Sub ColorPickerElms_ColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ColorPickerElms.ColorChanged
        ' The colour name is saved as the fifth part so Load can restore the picker's text.
        SaveSetting("IxlaNix", "Settings", "ConvertElementsToColor", ColorPickerElms.Color.A & ";" & ColorPickerElms.Color.R & ";" & ColorPickerElms.Color.G & ";" & ColorPickerElms.Color.B & ";" & ColorPickerElms.Color.Name)
        If ToggleColorElms.Checked Then
            m_cCADViewerCtrl.ConvertAllElementsToColor(ColorPickerElms.Color)
            m_cCADViewerCtrl.UpdateDrawing()
        End If
    End Sub


    ''' <summary>
    ''' Reloads the drawing and refreshes the existing rows from the reloaded layers. Rows are
    ''' reused, not added again, so this relies on the reload giving the same layers in the same
    ''' order.
    ''' </summary>
    Private Sub ResetAllElementColors()
        m_cCADViewerCtrl.ReloadDrawing()

        For iLevel As Integer = 0 To m_cCADViewerCtrl.DxfModel.Layers.Count - 1
            Dim cLayer As DxfLayer = m_cCADViewerCtrl.DxfModel.Layers(iLevel)
            GridLevels.Rows(iLevel).Cells(0).Value = cLayer.Name
            GridLevels.Rows(iLevel).Cells(1).Value = cLayer.Enabled
            Dim cAutoCADColor As Color = Color.CreateFromColorIndex(cLayer.Color.ColorIndex)
            Try
                GridLevels.Rows(iLevel).Cells(2).Style.BackColor = System.Drawing.Color.FromArgb(cAutoCADColor.ToArgb())
            Catch ex As Exception

            End Try
        Next

    End Sub

    ''' <summary>
    ''' Builds the columns in the fixed order name, visibility, colour; the handlers refer to them
    ''' by the indices 0, 1 and 2.
    ''' </summary>
    Private Sub initGridLevels()
        With GridLevels
            'Add the columns
            .Columns.Clear()
            .Columns.Add("Name", "Name")
            Dim chkVisibleColumn As New DataGridViewCheckBoxColumn
            .Columns.Add(chkVisibleColumn)
            .Columns.Add("Color", "Color")

            'Define display properties for the columns
            .ColumnHeadersVisible = True
            .RowHeadersVisible = False
            .AllowUserToOrderColumns = False
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            .AllowUserToAddRows = False

            .Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            ' Only the check box column stays editable; colour changes go through the floating
            ' picker instead.
            .Columns(0).ReadOnly = True
            .Columns(2).ReadOnly = True

            .SelectionMode = DataGridViewSelectionMode.CellSelect
            ' EditOnEnter lets one click toggle a check box instead of first selecting the cell.
            .EditMode = DataGridViewEditMode.EditOnEnter

            .Columns(0).Name = "Name"
            .Columns(1).Name = "Visible"
            .Columns(2).Name = "Color"

            .Rows.Clear()

            'Define column sort mode.
            .Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(2).SortMode = DataGridViewColumnSortMode.NotSortable

            .ClearSelection()
            .Refresh()
        End With
    End Sub

End Class
