Partial Class dlgPROActiveMgr
    Inherits System.Windows.Forms.Form

    Friend WithEvents GridSceneProperties As System.Windows.Forms.DataGridView
    Friend WithEvents GridExtLinkProperties As System.Windows.Forms.DataGridView
    Friend WithEvents ComboCustomValues As System.Windows.Forms.ComboBox
    Friend WithEvents ComboCustomTitles As System.Windows.Forms.ComboBox
    Friend WithEvents GridCustomData As System.Windows.Forms.DataGridView
    Friend WithEvents UltraGridWordWriter As Infragistics.Win.UltraWinGrid.WordWriter.UltraGridWordWriter
    Friend WithEvents UltraGridExcelExporter As Infragistics.Win.UltraWinGrid.ExcelExport.UltraGridExcelExporter
    Friend WithEvents UltraGridDocumentExporter As Infragistics.Win.UltraWinGrid.DocumentExport.UltraGridDocumentExporter
    Friend WithEvents ToolStripTextBox1 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ComboCondition As System.Windows.Forms.ComboBox
    Friend WithEvents tsClearConditions As System.Windows.Forms.ToolStripButton
    Friend WithEvents TrackOpacity As Infragistics.Win.UltraWinEditors.UltraTrackBar
    Friend WithEvents btnUpdateConfig As System.Windows.Forms.Button
    Friend WithEvents btnApplyConfig As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblActiveConfig As System.Windows.Forms.Label
    Friend WithEvents lblSelectedDensity As System.Windows.Forms.Label
    Friend WithEvents tsBtnOpenICD As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsOpenAutoExportedBOM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsAutoResizeGridColumn As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsBtnAutoResizeColumns As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsBtnSaveColumnLayout As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsBtnRestoreColumnLayout As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsExportAllToMSExcel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsBtnSelectCells As System.Windows.Forms.ToolStripButton
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents OptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuSelection As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuUpdateTreeview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuSuppressManager As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuSuppressSelection As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuUnsuppressSelection As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCreateConfiguration As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuBOMOptionsDlg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuReplaceText As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuBOMConfig As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuBOMCreate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents UltraCalcManager1 As Infragistics.Win.UltraWinCalcManager.UltraCalcManager
    Friend WithEvents PanelBOMManagement As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ToolStripBOMgr As System.Windows.Forms.ToolStrip
End Class
