<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgImageMgr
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgImageMgr))
        Me.SplitContainer = New System.Windows.Forms.SplitContainer()
        Me.PicBox = New System.Windows.Forms.PictureBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnEmboss = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtGamma = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtBr = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtB = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtG = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtR = New System.Windows.Forms.TextBox()
        Me.HScrollBarR = New System.Windows.Forms.HScrollBar()
        Me.HScrollBarG = New System.Windows.Forms.HScrollBar()
        Me.HScrollBarB = New System.Windows.Forms.HScrollBar()
        Me.HScrollBarBr = New System.Windows.Forms.HScrollBar()
        Me.HScrollBarGamma = New System.Windows.Forms.HScrollBar()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.btnSepia = New System.Windows.Forms.Button()
        Me.BtnGrayscale = New System.Windows.Forms.Button()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnCrop = New System.Windows.Forms.Button()
        Me.btnMakeSelection = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCopyToClipboard = New System.Windows.Forms.Button()
        Me.btnStartPaint = New System.Windows.Forms.Button()
        Me.btnCapture = New System.Windows.Forms.Button()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.ToggleOptions = New System.Windows.Forms.CheckBox()
        Me.btnExportSelected = New System.Windows.Forms.Button()
        CType(Me.SplitContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer.Panel1.SuspendLayout()
        Me.SplitContainer.Panel2.SuspendLayout()
        Me.SplitContainer.SuspendLayout()
        CType(Me.PicBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SplitContainer
        '
        resources.ApplyResources(Me.SplitContainer, "SplitContainer")
        Me.SplitContainer.Name = "SplitContainer"
        '
        'SplitContainer.Panel1
        '
        Me.SplitContainer.Panel1.Controls.Add(Me.PicBox)
        '
        'SplitContainer.Panel2
        '
        Me.SplitContainer.Panel2.Controls.Add(Me.Button2)
        Me.SplitContainer.Panel2.Controls.Add(Me.Button1)
        Me.SplitContainer.Panel2.Controls.Add(Me.btnEmboss)
        Me.SplitContainer.Panel2.Controls.Add(Me.Label5)
        Me.SplitContainer.Panel2.Controls.Add(Me.txtGamma)
        Me.SplitContainer.Panel2.Controls.Add(Me.Label4)
        Me.SplitContainer.Panel2.Controls.Add(Me.txtBr)
        Me.SplitContainer.Panel2.Controls.Add(Me.Label3)
        Me.SplitContainer.Panel2.Controls.Add(Me.txtB)
        Me.SplitContainer.Panel2.Controls.Add(Me.Label2)
        Me.SplitContainer.Panel2.Controls.Add(Me.txtG)
        Me.SplitContainer.Panel2.Controls.Add(Me.Label1)
        Me.SplitContainer.Panel2.Controls.Add(Me.txtR)
        Me.SplitContainer.Panel2.Controls.Add(Me.HScrollBarR)
        Me.SplitContainer.Panel2.Controls.Add(Me.HScrollBarG)
        Me.SplitContainer.Panel2.Controls.Add(Me.HScrollBarB)
        Me.SplitContainer.Panel2.Controls.Add(Me.HScrollBarBr)
        Me.SplitContainer.Panel2.Controls.Add(Me.HScrollBarGamma)
        Me.SplitContainer.Panel2.Controls.Add(Me.btnReset)
        Me.SplitContainer.Panel2.Controls.Add(Me.btnSepia)
        Me.SplitContainer.Panel2.Controls.Add(Me.BtnGrayscale)
        '
        'PicBox
        '
        resources.ApplyResources(Me.PicBox, "PicBox")
        Me.PicBox.Name = "PicBox"
        Me.PicBox.TabStop = False
        '
        'Button2
        '
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Name = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'btnEmboss
        '
        resources.ApplyResources(Me.btnEmboss, "btnEmboss")
        Me.btnEmboss.Name = "btnEmboss"
        Me.btnEmboss.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Image = My.Resources.Resources.contrast
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'txtGamma
        '
        resources.ApplyResources(Me.txtGamma, "txtGamma")
        Me.txtGamma.Name = "txtGamma"
        '
        'Label4
        '
        Me.Label4.Image = My.Resources.Resources.brightness
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'txtBr
        '
        resources.ApplyResources(Me.txtBr, "txtBr")
        Me.txtBr.Name = "txtBr"
        '
        'Label3
        '
        Me.Label3.Image = My.Resources.Resources.blu
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'txtB
        '
        resources.ApplyResources(Me.txtB, "txtB")
        Me.txtB.Name = "txtB"
        '
        'Label2
        '
        Me.Label2.Image = My.Resources.Resources.green
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'txtG
        '
        resources.ApplyResources(Me.txtG, "txtG")
        Me.txtG.Name = "txtG"
        '
        'Label1
        '
        Me.Label1.Image = My.Resources.Resources.red
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'txtR
        '
        resources.ApplyResources(Me.txtR, "txtR")
        Me.txtR.Name = "txtR"
        '
        'HScrollBarR
        '
        resources.ApplyResources(Me.HScrollBarR, "HScrollBarR")
        Me.HScrollBarR.Maximum = 500
        Me.HScrollBarR.Name = "HScrollBarR"
        Me.HScrollBarR.Value = 100
        '
        'HScrollBarG
        '
        resources.ApplyResources(Me.HScrollBarG, "HScrollBarG")
        Me.HScrollBarG.Maximum = 500
        Me.HScrollBarG.Name = "HScrollBarG"
        Me.HScrollBarG.Value = 100
        '
        'HScrollBarB
        '
        resources.ApplyResources(Me.HScrollBarB, "HScrollBarB")
        Me.HScrollBarB.Maximum = 500
        Me.HScrollBarB.Name = "HScrollBarB"
        Me.HScrollBarB.Value = 100
        '
        'HScrollBarBr
        '
        resources.ApplyResources(Me.HScrollBarBr, "HScrollBarBr")
        Me.HScrollBarBr.Maximum = 200
        Me.HScrollBarBr.Name = "HScrollBarBr"
        Me.HScrollBarBr.Value = 100
        '
        'HScrollBarGamma
        '
        resources.ApplyResources(Me.HScrollBarGamma, "HScrollBarGamma")
        Me.HScrollBarGamma.Maximum = 500
        Me.HScrollBarGamma.Minimum = 1
        Me.HScrollBarGamma.Name = "HScrollBarGamma"
        Me.HScrollBarGamma.Value = 100
        '
        'btnReset
        '
        resources.ApplyResources(Me.btnReset, "btnReset")
        Me.btnReset.Image = My.Resources.Resources.reset
        Me.btnReset.Name = "btnReset"
        Me.ToolTip.SetToolTip(Me.btnReset, resources.GetString("btnReset.ToolTip"))
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'btnSepia
        '
        Me.btnSepia.Image = My.Resources.Resources.to_sepia
        resources.ApplyResources(Me.btnSepia, "btnSepia")
        Me.btnSepia.Name = "btnSepia"
        Me.ToolTip.SetToolTip(Me.btnSepia, resources.GetString("btnSepia.ToolTip"))
        Me.btnSepia.UseVisualStyleBackColor = True
        '
        'BtnGrayscale
        '
        Me.BtnGrayscale.Image = My.Resources.Resources.to_gray
        resources.ApplyResources(Me.BtnGrayscale, "BtnGrayscale")
        Me.BtnGrayscale.Name = "BtnGrayscale"
        Me.ToolTip.SetToolTip(Me.BtnGrayscale, resources.GetString("BtnGrayscale.ToolTip"))
        Me.BtnGrayscale.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        resources.ApplyResources(Me.StatusStrip1, "StatusStrip1")
        Me.StatusStrip1.Name = "StatusStrip1"
        '
        'btnCrop
        '
        resources.ApplyResources(Me.btnCrop, "btnCrop")
        Me.btnCrop.Image = My.Resources.Resources.crop
        Me.btnCrop.Name = "btnCrop"
        Me.ToolTip.SetToolTip(Me.btnCrop, resources.GetString("btnCrop.ToolTip"))
        Me.btnCrop.UseVisualStyleBackColor = True
        '
        'btnMakeSelection
        '
        Me.btnMakeSelection.Image = My.Resources.Resources.selectbox
        resources.ApplyResources(Me.btnMakeSelection, "btnMakeSelection")
        Me.btnMakeSelection.Name = "btnMakeSelection"
        Me.ToolTip.SetToolTip(Me.btnMakeSelection, resources.GetString("btnMakeSelection.ToolTip"))
        Me.btnMakeSelection.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Image = My.Resources.Resources.picture_save
        resources.ApplyResources(Me.btnSave, "btnSave")
        Me.btnSave.Name = "btnSave"
        Me.ToolTip.SetToolTip(Me.btnSave, resources.GetString("btnSave.ToolTip"))
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnCopyToClipboard
        '
        Me.btnCopyToClipboard.Image = My.Resources.Resources.Clipboard
        resources.ApplyResources(Me.btnCopyToClipboard, "btnCopyToClipboard")
        Me.btnCopyToClipboard.Name = "btnCopyToClipboard"
        Me.ToolTip.SetToolTip(Me.btnCopyToClipboard, resources.GetString("btnCopyToClipboard.ToolTip"))
        Me.btnCopyToClipboard.UseVisualStyleBackColor = True
        '
        'btnStartPaint
        '
        Me.btnStartPaint.Image = My.Resources.Resources.Paint
        resources.ApplyResources(Me.btnStartPaint, "btnStartPaint")
        Me.btnStartPaint.Name = "btnStartPaint"
        Me.ToolTip.SetToolTip(Me.btnStartPaint, resources.GetString("btnStartPaint.ToolTip"))
        Me.btnStartPaint.UseVisualStyleBackColor = True
        '
        'btnCapture
        '
        Me.btnCapture.Image = My.Resources.Resources.picture_capture
        resources.ApplyResources(Me.btnCapture, "btnCapture")
        Me.btnCapture.Name = "btnCapture"
        Me.ToolTip.SetToolTip(Me.btnCapture, resources.GetString("btnCapture.ToolTip"))
        Me.btnCapture.UseVisualStyleBackColor = True
        '
        'btnExport
        '
        Me.btnExport.Image = My.Resources.Resources.picture
        resources.ApplyResources(Me.btnExport, "btnExport")
        Me.btnExport.Name = "btnExport"
        Me.ToolTip.SetToolTip(Me.btnExport, resources.GetString("btnExport.ToolTip"))
        Me.btnExport.UseVisualStyleBackColor = True
        '
        'ToggleOptions
        '
        resources.ApplyResources(Me.ToggleOptions, "ToggleOptions")
        Me.ToggleOptions.Image = My.Resources.Resources.Setting
        Me.ToggleOptions.Name = "ToggleOptions"
        Me.ToolTip.SetToolTip(Me.ToggleOptions, resources.GetString("ToggleOptions.ToolTip"))
        Me.ToggleOptions.UseVisualStyleBackColor = True
        '
        'btnExportSelected
        '
        Me.btnExportSelected.Image = My.Resources.Resources.CaptureSelection
        resources.ApplyResources(Me.btnExportSelected, "btnExportSelected")
        Me.btnExportSelected.Name = "btnExportSelected"
        Me.ToolTip.SetToolTip(Me.btnExportSelected, resources.GetString("btnExportSelected.ToolTip"))
        Me.btnExportSelected.UseVisualStyleBackColor = True
        '
        'dlgImageMgr
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnExportSelected)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.SplitContainer)
        Me.Controls.Add(Me.btnCrop)
        Me.Controls.Add(Me.btnMakeSelection)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnCopyToClipboard)
        Me.Controls.Add(Me.btnStartPaint)
        Me.Controls.Add(Me.btnCapture)
        Me.Controls.Add(Me.btnExport)
        Me.Controls.Add(Me.ToggleOptions)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgImageMgr"
        Me.SplitContainer.Panel1.ResumeLayout(False)
        Me.SplitContainer.Panel2.ResumeLayout(False)
        Me.SplitContainer.Panel2.PerformLayout()
        CType(Me.SplitContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer.ResumeLayout(False)
        CType(Me.PicBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PicBox As System.Windows.Forms.PictureBox
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents btnCapture As System.Windows.Forms.Button
    Friend WithEvents btnStartPaint As System.Windows.Forms.Button
    Friend WithEvents btnCopyToClipboard As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents HScrollBarBr As System.Windows.Forms.HScrollBar
    Friend WithEvents HScrollBarB As System.Windows.Forms.HScrollBar
    Friend WithEvents HScrollBarG As System.Windows.Forms.HScrollBar
    Friend WithEvents HScrollBarR As System.Windows.Forms.HScrollBar
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents BtnGrayscale As System.Windows.Forms.Button
    Friend WithEvents btnSepia As System.Windows.Forms.Button
    Friend WithEvents HScrollBarGamma As System.Windows.Forms.HScrollBar
    Friend WithEvents btnMakeSelection As System.Windows.Forms.Button
    Friend WithEvents btnCrop As System.Windows.Forms.Button
    Friend WithEvents SplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToggleOptions As System.Windows.Forms.CheckBox
    Friend WithEvents txtR As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtG As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtB As System.Windows.Forms.TextBox
    Friend WithEvents txtBr As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtGamma As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents btnEmboss As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents btnExportSelected As System.Windows.Forms.Button
End Class
