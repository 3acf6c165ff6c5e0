' Helpers for shapes in a 3D scene, accessed late-bound through Object and the enumerations of the
' aliased namespace: naming, positioning, deleting, tagging with behavior and add-on class IDs,
' storing numeric variables, setting surface finishes and converting units. Most helpers reach
' into a shape's component collections by type and take Item(1), or Add one first when the
' collection is empty. GetShapePosition, SetShapePosition and AssignShapePosition all move the
' same seven values through a typShapeOrientation structure. GetThreadLength, GetClassID and
' GetSurfaceFinishFromMaterialName only compute values, which SetSurfaceFinish and SetBehavior
' then apply.
Imports ateiMecanicos = DordaTra

Module Utils

    ''' <summary>
    ''' A supplied solid component is used as given; otherwise the solid is found from the shape's
    ''' type. If neither gives a solid, the sub returns without changing anything.
    ''' </summary>
    Public Sub ApplyIntellishapeProperties(ByVal pIntellishape As Object, Optional ByVal pSolidSC As Object = Nothing)

        Dim pSolid As Object = pSolidSC 'ateiMecanicos.EyeSolidComponent

        Dim eIShpType As Object 'ateiMecanicos.EyeShapeTypes

        If pIntellishape Is Nothing Then Exit Sub

        If pSolid Is Nothing Then
            eIShpType = pIntellishape.Type
            ' Only cylinder, cone and rounded cylinder shapes keep their solid under the plain
            ' solid component type, and the first one is taken.
            If eIShpType = ateiMecanicos.EyeShapeTypes.ateShp_Cylinder Or (eIShpType = ateiMecanicos.EyeShapeTypes.ateShp_Cone) Or (eIShpType = ateiMecanicos.EyeShapeTypes.ateShp_RoundedCylinder) Then
                pSolid = pIntellishape.Components(ateiMecanicos.EyeShapeComponentTypes.ateSCtSolid).Item(1)
            ElseIf (eIShpType = ateiMecanicos.EyeShapeTypes.ateShp_SweepRepeated) Then
                ' Swept repeated shapes keep their solids under a separate component type, so a
                ' different lookup is needed here.
                pSolid = pIntellishape.Components(ateiMecanicos.EyeShapeComponentTypes.ateSCtSweepRepeatedSolids).Item(1)
            Else
                'testing over all shapes
                pSolid = Nothing
            End If

        End If


        If Not pSolid Is Nothing Then
            pSolid.Variable(ateiMecanicos.EyeSolidComponentVariables.ateSCvActivatedEditHandles).Value = 0 '- usEditHandles - do this to avoid considering them a wizard shape
        End If

    End Sub

    ''' <summary>
    ''' Gives the shape and each of its links the same name, so a link keeps the name of the shape
    ''' it refers to.
    ''' </summary>
    Public Sub SetShapeAndLinkNames(ByVal pShape As Object, ByVal Name As String)

        If pShape Is Nothing Then Exit Sub

        pShape.Name = Name
        Dim pLinks As Object
        pLinks = pShape.Links
        If pLinks Is Nothing Then Exit Sub
        ' Short counters cap the loop at 32767 links; link items are indexed from 1.
        Dim i As Short, j As Short
        j = pLinks.Count
        For i = 1 To j
            pLinks.Item(i).Name = Name
        Next

    End Sub


    ''' <summary>
    ''' Empties the Shapes collection of the shape history that SceneUtils returns for the part; the
    ''' part itself is not removed.
    ''' </summary>
    Public Sub RemoveAllChildShapes(ByVal pPart As Object)
        Dim objShape As Object
        Dim objParent As Object
        Dim objSceneUtils As ICAOCommon.SceneUtils

        objSceneUtils = New ICAOCommon.SceneUtils
        objParent = objSceneUtils.GetShapeHistory(pPart)

        With objParent.Shapes
            Dim intShape As Short
            Dim intShapeCount As Short

            intShapeCount = .Count
            ' Walks backwards so removals don't shift the items still to visit: with 3 shapes the
            ' index goes 3, 2, 1. Going forward would skip items as the collection shrinks.
            For intShape = 1 To intShapeCount
                objShape = .Item(intShapeCount - intShape + 1)
                If Not objShape Is Nothing Then
                    .Remove(objShape)
                End If
            Next
        End With


        objSceneUtils = Nothing
    End Sub

    ''' <summary>
    ''' Converts inches into the document units of objPage; PageUnitsToCent converts document units
    ''' back into centimeters the same way.
    ''' </summary>
    Public Function InchesToPageUnits(ByVal dblValue As Double) As Double
        Dim objUnitUtils As ICAOCommon.UnitUtils
        objUnitUtils = New ICAOCommon.UnitUtils
        InchesToPageUnits = objUnitUtils.ConvertUnits(objPage, dblValue, ICAOCommon.UnitUtils.ICUnit.ICUnitInch, ICAOCommon.UnitUtils.ICUnit.ICUnitDocument)


    End Function

    Public Function PageUnitsToCent(ByVal dblValue As Double) As Double
        Dim objUnitUtils As ICAOCommon.UnitUtils
        objUnitUtils = New ICAOCommon.UnitUtils
        PageUnitsToCent = objUnitUtils.ConvertUnits(objPage, dblValue, ICAOCommon.UnitUtils.ICUnit.ICUnitDocument, ICAOCommon.UnitUtils.ICUnit.ICUnitCentimeter)


    End Function

    ''' <summary>
    ''' Writes position and rotation into the first position-and-anchor component. X and Z rotation
    ''' are forced to 0, so only the Y rotation and the angle come from the caller.
    ''' </summary>
    Public Sub setPosition(ByVal objCrossSection As Object, ByVal dblXPos As Double, ByVal dblYPos As Double, ByVal dblZpos As Double, ByVal dblYRot As Double, ByVal dblAngle As Double)
        Dim objPosition As Object
        objPosition = objCrossSection.Components(ateiMecanicos.EyeShapeComponentTypes.ateSCtPositionAndAnchor).Item(1)

        objPosition.Variable(ateiMecanicos.EyePositionAndAnchorComponentVariables.ateSCPositionX).Value = dblXPos
        objPosition.Variable(ateiMecanicos.EyePositionAndAnchorComponentVariables.ateSCPositionY).Value = dblYPos
        objPosition.Variable(ateiMecanicos.EyePositionAndAnchorComponentVariables.ateSCPositionZ).Value = dblZpos
        objPosition.Variable(ateiMecanicos.EyePositionAndAnchorComponentVariables.ateSCRotationX).Value = 0
        objPosition.Variable(ateiMecanicos.EyePositionAndAnchorComponentVariables.ateSCRotationY).Value = dblYRot
        objPosition.Variable(ateiMecanicos.EyePositionAndAnchorComponentVariables.ateSCRotationZ).Value = 0
        objPosition.Variable(ateiMecanicos.EyePositionAndAnchorComponentVariables.ateSCRotationAngle).Value = dblAngle

    End Sub

    ''' <summary>
    ''' Returns thread length in inches for both branches; metric lengths are also passed in inches,
    ''' and the millimeter limits are divided by 25.4 (5000/1016 is 125 mm).
    ''' </summary>
    Function GetThreadLength(ByVal dblNominalSize As Double, ByVal dblFastenerLength As Double, ByVal bMetric As Boolean) As Double

        If Not bMetric Then
            'this method returns all values in decimal inches
            If dblFastenerLength <= 0.25 Or (2 * dblNominalSize + 0.25 > dblFastenerLength) Then
                'dblFastenerLength<l=1/4
                GetThreadLength = dblFastenerLength
            ElseIf dblFastenerLength <= 6 Then
                'dblFastenerLength<=6"
                GetThreadLength = 2 * dblNominalSize + 0.25
            Else
                'dblFastenerLength>6"
                GetThreadLength = 2 * dblNominalSize + 0.5
            End If
        ElseIf bMetric Then
            ' Same rule in millimeter steps: at most 125 mm adds 6 mm, up to 200 mm adds 12 mm,
            ' and above that adds 25 mm to twice the nominal size.
            If dblFastenerLength <= 6 / 25.4 Or (2 * dblNominalSize + 6 / 25.4 > dblFastenerLength) Then
                GetThreadLength = dblFastenerLength
            ElseIf dblFastenerLength <= 5000 / 1016 Then
                GetThreadLength = 2 * dblNominalSize + 6 / 25.4
            ElseIf dblFastenerLength > 5000 / 1016 And dblFastenerLength <= 200 / 25.4 Then
                GetThreadLength = 2 * dblNominalSize + 12 / 25.4
            ElseIf dblFastenerLength > 200 / 25.4 Then

                GetThreadLength = 2 * dblNominalSize + 25 / 25.4

            End If

        End If
    End Function


    ''' <summary>
    ''' Maps a fastener index to the class ID string that SetBehavior stores in the add-on
    ''' component; any index outside 0 to 5 returns an empty string.
    ''' </summary>
    Function GetClassID(ByVal intFastener As Short) As String
        Select Case intFastener
            Case 0 '5/16 bolt, threaded
                GetClassID = "{FB3AE601-1AF9-462e-8A49-A3A7CD6F2E7B}"
            Case 1 '1/8 pop rivet
                GetClassID = "{CB11E866-3001-4dda-9632-33F195BDFBCE}"
            Case 2 '3/16 pop rivet
                GetClassID = "{2255D127-9428-4a84-A965-17F1C56EBB7A}"
            Case 3 '1/4 pop rivet
                GetClassID = "{8787C5DF-638B-4244-861C-AA8DD564C460}"
            Case 4 '6 dd nail
                GetClassID = "{2910F2C1-7351-4324-8298-0D8266390F8F}"
            Case 5 'threaded bolt
                GetClassID = "{BE9CEB25-2CDF-42bd-BC2D-377D3EBA0518}"
            Case Else
                GetClassID = ""
        End Select
    End Function

    ''' <summary>
    ''' Reuses the shape's first behavior and add-on components when present and adds them only when
    ''' missing, so repeated calls overwrite values instead of stacking components.
    ''' </summary>
    Public Sub SetBehavior(ByVal objShape As Object, ByVal strClassID As String)
        Dim objBehaviorSC As Object
        Dim objAddOnSC As Object

        If objShape.Components(ateiMecanicos.EyeShapeComponentTypes.ateSCtBehavior).Count = 0 Then
            objBehaviorSC = objShape.Components(ateiMecanicos.EyeShapeComponentTypes.ateSCtBehavior).Add
        Else
            objBehaviorSC = objShape.Components(ateiMecanicos.EyeShapeComponentTypes.ateSCtBehavior).Item(1)
        End If
        objBehaviorSC.Variable(ateiMecanicos.EyeBehaviorComponentVariables.ateBHCustomBehaviorReference).Value = 5

        If objShape.Components(ateiMecanicos.EyeShapeComponentTypes.ateSCtAddOn).Count = 0 Then
            objAddOnSC = objShape.Components(ateiMecanicos.EyeShapeComponentTypes.ateSCtAddOn).Add
        Else
            objAddOnSC = objShape.Components(ateiMecanicos.EyeShapeComponentTypes.ateSCtAddOn).Item(1)
        End If
        objAddOnSC.Variable(ateiMecanicos.EyeAddOnComponentVariables.ateADClassID).Value = strClassID
    End Sub

    ''' <summary>
    ''' Combines whole seconds since midnight with a random value from 0 to 99. At 3600.4 s with a
    ''' random value of 42 the result is 360042. Calls in the same second differ only by the random
    ''' part, so they can repeat.
    ''' </summary>
    Public Function GetUniqueID() As Integer
        Dim intUniqueID As Integer
        Dim intRandom As Integer
        Dim intTimer As Integer

        Randomize()
        intRandom = Int(Rnd() * 100)

        ' CInt rounds the Single timer; the largest value, about 86400*100+99, still fits in an
        ' Integer.
        intTimer = CInt(DateAndTime.Timer)

        intUniqueID = intTimer * 100 + intRandom

        GetUniqueID = intUniqueID
    End Function

    ''' <summary>
    ''' Stores the value as a Double in read-only variable slot intVariable, row 1, creating the
    ''' component first if the shape has none. CDbl throws on text that isn't numeric.
    ''' </summary>
    Public Sub StoreVariable(ByVal objShape As Object, ByVal intVariable As Short, ByVal strValue As String)
        Dim objSC As Object 'ateiMecanicos.EyeShapeComponent
        'store the pid number in the individual fastener objects
        If objShape.Components(ateiMecanicos.EyeShapeComponentTypes.ateSCtReadOnlyVariables).Count = 0 Then
            objSC = objShape.Components(ateiMecanicos.EyeShapeComponentTypes.ateSCtReadOnlyVariables).Add
        Else
            objSC = objShape.Components(ateiMecanicos.EyeShapeComponentTypes.ateSCtReadOnlyVariables).Item(1)
        End If

        objSC.Variable(1, intVariable).Value = CDbl(strValue)
    End Sub

    ''' <summary>
    ''' Reads the value StoreVariable wrote. A shape without the component gets one added, so even a
    ''' read can change the shape.
    ''' </summary>
    Public Function GetVariable(ByVal objShape As Object, ByVal intVariable As Short) As Double

        Dim objSC As Object
        If objShape.Components(ateiMecanicos.EyeShapeComponentTypes.ateSCtReadOnlyVariables).Count = 0 Then
            objSC = objShape.Components(ateiMecanicos.EyeShapeComponentTypes.ateSCtReadOnlyVariables).Add
        Else
            objSC = objShape.Components(ateiMecanicos.EyeShapeComponentTypes.ateSCtReadOnlyVariables).Item(1)
        End If

        GetVariable = objSC.Variable(1, intVariable).Value
    End Function

    ''' <summary>
    ''' Reads all seven position and rotation values from the first position-and-anchor component
    ''' into the returned structure, including the X and Z rotations that setPosition always writes
    ''' as 0.
    ''' </summary>
    Function GetShapePosition(ByVal objShape As Object) As Globals_Renamed.typShapeOrientation
        Dim objSC As Object
        With GetShapePosition
            objSC = objShape.Components(ateiMecanicos.EyeShapeComponentTypes.ateSCtPositionAndAnchor).Item(1)


            .dblXPos = objSC.Variable(ateiMecanicos.EyePositionAndAnchorComponentVariables.ateSCPositionX).Value
            .dblYPos = objSC.Variable(ateiMecanicos.EyePositionAndAnchorComponentVariables.ateSCPositionY).Value
            .dblZpos = objSC.Variable(ateiMecanicos.EyePositionAndAnchorComponentVariables.ateSCPositionZ).Value
            .dblXRot = objSC.Variable(ateiMecanicos.EyePositionAndAnchorComponentVariables.ateSCRotationX).Value
            .dblYRot = objSC.Variable(ateiMecanicos.EyePositionAndAnchorComponentVariables.ateSCRotationY).Value
            .dblZRot = objSC.Variable(ateiMecanicos.EyePositionAndAnchorComponentVariables.ateSCRotationZ).Value
            .dblRotAngle = objSC.Variable(ateiMecanicos.EyePositionAndAnchorComponentVariables.ateSCRotationAngle).Value
        End With

    End Function

    ''' <summary>
    ''' Despite its name, this copies from the fastener object into the ByRef structure;
    ''' AssignShapePosition does the reverse.
    ''' </summary>
    Public Sub SetShapePosition(ByRef tPosition As Globals_Renamed.typShapeOrientation, ByVal objFastener As Object)
        With tPosition
            .dblXPos = objFastener.PosX
            .dblYPos = objFastener.PosY
            .dblZpos = objFastener.PosZ
            .dblXRot = objFastener.RotX
            .dblYRot = objFastener.RotY
            .dblZRot = objFastener.RotZ
            .dblRotAngle = objFastener.RotAngle
        End With
    End Sub

    Public Sub AssignShapePosition(ByRef tPosition As Globals_Renamed.typShapeOrientation, ByVal objFastener As Object)
        With tPosition
            objFastener.PosX = .dblXPos
            objFastener.PosY = .dblYPos
            objFastener.PosZ = .dblZpos
            objFastener.RotX = .dblXRot
            objFastener.RotY = .dblYRot
            objFastener.RotZ = .dblZRot
            objFastener.RotAngle = .dblRotAngle
        End With
    End Sub

    ''' <summary>
    ''' Removes the shape from the Shapes collection of its parent's shape history, so the parent
    ''' must be found first.
    ''' </summary>
    Public Sub DeleteShape(ByVal objShape As Object)
        Dim objParent As Object
        Dim objSceneUtils As ICAOCommon.SceneUtils

        objSceneUtils = New ICAOCommon.SceneUtils
        objParent = objSceneUtils.GetShapeParent(objShape)

        With objSceneUtils.GetShapeHistory(objParent).Shapes
            .Remove(objShape)
        End With

    End Sub

    ''' <summary>
    ''' Lowercases both sides so matching ignores case. Results match the cases in SetSurfaceFinish:
    ''' "Bronze" gives 2, which applies the bronze finish, and any unmatched name gives 0, the
    ''' default finish.
    ''' </summary>
    Public Function GetSurfaceFinishFromMaterialName(ByVal strMaterial As String) As Short
        Dim strMatName As String
        Dim intFinish As Short

        strMatName = LCase(strMaterial)

        intFinish = 0

        Select Case strMatName
            Case LCase(My.Resources.IDS_DG_CBO_MATERIAL_BRASS)
                intFinish = 1
            Case LCase(My.Resources.IDS_DG_CBO_MATERIAL_BRONZE)
                intFinish = 2
            Case LCase(My.Resources.IDS_DG_CBO_MATERIAL_COPPER)
                intFinish = 3
            Case LCase(My.Resources.IDS_DG_CBO_MATERIAL_ALUMINUM)
                intFinish = 4
            Case LCase(My.Resources.IDS_DG_CBO_MATERIAL_NYLON)
                intFinish = 5
            ' Gold is matched by a literal, not a resource string, so it matches only the English
            ' word.
            Case "gold"
                intFinish = 6


        End Select

        GetSurfaceFinishFromMaterialName = intFinish

    End Function

    ''' <summary>
    ''' Codes 0 to 6 follow GetSurfaceFinishFromMaterialName; any other value matches no case and
    ''' leaves the shape's finish unchanged.
    ''' </summary>
    Public Sub SetSurfaceFinish(ByVal objShape As Object, ByVal intFinish As Short)

        Dim objSurfaceFinish As ICAOCommon.ICSurfaceFinish
        objSurfaceFinish = New ICAOCommon.ICSurfaceFinish

        objSurfaceFinish.Shape = objShape

        Select Case intFinish
            Case 4 'aluminum
                objSurfaceFinish.AssignCustomFinish(ICAOCommon.ICSurfaceFinish.ICSurfaceFinishes.lpSurfaceFinish_Aluminum)
            Case 1 'brass
                objSurfaceFinish.AssignCustomFinish(ICAOCommon.ICSurfaceFinish.ICSurfaceFinishes.lpSurfaceFinish_Brass)
            Case 2 'bronze
                objSurfaceFinish.AssignCustomFinish(ICAOCommon.ICSurfaceFinish.ICSurfaceFinishes.lpSurfaceFinish_Bronze)
            Case 3 'copper
                objSurfaceFinish.AssignCustomFinish(ICAOCommon.ICSurfaceFinish.ICSurfaceFinishes.lpSurfaceFinish_Copper)
            ' Nylon (code 5) gets the rubber finish.
            Case 5 'plastic
                objSurfaceFinish.AssignCustomFinish(ICAOCommon.ICSurfaceFinish.ICSurfaceFinishes.lpSurfaceFinish_Rubber)
            Case 6 'gold
                objSurfaceFinish.AssignCustomFinish(ICAOCommon.ICSurfaceFinish.ICSurfaceFinishes.lpSurfaceFinish_Gold)
            Case 0 'steel
                objSurfaceFinish.AssignDefaults()
        End Select

        objSurfaceFinish = Nothing

    End Sub
End Module
