' Exposes shape helpers as methods of a registered COM class. Each method passes its arguments
' straight to a matching pub routine and returns that routine's result unchanged, so the class
' holds no state.
Option Strict Off
Option Explicit On
Imports System.Runtime.InteropServices
<Guid("6924E67F-9586-37CE-AD65-3A326E3745EA")> <ProgId("ICAOCommon.SceneUtils")> _
Public Class SceneUtils

	'Description:  Returns the current shape path for the shape specified by ObjShape

	Public Function GetShapePath(ByRef objShape As Object) As String
		GetShapePath = pubGetShapePath(objShape)
	End Function

    Public Function GetShapeParent(ByRef objShape As Object) As Object
        GetShapeParent = pubGetShapeParent(objShape)
    End Function

	Public Sub DeleteShape(ByRef objShape As Object)

		pubDeleteShape(objShape)

	End Sub

	''' <summary>
	''' Unlike the other wrappers, objShape is passed ByVal here, so the routine it calls cannot
	''' replace the caller's variable.
	''' </summary>
	Public Function GetShapeHistory(ByVal objShape As Object) As Object
		GetShapeHistory = pubGetShapeHistory(objShape)
	End Function

	Public Function IdenticalShapes(ByRef objShape1 As Object, ByRef objShape2 As Object) As Boolean
		IdenticalShapes = pubIdenticalShapes(objShape1, objShape2)
	End Function

	Public Function ShapeOwnFace(ByRef objShape As Object, ByRef objFace As Object) As Boolean
		ShapeOwnFace = pubShapeOwnFace(objShape, objFace)
	End Function

End Class
