' Declares a Windows Forms dialog's controls, a few private state fields, two user32 imports and
' two key-message constants, and disposes the dialog's component container. The controls mix
' standard buttons, grids, combo boxes, check boxes and radio buttons with Infragistics tab, tree,
' list-view, drop-down and popup controls. Each control is a Friend WithEvents field, so any
' method of this partial class that names it in a Handles clause is attached to its events.
' Assigning a new control to such a field detaches those handlers from the old instance and
' reattaches them to the new one.
Imports IPROGetICOpenDialogs.IpProVb

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class dlgCutTube
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds components registered with the designer that need disposal together; it stays Nothing
    ''' until assigned, which is why Dispose tests it before use.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnTriBall As System.Windows.Forms.Button
    Friend WithEvents GridParams As System.Windows.Forms.DataGridView
    Friend WithEvents TabElements As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    ''' <summary>
    ''' The Tee, Flange and Lib controls below form parallel groups: an authored toggle, BOM toggle,
    ''' part-number mode and name combos, part-number and description boxes, and a custom-data grid
    ''' for each tab page.
    ''' </summary>
    Friend WithEvents ToggleAuthoredTee As System.Windows.Forms.CheckBox
    Friend WithEvents ToggleConnectPoints As System.Windows.Forms.CheckBox
    Friend WithEvents GridDataTee As System.Windows.Forms.DataGridView
    Friend WithEvents TabData As System.Windows.Forms.TabControl
    Friend WithEvents TabPageBOM As System.Windows.Forms.TabPage
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents txtDescrTee As System.Windows.Forms.TextBox
    Friend WithEvents txtPNTee As System.Windows.Forms.TextBox
    Friend WithEvents ComboPartNameTee As System.Windows.Forms.ComboBox
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents lblPN As System.Windows.Forms.Label
    Friend WithEvents ComboPNModeTee As System.Windows.Forms.ComboBox
    Friend WithEvents ToggleBOMTee As System.Windows.Forms.CheckBox
    Friend WithEvents TabPageCustom As System.Windows.Forms.TabPage
    Friend WithEvents GridCustomTee As System.Windows.Forms.DataGridView
    Friend WithEvents ComboTypeTee As System.Windows.Forms.ComboBox
    Friend WithEvents ComboMaterialTee As System.Windows.Forms.ComboBox
    Friend WithEvents lblMaterial As System.Windows.Forms.Label
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents lblMeasureNotFoundFlange As System.Windows.Forms.Label
    Friend WithEvents GridDataFlange As System.Windows.Forms.DataGridView
    Friend WithEvents ToggleAuthoredFlange As System.Windows.Forms.CheckBox
    Friend WithEvents OptFlange3 As System.Windows.Forms.RadioButton
    Friend WithEvents OptFlange2 As System.Windows.Forms.RadioButton
    Friend WithEvents OptFlange1 As System.Windows.Forms.RadioButton
    Friend WithEvents ComboTypeFlange As System.Windows.Forms.ComboBox
    Friend WithEvents ComboMaterialFlange As System.Windows.Forms.ComboBox
    Friend WithEvents LblMaterialFlange As System.Windows.Forms.Label
    Friend WithEvents lblTypeFlange As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDescrFlange As System.Windows.Forms.TextBox
    Friend WithEvents txtPNFlange As System.Windows.Forms.TextBox
    Friend WithEvents ComboPartNameFlange As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ComboPNModeFlange As System.Windows.Forms.ComboBox
    Friend WithEvents ToggleBOMFlange As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GridCustomFlange As System.Windows.Forms.DataGridView
    Friend WithEvents lblMeasureNotFoundTee As System.Windows.Forms.Label
    Friend WithEvents OptTee3 As System.Windows.Forms.RadioButton
    Friend WithEvents OptTee2 As System.Windows.Forms.RadioButton
    Friend WithEvents OptTee1 As System.Windows.Forms.RadioButton
    Friend WithEvents ToggleOnlyCut As System.Windows.Forms.CheckBox
    Friend WithEvents UltraTabPageControl3 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents ComboFolder As System.Windows.Forms.ComboBox
    Friend WithEvents TreeFolders As Infragistics.Win.UltraWinTree.UltraTree
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtDescrLib As System.Windows.Forms.TextBox
    Friend WithEvents txtPNLib As System.Windows.Forms.TextBox
    Friend WithEvents ComboPartNameLib As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ComboPNModeLib As System.Windows.Forms.ComboBox
    Friend WithEvents ToggleBOMLib As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents GridCustomLib As System.Windows.Forms.DataGridView
    Friend WithEvents UltraListViewModels As Infragistics.Win.UltraWinListView.UltraListView
    Friend WithEvents ToolView As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripDropDownView As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tsListDetails As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsListIcons As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsListTiles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PopupContainerFolders As Infragistics.Win.Misc.UltraPopupControlContainer
    Friend WithEvents ImageListTree As System.Windows.Forms.ImageList
    Friend WithEvents DropBtnFolders As Infragistics.Win.Misc.UltraDropDownButton
    Friend WithEvents dropBtnModels As Infragistics.Win.Misc.UltraDropDownButton
    Friend WithEvents ComboElement As System.Windows.Forms.ComboBox
    Friend WithEvents PopupContainerModels As Infragistics.Win.Misc.UltraPopupControlContainer
    Friend WithEvents PicPreviewLibrary As System.Windows.Forms.PictureBox
    Friend WithEvents ToggleLinkStatus As System.Windows.Forms.CheckBox
    Friend WithEvents ToggleAuthoredLib As System.Windows.Forms.CheckBox
    Friend WithEvents btnReverse As System.Windows.Forms.Button
    Friend WithEvents txtDist As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label

#Region "Declares"
    ''' <summary>
    ''' Fields declared with Dim at class level are Private, like the ones marked Private here; all
    ''' start at their type defaults (False, 0 or Nothing) until assigned.
    ''' </summary>
    Dim m_bOnInit As Boolean
    Dim m_bAccepted As Boolean
    Dim m_cLibCute As MelneToCutTube
    Dim m_iUnitOfMeasure As Integer
    Private m_bDontUpdate As Boolean
    Private m_strNorma As String
    Private m_strPrevSelectedFile As String
    Dim m_strSelectedFile As String
    Private m_bReverse As Boolean

    ''' <summary>
    ''' SetFocus gives keyboard focus to the window whose handle is passed and returns the handle of
    ''' the window that had focus before, or zero if none did or the call failed; the handle is
    ''' taken as a 32-bit Integer.
    ''' </summary>
    Private Declare Function apiSetFocus Lib "user32" Alias "SetFocus" (ByVal hWnd As Integer) As Integer
    ''' <summary>
    ''' PostMessageA queues the message on the target window's thread and returns at once without
    ''' waiting for it to be handled, with a nonzero result meaning it was queued. The A entry point
    ''' and the default Ansi marshalling of Declare pass the String lParam as a pointer to ANSI
    ''' characters.
    ''' </summary>
    Private Declare Function apiPostMessage Lib "user32" Alias "PostMessageA" (ByVal hWnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As String) As Integer
    ''' <summary>
    ''' Standard Win32 message identifiers for a key being pressed and released; posting a press
    ''' without the matching release can leave the target treating the key as still held down.
    ''' </summary>
    Private Const WM_KEYDOWN As Integer = &H100
    Private Const WM_KEYUP As Integer = &H101

#End Region

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base Form still releases its window handle and child
        ' controls even if disposing the container throws.
        Try
            ' When disposing is False the call comes from the finalizer, where other managed
            ' objects may already be collected, so the container is only released on the explicit
            ' Dispose path.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
