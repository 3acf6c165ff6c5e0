' ICShape wraps a late-bound shape object and reads its bounding box, transforms, parent, history,
' position and surface finish from it. Assigning Shape caches the shape's bounding box and clears
' the parent and history caches, which are then looked up lazily, once per assigned shape. The
' position and anchor transforms come from Component, which returns the shape's first component of
' a given type and, by default, adds one when there is none. SizeboxToParentTransform instead
' copies the shape's 16-value local-to-parent array into a 4x4 matrix and converts its translation
' units. Shape must be assigned before the bounding box is read, because BoundingBox uses the
' cached object directly.
Option Explicit On

Imports System.Runtime.InteropServices
Imports DordaTra

<Guid("9C9F789B-7DEE-3412-BF11-18939C97CC7D"), ProgId("ICAOCommon.ICShape")> _
Public Class ICShape
	
    Private m_objShape As Object
	Private m_objBoundingBox As Object
	Private m_cSurfaceFinish As ICSurfaceFinish
	Private m_cPosition As ICPosition
	''' <summary>
	''' The two Boolean flags below mark whether a lookup has run, so a lookup that returns Nothing
	''' is still cached rather than repeated on each read.
	''' </summary>
	Private m_objParent As Object
	Private m_objHistory As Object
	Private m_bParentSet As Boolean
	Private m_bHistorySet As Boolean
		
	''' <summary>
	''' Values 1 to 9 are the real indices and every later name is an alias of one of them; 7 to 9
	''' are extents computed from max minus min, not stored values.
	''' </summary>
	Public Enum ICBoundingBoxIndices
		ICMinX = 1
		ICMinY = 2
		ICMinZ = 3
		ICMaxX = 4
		ICMaxY = 5
		ICMaxZ = 6
		ICLength = 7
		ICWidth = 8
		ICHeight = 9
		ICBBI_XMIN = ICMinX
		ICBBIntXmin = ICMinX
		ICBoundingBoxXmin = ICMinX
		ICBoundingBox_XMin = ICMinX
		eBBX1 = ICMinX
		ICBBI_YMIN = ICMinY
		ICBBIntYmin = ICMinY
		ICBoundingBoxYmin = ICMinY
		ICBoundingBox_YMin = ICMinY
		eBBY1 = ICMinY
		ICBBI_ZMIN = ICMinZ
		ICBBIntZmin = ICMinZ
		ICBBI_XMAX = ICMaxX
		ICBBIntXmax = ICMaxX
		ICBoundingBoxXmax = ICMaxX
		ICBoundingBox_XMax = ICMaxX
		eBBX2 = ICMaxX
		ICBBI_YMAX = ICMaxY
		ICBBIntYmax = ICMaxY
		ICBoundingBoxYmax = ICMaxY
		ICBoundingBox_YMax = ICMaxY
		eBBY2 = ICMaxY
		ICBBI_ZMAX = ICMaxZ
		ICBBIntZmax = ICMaxZ
		ICBoundBoxXLen = ICLength
		eyeBBIdxDimensionX = ICLength
		ICBoundBoxYLen = ICWidth
		eyeBBIdxDimensionY = ICWidth
		ICBoundBoxZLen = ICHeight
		eyeBBIdxDimensionZ = ICHeight
	End Enum

	''' <summary>
	''' Component types passed to Component.
	''' </summary>
	Public Enum ICShapeTypes
		ic_Shape_Profile = EyeShapeComponentTypes.eyeProfileComponent
	End Enum

	Public Sub New()
		m_bParentSet = False
		m_bHistorySet = False
	End Sub
		
	Public Property Shape() As Object
        Get

            Shape = m_objShape

        End Get
		Set(ByVal Value As Object)

            m_objShape = Value
            ' The bounding box is captured when Shape is assigned, and every BoundingBox read uses
            ' this object.
            m_objBoundingBox = m_objShape.BoundingBox

            ' Resetting the flags makes Parent and History look up the newly assigned shape
            ' instead of returning the previous shape's results.
            m_bParentSet = False
            m_bHistorySet = False

        End Set
	End Property
	
	Public ReadOnly Property PositionTransform() As ICMatrix4d
		Get
			' Component is called with its default bCanBeCreated, so reading this property adds a
			' type 4 component to the shape when it has none.
			PositionTransform = GetTransformFromComponent(ComponentType:=4)
		End Get
	End Property
		
	Public ReadOnly Property AnchorTransform() As ICMatrix4d
		Get
			' Same path as PositionTransform, with component type 5.
			AnchorTransform = GetTransformFromComponent(ComponentType:=5)
		End Get
	End Property
	
    Public ReadOnly Property SizeboxToParentTransform() As ICMatrix4d
        Get

            Dim dMatrix(15) As Double
            Dim dOut(3, 3) As Double
            Dim icUnitUtilsLocal As New UnitUtils

            ' When no shape is set, the freshly created matrix is returned without SetMatrix being
            ' called.
            SizeboxToParentTransform = New ICMatrix4d

            If (m_objShape IsNot Nothing) Then

                icUnitUtilsLocal.Page = m_objShape.Page

                m_objShape.GetLocalToParentXform(dMatrix)

                'map it to the output
                dOut(0, 0) = dMatrix(0)
                dOut(0, 1) = dMatrix(1)
                dOut(0, 2) = dMatrix(2)
                dOut(0, 3) = dMatrix(3)
                ' The flat array is read row-major, index 4*r+c going to dOut(r, c); for example
                ' dMatrix(6) becomes dOut(1, 2).
                dOut(1, 0) = dMatrix(4)
                dOut(1, 1) = dMatrix(5)
                dOut(1, 2) = dMatrix(6)
                dOut(1, 3) = dMatrix(7)
                dOut(2, 0) = dMatrix(8)
                dOut(2, 1) = dMatrix(9)
                dOut(2, 2) = dMatrix(10)
                dOut(2, 3) = dMatrix(11)
                ' Only elements 12 to 14 are converted from system length units to page units; the
                ' other twelve are copied unchanged, so dOut(3, 3) keeps dMatrix(15) as it is.
                dOut(3, 0) = icUnitUtilsLocal.ConvertUnits(Nothing, dMatrix(12), UnitUtils.ICUnit.UNIT_SYSTEM_LENGTH_UNITS, UnitUtils.ICUnit.UNIT_PAGEUNITS)
                dOut(3, 1) = icUnitUtilsLocal.ConvertUnits(Nothing, dMatrix(13), UnitUtils.ICUnit.UNIT_SYSTEM_LENGTH_UNITS, UnitUtils.ICUnit.UNIT_PAGEUNITS)
                dOut(3, 2) = icUnitUtilsLocal.ConvertUnits(Nothing, dMatrix(14), UnitUtils.ICUnit.UNIT_SYSTEM_LENGTH_UNITS, UnitUtils.ICUnit.UNIT_PAGEUNITS)
                dOut(3, 3) = dMatrix(15)

                Call SizeboxToParentTransform.SetMatrix(dOut)

            End If

        End Get
    End Property
	
	Public ReadOnly Property Parent() As Object
		Get
            If m_bParentSet = False Then
                m_objParent = pubGetShapeParent(m_objShape)
                m_bParentSet = True
            End If
            Parent = m_objParent
		End Get
	End Property
	
	Public ReadOnly Property History() As Object
		Get
			If m_bHistorySet = False Then
				m_objHistory = pubGetShapeHistory(m_objShape)
				m_bHistorySet = True
			End If
			History = m_objHistory
		End Get
	End Property
	
	''' <summary>
	''' As the Default property, a shape can be indexed directly with an ICBoundingBoxIndices value.
	''' There is no Case Else, so an index outside 1 to 9 returns 0. Example: MinX 2 and MaxX 5 give
	''' ICLength 3.
	''' </summary>
	Default Public ReadOnly Property BoundingBox(ByVal lngIndex As ICShape.ICBoundingBoxIndices) As Double
		Get
			Select Case lngIndex
				Case ICBoundingBoxIndices.ICMinX
					BoundingBox = m_objBoundingBox.MinX
				Case ICBoundingBoxIndices.ICMinY
					BoundingBox = m_objBoundingBox.MinY
				Case ICBoundingBoxIndices.ICMinZ
					BoundingBox = m_objBoundingBox.MinZ
				Case ICBoundingBoxIndices.ICMaxX
					BoundingBox = m_objBoundingBox.MaxX
				Case ICBoundingBoxIndices.ICMaxY
					BoundingBox = m_objBoundingBox.MaxY
				Case ICBoundingBoxIndices.ICMaxZ
					BoundingBox = m_objBoundingBox.MaxZ
				Case ICBoundingBoxIndices.ICLength
					BoundingBox = m_objBoundingBox.MaxX - m_objBoundingBox.MinX
				Case ICBoundingBoxIndices.ICWidth
					BoundingBox = m_objBoundingBox.MaxY - m_objBoundingBox.MinY
				Case ICBoundingBoxIndices.ICHeight
					BoundingBox = m_objBoundingBox.MaxZ - m_objBoundingBox.MinZ
			End Select
		End Get
	End Property
	
	Public ReadOnly Property Position() As ICPosition
		Get

            ' The same ICPosition instance is reused and refreshed on every read, so a reference
            ' taken earlier also reflects the latest values.
            If m_cPosition Is Nothing Then
                m_cPosition = New ICPosition
            End If

            m_cPosition.Shape = m_objShape
            m_cPosition.GetAnchorPosition()
            m_cPosition.GetShapePosition()

            Position = m_cPosition

		End Get
	End Property
	
    Public ReadOnly Property SurfaceFinish() As ICSurfaceFinish
        Get

            ' As with Position, one ICSurfaceFinish is kept and reloaded from the current shape on
            ' every read.
            If m_cSurfaceFinish Is Nothing Then
                m_cSurfaceFinish = New ICSurfaceFinish
            End If

            m_cSurfaceFinish.Shape = m_objShape
            m_cSurfaceFinish.GetFinishFromShape(m_objShape)
            SurfaceFinish = m_cSurfaceFinish

        End Get
    End Property

    ''' <summary>
    ''' Returns Item(1) of the shape's collection for lngComponent. An empty collection gets a new
    ''' item when bCanBeCreated is True, and Nothing is returned otherwise; Nothing is also returned
    ''' when no shape is set.
    ''' </summary>
    Public ReadOnly Property Component(ByVal lngComponent As Integer, Optional ByVal bCanBeCreated As Boolean = True) As Object
        Get
        
            If m_objShape IsNot Nothing Then
                If m_objShape.Components(lngComponent).Count > 0 Then
                    Component = m_objShape.Components(lngComponent).Item(1)
                Else
                    If bCanBeCreated Then
                        Component = m_objShape.Components(lngComponent).Add
                    Else
                        Component = Nothing
                    End If
                End If
            Else
                Component = Nothing
            End If

        End Get
    End Property

    ''' <summary>
    ''' Builds a rotation matrix from a component's point, second point and angle. When Component
    ''' returns Nothing, the new matrix is returned without any rotation being set.
    ''' </summary>
    Private Function GetTransformFromComponent(ByVal ComponentType As Integer) As ICMatrix4d

        Dim objComponent As Object
        Dim dValues(6) As Double
        Dim ppt As UnitUtils
        Dim v1 As New ICVector4d
        Dim v2 As New ICVector4d

        GetTransformFromComponent = New ICMatrix4d

        objComponent = Component(ComponentType)

        If objComponent IsNot Nothing Then

            ppt = New UnitUtils

            ppt.Page = m_objShape.Page

            ' Indices 0 to 2 hold the point and 3 to 5 the second point; both are passed on in the
            ' units the component holds.
            dValues(0) = CDbl(objComponent.Variable(EyePositionAndAnchorComponentVariables.CTV_X).Value)
            dValues(1) = CDbl(objComponent.Variable(EyePositionAndAnchorComponentVariables.CTV_Y).Value)
            dValues(2) = CDbl(objComponent.Variable(EyePositionAndAnchorComponentVariables.CTV_Z).Value)
            dValues(3) = CDbl(objComponent.Variable(EyePositionAndAnchorComponentVariables.CTV_VECTOR_POINT_X).Value)
            dValues(4) = CDbl(objComponent.Variable(EyePositionAndAnchorComponentVariables.CTV_VECTOR_POINT_Y).Value)
            dValues(5) = CDbl(objComponent.Variable(EyePositionAndAnchorComponentVariables.CTV_VECTOR_POINT_Z).Value)
            ' Only the angle is converted, from page angle units to degrees, before it is handed
            ' to the matrix.
            dValues(6) = ppt.ConvertUnits(Nothing, CDbl(objComponent.Variable(EyePositionAndAnchorComponentVariables.CTV_ROTATION_ANGLE).Value), UnitUtils.ICUnit.UNIT_PAGEANGLEUNITS, UnitUtils.ICUnit.UNIT_DEGREES)

            v1.SetPosition(dValues(0), dValues(1), dValues(2))
            v2.SetPosition(dValues(3), dValues(4), dValues(5))

            ' v1, v2 and the angle in degrees go to the matrix, which is also this function's
            ' return value.
            Call GetTransformFromComponent.SetRotationFromPointAxisAndAngle(v1, v2, dValues(6))

            ppt = Nothing
            v1 = Nothing
            v2 = Nothing

        End If

    End Function

End Class
