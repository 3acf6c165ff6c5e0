<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgLevels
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgLevels))
        Me.ToggleColorElms = New System.Windows.Forms.CheckBox()
        Me.ColorPickerElms = New Infragistics.Win.UltraWinEditors.UltraColorPicker()
        Me.ColorPickerLevel = New Infragistics.Win.UltraWinEditors.UltraColorPicker()
        Me.GridLevels = New System.Windows.Forms.DataGridView()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        CType(Me.ColorPickerElms, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColorPickerLevel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridLevels, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToggleColorElms
        '
        Me.ToggleColorElms.AutoSize = True
        Me.ToggleColorElms.Location = New System.Drawing.Point(5, 9)
        Me.ToggleColorElms.Name = "ToggleColorElms"
        Me.ToggleColorElms.Size = New System.Drawing.Size(164, 17)
        Me.ToggleColorElms.TabIndex = 52
        Me.ToggleColorElms.Text = "Convert Color of Elements To"
        Me.ToggleColorElms.UseVisualStyleBackColor = True
        '
        'ColorPickerElms
        '
        Me.ColorPickerElms.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ColorPickerElms.Location = New System.Drawing.Point(184, 6)
        Me.ColorPickerElms.Name = "ColorPickerElms"
        Me.ColorPickerElms.Size = New System.Drawing.Size(139, 21)
        Me.ColorPickerElms.TabIndex = 51
        Me.ColorPickerElms.Text = "Control"
        '
        'ColorPickerLevel
        '
        Me.ColorPickerLevel.Location = New System.Drawing.Point(93, 159)
        Me.ColorPickerLevel.Name = "ColorPickerLevel"
        Me.ColorPickerLevel.Size = New System.Drawing.Size(130, 21)
        Me.ColorPickerLevel.TabIndex = 50
        Me.ColorPickerLevel.Text = "Control"
        Me.ColorPickerLevel.Visible = False
        '
        'GridLevels
        '
        Me.GridLevels.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridLevels.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridLevels.Location = New System.Drawing.Point(0, 51)
        Me.GridLevels.Name = "GridLevels"
        Me.GridLevels.Size = New System.Drawing.Size(335, 346)
        Me.GridLevels.TabIndex = 49
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 400)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(335, 22)
        Me.StatusStrip1.TabIndex = 48
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'dlgLevels
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(335, 422)
        Me.Controls.Add(Me.ToggleColorElms)
        Me.Controls.Add(Me.ColorPickerElms)
        Me.Controls.Add(Me.ColorPickerLevel)
        Me.Controls.Add(Me.GridLevels)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(350, 461)
        Me.Name = "dlgLevels"
        Me.Text = "IxlaNix Levels"
        CType(Me.ColorPickerElms, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColorPickerLevel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridLevels, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToggleColorElms As System.Windows.Forms.CheckBox
    Friend WithEvents ColorPickerElms As Infragistics.Win.UltraWinEditors.UltraColorPicker
    Friend WithEvents ColorPickerLevel As Infragistics.Win.UltraWinEditors.UltraColorPicker
    Friend WithEvents GridLevels As System.Windows.Forms.DataGridView
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
End Class
