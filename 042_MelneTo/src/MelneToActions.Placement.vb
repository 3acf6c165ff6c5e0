' Imports a model file into the active scene document, places a flange on one segment of a wire,
' and hands both to GARSAVIKPlacePipeAlongWire to build pipes along the wire. The methods share
' state: m_cIZElement and m_objShape hold the imported element and its page shape, m_objPage holds
' the page, and m_cIZWireElement with m_iStartWireIndex pick the wire segment. InsertElement or
' ReplaceElement fills the element, shape and page. PlaceFlangeOnFirstWireTube and
' ConfirmPlacementOnWire then read that state, and ConfirmPlacementOnWire removes both the flange
' and the element once pipes are placed.
Option Strict Off
Option Explicit On

Imports System.Math
Imports MelneTo.Utils
Imports interop.ValvaVik
Imports interop.DordaTra

Imports System.IO


Partial Public Class MelneToActions

    'placing pipes along a wire
    ''' <summary>
    ''' Any failure is swallowed, which leaves the flange where it was.
    ''' </summary>
    Public Sub PlaceFlangeOnFirstWireTube(ByVal cIZElementFlange As IZElement, ByVal dFlangeThickness As Double, ByVal iPoint As Integer)
        'iPoint = 0 - move start point to zero
        'iPoint = 1 - move start point to the end of the wire
        Try
            'move the flange along the wire to position where pipe will be located
            Dim cIZMathUtility As IZMathUtility
            ' The wire's application object also serves as the math utility that builds the
            ' points, vectors and transform below.
            cIZMathUtility = m_cIZWireElement.Application
            Dim cIZWire As IZWire
            cIZWire = m_cIZWireElement
            Dim objIdArray As Object
            objIdArray = cIZWire.GetCurveIds
            Dim cXformMatrix As New ZMathMatrix
            Dim cParentXform As IZMathMatrix
            Dim cIZSceneElement As IZSceneElement
            cIZSceneElement = m_cIZWireElement
            cParentXform = cIZSceneElement.GetTransformToGlobal()
            Dim objFirstStartArray As Object, objFirstEndArray As Object
            ' Only the curve at m_iStartWireIndex is read; its start and end come back as
            ' three-element coordinate arrays.
            cIZWire.GetLineData(objIdArray(m_iStartWireIndex), objFirstStartArray, objFirstEndArray)
            Dim cIcvec4dStart As New ICAOCommon.ICVector4d
            Dim cIcvec4dEnd As New ICAOCommon.ICVector4d
            ' Start and end are interleaved per axis, so the vector runs from start to end: start
            ' (0,0,0) and end (0,0,5) give (0,0,5), length 5 before normalizing.
            cIcvec4dEnd.SetPositionFromPoints(objFirstStartArray(0), objFirstEndArray(0), objFirstStartArray(1), objFirstEndArray(1), objFirstStartArray(2), objFirstEndArray(2))
            Dim cIPROUnits As New IPROUnits(m_cIZWireElement)
            Dim dLen As Double
            dLen = cIPROUnits.ConvertUnits(Nothing, cIcvec4dEnd.Length, IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS, IPROUnits.ICUnit.UNIT_PAGEUNITS)
            cIcvec4dEnd.Normalize()
            Dim dLenThickness As Double
            ' The thickness arrives in page units and is converted to system length units to match
            ' the wire coordinates.
            dLenThickness = cIPROUnits.ConvertUnits(Nothing, dFlangeThickness, IPROUnits.ICUnit.UNIT_PAGEUNITS, IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS)

            ' With iPoint 0 the origin sits at the segment start, pulled back one thickness
            ' against the direction: start (0,0,0), direction (0,0,1) and thickness 2 give
            ' (0,0,-2). Any other value uses the segment end with no offset.
            If iPoint = 0 Then
                cIcvec4dStart.SetPosition(objFirstStartArray(0), objFirstStartArray(1), objFirstStartArray(2))
                cIcvec4dStart.MoveAlongVector(cIcvec4dEnd, -dLenThickness)
            Else
                cIcvec4dStart.SetPosition(objFirstEndArray(0), objFirstEndArray(1), objFirstEndArray(2))

            End If

            ' mpFrom is created while dp is all zeros, and only then does dp(2)=1 make mvFrom the
            ' +Z axis, so these two steps must stay in this order.
            Dim dp(2) As Double
            Dim mpFrom As IZMathPoint
            mpFrom = cIZMathUtility.CreateMathPoint(dp)
            dp(2) = 1
            Dim mvFrom As IZMathVector
            mvFrom = cIZMathUtility.CreateMathVector(dp)
            Dim dpV2(2) As Double
            Dim mpTo As IZMathPoint
            dpV2(0) = cIcvec4dStart.X
            dpV2(1) = cIcvec4dStart.Y
            dpV2(2) = cIcvec4dStart.Z
            mpTo = cIZMathUtility.CreateMathPoint(dpV2)
            Dim mvTo As IZMathVector
            Dim dpV3(2) As Double
            dpV3(0) = cIcvec4dEnd.X
            dpV3(1) = cIcvec4dEnd.Y
            dpV3(2) = cIcvec4dEnd.Z
            mvTo = cIZMathUtility.CreateMathVector(dpV3)

            ' The transform carries the origin and +Z onto the chosen point and the segment
            ' direction, which lines the flange's Z axis up with the wire.
            cXformMatrix = cIZMathUtility.CreateMathMatrixTransformPointVectorTo(mpFrom, mvFrom, mpTo, mvTo)
            ' Multiplying by the wire's global transform moves the result from the wire's frame
            ' into global coordinates.
            cXformMatrix.MultiplyBy(cParentXform)
            Dim xM As Double
            Dim yM As Double
            Dim zM As Double
            ' The translation is read back and converted to page units for positioning the page
            ' shape.
            cXformMatrix.GetTranslation(xM, yM, zM)
            Dim dX As Double = cIPROUnits.ConvertUnits(Nothing, xM, IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS, IPROUnits.ICUnit.UNIT_PAGEUNITS)
            Dim dY As Double = cIPROUnits.ConvertUnits(Nothing, yM, IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS, IPROUnits.ICUnit.UNIT_PAGEUNITS)
            Dim dZ As Double = cIPROUnits.ConvertUnits(Nothing, zM, IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS, IPROUnits.ICUnit.UNIT_PAGEUNITS)
            'rotate flange
            Dim cIZSceneDoc As IZSceneDoc
            Dim dAngle As Double
            Dim cIZVectorZAxis As IZMathVector = Nothing
            cXformMatrix.GetRotationAngleAxis(dAngle, cIZVectorZAxis)
            dAngle = cIPROUnits.ConvertUnits(Nothing, dAngle, IPROUnits.ICUnit.UNIT_SYSTEM_ANGLE_UNITS, IPROUnits.ICUnit.UNIT_PAGEANGLEUNITS)
            Dim cIZSceneElementFlange As IZSceneElement
            cIZSceneElementFlange = cIZElementFlange
            ' The scene flange gets the whole transform, while its page shape is adjusted
            ' separately below.
            cIZSceneElementFlange.SetTransformToParent(cXformMatrix)
            Dim cTShape As Object
            cTShape = XformIZElementToTShape(m_objPage, cIZSceneElementFlange)
            ' At the segment end the shape gets an extra half turn (PI) about the axis selected by
            ' the argument 1.
            If iPoint = 1 Then
                cTShape.instanceshape.rotate(1, PI)
            End If
            ' The position is set after the rotation, so the shape ends at the converted
            ' translation.
            SetShapePosition(cTShape.instanceshape, dX, dY, dZ)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Removal errors are swallowed, but both fields are cleared regardless, so later calls see no
    ''' element even if the removal failed.
    ''' </summary>
    Public Sub DeleteElement()
        Try
            If Not m_cIZElement Is Nothing Then
                m_cIZElement.RemoveEx(False)
            End If
        Catch ex As Exception
        End Try
        m_cIZElement = Nothing
        m_objShape = Nothing

    End Sub
    ''' <summary>
    ''' Exceptions from PlacePipesOnWire are not caught here, and in that case the flange and
    ''' element removals below do not run.
    ''' </summary>
    Public Sub ConfirmPlacementOnWire(ByVal cIZElementFlange As IZElement, ByVal dFlangeThickness As Double, ByVal dCurveRadius As Double, ByVal bConnectPoints As Boolean, ByVal bCreateAssemby As Boolean)
        Dim cIPROPlacePipeAlongWire As New GARSAVIKPlacePipeAlongWire
        If bCreateAssemby Then

            Dim cIZSceneDoc As IZSceneDoc
            cIZSceneDoc = m_cIZBaseApp.ActiveDoc
            Dim cIZAssembly As IZAssembly
            cIZAssembly = cIZSceneDoc.CreateAssembly()
            Dim cIZSceneElement As IZSceneElement
            Dim cIZMathMatrix As IZMathMatrix
            ' The assembly first takes the element's position transform and then adopts the
            ' element, so the element keeps its place in the scene.
            cIZSceneElement = m_cIZElement
            cIZMathMatrix = cIZSceneElement.GetPositionTransform()
            cIZSceneElement = cIZAssembly
            cIZSceneElement.SetPositionTransform(cIZMathMatrix)
            cIZAssembly.AddChild(m_cIZElement)
        End If
        ' The field and the shape's variable are both set to -1 before pipes are placed.
        m_iNumOfDecimals = -1
        ResetNumOfDecimals(m_objShape)
        cIPROPlacePipeAlongWire.PlacePipesOnWire(m_objPage, m_cIZElement, m_cIZWireElement, m_iStartWireIndex, cIZElementFlange, dFlangeThickness, dCurveRadius, bConnectPoints)
        ' Each removal has its own Try, so a failure on the flange still lets the element be
        ' removed.
        Try
            If Not cIZElementFlange Is Nothing Then
                cIZElementFlange.RemoveEx(False)
            End If
        Catch ex As Exception
        End Try
        Try
            If Not m_cIZElement Is Nothing Then
                m_cIZElement.RemoveEx(False)
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Reuses the first variable component (collections here are 1-based) or adds one when none
    ''' exists, then writes -1 to its number variable at index 7.
    ''' </summary>
    Private Sub ResetNumOfDecimals(ByVal objShape As Object)
        Dim objComponentVar As Object
        If objShape.Components(DordaTra.EyeShapeComponentTypes.triVariable).Count = 0 Then
            objComponentVar = objShape.Components(DordaTra.EyeShapeComponentTypes.triVariable).Add
        Else
            objComponentVar = objShape.Components(DordaTra.EyeShapeComponentTypes.triVariable).Item(1)
        End If
        objComponentVar.Variable(DordaTra.EyeVariableComponentVariables.triNumber, 7).Value = -1
    End Sub
    ''' <summary>
    ''' The page is taken from the master shape even when the file is missing. The method returns
    ''' the field rather than the local, so a missing file or a failed import returns whatever
    ''' element was held before.
    ''' </summary>
    Public Function InsertElement(ByVal objMasterShape As Object, ByVal strFileName As String, ByVal bLinked As Boolean) As IZElement
        Dim cIZElement As IZElement = Nothing
        m_objPage = objMasterShape.application.activepage
        If (System.IO.File.Exists(strFileName)) Then
            'put IRONCAD into Silent Mode 
            Dim cZBaseAppSetups As IZBaseAppSetups
            cZBaseAppSetups = m_cIZBaseApp
            ' Silent mode is switched on before the import and is not switched off in this method.
            cZBaseAppSetups.SilentMode = True
            Try
                Dim cIZSceneDoc As IZSceneDoc
                cIZSceneDoc = m_cIZBaseApp.ActiveDoc
                m_cIZElement = cIZSceneDoc.ImportModel(strFileName, bLinked)
                Dim cTShape As Object
                cTShape = XformIZElementToTShape(m_objPage, m_cIZElement)
                m_objShape = cTShape.instanceshape
            Catch ex As Exception
            End Try
        End If
        Return m_cIZElement
    End Function
    ''' <summary>
    ''' Replaces the current element with the file's model and keeps the old position transform. A
    ''' missing file changes nothing except m_objPage.
    ''' </summary>
    Public Function ReplaceElement(ByVal objMasterShape As Object, ByVal strFileName As String, ByVal bLinked As Boolean) As IZElement
        Dim cIZElement As IZElement = Nothing
        m_objPage = objMasterShape.application.activepage
        If (System.IO.File.Exists(strFileName)) Then
            Try
                Dim cIZSceneDoc As IZSceneDoc
                cIZSceneDoc = m_cIZBaseApp.ActiveDoc
                Dim ciSelectionMgr As IZSelectionMgr
                ciSelectionMgr = cIZSceneDoc.SelectionMgr
                If Not ciSelectionMgr Is Nothing Then
                    Dim cIZInteractor As IZInteractor
                    cIZInteractor = ciSelectionMgr.CreateInteractor()
                    If Not cIZInteractor Is Nothing Then
                        ' Start the interactor.
                        cIZInteractor.Start()
                        Call cIZInteractor.Stop()
                        cIZInteractor = Nothing
                    End If
                End If
            Catch ex As Exception
            End Try
            'delete current insertion element
            Try
                Dim cIZSceneElement As IZSceneElement
                Dim cIZMathMatrix As IZMathMatrix
                cIZSceneElement = m_cIZElement
                ' The transform is read before Remove, while the element still exists. If
                ' m_cIZElement is Nothing this throws, the Catch swallows it, and nothing is
                ' inserted.
                cIZMathMatrix = cIZSceneElement.GetPositionTransform()
                m_cIZElement.Remove()
                m_cIZElement = Nothing
                m_objShape = Nothing
                ' InsertElement refills m_cIZElement and m_objShape. If the import fails,
                ' SetPositionTransform throws and the error is swallowed.
                InsertElement(objMasterShape, strFileName, bLinked)
                cIZSceneElement = m_cIZElement
                cIZSceneElement.SetPositionTransform(cIZMathMatrix)
            Catch ex As Exception
            End Try
        End If
        Return m_cIZElement
    End Function
End Class
