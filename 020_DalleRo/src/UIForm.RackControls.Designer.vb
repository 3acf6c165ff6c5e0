Partial Friend Class UIForm
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    Public WithEvents lblRackToothProfile As Label
    Public WithEvents lblRackPressureAngle As Label
    Public WithEvents lblRackNumberTeeth As Label
    Public WithEvents frameRackTeethProperties As GroupBox
    Public WithEvents txtRackBaseHeight As TextBox
    Public WithEvents txtRackLength As TextBox
    Public WithEvents txtRackThickness As TextBox
    Public WithEvents lblRackBaseHeight As Label
    Public WithEvents lblRackLength As Label
    Public WithEvents lblRackThickness As Label
    Public WithEvents frameRackSizeProperties As GroupBox
    Public WithEvents _ctlTab_TabPage4 As TabPage
    Public WithEvents ctlTab As TabControl
    Public WithEvents cmdCancel As Button
    Public WithEvents cmdOK As Button
#End Region
End Class
