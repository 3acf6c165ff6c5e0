Partial Class UIForm
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "

	Public WithEvents optRTypesExternal As System.Windows.Forms.RadioButton
	Public WithEvents fraRTypes As System.Windows.Forms.GroupBox
    Public WithEvents _ctlTabs_TabPage5 As System.Windows.Forms.TabPage
    Public WithEvents ctlTabs As System.Windows.Forms.TabControl
    Public WithEvents lblMaterial As System.Windows.Forms.Label
	Public WithEvents cboBParamWeight As System.Windows.Forms.ComboBox
#End Region
End Class
