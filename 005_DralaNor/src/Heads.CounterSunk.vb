Imports DordaTra
Imports DralaNor.UIHelper
Imports DralaNor.CreateShape
Imports DralaNor.Globals_Renamed

Imports DralaNor.CheckAddins
Imports System.Math
Imports System.Runtime.InteropServices

Partial Module Heads

#Region "Head Creation Functions"
    Function CreateCounterSunk1(ByVal objParent As Object,
                                ByVal dblFlatWidth As Double,
                                ByVal dblHeadHeight As Double,
                                ByVal dblAngle As Double, ByRef tPosition As typShapeOrientation) As Heads.typHeadData
        ' Input: Head of a bolt
        ' Output: fstHead structure reflecting top head
        ' Example: |\
        Dim sbHeadXDim As Double, sbHeadYDim As Double, _
                sbHeadXPos As Double, _
                cHead As Object, _
                cInnerProfile As Object, _
                tHeadData As Heads.typHeadData, _
                xCoord As Double, yCoord As Double

        ' LOGIC: Create the head
        ' Create the outer shape for the head
        Dim objSpin As Object = Shapes.Spin(objParent)
        objSpin.Name = My.Resources.IDS_SN_COUNTER_SUNK1_SHAPE

        ' Create the solid and profile components
        Dim cSketch1 As Object
        ' Reuses the first existing component (1-based Item) and only adds one when the collection
        ' is empty.
        cSketch1 = If((objSpin.Components(eyeSolidComponent).Count = 0), objSpin.Components(eyeSolidComponent).Add(),
                objSpin.Components(eyeSolidComponent).Item(1))
        Dim cProfile As Object
        cProfile = If((objSpin.Components(eyeProfileComponent).Count = 0), objSpin.Components(eyeProfileComponent).Add(),
                objSpin.Components(eyeProfileComponent).Item(1))
        cInnerProfile = cProfile.Profile

        ' Set the position of the head
        Shapes.SetPosition(objSpin, tPosition)

        'Create the profile
        Dim cLineTo1 As Object
        cLineTo1 = cInnerProfile.Components(eyeLineToComponent).Add
        Dim tShapePosition As typShapeOrientation
        ' Base radius where the cone starts, so the cone rises through 90% of the head height;
        ' dblAngle is the full included angle in degrees. For example, width 20, height 5 and 90°
        ' give 10 - 4.5 * Tan(45°) = 5.5. The value stays non-negative only while dblFlatWidth / 2
        ' >= 0.9 * dblHeadHeight * Tan(dblAngle / 2).
        xCoord = dblFlatWidth / 2 - 0.9 * dblHeadHeight * Math.Tan(dblAngle * 0.017453292519943278 / 2)
        ' The outline starts and ends on the spin axis at x = 0, so spinning it gives a solid
        ' head. It runs out along the base, up the cone, up a straight band for the top 10%, and
        ' back to the axis.
        cLineTo1.SetStartPoint(0, 0)
        cLineTo1.AddLineTo(xCoord, 0)
        cLineTo1.AddLineTo(dblFlatWidth / 2, 0.9 * dblHeadHeight)
        cLineTo1.AddLineTo(dblFlatWidth / 2, dblHeadHeight)

        cLineTo1.AddLineTo(0, dblHeadHeight)
        cLineTo1.AddLineTo(0, 0)

        SetPositionsEqual(tShapePosition, tPosition)
        Shapes.SetPosition(objSpin, tShapePosition)

        ' Rebuilds the solid from the finished profile before the size box is reset to it.
        objSpin.Update()
        'Reset the bounding box to true, so the Head of fastener
        'matches the bounding box.
        objSpin.ResetSizeBox()

        Return tHeadData
    End Function
    Function CreateSquareNeck(ByVal objParent As Object,
                ByVal dblSquareWidth As Double,
                ByVal dblSquareHeight As Double, ByRef tPosition As typShapeOrientation) As Object
        Dim cProfile As Object, cSketch As Object, _
            cInnerProfile As Object, _
            cSolid As Object
        Dim tShapePosition As typShapeOrientation
        Dim objExtrude As Object = Shapes.Extrude(objParent)
        objExtrude.Name = My.Resources.IDS_SN_SQUARE_NECK_SHAPE
        ' Create the profile sketch
        cSketch = If((objExtrude.Components(eyeSketchComponent).Count = 0), objExtrude.Components(eyeSketchComponent).Add(),
                objExtrude.Components(eyeSketchComponent).Item(1))
        ' With the sketch plane at the shape's origin, the neck is placed only by SetPosition.
        cSketch.Variable(eySketchBasePlaneXPosition).Value = 0
        cSketch.Variable(eySketchBasePlaneYPosition).Value = 0
        cSketch.Variable(eySketchBasePlaneZPosition).Value = 0
        cSolid = If((objExtrude.Components(eyeSolidComponent).Count = 0), objExtrude.Components(eyeSolidComponent).Add(),
                objExtrude.Components(eyeSolidComponent).Item(1))
        ' The extrusion depth is the neck height.
        cSolid.Variable(eySolidDepth).Value = dblSquareHeight
        cProfile = If((objExtrude.Components(eyeProfileComponent).Count = 0), objExtrude.Components(eyeProfileComponent).Add(),
                objExtrude.Components(eyeProfileComponent).Item(1))

        cInnerProfile = cProfile.Profile

        ' Set the position of the head
        Shapes.SetPosition(objExtrude, tPosition)

        'Create the profile
        Dim cLineTo1 As Object
        cLineTo1 = cInnerProfile.Components(eyeLineToComponent).Add
        ' The square has side dblSquareWidth and is centred on the origin, so width 10 gives
        ' corners at ±5. The outline closes back at this start point.
        cLineTo1.SetStartPoint(dblSquareWidth / 2, dblSquareWidth / 2)
        cLineTo1.AddLineTo(dblSquareWidth / 2, -dblSquareWidth / 2)
        cLineTo1.AddLineTo(-dblSquareWidth / 2, -dblSquareWidth / 2)
        cLineTo1.AddLineTo(-dblSquareWidth / 2, dblSquareWidth / 2)
        cLineTo1.AddLineTo(dblSquareWidth / 2, dblSquareWidth / 2)
        SetPositionsEqual(tShapePosition, tPosition)
        Shapes.SetPosition(objExtrude, tShapePosition)

        objExtrude.Update()
        'Reset the bounding box to true, so the Head of fastener
        'matches the bounding box.
        objExtrude.ResetSizeBox()

    End Function
    Function CreateCounterSunkWithNib(ByVal objParent As Object,
                        ByVal dblFlatWidth As Double,
                        ByVal dblHeadHeight As Double, ByRef tPosition As typShapeOrientation) As Object

        Dim cHead As Heads.typHeadData
        Dim dInDia As Double, dNibLen As Double, dAngle As Double
        ' The countersink's included angle in degrees, 90 as for the head with two nibs
        dAngle = 90
        ' Inner diameter is 85% of the bolt diameter, so m_Dia 10 gives 8.5. The dimensions come
        ' from the module-level m_BoltData, which must be filled before this call.
        dInDia = m_BoltData.m_Dia * 0.85
        dNibLen = m_BoltData.m_HoleLen

        ' Preparing the head for the bolt
        cHead = Heads.CreateCounterSunk2(objParent, dblFlatWidth, dblHeadHeight, dAngle, dInDia, tPosition)
        ' Preparing the nib.  We also get the nib diameter and length in the function.
        Heads.CreateOneNib(objParent, dblFlatWidth, dblHeadHeight, dAngle, dInDia, dNibLen, tPosition)

    End Function
    Function CreateCounterSunk2(ByVal objParent As Object,
                                ByVal dblFlatWidth As Double,
                                ByVal dblHeadHeight As Double,
                                ByVal dblAngle As Double,
                                ByVal dInDia As Double, ByRef tPosition As typShapeOrientation) As Heads.typHeadData
        ' dInDia is the diameter of the nib hole in the bottom of the shape
        Dim dblHeight2 As Double, dblHeight3 As Double, _
                sbHeadXDim As Double, sbHeadYDim As Double, _
                sbHeadXPos As Double, _
                cHead As Object, _
                cInnerProfile As Object, _
                tHeadData As Heads.typHeadData, _
                xCoord As Double
        ' LOGIC: Create the head
        ' Create the outer shape for the head
        Dim objSpin As Object = Shapes.Spin(objParent)
        objSpin.Name = My.Resources.IDS_SN_COUNTER_SUNK2_SHAPE

        ' Create the profile sketch
        Dim cSketch1 As Object
        cSketch1 = If((objSpin.Components(eyeSketchComponent).Count = 0), objSpin.Components(eyeSketchComponent).Add(),
                objSpin.Components(eyeSketchComponent).Item(1))
        Dim cSolid As Object
        cSolid = If((objSpin.Components(eyeSolidComponent).Count = 0), objSpin.Components(eyeSolidComponent).Add(),
                objSpin.Components(eyeSolidComponent).Item(1))
        Dim cProfile As Object
        cProfile = If((objSpin.Components(eyeProfileComponent).Count = 0), objSpin.Components(eyeProfileComponent).Add(),
                objSpin.Components(eyeProfileComponent).Item(1))
        cInnerProfile = cProfile.Profile

        ' Set the position of the head
        Shapes.SetPosition(objSpin, tPosition)

        'Create the profile
        Dim cLineTo1 As Object
        cLineTo1 = cInnerProfile.Components(eyeLineToComponent).Add
        Dim tShapePosition As typShapeOrientation
        ' Height at which the cone, starting at the edge of the dInDia flat, reaches full width.
        ' For example, width 20, dInDia 8 and 90° give (20 - 8) / 2 / Tan(45°) = 6.
        xCoord = (dblFlatWidth - dInDia) / 2 / Tan(dblAngle * 0.017453292519943278 / 2)

        cLineTo1.SetStartPoint(0, 0)
        cLineTo1.AddLineTo(dInDia / 2, 0)

        ' If the cone would not reach full width within the head, one slanted edge goes straight
        ' to the top corner. An angle of 0 makes Tan return 0, so xCoord becomes infinite and
        ' takes this branch. Otherwise the cone stops at xCoord and a straight band rises to
        ' dblHeadHeight.
        If xCoord > dblHeadHeight Then
            cLineTo1.AddLineTo(dblFlatWidth / 2, dblHeadHeight)
        Else
            cLineTo1.AddLineTo(dblFlatWidth / 2, xCoord)
            cLineTo1.AddLineTo(dblFlatWidth / 2, dblHeadHeight)
        End If
        cLineTo1.AddLineTo(0, dblHeadHeight)

        cLineTo1.AddLineTo(0, 0)

        SetPositionsEqual(tShapePosition, tPosition)
        Shapes.SetPosition(objSpin, tShapePosition)
        objSpin.Update()
        'Reset the bounding box to true, so the Head of fastener
        'matches the bounding box.
        objSpin.ResetSizeBox()

        Return tHeadData
    End Function


#End Region

End Module
