<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UIForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UIForm))
        Me.m_grpFilter = New System.Windows.Forms.GroupBox()
        Me.m_grpTreeDepth = New System.Windows.Forms.GroupBox()
        Me.m_lblLevels = New System.Windows.Forms.Label()
        Me.m_txtLevels = New System.Windows.Forms.TextBox()
        Me.m_chkLimitDepth = New System.Windows.Forms.CheckBox()
        Me.m_chkShowParts = New System.Windows.Forms.CheckBox()
        Me.m_grpStatistics = New System.Windows.Forms.GroupBox()
        Me.m_chkListPartNum = New System.Windows.Forms.CheckBox()
        Me.m_grpOutput = New System.Windows.Forms.GroupBox()
        Me.m_chkViewOutput = New System.Windows.Forms.CheckBox()
        Me.m_chkDisplayPaths = New System.Windows.Forms.CheckBox()
        Me.m_grpOutputFile = New System.Windows.Forms.GroupBox()
        Me.m_btnShowPaths = New System.Windows.Forms.Button()
        Me.m_txtOutputFile = New System.Windows.Forms.TextBox()
        Me.m_lblFilename = New System.Windows.Forms.Label()
        Me.m_btnOK = New System.Windows.Forms.Button()
        Me.m_btnCancel = New System.Windows.Forms.Button()
        Me.m_grpFilter.SuspendLayout()
        Me.m_grpTreeDepth.SuspendLayout()
        Me.m_grpStatistics.SuspendLayout()
        Me.m_grpOutput.SuspendLayout()
        Me.m_grpOutputFile.SuspendLayout()
        Me.SuspendLayout()
        '
        'm_grpFilter
        '
        Me.m_grpFilter.Controls.Add(Me.m_grpTreeDepth)
        Me.m_grpFilter.Controls.Add(Me.m_chkLimitDepth)
        Me.m_grpFilter.Controls.Add(Me.m_chkShowParts)
        resources.ApplyResources(Me.m_grpFilter, "m_grpFilter")
        Me.m_grpFilter.Name = "m_grpFilter"
        Me.m_grpFilter.TabStop = False
        '
        'm_grpTreeDepth
        '
        Me.m_grpTreeDepth.Controls.Add(Me.m_lblLevels)
        Me.m_grpTreeDepth.Controls.Add(Me.m_txtLevels)
        resources.ApplyResources(Me.m_grpTreeDepth, "m_grpTreeDepth")
        Me.m_grpTreeDepth.Name = "m_grpTreeDepth"
        Me.m_grpTreeDepth.TabStop = False
        '
        'm_lblLevels
        '
        resources.ApplyResources(Me.m_lblLevels, "m_lblLevels")
        Me.m_lblLevels.Name = "m_lblLevels"
        '
        'm_txtLevels
        '
        resources.ApplyResources(Me.m_txtLevels, "m_txtLevels")
        Me.m_txtLevels.Name = "m_txtLevels"
        '
        'm_chkLimitDepth
        '
        resources.ApplyResources(Me.m_chkLimitDepth, "m_chkLimitDepth")
        Me.m_chkLimitDepth.Name = "m_chkLimitDepth"
        Me.m_chkLimitDepth.UseVisualStyleBackColor = True
        '
        'm_chkShowParts
        '
        resources.ApplyResources(Me.m_chkShowParts, "m_chkShowParts")
        Me.m_chkShowParts.Name = "m_chkShowParts"
        Me.m_chkShowParts.UseVisualStyleBackColor = True
        '
        'm_grpStatistics
        '
        Me.m_grpStatistics.Controls.Add(Me.m_chkListPartNum)
        resources.ApplyResources(Me.m_grpStatistics, "m_grpStatistics")
        Me.m_grpStatistics.Name = "m_grpStatistics"
        Me.m_grpStatistics.TabStop = False
        '
        'm_chkListPartNum
        '
        resources.ApplyResources(Me.m_chkListPartNum, "m_chkListPartNum")
        Me.m_chkListPartNum.Name = "m_chkListPartNum"
        Me.m_chkListPartNum.UseVisualStyleBackColor = True
        '
        'm_grpOutput
        '
        Me.m_grpOutput.Controls.Add(Me.m_chkViewOutput)
        Me.m_grpOutput.Controls.Add(Me.m_chkDisplayPaths)
        resources.ApplyResources(Me.m_grpOutput, "m_grpOutput")
        Me.m_grpOutput.Name = "m_grpOutput"
        Me.m_grpOutput.TabStop = False
        '
        'm_chkViewOutput
        '
        resources.ApplyResources(Me.m_chkViewOutput, "m_chkViewOutput")
        Me.m_chkViewOutput.Name = "m_chkViewOutput"
        Me.m_chkViewOutput.UseVisualStyleBackColor = True
        '
        'm_chkDisplayPaths
        '
        resources.ApplyResources(Me.m_chkDisplayPaths, "m_chkDisplayPaths")
        Me.m_chkDisplayPaths.Name = "m_chkDisplayPaths"
        Me.m_chkDisplayPaths.UseVisualStyleBackColor = True
        '
        'm_grpOutputFile
        '
        Me.m_grpOutputFile.Controls.Add(Me.m_btnShowPaths)
        Me.m_grpOutputFile.Controls.Add(Me.m_txtOutputFile)
        Me.m_grpOutputFile.Controls.Add(Me.m_lblFilename)
        resources.ApplyResources(Me.m_grpOutputFile, "m_grpOutputFile")
        Me.m_grpOutputFile.Name = "m_grpOutputFile"
        Me.m_grpOutputFile.TabStop = False
        '
        'm_btnShowPaths
        '
        resources.ApplyResources(Me.m_btnShowPaths, "m_btnShowPaths")
        Me.m_btnShowPaths.Name = "m_btnShowPaths"
        Me.m_btnShowPaths.UseVisualStyleBackColor = True
        '
        'm_txtOutputFile
        '
        resources.ApplyResources(Me.m_txtOutputFile, "m_txtOutputFile")
        Me.m_txtOutputFile.Name = "m_txtOutputFile"
        '
        'm_lblFilename
        '
        resources.ApplyResources(Me.m_lblFilename, "m_lblFilename")
        Me.m_lblFilename.Name = "m_lblFilename"
        '
        'm_btnOK
        '
        resources.ApplyResources(Me.m_btnOK, "m_btnOK")
        Me.m_btnOK.Name = "m_btnOK"
        Me.m_btnOK.UseVisualStyleBackColor = True
        '
        'm_btnCancel
        '
        resources.ApplyResources(Me.m_btnCancel, "m_btnCancel")
        Me.m_btnCancel.Name = "m_btnCancel"
        Me.m_btnCancel.UseVisualStyleBackColor = True
        '
        'UIForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.m_btnCancel)
        Me.Controls.Add(Me.m_btnOK)
        Me.Controls.Add(Me.m_grpOutputFile)
        Me.Controls.Add(Me.m_grpOutput)
        Me.Controls.Add(Me.m_grpStatistics)
        Me.Controls.Add(Me.m_grpFilter)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "UIForm"
        Me.m_grpFilter.ResumeLayout(False)
        Me.m_grpFilter.PerformLayout()
        Me.m_grpTreeDepth.ResumeLayout(False)
        Me.m_grpTreeDepth.PerformLayout()
        Me.m_grpStatistics.ResumeLayout(False)
        Me.m_grpStatistics.PerformLayout()
        Me.m_grpOutput.ResumeLayout(False)
        Me.m_grpOutput.PerformLayout()
        Me.m_grpOutputFile.ResumeLayout(False)
        Me.m_grpOutputFile.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents m_grpFilter As System.Windows.Forms.GroupBox
    Friend WithEvents m_chkLimitDepth As System.Windows.Forms.CheckBox
    Friend WithEvents m_chkShowParts As System.Windows.Forms.CheckBox
    Friend WithEvents m_grpTreeDepth As System.Windows.Forms.GroupBox
    Friend WithEvents m_lblLevels As System.Windows.Forms.Label
    Friend WithEvents m_txtLevels As System.Windows.Forms.TextBox
    Friend WithEvents m_grpStatistics As System.Windows.Forms.GroupBox
    Friend WithEvents m_chkListPartNum As System.Windows.Forms.CheckBox
    Friend WithEvents m_grpOutput As System.Windows.Forms.GroupBox
    Friend WithEvents m_chkViewOutput As System.Windows.Forms.CheckBox
    Friend WithEvents m_chkDisplayPaths As System.Windows.Forms.CheckBox
    Friend WithEvents m_grpOutputFile As System.Windows.Forms.GroupBox
    Friend WithEvents m_btnShowPaths As System.Windows.Forms.Button
    Friend WithEvents m_txtOutputFile As System.Windows.Forms.TextBox
    Friend WithEvents m_lblFilename As System.Windows.Forms.Label
    Friend WithEvents m_btnOK As System.Windows.Forms.Button
    Friend WithEvents m_btnCancel As System.Windows.Forms.Button
End Class
