''' <summary>
''' Lets the user choose how flat BOMs are built, keeping the choices in the per-user VB settings
''' store under section "FlatBOMOption". On load, each combo gets two localized entries, so the
''' stored indices 0 or 1 select an entry; if a key is missing, both combos start at index 0 and the
''' toggle starts checked. OK writes both selected indices and the toggle state, then closes the
''' dialog, and closing it any other way saves nothing. Int turns the toggle into -1 or 0, which
''' CBool reads back as True or False.
''' </summary>
Public Class dlgFlatBOMOptions
    Sub New()
        Call Utils.setActiveLanguage()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private Sub dlgFlatBOMOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call ComboOpt1.Items.Add(My.Resources.SN_OPTIONFLATBOM_TREATASASS)
        Call ComboOpt1.Items.Add(My.Resources.SN_OPTIONFLATBOM_TREATASPART)
        Call ComboOpt2.Items.Add(My.Resources.SN_OPTIONFLATBOM_ADDTOBOM)
        Call ComboOpt2.Items.Add(My.Resources.SN_OPTIONFLATBOM_DONTADDTOBOM)
        ComboOpt1.SelectedIndex = CInt(GetSetting("IronPROXT-PROActiveManager", "FlatBOMOption", "Treat", "0"))
        ComboOpt2.SelectedIndex = CInt(GetSetting("IronPROXT-PROActiveManager", "FlatBOMOption", "AddToBom", "0"))
        ToggleCountPartAssemblyNOTInBom.Checked = CBool(GetSetting("IronPROXT-PROActiveManager", "FlatBOMOption", "CountPartParentNotInBOM", "True"))
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Call SaveSetting("IronPROXT-PROActiveManager", "FlatBOMOption", "Treat", CStr(ComboOpt1.SelectedIndex))
        Call SaveSetting("IronPROXT-PROActiveManager", "FlatBOMOption", "AddToBom", CStr(ComboOpt2.SelectedIndex))
        Call SaveSetting("IronPROXT-PROActiveManager", "FlatBOMOption", "CountPartParentNotInBOM", CStr(Int(ToggleCountPartAssemblyNOTInBom.Checked)))
        Call Me.Close()
    End Sub
End Class
