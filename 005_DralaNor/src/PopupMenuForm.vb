Imports ICAOCommon

''' <summary>
''' Holds the nominal size menu; each click handler only forwards a number to
''' UIHelper.PopupNominalSizesSet. More... sends -1, which no size item uses, so it stays distinct
''' from every size.
''' </summary>
Friend Class PopupMenuForm
    Inherits System.Windows.Forms.Form
    '*
    '*    Description : Popup Menu form for nominal sizes in dialog UI
    '*
    
  Public Sub mnuMore_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMore.Click
    '*
    '*      Function : Handle the nominal size number
    '*
    UIHelper.PopupNominalSizesSet(-1)

  End Sub
  
  ''' <summary>
  ''' Each size handler passes the number in its item name. There are no items for 7, 9 or 11, so
  ''' this menu never sends those values.
  ''' </summary>
  Public Sub mnuNumber0_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNumber0.Click
    '*
    '*      Function : Handle the nominal size number
    '*
    UIHelper.PopupNominalSizesSet(0)

  End Sub
  Public Sub mnuNumber1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNumber1.Click
    '*
    '*      Function : Handle the nominal size number
    '*
    UIHelper.PopupNominalSizesSet(1)

  End Sub
  Public Sub mnuNumber10_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNumber10.Click
    '*
    '*      Function : Handle the nominal size number
    '*
    UIHelper.PopupNominalSizesSet(10)

  End Sub
  Public Sub mnuNumber12_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNumber12.Click
    '*
    '*      Function : Handle the nominal size number
    '*
    UIHelper.PopupNominalSizesSet(12)

  End Sub
  Public Sub mnuNumber2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNumber2.Click
    '*
    '*      Function : Handle the nominal size number
    '*
    UIHelper.PopupNominalSizesSet(2)

  End Sub
  Public Sub mnuNumber3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNumber3.Click
    '*
    '*      Function : Handle the nominal size number
    '*
    UIHelper.PopupNominalSizesSet(3)

  End Sub
  Public Sub mnuNumber4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNumber4.Click
    '*
    '*      Function : Handle the nominal size number
    '*
    UIHelper.PopupNominalSizesSet(4)

  End Sub
  Public Sub mnuNumber5_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNumber5.Click
    '*
    '*      Function : Handle the nominal size number
    '*
    UIHelper.PopupNominalSizesSet(5)

  End Sub
  Public Sub mnuNumber6_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNumber6.Click
    '*
    '*      Function : Handle the nominal size number
    '*
    UIHelper.PopupNominalSizesSet(6)

  End Sub
  Public Sub mnuNumber8_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNumber8.Click
    '*
    '*      Function : Handle the nominal size number
    '*
    UIHelper.PopupNominalSizesSet(8)

  End Sub
   Private Sub PopupMenuForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
    '*
    '*      Function : Initialize dialog to use current SystemFont
    '*
    Dim iSystemUtils As New ICSystemUtils
    Call iSystemUtils.SetDefaultSystemFont(Me, True)
    iSystemUtils = Nothing

    ' The resource strings overwrite the designer Text values when the form loads, so labels must
    ' be changed in the resources; edits to the designer texts never show.
    mnuNumber0.Text = My.Resources.Resources.IDS_DG_MENU_NO_0
    mnuNumber1.Text = My.Resources.Resources.IDS_DG_MENU_NO_1
    mnuNumber2.Text = My.Resources.Resources.IDS_DG_MENU_NO_2
    mnuNumber3.Text = My.Resources.Resources.IDS_DG_MENU_NO_3
    mnuNumber4.Text = My.Resources.Resources.IDS_DG_MENU_NO_4
    mnuNumber5.Text = My.Resources.Resources.IDS_DG_MENU_NO_5
    mnuNumber6.Text = My.Resources.Resources.IDS_DG_MENU_NO_6
    mnuNumber8.Text = My.Resources.Resources.IDS_DG_MENU_NO_8
    mnuNumber10.Text = My.Resources.Resources.IDS_DG_MENU_NO_10
    mnuNumber12.Text = My.Resources.Resources.IDS_DG_MENU_NO_12
    ' This also replaces the designer's "&More..." text, so the access key comes only from the
    ' resource string.
    mnuMore.Text = My.Resources.Resources.IDS_MORE

  End Sub
         
End Class
