''' <summary>
''' Form whose events all go to the Scene module. Loading calls Scene.SetTreeView; selecting an item
''' in either list and clicking a tree node each call the matching Scene handler; OK closes the
''' form.
''' </summary>
Friend Class frmScene
	Inherits System.Windows.Forms.Form
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		Me.Close()
	End Sub
	
	Private Sub frmScene_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Scene.SetTreeView()
	End Sub
	
	Private Sub frmScene_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
	End Sub
	
	''' <summary>
	''' SelectedIndexChanged also fires when code changes the selection, not only on user clicks.
	''' </summary>
	Private Sub lstComponents_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstComponents.SelectedIndexChanged
		Scene.OnComponentClick()
	End Sub
	
	Private Sub lstVariables_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstVariables.SelectedIndexChanged
        Scene.OnVariableClick()
	End Sub
	
	''' <summary>
	''' NodeMouseClick fires only for mouse clicks, so moving through the tree with the keyboard
	''' does not reach Scene.OnNodeClick.
	''' </summary>
	Private Sub TreeView_NodeMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TreeView.NodeMouseClick
        Scene.OnNodeClick(e.Node)
	End Sub
End Class
