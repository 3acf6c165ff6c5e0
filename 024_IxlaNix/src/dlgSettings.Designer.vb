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
        Me.btnApply = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.ToggleColorElms = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ColorPickerElms = New Infragistics.Win.UltraWinEditors.UltraColorPicker()
        Me.ColorPickerBackground = New Infragistics.Win.UltraWinEditors.UltraColorPicker()
        CType(Me.ColorPickerElms, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColorPickerBackground, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnApply
        '
        Me.btnApply.BackColor = System.Drawing.Color.Transparent
        Me.btnApply.FlatAppearance.BorderSize = 0
        Me.btnApply.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnApply.Image = CType(resources.GetObject("btnApply.Image"), System.Drawing.Image)
        Me.btnApply.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnApply.Location = New System.Drawing.Point(200, 2)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(33, 37)
        Me.btnApply.TabIndex = 96
        Me.btnApply.TabStop = False
        Me.btnApply.UseVisualStyleBackColor = False
        Me.btnApply.Visible = False
        '
        'btnOk
        '
        Me.btnOk.FlatAppearance.BorderSize = 0
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
        Me.btnOk.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnOk.Location = New System.Drawing.Point(239, 2)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(35, 36)
        Me.btnOk.TabIndex = 95
        Me.btnOk.TabStop = False
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.FlatAppearance.BorderSize = 0
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCancel.Location = New System.Drawing.Point(277, 2)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(34, 37)
        Me.btnCancel.TabIndex = 94
        Me.btnCancel.TabStop = False
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'ToggleColorElms
        '
        Me.ToggleColorElms.AutoSize = True
        Me.ToggleColorElms.Location = New System.Drawing.Point(7, 91)
        Me.ToggleColorElms.Name = "ToggleColorElms"
        Me.ToggleColorElms.Size = New System.Drawing.Size(159, 17)
        Me.ToggleColorElms.TabIndex = 100
        Me.ToggleColorElms.Text = "Convert Color of Element To"
        Me.ToggleColorElms.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(4, 65)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(92, 13)
        Me.Label3.TabIndex = 99
        Me.Label3.Text = "Background Color"
        '
        'ColorPickerElms
        '
        Me.ColorPickerElms.Color = System.Drawing.Color.DarkBlue
        Me.ColorPickerElms.Location = New System.Drawing.Point(172, 88)
        Me.ColorPickerElms.Name = "ColorPickerElms"
        Me.ColorPickerElms.Size = New System.Drawing.Size(139, 21)
        Me.ColorPickerElms.TabIndex = 102
        Me.ColorPickerElms.Text = "DarkBlue"
        '
        'ColorPickerBackground
        '
        Me.ColorPickerBackground.Color = System.Drawing.Color.Gainsboro
        Me.ColorPickerBackground.Location = New System.Drawing.Point(172, 61)
        Me.ColorPickerBackground.Name = "ColorPickerBackground"
        Me.ColorPickerBackground.Size = New System.Drawing.Size(139, 21)
        Me.ColorPickerBackground.TabIndex = 101
        Me.ColorPickerBackground.Text = "Gainsboro"
        '
        'dlgSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(319, 124)
        Me.Controls.Add(Me.ColorPickerElms)
        Me.Controls.Add(Me.ColorPickerBackground)
        Me.Controls.Add(Me.ToggleColorElms)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgSettings"
        Me.Text = "IxlaNix Settings"
        CType(Me.ColorPickerElms, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColorPickerBackground, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ToggleColorElms As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ColorPickerElms As Infragistics.Win.UltraWinEditors.UltraColorPicker
    Friend WithEvents ColorPickerBackground As Infragistics.Win.UltraWinEditors.UltraColorPicker
End Class
