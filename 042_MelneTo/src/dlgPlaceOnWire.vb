' The dialog that places pipes along a wire (written from its caller, OnDragDropPlaceTubesOnWire,
' and the actions it calls): an optional flange (type 1-3) previewed at the start or the end of the
' first wire segment, the bend radius, whether to connect the attach points and whether to gather
' the pipes in an assembly. OK lays the pipes (ConfirmPlacementOnWire); Cancel removes the pipe
' imported on the first segment.
Public Class dlgPlaceOnWire
    Inherits System.Windows.Forms.Form

    Friend WithEvents ComboFlange As New ComboBox
    Friend WithEvents OptStart As New RadioButton
    Friend WithEvents OptEnd As New RadioButton
    Friend WithEvents txtRadius As New TextBox
    Friend WithEvents ToggleConnectPoints As New CheckBox
    Friend WithEvents ToggleAssembly As New CheckBox
    Friend WithEvents btnOK As New Button
    Friend WithEvents btnCancel As New Button

    Private m_cActions As MelneToActions
    Private m_cLibFlange As MelneToActions
    Private m_bAccepted As Boolean

    Public Sub New()
        Me.Text = "MelneTo"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ClientSize = New Size(300, 200)
        ComboFlange.DropDownStyle = ComboBoxStyle.DropDownList
        ComboFlange.Items.AddRange(New Object() {"-", "1", "2", "3"})
        Dim lbl1 As New Label With {.Text = "Flange", .Location = New Point(10, 13), .AutoSize = True}
        ComboFlange.SetBounds(110, 10, 80, 21)
        OptStart.Text = "Start" : OptStart.SetBounds(110, 36, 80, 20)
        OptEnd.Text = "End" : OptEnd.SetBounds(200, 36, 80, 20)
        Dim lbl2 As New Label With {.Text = "Bend radius", .Location = New Point(10, 65), .AutoSize = True}
        txtRadius.SetBounds(110, 62, 80, 21)
        ToggleConnectPoints.Text = "Connect attach points" : ToggleConnectPoints.SetBounds(10, 92, 280, 20)
        ToggleAssembly.Text = "Create assembly" : ToggleAssembly.SetBounds(10, 116, 280, 20)
        btnOK.Text = "OK" : btnOK.SetBounds(130, 160, 75, 25)
        btnCancel.Text = "Cancel" : btnCancel.SetBounds(215, 160, 75, 25)
        Me.Controls.AddRange(New Control() {lbl1, ComboFlange, OptStart, OptEnd, lbl2, txtRadius, ToggleConnectPoints, ToggleAssembly, btnOK, btnCancel})
        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel
    End Sub

    Public WriteOnly Property IPROActions() As MelneToActions
        Set(ByVal value As MelneToActions)
            m_cActions = value
        End Set
    End Property

    Private Sub dlgPlaceOnWire_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Setting SelectedIndex here, and then checking OptStart, each fire UpdateFlange once
        ' m_cActions is set; UpdateFlange deletes any earlier flange before importing, so only one
        ' flange remains after load.
        ComboFlange.SelectedIndex = CInt(Val(GetSetting("IronPROXT-MelneTo", "PlaceOnWire", "Flange", 0)))
        OptStart.Checked = True
        txtRadius.Text = GetSetting("IronPROXT-MelneTo", "PlaceOnWire", "Radius", "0")
        ' The stored flags are "0" or "1", so Val gives 0 or 1 and CBool turns 1 into True; with
        ' nothing saved, connecting defaults to on and the assembly to off.
        ToggleConnectPoints.Checked = CBool(Val(GetSetting("IronPROXT-MelneTo", "PlaceOnWire", "Connect", 1)))
        ToggleAssembly.Checked = CBool(Val(GetSetting("IronPROXT-MelneTo", "PlaceOnWire", "Assembly", 0)))
    End Sub

    ' Imports the chosen flange (or removes it) and puts it at the chosen end of the first segment.
    Private Sub UpdateFlange() Handles ComboFlange.SelectedIndexChanged, OptStart.CheckedChanged
        If m_cActions Is Nothing OrElse m_cActions.Shape Is Nothing Then Exit Sub
        ' The previous flange is deleted first, so each change of type or end leaves at most one
        ' imported flange.
        If m_cLibFlange IsNot Nothing Then m_cLibFlange.DeleteElement() : m_cLibFlange = Nothing
        ' Index 0 is the "-" entry, meaning no flange; after the deletion above, none is placed.
        If ComboFlange.SelectedIndex <= 0 Then Exit Sub
        ' The flange gets its own actions object on the same host application, so it can be
        ' deleted on its own without touching the pipe held by m_cActions.
        m_cLibFlange = New MelneToActions(CType(m_cActions.ICBaseApp, interop.ValvaVik.IZBaseApp))
        m_cLibFlange.ImportFlangeElement(m_cActions.Shape, ComboFlange.SelectedIndex)
        ' The last argument is 0 for the start and 1 for the end of the first segment.
        m_cActions.PlaceFlangeOnFirstWireTube(m_cLibFlange.Element, FlangeThickness(), If(OptEnd.Checked, 1, 0))
    End Sub

    Private Function FlangeThickness() As Double
        Dim dTh As Double = 0
        If m_cLibFlange Is Nothing OrElse m_cLibFlange.Shape Is Nothing Then Return 0
        ' "C" is read first and "H" only if "C" is missing; with neither, dTh stays 0 and the
        ' flange is placed with no thickness.
        If Not ParamUtils.GetParamInShape(m_cLibFlange.Shape, "C", dTh, "", False) Then ParamUtils.GetParamInShape(m_cLibFlange.Shape, "H", dTh, "", False)
        Return dTh
    End Function

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        SaveSetting("IronPROXT-MelneTo", "PlaceOnWire", "Flange", CStr(ComboFlange.SelectedIndex))
        SaveSetting("IronPROXT-MelneTo", "PlaceOnWire", "Radius", txtRadius.Text)
        ' CInt(True) is -1 in Visual Basic, so "And 1" stores 1 for checked and 0 for unchecked,
        ' which Load reads back with Val and CBool.
        SaveSetting("IronPROXT-MelneTo", "PlaceOnWire", "Connect", CStr(CInt(ToggleConnectPoints.Checked) And 1))
        SaveSetting("IronPROXT-MelneTo", "PlaceOnWire", "Assembly", CStr(CInt(ToggleAssembly.Checked) And 1))
        ' This is set before Close so that FormClosed keeps the flange and the pipe instead of
        ' deleting them.
        m_bAccepted = True
        Dim cFlange As interop.ValvaVik.IZElement = If(m_cLibFlange Is Nothing, Nothing, m_cLibFlange.Element)
        ' Commas become dots because Val only reads a dot as the decimal sign: "12,5" becomes
        ' 12.5, while text that does not start with a number gives 0.
        m_cActions.ConfirmPlacementOnWire(cFlange, FlangeThickness(), Val(txtRadius.Text.Replace(",", ".")), ToggleConnectPoints.Checked, ToggleAssembly.Checked)
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub dlgPlaceOnWire_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' Any close other than OK, including Escape through CancelButton or the window's close
        ' box, falls through to the deletes below.
        If m_bAccepted OrElse m_cActions Is Nothing Then Exit Sub
        If m_cLibFlange IsNot Nothing Then m_cLibFlange.DeleteElement()
        m_cActions.DeleteElement()
    End Sub

End Class
