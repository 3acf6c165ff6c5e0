Imports DordaTra
Imports ICAOCommon
Imports System.Runtime.InteropServices

''' <summary>
''' Builds an extruded feature in the scene from a 2D profile and edits existing extrudes. Settings
''' are held in fields until Create or UpdateExtrude pushes them to the shape.
''' </summary>
<Guid("45DEC67B-A02B-43BB-A063-723F51B25168"), ClassInterface(ClassInterfaceType.None), ProgId("ICAOExtrude.ICExtrude")> _
Public Class ICExtrude
    
    ''' <summary>
    ''' Only these two values are handled. Any other ExtrudeType skips every Select Case below, so
    ''' no depth or start Z is written.
    ''' </summary>
    Enum ICExtrudeTypes
        EXTRUDE_BLIND = 1
        EXTRUDE_MIDPLANE = 2
    End Enum
    
    Private cProfileData As ICProfile
    Private objParent As Object
    Private bProfileSet As Boolean = False
    Private objNewExtrude As Object
    Private lngExtrudeType As Integer = ICExtrudeTypes.EXTRUDE_BLIND
    Private dblHeight As Double = 5
    Private dblTaperAngle As Double = 0
    Private dblWallThickness As Double
    Private bReverseDirection As Boolean = False
    Private bNeedRotation As Boolean = False
    Private bRemoveMaterial As Boolean = False
    Private m_pPage As Object

    Private Const triFillet As Int16 = 0    'fillet added profile component

    'extrude variables
    Private Const VAR_X As Int16 = 1        'x variable
    Private Const VAR_Y As Int16 = 2        'y variable
    Private Const VAR_C As Int16 = 3        'c variable
    Private Const VAR_D As Int16 = 4        'd variable
    Private Const VAR_E As Int16 = 5        'e variable
    Private Const VAR_F As Int16 = 6        'f variable
    Private Const VAR_G As Int16 = 7        'g variable
    Private Const VAR_THETA As Int16 = 8    'theta variable
    Private Const VAR_S1 As Int16 = 9
    Private Const VAR_S2 As Int16 = 10

    'position variables
    Public PosX As Double
    Public PosY As Double
    Public PosZ As Double
    Public RotX As Double
    Public RotY As Double
    Public RotZ As Double
    Public RotAngle As Double

    Public Sub New()

        ' Runs before any dialog is shown, so UI text follows the configured culture.
        Call ICSystemUtils.SetUiCulture()

    End Sub

    Public Sub InitializePage(ByVal pPage As Object)

        m_pPage = pPage

    End Sub

    'Preview methods
    Public Sub Drop(ByVal objDefinitionShape As Object, ByVal X As Integer, ByVal Y As Integer)

        'The shape is being dropped, execute the dropping initialization sequence
        Initialize.tInitializeData.lngInitializeType = 1
        Call Initialize.OnDrop(objDefinitionShape)
        objDefinitionShape = Nothing

        ' This clears the instance and the shared state, so after a drop or double-click, Page,
        ' Parent and Profile must be set again before any reuse.
        Call CleanupObjects()

    End Sub

    Public Sub DblClick(ByVal obj2DExtrude As Object, ByVal X As Integer, ByVal Y As Integer)

        Initialize.tInitializeData.lngInitializeType = 2

        Call Edit.Edit2DExtrude(obj2DExtrude)
        obj2DExtrude = Nothing

        Call CleanupObjects()

    End Sub

    Public Property Parent() As Object
        Get
            'return the parent variable
            Parent = objParent

        End Get
        Set(ByVal pparent As Object)
            objParent = pparent
        End Set
    End Property

    Public Property ExtrudeType() As Integer
        Get

            ExtrudeType = lngExtrudeType

        End Get
        Set(ByVal plngExtrudeType As Integer)

            lngExtrudeType = plngExtrudeType

        End Set
    End Property

    Public Property TaperAngle() As Double
        Get

            'return the taper angle
            TaperAngle = dblTaperAngle

        End Get
        Set(ByVal pTaperAngle As Double)
            'set the taper angle
            dblTaperAngle = pTaperAngle
        End Set
    End Property

    Public Property WallThickness() As Double
        Get

            'return the wall thickness
            WallThickness = dblWallThickness

        End Get
        Set(ByVal pWallThickness As Double)
            'set the wall thickness
            dblWallThickness = pWallThickness

        End Set
    End Property

    Public Property Height() As Double
        Get
            'return the height of the extrude
            Height = dblHeight
        End Get
        Set(ByVal pHeight As Double)
            dblHeight = pHeight
        End Set
    End Property
    Public Property ReverseExtrudeDirection() As Boolean
        Get
            ReverseExtrudeDirection = bReverseDirection
        End Get
        Set(ByVal pboolDirection As Boolean)
            ' The flag toggles only when the value actually changes. Setting the same value twice
            ' leaves it alone, and setting true then false cancels out. The result is true only
            ' when the direction differs from what was last applied to the shape.
            If bReverseDirection = pboolDirection Then
                If bNeedRotation Then
                    bNeedRotation = True
                Else
                    bNeedRotation = False
                End If
            Else
                If bNeedRotation Then
                    bNeedRotation = False
                Else
                    bNeedRotation = True
                End If
            End If
            bReverseDirection = pboolDirection
        End Set
    End Property

    Public Property Profile() As ICAOCommon.ICProfile
        Get

            'return the profile data
            Profile = cProfileData

        End Get
        Set(ByVal cProfile As ICAOCommon.ICProfile)
            'set the profile data
            cProfileData = cProfile
        End Set
    End Property
    Public Property RemoveMaterial() As Boolean
        Get
            RemoveMaterial = bRemoveMaterial
        End Get
        Set(ByVal bNewRemoveMaterial As Boolean)
            bRemoveMaterial = bNewRemoveMaterial
        End Set
    End Property

    Public Sub EditShape(ByVal objShape As Object)

        'Init and call the editing sequence
        Initialize.tInitializeData.lngInitializeType = 2

        'edit the shape
        Call Edit.Edit2DExtrude(objShape)

    End Sub

    Public Function Create() As Object

        'This function creates an extrude shape in the scene.
        Dim objShapeHistory As Object
        Dim cSceneUtils As New ICAOCommon.SceneUtils

        'new extrude
        Dim objNewExtrude As Object

        'extrude parts
        Dim objShapeLines As Object
        Dim objExtrudeSolid As Object
        Dim objSketchPaths As Object
        Dim objProfile As Object
        Dim objLocationAndAnchor As Object
        Dim objStartPoint As Object

        'initialize variables
        objShapeHistory = Nothing
        'determine location in the scene to add the extrude
        If objParent.Type = EyeShapeTypes.eyeShapeTypeShape Then
            objShapeHistory = cSceneUtils.GetShapeHistory(objParent)
        Else
            objShapeHistory = objParent
        End If

        'start creating the extrude
        objNewExtrude = objShapeHistory.Shapes(EyeShapeTypes.eyeShapeTypeExtrude).Add

        'get extrude components
        If objNewExtrude.Components(EyeShapeComponentTypes.eyeComponentExtrude).Count = 0 Then
            objShapeLines = objNewExtrude.Components(EyeShapeComponentTypes.eyeComponentExtrude).Add
        Else
            objShapeLines = objNewExtrude.Components(EyeShapeComponentTypes.eyeComponentExtrude).Item(1)
        End If

        'set the start and end points
        objShapeLines.Variable(EyePositionAndAnchorComponentVariables.eyeVariableStartingX).Value = 0
        objShapeLines.Variable(EyePositionAndAnchorComponentVariables.eyeVariableStartingY).Value = 0

        'set the anchor depending on the extrude type
        Select Case lngExtrudeType

            Case ICExtrudeTypes.EXTRUDE_BLIND
                objShapeLines.Variable(EyePositionAndAnchorComponentVariables.eyeVariableStartingZ).Value = 0
            Case ICExtrudeTypes.EXTRUDE_MIDPLANE
                ' A midplane extrude starts half the height back. For example, height 10 gives
                ' start Z 5 and depths of 5 on each side.
                objShapeLines.Variable(EyePositionAndAnchorComponentVariables.eyeVariableStartingZ).Value = dblHeight / 2

        End Select

        'get extrude solid
        If objNewExtrude.Components(EyeShapeComponentTypes.eyeComponentSolid).Count = 0 Then
            objExtrudeSolid = objNewExtrude.Components(EyeShapeComponentTypes.eyeComponentSolid).Add
        Else
            objExtrudeSolid = objNewExtrude.Components(EyeShapeComponentTypes.eyeComponentSolid).Item(1)
        End If


        'set addition or deduction
        If bRemoveMaterial Then
            objExtrudeSolid.Variable(EyeSolidComponentVariables.eyeVariableOperationType).Value = EyeShapeOperationTypes.eyeOperationDeduction
        Else
            objExtrudeSolid.Variable(EyeSolidComponentVariables.eyeVariableOperationType).Value = EyeShapeOperationTypes.eyeOperationAddition
        End If

        'set height based on extrude type
        Select Case lngExtrudeType

            Case ICExtrudeTypes.EXTRUDE_BLIND
                objExtrudeSolid.Variable(EyeSolidComponentVariables.eyeVariableDepth).Value = dblHeight
            Case ICExtrudeTypes.EXTRUDE_MIDPLANE
                objExtrudeSolid.Variable(EyeSolidComponentVariables.eyeVariableDepth).Value = dblHeight / 2
                objExtrudeSolid.Variable(EyeSolidComponentVariables.eyeVariableDepth2).Value = dblHeight / 2

        End Select

        'get sketch paths
        If objNewExtrude.Components(EyeShapeComponentTypes.eyeComponentSketch).Count = 0 Then
            objSketchPaths = objNewExtrude.Components(EyeShapeComponentTypes.eyeComponentSketch).Add
        Else
            objSketchPaths = objNewExtrude.Components(EyeShapeComponentTypes.eyeComponentSketch).Item(1)
        End If

        'set taper angle
        objExtrudeSolid.Variable(EyeSolidComponentVariables.eyeVariableDraftAngle).Value = dblTaperAngle

        'set wall thickness if exists
        If dblWallThickness > 0 Then
            objExtrudeSolid.Variable(EyeSolidComponentVariables.eyeVariableShellType).Value = EyeIntellishapeShellingTypes.eyeShellingShelled
            objExtrudeSolid.Variable(EyeSolidComponentVariables.eyeVariableWallThickness).Value = dblWallThickness
        Else
            'no wall thickness
            objExtrudeSolid.Variable(EyeSolidComponentVariables.eyeVariableShellType).Value = EyeShellAxialTypes.eyeShellAxialNone
        End If

        'get the profile
        objProfile = objSketchPaths.Profile

        'if extruding boths sides we need to set the location of the extrude

        If lngExtrudeType = ICExtrudeTypes.EXTRUDE_MIDPLANE Then
            If objProfile.Components(EyeShapeComponentTypes.eyeComponentPositionAndAnchor).Count = 0 Then
                objStartPoint = objProfile.Components(EyeShapeComponentTypes.eyeComponentPositionAndAnchor).Add
            Else
                objStartPoint = objProfile.Components(EyeShapeComponentTypes.eyeComponentPositionAndAnchor).Item(1)
            End If
            objStartPoint.Variable(EyePositionAndAnchorComponentVariables.eyeVariableStartingZ).Value = dblHeight / 2
        End If

        'set the location and anchor

        If objNewExtrude.Components(EyeShapeComponentTypes.eyeComponentPositionAndAnchor).Count = 0 Then
            objLocationAndAnchor = objNewExtrude.Components(EyeShapeComponentTypes.eyeComponentPositionAndAnchor).Add
        Else
            objLocationAndAnchor = objNewExtrude.Components(EyeShapeComponentTypes.eyeComponentPositionAndAnchor).Item(1)
        End If

        ' PosX/PosY/PosZ and RotX/RotY/RotZ/RotAngle are public fields and must be set before
        ' Create. They default to zero.
        objLocationAndAnchor.Variable(EyePositionAndAnchorComponentVariables.eyeVariableStartingX).Value = PosX
        objLocationAndAnchor.Variable(EyePositionAndAnchorComponentVariables.eyeVariableStartingY).Value = PosY
        objLocationAndAnchor.Variable(EyePositionAndAnchorComponentVariables.eyeVariableStartingZ).Value = PosZ
        objLocationAndAnchor.Variable(EyePositionAndAnchorComponentVariables.eyeVariableVectorX).Value = RotX
        objLocationAndAnchor.Variable(EyePositionAndAnchorComponentVariables.eyeVariableVectorY).Value = RotY
        objLocationAndAnchor.Variable(EyePositionAndAnchorComponentVariables.eyeVariableVectorZ).Value = RotZ
        objLocationAndAnchor.Variable(EyePositionAndAnchorComponentVariables.eyeVariableRotation).Value = RotAngle

        'if the direction flag is selected then we have to flip the extruction
        'direction apart from the normal flip direction function which flips the vectors
        If bReverseDirection Then
            ' A half turn, π radians about X, points the extrude the other way. The profile is
            ' mirrored about axis 1 below so the outline keeps its place after the turn.
            objNewExtrude.Rotate(EyePositionAndAnchorComponentVariables.eyeVariableStartingX, 3.14159265358979)
        End If

        'add the profile data
        If bReverseDirection = False Then
            Call SetProfileData(objProfile, cProfileData)
        Else
            ' This mirrors cProfileData, the same profile object SetProfileData writes on the next
            ' line, so the mirror happens before the paths are written.
            Call MirrorProfileAboutAxis(1, cProfileData)
            Call SetProfileData(objProfile, cProfileData)
        End If
        'update the extrude
        bNeedRotation = False
        ' Update rebuilds the geometry first, so ResetSizeBox measures the finished shape.
        objNewExtrude.Update()
        objNewExtrude.ResetSizeBox()

        'Add on intelligence
        Call AssignAddOnBehavior(objNewExtrude)
        ' Kept so UpdateExtrude can later rotate and rewrite the profile of this shape.
        Me.objNewExtrude = objNewExtrude

        Create = objNewExtrude

    End Function

    Public Sub ShiftProfileData(ByVal dblAngle As Double, dblDistance As Double)

        'shift the profile by the angle and distance specified
        cProfileData.ShiftProfileData(dblAngle, dblDistance)

    End Sub

    Public Sub MirrorProfileAboutAxis(ByVal lngAxis As Integer, Optional ByVal cProfile As ICAOCommon.ICProfile = Nothing)

        'This function mirrors the profile data of this object around the
        'given axis

        If cProfile Is Nothing Then cProfile = cProfileData

        Call cProfile.MirrorProfileAboutAxis(lngAxis)
    End Sub

    Public Sub SetProfileData(ByVal objProfile As Object, Optional ByVal cProfile As ICProfile = Nothing)

        'This function sets the profile data

        If cProfile Is Nothing Then cProfile = cProfileData

        'set the profile data
        cProfile.SetProfileData(objProfile.Components(EyeShapeComponentTypes.eyeComponentPath))

    End Sub

    ''' <summary>
    ''' Adds or reuses the behaviour and add-on components and points the add-on at the extrude
    ''' behaviour class.
    ''' </summary>
    Private Sub AssignAddOnBehavior(ByVal objShape As Object)

        Dim cDialog As New DialogUtils

        Dim objBehavior As Object
        Dim objAddOn As Object
        Dim strAddOnclsid As String
        Dim lngToolBarPos As Integer = 0

        'get the clsid
        strAddOnclsid = cDialog.GetCLSID(DialogUtils.ICToolDialogs.ICExtrudeBehavior, lngToolBarPos)

        'add the components and variables
        If objShape.Components(EyeShapeComponentTypes.eyeComponentBehavior).Count = 0 Then
            objBehavior = objShape.Components(EyeShapeComponentTypes.eyeComponentBehavior).Add
        Else
            objBehavior = objShape.Components(EyeShapeComponentTypes.eyeComponentBehavior).Item(1)
        End If

        objBehavior.Variable(EyeBehaviorComponentVariables.eyeVariableBehaviorType).Value = 5

        'add the addon behavior
        If objShape.Components(EyeShapeComponentTypes.eyeComponentAddOn).Count = 0 Then
            objAddOn = objShape.Components(EyeShapeComponentTypes.eyeComponentAddOn).Add
        Else
            objAddOn = objShape.Components(EyeShapeComponentTypes.eyeComponentAddOn).Item(1)
        End If

        objAddOn.Variable(EyeAddOnComponentVariables.eyeVariableClass).Value = strAddOnclsid

    End Sub

    ''' <summary>
    ''' Replaces the held profile with one read from the given path components. The page is set
    ''' before reading.
    ''' </summary>
    Public Function GetProfileFromShape(ByVal objPathComponents As Object) As ICProfile

        'This function returns the profile associated with a shape

        'create a new profile
        cProfileData = New ICProfile

        'set the page variable
        cProfileData.Page = m_pPage

        Call cProfileData.GetProfileFromPaths(objPathComponents)
        bProfileSet = True

        'return the profile
        GetProfileFromShape = cProfileData

    End Function

    ''' <summary>
    ''' Pushes the current taper, wall, height and direction settings onto an existing extrude.
    ''' </summary>
    Public Sub UpdateExtrude(ByVal objExtrudeShape As Object)

        Dim objExtrudeSolid As Object
        Dim objOldProfile As Object

        If objExtrudeShape.Components(EyeShapeComponentTypes.eyeComponentSolid).Count = 0 Then
            objExtrudeSolid = objExtrudeShape.Components(EyeShapeComponentTypes.eyeComponentSolid).Add
        Else
            objExtrudeSolid = objExtrudeShape.Components(EyeShapeComponentTypes.eyeComponentSolid).Item(1)
        End If

        'set taper angle
        objExtrudeSolid.Variable(EyeSolidComponentVariables.eyeVariableDraftAngle).Value = dblTaperAngle

        'set wall thickness if exists
        If dblWallThickness > 0 Then
            objExtrudeSolid.Variable(EyeSolidComponentVariables.eyeVariableShellType).Value = EyeIntellishapeShellingTypes.eyeShellingShelled
            objExtrudeSolid.Variable(EyeSolidComponentVariables.eyeVariableWallThickness).Value = dblWallThickness
        Else
            'no wall thickness
            objExtrudeSolid.Variable(EyeSolidComponentVariables.eyeVariableShellType).Value = EyeShellAxialTypes.eyeShellAxialNone
        End If

        'set the extrude solid height
        Dim dblDepth1 As Double
        Dim dblDepth2 As Double

        'ratios of blend lengths
        Static dblRatio1 As Double
        Static dblRatio2 As Double
        Static bRatiosSet As Boolean

        If bRatiosSet = False Then
            'get shape depth ratios
            dblDepth1 = objExtrudeSolid.Variable(EyeSolidComponentVariables.eyeVariableDepth).Value
            dblDepth2 = objExtrudeSolid.Variable(EyeSolidComponentVariables.eyeVariableDepth2).Value

            Dim dblTotalDepth As Double

            ' Example: depths 3 and 1 give a total of 4, ratio1 0.75 and ratio2 0.25. A new height
            ' of 8 then gives depths 6 and 2.
            dblTotalDepth = dblDepth1 + dblDepth2

            'calculate ratios
            dblRatio1 = dblDepth1 / dblTotalDepth   'depth1
            dblRatio2 = 1 - dblRatio1   'depth2

            bRatiosSet = True

        End If


        'set height based on extrude type
        Select Case lngExtrudeType
            Case ICExtrudeTypes.EXTRUDE_BLIND
                objExtrudeSolid.Variable(EyeSolidComponentVariables.eyeVariableDepth).Value = dblHeight
                ' One-sided extent, so the second depth is cleared.
                objExtrudeSolid.Variable(EyeSolidComponentVariables.eyeVariableDepth2).Value = 0
            Case ICExtrudeTypes.EXTRUDE_MIDPLANE

                'set the depths as percetages of the total height
                If dblRatio1 = 0 Or dblRatio2 = 0 Then
                    dblDepth1 = dblHeight * 0.5
                    dblDepth2 = dblHeight * 0.5
                Else
                    dblDepth1 = dblHeight * dblRatio1
                    dblDepth2 = dblHeight * dblRatio2
                End If

                objExtrudeSolid.Variable(EyeSolidComponentVariables.eyeVariableDepth).Value = dblDepth1
                objExtrudeSolid.Variable(EyeSolidComponentVariables.eyeVariableDepth2).Value = dblDepth2
        End Select

                ' This works on objExtrudeShape, the shape passed in.
                If bNeedRotation Then
                    'need to rotate shape and profile data because
                    'when the extrude was created this flag was false but a
                    'reverse direction was required.
                    objExtrudeShape.Rotate(EyePositionAndAnchorComponentVariables.eyeVariableStartingX, 3.14159265358979)
                    objOldProfile = objExtrudeShape.Components(EyeShapeComponentTypes.eyeComponentSketch).Item(1).Profile
                    'delete all the paths of the old profile
                    Call DeletePaths(objOldProfile.Components(EyeShapeComponentTypes.eyeComponentPath))
                    Call MirrorProfileAboutAxis(1, cProfileData)
                    Call SetProfileData(objOldProfile, cProfileData)
                    ' The pending flip has now been applied.
                    bNeedRotation = False
                End If


        objExtrudeShape.Update()
        objExtrudeShape.ResetSizeBox()

    End Sub

    ''' <summary>
    ''' A value with an expression is converted from custom units to millimetres using the page in
    ''' Initialize. A plain value is returned as stored.
    ''' </summary>
    Private Function GetVariableValue(ByVal objVariable As Object, ByVal lngIndex1 As Integer, ByVal lngIndex2 As Integer) As Double

        'This function gets the value of a variable

        'create a Units object
        Dim cUnits As New UnitUtils

        If Len(objVariable.Variable(lngIndex1, lngIndex2).Expression) = 0 Then
            GetVariableValue = objVariable.Variable(lngIndex1, lngIndex2).Value
        Else

            'convert to mm
            GetVariableValue = objVariable.Variable(lngIndex1, lngIndex2).Value
            GetVariableValue = cUnits.ConvertUnits(Initialize.tInitializeData.objPage, GetVariableValue, UnitUtils.ICUnit.Units_CUSTOM, UnitUtils.ICUnit.Units_MILLIMETER)

        End If


    End Function

    Public Sub DeletePaths(ByVal objPathComponents As Object)

        'this function deletes the paths from the components

        'get the number of paths
        Dim lngPaths As Integer
        Dim i As Integer

        lngPaths = objPathComponents.Count

        ' Removing from the last index down keeps the lower indexes valid while items are deleted.
        ' An empty collection runs no iterations.
        For i = 1 To lngPaths
            'delete the path
            objPathComponents.Remove(lngPaths + 1 - i)
        Next

    End Sub

    ''' <summary>
    ''' Clears this instance's fields and the shared editing state, including Initialize data and
    ''' forms. After this the instance and Initialize need setting up again.
    ''' </summary>
    Private Sub CleanupObjects()

        'This function cleans up objects as required
        m_pPage = Nothing
        objParent = Nothing
        objNewExtrude = Nothing
        cProfileData = Nothing

        objEditShape = Nothing
        objEditSweepComponent = Nothing
        objExtrudeParent = Nothing
        objPreviewExtrude = Nothing
        cSceneShapes = Nothing
        cExtrudeShapePosition = Nothing
        cPreviewExtrude = Nothing

        If Not obj2DShapes Is Nothing Then
            ' Only the entries are cleared. The array itself and its length are kept.
            Array.Clear(obj2DShapes, 0, obj2DShapes.Length)
        End If

        Initialize.tInitializeData = Nothing
        Initialize.objEditForm = Nothing
        Initialize.objUIform = Nothing

        GC.Collect()

    End Sub

End Class
