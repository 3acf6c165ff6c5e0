<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgSettings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgSettings))
        Me.ComboTypeNum = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.ToggleExportImage = New System.Windows.Forms.CheckBox()
        Me.ToggleRevertOrder = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'ComboTypeNum
        '
        Me.ComboTypeNum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboTypeNum.FormattingEnabled = True
        Me.ComboTypeNum.Items.AddRange(New Object() {resources.GetString("ComboTypeNum.Items"), resources.GetString("ComboTypeNum.Items1")})
        resources.ApplyResources(Me.ComboTypeNum, "ComboTypeNum")
        Me.ComboTypeNum.Name = "ComboTypeNum"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'btnOk
        '
        Me.btnOk.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.btnOk, "btnOk")
        Me.btnOk.Image = My.Resources.Resources.IpMech_04
        Me.btnOk.Name = "btnOk"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'ToggleExportImage
        '
        resources.ApplyResources(Me.ToggleExportImage, "ToggleExportImage")
        Me.ToggleExportImage.Name = "ToggleExportImage"
        Me.ToggleExportImage.UseVisualStyleBackColor = True
        '
        'ToggleRevertOrder
        '
        resources.ApplyResources(Me.ToggleRevertOrder, "ToggleRevertOrder")
        Me.ToggleRevertOrder.Name = "ToggleRevertOrder"
        Me.ToggleRevertOrder.UseVisualStyleBackColor = True
        '
        'dlgSettings
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ToggleRevertOrder)
        Me.Controls.Add(Me.ToggleExportImage)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ComboTypeNum)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgSettings"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ComboTypeNum As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents ToggleExportImage As System.Windows.Forms.CheckBox
    Friend WithEvents ToggleRevertOrder As System.Windows.Forms.CheckBox
End Class
