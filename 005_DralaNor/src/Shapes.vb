Imports DordaTra
Imports ICAOCommon
Imports DralaNor.Globals_Renamed
Imports DralaNor.UIHelper
Imports DralaNor.Utils
Imports DralaNor.ExpressionUtils

Module Shapes

    Public Function Extrude(ByVal objParent As Object) As Object
        '   --------------------------------------------------------
        '   This function adds an extrusion intellishape to the
        '   shapes collection
        '   --------------------------------------------------------
        Dim objSHC As Object
        Dim objShape As Object
        Dim objSU As New SceneUtils

        objSHC = objSU.GetShapeHistory(objParent)

        ' Each Add function differs only in the shape type number passed here; the new shape gets
        ' the catalog properties before it is returned.
        objShape = objSHC.Shapes(CType(5, EyeShapeTypes)).Add()

        '   set the extrusion intellishape's properties for
        '   the fastener catalog
        ApplyIntellishapeProperties(objShape, Nothing)

        Extrude = objShape

    End Function

    Public Function Spin(ByVal objParent As Object) As Object
        '   --------------------------------------------------------
        '   This function adds a spin intellishape to the
        '   shapes collection
        '   --------------------------------------------------------
        Dim objSHC As Object
        Dim objShape As Object
        Dim objSU As New SceneUtils

        objSHC = objSU.GetShapeHistory(objParent)

        objShape = objSHC.Shapes(CType(6, EyeShapeTypes)).Add()

        '   set the spin intellishape's properties for
        '   the fastener catalog
        ApplyIntellishapeProperties(objShape, Nothing)

        Spin = objShape

    End Function

    Public Function Loft(ByVal objParent As Object) As Object
        '   --------------------------------------------------------
        '   This function adds a loft intellishape to the
        '   shapes collection
        '   --------------------------------------------------------
        Dim objSHC As Object
        Dim objShape As Object
        Dim objSU As New SceneUtils

        objSHC = objSU.GetShapeHistory(objParent)

        objShape = objSHC.Shapes(CType(7, EyeShapeTypes)).Add()

        '   set the loft intellishape's properties for
        '   the fastener catalog
        ApplyIntellishapeProperties(objShape, Nothing)

        Loft = objShape

    End Function

    Public Function Sweep(ByVal objParent As Object) As Object
        '   --------------------------------------------------------
        '   This function adds a sweep intellishape to the
        '   shapes collection
        '   --------------------------------------------------------
        Dim objSHC As Object
        Dim objShape As Object
        Dim objSU As New SceneUtils

        objSHC = objSU.GetShapeHistory(objParent)

        objShape = objSHC.Shapes(CType(4, EyeShapeTypes)).Add()

        '   set the sweep intellishape's properties for
        '   the fastener catalog
        ApplyIntellishapeProperties(objShape, Nothing)

        Sweep = objShape

    End Function

    Public Sub SetPosition(ByVal objShape As Object, _
                            ByRef tPosition As typShapeOrientation)

        Dim objPos As Object
        Dim dblUnitVal As Double
        Dim objUU As New UnitUtils

        ' Variables 1-3 feed the XYZ fields, 4-6 the rotation fields and 7 the angle.
        ' GetPositionFromShape reads back through the same mapping, so change both together.
        objPos = objShape.Components(CType(4, EyeShapeComponentTypes)).Item(1)

        With objPos

            .Variable(CType(1, EyePositionAndAnchorComponentVariables)).Value = tPosition.dblXPos

            .Variable(CType(2, EyePositionAndAnchorComponentVariables)).Value = tPosition.dblYPos

            .Variable(CType(3, EyePositionAndAnchorComponentVariables)).Value = tPosition.dblZpos

            .Variable(CType(4, EyePositionAndAnchorComponentVariables)).Value = tPosition.dblXRot
            .Variable(CType(5, EyePositionAndAnchorComponentVariables)).Value = tPosition.dblYRot
            .Variable(CType(6, EyePositionAndAnchorComponentVariables)).Value = tPosition.dblZRot
            .Variable(CType(7, EyePositionAndAnchorComponentVariables)).Value = tPosition.dblRotAngle
        End With

    End Sub
    ''' <summary>
    ''' Copies field by field, so any field added to typShapeOrientation has to be copied here too.
    ''' </summary>
    Public Sub SetPositionsEqual(ByRef tToPosition As typShapeOrientation, ByRef tFromPosition As typShapeOrientation)
        tToPosition.dblXPos = tFromPosition.dblXPos
        tToPosition.dblYPos = tFromPosition.dblYPos
        tToPosition.dblZpos = tFromPosition.dblZpos
        tToPosition.dblXRot = tFromPosition.dblXRot
        tToPosition.dblYRot = tFromPosition.dblYRot
        tToPosition.dblZRot = tFromPosition.dblZRot
        tToPosition.dblRotAngle = tFromPosition.dblRotAngle
    End Sub

    ''' <summary>
    ''' Builds the BOM number from the standard's prefix and the display name from the rest of the
    ''' standard plus the nominal size and length.
    ''' </summary>
    Public Sub SetNamingConvention(ByVal objShape As Object, _
                            ByVal dblLength As Double, _
                            ByVal dblNominalSize As Double, _
                            ByVal strShapeType As String, _
                            ByVal blnMetric As Boolean)

        '   --------------------------------------------------------
        '   This function sets the fastener's name
        '   --------------------------------------------------------
        Dim strImperialLength As String
        Dim strImperialNomSize As String
        Dim dblMetricLength As Double
        Dim dblMetricNomSize As Double
        Dim strMetricLength As String
        Dim strMetricNomSize As String
        Dim strBomPartNo As String
        Dim strStandard As String = ""
        Dim Prompt As String
        Dim strChar As String
        Dim intStandardLen As Int16
        Dim intStandardPos As Int16
        Dim intFirstSize As Int16
        Dim blnSizeText As Boolean
        Dim blnHasBrackets As Boolean
        Dim strSizeText As String
        Dim strTemp As String
        Dim strNominalSize As String
        Dim strName As String

        '   This is a character string that is used to build the
        '   part number
        strName = ""

        ' Any other part type leaves the standard empty. The loop then does nothing, the BOM
        ' number is empty, and the name starts with a space.
        Select Case m_PartType
            Case 0
                strStandard = m_BoltData.m_SpecName
            Case 1
                strStandard = m_ScrewData.m_SpecName
            Case 2
                strStandard = m_NutData.m_SpecName
            Case 3
                strStandard = m_WasherData.m_SpecName
            Case 4
                strStandard = m_RingData.m_SpecName
        End Select

        '   get the first non-numeric character from the standard,
        '   this is good for all standards
        intFirstSize = 0
        blnSizeText = True
        blnHasBrackets = False

        ' After a full pass with no Exit For, the counter is one past the length; when blnSizeText
        ' is still True it is replaced by the first space position below.
        For intStandardPos = 1 To Len(strStandard)

            Prompt = Mid(strStandard, intStandardPos, 1)

            If Prompt = "(" Then
                'dont count the number after the paren
                intStandardPos = intStandardPos - 1
                blnSizeText = False
                blnHasBrackets = True
                Exit For
            End If

            If Asc(Prompt) < 0 Then
                'its numeric so get the character before it and
                'continue
                Prompt = Mid(strStandard, intStandardPos - 1, 1)
                If (Prompt >= "A" And _
                    Prompt <= "Z") Or _
                    (Prompt >= "a" And _
                     Prompt <= "z") Then

                    'if the character before the number is
                    'an alpha, then this is part of a standard
                    'name, so skip this as the first size char
                    intStandardPos = intStandardPos - 2
                    blnSizeText = False
                    Exit For

                End If

                intStandardPos = intStandardPos - 1
                blnSizeText = False
                Exit For
            End If

        Next intStandardPos

        '   if the standard has parenthesis in it (ie for
        '   socket screws), remove them if the dimension are
        '   included within these paren's
        strSizeText = strStandard

        If blnHasBrackets Then
            strSizeText = Replace(strSizeText, "(", "")
            strSizeText = Replace(strSizeText, ")", "")
        End If

        If blnSizeText Then
            ' With no space, InStr returns 0, so the BOM number becomes empty and the whole
            ' standard becomes the nominal size text.
            intStandardPos = InStr(strStandard, " ")
        End If

        strStandard = Left(strStandard, intStandardPos)
        strStandard = Trim(strStandard)
        strBomPartNo = strStandard

        'Strip out the numbers
        strNominalSize = Right(strSizeText, (Len(strSizeText) - Len(strStandard)))

        '   Build the part number and name
        If Not blnMetric Then
            '   do imperial version

            '   This is the short 4 decimal number for the BOM
            strImperialLength = String.Format("{0:0.####}", dblLength)
            strImperialNomSize = String.Format("{0:0.####}", dblNominalSize)

            strName = strNominalSize + " " + strImperialNomSize + "x" + strImperialLength

        Else
            '   do metric version

            dblMetricLength = dblLength * 25.4
            dblMetricNomSize = dblNominalSize * 25.4

            strMetricLength = String.Format("{0:0.####}", dblMetricLength)
            strMetricNomSize = String.Format("{0:0.####}", dblMetricNomSize)


            strName = strNominalSize + " " + "M" + strMetricNomSize + "x" + strMetricLength

        End If

        ' Only the BOM number is guarded for a missing shape; the name is still passed on below.
        If Not (objShape Is Nothing) Then
            objShape.BOMPartNo = strBomPartNo
        End If

        SetShapeAndLinkNames(objShape, strName)

    End Sub

    ''' <summary>
    ''' Returns a copy of the values, so changes to the result reach the shape only through
    ''' SetPosition.
    ''' </summary>
    Public Function GetPositionFromShape(ByVal objShape As Object) As typShapeOrientation

        Dim objPos As Object
        Dim tPosition As typShapeOrientation

        objPos = objShape.Components(CType(4, EyeShapeComponentTypes)).Item(1)

        With objPos
            tPosition.dblXPos = .Variable(CType(1, EyePositionAndAnchorComponentVariables)).Value
            tPosition.dblYPos = .Variable(CType(2, EyePositionAndAnchorComponentVariables)).Value
            tPosition.dblZpos = .Variable(CType(3, EyePositionAndAnchorComponentVariables)).Value

            tPosition.dblXRot = .Variable(CType(4, EyePositionAndAnchorComponentVariables)).Value
            tPosition.dblYRot = .Variable(CType(5, EyePositionAndAnchorComponentVariables)).Value
            tPosition.dblZRot = .Variable(CType(6, EyePositionAndAnchorComponentVariables)).Value

            tPosition.dblRotAngle = .Variable(CType(7, EyePositionAndAnchorComponentVariables)).Value
        End With

        GetPositionFromShape = tPosition

    End Function

End Module
