<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgModify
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

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form.
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgModify))
        Me.btnApply = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.ComboSubKey1 = New System.Windows.Forms.ComboBox()
        Me.lblSubKey1 = New System.Windows.Forms.Label()
        Me.ComboKey = New System.Windows.Forms.ComboBox()
        Me.lblKey = New System.Windows.Forms.Label()
        Me.ComboSubKey2 = New System.Windows.Forms.ComboBox()
        Me.lblSubKey2 = New System.Windows.Forms.Label()
        Me.ComboSubKey3 = New System.Windows.Forms.ComboBox()
        Me.lblSubKey3 = New System.Windows.Forms.Label()
        Me.GridData = New System.Windows.Forms.DataGridView()
        Me.GridParams = New System.Windows.Forms.DataGridView()
        CType(Me.GridData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridParams, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnApply
        '
        Me.btnApply.FlatAppearance.BorderSize = 0
        Me.btnApply.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnApply.Image = My.Resources.Resources.IpMech_03
        Me.btnApply.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnApply.Location = New System.Drawing.Point(72, 1)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(33, 37)
        Me.btnApply.TabIndex = 58
        Me.btnApply.TabStop = False
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.FlatAppearance.BorderSize = 0
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOK.Image = My.Resources.Resources.IpMech_04
        Me.btnOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnOK.Location = New System.Drawing.Point(111, 1)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(35, 36)
        Me.btnOK.TabIndex = 56
        Me.btnOK.TabStop = False
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.FlatAppearance.BorderSize = 0
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Image = My.Resources.Resources.IpMech_05
        Me.btnCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCancel.Location = New System.Drawing.Point(152, 1)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(34, 37)
        Me.btnCancel.TabIndex = 57
        Me.btnCancel.TabStop = False
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'ComboSubKey1
        '
        Me.ComboSubKey1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboSubKey1.FormattingEnabled = True
        Me.ComboSubKey1.Location = New System.Drawing.Point(73, 83)
        Me.ComboSubKey1.Name = "ComboSubKey1"
        Me.ComboSubKey1.Size = New System.Drawing.Size(95, 21)
        Me.ComboSubKey1.TabIndex = 62
        '
        'lblSubKey1
        '
        Me.lblSubKey1.AutoSize = True
        Me.lblSubKey1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSubKey1.Location = New System.Drawing.Point(4, 86)
        Me.lblSubKey1.Name = "lblSubKey1"
        Me.lblSubKey1.Size = New System.Drawing.Size(40, 13)
        Me.lblSubKey1.TabIndex = 61
        Me.lblSubKey1.Text = "Codice"
        '
        'ComboKey
        '
        Me.ComboKey.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboKey.FormattingEnabled = True
        Me.ComboKey.Location = New System.Drawing.Point(73, 56)
        Me.ComboKey.Name = "ComboKey"
        Me.ComboKey.Size = New System.Drawing.Size(95, 21)
        Me.ComboKey.TabIndex = 60
        '
        'lblKey
        '
        Me.lblKey.AutoSize = True
        Me.lblKey.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblKey.Location = New System.Drawing.Point(4, 59)
        Me.lblKey.Name = "lblKey"
        Me.lblKey.Size = New System.Drawing.Size(40, 13)
        Me.lblKey.TabIndex = 59
        Me.lblKey.Text = "Codice"
        '
        'ComboSubKey2
        '
        Me.ComboSubKey2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboSubKey2.FormattingEnabled = True
        Me.ComboSubKey2.Location = New System.Drawing.Point(73, 110)
        Me.ComboSubKey2.Name = "ComboSubKey2"
        Me.ComboSubKey2.Size = New System.Drawing.Size(95, 21)
        Me.ComboSubKey2.TabIndex = 64
        '
        'lblSubKey2
        '
        Me.lblSubKey2.AutoSize = True
        Me.lblSubKey2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSubKey2.Location = New System.Drawing.Point(4, 113)
        Me.lblSubKey2.Name = "lblSubKey2"
        Me.lblSubKey2.Size = New System.Drawing.Size(40, 13)
        Me.lblSubKey2.TabIndex = 63
        Me.lblSubKey2.Text = "Codice"
        '
        'ComboSubKey3
        '
        Me.ComboSubKey3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboSubKey3.FormattingEnabled = True
        Me.ComboSubKey3.Location = New System.Drawing.Point(73, 137)
        Me.ComboSubKey3.Name = "ComboSubKey3"
        Me.ComboSubKey3.Size = New System.Drawing.Size(95, 21)
        Me.ComboSubKey3.TabIndex = 66
        '
        'lblSubKey3
        '
        Me.lblSubKey3.AutoSize = True
        Me.lblSubKey3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSubKey3.Location = New System.Drawing.Point(4, 140)
        Me.lblSubKey3.Name = "lblSubKey3"
        Me.lblSubKey3.Size = New System.Drawing.Size(40, 13)
        Me.lblSubKey3.TabIndex = 65
        Me.lblSubKey3.Text = "Codice"
        '
        'GridData
        '
        Me.GridData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom)  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridData.Location = New System.Drawing.Point(224, 1)
        Me.GridData.Name = "GridData"
        Me.GridData.Size = New System.Drawing.Size(0, 168)
        Me.GridData.TabIndex = 73
        '
        'GridParams
        '
        Me.GridParams.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom)  _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GridParams.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridParams.Location = New System.Drawing.Point(1, 173)
        Me.GridParams.Name = "GridParams"
        Me.GridParams.Size = New System.Drawing.Size(219, 0)
        Me.GridParams.TabIndex = 74
        '
        'dlgModify
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(219, 169)
        Me.Controls.Add(Me.GridParams)
        Me.Controls.Add(Me.GridData)
        Me.Controls.Add(Me.ComboSubKey3)
        Me.Controls.Add(Me.lblSubKey3)
        Me.Controls.Add(Me.ComboSubKey2)
        Me.Controls.Add(Me.lblSubKey2)
        Me.Controls.Add(Me.ComboSubKey1)
        Me.Controls.Add(Me.lblSubKey1)
        Me.Controls.Add(Me.ComboKey)
        Me.Controls.Add(Me.lblKey)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgModify"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "MelneTo"
        CType(Me.GridData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridParams, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ComboSubKey1 As System.Windows.Forms.ComboBox
    Friend WithEvents lblSubKey1 As System.Windows.Forms.Label
    Friend WithEvents ComboKey As System.Windows.Forms.ComboBox
    Friend WithEvents lblKey As System.Windows.Forms.Label
    Friend WithEvents ComboSubKey2 As System.Windows.Forms.ComboBox
    Friend WithEvents lblSubKey2 As System.Windows.Forms.Label
    Friend WithEvents ComboSubKey3 As System.Windows.Forms.ComboBox
    Friend WithEvents lblSubKey3 As System.Windows.Forms.Label
    Friend WithEvents GridData As System.Windows.Forms.DataGridView
    Friend WithEvents GridParams As System.Windows.Forms.DataGridView
End Class
