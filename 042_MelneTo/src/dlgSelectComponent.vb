' The component selection dialog (written from its callers, DropHook and DblClick): the rows of the
' part's data table; the chosen row's values fill the parameter grid, and OK/Apply write them into
' the part's parameters and its BOM fields (part number, description, include in BOM). OnEdit
' tells a placed part being edited from a new drop.
Public Class dlgSelectComponent
    Inherits System.Windows.Forms.Form

    Friend WithEvents GridData As New DataGridView
    Friend WithEvents GridParams As New DataGridView
    Friend WithEvents txtPN As New TextBox
    Friend WithEvents txtDescr As New TextBox
    Friend WithEvents ToggleBOM As New CheckBox
    Friend WithEvents btnApply As New Button
    Friend WithEvents btnOK As New Button
    Friend WithEvents btnCancel As New Button

    Private m_cActions As MelneToActions
    Private m_bOnEdit As Boolean

    Public Sub New()
        Me.Text = "MelneTo"
        Me.ClientSize = New Size(560, 420)
        GridData.SetBounds(10, 10, 540, 180)
        GridData.ReadOnly = True
        GridData.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        GridData.MultiSelect = False
        GridParams.SetBounds(10, 200, 260, 170)
        ' Column 0 holds the parameter name and column 1 its value; FillParams decides per row
        ' whether the value is editable.
        GridParams.ColumnCount = 2
        GridParams.AllowUserToAddRows = False
        GridParams.RowHeadersVisible = False
        GridParams.Columns(0).Name = My.Resources.SN_PARAMETERS
        GridParams.Columns(0).ReadOnly = True
        GridParams.Columns(1).Name = My.Resources.SN_VALUES
        Dim lbl1 As New Label With {.Text = "Part number", .Location = New Point(280, 203), .AutoSize = True}
        txtPN.SetBounds(370, 200, 180, 21)
        Dim lbl2 As New Label With {.Text = "Description", .Location = New Point(280, 233), .AutoSize = True}
        txtDescr.SetBounds(370, 230, 180, 21)
        ToggleBOM.Text = "Include in BOM" : ToggleBOM.SetBounds(280, 260, 200, 20)
        btnApply.Text = "Apply" : btnApply.SetBounds(310, 385, 75, 25)
        btnOK.Text = "OK" : btnOK.SetBounds(395, 385, 75, 25)
        btnCancel.Text = "Cancel" : btnCancel.SetBounds(475, 385, 75, 25)
        Me.Controls.AddRange(New Control() {GridData, GridParams, lbl1, txtPN, lbl2, txtDescr, ToggleBOM, btnApply, btnOK, btnCancel})
        ' No AcceptButton is set, so pressing Enter while editing a grid value does not close the
        ' dialog.
        Me.CancelButton = btnCancel
    End Sub

    Public WriteOnly Property IPROActions() As MelneToActions
        Set(ByVal value As MelneToActions)
            m_cActions = value
        End Set
    End Property

    Public Property OnEdit() As Boolean
        Get
            Return m_bOnEdit
        End Get
        Set(ByVal value As Boolean)
            m_bOnEdit = value
        End Set
    End Property

    Private Sub dlgSelectComponent_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If m_cActions Is Nothing Then Exit Sub
        txtPN.Text = m_cActions.PartNumber
        txtDescr.Text = m_cActions.Description
        ToggleBOM.Checked = m_cActions.AddToBOM
        Dim iUnit As ICAOCommon.UnitUtils.ICUnit = m_cActions.UnitOfMeasure
        ' The file path is the normative folder joined to the data file name; the unit passed in
        ' is written back to the part only when the table loads.
        If DataUtils.populateGridData(m_cActions.NormativeDir & "\" & m_cActions.FileData, GridData, iUnit) Then
            m_cActions.UnitOfMeasure = iUnit
            ' The row of the part's key is selected.
            For Each cRow As DataGridViewRow In GridData.Rows
                ' Cell 0 holds the key code, compared as a string; since MultiSelect is off,
                ' selecting a row deselects any other, and the parameter grid shows the row just
                ' filled.
                If CStr(cRow.Cells(0).Value) = m_cActions.KeyCode Then cRow.Selected = True : FillParams(cRow.Index)
            Next
        End If
    End Sub

    ' The driven ("@") and fixed ("") columns of the row, as (name, value); fixed ones read-only.
    Private Sub FillParams(ByVal iRow As Integer)
        GridParams.Rows.Clear()
        For i As Integer = 0 To GridData.Columns.Count - 1
            Dim objValue As Object = GridData.Rows(iRow).Cells(i).Value
            ' Cells with no value are skipped, so the parameter grid can have fewer rows than the
            ' table has columns.
            If objValue Is Nothing Then Continue For
            Dim iNew As Integer = GridParams.Rows.Add(GridData.Columns(i).Name, objValue)
            ' A column with no Tag gives an empty string from CStr, so it is read-only like any
            ' tag other than "@".
            GridParams.Rows(iNew).Cells(1).ReadOnly = (CStr(GridData.Columns(i).Tag) <> "@")
        Next
    End Sub

    Private Sub GridData_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridData.SelectionChanged
        ' MultiSelect is off, so at most one row is selected, and its values replace the whole
        ' parameter grid.
        If GridData.SelectedRows.Count > 0 Then FillParams(GridData.SelectedRows(0).Index)
    End Sub

    Private Sub btnApply_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApply.Click
        If m_cActions Is Nothing OrElse m_cActions.Shape Is Nothing Then Exit Sub
        ' With no row selected the part keeps its previous key code, and SetBOMInformations below
        ' gets False.
        If GridData.SelectedRows.Count > 0 Then m_cActions.KeyCode = CStr(GridData.SelectedRows(0).Cells(0).Value)
        m_cActions.PartNumber = txtPN.Text
        m_cActions.Description = txtDescr.Text
        m_cActions.AddToBOM = ToggleBOM.Checked
        Dim cParams As New ArrayList
        ' The shape's current parameters are gathered before the grid values are applied, and
        ' ApplyParameterUsingGrid is given both.
        Utils.GetParamsInShape(m_cActions.Shape, cParams, True)
        m_cActions.ApplyParameterUsingGrid(GridParams, cParams)
        m_cActions.SetBOMInformations(GridData.SelectedRows.Count > 0)
        ' The shape is updated only after the key, BOM fields and parameters have all been
        ' written, so one update carries every change.
        m_cActions.Shape.update()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' OK closes even when Apply exits early because there are no actions or no shape.
        btnApply_Click(sender, e)
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
