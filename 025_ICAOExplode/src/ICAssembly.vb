Imports DordaTra
Imports ICAOCommon
Imports ICAOCommon.ICSystemUtils
Imports System.Runtime.InteropServices

''' <summary>
''' COM-visible entry point; the fixed Guid and ProgId are how the host finds this class, so
''' changing them breaks registration.
''' </summary>
<Guid("AB8CD5F0-DED9-468C-A866-CE16B6A972A7"), ClassInterface(ClassInterfaceType.None), ProgId("ICAOExplode.ICAssembly")> Public Class ICAssembly
	Sub New()
		' constructor is empty
	End Sub
	''' <summary>
	''' Climbs from the dropped shape toward its assembly. The dialog opens whatever the result,
	''' and boolDropShape records whether a shape was found.
	''' </summary>
	Sub Drop(ByVal CShape As Object, ByVal X As Integer, ByVal Y As Integer)
		'*****For users who run IronCAD without install or patch, 
		'     set the language manually from the Regional and Language option maunually
		SetUiCulture()
		' Get the drop shape
		DropShape = CShape

		' Check the Drop shape's parent if it is not a model that is clicked by user 
		' then check parent is an assembly or not 
		Dim objSceneUtils As New SceneUtils
		Dim objShapeParent As Object
		objForm = New UIForm
		Dim boolCheckParent As Boolean

		' Varible to verify, if drop shape is "IRC_SystemReferenceFrom" or not
		boolCheckParent = True

		' Verify drop shape, Is it eScene , if 
		If CShape.Name = "" Then
			boolDropShape = False
		Else
			Do While boolCheckParent
				objShapeParent = objSceneUtils.GetShapeParent(DropShape)
				' Parents without assembly components are climbed past. The first parent that
				' has one ends the loop, leaving DropShape as its direct child.
				If objShapeParent.Components(EyeShapeComponentTypes.eScene_Assembly).Count = 0 Then
					DropShape = objShapeParent
					boolDropShape = True
				Else
					boolDropShape = False
					Exit Do
				End If
				' The system reference frame is the top of the climb.
				If (DropShape.Type) = EyeShapeTypes.eScene_SystemRef Then
					' Varible to verify, if drop shape is "IRC_SystemReferenceFrom" or not
					boolCheckParent = False
				End If
			Loop
		End If
		' Show the form
		objForm.ShowDialog()
		objForm.Dispose()

		' Destroy the objects
		objShapeParent = Nothing
		objSceneUtils = Nothing
		CShape = Nothing
		' Module references are cleared after the dialog closes so GC.Collect can release the
		' COM objects they held.
		CleanupObjects()
	End Sub
	Private Sub CleanupObjects()
		objApp = Nothing
		objAppScene = Nothing
		objAppPage = Nothing
		DropShape = Nothing
		AnimationShape = Nothing
		AssemblyShape = Nothing
		ViewShape = Nothing
		GC.Collect()
	End Sub
End Class
