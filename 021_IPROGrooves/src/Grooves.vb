Imports DordaTra
Imports interop.ValvaVik

''' <summary>
''' The groove engine behind dlgGroove. It keeps the values of a groove (lengths in millimetres, as the
''' standard tables give them) for a cylinder of a part (a feature of the part's history, its axis
''' along Z; a hole when it removes material), and builds the groove in that part as a spin removing
''' material: its section at the end of the cylinder nearest the drop point, or on the counterpart
''' the chamfer a. The values are also kept in the groove's variable component.
''' </summary>
Public Class Grooves

    ''' <summary>The page (scene) of the part, late-bound.</summary>
    Public Property Page As Object
    Public Property IZBaseApp As IZBaseApp
    ''' <summary>True once the grooves exist: Apply then updates them.</summary>
    Public Property OnEdit As Boolean
    Public Property OnCounterPart As Boolean
    Public Property InnerGroove As Boolean
    ''' <summary>The ID of the form in the standard tables.</summary>
    Public Property StandardID As Integer
    Public Property GrooveType As Short
    Public Property GrooveLabel As String = ""
    ''' <summary>Decimals the dialog shows.</summary>
    Public Property Precision As Integer = 2

    Public Property d As Double
    Public Property b As Double
    Public Property c As Double
    Public Property r As Double
    Public Property t As Double
    Public Property t1 As Double
    Public Property a As Double
    Public Property Pitch As Double

    ' The part, the point of the axis at the cylinder's end and the cylinder's radius (page units),
    ' and the direction along Z into the cylinder (1 or -1).
    Private m_objPart As Object
    Private m_dCenter(2) As Double
    Private m_dRadius As Double
    Private m_dDirection As Double
    Private ReadOnly m_colGrooves As New List(Of Object)

    ''' <summary>
    ''' The cylinder the grooves go on, and the drop point along its axis (page units), which picks
    ''' the end. Sets d and InnerGroove.
    ''' </summary>
    Public Sub SetTarget(ByVal objShape As Object, ByVal dDropZ As Double)
        Dim objBox As Object = objShape.BoundingBox
        m_objPart = objShape.Parent
        m_dRadius = (objBox.MaxX - objBox.MinX) / 2
        m_dCenter(0) = (objBox.MinX + objBox.MaxX) / 2
        m_dCenter(1) = (objBox.MinY + objBox.MaxY) / 2
        m_dCenter(2) = objBox.MaxZ
        m_dDirection = -1
        If Math.Abs(dDropZ - objBox.MinZ) < Math.Abs(dDropZ - objBox.MaxZ) Then
            m_dCenter(2) = objBox.MinZ
            m_dDirection = 1
        End If

        d = 2 * m_dRadius * Page.UnitsScale(EyeUnitTypes.eyeUTLength) * 1000
        Dim objSolid As Object = objShape.Components(EyeShapeComponentTypes.eyeComponentSolid)
        InnerGroove = objSolid.Count > 0 AndAlso objSolid.Item(1).Variable(EyeSolidComponentVariables.eShapeOperation).Value = EyeShapeOperationTypes.eyeShapeOperationTypeRemove
    End Sub

    ''' <summary>Builds the groove in the part's history.</summary>
    Public Sub CreateGrooves()
        Dim objHistory As Object = GetComponent(m_objPart, EyeShapeComponentTypes.eyeHistoryComponent)
        Dim objGroove As Object = objHistory.Shapes(EyeShapeTypes.eyeShapeSpinShape).Add
        m_colGrooves.Add(objGroove)
        BuildGroove(objGroove)
        Page.Update()
    End Sub

    ''' <summary>Builds the grooves made by CreateGrooves again from the current values.</summary>
    Public Sub UpdateGroves()
        For Each objGroove As Object In m_colGrooves
            BuildGroove(objGroove)
        Next
        Page.Update()
    End Sub

    Private Sub BuildGroove(ByVal objGroove As Object)
        ' Millimetres to page units.
        Dim dScale As Double = 1 / (1000 * Page.UnitsScale(EyeUnitTypes.eyeUTLength))
        objGroove.Name = GrooveLabel

        ' The values: Variable(1, n) the name, Variable(2, n) the value.
        Dim objVariables As Object = GetComponent(objGroove, EyeShapeComponentTypes.eyeCustomVariableComponent)
        Dim Names() As String = {"StandardID", "GrooveType", "d", "b", "c", "r", "t", "t1", "a", "Pitch"}
        Dim Values() As Object = {StandardID, GrooveType, d, b, c, r, t, t1, a, Pitch}
        For I As Integer = 0 To Names.Length - 1
            objVariables.Variable(1, I + 1).Value = Names(I)
            objVariables.Variable(2, I + 1).Value = Values(I)
        Next

        GetComponent(objGroove, EyeShapeComponentTypes.eyeComponentSolid).Variable(EyeSolidComponentVariables.eShapeOperation).Value = EyeShapeOperationTypes.eyeShapeOperationTypeRemove
        Dim objPosition As Object = GetComponent(objGroove, EyeShapeComponentTypes.eyeComponentPosition)
        objPosition.Variable(EyePositionAndAnchorComponentVariables.ePositionX).Value = m_dCenter(0)
        objPosition.Variable(EyePositionAndAnchorComponentVariables.ePositionY).Value = m_dCenter(1)
        objPosition.Variable(EyePositionAndAnchorComponentVariables.ePositionZ).Value = m_dCenter(2)

        ' The section spun about the axis: X from the axis, Y along it into the cylinder. The
        ' material lies outside an inner groove's radius and inside an outer one's.
        Dim objProfile As Object = GetComponent(objGroove, EyeShapeComponentTypes.eyeProfileComponent).Profile
        Do While objProfile.Components(EyeShapeComponentTypes.eyeComponentPaths).Count > 0
            objProfile.Components(EyeShapeComponentTypes.eyeComponentPaths).Remove(1)
        Loop
        Dim objPath As Object = objProfile.Components(EyeShapeComponentTypes.eyeComponentPaths).Add
        Dim dInto As Double = IIf(InnerGroove, 1, -1)
        Dim dAlong As Double = m_dDirection * dScale
        If OnCounterPart Then
            ' The chamfer a at the edge.
            objPath.SetStartPoint(m_dRadius, 0)
            objPath.AddLineTo(m_dRadius + dInto * a * dScale, 0)
            objPath.AddLineTo(m_dRadius, a * dAlong)
        Else
            ' Depth t and width b, t1 into the end face, the radius r at the bottom on that side.
            objPath.SetStartPoint(m_dRadius, -t1 * dAlong)
            objPath.AddLineTo(m_dRadius + dInto * t * dScale, -t1 * dAlong)
            objPath.AddLineTo(m_dRadius + dInto * t * dScale, b * dAlong)
            objPath.AddLineTo(m_dRadius, b * dAlong)
            If r > 0 Then objPath.AddFilletAt(2, r * dScale)
        End If
        objPath.Closed = True
    End Sub

    ''' <summary>The first component of a type of the shape, added when it has none.</summary>
    Private Function GetComponent(ByVal objShape As Object, ByVal eType As EyeShapeComponentTypes) As Object
        If objShape.Components(eType).Count = 0 Then Return objShape.Components(eType).Add
        Return objShape.Components(eType).Item(1)
    End Function

End Class
