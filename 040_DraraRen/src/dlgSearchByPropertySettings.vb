Imports System.Data.OleDb
Imports System.Windows.Forms.MessageBox
Imports System.Runtime.InteropServices
Public Class dlgSearchByPropertySettings

    'costruttore
    Public Sub New()
        'imposta le risorse di sistema in linguaggio corrente
        Utils.setActiveLanguage()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

    End Sub

    'caricamento della finestra di dialogo
    Private Sub dlgSearchMaterialSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'recupera le impostazioni per la dimensione della finestra
        Me.Top = Val(GetSetting("IronPROXT-PROActiveManager", "DialogSearchSettings", "Top", Me.Top))
        ' Val turns a non-numeric stored value into 0, which puts the dialog at the screen edge.
        Me.Left = Val(GetSetting("IronPROXT-PROActiveManager", "DialogSearchSettings", "Left", Me.Left))
        'carica le opzioni della combinlist1
        ComboOpt1.Items.Clear()
        ' Item order defines the saved index, so reordering or inserting items changes the meaning
        ' of preferences already stored.
        ComboOpt1.Items.Add(My.Resources.Resources.OPTSEARCHMATERIAL_ASSTREATASPART1)
        ComboOpt1.Items.Add(My.Resources.Resources.OPTSEARCHMATERIAL_ASSTREATASPART2)
        'carica le opzioni della combinlist2
        ComboOpt2.Items.Clear()
        ComboOpt2.Items.Add(My.Resources.Resources.OPTSEARCHMATERIAL_ASSEMBLIES1)
        ComboOpt2.Items.Add(My.Resources.Resources.OPTSEARCHMATERIAL_ASSEMBLIES2)
        ' imposta i valori predefiniti delle combinlist
        ComboOpt1.SelectedIndex = GetSetting("IronPROXT-PROActiveManager", "SearchPropertiesSettings", "ElaborateAssembliesAsPart", 1)
        ' The saved value is an item index, so it must be 0 or 1; the default 1 selects the second
        ' item, and any other stored number makes SelectedIndex throw.
        ComboOpt2.SelectedIndex = GetSetting("IronPROXT-PROActiveManager", "SearchPropertiesSettings", "CountAssemblies", 1)

    End Sub

    'chiusura della form
    Private Sub dlgSearchMaterialSettings_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        'salva le impostazioni per la dimensione della form
        Call SaveSetting("IronPROXT-PROActiveManager", "DialogSearchSettings", "Top", Me.Top)
        Call SaveSetting("IronPROXT-PROActiveManager", "DialogSearchSettings", "Left", Me.Left)

    End Sub

    ''' <summary>
    ''' Options are saved only here; closing the dialog any other way keeps the old preferences but
    ''' still saves the position.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        'salva le opzioni
        SaveSetting("IronPROXT-PROActiveManager", "SearchPropertiesSettings", "ElaborateAssembliesAsPart", ComboOpt1.SelectedIndex)
        SaveSetting("IronPROXT-PROActiveManager", "SearchPropertiesSettings", "CountAssemblies", ComboOpt2.SelectedIndex)

        'chiude il form
        Me.Close()

    End Sub
End Class
