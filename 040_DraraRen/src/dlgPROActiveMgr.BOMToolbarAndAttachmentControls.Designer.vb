Partial Class dlgPROActiveMgr
    Inherits System.Windows.Forms.Form

    Friend WithEvents tsBtnCreaBOM As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsOptBOM As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents tsComboConfig As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents tsMultiBOMLevel As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents tsMenuBOMType As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsMenuItemBOM1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsMenuItemBOM2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsMenuItemBOM6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsFlatBOMOption As ToolStripMenuItem
    Friend WithEvents tsMenuItemBOM3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsMenuItemBOM4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsMenuItemBOM5 As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents tsMenuBOMOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsMenuItemIncludeCustoms As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsMenuItemIncludeUnfoldedSM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsMenuItemIncludeSuppressed As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsMenuItemMultiplyForAssembly As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsMenuItemCountEmptyPN As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsMenuCompactLayoutForStructuredBOM As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator17 As ToolStripSeparator
    Friend WithEvents tsBtnBOMOptions As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsBtnConfigBOM As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsExportToDWG As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsBtnUpdateBOM As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents UpdateBOMItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportBOMFromExcel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsBtnNumbering As System.Windows.Forms.ToolStripButton
    Friend WithEvents TabControl9 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage9 As System.Windows.Forms.TabPage
    Friend WithEvents lvAttachments As System.Windows.Forms.ListView
    'attachment buttons
    Friend WithEvents btnAttachOpen As System.Windows.Forms.Button
    Friend WithEvents btnAttachAdd As System.Windows.Forms.Button
    Friend WithEvents btnAttachRemoveAll As System.Windows.Forms.Button
    Friend WithEvents btnAttachRemove As System.Windows.Forms.Button
    Friend WithEvents btnAttachExtract As System.Windows.Forms.Button
    Friend WithEvents ToolStripSeparator19 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsOptSearchAttachment As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsOptSearchLink As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator20 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnImportCustomData As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents btnExportCustomData As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents btnExportCustomToCSV As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnImportCustomFromCSV As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnImportCustomFromMSExcel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnExportCustomToMSExcel As System.Windows.Forms.ToolStripMenuItem
End Class
