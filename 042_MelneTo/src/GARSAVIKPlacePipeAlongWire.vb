''' <summary>
''' Lays copies of a tube element along the straight and fillet segments of a wire, puts bend
''' (curve) elements at the corners, and, when a flange element is given, places pairs of flanges
''' where a tube meets a bend. PlacePipesOnWire stores its inputs in fields. ElaborateWire then
''' turns the wire's curves into an ordered ConduitElement list of trimmed lines and inserted bends.
''' A loop hands each entry, with its neighbours, to PlaceTube or PlaceCurve. Each placer returns
''' the element it placed last, and the next placer connects to that element when connecting is
''' requested. The fields holding the last tube, its shape and the cached curve are rewritten as
''' placement goes on, so the list must be handled in order.
''' </summary>
Public Class GARSAVIKPlacePipeAlongWire
    ''' <summary>
    ''' Page passed to the shape helpers; it is refreshed after each tube and curve update.
    ''' </summary>
    Private m_objPage As Object
    ''' <summary>
    ''' Wire whose transform to global and unit settings are used by every placement step.
    ''' </summary>
    Private m_cIZWireElm As interop.ValvaVik.IZElement
    ''' <summary>
    ''' Most recently placed tube. Each new tube is copied from it, and its parent decides whether
    ''' new elements join an assembly. It starts as the tube passed in.
    ''' </summary>
    Private m_cIZElementLastTube As interop.ValvaVik.IZElement
    ''' <summary>
    ''' Shape of the most recent tube; it is handed to the library import when the first curve is
    ''' created.
    ''' </summary>
    Private m_objShapeLastTube As Object
    ''' <summary>
    ''' Curve element kept after the first import; every later curve is a copy of it.
    ''' </summary>
    Private m_cIZElementCurve As interop.ValvaVik.IZElement
    ''' <summary>
    ''' Flange element to copy. When it is Nothing, no flanges are placed and tube lengths are not
    ''' reduced for them.
    ''' </summary>
    Private m_cIZElementFlange As interop.ValvaVik.IZElement
    ''' <summary>
    ''' Flange thickness in page units. Each flange pair takes two thicknesses off the tube end it
    ''' sits on.
    ''' </summary>
    Private m_dblFlangeThickness As Double
    ''' <summary>
    ''' Bend radius in page units. It is used to trim lines at corners and as the radius of the
    ''' bends inserted between adjacent lines.
    ''' </summary>
    Private m_dblCurveRadius As Double
    ''' <summary>
    ''' When True, each placed element is joined to the one before it through attach points.
    ''' </summary>
    Private m_bConnectPoints As Boolean
    ''' <summary>
    ''' Copied from the source tube's IncludedInBOM and applied to every curve; it stays False if
    ''' that read fails.
    ''' </summary>
    Private m_bAddToBom As Boolean
    ''' <summary>
    ''' Segments built by ElaborateWire, in placement order; neighbours are looked up by index in
    ''' this array.
    ''' </summary>
    Private m_cConduitElements() As ConduitElement

    ''' <summary>
    ''' One segment of the wire. Type 0 is a straight run that gets Direction, Length, PointStart
    ''' and PointEnd. Type 1 is a bend that gets only Radius, Angle and PointStart. Points are in
    ''' wire coordinates and system length units; Length and Radius are in page units.
    ''' </summary>
    Private Class ConduitElement
        ''' <summary>
        ''' Only 0 is treated as a line by PlacePipesOnWire; any other value goes to PlaceCurve.
        ''' ElaborateWire only writes 0 or 1.
        ''' </summary>
        Public Property Type() As Integer
            Get
                Return m_iType
            End Get
            Set(ByVal value As Integer)
                m_iType = value
            End Set
        End Property
        ''' <summary>
        ''' For a tube placed after a flanged bend, PlaceTube moves this point forward by editing
        ''' the point object in place, so the stored entry changes too.
        ''' </summary>
        Public Property PointStart() As interop.ValvaVik.IZMathPoint
            Get
                Return m_cStart
            End Get
            Set(ByVal value As interop.ValvaVik.IZMathPoint)
                m_cStart = value
            End Set
        End Property
        Public Property PointEnd() As interop.ValvaVik.IZMathPoint
            Get
                Return m_cEnd
            End Get
            Set(ByVal value As interop.ValvaVik.IZMathPoint)
                m_cEnd = value
            End Set
        End Property
        Public Property Direction() As interop.ValvaVik.IZMathVector
            Get
                Return m_cDir
            End Get
            Set(ByVal value As interop.ValvaVik.IZMathVector)
                m_cDir = value
            End Set
        End Property
        ''' <summary>
        ''' Length in page units, already reduced by the corner trims at either end.
        ''' </summary>
        Public Property Length() As Double
            Get
                Return m_dLength
            End Get
            Set(ByVal value As Double)
                m_dLength = value
            End Set
        End Property
        ''' <summary>
        ''' For bends, either the fillet radius converted to page units or m_dblCurveRadius.
        ''' </summary>
        Public Property Radius() As Double
            Get
                Return m_dRadius
            End Get
            Set(ByVal value As Double)
                m_dRadius = value
            End Set
        End Property
        ''' <summary>
        ''' Angle in degrees between the two adjacent line directions, as returned by AngleBetween.
        ''' </summary>
        Public Property Angle() As Double
            Get
                Return m_dAngle
            End Get
            Set(ByVal value As Double)
                m_dAngle = value
            End Set
        End Property
        Private m_iType As Integer
        Private m_cStart As interop.ValvaVik.IZMathPoint
        Private m_cEnd As interop.ValvaVik.IZMathPoint
        Private m_cDir As interop.ValvaVik.IZMathVector
        Private m_dLength As Double
        Private m_dRadius As Double
        Private m_dAngle As Double
    End Class

    ''' <summary>
    ''' Entry point. iStartWireIndex is the first wire curve to use. dFlangeThickness and
    ''' dCurveRadius are used as page units. bConnect turns on attach-point connections. All
    ''' exceptions are swallowed, so a failure ends placement silently.
    ''' </summary>
    Public Sub PlacePipesOnWire(ByVal objPage As Object, ByVal cIZTubeElement As interop.ValvaVik.IZElement, ByVal cIZWireElm As interop.ValvaVik.IZElement, ByVal iStartWireIndex As Integer, ByVal cIZFlangeElement As interop.ValvaVik.IZElement, ByVal dFlangeThickness As Double, ByVal dCurveRadius As Double, ByVal bConnect As Boolean)
        m_bConnectPoints = bConnect
        Try
            m_objPage = objPage
            ' IncludedInBOM is read in its own Try so that a tube which cannot be read as a part
            ' is still placed, with BOM inclusion left False.
            Try
                Dim objPart As interop.ValvaVik.IZPart = cIZTubeElement
                m_bAddToBom = objPart.IncludedInBOM
            Catch ex As Exception
            End Try
            m_cIZWireElm = cIZWireElm
            Dim cWire As interop.ValvaVik.IZWire = cIZWireElm
            Dim cMxIdentity As New interop.ValvaVik.ZMathMatrix
            Dim cTargetSE As interop.ValvaVik.IZSceneElement = cIZWireElm
            'Copy the tube, place it over the wire start
            'Get transformation considering the relation between target group and original group
            m_cIZElementLastTube = cIZTubeElement
            ' The original tube is converted to its page shape only to give m_objShapeLastTube a
            ' value before any copy is made. The original itself is not repositioned.
            Dim cNewTube = Utils.XformIZElementToTShape(objPage, cIZTubeElement)
            m_objShapeLastTube = cNewTube.instanceshape
            'Retrieving the flange element to be used
            m_cIZElementFlange = cIZFlangeElement
            ' Thickness and radius must be stored before ElaborateWire runs, because it reads
            ' m_dblCurveRadius to trim lines at corners.
            m_dblFlangeThickness = dFlangeThickness
            m_dblCurveRadius = dCurveRadius
            Dim cIZLastPlacedElm As interop.ValvaVik.IZElement = Nothing
            ' If no curve yields an entry, the array is Nothing, reading Length raises, and the
            ' outer Catch ends the call with nothing placed.
            m_cConduitElements = ElaborateWire(cIZWireElm, iStartWireIndex)
            For i As Integer = 0 To m_cConduitElements.Length - 1
                Try
                    Dim cCurrentConduitElement As ConduitElement = m_cConduitElements(i)
                    Dim cCurrentConduitElementNext As ConduitElement = Nothing
                    Dim cCurrentConduitElementPrec As ConduitElement = Nothing
                    ' The first entry has no predecessor and the last has no successor. Those
                    ' neighbours stay Nothing, and the placers test for that before using them.
                    If i > 0 Then
                        cCurrentConduitElementPrec = m_cConduitElements(i - 1)
                    End If
                    If i < (m_cConduitElements.Length - 1) Then
                        cCurrentConduitElementNext = m_cConduitElements(i + 1)
                    End If
                    ' Type 0 entries become tube copies; everything else becomes a bend.
                    If cCurrentConduitElement.Type = 0 Then 'Line
                        ' The returned element becomes the connection target for the next entry. A
                        ' placer that fails internally returns Nothing, which is passed on as the
                        ' target.
                        cIZLastPlacedElm = PlaceTube(cCurrentConduitElement, cCurrentConduitElementPrec, cCurrentConduitElementNext, cIZLastPlacedElm)
                    Else 'Curve
                        cIZLastPlacedElm = PlaceCurve(cCurrentConduitElement, cCurrentConduitElementPrec, cCurrentConduitElementNext, cIZLastPlacedElm)
                    End If
                Catch ex As Exception

                End Try
            Next
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Walks the wire's curves from iStartIndex and builds the segment list. Straight lines are
    ''' trimmed back from sharp corners, and a bend entry is inserted after each trimmed line.
    ''' Fillet curves are turned into bend entries of their own. Each curve is handled in its own
    ''' Try, so a curve that fails is dropped and the walk continues.
    ''' </summary>
    Private Function ElaborateWire(ByVal cIZWireElm As interop.ValvaVik.IZElement, ByVal iStartIndex As Integer) As ConduitElement()
        'Populating the pipe elements and elaborating wire
        Dim cUnits As New GARSAVIKUnits(cIZWireElm)
        Dim cIZWire As interop.ValvaVik.IZWire = cIZWireElm
        Dim cCurveIds As Object = cIZWire.GetCurveIds
        Dim iCondIndex As Integer = 0
        Dim cCondElms() As ConduitElement = Nothing
        For i As Integer = iStartIndex To cCurveIds.length - 1
            Try
                ' A fillet reads the curves on both sides as lines. A fillet at the first or last
                ' index, or next to a non-line, raises and is skipped.
                If cIZWire.GetCurveType(cCurveIds(i)) = interop.ValvaVik.eZCurve3DType.Z_CURVE3D_FILLET Then
                    'Filleted line code
                    Dim dStartX As Double, dStartY As Double, dRadius As Double, dOrientation As Double
                    Dim dElevation As Object, dStartAngle As Object, dEndAngle As Object
                    cIZWire.GetEllipticalArcData(cCurveIds(i), dStartX, dStartY, dRadius, dOrientation, dElevation, dStartAngle, dEndAngle)
                    ' The fillet radius is converted from system length units to page units to
                    ' match m_dblCurveRadius.
                    Dim dblTubeLen As Double = cUnits.ConvertUnits(Nothing, dRadius, GARSAVIKUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS, GARSAVIKUnits.ICUnit.UNIT_PAGEUNITS)
                    'Calculating the angle between the previous and the next closest lines
                    Dim objPtStartCurve, objPtEndCurve As Object
                    ' The previous line's end point becomes the bend's start, which is the same
                    ' point PlaceCurve reads from that line's entry.
                    cIZWire.GetLineData(cCurveIds(i - 1), objPtStartCurve, objPtEndCurve)
                    Dim cPtCurvePrev As New interop.ValvaVik.ZMathPoint
                    cPtCurvePrev.X = objPtEndCurve(0) : cPtCurvePrev.Y = objPtEndCurve(1) : cPtCurvePrev.Z = objPtEndCurve(2)

                    Dim objqPtStartCurve, objqPtEndCurve As Object
                    cIZWire.GetLineData(cCurveIds(i + 1), objqPtStartCurve, objqPtEndCurve)

                    Dim cVectorCurveCurr As New ICAOCommon.ICVector4d
                    Dim cVectorCurveNext As New ICAOCommon.ICVector4d
                    ' SetPositionFromPoints takes the X pair, then the Y pair, then the Z pair,
                    ' each as start then end, giving the start-to-end vector of each line.
                    cVectorCurveCurr.SetPositionFromPoints(objPtStartCurve(0), objPtEndCurve(0), objPtStartCurve(1), objPtEndCurve(1), objPtStartCurve(2), objPtEndCurve(2))
                    cVectorCurveNext.SetPositionFromPoints(objqPtStartCurve(0), objqPtEndCurve(0), objqPtStartCurve(1), objqPtEndCurve(1), objqPtStartCurve(2), objqPtEndCurve(2))
                    ' Angle in degrees between the incoming and outgoing line directions; for
                    ' example, a right-angle turn gives 90.
                    Dim dblAngle As Double = cVectorCurveCurr.AngleBetween(cVectorCurveNext)

                    Dim cCondElm As New ConduitElement
                    cCondElm.Type = 1  'Curve is type 1
                    cCondElm.Radius = dblTubeLen
                    cCondElm.Angle = dblAngle
                    ' Direction and PointEnd are left unset; PlaceCurve takes the position and
                    ' heading from the preceding line instead.
                    cCondElm.PointStart = cPtCurvePrev
                    ' The array grows by one with each added entry and stays Nothing until the
                    ' first one.
                    ReDim Preserve cCondElms(iCondIndex)
                    cCondElms(iCondIndex) = cCondElm
                    iCondIndex += 1
                ElseIf cIZWire.GetCurveType(cCurveIds(i)) = interop.ValvaVik.eZCurve3DType.Z_CURVE3D_LINE Then
                    Dim objPt1, objPt2 As Object
                    cIZWire.GetLineData(cCurveIds(i), objPt1, objPt2)
                    Dim cVectorLine As New ICAOCommon.ICVector4d
                    cVectorLine.SetPositionFromPoints(objPt1(0), objPt2(0), objPt1(1), objPt2(1), objPt1(2), objPt2(2))
                    ' The length is taken before Normalize changes the vector, then converted to
                    ' page units to match the trim lengths.
                    Dim dblTubeLen As Double = cUnits.ConvertUnits(Nothing, cVectorLine.Length, GARSAVIKUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS, GARSAVIKUnits.ICUnit.UNIT_PAGEUNITS)
                    cVectorLine.Normalize()
                    Dim cVectLineDir As New interop.ValvaVik.ZMathVector
                    cVectLineDir.X = cVectorLine.X : cVectLineDir.Y = cVectorLine.Y : cVectLineDir.Z = cVectorLine.Z
                    ' Separate copies of the endpoints are trimmed below, leaving the wire's own
                    ' data unchanged.
                    Dim cPointStartNoCurve As New ICAOCommon.ICVector4d
                    cPointStartNoCurve.SetPosition(objPt1(0), objPt1(1), objPt1(2))
                    Dim cPointEndNoCurve As New ICAOCommon.ICVector4d
                    cPointEndNoCurve.SetPosition(objPt2(0), objPt2(1), objPt2(2))

                    Dim cInterposedCurve As ConduitElement = Nothing
                    Dim dCurveSkipLenNext As Double = 0
                    Dim dCurveSkipLenPrev As Double = 0
                    'Checking for curve at this line's end
                    If i < (cCurveIds.length - 1) Then
                        If cIZWire.GetCurveType(cCurveIds(i + 1)) = interop.ValvaVik.eZCurve3DType.Z_CURVE3D_LINE Then
                            Dim objPt1_Next, objPt2_Next As Object
                            cIZWire.GetLineData(cCurveIds(i + 1), objPt1_Next, objPt2_Next)
                            Dim cVectorNext As New ICAOCommon.ICVector4d
                            cVectorNext.SetPositionFromPoints(objPt1_Next(0), objPt2_Next(0), objPt1_Next(1), objPt2_Next(1), objPt1_Next(2), objPt2_Next(2))
                            cVectorNext.Normalize()
                            Dim dblAngCurve As Double = cVectorLine.AngleBetween(cVectorNext)
                            ' Exactly 0 or 180 degrees means the lines are collinear, so no bend
                            ' is made. Otherwise the tangent length R*tan(θ/2) is cut from the
                            ' line. With R=50: θ=90 gives 50, and θ=60 gives about 28.87.
                            If dblAngCurve <> 0 And dblAngCurve <> 180 Then
                                dCurveSkipLenNext = m_dblCurveRadius * Math.Tan(dblAngCurve / 2 * Math.PI / 180)
                                ' Points live in wire coordinates, so the cut is converted back to
                                ' system units for moving them. The page-unit value is kept for
                                ' the Length arithmetic.
                                Dim dblCurveSkipLenU As Double = cUnits.ConvertUnits(Nothing, dCurveSkipLenNext, GARSAVIKUnits.ICUnit.UNIT_PAGEUNITS, GARSAVIKUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS)
                                ' The end point is pulled back toward the start by the tangent
                                ' length.
                                cPointEndNoCurve.MoveAlongVector(cVectorLine, -dblCurveSkipLenU)
                                Dim cPointEndNoCurveMath As New interop.ValvaVik.ZMathPoint
                                cPointEndNoCurveMath.X = cPointEndNoCurve.X
                                cPointEndNoCurveMath.Y = cPointEndNoCurve.Y
                                cPointEndNoCurveMath.Z = cPointEndNoCurve.Z
                                ' The inserted bend starts at the trimmed end, which is also this
                                ' line's PointEnd, so PlaceCurve lands it in the right place.
                                cInterposedCurve = New ConduitElement
                                cInterposedCurve.Type = 1 'Curve is type 1
                                cInterposedCurve.Radius = m_dblCurveRadius
                                cInterposedCurve.Angle = dblAngCurve
                                cInterposedCurve.PointStart = cPointEndNoCurveMath
                            End If
                        End If
                    End If
                    'Checking for curve at this line's start
                    If i > iStartIndex Then
                        If cIZWire.GetCurveType(cCurveIds(i - 1)) = interop.ValvaVik.eZCurve3DType.Z_CURVE3D_LINE Then
                            Dim objPt1_Prev, objPt2_Prev As Object
                            cIZWire.GetLineData(cCurveIds(i - 1), objPt1_Prev, objPt2_Prev)
                            Dim cVectorPrev As New ICAOCommon.ICVector4d
                            cVectorPrev.SetPositionFromPoints(objPt1_Prev(0), objPt2_Prev(0), objPt1_Prev(1), objPt2_Prev(1), objPt1_Prev(2), objPt2_Prev(2))
                            cVectorPrev.Normalize()
                            Dim dblAngCurve As Double = cVectorLine.AngleBetween(cVectorPrev)
                            If dblAngCurve <> 0 And dblAngCurve <> 180 Then
                                dCurveSkipLenPrev = m_dblCurveRadius * Math.Tan(dblAngCurve / 2 * Math.PI / 180)
                                Dim dblCurveSkipLenU As Double = cUnits.ConvertUnits(Nothing, dCurveSkipLenPrev, GARSAVIKUnits.ICUnit.UNIT_PAGEUNITS, GARSAVIKUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS)
                                ' The start point moves forward along the line by the same tangent
                                ' length used for the previous line's end.
                                cPointStartNoCurve.MoveAlongVector(cVectorLine, dblCurveSkipLenU)
                            End If
                        End If
                    End If
                    Dim cPtStart As New interop.ValvaVik.ZMathPoint
                    cPtStart.X = cPointStartNoCurve.X : cPtStart.Y = cPointStartNoCurve.Y : cPtStart.Z = cPointStartNoCurve.Z
                    Dim cPtEnd As New interop.ValvaVik.ZMathPoint
                    cPtEnd.X = cPointEndNoCurve.X : cPtEnd.Y = cPointEndNoCurve.Y : cPtEnd.Z = cPointEndNoCurve.Z


                    Dim cCondElm As New ConduitElement
                    cCondElm.Type = 0
                    cCondElm.Direction = cVectLineDir
                    ' For example, a 1000 page-unit line with radius-50 right-angle corners at
                    ' both ends gets a Length of 1000-50-50=900.
                    cCondElm.Length = dblTubeLen - dCurveSkipLenNext - dCurveSkipLenPrev
                    cCondElm.PointStart = cPtStart
                    cCondElm.PointEnd = cPtEnd
                    ReDim Preserve cCondElms(iCondIndex)
                    cCondElms(iCondIndex) = cCondElm
                    iCondIndex += 1

                    ' The bend is appended after its line, so two adjacent lines give the order
                    ' line, bend, line.
                    If Not cInterposedCurve Is Nothing Then
                        ReDim Preserve cCondElms(iCondIndex)
                        cCondElms(iCondIndex) = cInterposedCurve
                        iCondIndex += 1
                    End If
                End If

            Catch ex As Exception

            End Try
        Next
        ' Returns Nothing when no curve from iStartIndex onward produced an entry.
        Return cCondElms
    End Function

    ''' <summary>
    ''' Places one bend at the end of the preceding line. It needs a preceding line entry for
    ''' position and heading, and a following one for SetCurveRotation; without them the Try catches
    ''' the error and Nothing is returned. It returns the placed curve so the next tube can connect
    ''' to it.
    ''' </summary>
    Private Function PlaceCurve(ByVal cCondElm As ConduitElement, ByVal cCondElmPrev As ConduitElement, ByVal cCondElmNext As ConduitElement, ByVal cIZLastPlacedElm As interop.ValvaVik.IZElement) As interop.ValvaVik.IZElement
        Dim cIZPlacedElm As interop.ValvaVik.IZElement = Nothing
        Try

            Dim cUnits As New GARSAVIKUnits(m_cIZWireElm)
            Dim cTargetSE As interop.ValvaVik.IZSceneElement = m_cIZWireElm
            Dim cTargetMat As interop.ValvaVik.IZMathMatrix = cTargetSE.GetTransformToGlobal
            'Copy Curve element, place it over the wire
            Dim cIZCurveElement As interop.ValvaVik.IZElement = Nothing
            Dim objCurveShape As Object = Nothing
            ' On the first bend, the curve is imported using the last tube's shape. That imported
            ' element becomes this bend and is kept for copying.
            If m_cIZElementCurve Is Nothing Then
                'Import from library
                Dim cLibAct As New MelneToActions(m_cIZWireElm.Application)
                cLibAct.ImportCurveElement(m_objShapeLastTube)
                m_cIZElementCurve = cLibAct.Element
                cIZCurveElement = m_cIZElementCurve
                objCurveShape = cLibAct.Shape
            Else
                'Transform based on existing Curve
                Dim cSEO As interop.ValvaVik.IZSceneElement = m_cIZElementCurve
                Dim cMxIdentity As New interop.ValvaVik.ZMathMatrix
                Dim cElements As Object = cSEO.CreateLinks(1, cMxIdentity)
                Dim cSE As interop.ValvaVik.IZSceneElement = cElements(0)
                cSE.Unlink()
                cIZCurveElement = cSE
                Dim cTShape = Utils.XformIZElementToTShape(m_objPage, cIZCurveElement)
                objCurveShape = cTShape.instanceshape
            End If
            ' The parent of the latest tube decides assembly membership. The curve is added to the
            ' active document first, and to the assembly only after it has been positioned.
            Dim cIZParentF As interop.ValvaVik.IZElement = m_cIZElementLastTube.GetParent
            If cIZParentF.Type = interop.ValvaVik.eZElementType.Z_ELEMENT_ASSEMBLY Then
                Dim cSDF As interop.ValvaVik.IZSceneDoc = m_cIZElementLastTube.Application.ActiveDoc
                cSDF.AddChild(cIZCurveElement)
            End If
            Dim cPartF As interop.ValvaVik.IZPart = cIZCurveElement
            cPartF.IncludedInBOM = m_bAddToBom

            Dim cFromPoint As New interop.ValvaVik.ZMathPoint
            Dim cFromVector As New interop.ValvaVik.ZMathVector
            cFromVector.Z = 1
            Dim cUtility As interop.ValvaVik.IZMathUtility = m_cIZWireElm.Application
            ' The matrix maps the origin and +Z onto the previous line's end and direction, so the
            ' curve's local Z follows the incoming line. It is then carried from wire to global
            ' coordinates.
            Dim cPosMx As interop.ValvaVik.IZMathMatrix = cUtility.CreateMathMatrixTransformPointVectorTo(cFromPoint, cFromVector, cCondElmPrev.PointEnd, cCondElmPrev.Direction)
            cPosMx.MultiplyBy(cTargetMat)
            Dim dTx As Double, dTy As Double, dTz As Double
            cPosMx.GetTranslation(dTx, dTy, dTz)
            ' The global translation is converted to page units because the shape position is set
            ' in page units.
            Dim dblXOffsetPg As Double = cUnits.ConvertUnits(Nothing, dTx, GARSAVIKUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS, GARSAVIKUnits.ICUnit.UNIT_PAGEUNITS)
            Dim dblYOffsetPg As Double = cUnits.ConvertUnits(Nothing, dTy, GARSAVIKUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS, GARSAVIKUnits.ICUnit.UNIT_PAGEUNITS)
            Dim dblZOffsetPg As Double = cUnits.ConvertUnits(Nothing, dTz, GARSAVIKUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS, GARSAVIKUnits.ICUnit.UNIT_PAGEUNITS)
            Dim cOrigin As interop.ValvaVik.IZMathPoint = cUtility.CreateMathPoint(Nothing)
            cOrigin.X = dTx : cOrigin.Y = dTy : cOrigin.Z = dTz
            Dim cMathSceeElm As interop.ValvaVik.IZSceneElement = cIZCurveElement
            cMathSceeElm.SetPositionTransform(cPosMx)
            cPartF.Update()

            Utils.SetShapePosition(objCurveShape, dblXOffsetPg, dblYOffsetPg, dblZOffsetPg)
            ' The bend angle in degrees goes to "Angle" and the radius in page units goes to "F".
            ' Parameters driven by an expression are left untouched.
            SetParamValue(objCurveShape, "Angle", cCondElm.Angle)
            SetParamValue(objCurveShape, "F", cCondElm.Radius)

            ' Position must be set before rotation, because SetCurveRotation turns the curve about
            ' its own Z axis through its current translation.
            SetCurveRotation(cIZCurveElement, cCondElmPrev, cCondElmNext)


            objCurveShape.update()
            If cIZParentF.Type = interop.ValvaVik.eZElementType.Z_ELEMENT_ASSEMBLY Then
                Dim cAssy As interop.ValvaVik.IZAssembly = cIZParentF
                cAssy.AddChild(cIZCurveElement)
            End If

            If m_bConnectPoints Then
                ' The curve's attach point 0 is joined to point 1 of the element placed before it,
                ' either a tube or a flange.
                Utils.ConnectAttachPoints(cIZCurveElement, cIZLastPlacedElm, 0, 1)
            End If
            cIZPlacedElm = cIZCurveElement
        Catch ex As Exception

        End Try
        Return cIZPlacedElm
    End Function

    ''' <summary>
    ''' Places one tube copy along a line entry. If the previous entry is a bend and a flange
    ''' element is set, a flange pair is placed first at the start. If the next entry is a bend, a
    ''' pair is placed after the tube at the end. The tube is shortened by two thicknesses per pair.
    ''' It returns the last element placed, the tube or its end flange, as the next connection
    ''' target.
    ''' </summary>
    Private Function PlaceTube(ByVal cCondElm As ConduitElement, ByVal cCondElmPrev As ConduitElement, ByVal cCondElmNext As ConduitElement, ByVal cIZLastPlacedElm As interop.ValvaVik.IZElement) As interop.ValvaVik.IZElement
        Dim cIZPlacedElm As interop.ValvaVik.IZElement = Nothing
        Try
            Dim iFlangeNum As Integer = 0
            Dim cIZLastIZElementFlange As interop.ValvaVik.IZElement = Nothing
            ' iFlangeNum counts flange pairs on this tube, from 0 to 2, and drives the length
            ' reduction below.
            If Not cCondElmPrev Is Nothing Then
                If cCondElmPrev.Type = 1 Then
                    'In case the previous element is a curve then place a flange first (if requested)
                    If Not m_cIZElementFlange Is Nothing Then
                        cIZLastIZElementFlange = PlaceFlanges(cCondElm, 0, cIZLastPlacedElm)
                        iFlangeNum = 1
                    End If

                End If
            End If
            ' The end pair is only counted here. It is placed after the tube so it can connect to
            ' it.
            Dim bLineNextIsCurve As Boolean = False
            If Not m_cIZElementFlange Is Nothing And Not cCondElmNext Is Nothing Then
                If cCondElmNext.Type = 1 Then
                    iFlangeNum += 1
                    bLineNextIsCurve = True
                End If
            End If
            Dim cUnits As New GARSAVIKUnits(m_cIZWireElm)
            Dim cPosMx As New interop.ValvaVik.ZMathMatrix
            Dim cTargetSE As interop.ValvaVik.IZSceneElement = m_cIZWireElm
            Dim cTargetMat As interop.ValvaVik.IZMathMatrix = cTargetSE.GetTransformToGlobal
            ' After a start pair, the tube start is pushed two thicknesses past the bend. For
            ' example, a thickness of 5 page units moves it 10. The shared point is edited in
            ' place, but the direction is unchanged, so a later SetCurveRotation reading this
            ' entry still gets the same heading.
            If Not cIZLastIZElementFlange Is Nothing Then
                Dim cDiff As New ICAOCommon.ICVector4d
                Dim cDirCurr As New ICAOCommon.ICVector4d
                cDiff.SetPosition(cCondElm.PointStart.X, cCondElm.PointStart.Y, cCondElm.PointStart.Z)
                cDirCurr.SetPosition(cCondElm.Direction.X, cCondElm.Direction.Y, cCondElm.Direction.Z)
                Dim dblCurveSkipLenU As Double = cUnits.ConvertUnits(Nothing, m_dblFlangeThickness * 2, GARSAVIKUnits.ICUnit.UNIT_PAGEUNITS, GARSAVIKUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS)
                cDiff.MoveAlongVector(cDirCurr, dblCurveSkipLenU)
                cCondElm.PointStart.X = cDiff.X
                cCondElm.PointStart.Y = cDiff.Y
                cCondElm.PointStart.Z = cDiff.Z
            End If
            Dim cFromPoint As New interop.ValvaVik.ZMathPoint
            Dim cFromVector As New interop.ValvaVik.ZMathVector
            cFromVector.Z = 1
            Dim cUtility As interop.ValvaVik.IZMathUtility = m_cIZWireElm.Application
            ' The same origin/+Z to start/direction mapping used for bends, then carried from wire
            ' to global coordinates.
            cPosMx = cUtility.CreateMathMatrixTransformPointVectorTo(cFromPoint, cFromVector, cCondElm.PointStart, cCondElm.Direction)
            cPosMx.MultiplyBy(cTargetMat)
            Dim dTx As Double, dTy As Double, dTz As Double
            cPosMx.GetTranslation(dTx, dTy, dTz)
            Dim dblXOffsetPg As Double = cUnits.ConvertUnits(Nothing, dTx, GARSAVIKUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS, GARSAVIKUnits.ICUnit.UNIT_PAGEUNITS)
            Dim dblYOffsetPg As Double = cUnits.ConvertUnits(Nothing, dTy, GARSAVIKUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS, GARSAVIKUnits.ICUnit.UNIT_PAGEUNITS)
            Dim dblZOffsetPg As Double = cUnits.ConvertUnits(Nothing, dTz, GARSAVIKUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS, GARSAVIKUnits.ICUnit.UNIT_PAGEUNITS)

            'Transforming the placed element accordingly
            'Copy the tube, place it over the wire start
            'Get transformation considering the relation between target group and original group
            Dim cOrigin As interop.ValvaVik.IZMathPoint = cUtility.CreateMathPoint(Nothing)
            cOrigin.X = dTx : cOrigin.Y = dTy : cOrigin.Z = dTz
            Dim cSE As interop.ValvaVik.IZSceneElement
            'Transform based on existing tube
            Dim cSEO As interop.ValvaVik.IZSceneElement = m_cIZElementLastTube
            Dim cMxIdentity As New interop.ValvaVik.ZMathMatrix
            Dim cElements As Object = cSEO.CreateLinks(1, cMxIdentity)
            cSE = cElements(0)
            cSE.Unlink()
            Dim cIZParentD As interop.ValvaVik.IZElement = m_cIZElementLastTube.GetParent
            ' The copy is added to the active document first, and to the assembly only after it
            ' has been positioned and sized.
            If cIZParentD.Type = interop.ValvaVik.eZElementType.Z_ELEMENT_ASSEMBLY Then
                Dim cSDD As interop.ValvaVik.IZSceneDoc = m_cIZElementLastTube.Application.ActiveDoc
                cSDD.AddChild(cSE)
            End If
            cSE.SetPositionTransform(cPosMx)

            Dim cTShapeToChange = Utils.XformIZElementToTShape(m_objPage, cSE)
            Utils.SetShapePosition(cTShapeToChange.instanceshape, dblXOffsetPg, dblYOffsetPg, dblZOffsetPg)
            ' Flange pairs take two thicknesses each. For example, Length 500 with thickness 5 and
            ' pairs at both ends gives 500-5*2*2=480.
            Dim dblLenCurr As Double = cCondElm.Length - (m_dblFlangeThickness * iFlangeNum * 2)
            ' The trimmed length is written to the height variable of the shape's first size box
            ' component.
            Dim cSizeBoxChange = cTShapeToChange.instanceshape.Components(DordaTra.EyeShapeComponentTypes.triSizeBox).Item(1)
            cSizeBoxChange.Variable(DordaTra.EyeSizeboxComponentVariables.triHeight).Value = dblLenCurr
            Dim cIPart As interop.ValvaVik.IZPart = cSE
            cIPart.Update()
            m_objPage.update()
            If cIZParentD.Type = interop.ValvaVik.eZElementType.Z_ELEMENT_ASSEMBLY Then
                Dim cAssy As interop.ValvaVik.IZAssembly = cIZParentD
                cAssy.AddChild(cSE)
            End If
            ' The tube's attach point 0 goes to the start flange when one was placed, otherwise to
            ' the previously placed element.
            If m_bConnectPoints Then
                If Not cIZLastIZElementFlange Is Nothing Then
                    Utils.ConnectAttachPoints(cSE, cIZLastIZElementFlange, 0, 1)
                Else
                    Utils.ConnectAttachPoints(cSE, cIZLastPlacedElm, 0, 1)
                End If
            End If
            ' The last-tube fields are updated before the end flanges are placed, so PlaceFlanges
            ' and the next copy use this tube.
            m_objShapeLastTube = cTShapeToChange.instanceshape
            m_cIZElementLastTube = cSE
            ' The end pair is placed only when it was counted above. Its second flange becomes the
            ' connection target for the following bend.
            If Not m_cIZElementFlange Is Nothing And bLineNextIsCurve Then
                'add flange only if requested and next is curve, otherwise it will be added at the beginning of the next line
                cIZLastIZElementFlange = PlaceFlanges(cCondElm, 1, cSE)
                cIZPlacedElm = cIZLastIZElementFlange
            Else
                cIZPlacedElm = cSE
            End If
        Catch ex As Exception

        End Try
        Return cIZPlacedElm
    End Function

    ''' <summary>
    ''' Turns a placed bend about its local Z axis so that it opens toward the next line. The bend
    ''' plane normal comes from the cross product of the previous and next line directions. The
    ''' curve's global X axis is rotated relative to that normal. A connector-distance test then
    ''' flips the bend 180 degrees if it points the wrong way. Errors are swallowed.
    ''' </summary>
    Private Sub SetCurveRotation(ByVal cIZCurveElement As interop.ValvaVik.IZElement, ByVal cCondElmPrev As ConduitElement, ByVal cCondElmNext As ConduitElement)
        Try
            Dim cUtilities As interop.ValvaVik.IZMathUtility = cIZCurveElement.Application

            Dim cVectorPrev As New ICAOCommon.ICVector4d
            Dim cVectorNext As New ICAOCommon.ICVector4d
            ' Direction vectors are rebuilt from each neighbour's start and end points, then
            ' crossed to get the normal of the bend plane.
            cVectorPrev.SetPositionFromPoints(cCondElmPrev.PointStart.X, cCondElmPrev.PointEnd.X, cCondElmPrev.PointStart.Y, cCondElmPrev.PointEnd.Y, cCondElmPrev.PointStart.Z, cCondElmPrev.PointEnd.Z)
            cVectorNext.SetPositionFromPoints(cCondElmNext.PointStart.X, cCondElmNext.PointEnd.X, cCondElmNext.PointStart.Y, cCondElmNext.PointEnd.Y, cCondElmNext.PointStart.Z, cCondElmNext.PointEnd.Z)
            Dim cVectorCross As ICAOCommon.ICVector4d = cVectorPrev.Cross(cVectorNext)
            cVectorCross.Normalize()
            Dim cIZVector As interop.ValvaVik.IZMathVector = cUtilities.CreateMathVector(Nothing)
            cIZVector.X = cVectorCross.X : cIZVector.Y = cVectorCross.Y : cIZVector.Z = cVectorCross.Z
            Dim cTargetSE As interop.ValvaVik.IZSceneElement = m_cIZWireElm
            Dim cMxTargetToGlobal As interop.ValvaVik.IZMathMatrix = cTargetSE.GetTransformToGlobal
            ' The normal is carried into global coordinates so it can be compared with the curve's
            ' global axes.
            cIZVector.TransformBy(cMxTargetToGlobal)
            cVectorCross.SetPosition(cIZVector.X, cIZVector.Y, cIZVector.Z)
            cVectorCross.Normalize()
            Dim cIZVectorCurrSrc As interop.ValvaVik.IZMathVector = cUtilities.CreateMathVector(Nothing)
            Dim cIZVectorTgt As interop.ValvaVik.IZMathVector = cUtilities.CreateMathVector(Nothing)
            ' The curve's local X and Z axes are carried into global coordinates through its
            ' current transform to global.
            cIZVectorCurrSrc.X = 1
            cIZVectorTgt.Z = 1
            Dim cCurveSE As interop.ValvaVik.IZSceneElement = cIZCurveElement
            Dim cMxCurveSrcToGlobal As interop.ValvaVik.IZMathMatrix = cCurveSE.GetTransformToGlobal
            cIZVectorCurrSrc.TransformBy(cMxCurveSrcToGlobal)
            cIZVectorTgt.TransformBy(cMxCurveSrcToGlobal)
            Dim cVectorCurrSrc As New ICAOCommon.ICVector4d
            cVectorCurrSrc.SetPosition(cIZVectorCurrSrc.X, cIZVectorCurrSrc.Y, cIZVectorCurrSrc.Z)
            cVectorCurrSrc.Normalize()
            ' Angle in degrees between the bend normal and the curve's X axis.
            Dim dblAngleToRot As Double = cVectorCross.AngleBetween(cVectorCurrSrc)
            Debug.Print(dblAngleToRot)
            Dim cCurveAxisPoint1 As interop.ValvaVik.IZMathPoint = cUtilities.CreateMathPoint(Nothing)
            Dim cCurveAxisPosMx As interop.ValvaVik.IZMathMatrix = cCurveSE.GetPositionTransform
            Dim dblXt As Double, dblYt As Double, dblZt As Double
            cCurveAxisPosMx.GetTranslation(dblXt, dblYt, dblZt)
            cCurveAxisPoint1.X = dblXt : cCurveAxisPoint1.Y = dblYt : cCurveAxisPoint1.Z = dblZt
            ' The rotation is about the curve's Z axis through its position translation, by 90
            ' minus that angle. For example, 30 degrees gives a 60-degree turn.
            Dim cMxPosRot As interop.ValvaVik.IZMathMatrix = cUtilities.CreateRotationMathMatrixAboutAxis((-dblAngleToRot + 90) * Math.PI / 180, cCurveAxisPoint1, cIZVectorTgt)
            Dim cIZVectorRotated As interop.ValvaVik.IZMathVector = cIZVectorCurrSrc.Copy
            cIZVectorRotated.TransformBy(cMxPosRot)
            cVectorCurrSrc.SetPosition(cIZVectorRotated.X, cIZVectorRotated.Y, cIZVectorRotated.Z)
            ' If the trial rotation leaves X perpendicular to the normal, 180 degrees is added.
            ' Otherwise the rotation is taken in the opposite sense.
            If cVectorCurrSrc.IsPerpendicular(cVectorCross) Then
                Debug.Print(-dblAngleToRot + 90 + 180)
                cMxPosRot = cUtilities.CreateRotationMathMatrixAboutAxis((-dblAngleToRot + 90 + 180) * Math.PI / 180, cCurveAxisPoint1, cIZVectorTgt)
            Else
                cMxPosRot = cUtilities.CreateRotationMathMatrixAboutAxis(-(-dblAngleToRot + 90) * Math.PI / 180, cCurveAxisPoint1, cIZVectorTgt)
                cIZVectorRotated = cIZVectorCurrSrc.Copy
                cIZVectorRotated.TransformBy(cMxPosRot)
                cVectorCurrSrc.SetPosition(cIZVectorRotated.X, cIZVectorRotated.Y, cIZVectorRotated.Z)
            End If
            ' The rotation is composed onto the transform to parent. The saved translation is then
            ' restored so the turn does not move the bend off the line end.
            Dim cMxTransfToParent As interop.ValvaVik.IZMathMatrix = cCurveSE.GetTransformToParent
            cMxTransfToParent.MultiplyBy(cMxPosRot)
            cCurveSE.SetTransformToParent(cMxTransfToParent)

            Dim cMxPos As interop.ValvaVik.IZMathMatrix = cCurveSE.GetPositionTransform
            cMxPos.SetTranslation(dblXt, dblYt, dblZt)
            cCurveSE.SetPositionTransform(cMxPos)

            Dim cPartCurveSE As interop.ValvaVik.IZPart = cIZCurveElement

            cPartCurveSE.Update()
            m_objPage.update()
            'Checking if the curve is actually heading to the right direction
            Dim cIZVectorNextOrg As interop.ValvaVik.IZMathVector = cUtilities.CreateMathVector(Nothing)
            cIZVectorNextOrg.X = cVectorNext.X : cIZVectorNextOrg.Y = cVectorNext.Y : cIZVectorNextOrg.Z = cVectorNext.Z
            cIZVectorNextOrg.TransformBy(cMxTargetToGlobal)
            'Another check here using visible connectors
            Dim cCountableCurveSE As interop.ValvaVik.IZConnectorMgr = cIZCurveElement
            ' The direction check runs only when the curve has connectors.
            If cCountableCurveSE.GetConnectorsCount > 0 Then
                Dim iConnector As Integer = 0
                Dim sConnectorName As String = cCountableCurveSE.GetConnectorNameByIndex(iConnector)
                ' The first connector is used unless its name starts with "P_N0", in which case
                ' the second is used.
                If sConnectorName.StartsWith("P_N0") Then
                    iConnector = 1
                End If
                Dim iConnectorNum As Integer = cCountableCurveSE.GetConnectorIdByIndex(iConnector)
                Dim cConnPos As interop.ValvaVik.IZMathPoint = cCountableCurveSE.GetConnectorPosition(iConnectorNum)
                ' The connector is carried by the pre-rotation global matrix and then by the
                ' applied rotation, estimating where it now sits.
                cConnPos.TransformBy(cMxCurveSrcToGlobal)
                cConnPos.TransformBy(cMxPosRot)

                Dim cIZNextPoint As interop.ValvaVik.IZMathPoint = cCondElmNext.PointStart.Copy
                cIZNextPoint.TransformBy(cMxTargetToGlobal)
                Dim cUnitsConnector As New GARSAVIKUnits(m_cIZWireElm)
                Dim dblDist As Double = Utils.GetPointDistance(cConnPos.X, cConnPos.Y, cConnPos.Z, cIZNextPoint.X, cIZNextPoint.Y, cIZNextPoint.Z)
                ' The distance to the next line's start is measured in millimetres. More than 1 mm
                ' flips the bend 180 degrees about the same axis; for example, 0.4 is kept and 3.0
                ' is flipped.
                Dim dblDistInCorrectUnits = cUnitsConnector.ConvertUnits(Nothing, dblDist, GARSAVIKUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS, GARSAVIKUnits.ICUnit.UNIT_MILLIMETERS)
                Debug.Print(dblDistInCorrectUnits)
                If dblDistInCorrectUnits > 1 Then
                    cMxPosRot = cUtilities.CreateRotationMathMatrixAboutAxis(Math.PI, cCurveAxisPoint1, cIZVectorTgt)
                    cMxTransfToParent = cCurveSE.GetTransformToParent
                    cMxTransfToParent.MultiplyBy(cMxPosRot)
                    cCurveSE.SetTransformToParent(cMxTransfToParent)

                    cMxPos = cCurveSE.GetPositionTransform
                    cMxPos.SetTranslation(dblXt, dblYt, dblZt)
                    cCurveSE.SetPositionTransform(cMxPos)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Places a pair of flange copies on a line entry, at its start (iEnd 0) or its end (any other
    ''' value), both with the same transform. The first is turned half a turn and connected to the
    ''' previous element. The second is connected face to face with the first. It returns the second
    ''' flange, or Nothing on error.
    ''' </summary>
    Private Function PlaceFlanges(ByVal cCondElm As ConduitElement, ByVal iEnd As Integer, ByVal cIZPreviousPlaced As interop.ValvaVik.IZElement) As interop.ValvaVik.IZElement
        Dim cIZPlacedFlange As interop.ValvaVik.IZElement = Nothing
        Try
            Dim cCDFMat As New interop.ValvaVik.ZMathMatrix
            Dim cSE As interop.ValvaVik.IZSceneElement = m_cIZWireElm
            Dim cDFMat As interop.ValvaVik.IZMathMatrix = cSE.GetTransformToGlobal
            Dim cUnits As New GARSAVIKUnits(m_cIZWireElm)
            Dim cDFOrigin As New ICAOCommon.ICVector4d
            Dim cDFDirect As New ICAOCommon.ICVector4d
            cDFDirect.SetPosition(cCondElm.Direction.X, cCondElm.Direction.Y, cCondElm.Direction.Z)
            ' At the start, the pair origin sits one thickness in from the point. At the end, it
            ' sits one thickness back. Together with the two-thickness shift of the tube start,
            ' this places the pair between the bend and the tube.
            If iEnd = 0 Then
                cDFOrigin.SetPosition(cCondElm.PointStart.X, cCondElm.PointStart.Y, cCondElm.PointStart.Z)
                Dim dblBottomOff As Double = cUnits.ConvertUnits(Nothing, m_dblFlangeThickness, GARSAVIKUnits.ICUnit.UNIT_PAGEUNITS, GARSAVIKUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS)
                cDFOrigin.MoveAlongVector(cDFDirect, dblBottomOff)
            Else
                cDFOrigin.SetPosition(cCondElm.PointEnd.X, cCondElm.PointEnd.Y, cCondElm.PointEnd.Z)
                Dim dblTopOff As Double = cUnits.ConvertUnits(Nothing, m_dblFlangeThickness, GARSAVIKUnits.ICUnit.UNIT_PAGEUNITS, GARSAVIKUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS)
                cDFOrigin.MoveAlongVector(cDFDirect, -dblTopOff)
            End If

            Dim cFromPointF As New interop.ValvaVik.ZMathPoint
            Dim cFromVectorF As New interop.ValvaVik.ZMathVector
            cFromVectorF.Z = 1
            Dim cPointF As New interop.ValvaVik.ZMathPoint
            cPointF.X = cDFOrigin.X : cPointF.Y = cDFOrigin.Y : cPointF.Z = cDFOrigin.Z
            Dim cUtilityF As interop.ValvaVik.IZMathUtility = m_cIZWireElm.Application
            ' The same origin/+Z mapping used for tubes, aimed at the flange origin, then carried
            ' from wire to global coordinates.
            cCDFMat = cUtilityF.CreateMathMatrixTransformPointVectorTo(cFromPointF, cFromVectorF, cPointF, cCondElm.Direction)
            cCDFMat.MultiplyBy(cDFMat)
            Dim dTxF As Double, dTyF As Double, dTzF As Double
            cCDFMat.GetTranslation(dTxF, dTyF, dTzF)
            Dim dblXOffsetPgF As Double = cUnits.ConvertUnits(Nothing, dTxF, GARSAVIKUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS, GARSAVIKUnits.ICUnit.UNIT_PAGEUNITS)
            Dim dblYOffsetPgF As Double = cUnits.ConvertUnits(Nothing, dTyF, GARSAVIKUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS, GARSAVIKUnits.ICUnit.UNIT_PAGEUNITS)
            Dim dblZOffsetPgF As Double = cUnits.ConvertUnits(Nothing, dTzF, GARSAVIKUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS, GARSAVIKUnits.ICUnit.UNIT_PAGEUNITS)
            Dim dAngleF As Double = 0
            Dim dAxisF As interop.ValvaVik.IZMathVector = Nothing
            cCDFMat.GetRotationAngleAxis(dAngleF, dAxisF)
            Dim dAngPageF As Double = cUnits.ConvertUnits(Nothing, dAngleF, GARSAVIKUnits.ICUnit.UNIT_SYSTEM_ANGLE_UNITS, GARSAVIKUnits.ICUnit.UNIT_PAGEANGLEUNITS)
            Dim cTgtMxF As interop.ValvaVik.IZSceneElement = m_cIZElementFlange
            Dim cIDMxF As New interop.ValvaVik.ZMathMatrix
            ' First flange: a copy of the flange element, unlinked, added to the document when the
            ' latest tube sits in an assembly, and then given the transform.
            Dim cPlacedFlangeSet As Object = cTgtMxF.CreateLinks(1, cIDMxF)
            Dim cIZElementFlange As interop.ValvaVik.IZSceneElement = cPlacedFlangeSet(0)
            cIZElementFlange.Unlink()
            Dim cParentElmF As interop.ValvaVik.IZElement = m_cIZElementLastTube.GetParent
            If cParentElmF.Type = interop.ValvaVik.eZElementType.Z_ELEMENT_ASSEMBLY Then
                Dim cSDF As interop.ValvaVik.IZSceneDoc = m_cIZElementLastTube.Application.ActiveDoc
                cSDF.AddChild(cIZElementFlange)
            End If
            cIZElementFlange.SetTransformToParent(cCDFMat)

            Dim cTShapeFlangeChange = Utils.XformIZElementToTShape(m_objPage, cIZElementFlange)
            ' The rotation is about axis 1 by π radians. The second flange is not rotated, so the
            ' two face opposite ways.
            cTShapeFlangeChange.instanceshape.rotate(1, Math.PI) 'Always rotate 180 the first flange
            Utils.SetShapePosition(cTShapeFlangeChange.instanceshape, dblXOffsetPgF, dblYOffsetPgF, dblZOffsetPgF)
            If cParentElmF.Type = interop.ValvaVik.eZElementType.Z_ELEMENT_ASSEMBLY Then
                Dim cAssyF As interop.ValvaVik.IZAssembly = cParentElmF
                cAssyF.AddChild(cIZElementFlange)
            End If
            If m_bConnectPoints Then
                ' The first flange's attach point 1 is joined to point 1 of the element placed
                ' before it.
                Utils.ConnectAttachPoints(cIZElementFlange, cIZPreviousPlaced, 1, 1)
            End If
            ' The second flange is made from the same source and the same matrix, without the half
            ' turn.
            Dim cPlacedFlangeSetP As Object = cTgtMxF.CreateLinks(1, cIDMxF)
            Dim cIZElementFlangeP As interop.ValvaVik.IZSceneElement = cPlacedFlangeSetP(0)
            cIZElementFlangeP.Unlink()
            If cParentElmF.Type = interop.ValvaVik.eZElementType.Z_ELEMENT_ASSEMBLY Then
                Dim cSDF As interop.ValvaVik.IZSceneDoc = m_cIZElementLastTube.Application.ActiveDoc
                cSDF.AddChild(cIZElementFlangeP)
            End If
            cIZElementFlangeP.SetTransformToParent(cCDFMat)

            cCDFMat.GetTranslation(dTxF, dTyF, dTzF)
            Dim cTShapeFlangeChangeP = Utils.XformIZElementToTShape(m_objPage, cIZElementFlangeP)
            dblXOffsetPgF = cUnits.ConvertUnits(Nothing, dTxF, GARSAVIKUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS, GARSAVIKUnits.ICUnit.UNIT_PAGEUNITS)
            dblYOffsetPgF = cUnits.ConvertUnits(Nothing, dTyF, GARSAVIKUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS, GARSAVIKUnits.ICUnit.UNIT_PAGEUNITS)
            dblZOffsetPgF = cUnits.ConvertUnits(Nothing, dTzF, GARSAVIKUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS, GARSAVIKUnits.ICUnit.UNIT_PAGEUNITS)

            Utils.SetShapePosition(cTShapeFlangeChangeP.instanceshape, dblXOffsetPgF, dblYOffsetPgF, dblZOffsetPgF)
            If cParentElmF.Type = interop.ValvaVik.eZElementType.Z_ELEMENT_ASSEMBLY Then
                Dim cAssyFP As interop.ValvaVik.IZAssembly = cParentElmF
                cAssyFP.AddChild(cIZElementFlangeP)
            End If
            If m_bConnectPoints Then
                ' The two flanges are joined at their attach points 0.
                Utils.ConnectAttachPoints(cIZElementFlangeP, cIZElementFlange, 0, 0)
            End If
            ' The second flange is returned, so whatever is placed next connects to it.
            cIZPlacedFlange = cIZElementFlangeP
        Catch ex As Exception

        End Try
        Return cIZPlacedFlange
    End Function

    ''' <summary>
    ''' Sets a named parameter in every parameter collection that Utils.GetParamsInShape returns for
    ''' the shape. Indices come from GetParameterAt, starting at 1. Exit For leaves only the inner
    ''' loop, so a matching parameter in each collection is set.
    ''' </summary>
    Private Sub SetParamValue(ByVal objShape As Object, ByVal strParamName As String, ByVal dblValue As Double)
        Dim ParamsColl As New ArrayList
        Utils.GetParamsInShape(objShape, ParamsColl, True)
        For i As Integer = 0 To ParamsColl.Count - 1
            Dim objParams = ParamsColl(i)
            For j As Integer = 1 To objParams.NumberOfParameters
                Dim j2 As Long = objParams.GetParameterAt(j)
                If strParamName = objParams.ParameterName(j2) Then
                    ' Only parameters with an empty expression are written; parameters driven by
                    ' an expression keep their value.
                    If objParams.ParameterExpression(j2) = "" Then
                        'Changing parameter value on curves
                        objParams.ParameterValue(j2) = dblValue
                        Exit For
                    End If
                End If
            Next
        Next
    End Sub
End Class
