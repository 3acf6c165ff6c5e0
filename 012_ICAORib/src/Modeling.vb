Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports ICAOCommon
Imports DordaTra

Module Modeling
    Enum eFaceDistance
        FaceClosest = 1
        FaceFurthest = 2
    End Enum

    Structure tExtrudeData
        Dim cForwardTransform As ICTransform
        Dim cBackwardTransform As ICTransform
        Dim intForwardCondition As EyeExtrudeCondition
        Dim intBackwardCondition As EyeExtrudeCondition
    End Structure

    Structure tFaceData
        Dim objFace As Object
        Dim dblFaceDistance As Double
        Dim bFaceFound As Boolean
    End Structure

    Public Const XFORM_LOWER_LEFT As Short = 1
    Public Const XFORM_LOWER_RIGHT As Short = 2
    Public Const XFORM_UPPER_LEFT As Short = 3
    Public Const XFORM_UPPER_RIGHT As Short = 4
    Public Const XFORM_MIDDLE As Short = 5

    Public Const FACE_FIRST_HIT As Short = 1

    ''' <summary>
    ''' Checks every element from LBound, skipping element 0. Like the other face checks here, it
    ''' skips index 0 when the lower bound is 0.
    ''' </summary>
    Public Function DoAllFacesExist(ByRef objFaces() As Object) As Boolean
        ' Purpose:  check to see if all faces are present
        ' Inputs:   objFaces() array

        ' Output:   TRUE if all the faces exist, else false

        Dim i As Integer
        Dim lngStartBound As Integer
        Dim lngEndBound As Integer
        Dim bAllFacesExist As Boolean

        lngStartBound = LBound(objFaces)
        lngEndBound = UBound(objFaces)

        If lngStartBound = 0 Then
            lngStartBound = 1
        End If

        bAllFacesExist = True

        For i = lngStartBound To lngEndBound
            If objFaces(i) Is Nothing Then
                bAllFacesExist = False
                Exit For
            End If
        Next

        DoAllFacesExist = bAllFacesExist
    End Function

    ''' <summary>
    ''' With mismatched bounds, it returns the default structure: objFace is Nothing and the
    ''' distance is 0. The search starts from the first element. A candidate replaces it only when
    ''' strictly closer or further and not Nothing, so ties keep the earlier index.
    ''' </summary>
    Public Function GetFaceFromFaceArrays(ByRef dblDistances() As Double, ByRef objFaces() As Object, ByRef tFace As eFaceDistance) As tFaceData
        ' Purpose:  get a face from the given input arrays based on the user's preference
        '           (either the closest or farthest face)
        ' Inputs:   array of distances, array of faces, user's preference (closest or farthest face)

        ' Output:   if a matching face is found, returns the face and the distance away at which it is found

        Dim i As Integer
        Dim lngStartBound As Integer
        Dim lngEndBound As Integer
        Dim dblDistance As Double
        Dim dblFaceDistance As Double
        Dim lngFaceIndex As Integer
        Dim tFaceData As tFaceData

        lngStartBound = LBound(dblDistances)
        lngEndBound = UBound(dblDistances)

        ' make sure the dimensions of the same arrays match to prevent memory 
        ' allocation errors when indexing through the arrays
        If LBound(objFaces) <> lngStartBound Or UBound(objFaces) <> lngEndBound Then
            Exit Function
        End If

        dblFaceDistance = dblDistances(lngStartBound)
        lngFaceIndex = lngStartBound

        For i = lngStartBound To lngEndBound
            dblDistance = dblDistances(i)

            ' if the user wants to know the face closest to the collection point,
            ' look for faces closest to the collection point
            If tFace = eFaceDistance.FaceClosest Then
                If dblDistance < dblFaceDistance And Not objFaces(i) Is Nothing Then
                    dblFaceDistance = dblDistance
                    lngFaceIndex = i
                End If
            ElseIf tFace = eFaceDistance.FaceFurthest Then
                ' if the user wants to know the face farthest from the collection point,
                ' look for faces farthest from the collection point
                If dblDistance > dblFaceDistance And Not objFaces(i) Is Nothing Then
                    dblFaceDistance = dblDistance
                    lngFaceIndex = i
                End If
            End If
        Next

        ' return a valid struct entry
        tFaceData.objFace = objFaces(lngFaceIndex)
        tFaceData.dblFaceDistance = dblFaceDistance

        GetFaceFromFaceArrays = tFaceData
    End Function

    ''' <summary>
    ''' Returns True when every entry is present and the distinct faces, compared by Index, form one
    ''' connected group under IsFaceAdjacent. Any Nothing entry from element 1 on returns False.
    ''' Example: probe hits A, A, B, C, B, where A touches B and B touches C, give three unique
    ''' faces in one group, so the result is True.
    ''' </summary>
    Public Function AreCollectedFacesAdjacent(ByRef objFaces() As Object) As Boolean
        ' Purpose:  check to see if the given faces are adjacent
        '           this can be determined by building an adjacency array
        ' Inputs:   obj face array

        ' Output:   TRUE if the faces are adjacent, FALSE if they are different

        Dim i As Integer
        Dim j As Integer
        Dim m As Integer

        Dim lngStartBound As Integer
        Dim lngEndBound As Integer
        Dim lngFaceIndex As Integer
        Dim lngFaces As Long
        Dim lngUniqueFaces As Integer
        Dim bUniqueFace As Boolean
        Dim bAdjacentFaces As Boolean
        Dim bAdjArray(,) As Boolean
        Dim bFacePath() As Boolean
        Dim bSearchedPaths() As Boolean
        Dim objUniqueFaces() As Object
        Dim lngUniqueFacesIndex() As Integer

        lngStartBound = LBound(objFaces)
        lngEndBound = UBound(objFaces)

        ' Element 0 is skipped so the 1-based arrays built in BeginRibCreation are read from their
        ' first filled slot.
        If lngStartBound = 0 Then
            lngStartBound = 1
        End If

        If Not objFaces(lngStartBound) Is Nothing Then
            ReDim objUniqueFaces(1)
            ReDim lngUniqueFacesIndex(1)
            lngUniqueFaces = 1
            objUniqueFaces(1) = objFaces(lngStartBound)
            lngUniqueFacesIndex(1) = objFaces(lngStartBound).Index
        Else
            AreCollectedFacesAdjacent = False
            Exit Function
        End If

        ' first, let's find the number of unique faces
        For j = (lngStartBound + 1) To lngEndBound
            If Not objFaces(j) Is Nothing Then
                lngFaceIndex = objFaces(j).Index

                ' assume that this is the first time this face appears
                bUniqueFace = True

                ' check to see if this face has already been added to the list
                For i = 1 To lngUniqueFaces
                    If lngFaceIndex = lngUniqueFacesIndex(i) Then
                        ' it has already been added to the array, so
                        ' we don't need to traverse any deeper
                        bUniqueFace = False
                        Exit For
                    End If
                Next

                ' if this is the first time this face key appears,
                ' add it to the array of unique keys
                If bUniqueFace Then
                    ' make this one the end member of the array
                    lngUniqueFaces = lngUniqueFaces + 1

                    ReDim Preserve lngUniqueFacesIndex(lngUniqueFaces)
                    ReDim Preserve objUniqueFaces(lngUniqueFaces)

                    lngUniqueFacesIndex(lngUniqueFaces) = lngFaceIndex
                    objUniqueFaces(lngUniqueFaces) = objFaces(j)
                End If
            Else
                AreCollectedFacesAdjacent = False
                Exit Function
            End If
        Next

        ' if only one unique face exists, then all faces are obviously the same
        If lngUniqueFaces = 1 Then
            AreCollectedFacesAdjacent = True
            Exit Function
        End If

        ' dimension a bool adjacency array
        ReDim bAdjArray(lngUniqueFaces, lngUniqueFaces)

        ' now, build the adjacency array
        For i = 1 To lngUniqueFaces
            ' Row and column 0 are unused, so matrix indices match objUniqueFaces. The diagonal is
            ' filled, but the traversal skips it.
            For m = 1 To lngUniqueFaces
                bAdjArray(i, m) = objUniqueFaces(i).IsFaceAdjacent(objUniqueFaces(m))
            Next m
        Next i

        ReDim bFacePath(lngUniqueFaces)
        ReDim bSearchedPaths(lngUniqueFaces)

        ' assume none of the faces are adjacent to begin with
        For i = 1 To lngUniqueFaces
            bFacePath(i) = False
            bSearchedPaths(i) = False
        Next i

        ' leftmost face is always adjacent to itself, so always
        ' mark it as found on the path
        bFacePath(1) = True
        ' Face 1 is the root. The group counts as connected only if every other face is reached
        ' from it.
        bSearchedPaths(1) = True

        ' start the tree traversal 
        TraverseAdjacentFaces(bAdjArray, bFacePath, 1, lngUniqueFaces, bSearchedPaths)

        ' Test to see if all the faces are located on the path.
        bAdjacentFaces = True

        For i = 1 To lngUniqueFaces
            If bFacePath(i) = False Then
                bAdjacentFaces = False
                Exit For
            End If
        Next i

        AreCollectedFacesAdjacent = bAdjacentFaces
    End Function

    ''' <summary>
    ''' Depth-first walk from face lngIndex. A face is marked in bSearchedPaths before it is
    ''' entered, so each face is entered at most once and the recursion depth is at most lngFaces.
    ''' Only row lngIndex is read, so adjacency is followed in the direction IsFaceAdjacent reported
    ''' it.
    ''' </summary>
    Public Sub TraverseAdjacentFaces(ByRef bAdjArray(,) As Boolean, ByRef bFacePath() As Boolean, ByRef lngIndex As Integer, ByRef lngFaces As Integer, ByRef bSearchedPaths() As Boolean)
        Dim i As Integer

        For i = 1 To lngFaces
            If (i <> lngIndex) Then
                If bAdjArray(lngIndex, i) = True And bSearchedPaths(i) = False Then
                    bSearchedPaths(i) = True
                    bFacePath(i) = True
                    TraverseAdjacentFaces(bAdjArray, bFacePath, i, lngFaces, bSearchedPaths)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns True when every non-Nothing entry shares the Index of the first non-Nothing entry.
    ''' Nothing entries are ignored, so probes that missed do not break the match. lngIndex is
    ''' written at that first entry even if a later mismatch makes the result False. When every
    ''' entry is Nothing, lngIndex is not written and the result is False.
    ''' </summary>
    Public Function AreCollectedFacesTheSame(ByRef objFaces() As Object, ByRef lngIndex As Integer) As Boolean
        ' Purpose:  check to collected faces and compare them
        ' Inputs:   array of face objects

        ' Output:   TRUE if the faces are the same, FALSE if they are different

        Dim i As Integer
        Dim lngStartBound As Integer
        Dim lngEndBound As Integer
        Dim tFaceIndex As Integer
        Dim bFirstIterationComplete As Boolean
        Dim bAreFacesTheSame As Boolean
        lngStartBound = LBound(objFaces)
        lngEndBound = UBound(objFaces)

        If lngStartBound = 0 Then
            lngStartBound = 1
        End If

        bAreFacesTheSame = False
        bFirstIterationComplete = False

        For i = lngStartBound To lngEndBound
            If Not objFaces(i) Is Nothing Then
                ' if this is the first time through, then
                ' set the face index to the first value in the array
                If Not bFirstIterationComplete Then
                    tFaceIndex = objFaces(i).Index
                    lngIndex = i
                    bFirstIterationComplete = True
                    bAreFacesTheSame = True
                Else
                    ' check all other indexes, and once we find one that's different,
                    ' we're done
                    If objFaces(i).Index <> tFaceIndex Then
                        bAreFacesTheSame = False
                        Exit For
                    End If
                End If
            End If
        Next i

        AreCollectedFacesTheSame = bAreFacesTheSame
    End Function

    ''' <summary>
    ''' This is stricter than AreCollectedFacesTheSame. Every entry from element 1 on must be
    ''' present and share one Index, so a single missed probe gives False. Element 0 is skipped when
    ''' the lower bound is 0.
    ''' </summary>
    Public Function AreFacesTheSame(ByRef objFaces() As Object) As Boolean
        ' Purpose:  check to see if all faces are the same
        ' Inputs:   array of face objects

        ' Output:   TRUE if the faces are the same, FALSE if they are different

        Dim i As Integer
        Dim lngStartBound As Integer
        Dim lngEndBound As Integer
        Dim tFaceIndex As Integer

        lngStartBound = LBound(objFaces)
        lngEndBound = UBound(objFaces)

        If lngStartBound = 0 Then
            lngStartBound = 1
        End If

        If objFaces(lngStartBound) Is Nothing Then
            AreFacesTheSame = False
            Exit Function
        End If

        tFaceIndex = objFaces(lngStartBound).Index
        AreFacesTheSame = True

        For i = lngStartBound To lngEndBound
            If objFaces(i) Is Nothing Then
                AreFacesTheSame = False
                Exit For
            End If
            If objFaces(i).Index <> tFaceIndex Then
                AreFacesTheSame = False
                Exit For
            End If
        Next i
    End Function

    ''' <summary>
    ''' Picks the present face with the largest distance strictly above 0. Ties keep the earlier
    ''' index. lngIndex becomes 0 when no present face has a positive distance, so callers preset it
    ''' to 0 and test for 0. When the two arrays' bounds differ, it returns without writing
    ''' lngIndex.
    ''' </summary>
    Public Sub GetFurthestFace(ByRef objFaces() As Object, ByRef dblDistances() As Double, ByRef lngIndex As Integer)
        ' Purpose:  retrieve the face index of the furthest face
        ' Inputs:   array of faces, array of distances

        ' Output:   index of the face furthest away from the collection point

        Dim lngMax As Integer
        Dim dblMax As Double
        Dim i As Integer
        Dim lngStartBoundFace As Integer
        Dim lngEndBoundFace As Integer
        Dim lngStartBoundDist As Integer
        Dim lngEndBoundDist As Integer

        lngStartBoundFace = LBound(objFaces)
        lngEndBoundFace = UBound(objFaces)
        lngStartBoundDist = LBound(dblDistances)
        lngEndBoundDist = UBound(dblDistances)

        ' dimensions must match
        If lngStartBoundFace <> lngStartBoundDist Or lngEndBoundFace <> lngEndBoundDist Then
            Exit Sub
        End If

        If lngStartBoundFace = 0 Then
            lngStartBoundFace = 1
        End If

        dblMax = 0

        For i = lngStartBoundFace To lngEndBoundFace
            If dblDistances(i) > dblMax And Not objFaces(i) Is Nothing Then
                lngMax = i
                dblMax = dblDistances(i)
            End If
        Next i

        lngIndex = lngMax
    End Sub

    ''' <summary>
    ''' Builds five probe transforms per direction, indexed 1 to XFORM_MIDDLE with element 0 unused:
    ''' the four profile corners and the centre at half height. The forward and backward sets share
    ''' positions and differ only in heading, which is turned a further 180 degrees for the backward
    ''' set. The counts are returned through the optional arguments.
    ''' </summary>
    Public Sub GetTransforms(ByRef cForwardTransforms() As ICTransform, ByRef cBackwardTransforms() As ICTransform, Optional ByRef lngForwardTransforms As Integer = 0, Optional ByRef lngBackwardTransforms As Integer = 0)
        Dim i As Integer
        Dim lngIndex As Integer
        Dim dblThickness As Double
        Dim dblTaperOffset As Double
        Dim dblTopThickness As Double
        Dim cTipMeasVector As New ICVector4d
        ' Sized 0..5 by 0..3. Only rows 1 to 4 and columns 1 to 3 are filled, because the middle
        ' probe is shifted directly.
        Dim dblTransforms(XFORM_MIDDLE, 3) As Double
        Dim tRibData As tRibData

        ' The parentheses pass a copy of tRib, so SetRibDataEqual cannot change tRib through a
        ' ByRef parameter.
        SetRibDataEqual(tRibData, (tRib))

        lngIndex = XFORM_MIDDLE

        lngForwardTransforms = lngIndex
        lngBackwardTransforms = lngIndex

        ReDim cForwardTransforms(lngIndex)
        ReDim cBackwardTransforms(lngIndex)

        For i = 1 To lngIndex
            cForwardTransforms(i) = New ICTransform
            cForwardTransforms(i).InheritTransform(tRibPosition.Transform)
            cBackwardTransforms(i) = New ICTransform
            cBackwardTransforms(i).InheritTransform(tRibPosition.Transform)
        Next i

        ' This is half the base thickness. Each side narrows by tan(angle) × height, with degrees
        ' converted by pi/180. Example: thickness 4, height 20 and taper 5 degrees give a half
        ' width of 2, an offset of about 1.75 and a top half width of about 0.25.
        dblThickness = tRibData.dblThickness / 2@
        dblTaperOffset = Math.Tan(tRibData.dblTaperAngle * 0.017453292519943278) * tRibData.dblHeight
        dblTopThickness = dblThickness - dblTaperOffset

        ' define lower left and right and then rotate for the first four corners
        cTipMeasVector.SetPosition(-dblThickness, 0@, (tRibData.dblHeight * 0.0001))
        cTipMeasVector.Rotate(3, tRibData.dblDirAngle)
        cTipMeasVector.GetPosition(dblTransforms(1, 1), dblTransforms(1, 2), dblTransforms(1, 3))

        cTipMeasVector.SetPosition(dblThickness, 0@, (tRibData.dblHeight * 0.0001))
        cTipMeasVector.Rotate(3, tRibData.dblDirAngle)
        cTipMeasVector.GetPosition(dblTransforms(XFORM_LOWER_RIGHT, 1), dblTransforms(XFORM_LOWER_RIGHT, 2), dblTransforms(XFORM_LOWER_RIGHT, 3))

        cTipMeasVector.SetPosition(-dblTopThickness, 0@, (tRibData.dblHeight * 0.9999))
        cTipMeasVector.Rotate(3, tRibData.dblDirAngle)
        cTipMeasVector.GetPosition(dblTransforms(XFORM_UPPER_LEFT, 1), dblTransforms(XFORM_UPPER_LEFT, 2), dblTransforms(XFORM_UPPER_LEFT, 3))

        cTipMeasVector.SetPosition(dblTopThickness, 0@, (tRibData.dblHeight * 0.9999))
        cTipMeasVector.Rotate(3, tRibData.dblDirAngle)
        cTipMeasVector.GetPosition(dblTransforms(XFORM_UPPER_RIGHT, 1), dblTransforms(XFORM_UPPER_RIGHT, 2), dblTransforms(XFORM_UPPER_RIGHT, 3))

        cTipMeasVector = Nothing

        ' shift into position for rib creation and collection
        cForwardTransforms(XFORM_LOWER_LEFT).ShiftLocal(dblTransforms(XFORM_LOWER_LEFT, 1), dblTransforms(XFORM_LOWER_LEFT, 2), dblTransforms(XFORM_LOWER_LEFT, 3))
        cForwardTransforms(XFORM_LOWER_RIGHT).ShiftLocal(dblTransforms(XFORM_LOWER_RIGHT, 1), dblTransforms(XFORM_LOWER_RIGHT, 2), dblTransforms(XFORM_LOWER_RIGHT, 3))
        cForwardTransforms(XFORM_UPPER_LEFT).ShiftLocal(dblTransforms(XFORM_UPPER_LEFT, 1), dblTransforms(XFORM_UPPER_LEFT, 2), dblTransforms(XFORM_UPPER_LEFT, 3))
        cForwardTransforms(XFORM_UPPER_RIGHT).ShiftLocal(dblTransforms(XFORM_UPPER_RIGHT, 1), dblTransforms(XFORM_UPPER_RIGHT, 2), dblTransforms(XFORM_UPPER_RIGHT, 3))
        ' The middle probe lies on the centreline, so only its height is set.
        cForwardTransforms(XFORM_MIDDLE).ShiftLocal(0@, 0@, tRibData.dblHeight * 0.5)

        cBackwardTransforms(XFORM_LOWER_LEFT).ShiftLocal(dblTransforms(XFORM_LOWER_LEFT, 1), dblTransforms(XFORM_LOWER_LEFT, 2), dblTransforms(XFORM_LOWER_LEFT, 3))
        cBackwardTransforms(XFORM_LOWER_RIGHT).ShiftLocal(dblTransforms(XFORM_LOWER_RIGHT, 1), dblTransforms(XFORM_LOWER_RIGHT, 2), dblTransforms(XFORM_LOWER_RIGHT, 3))
        cBackwardTransforms(XFORM_UPPER_LEFT).ShiftLocal(dblTransforms(XFORM_UPPER_LEFT, 1), dblTransforms(XFORM_UPPER_LEFT, 2), dblTransforms(XFORM_UPPER_LEFT, 3))
        cBackwardTransforms(XFORM_UPPER_RIGHT).ShiftLocal(dblTransforms(XFORM_UPPER_RIGHT, 1), dblTransforms(XFORM_UPPER_RIGHT, 2), dblTransforms(XFORM_UPPER_RIGHT, 3))
        cBackwardTransforms(XFORM_MIDDLE).ShiftLocal(0@, 0@, tRibData.dblHeight * 0.5)

        ' rotate all transforms -90 in local X
        ' then rotate all transforms by dblDirAngle
        For i = 1 To lngIndex
            ' The -90 degree turn about local X comes before the heading turn about local axis 2.
            ' The heading is therefore applied in the already tilted frame, so swapping them
            ' changes the probe direction.
            cForwardTransforms(i).RotateAboutLocalAxis(1, -90@)
            cForwardTransforms(i).RotateAboutLocalAxis(2, tRibData.dblDirAngle)

            ' these are the backward transforms
            cBackwardTransforms(i).RotateAboutLocalAxis(1, -90@)
            cBackwardTransforms(i).RotateAboutLocalAxis(2, (tRibData.dblDirAngle + 180))
        Next i
    End Sub

    ''' <summary>
    ''' Builds the rib shape and draws its tapered profile. It then ends each extrude direction at
    ''' the face hit by that direction's chosen probe.
    ''' </summary>
    Public Sub CreateRib(ByRef Position As tPosition, ByRef tExtrudeInfo As tExtrudeData, ByRef Rib As tRibData)
        Dim objParent As Object
        Dim cRibShape As New ICShape
        Dim lngIndex As Integer
        Dim objComponent As Object
        Dim objExtrude As Object
        Dim objSizeBox As Object
        Dim objBehavior As Object
        Dim objSketch As Object
        Dim objLine As Object
        Dim objProfileComponent As Object
        Dim dblTaperOffset As Double
        Dim cPosition As New ICPosition
        Dim dblRibSketchTolerance As Double
        Dim bExtrudeSuccess As Boolean
        Dim objRibFace As Object
        Dim objForwardFaces() As Object
        Dim dblForwardDistances() As Double
        Dim objBackwardFaces() As Object
        Dim dblBackwardDistances() As Double
        Dim objPause As Object

        ' Get the current units length in meters and provide a small tolerance
        ' for the numeric check because 10.1 is saved internally as 10.10000001192092
        dblRibSketchTolerance = (New UnitUtils).ConvertUnits(objPage, 0.01@, UnitUtils.ICUnit.Meter, UnitUtils.ICUnit.Centimeter)

        ' get the parent container and create a new shape
        objParent = Position.Parent
        cRibShape.Shape = objParent.Components(EyeShapeComponentTypes.eyeShapeTypeSurfaceBody).Item(1).Shapes(EyeShapeTypes.eyeShapeComponent).Add
        cRibShape.Shape.Name = My.Resources.IDS_SN_RIB

        ' inherit position from the parent and set the position of the shape accordingly
        With cRibShape.Position
            .InheritPosition(Position.Position)
            .SetShapePosition()
        End With

        ' need to rotate 90 degrees in X so that +X = Thickness (dblThickness)
        ' need to rotate by the direction angle for the final position

        cRibShape.Shape.Rotate(EyePositionAndAnchorComponentVariables.eyePositionRotationX, 1.570796326794895)
        ' Rotate takes radians. The first turn is pi/2 about X. This one turns about Z by (180 -
        ' dblDirAngle) degrees. Example: a direction angle of 30 gives 150 degrees, about 2.618
        ' radians.
        cRibShape.Shape.Rotate(EyePositionAndAnchorComponentVariables.eyePositionRotationZ, (180@ - Rib.dblDirAngle) * 0.017453292519943278)

        If cRibShape.Shape.Components(EyeShapeComponentTypes.eyeShapeTypeComponent).Count = 0 Then
            objComponent = cRibShape.Shape.Components(EyeShapeComponentTypes.eyeShapeTypeComponent).Add
        Else
            objComponent = cRibShape.Shape.Components(EyeShapeComponentTypes.eyeShapeTypeComponent).Item(1)
        End If

        ' set the shape variables to the rib data
        objComponent.Variable(EyeSizeboxComponentVariables.eyeSizeboxVariableDimensionX).Value = Rib.dblThickness
        objComponent.Variable(EyeSizeboxComponentVariables.eyeSizeboxVariableDimensionY).Value = Rib.dblHeight
        objComponent.Variable(EyeSizeboxComponentVariables.eyeSizeboxVariableDimensionZ).Value = 0

        ' Create an extrude component
        If cRibShape.Shape.Components(EyeShapeComponentTypes.eyeShapeTypeOperation).Count = 0 Then
            objExtrude = cRibShape.Shape.Components(EyeShapeComponentTypes.eyeShapeTypeOperation).Add
        Else
            objExtrude = cRibShape.Shape.Components(EyeShapeComponentTypes.eyeShapeTypeOperation).Item(1)
        End If

        objExtrude.Variable(EyePositionAndAnchorComponentVariables.eyeExtrudeVariableDirection).Value = 1
        objExtrude.Variable(EyePositionAndAnchorComponentVariables.eyeExtrudeVariableTaper).Value = -90

        ' Rotate -90 because the extrude is normal to the profile
        cRibShape.Shape.Rotate(EyePositionAndAnchorComponentVariables.eyePositionRotationX, -1.570796326794895)

        ' create a new solidbody
        If cRibShape.Shape.Components(EyeShapeComponentTypes.eyeShapeTypeSolidBody).Count = 0 Then
            objSketch = cRibShape.Shape.Components(EyeShapeComponentTypes.eyeShapeTypeSolidBody).Add
        Else
            objSketch = cRibShape.Shape.Components(EyeShapeComponentTypes.eyeShapeTypeSolidBody).Item(1)
        End If

        objSketch.Variable(EyeSolidComponentVariables.eyeBodyVariableFilletTolerance).Value = dblRibSketchTolerance

        ' create an orphan sketch
        If cRibShape.Shape.Components(EyeShapeComponentTypes.eyeShapeTypeGroup).Count = 0 Then
            objLine = cRibShape.Shape.Components(EyeShapeComponentTypes.eyeShapeTypeGroup).Add
        Else
            objLine = cRibShape.Shape.Components(EyeShapeComponentTypes.eyeShapeTypeGroup).Item(1)
        End If

        objLine.Variable(EyeBehaviorComponentVariables.eyeBehaviorVariableTimeline).Value = EyeMoveBehaviorTypes.eyeMoveBehavior

        ' get the component that holds the profile
        If cRibShape.Shape.Components(EyeShapeComponentTypes.eyeShapeTypeExtrude).Count = 0 Then
            objProfileComponent = cRibShape.Shape.Components(EyeShapeComponentTypes.eyeShapeTypeExtrude).Add
        Else
            objProfileComponent = cRibShape.Shape.Components(EyeShapeComponentTypes.eyeShapeTypeExtrude).Item(1)
        End If

        objPause = objProfileComponent.Profile.Components(EyeShapeComponentTypes.eyeShapeTypeSketch).Add

        ' This is the same taper offset as in GetTransforms, so the corner probes match this
        ' profile. The profile is a trapezoid with base width dblThickness and top width
        ' dblThickness - 2 × dblTaperOffset. When the offset exceeds half the thickness, the top
        ' corners cross over. Example: thickness 4, height 20 and 10 degrees give an offset of
        ' about 3.53, so the upper-right point lands at x = -1.53 and the upper-left at +1.53.
        dblTaperOffset = Math.Tan(Rib.dblTaperAngle * 0.017453292519943278) * Rib.dblHeight

        ' build a profile for extrude
        ' define a starting point
        objPause.SetStartPoint(-(Rib.dblThickness / 2), 0)

        ' lower right corner
        objPause.AddLineTo(Rib.dblThickness / 2, 0)

        ' upper right corner
        objPause.AddLineTo((Rib.dblThickness / 2 - dblTaperOffset), Rib.dblHeight)

        ' upper left corner
        objPause.AddLineTo((-Rib.dblThickness / 2 + dblTaperOffset), Rib.dblHeight)

        ' back to origin
        objPause.AddLineTo(-(Rib.dblThickness / 2), 0)

        ' update the shape
        cRibShape.Shape.Update()

        ' fit the sizebox
        cRibShape.Shape.ResetSizeBox()

        objExtrude.Variable(EyeSizeboxComponentVariables.eyeSizeboxVariableDimensionX).Value = (Rib.dblThickness / 2)
        objExtrude.Variable(EyeSizeboxComponentVariables.eyeSizeboxVariableDimensionY).Value = 0

        ' set the forward extrude condition to a collected face, if possible
        If GetFacesFromTransform(tExtrudeInfo.cForwardTransform, tRibPosition.Parent, objForwardFaces, dblForwardDistances, True) Then
            objRibFace = objForwardFaces(FACE_FIRST_HIT)

            ' the extrude we created before has its closest face information stored on it
            With cRibShape.Shape
                .SetExtrudeCondition(EyeExtrudeDirection.eyeExtrudeDirectionPositive, tExtrudeInfo.intForwardCondition, objRibFace)
                .Update()
            End With

            ' update the page
            objPage.Update()
        End If

        ' Only the backward probe is moved along its local Z before collecting, by half the sketch
        ' tolerance plus 0.00001. The transform object is the one held in cBackwardTransforms by
        ' BeginRibCreation, so that array entry is shifted too.
        tExtrudeInfo.cBackwardTransform.ShiftLocal(0, 0, dblRibSketchTolerance / 2 + 0.00001)

        If GetFacesFromTransform(tExtrudeInfo.cBackwardTransform, tRibPosition.Parent, objBackwardFaces, dblBackwardDistances, True) Then
            objRibFace = objBackwardFaces(FACE_FIRST_HIT)

            ' the extrude we created before has its closest face information stored on it
            With cRibShape.Shape
                .SetExtrudeCondition(EyeExtrudeDirection.eyeExtrudeDirectionNegative, tExtrudeInfo.intBackwardCondition, objRibFace)
                .Update()
            End With

            ' update the page
            objPage.Update()
        End If

        ' center size in .X and .Y
        objComponent.Variable(EyeSizeboxComponentVariables.eyeSizeboxVariableCenteredPoints).Value = EyeSizeboxFixedPoints.eyeSizeboxFixedPointsXY

        ' set fixed to left edge so only moves in Z
        objComponent.Variable(EyeSizeboxComponentVariables.eyeSizeboxVariableFixedPoints).Value = EyeSizeboxFixedPoints.eyeSizeboxFixedPointsX

        ' disable growth in X because it has changed...now Z 
        ' eyeSizeboxVariableGrowthZ - Growth / Thickness feature is also disabled by the fixed points setting above
        objComponent.Variable(EyeSizeboxComponentVariables.eyeSizeboxVariableGrowthX).Value = 1

        ' remove references
        cRibShape = Nothing
    End Sub

    ''' <summary>
    ''' Probes in both directions and picks an end condition and probe transform for each. The rib
    ''' is created only when both directions succeed; otherwise a message box reports that faces
    ''' could not be collected.
    ''' </summary>
    Public Sub BeginRibCreation()
        Dim objLightweightFacesTest(2) As Object
        Dim tExtrudeUnderDebug As tExtrudeData
        Dim cForwardTransforms() As ICTransform
        Dim cBackwardTransforms() As ICTransform
        Dim lngForwardTransforms As Integer
        Dim lngBackwardTransforms As Integer
        Dim lngIndex As Integer
        Dim objParent As Object
        Dim objForwardFaces() As Object
        Dim objBackwardFaces() As Object
        Dim dblForwardDistances() As Double
        Dim dblBackwardDistances() As Double
        Dim lngClosestForwardFace As Integer
        Dim lngClosestBackwardFace As Integer
        Dim dblCollectionPosition As Double
        Dim dblDistances() As Double
        Dim tfFwdFacesTheSame As Boolean
        Dim tfBwdFacesTheSame As Boolean
        Dim bAreFacesTheSame As Boolean
        Dim bForwardSuccess As Boolean
        Dim bBackwardSuccess As Boolean
        Dim lngSameFaceIndexFwd As Integer

        ' get the direction for all transforms and set the initial position
        GetTransforms(cForwardTransforms, cBackwardTransforms, lngForwardTransforms, lngBackwardTransforms)

        objParent = tRibPosition.Parent

        ' set the display window caption
        SetDisplayText(My.Resources.IDS_SB_EVALUATING_FACE_BOUNDARIES)

        ' Arrays run 0..count. The probe loops fill 1 to count, and element 0 stays Nothing.
        ReDim objForwardFaces(lngForwardTransforms)
        ReDim dblForwardDistances(lngForwardTransforms)

        ' get the distance to every face
        For lngIndex = 1 To lngForwardTransforms
            ' Fresh single-slot arrays on each pass keep an earlier probe's result from being read
            ' as this one's. The hit is read from element 1. A miss stores Nothing and leaves the
            ' distance at 0, which GetFurthestFace skips.
            ReDim dblDistances(0)
            ReDim objLightweightFacesTest(0)

            If GetFacesFromTransform(cForwardTransforms(lngIndex), objParent, objLightweightFacesTest, dblDistances, True) Then
                objForwardFaces(lngIndex) = objLightweightFacesTest(1)
                dblForwardDistances(lngIndex) = dblDistances(1)
            Else
                objForwardFaces(lngIndex) = Nothing
            End If
        Next lngIndex

        ReDim objBackwardFaces(lngBackwardTransforms)
        ReDim dblBackwardDistances(lngBackwardTransforms)

        For lngIndex = 1 To lngBackwardTransforms
            ReDim dblDistances(0)
            ReDim objLightweightFacesTest(0)

            If GetFacesFromTransform(cBackwardTransforms(lngIndex), objParent, objLightweightFacesTest, dblDistances, True) Then
                objBackwardFaces(lngIndex) = objLightweightFacesTest(1)
                dblBackwardDistances(lngIndex) = dblDistances(1)
            Else
                objBackwardFaces(lngIndex) = Nothing
            End If
        Next lngIndex

        ' These are placeholders. Every path that sets a direction's success flag also assigns
        ' that direction's transform.
        tExtrudeUnderDebug.cBackwardTransform = New ICTransform
        tExtrudeUnderDebug.cForwardTransform = New ICTransform

        ' see if every face in the face array is equal
        tfFwdFacesTheSame = AreFacesTheSame(objForwardFaces)
        tfBwdFacesTheSame = AreFacesTheSame(objBackwardFaces)

        ' if every face is the same, this is the easiest case
        If tfFwdFacesTheSame Then
            ' All five probes hit one face, so any probe would do; the lower-left one is used.
            tExtrudeUnderDebug.cForwardTransform = cForwardTransforms(XFORM_LOWER_LEFT)
            tExtrudeUnderDebug.intForwardCondition = EyeExtrudeCondition.eyeExtrudeConditionAllFaces
            bForwardSuccess = True
        End If

        If tfBwdFacesTheSame Then
            tExtrudeUnderDebug.cBackwardTransform = cBackwardTransforms(XFORM_LOWER_LEFT)
            tExtrudeUnderDebug.intBackwardCondition = EyeExtrudeCondition.eyeExtrudeConditionAllFaces
            bBackwardSuccess = True
        End If

        ' Forward rule when the five probes did not all hit one face. First, if every probe that
        ' hit shares one face, extrude to all faces from the first of those probes. Next, if all
        ' five hit and their faces form one adjacency-connected group, use the furthest probe with
        ' the Back condition. Otherwise use the furthest probe that hit: Back when DoAllFacesExist
        ' passes, AllFaces when it does not. Success stays False only when no probe hit anything
        ' at a positive distance.
        If bForwardSuccess = False Then
            ' if all faces are the same, but the face exists and is not the same face, we are done
            bForwardSuccess = AreCollectedFacesTheSame(objForwardFaces, lngSameFaceIndexFwd)

            If bForwardSuccess = True Then
                tExtrudeUnderDebug.cForwardTransform = cForwardTransforms(lngSameFaceIndexFwd)
                tExtrudeUnderDebug.intForwardCondition = EyeExtrudeCondition.eyeExtrudeConditionAllFaces
            Else
                ' see if the valid faces (we successfully collected faces for) are adjacent
                ' if they are, then we know that we can use the same face as the closest on the forward and eyeExtrudeOFFSETTOFACE option
                bForwardSuccess = AreCollectedFacesAdjacent(objForwardFaces)

                If bForwardSuccess Then
                    ' All five probes hit, and their faces form one connected group.
                    ' lngClosestBackwardFace is used here as scratch for the forward side.
                    lngClosestBackwardFace = 0
                    GetFurthestFace(objForwardFaces, dblForwardDistances, lngClosestBackwardFace)

                    ' now set the transforms
                    tExtrudeUnderDebug.cForwardTransform = cForwardTransforms(lngClosestBackwardFace)
                    tExtrudeUnderDebug.intForwardCondition = EyeExtrudeCondition.eyeExtrudeConditionBack
                Else
                    ' if the faces are not adjacent or all of them aren't the same
                    ' we don't want to use any type of eyeExtrudeOFFSETTOFACE option
                    ' here, if the face exists, use it
                    lngClosestForwardFace = 0
                    GetFurthestFace(objForwardFaces, dblForwardDistances, lngClosestForwardFace)

                    ' 0 means no probe hit a face at a positive distance. Success then stays
                    ' False.
                    If lngClosestForwardFace <> 0 Then
                        ' if a forward face has been found thus far, meaning it exists
                        ' see if all of the faces actually exist
                        tExtrudeUnderDebug.cForwardTransform = cForwardTransforms(lngClosestForwardFace)
                        bForwardSuccess = DoAllFacesExist(objForwardFaces)

                        If bForwardSuccess Then
                            ' we set the condition as eyeExtrudeConditionBack so that the extrude will pick
                            ' a face 50% of the rib height over if it doesn't find a face on the first hit
                            tExtrudeUnderDebug.intForwardCondition = EyeExtrudeCondition.eyeExtrudeConditionBack
                        Else
                            ' if not all faces exist from the list
                            ' then manually begin shifting the rib up to 5.5mm to attempt to collect
                            ' a face at the location
                            bForwardSuccess = True
                            tExtrudeUnderDebug.intForwardCondition = EyeExtrudeCondition.eyeExtrudeConditionAllFaces
                        End If
                    End If
                End If
            End If
        End If

        ' repeat for the backward faces
        If bBackwardSuccess = False Then
            ' lngSameFaceIndexFwd is reused for the backward side. It is read only after this call
            ' returns True, and a True result means this call has just set it.
            bBackwardSuccess = AreCollectedFacesTheSame(objBackwardFaces, lngSameFaceIndexFwd)

            If bBackwardSuccess = True Then
                tExtrudeUnderDebug.cBackwardTransform = cBackwardTransforms(lngSameFaceIndexFwd)
                tExtrudeUnderDebug.intBackwardCondition = EyeExtrudeCondition.eyeExtrudeConditionAllFaces
            Else
                bBackwardSuccess = AreCollectedFacesAdjacent(objBackwardFaces)

                If bBackwardSuccess = True Then
                    lngClosestBackwardFace = 0
                    GetFurthestFace(objBackwardFaces, dblBackwardDistances, lngClosestBackwardFace)

                    tExtrudeUnderDebug.cBackwardTransform = cBackwardTransforms(lngClosestBackwardFace)
                    tExtrudeUnderDebug.intBackwardCondition = EyeExtrudeCondition.eyeExtrudeConditionBack
                Else
                    lngClosestBackwardFace = 0
                    GetFurthestFace(objBackwardFaces, dblBackwardDistances, lngClosestBackwardFace)

                    If lngClosestBackwardFace <> 0 Then
                        ' if a backward face has been found thus far, meaning it exists
                        ' see if all of the faces actually exist
                        tExtrudeUnderDebug.cBackwardTransform = cBackwardTransforms(lngClosestBackwardFace)
                        bBackwardSuccess = DoAllFacesExist(objBackwardFaces)

                        If bBackwardSuccess Then
                            ' we set the condition as eyeExtrudeConditionBack so that the extrude will pick
                            ' a face 50% of the rib height over if it doesn't find a face on the first hit
                            tExtrudeUnderDebug.intBackwardCondition = EyeExtrudeCondition.eyeExtrudeConditionBack
                        Else
                            ' if not all faces exist from the list
                            ' then manually begin shifting the rib up to 5.5mm to attempt to collect
                            ' a face at the location
                            bBackwardSuccess = True
                            tExtrudeUnderDebug.intBackwardCondition = EyeExtrudeCondition.eyeExtrudeConditionAllFaces
                        End If
                    End If
                End If
            End If
        End If

        ' if forward and backward creation are successful, perform the rib creation
        If bForwardSuccess And bBackwardSuccess Then

            SetDisplayText(My.Resources.IDS_SB_CREATING_RIB)

            ' The parentheses pass a copy of tRibPosition. tExtrudeUnderDebug is passed by
            ' reference, and CreateRib shifts its backward transform.
            CreateRib((tRibPosition), tExtrudeUnderDebug, tRib)
        Else
            MessageBox.Show(My.Resources.IDS_MB_FAILED_UNABLE_TO_COLLECT_FACES, My.Resources.IDS_MB_FAILED_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        For lngIndex = 1 To lngForwardTransforms
            cForwardTransforms(lngIndex) = Nothing
        Next

        For lngIndex = 1 To lngBackwardTransforms
            cBackwardTransforms(lngIndex) = Nothing
        Next

    End Sub

End Module
