' Builds and configures drawing shapes for gear models. SetBehavior makes sure a shape has a
' behavior component and an added component, creating the first of each when none exists, then
' writes a fixed class value and the given class name into them. SetLoftMatchPoints numbers the
' construction sketch elements of each profile as loft match points. When a loft is passed, it
' refreshes that loft while page drawing is suspended through the module-level objPage.
' CalculateBevelSizes reads the shared typBevelGearData record and returns one of four bevel gear
' dimensions, in inches, chosen by its argument.
Imports System.Windows.Forms
Imports DordaTra
Imports ICAOCommon.Library

Partial Module GearMod
    Public Sub SetBehavior(ByVal objShape As Object, ByVal strClassID As String)

        Dim objBehaviors As Object
        Dim objBehav As Object

        ' Reuses the first behavior component when one exists, so repeated calls update the same
        ' component instead of adding another.
        If objShape.Components(EyeShapeComponentTypes.esBehaviorComponent).count = 0 Then
            objBehaviors = objShape.Components(EyeShapeComponentTypes.esBehaviorComponent).Add
        Else
            objBehaviors = objShape.Components(EyeShapeComponentTypes.esBehaviorComponent).Item(1)
        End If

        'Update variable 3 (Class type)
        objBehaviors.Variable(EyeBehaviorComponentVariables.esGenericBehaviorClass).Value = 5

        ' Same get-or-create rule for the added component, which holds the class name.
        If objShape.Components(EyeShapeComponentTypes.esAddedComponent).count = 0 Then
            objBehav = objShape.Components(EyeShapeComponentTypes.esAddedComponent).Add
        Else
            objBehav = objShape.Components(EyeShapeComponentTypes.esAddedComponent).Item(1)
        End If

        'Update variable 1 (Class Name)
        objBehav.Variable(EyeAddOnComponentVariables.esAddOnClassName).Value = strClassID


    End Sub

    Public Sub SetLoftMatchPoints(ByRef objProfileArray() As Object, Optional ByVal Loft As Object = Nothing)
        Dim X As Integer
        Dim lngComponentCount As Integer
        Dim objCollection, objComponent As Object
        Dim i, MatchPointNum As Integer

        ' Starts at index 1, so element 0 of the array never gets match points, and an array
        ' holding only index 0 does no work.
        For X = 1 To UBound(objProfileArray)
            objCollection = objProfileArray(X).Components(EyeShapeComponentTypes.esSketchComponent)
            lngComponentCount = objCollection.count
            ' Numbering restarts at 1 for each profile, so the nth construction element of every
            ' profile gets match point n and the profiles are paired up by that order.
            MatchPointNum = 0
            For i = 1 To lngComponentCount
                objComponent = objCollection.Item(i)
                ' Only components whose Construction flag is on are counted; the others keep
                ' whatever match point they already had.
                If objComponent.Construction = EyeScalarBTypes.esOn Then
                    MatchPointNum = MatchPointNum + 1
                    objComponent.SetMatchPoint(MatchPointNum, 1)
                End If
            Next i
        Next X

        If Not Loft Is Nothing Then
            ' Drawing is switched off only around the loft update; if Update throws, Draw stays
            ' False.
            objPage.Draw = False
            Loft.Update()
            objPage.Draw = True
        End If
    End Sub

    Public Function CalculateBevelSizes(ByVal intCalculationToReturn As Short) As Double

        'Sizing units are done in inches.

        Const dblPi As Double = 3.14159265358979

        'Variable to hold response
        Dim dblResponse As Double

        'Inputs
        Dim dblPitchRadius As Double
        Dim intNumberOfTeeth As Short
        Dim dblPitchAngle As Double

        'Local working
        Dim dblPitchDiameter As Double
        Dim dblNumDP As Double
        Dim dblNominalDp As Double
        Dim dblNominalDedendum As Double
        Dim dblNominalWholeDepth As Double
        Dim dblTeethSlantHeight As Double
        Dim sngApproxResult As Double
        Dim sngAngleDedendum As Double
        Dim sngAngleAddendum As Double
        Dim sngAngleSlantHt As Double
        Dim sngAddendum As Double
        Dim sngDedendum As Double

        'Results
        Dim sngNumTeethSlantHeight As Double
        Dim dblOuterRackAddendum As Double
        Dim sngOuterRackDedendum As Double
        Dim dblOuterRackClearance As Double
        Dim sngInsideRackAddendum As Double
        Dim sngInsideRackDedendum As Double
        Dim sngToothLength As Double
        Dim sngAddAtCrown As Double
        Dim sngTransitionWholeDepth As Double
        Dim sngWholeDepth As Double

        'Set up defaults
        dblPitchRadius = typBevelGearData.dblPitchRadius
        intNumberOfTeeth = typBevelGearData.intNumberTeeth
        dblPitchAngle = typBevelGearData.dblPitchAngle

        ' All inputs come from the module-level typBevelGearData, which must be filled in before
        ' the call, and the pitch angle is in degrees, converted to radians at each trig call.
        dblPitchDiameter = 2.0 * dblPitchRadius
        ' Example: pitch radius 2 and 20 teeth give pitch diameter 4 and diametral pitch 5, so
        ' dblNominalDp is 0.2, the dedendum 0.25 and the whole depth 0.45. A zero pitch radius
        ' makes these Double divisions yield infinity rather than raise an error.
        dblNumDP = intNumberOfTeeth / dblPitchDiameter  'Diametral pitch the same on both mating gears
        dblNominalDp = 1 / dblNumDP 'inch based pitch
        dblNominalDedendum = 1.25 / dblNumDP
        dblNominalWholeDepth = dblNominalDp + dblNominalDedendum
        ' Slant height is the cone distance from apex to pitch circle; with the example radius 2
        ' and a 45 degree pitch angle it is about 2.828.
        dblTeethSlantHeight = dblPitchRadius / Math.Sin(dblPitchAngle * dblPi / 180)

        sngAngleDedendum = Math.Atan(dblNominalDp / dblTeethSlantHeight) * 180 / dblPi
        sngAngleAddendum = Math.Atan(dblNominalDedendum / dblTeethSlantHeight) * 180 / dblPi

        'Calculate the basic gear sizes
        sngAngleSlantHt = dblPitchAngle + sngAngleDedendum

        'Set form modules addendum and dedendum.
        sngAddendum = dblNominalDp * Math.Cos(dblPitchAngle * dblPi / 180)
        ' Both values are scaled by the cosine of the pitch angle; at 45 degrees the example gives
        ' 0.141 and 0.177, so the outside radius is 2.141 and the root radius 1.823.
        sngDedendum = dblNominalDedendum * Math.Cos(dblPitchAngle * dblPi / 180)

        'Set form modules root and outside radius.
        dblOuterRackClearance = dblPitchRadius - sngDedendum
        dblOuterRackAddendum = dblPitchRadius + sngAddendum

        'Calculate the approximate face width
        sngApproxResult = dblTeethSlantHeight / 3  'Largest value for wedge part of addendum
        ' Face width takes the smaller of a third of the slant height and 8 over the diametral
        ' pitch; in the example 0.943 is below 1.6, so 0.943 is used.
        If sngApproxResult < (8 / dblNumDP) Then
            sngNumTeethSlantHeight = sngApproxResult
        Else
            sngNumTeethSlantHeight = (8 / dblNumDP)
        End If

        sngOuterRackDedendum = dblNominalWholeDepth * Math.Sin(dblPitchAngle * dblPi / 180)

        'Calculate tooth features.
        sngAddAtCrown = sngNumTeethSlantHeight * Math.Sin(sngAngleSlantHt * dblPi / 180)
        sngTransitionWholeDepth = sngNumTeethSlantHeight * Math.Cos(sngAngleSlantHt * dblPi / 180) + sngOuterRackDedendum
        ' Tooth length and inner addendum are measured over the slant height left after the face
        ' width is removed.
        sngToothLength = (dblTeethSlantHeight - sngNumTeethSlantHeight) * Math.Tan(sngAngleDedendum * dblPi / 180)
        sngInsideRackAddendum = (dblTeethSlantHeight - sngNumTeethSlantHeight) * Math.Tan(sngAngleAddendum * dblPi / 180)
        sngInsideRackDedendum = (sngToothLength + sngInsideRackAddendum) * Math.Sin(dblPitchAngle * dblPi / 180)

        'Calculate outside radius at small end of tooth.
        sngWholeDepth = dblOuterRackAddendum - sngAddAtCrown - (sngToothLength + sngInsideRackAddendum) * Math.Cos(dblPitchAngle * dblPi / 180)

        ' Only selectors 1 to 4 pick a result; any other value matches no case and the function
        ' returns 0, the default of dblResponse.
        Select Case intCalculationToReturn
            Case 1
                dblResponse = sngTransitionWholeDepth - sngInsideRackDedendum
            Case 2
                dblResponse = sngWholeDepth
            Case 3
                dblResponse = dblOuterRackAddendum
            Case 4
                dblResponse = dblOuterRackClearance
        End Select

        Return dblResponse

    End Function

End Module
