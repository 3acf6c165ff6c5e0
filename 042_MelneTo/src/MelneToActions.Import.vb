Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Drawing
Imports IPROMain
Imports IPROGetICOpenDialogs
Imports ICAOCommon
Imports ICAOCommon.Utils
Imports System.Text.RegularExpressions


Partial Public Class MelneToActions

    'Private variables

    ''' <summary>
    ''' Copies values by parameter name from every master object to every slave object. A parameter
    ''' that has an expression on either side is skipped, so existing relationships are kept. If
    ''' several master objects share a parameter name, the last one in the list wins.
    ''' </summary>
    Private Sub SetParamMasterInElement(ByVal objShapeCurve As Object, ByVal cParMaster As ArrayList, ByVal cParSlave As ArrayList)
        Dim objMasterCurve As Object
        Dim objSlaveCurve As Object

        Dim lNumParams As Integer
        Dim lNumParamsSlave As Integer
        Dim lcount As Integer
        Dim lcount2 As Integer
        Dim lParameterType As Long
        Dim lParameterTypeSlave As Long
        Dim strParameterName As String

        For lcount = 0 To cParMaster.Count - 1
            objMasterCurve = cParMaster.Item(lcount)
            lNumParams = objMasterCurve.NumberOfParameters
            ' Parameter positions start at 1.
            For iCount As Integer = 1 To lNumParams
                lParameterType = objMasterCurve.GetParameterAt(iCount)
                strParameterName = objMasterCurve.ParameterName(lParameterType)


                'If there is a relationship, avoid breaking
                If objMasterCurve.ParameterExpression(lParameterType) = "" Then
                    For lcount2 = 0 To cParSlave.Count - 1
                        objSlaveCurve = cParSlave.Item(lcount2)
                        lNumParamsSlave = objSlaveCurve.NumberOfParameters
                        For iCountSlave As Integer = 1 To lNumParamsSlave
                            lParameterTypeSlave = objSlaveCurve.GetParameterAt(iCountSlave)
                            Dim strSlaveParameterName As String = objSlaveCurve.ParameterName(lParameterTypeSlave)

                            'If there is a relationship, avoid breaking
                            If objSlaveCurve.ParameterExpression(lParameterTypeSlave) = "" Then
                                'Object name is different, but the same parameter required at the object's property page
                                If strSlaveParameterName = strParameterName Then
                                    'Get objMasterCurve.ParameterValue(lParameterType) and apply to lParameterTypeSlave
                                    objSlaveCurve.ParameterValue(lParameterTypeSlave) = objMasterCurve.ParameterValue(lParameterType)
                                End If
                            End If
                        Next
                    Next
                End If
            Next
        Next
    End Sub

    Public Sub ImportCurveElement(ByVal objMasterShape As Object)
        Dim strMyProgDir As String
        Dim strCurveMod As String
        Dim cIZSceneDoc As interop.ValvaVik.IZSceneDoc = Nothing

        ' Any exception ends the import without a message; an element already imported is not
        ' removed.
        Try

            'get the active page for transformation
            m_objPage = objMasterShape.application.activepage

            'Get the current library directory
            strMyProgDir = GetLibraryFolder()

            'Build the model path/file name
            strCurveMod = strMyProgDir & "\_Models\Curve.ics"

            'Check if file exists, if not exit
            If Not File.Exists(strCurveMod) Then
                ' A missing model file ends the import before anything is added to the document.
                Exit Sub
            End If

            'load the document
            cIZSceneDoc = m_cIZBaseApp.ActiveDoc

            'import companent
            m_cIZElement = cIZSceneDoc.ImportModel(strCurveMod, False)

            'Get the new managed object for the imported element
            m_objShape = XformIZElementToTShape(m_objPage, m_cIZElement).instanceshape

            'Transfer data
            'NOTE: Because the imported element has the name of the model in 
            'the directory and our parts will be named different things, this
            'should lessen the chance of mis-naming because the Description 
            'is getting a name already made
            GetData(m_objShape)
            ' Snapshot the numbering and naming fields as read from the imported curve, before
            ' GetData runs on the master.
            Dim strPNSchemaSav As String = m_strPNSchema
            Dim strDescrSchemaSav As String = m_strDescrSchema
            Dim iAutoPartNumberSav As Integer = m_iAutoPartNumber
            Dim iIDTypeSav As Integer = m_iIDType
            Dim strDescrTypeSav As String = m_strDescrType
            Dim iPartNameModeSav As Integer = m_iPartNameMode

            'Transfer data
            GetData(objMasterShape)
            SetData(m_objShape)
            m_strPNSchema = strPNSchemaSav
            m_strDescrSchema = strDescrSchemaSav
            m_iAutoPartNumber = iAutoPartNumberSav
            m_iIDType = iIDTypeSav
            m_strDescrType = strDescrTypeSav
            m_iPartNameMode = iPartNameModeSav
            ' The first SetData wrote the master's data as read; this second pass writes it again
            ' with the curve's own numbering and naming fields put back.
            SetData(m_objShape)

            'Setting hidden parameters
            Dim cParamArrayMaster As New ArrayList
            ' True loads every parameter of the shape, not only the ones shown on a form.
            GetParamsInShape(objMasterShape, cParamArrayMaster, True)
            Dim cParamArraySlave As New ArrayList
            GetParamsInShape(m_objShape, cParamArraySlave, True)

            SetParamMasterInElement(m_objShape, cParamArrayMaster, cParamArraySlave)

            Dim iFinishTable As Integer
            iFinishTable = GetSurfaceFinish(objMasterShape)
            ' A negative value means there is no finish to copy.
            If iFinishTable >= 0 Then
                SetSurfaceFinish(m_objShape, iFinishTable)
            End If

            'Need to do a manual update of shape to force part number relationship to update
            m_objShape.update()

        Catch ex As Exception
        End Try

    End Sub


    Public Sub ImportTeeElement(ByVal objMasterShape As Object, ByVal iTeeType As Integer)
        Dim strMyProgDir As String
        Dim strTeeMod As String
        Dim cIZSceneDoc As interop.ValvaVik.IZSceneDoc

        Try

            'get the active page for transformation
            m_objPage = objMasterShape.application.activepage

            'Get the current library directory
            strMyProgDir = GetLibraryFolder()

            'Build the model path/file name
            Select Case iTeeType
                ' Any type other than 1 uses the plain tee model.
                Case 0
                    strTeeMod = strMyProgDir & "\_Models\Tee.ics"
                Case 1
                    strTeeMod = strMyProgDir & "\_Models\TeeR.ics"
                Case Else
                    strTeeMod = strMyProgDir & "\_Models\Tee.ics"
            End Select

            'Check if file exists, if not exit
            If Not File.Exists(strTeeMod) Then
                Exit Sub
            End If

            'load the document
            cIZSceneDoc = m_cIZBaseApp.ActiveDoc

            'import companent
            m_cIZElement = cIZSceneDoc.ImportModel(strTeeMod, False)

            'Get the new managed object for the imported element
            m_objShape = XformIZElementToTShape(m_objPage, m_cIZElement).instanceshape


            'get the parameter array (filled from GUI)
            'Note that this array is filled with the params on the form in the GUI
            'It should not be used as a list of the parameters in the shape
            'because the parameters on the form may be fewer than the parameters
            'in the shape, this happens for example when the form contains tabs
            'and not all parameters are loaded on the first tab.  GetParamsInShape
            'will always load ALL params in the shape so that they can be queued
            'for update

            'NOTE: At this point GetParamsInShape is needed 
            '      in order to set flags that the param is driven by this element
            m_cParamArray = New ArrayList
            GetParamsInShape(m_objShape, m_cParamArray, True)

            'Transfer data
            GetData(objMasterShape)
            ' Unlike the curve import, the master's data is written once and the imported tee's
            ' numbering fields are not restored.
            SetData(m_objShape)

            'Setting hidden parameters
            Dim cParamArrayMaster As New ArrayList

            GetParamsInShape(objMasterShape, cParamArrayMaster, True)

            SetParamMasterInElement(m_objShape, cParamArrayMaster, m_cParamArray)

            'Need to do a manual update of shape to force part number relationship to update
            m_objShape.update()

        Catch ex As Exception
            DeleteElement()
        End Try

    End Sub


    Public Sub ImportFlangeElement(ByVal objMasterShape As Object, ByVal iFlangeType As Integer)
        Dim strMyProgDir As String
        Dim strFlangeMod As String
        Dim cIZSceneDoc As interop.ValvaVik.IZSceneDoc

        Try

            'get the active page for transformation
            m_objPage = objMasterShape.application.activepage

            'Get the current library directory
            strMyProgDir = GetLibraryFolder()

            'Build the model path/file name
            Select Case iFlangeType
                ' Any type other than 2 or 3, including 0, uses FlangeW.
                Case 1
                    strFlangeMod = strMyProgDir & "\_Models\FlangeW.ics"
                Case 2
                    strFlangeMod = strMyProgDir & "\_Models\FlangeL.ics"
                Case 3
                    strFlangeMod = strMyProgDir & "\_Models\FlangeN.ics"
                Case Else
                    strFlangeMod = strMyProgDir & "\_Models\FlangeW.ics"
            End Select

            'Check if file exists, if not exit
            If Not File.Exists(strFlangeMod) Then
                Exit Sub
            End If

            'load the document
            cIZSceneDoc = m_cIZBaseApp.ActiveDoc

            'import companent
            m_cIZElement = cIZSceneDoc.ImportModel(strFlangeMod, False)

            'Get the new managed object for the imported element
            m_objShape = XformIZElementToTShape(m_objPage, m_cIZElement).instanceshape


            'get the parameter array (filled from GUI)
            'Note that this array is filled with the params on the form in the GUI
            'It should not be used as a list of the parameters in the shape
            'because the parameters on the form may be fewer than the parameters
            'in the shape, this happens for example when the form contains tabs
            'and not all parameters are loaded on the first tab.  GetParamsInShape
            'will always load ALL params in the shape so that they can be queued
            'for update

            'NOTE: At this point GetParamsInShape is needed 
            '      in order to set flags that the param is driven by this element
            m_cParamArray = New ArrayList
            GetParamsInShape(m_objShape, m_cParamArray, True)

            'Transfer data
            GetData(objMasterShape)
            ' The master's numbering and naming data is written as read, with nothing restored
            ' afterwards.
            SetData(m_objShape)

            'Setting hidden parameters
            Dim cParamArrayMaster As New ArrayList

            GetParamsInShape(objMasterShape, cParamArrayMaster, True)

            SetParamMasterInElement(m_objShape, cParamArrayMaster, m_cParamArray)

            'Need to do a manual update of shape to force part number relationship to update
            m_objShape.update()

        Catch ex As Exception
            DeleteElement()
        End Try

    End Sub

    ''' <summary>
    ''' Uses m_objPage as it was last set; this method does not assign it.
    ''' </summary>
    Private Sub ImportTubeElement()
        Dim strMyProgDir As String
        Dim strTubeMod As String
        Dim cIZSceneDoc As interop.ValvaVik.IZSceneDoc

        'Get the current library directory
        strMyProgDir = GetLibraryFolder()

        'Build the model path/file name
        strTubeMod = strMyProgDir & "\_Models\Pipe.ics"

        'Check if file exists, if not exit
        If Not File.Exists(strTubeMod) Then
            Exit Sub
        End If

        'load the document
        cIZSceneDoc = m_cIZBaseApp.ActiveDoc

        'import companent
        m_cIZElement = cIZSceneDoc.ImportModel(strTubeMod, False)

        'Get the new managed object for the imported element
        m_objShape = XformIZElementToTShape(m_objPage, m_cIZElement).instanceshape

    End Sub

    Private Function setPositionOnWire(ByVal cIZWireElm As interop.ValvaVik.IZElement, ByVal objDropHook As Object) As Boolean
        setPositionOnWire = False

        Dim dblPosStart, dblPosEnd As Object

        Try

            ' The application object also serves as the math utility.
            Dim cIZMathUtility As interop.ValvaVik.IZMathUtility = cIZWireElm.Application
            Dim lCount As Integer

            m_iStartWireIndex = -1

            Dim cIZWire As interop.ValvaVik.IZWire = cIZWireElm

            Dim arrCurveIdsObject = cIZWire.GetCurveIds

            ' Only the first straight line in the wire is used; arcs and other curve types before
            ' it are skipped.
            For lCount = 0 To arrCurveIdsObject.length - 1

                Dim z_CurveType As interop.ValvaVik.eZCurve3DType = cIZWire.GetCurveType(arrCurveIdsObject(lCount))

                If z_CurveType = interop.ValvaVik.eZCurve3DType.Z_CURVE3D_LINE Then
                    Call cIZWire.GetLineData(arrCurveIdsObject(lCount), dblPosStart, dblPosEnd)

                    ' This is the position in the curve id array, not the curve id itself.
                    m_iStartWireIndex = lCount
                    Exit For

                End If

            Next

            ' With no straight segment, no tube is imported and the function returns False.
            If m_iStartWireIndex >= 0 Then

                'Getting the rotation values based on the selected wire
                Dim cPointStart As New ICVector4d
                Dim cPointEnd As New ICVector4d
                ' Arguments alternate start and end on each axis: X, then Y, then Z.
                cPointEnd.SetPositionFromPoints(CDbl(dblPosStart(0)), CDbl(dblPosEnd(0)), CDbl(dblPosStart(1)), CDbl(dblPosEnd(1)), CDbl(dblPosStart(2)), CDbl(dblPosEnd(2)))

                Dim iPROUnits As New IPROUnits(cIZWireElm)
                ' Length is taken before Normalize, which would make it 1. A line from (0,0,0) to
                ' (100,0,0) gives 100 system units, converted here to page units.
                m_dblFirstTubeLength = iPROUnits.ConvertUnits(Nothing, cPointEnd.Length(), IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS, IPROUnits.ICUnit.UNIT_PAGEUNITS)
                cPointEnd.Normalize()

                'Getting the translation values based on the selected wire
                cPointStart.SetPosition(CDbl(dblPosStart(0)), CDbl(dblPosStart(1)), CDbl(dblPosStart(2)))

                Dim cZmMatrix As interop.ValvaVik.ZMathMatrix = New interop.ValvaVik.ZMathMatrix
                Dim cIZSceneElement As interop.ValvaVik.IZSceneElement = cIZWireElm
                Dim cIZMMatrix As interop.ValvaVik.IZMathMatrix
                cIZMMatrix = cIZSceneElement.GetTransformToParent

                m_cIZWireElement = cIZWireElm
                Dim dblOrgDirection(2) As Double
                Dim cDblOrigen As interop.ValvaVik.IZMathPoint = cIZMathUtility.CreateMathPoint(dblOrgDirection)
                ' The origin point is created while the array is still all zeros; the same array
                ' then becomes the +Z direction (0, 0, 1).
                dblOrgDirection(2) = 1
                Dim cDblDirectionOrig As interop.ValvaVik.IZMathVector = cIZMathUtility.CreateMathVector(dblOrgDirection)


                Dim dblPosTran(2) As Double
                dblPosTran(0) = cPointStart.X
                dblPosTran(1) = cPointStart.Y
                dblPosTran(2) = cPointStart.Z
                Dim cDblPosIFinal As interop.ValvaVik.IZMathPoint = cIZMathUtility.CreateMathPoint(dblPosTran)

                Dim dblEndDirection(2) As Double
                dblEndDirection(0) = cPointEnd.X
                dblEndDirection(1) = cPointEnd.Y
                dblEndDirection(2) = cPointEnd.Z
                Dim cDblDirFinal As interop.ValvaVik.IZMathVector = cIZMathUtility.CreateMathVector(dblEndDirection)

                'Transformation matrix for position and direction of the element on the wire
                cZmMatrix = cIZMathUtility.CreateMathMatrixTransformPointVectorTo(cDblOrigen, cDblDirectionOrig, cDblPosIFinal, cDblDirFinal)
                'final math matrix, which includes the math matrix of the wire that is defined in the active group
                cZmMatrix.MultiplyBy(cIZMMatrix)

                'get translations and rotations data needed for the element on the wire 
                Dim dblTransX, dblTransY, dblTransZ As Double
                cZmMatrix.GetTranslation(dblTransX, dblTransY, dblTransZ)
                ' The matrix gives translation in system length units, while the shape position is
                ' set in page units.
                Dim dblPageUnitTransX As Double = iPROUnits.ConvertUnits(Nothing, dblTransX, IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS, IPROUnits.ICUnit.UNIT_PAGEUNITS)
                Dim dblPageUnitTransY As Double = iPROUnits.ConvertUnits(Nothing, dblTransY, IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS, IPROUnits.ICUnit.UNIT_PAGEUNITS)
                Dim dblPageUnitTransZ As Double = iPROUnits.ConvertUnits(Nothing, dblTransZ, IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS, IPROUnits.ICUnit.UNIT_PAGEUNITS)

                Dim dblAngle As Double = 0.0
                Dim runningVMVecRot As interop.ValvaVik.IZMathVector = Nothing
                cZmMatrix.GetRotationAngleAxis(dblAngle, runningVMVecRot)
                ' The angle is converted the same way, from system to page angle units.
                Dim dblPageRotation As Double = iPROUnits.ConvertUnits(Nothing, dblAngle, IPROUnits.ICUnit.UNIT_SYSTEM_ANGLE_UNITS, IPROUnits.ICUnit.UNIT_PAGEANGLEUNITS)

                Dim objPrevShape As Object = m_objShape
                ImportTubeElement()
                If m_objShape Is objPrevShape Then
                    Exit Function
                End If

                SetShapePosition(m_objShape, dblPageUnitTransX, dblPageUnitTransY, dblPageUnitTransZ)
                SetShapeRotation(m_objShape, runningVMVecRot.X, runningVMVecRot.Y, runningVMVecRot.Z, dblPageRotation)

                Dim objSize As Object = m_objShape.Components(DordaTra.EyeShapeComponentTypes.triSizeBox).Item(1)
                ' The height is already in page units, converted when the length was read.
                objSize.Variable(DordaTra.EyeSizeboxComponentVariables.triHeight).Value = m_dblFirstTubeLength

                ' Applies the new sizebox height to the shape.
                m_objShape.update()

                setPositionOnWire = True
            End If

        Catch ex As Exception
            ' Any exception is reported only as False.
            setPositionOnWire = False
        End Try

    End Function


End Class
