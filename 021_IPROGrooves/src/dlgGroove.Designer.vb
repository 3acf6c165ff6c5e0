Imports System.Windows.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgGroove
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgGroove))
        Me.ComboType = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboNormative = New System.Windows.Forms.ComboBox()
        Me.lblNorme = New System.Windows.Forms.Label()
        Me.GroupData = New System.Windows.Forms.GroupBox()
        Me.PanelParams = New System.Windows.Forms.Panel()
        Me.lblPitch = New System.Windows.Forms.Label()
        Me.txtPitch = New System.Windows.Forms.TextBox()
        Me.txtB = New System.Windows.Forms.TextBox()
        Me.txtR = New System.Windows.Forms.TextBox()
        Me.lblTh = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtT = New System.Windows.Forms.TextBox()
        Me.txtC = New System.Windows.Forms.TextBox()
        Me.lblT1 = New System.Windows.Forms.Label()
        Me.lblC = New System.Windows.Forms.Label()
        Me.txtT1 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtD1 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.PanelNotValidParam = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.picWarning = New System.Windows.Forms.PictureBox()
        Me.PanelA = New System.Windows.Forms.Panel()
        Me.txtA = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.PicPreview = New System.Windows.Forms.PictureBox()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnInfo = New System.Windows.Forms.Button()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupData.SuspendLayout()
        Me.PanelParams.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        Me.PanelNotValidParam.SuspendLayout()
        CType(Me.picWarning, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelA.SuspendLayout()
        CType(Me.PicPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ComboType
        '
        Me.ComboType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboType.FormattingEnabled = True
        resources.ApplyResources(Me.ComboType, "ComboType")
        Me.ComboType.Name = "ComboType"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'ComboNormative
        '
        Me.ComboNormative.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboNormative.FormattingEnabled = True
        resources.ApplyResources(Me.ComboNormative, "ComboNormative")
        Me.ComboNormative.Name = "ComboNormative"
        '
        'lblNorme
        '
        resources.ApplyResources(Me.lblNorme, "lblNorme")
        Me.lblNorme.Name = "lblNorme"
        '
        'GroupData
        '
        Me.GroupData.Controls.Add(Me.PanelParams)
        Me.GroupData.Controls.Add(Me.txtD1)
        Me.GroupData.Controls.Add(Me.Label3)
        Me.GroupData.Controls.Add(Me.Label2)
        resources.ApplyResources(Me.GroupData, "GroupData")
        Me.GroupData.Name = "GroupData"
        Me.GroupData.TabStop = False
        '
        'PanelParams
        '
        Me.PanelParams.Controls.Add(Me.lblPitch)
        Me.PanelParams.Controls.Add(Me.txtPitch)
        Me.PanelParams.Controls.Add(Me.txtB)
        Me.PanelParams.Controls.Add(Me.txtR)
        Me.PanelParams.Controls.Add(Me.lblTh)
        Me.PanelParams.Controls.Add(Me.Label4)
        Me.PanelParams.Controls.Add(Me.txtT)
        Me.PanelParams.Controls.Add(Me.txtC)
        Me.PanelParams.Controls.Add(Me.lblT1)
        Me.PanelParams.Controls.Add(Me.lblC)
        Me.PanelParams.Controls.Add(Me.txtT1)
        Me.PanelParams.Controls.Add(Me.Label7)
        resources.ApplyResources(Me.PanelParams, "PanelParams")
        Me.PanelParams.Name = "PanelParams"
        '
        'lblPitch
        '
        resources.ApplyResources(Me.lblPitch, "lblPitch")
        Me.lblPitch.Name = "lblPitch"
        '
        'txtPitch
        '
        resources.ApplyResources(Me.txtPitch, "txtPitch")
        Me.txtPitch.Name = "txtPitch"
        '
        'txtB
        '
        resources.ApplyResources(Me.txtB, "txtB")
        Me.txtB.Name = "txtB"
        '
        'txtR
        '
        resources.ApplyResources(Me.txtR, "txtR")
        Me.txtR.Name = "txtR"
        '
        'lblTh
        '
        resources.ApplyResources(Me.lblTh, "lblTh")
        Me.lblTh.Name = "lblTh"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'txtT
        '
        resources.ApplyResources(Me.txtT, "txtT")
        Me.txtT.Name = "txtT"
        '
        'txtC
        '
        resources.ApplyResources(Me.txtC, "txtC")
        Me.txtC.Name = "txtC"
        '
        'lblT1
        '
        resources.ApplyResources(Me.lblT1, "lblT1")
        Me.lblT1.Name = "lblT1"
        '
        'lblC
        '
        resources.ApplyResources(Me.lblC, "lblC")
        Me.lblC.Name = "lblC"
        '
        'txtT1
        '
        resources.ApplyResources(Me.txtT1, "txtT1")
        Me.txtT1.Name = "txtT1"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'txtD1
        '
        resources.ApplyResources(Me.txtD1, "txtD1")
        Me.txtD1.Name = "txtD1"
        Me.txtD1.ReadOnly = True
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel})
        resources.ApplyResources(Me.StatusStrip, "StatusStrip")
        Me.StatusStrip.Name = "StatusStrip"
        '
        'StatusLabel
        '
        resources.ApplyResources(Me.StatusLabel, "StatusLabel")
        Me.StatusLabel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Spring = True
        '
        'PanelNotValidParam
        '
        Me.PanelNotValidParam.Controls.Add(Me.Label8)
        Me.PanelNotValidParam.Controls.Add(Me.picWarning)
        resources.ApplyResources(Me.PanelNotValidParam, "PanelNotValidParam")
        Me.PanelNotValidParam.Name = "PanelNotValidParam"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'picWarning
        '
        Me.picWarning.Image = My.Resources.Resources.Warning48
        resources.ApplyResources(Me.picWarning, "picWarning")
        Me.picWarning.Name = "picWarning"
        Me.picWarning.TabStop = False
        '
        'PanelA
        '
        Me.PanelA.Controls.Add(Me.txtA)
        Me.PanelA.Controls.Add(Me.Label9)
        resources.ApplyResources(Me.PanelA, "PanelA")
        Me.PanelA.Name = "PanelA"
        '
        'txtA
        '
        resources.ApplyResources(Me.txtA, "txtA")
        Me.txtA.Name = "txtA"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'PicPreview
        '
        resources.ApplyResources(Me.PicPreview, "PicPreview")
        Me.PicPreview.Name = "PicPreview"
        Me.PicPreview.TabStop = False
        '
        'btnApply
        '
        Me.btnApply.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.btnApply, "btnApply")
        Me.btnApply.Image = My.Resources.Resources.IpMech_03
        Me.btnApply.Name = "btnApply"
        Me.btnApply.TabStop = False
        Me.ToolTip.SetToolTip(Me.btnApply, resources.GetString("btnApply.ToolTip"))
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.btnOk, "btnOk")
        Me.btnOk.Image = My.Resources.Resources.IpMech_04
        Me.btnOk.Name = "btnOk"
        Me.btnOk.TabStop = False
        Me.ToolTip.SetToolTip(Me.btnOk, resources.GetString("btnOk.ToolTip"))
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Image = My.Resources.Resources.IpMech_05
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabStop = False
        Me.ToolTip.SetToolTip(Me.btnCancel, resources.GetString("btnCancel.ToolTip"))
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnInfo
        '
        Me.btnInfo.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.btnInfo, "btnInfo")
        Me.btnInfo.Image = My.Resources.Resources.IpMech_06
        Me.btnInfo.Name = "btnInfo"
        Me.btnInfo.TabStop = False
        Me.ToolTip.SetToolTip(Me.btnInfo, resources.GetString("btnInfo.ToolTip"))
        Me.btnInfo.UseVisualStyleBackColor = True
        '
        'dlgGroove
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanelA)
        Me.Controls.Add(Me.PanelNotValidParam)
        Me.Controls.Add(Me.StatusStrip)
        Me.Controls.Add(Me.GroupData)
        Me.Controls.Add(Me.ComboType)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ComboNormative)
        Me.Controls.Add(Me.lblNorme)
        Me.Controls.Add(Me.PicPreview)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnInfo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgGroove"
        Me.GroupData.ResumeLayout(False)
        Me.GroupData.PerformLayout()
        Me.PanelParams.ResumeLayout(False)
        Me.PanelParams.PerformLayout()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.PanelNotValidParam.ResumeLayout(False)
        CType(Me.picWarning, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelA.ResumeLayout(False)
        Me.PanelA.PerformLayout()
        CType(Me.PicPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnInfo As System.Windows.Forms.Button
    Friend WithEvents PicPreview As System.Windows.Forms.PictureBox
    Friend WithEvents ComboType As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboNormative As System.Windows.Forms.ComboBox
    Friend WithEvents lblNorme As System.Windows.Forms.Label
    Friend WithEvents GroupData As System.Windows.Forms.GroupBox
    Friend WithEvents txtC As System.Windows.Forms.TextBox
    Friend WithEvents lblC As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtT1 As System.Windows.Forms.TextBox
    Friend WithEvents lblT1 As System.Windows.Forms.Label
    Friend WithEvents txtT As System.Windows.Forms.TextBox
    Friend WithEvents txtD1 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblTh As System.Windows.Forms.Label
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents txtR As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtB As System.Windows.Forms.TextBox
    Friend WithEvents PanelNotValidParam As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents picWarning As System.Windows.Forms.PictureBox
    Friend WithEvents PanelA As System.Windows.Forms.Panel
    Friend WithEvents txtA As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents PanelParams As System.Windows.Forms.Panel
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents lblPitch As System.Windows.Forms.Label
    Friend WithEvents txtPitch As System.Windows.Forms.TextBox
End Class
