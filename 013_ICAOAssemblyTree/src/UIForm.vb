Imports System.Windows.Forms
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.ComponentModel.ComponentResourceManager
Imports DordaTra

Public Class UIForm

#Region "local form data"
  ''Assembly control variables
  Dim intInitializeOutcome As Integer '' used to handle exceptions when initializing the dialog.

  ''Constants to handle exceptions when initializing the dialog.
  Const OUTCOME_OK As Integer = 1
  ''' <summary>
  ''' intInitializeOutcome starts at 0, which is neither constant, until OnFormLoad assigns one of
  ''' them.
  ''' </summary>
  Const OUTCOME_NOT_OK As Integer = 2

#End Region

#Region "Form Events"
  ''Event : UIForm_Activated
  ''This event handles closing of the form.
  ''This procedure is called whenever the UIForm.Activated 
  ''event is fired in response to displaying the dialog.
  Private Sub UIForm_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
    ''Close the form if there was some error or exception after the form is loaded and before it is activated.
    If intInitializeOutcome = OUTCOME_NOT_OK Then
      ' OnFormLoad sets OUTCOME_NOT_OK when no page is open; the form is closed here, once it has
      ' been shown.
      Me.Close()
    End If

  End Sub

  ''Event : UIForm_FormClosed
  ''This event handles storage of Form position.
  ''Procedure is called whenever the UIForm.FormClosed  
  ''event is fired in response to closing the dialog.
  Private Sub UIForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    Dim objICDlgUtils As New ICAOCommon.DialogUtils()

    ''Save the dialog position.
    If intInitializeOutcome = OUTCOME_OK Then
      ' Only a dialog that initialized saves its position, so an aborted open leaves the stored
      ' position unchanged.
      objICDlgUtils.SetStartPosition(ICAOCommon.DialogUtils.ICToolDialogs.ictdGeneric, Me.Left, Me.Top)
    End If
  End Sub

  ''Event : UIForm_Load
  ''This event handles initial loading of the Form.
  ''Procedure is called whenever the UIForm.Load
  ''event is fired in response to initialization of the dialog.
  Private Sub UIForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
    Dim objICDlgUtils As New ICAOCommon.DialogUtils()
    Dim objDlgUtils As New ICAOCommon.ICSystemUtils()
    Dim lngX As Int32
    Dim lngY As Int32

    ''Setup font choice and font category scheme
    objDlgUtils.SetDefaultSystemFont(Me, True)

    ' OnFormLoad must run first because it sets intInitializeOutcome, which is checked on the next
    ' line.
    OnFormLoad()

    ' The stored start position is applied only after a successful initialization.
    If intInitializeOutcome = OUTCOME_OK Then
      objICDlgUtils.GetStartPosition(ICAOCommon.DialogUtils.ICToolDialogs.ictdGeneric, lngX, lngY)
      Me.Top = lngY
      Me.Left = lngX
    End If
  End Sub
#End Region

