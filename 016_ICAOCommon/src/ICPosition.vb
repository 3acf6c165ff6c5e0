' Holds a shape's position and its anchor as public Double fields, copied to and from the position
' and anchor components of a host shape object that is reached by late binding. The position is
' made of coordinates, a rotation axis and angle, and a mirror flag. The Get methods copy
' component variables into the fields and the Set methods write them back. The Inherit methods
' copy fields between instances, so callers usually read, edit the fields, then write. Shape must
' be assigned before any component, transform, rotate or shift call, and Scene, or a page passed
' in the optional argument, is needed for any unit conversion. Option Strict Off is what lets the
' Object members be called late-bound.
Option Strict Off
Option Explicit On

Imports DordaTra
Imports System.Runtime.InteropServices

''' <summary>
''' The fixed GUID and ProgId give COM clients a stable identity for this class; changing either
''' breaks existing registrations.
''' </summary>
<System.Runtime.InteropServices.GuidAttribute("874FF1A4-B9D7-3679-91EE-240F53BDCF7B"), System.Runtime.InteropServices.ProgIdAttribute("ICAOCommon.ICPosition")> _
Public Class ICPosition
	''' <summary>
	''' The host shape that every component read, write, transform, rotate and shift call goes to;
	''' while it is Nothing those calls fail.
	''' </summary>
	Private objPositionShape As Object
	''' <summary>
	''' Passed to pubConvertUnits; any optional objPage argument replaces it, so a page given once
	''' stays in use for later calls.
	''' </summary>
	Private objScene As Object
	''' <summary>
	''' Starts True, and only the two Convert functions flip it; Get, Set, Inherit and transform
	''' calls leave it as it is.
	''' </summary>
	Private bInSceneUnits As Boolean = True

    ''' <summary>
    ''' Only the first three values are distinct; the others are aliases, so Zero(eX) clears all
    ''' three coordinates, not only X, and ic_Pos_And_Ori behaves exactly like ZeroAll.
    ''' </summary>
    Public Enum ICZeroParameters
        ZeroPosition = 1
        ZeroRotation = 2
        ZeroAll = 3
        ICNoRotation = ZeroPosition
        eX = ZeroPosition
        eY = ZeroPosition
        eZ = ZeroPosition
        ic_Pos_And_Ori = ZeroAll
    End Enum

	Public PosX As Double
	Public PosY As Double
	Public PosZ As Double
	
	''' <summary>
	''' Axis components that go with RotAngle; unit conversions change RotAngle but never these
	''' three.
	''' </summary>
	Public RotX As Double
	Public RotY As Double
	Public RotZ As Double
	Public RotAngle As Double
	
	''' <summary>
	''' Read and written only with the position component; the anchor methods have no mirror value.
	''' </summary>
	Public Mirror As Integer
	
	''' <summary>
	''' Anchor values are never unit-converted by this class and are untouched by Zero, Rotate and
	''' Shift.
	''' </summary>
	Public AnchorPosX As Double
	Public AnchorPosY As Double
	Public AnchorPosZ As Double
	
	Public AnchorRotX As Double
	Public AnchorRotY As Double
	Public AnchorRotZ As Double
	Public AnchorRotAngle As Double

	Public Property Scene() As Object
		Get
			Scene = objScene
		End Get
		Set(ByVal Value As Object)
			objScene = Value
			
		End Set
	End Property
	
	Public Property Shape() As Object
		Get
			Shape = objPositionShape
		End Get
		Set(ByVal Value As Object)
			objPositionShape = Value
			
		End Set
	End Property
	
	''' <summary>
	''' Reads the first position component into the position fields as stored, without consulting
	''' bInSceneUnits.
	''' </summary>
	Public Sub GetShapePosition()
		Dim objPosComp As Object
		
		' When the shape has no position component, one is added, so even a read can change the
		' shape; otherwise the first item, index 1, is used.
		If objPositionShape.Components(EyeShapeComponentTypes.IcTypeComponentPosition).Count = 0 Then
			objPosComp = objPositionShape.Components(EyeShapeComponentTypes.IcTypeComponentPosition).Add
		Else
			objPosComp = objPositionShape.Components(EyeShapeComponentTypes.IcTypeComponentPosition).Item(1)
		End If
		
		With objPosComp
			
			PosX = .Variable(EyePositionAndAnchorComponentVariables.IcCompVarXCoordinate).Value
			PosY = .Variable(EyePositionAndAnchorComponentVariables.IcCompVarYCoordinate).Value
			PosZ = .Variable(EyePositionAndAnchorComponentVariables.IcCompVarZCoordinate).Value
			
			RotX = .Variable(EyePositionAndAnchorComponentVariables.IcCompVarXNorm).Value
			RotY = .Variable(EyePositionAndAnchorComponentVariables.IcCompVarYNorm).Value
			RotZ = .Variable(EyePositionAndAnchorComponentVariables.IcCompVarZNorm).Value
			RotAngle = .Variable(EyePositionAndAnchorComponentVariables.IcCompVarAngle).Value
			
			Mirror = .Variable(EyePositionAndAnchorComponentVariables.IcCompVarMirror).Value
			
		End With
		
	End Sub
	
	''' <summary>
	''' Same pattern as GetShapePosition for the anchor component, adding one if none exists; Mirror
	''' is not read.
	''' </summary>
	Public Sub GetAnchorPosition()
		Dim objPosComp As Object
		
		If objPositionShape.Components(EyeShapeComponentTypes.IcTypeComponentAnchor).Count = 0 Then
			objPosComp = objPositionShape.Components(EyeShapeComponentTypes.IcTypeComponentAnchor).Add
		Else
			objPosComp = objPositionShape.Components(EyeShapeComponentTypes.IcTypeComponentAnchor).Item(1)
		End If
		
		With objPosComp
			
			AnchorPosX = .Variable(EyePositionAndAnchorComponentVariables.IcCompVarXCoordinate).Value
			AnchorPosY = .Variable(EyePositionAndAnchorComponentVariables.IcCompVarYCoordinate).Value
			AnchorPosZ = .Variable(EyePositionAndAnchorComponentVariables.IcCompVarZCoordinate).Value
			
			AnchorRotX = .Variable(EyePositionAndAnchorComponentVariables.IcCompVarXNorm).Value
			AnchorRotY = .Variable(EyePositionAndAnchorComponentVariables.IcCompVarYNorm).Value
			AnchorRotZ = .Variable(EyePositionAndAnchorComponentVariables.IcCompVarZNorm).Value
			AnchorRotAngle = .Variable(EyePositionAndAnchorComponentVariables.IcCompVarAngle).Value
			
		End With
	End Sub
	
	''' <summary>
	''' Writes the fields as they stand; no unit conversion is applied and bInSceneUnits is not
	''' consulted, so the caller decides which units are written.
	''' </summary>
	Public Sub SetShapePosition()
		Dim objPosComp As Object
		
		If objPositionShape.Components(EyeShapeComponentTypes.IcTypeComponentPosition).Count = 0 Then
			objPosComp = objPositionShape.Components(EyeShapeComponentTypes.IcTypeComponentPosition).Add
		Else
			objPosComp = objPositionShape.Components(EyeShapeComponentTypes.IcTypeComponentPosition).Item(1)
		End If
		
		With objPosComp
			
			.Variable(EyePositionAndAnchorComponentVariables.IcCompVarXCoordinate).Value = PosX
			.Variable(EyePositionAndAnchorComponentVariables.IcCompVarYCoordinate).Value = PosY
			.Variable(EyePositionAndAnchorComponentVariables.IcCompVarZCoordinate).Value = PosZ
			
			.Variable(EyePositionAndAnchorComponentVariables.IcCompVarXNorm).Value = RotX
			.Variable(EyePositionAndAnchorComponentVariables.IcCompVarYNorm).Value = RotY
			.Variable(EyePositionAndAnchorComponentVariables.IcCompVarZNorm).Value = RotZ
			.Variable(EyePositionAndAnchorComponentVariables.IcCompVarAngle).Value = RotAngle
			
			.Variable(EyePositionAndAnchorComponentVariables.IcCompVarMirror).Value = Mirror
			
		End With
		
	End Sub
	
	''' <summary>
	''' Writes the seven anchor fields to the first anchor component, creating it if needed.
	''' </summary>
	Public Sub SetAnchorPosition()
		Dim objPosComp As Object
		
		If objPositionShape.Components(EyeShapeComponentTypes.IcTypeComponentAnchor).Count = 0 Then
			objPosComp = objPositionShape.Components(EyeShapeComponentTypes.IcTypeComponentAnchor).Add
		Else
			objPosComp = objPositionShape.Components(EyeShapeComponentTypes.IcTypeComponentAnchor).Item(1)
		End If
		
		With objPosComp
			
			.Variable(EyePositionAndAnchorComponentVariables.IcCompVarXCoordinate).Value = AnchorPosX
			.Variable(EyePositionAndAnchorComponentVariables.IcCompVarYCoordinate).Value = AnchorPosY
			.Variable(EyePositionAndAnchorComponentVariables.IcCompVarZCoordinate).Value = AnchorPosZ
			
			.Variable(EyePositionAndAnchorComponentVariables.IcCompVarXNorm).Value = AnchorRotX
			.Variable(EyePositionAndAnchorComponentVariables.IcCompVarYNorm).Value = AnchorRotY
			.Variable(EyePositionAndAnchorComponentVariables.IcCompVarZNorm).Value = AnchorRotZ
			.Variable(EyePositionAndAnchorComponentVariables.IcCompVarAngle).Value = AnchorRotAngle
			
		End With
	End Sub
	
	''' <summary>
	''' Copies the seven position values and Mirror; Shape, Scene and bInSceneUnits are not copied,
	''' so both instances should be in the same unit state.
	''' </summary>
	Public Sub InheritPosition(ByRef cPosition As ICPosition)
		PosX = cPosition.PosX
		PosY = cPosition.PosY
		PosZ = cPosition.PosZ
		
		RotX = cPosition.RotX
		RotY = cPosition.RotY
		RotZ = cPosition.RotZ
		RotAngle = cPosition.RotAngle
		
		Mirror = cPosition.Mirror
	End Sub
	
	Public Sub InheritAnchor(ByRef cPosition As ICPosition)
		AnchorPosX = cPosition.AnchorPosX
		AnchorPosY = cPosition.AnchorPosY
		AnchorPosZ = cPosition.AnchorPosZ
		
		AnchorRotX = cPosition.AnchorRotX
		AnchorRotY = cPosition.AnchorRotY
		AnchorRotZ = cPosition.AnchorRotZ
		AnchorRotAngle = cPosition.AnchorRotAngle
	End Sub
	
	''' <summary>
	''' Same reading as GetShapePosition but from any given shape, leaving Shape unchanged; a
	''' missing position component is added to that shape.
	''' </summary>
	Public Sub GetPositionFromShape(ByRef objShape As Object)
		Dim objPosComp As Object
		
		If objShape.Components(EyeShapeComponentTypes.IcTypeComponentPosition).Count = 0 Then
			objPosComp = objShape.Components(EyeShapeComponentTypes.IcTypeComponentPosition).Add
		Else
			objPosComp = objShape.Components(EyeShapeComponentTypes.IcTypeComponentPosition).Item(1)
		End If
		
		With objPosComp
			
			PosX = .Variable(EyePositionAndAnchorComponentVariables.IcCompVarXCoordinate).Value
			PosY = .Variable(EyePositionAndAnchorComponentVariables.IcCompVarYCoordinate).Value
			PosZ = .Variable(EyePositionAndAnchorComponentVariables.IcCompVarZCoordinate).Value
			
			RotX = .Variable(EyePositionAndAnchorComponentVariables.IcCompVarXNorm).Value
			RotY = .Variable(EyePositionAndAnchorComponentVariables.IcCompVarYNorm).Value
			RotZ = .Variable(EyePositionAndAnchorComponentVariables.IcCompVarZNorm).Value
			RotAngle = .Variable(EyePositionAndAnchorComponentVariables.IcCompVarAngle).Value
			
			Mirror = .Variable(EyePositionAndAnchorComponentVariables.IcCompVarMirror).Value
			
		End With
	End Sub
	
	''' <summary>
	''' Reads the anchor of any given shape without changing Shape; adds an anchor component there
	''' if none exists.
	''' </summary>
	Public Sub GetAnchorFromShape(ByRef objShape As Object)
		Dim objPosComp As Object
		
		If objShape.Components(EyeShapeComponentTypes.IcTypeComponentAnchor).Count = 0 Then
			objPosComp = objShape.Components(EyeShapeComponentTypes.IcTypeComponentAnchor).Add
		Else
			objPosComp = objShape.Components(EyeShapeComponentTypes.IcTypeComponentAnchor).Item(1)
		End If
		
		With objPosComp
			
			AnchorPosX = .Variable(EyePositionAndAnchorComponentVariables.IcCompVarXCoordinate).Value
			AnchorPosY = .Variable(EyePositionAndAnchorComponentVariables.IcCompVarYCoordinate).Value
			AnchorPosZ = .Variable(EyePositionAndAnchorComponentVariables.IcCompVarZCoordinate).Value
			
			AnchorRotX = .Variable(EyePositionAndAnchorComponentVariables.IcCompVarXNorm).Value
			AnchorRotY = .Variable(EyePositionAndAnchorComponentVariables.IcCompVarYNorm).Value
			AnchorRotZ = .Variable(EyePositionAndAnchorComponentVariables.IcCompVarZNorm).Value
			AnchorRotAngle = .Variable(EyePositionAndAnchorComponentVariables.IcCompVarAngle).Value
		End With
	End Sub
	
	''' <summary>
	''' Returns True only when it converted; with no scene, or when already converted, it returns
	''' False and changes nothing, so a second call in a row is harmless.
	''' </summary>
	Public Function ConvertUnitsFromSceneToMetric(Optional ByRef objPage As Object = Nothing) As Boolean
		ConvertUnitsFromSceneToMetric = False
		If Not objPage Is Nothing Then
			objScene = objPage
		End If
		
		If Not objScene Is Nothing Then
			If bInSceneUnits = True Then
				bInSceneUnits = False
				' Coordinates use the code pair 7 to 2 and the angle 8 to 10; the reverse function
				' uses the swapped pairs, so a round trip restores the starting state.
				PosX = pubConvertUnits(objScene, PosX, 7, 2)
				PosY = pubConvertUnits(objScene, PosY, 7, 2)
				PosZ = pubConvertUnits(objScene, PosZ, 7, 2)
				
				RotAngle = pubConvertUnits(objScene, RotAngle, 8, 10)
				
				ConvertUnitsFromSceneToMetric = True
			End If
		End If
	End Function
	
	''' <summary>
	''' Mirror image of ConvertUnitsFromSceneToMetric: it acts only when the flag is False, and
	''' returns True only then.
	''' </summary>
	Public Function ConvertUnitsFromMetricToScene(Optional ByRef objPage As Object = Nothing) As Boolean
		ConvertUnitsFromMetricToScene = False
		
		If Not objPage Is Nothing Then
			objScene = objPage
		End If
		
		If Not objScene Is Nothing Then
			If bInSceneUnits = False Then
				bInSceneUnits = True
				PosX = pubConvertUnits(objScene, PosX, 2, 7)
				PosY = pubConvertUnits(objScene, PosY, 2, 7)
				PosZ = pubConvertUnits(objScene, PosZ, 2, 7)
				
				RotAngle = pubConvertUnits(objScene, RotAngle, 10, 8)
				
				ConvertUnitsFromMetricToScene = True
			End If
		End If
	End Function
	
	''' <summary>
	''' Sends the position fields through GetPtTransformUp, which starts with the same 7 to 2
	''' conversion as ConvertUnitsFromSceneToMetric, so the fields should be in scene units
	''' (bInSceneUnits True); with no scene the values come back unchanged.
	''' </summary>
	Public Sub TransformPositionUp(Optional ByRef objPage As Object = Nothing)
		
		Dim dblArray(7) As Double
		
		If Not objPage Is Nothing Then
			objScene = objPage
		End If
		
		' Index 0 is unused; elements 1 to 7 go ByRef so the results can be copied back into the
		' fields.
		dblArray(1) = PosX
		dblArray(2) = PosY
		dblArray(3) = PosZ
		
		dblArray(4) = RotX
		dblArray(5) = RotY
		dblArray(6) = RotZ
		dblArray(7) = RotAngle
		
		GetPtTransformUp(dblArray(1), dblArray(2), dblArray(3), dblArray(4), dblArray(5), dblArray(6), dblArray(7))
		
		PosX = dblArray(1)
		PosY = dblArray(2)
		PosZ = dblArray(3)
		
		RotX = dblArray(4)
		RotY = dblArray(5)
		RotZ = dblArray(6)
		RotAngle = dblArray(7)
		
	End Sub
	
	''' <summary>
	''' Converts the coordinates and angle, lets the host shape transform them upward, then converts
	''' back, so callers see the same units in and out; when objScene is Nothing the arguments are
	''' left unchanged.
	''' </summary>
	Public Overloads Sub GetPtTransformUp(ByRef dblX As Double, ByRef dblY As Double, ByRef dblZ As Double, Optional ByRef dblRotX As Double = 0, Optional ByRef dblRotY As Double = 0, Optional ByRef dblRotZ As Double = 0, Optional ByRef dblRotAngle As Double = 0)

		If Not objScene Is Nothing Then
            dblX = pubConvertUnits(objScene, dblX, 7, 2)
            dblY = pubConvertUnits(objScene, dblY, 7, 2)
            dblZ = pubConvertUnits(objScene, dblZ, 7, 2)

            dblRotAngle = pubConvertUnits(objScene, dblRotAngle, 8, 10)

			' Only the angle and coordinates were converted; the axis components reach the host as
			' given.
			objPositionShape.GetPointTransformUp(dblX, dblY, dblZ, dblRotX, dblRotY, dblRotZ, dblRotAngle)

            dblX = pubConvertUnits(objScene, dblX, 2, 7)
            dblY = pubConvertUnits(objScene, dblY, 2, 7)
            dblZ = pubConvertUnits(objScene, dblZ, 2, 7)

            dblRotAngle = pubConvertUnits(objScene, dblRotAngle, 10, 8)
		End If

	End Sub
	
    ''' <summary>
    ''' Same conversion sandwich as GetPtTransformUp, with objChild passed through so the host
    ''' transforms down into that child.
    ''' </summary>
    Public Overloads Sub GetPtTransformDown(ByRef objChild As Object, ByRef dblX As Double, ByRef dblY As Double, ByRef dblZ As Double, Optional ByRef dblRotX As Double = 0, Optional ByRef dblRotY As Double = 0, Optional ByRef dblRotZ As Double = 0, Optional ByRef dblRotAngle As Double = 0)

		If Not objScene Is Nothing Then
            dblX = pubConvertUnits(objScene, dblX, 7, 2)
            dblY = pubConvertUnits(objScene, dblY, 7, 2)
            dblZ = pubConvertUnits(objScene, dblZ, 7, 2)
			
            dblRotAngle = pubConvertUnits(objScene, dblRotAngle, 8, 10)
			
			objPositionShape.GetPointTransformDown(objChild, dblX, dblY, dblZ, dblRotX, dblRotY, dblRotZ, dblRotAngle)
			
            dblX = pubConvertUnits(objScene, dblX, 2, 7)
            dblY = pubConvertUnits(objScene, dblY, 2, 7)
            dblZ = pubConvertUnits(objScene, dblZ, 2, 7)
			
            dblRotAngle = pubConvertUnits(objScene, dblRotAngle, 10, 8)
			
		End If
	End Sub
	
	''' <summary>
	''' Takes the position, given in the parent of the shape, up through each parent to the scene.
	''' Like GetPtTransformUp's call to the host, the values are metric.
	''' </summary>
	Public Sub GetWorldPosition()
		' The fields are relative to the shape's parent, so the walk starts at the parent rather
		' than at the shape.
		Dim objParent As Object = pubGetShapeParent(objPositionShape)

		' Trace for shape S under B under A under a top shape R: B has a parent, so B transforms
		' up; A has a parent, so A transforms up; R has none and the loop stops, so R's own
		' transform is not applied.
		Do While objParent IsNot Nothing AndAlso pubGetShapeParent(objParent) IsNot Nothing
			' Each call updates the seven fields in place through ByRef; Mirror is not passed.
			objParent.GetPointTransformUp(PosX, PosY, PosZ, RotX, RotY, RotZ, RotAngle)
			objParent = pubGetShapeParent(objParent)
		Loop
	End Sub

	''' <summary>
	''' The reverse of GetWorldPosition for objParent: a position in the scene is taken down from
	''' the scene through each shape above objParent to objParent, so it can be the position of a
	''' child of objParent.
	''' </summary>
	Public Sub GetPositionFromWoldToParent(ByRef objParent As Object)
		' Built top-down: each shape is inserted at the front, so the shape nearest the top ends
		' up first.
		Dim objPath As New List(Of Object)
		Dim objShape As Object = objParent

		' Trace for objParent = B under A under R: B is inserted, then A at the front giving [A,
		' B]; R has no parent, so it is not added.
		Do While objShape IsNot Nothing AndAlso pubGetShapeParent(objShape) IsNot Nothing
			objPath.Insert(0, objShape)
			objShape = pubGetShapeParent(objShape)
		Loop

		For Each objShape In objPath
			' Each step asks a shape's parent to take the position down into that shape, so for
			' [A, B] R transforms into A, then A into B.
			pubGetShapeParent(objShape).GetPointTransformDown(objShape, PosX, PosY, PosZ, RotX, RotY, RotZ, RotAngle)
		Next objShape
	End Sub

	''' <summary>
	''' After the host rotates the shape, the fields are re-read from the shape, overwriting any
	''' unsaved edits to the position fields and Mirror.
	''' </summary>
	Public Sub Rotate(ByVal lngAxis As Integer, ByVal dblAngle As Double)
		objPositionShape.Rotate(lngAxis, dblAngle)
		
		GetShapePosition()
	End Sub
	
	''' <summary>
	''' Like Rotate, it re-reads the position fields after the host shift; bUseParent is only passed
	''' through.
	''' </summary>
	Public Sub Shift(ByVal dblX As Double, ByVal dblY As Double, ByVal dblZ As Double, Optional ByVal bUseParent As Boolean = False)
		objPositionShape.Shift(dblX, dblY, dblZ, bUseParent)
		GetShapePosition()
	End Sub
	
	''' <summary>
	''' Pass-through to the host; the class fields are not read or changed.
	''' </summary>
	Public Sub GetNormal(ByRef dblX As Double, ByRef dblY As Double, ByRef dblZ As Double)
		objPositionShape.GetNormal(dblX, dblY, dblZ)
	End Sub
	
	''' <summary>
	''' Any value other than 1, 2 or 3 matches no case and changes nothing; only ZeroAll also clears
	''' Mirror.
	''' </summary>
	Public Sub Zero(ByRef Parameter As ICZeroParameters)
		
		Select Case Parameter
			Case ICZeroParameters.ZeroPosition
				PosX = 0
				PosY = 0
				PosZ = 0
				
			Case ICZeroParameters.ZeroRotation
				RotX = 0
				RotY = 0
				RotZ = 0
				RotAngle = 0
				
			Case ICZeroParameters.ZeroAll
				PosX = 0
				PosY = 0
				PosZ = 0
				
				RotX = 0
				RotY = 0
				RotZ = 0
				RotAngle = 0
				Mirror = 0
		End Select
		
	End Sub
	
	''' <summary>
	''' Ties the anchor coordinates to fractions of the size box, then shifts the shape by how far
	''' the anchor moved; the class fields are not updated.
	''' </summary>
	Public Sub ResetAnchor(ByVal dblLengthRatio As Double, ByVal dblWidthRatio As Double, ByVal dblHeightRatio As Double, ByVal bNormalize As Boolean, Optional ByRef objPage As Object = Nothing)
		Dim objPosComp As Object
		Dim dblX As Double
		Dim dblY As Double
		Dim dblZ As Double
		Dim dblX2 As Double
		Dim dblY2 As Double
		Dim dblZ2 As Double

        ' Errors from ResetSizeBox are ignored so that the anchor reset still runs.
        Try
            'Reset SizeBox
            objPositionShape.ResetSizeBox()
        Catch ex As Exception
        End Try

        'Rotate Anchor in X axis pos to Default
        If bNormalize Then
            objPositionShape.RealignAnchor()
        End If

        'Get Shape Position
        If Not objPage Is Nothing Then
            ' Set before the conversions below, which use objScene.
            objScene = objPage
        End If
		
		If objPositionShape.Components(EyeShapeComponentTypes.IcTypeComponentAnchor).Count = 0 Then
			objPosComp = objPositionShape.Components(EyeShapeComponentTypes.IcTypeComponentAnchor).Add
		Else
			objPosComp = objPositionShape.Components(EyeShapeComponentTypes.IcTypeComponentAnchor).Item(1)
		End If
		
		' Makes sure a position component exists; the item returned is not kept.
		If objPositionShape.Components(EyeShapeComponentTypes.IcTypeComponentPosition).Count = 0 Then
			objPositionShape.Components(EyeShapeComponentTypes.IcTypeComponentPosition).Add()
		Else
			objPositionShape.Components(EyeShapeComponentTypes.IcTypeComponentPosition).Item(1)
		End If
		
		'Get the current Anchor Coordinates
		dblX = objPosComp.Variable(EyePositionAndAnchorComponentVariables.IcCompVarXCoordinate).Value
		dblY = objPosComp.Variable(EyePositionAndAnchorComponentVariables.IcCompVarYCoordinate).Value
		dblZ = objPosComp.Variable(EyePositionAndAnchorComponentVariables.IcCompVarZCoordinate).Value
		
		' Each ratio is turned into text in the current culture's number format, e.g. 0.5 gives
		' "(Sizebox\Length * 0.5)" when the decimal separator is a period.
		objPosComp.Variable(EyePositionAndAnchorComponentVariables.IcCompVarXCoordinate).Expression = "(Sizebox\Length * " & dblLengthRatio & ")"
		objPosComp.Variable(EyePositionAndAnchorComponentVariables.IcCompVarYCoordinate).Expression = "(Sizebox\Width * " & dblWidthRatio & ")"
		objPosComp.Variable(EyePositionAndAnchorComponentVariables.IcCompVarZCoordinate).Expression = "(Sizebox\Height * " & dblHeightRatio & ")"
		
		'Get the current Anchor Coordinates
		dblX2 = objPosComp.Variable(EyePositionAndAnchorComponentVariables.IcCompVarXCoordinate).Value
		' Reading Value after setting Expression yields the newly evaluated anchor coordinates.
		dblY2 = objPosComp.Variable(EyePositionAndAnchorComponentVariables.IcCompVarYCoordinate).Value
		dblZ2 = objPosComp.Variable(EyePositionAndAnchorComponentVariables.IcCompVarZCoordinate).Value
		
		' Example: old anchor X 10, Length 40, ratio 0.5 gives new X 20, so the shift in X is 10.
		dblX = dblX2 - dblX
		dblY = dblY2 - dblY
		dblZ = dblZ2 - dblZ
		
		' The deltas get the same 7 to 2 conversion used for scene-to-metric before being passed
		' to the host Shift.
		dblX = pubConvertUnits(objScene, dblX, 7, 2)
		dblY = pubConvertUnits(objScene, dblY, 7, 2)
		dblZ = pubConvertUnits(objScene, dblZ, 7, 2)
		
		' Calls the host Shift directly, so unlike this class's Shift method the position fields
		' are not refreshed afterward.
		objPositionShape.Shift(dblX, dblY, dblZ)
		
	End Sub
End Class