#Region "Button and Checkbox Event Procedures"
  ''Event : m_btnOK_Click
  ''This is the main event function.
  ''This procedure is called whenever the m_btnOK.Click 
  ''event is fired in response to the m_btnOK button being clicked.
  Private Sub m_btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_btnOK.Click
    ' bDoFullAnalysis is set only by LimitTreeDepth when the levels text is "full-analysis"; that
    ' mode skips writing the file here and goes through DialogUtils instead.
    If Not m_Assembly.bDoFullAnalysis Then
      ''Display Title so that people will know the program is running
      Me.Text = My.Resources.IDS_DG_WINDOW_TITLE_WORKING
      ' Refresh paints the working title before CreateAssembly blocks the UI thread.
      Me.Refresh()

      Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

      ''Create the assembly output
      Call CreateAssembly()

      ''Clear title
      Me.Text = My.Resources.IDS_DG_WINDOW_TITLE
      Me.Refresh()

      Me.Cursor = System.Windows.Forms.Cursors.Default

      ''Display Assembly if option checked
      If m_Assembly.bViewOutput Then
        DisplayAssembly()
      End If
    Else
      Dim dlgHelper As New ICAOCommon.DialogUtils()
      dlgHelper.Page = m_objApp.ActivePage
      dlgHelper.GetCLSID(ICAOCommon.DialogUtils.ICToolDialogs.ictdFineGrid, 321)
    End If

  End Sub

  ''' <summary>
  ''' Click runs after Checked has toggled, so LimitTreeDepth sees the new state.
  ''' </summary>
  Private Sub m_chkLimitDepth_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_chkLimitDepth.Click
    Call LimitTreeDepth()
  End Sub

  Private Sub m_chkDisplayPaths_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_chkDisplayPaths.Click
    If m_chkDisplayPaths.Checked Then
      m_Assembly.bDisplayFullPaths = True
    Else
      m_Assembly.bDisplayFullPaths = False
    End If
  End Sub

  Private Sub m_chkListPartNum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_chkListPartNum.Click
    If m_chkListPartNum.Checked Then
      m_Assembly.bPrintPartNum = True
    Else
      m_Assembly.bPrintPartNum = False
    End If
  End Sub

  Private Sub m_chkShowParts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_chkShowParts.Click
    If m_chkShowParts.Checked Then
      m_Assembly.bListPartsOnly = True
    Else
      m_Assembly.bListPartsOnly = False
    End If
  End Sub

  Private Sub m_chkViewOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_chkViewOutput.Click
    If m_chkViewOutput.Checked Then
      m_Assembly.bViewOutput = True
    Else
      m_Assembly.bViewOutput = False
    End If
  End Sub

  Private Sub m_btnShowPaths_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_btnShowPaths.Click
    Dim sdg As SaveFileDialog = New SaveFileDialog
    Dim strOutputFile As String

    sdg.Filter = My.Resources.IDS_SAVE_DIALOG_FILTER
    sdg.DefaultExt = "*.txt"
    sdg.ShowDialog()
    strOutputFile = sdg.FileName

    ' A cancelled save dialog leaves FileName empty (length 0), so any name shorter than 4
    ' characters falls back to the default under PersonalFolder.
    If Len(strOutputFile) < 4 Then
      Dim utils As New ICAOCommon.AppUtils()
      Dim appframe As New AppFrameworkClass()

      Dim pname As String = appframe.ProductName
      Dim pver As String = appframe.HumanRedableVersion

      strOutputFile = utils.PersonalFolder + "\" + pname + " " + pver + "\Assembly.txt"
      utils = Nothing
    End If
    m_Assembly.strAssemblyFile = strOutputFile
    m_txtOutputFile.Text = strOutputFile
  End Sub

  Private Sub m_btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_btnCancel.Click
    Me.Close()
  End Sub

  Private Sub m_txtLevels_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) _
      Handles m_txtLevels.GotFocus
    m_txtLevels.SelectAll()
  End Sub

  Private Sub m_txtLevels_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) _
   Handles m_txtLevels.LostFocus
    ' Leaving the levels box re-runs validation and updates the depth settings from the new text.
    Call LimitTreeDepth()
  End Sub

#End Region

#Region "Form Functions"
  ''Procedure: DisplayAssembly
  Private Sub DisplayAssembly()
    Try
      ' A failure to start Notepad is reported in a message box, not thrown to the caller.
      System.Diagnostics.Process.Start("notepad.exe", m_Assembly.strAssemblyFile)
    Catch exc As Exception

      ' An error occurred while trying to display the Output file
      MessageBox.Show(exc.Message, My.Resources.IDS_MB_ERROR_TITLE, _
              MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Try
  End Sub

  ''Procedure: ValidateNumberOfLevels
  ''this function checks the number of levels and makes sure that it is a whole number not below zero
  Private Sub ValidateNumberOfLevels()
    Dim dbTemp As Double

    '' validate that the number of levels is a whole number and not negative
    dbTemp = Val(m_txtLevels.Text)
    ' Val yields 0 for text with no leading number, so "sub-part" and "full-analysis" pass both
    ' checks here. "-1.5" fails both and shows two messages.
    If dbTemp < 0 Then
      MessageBox.Show(My.Resources.IDS_MB_ERROR_LEVELS_GT_ZERO, My.Resources.IDS_MB_ERROR_TITLE, _
                      MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      m_txtLevels.Focus()
    End If
    If Int(dbTemp) <> dbTemp Then

      MessageBox.Show(My.Resources.IDS_MB_ERROR_LEVELS_GT_ZERO_2, My.Resources.IDS_MB_ERROR_TITLE, _
                      MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      m_txtLevels.Focus()
    End If
  End Sub

  ''Procedure: OnFormLoad
  ''Initializes the form at start of day
  Private Sub OnFormLoad()
    Dim util As New ICAOCommon.AppUtils()
    Dim strTemp As String
    Dim appframe As AppFrameworkClass

    ''first make sure that there are open pages, if not display message and exit
    If CInt(m_objApp.Pages.Count) = 0 Then
      MessageBox.Show(My.Resources.IDS_MB_NO_OPEN_SCENE, My.Resources.IDS_MB_NO_OPEN_SCENE_TITLE, _
              MessageBoxButtons.OK, MessageBoxIcon.Information)
      intInitializeOutcome = OUTCOME_NOT_OK
      Exit Sub
    End If

    '' Get my documents folder for default save path
    strTemp = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
    ' An empty MyDocuments path falls back to util.Path as the base folder.
    If strTemp <> "" Then
      m_strAppPath = strTemp
    Else
      m_strAppPath = util.Path
    End If

    appframe = New AppFrameworkClass()
    Dim pname As String = appframe.ProductName
    Dim pver As String = appframe.HumanRedableVersion

    ' Default output is <base>\<product> <version>\Assembly.txt, the same layout as the fallback
    ' in m_btnShowPaths_Click.
    m_Assembly.strAssemblyFile = m_strAppPath + "\" + pname + " " + pver + "\Assembly.txt"
    m_txtOutputFile.Text = m_Assembly.strAssemblyFile
    Me.Text = My.Resources.IDS_DG_WINDOW_TITLE
    ' Each checkbox and its m_Assembly flag are set together, because Click handlers fire only on
    ' user clicks, not when Checked is set in code.
    m_chkShowParts.Checked = True
    m_Assembly.bListPartsOnly = True
    m_chkDisplayPaths.Checked = True
    m_Assembly.bDisplayFullPaths = True
    m_chkViewOutput.Checked = True
    m_Assembly.bViewOutput = True

    m_chkLimitDepth.Checked = False
    m_Assembly.bLimitTreeDepth = False
    m_Assembly.bDisplaySubParts = False
    m_Assembly.bDoFullAnalysis = False
    m_Assembly.bPrintPartNum = False
    ' The depth group, text box and label stay disabled until m_chkLimitDepth is checked.
    m_grpTreeDepth.Enabled = False
    m_txtLevels.Enabled = False
    m_lblLevels.Enabled = False

    intInitializeOutcome = OUTCOME_OK
    util = Nothing
  End Sub


  Private Sub LimitTreeDepth()
    Dim bEnable As Boolean
    Dim strLevels As String

    strLevels = m_txtLevels.Text
    ' Both special modes are cleared on every call, so an earlier "sub-part" or "full-analysis"
    ' entry does not persist after the text changes or the box is unchecked.
    m_Assembly.bDisplaySubParts = False
    m_Assembly.bDoFullAnalysis = False

    If m_chkLimitDepth.Checked Then

      ''validate number of levels
      ValidateNumberOfLevels()

      m_Assembly.bLimitTreeDepth = True

      ''figure out whether number of levels is numeric, full-analysis, or sub-part
      If Not IsNumeric(strLevels) Then
        ' The keywords are matched case-insensitively through LCase.
        If LCase(strLevels) = "sub-part" Then
          m_Assembly.bLimitTreeDepth = False
          m_Assembly.bDisplaySubParts = True

        ElseIf LCase(strLevels) = "full-analysis" Then
          m_Assembly.bLimitTreeDepth = False
          m_Assembly.bDisplayFullPaths = False
          m_Assembly.bDoFullAnalysis = True

        Else
          MessageBox.Show(My.Resources.IDS_MB_ERROR_MUST_BE_INTEGER, My.Resources.IDS_MB_ERROR_TITLE, _
                      MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
          m_txtLevels.Focus()
        End If

      Else  '' value is a number, make sure that is a whole number
        Dim dbTemp As Double
        dbTemp = Val(strLevels)
        If Int(dbTemp) <> dbTemp Then
          MessageBox.Show(My.Resources.IDS_MB_ERROR_MUST_BE_INTEGER, My.Resources.IDS_MB_ERROR_TITLE, _
                      MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
          m_txtLevels.Focus()
        Else
          ' dbTemp is already whole here; for example "3" gives a limit of 3.
          m_Assembly.lngTreeDepthLimit = CType(dbTemp, Integer)
        End If
      End If

      bEnable = True
    Else
      m_Assembly.bLimitTreeDepth = False
      bEnable = False
    End If
    ' The enabled state follows the checkbox only, whatever the validation result.
    m_grpTreeDepth.Enabled = bEnable
    m_txtLevels.Enabled = bEnable
    m_lblLevels.Enabled = bEnable

  End Sub

#End Region

End Class
