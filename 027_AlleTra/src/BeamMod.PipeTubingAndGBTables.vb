' Builds pipe and tubing solids on a parent's shape history and fills the GB hot-formed steel
' table forms. CreatePipe and CreateTubing each add a solid shape on top of the parent's shape
' history, position it, set its length variable and draw two closed profile paths, outer then
' inner. UpdateGBHotFormedSteel1 loads six sub-type names into strFileName and fills objHFSForm1's
' list. UpdateGBHotFormedSteel2 maps the selected list item back to one of six data files, reads
' it, and pushes the heading and the parsed rows into the given form. Module-level strFileName,
' m_HeadLength, m_Variant and m_DataFromGrid carry state between these calls, so
' UpdateGBHotFormedSteel1 must run before UpdateGBHotFormedSteel2.
Imports DordaTra

Partial Module BeamMod

    ''' <summary>
    ''' Adds a pipe solid whose profile is two circles centred on the origin, one from each
    ''' diameter, and whose solid length variable is set to dblLength.
    ''' </summary>
    Public Sub CreatePipe(ByRef objParent As Object, ByRef objStandard As ICAOStandard.BeamStandards, ByRef dblLength As Double, ByRef dblOutsideDiameter As Double, ByRef dblInsideDiameter As Double, ByRef dblThickness As Double)

        Debug.Print("Entering CreatePipe()")

        ' Instantiate util objects
        Dim objUtils As New ICAOCommon.SceneUtils

        Dim objPos As New ICAOCommon.ICPosition

        Dim obj As Object
        Dim objSolidComps As Object
        Dim objSketchComps As Object
        Dim objSketch As Object
        Dim objSketchComp As Object

        ' We'll place this beam at the top of the object currently being driven from the Beam Library
        obj = objUtils.GetShapeHistory(objParent)

        ' Add a new shape onto the object currently being driven from the Beam Library
        Dim objShape As Object = obj.Shapes(EyeShapeTypes.eyeShapeSolid).Add

        ' A ShapeType outside these three cases leaves the new shape with whatever name it was
        ' created with.
        Select Case objStandard.ShapeType
            Case ICAOStandard.enumConstants.cxaoPipeShape
                objShape.Name = My.Resources.IDS_SN_PIPE_STANDARD
            Case ICAOStandard.enumConstants.cxaoPipeDoubleShape
                objShape.Name = My.Resources.IDS_SN_PIPE_DOUBLE
            Case ICAOStandard.enumConstants.cxaoPipeDoubleExtraShape
                objShape.Name = My.Resources.IDS_SN_PIPE_DOUBLEEXTRA
        End Select


        ' This position object will allow us to set the position of
        ' our new object automatically.
        objPos.Shape = objShape
        objPos.SetAnchorPosition()
        objPos.SetShapePosition()

        ' Add components and set their default values
        If objShape.Components(EyeShapeComponentTypes.eyeCompSolid).Count = 0 Then
            objSolidComps = objShape.Components(EyeShapeComponentTypes.eyeCompSolid).Add
        Else
            objSolidComps = objShape.Components(EyeShapeComponentTypes.eyeCompSolid).Item(1)
        End If
        objSolidComps.Variable(EyeSolidComponentVariables.eyeSolidCompLength).Value = dblLength

        If objShape.Components(EyeShapeComponentTypes.eyeCompSketch).Count = 0 Then
            objSketchComps = objShape.Components(EyeShapeComponentTypes.eyeCompSketch).Add
        Else
            objSketchComps = objShape.Components(EyeShapeComponentTypes.eyeCompSketch).Item(1)
        End If

        objSketch = objSketchComps.Profile

        ' Radii are half the diameters: an outside diameter of 60 and an inside diameter of 50
        ' give circles of radius 30 and 25, and the wall lies in the 5-unit ring between them.
        objSketchComp = objSketch.Components(EyeShapeComponentTypes.eyeCompPath).Add
        objSketchComp.SetStartPoint(0, 0)
        objSketchComp.AddEllipse(0, 0, dblOutsideDiameter / 2)

        ' The inner circle goes into the same profile as a second path rather than a separate
        ' shape.
        objSketchComp = objSketch.Components(EyeShapeComponentTypes.eyeCompPath).Add
        objSketchComp.SetStartPoint(0, 0)
        objSketchComp.AddEllipse(0, 0, dblInsideDiameter / 2)

        objPos = Nothing


        objUtils = Nothing

        Debug.Print("Exiting CreatePipe()")

    End Sub

    ''' <summary>
    ''' Adds square or rectangular tubing; a BeamType equal to the square tube constant gets the
    ''' square name, and every other BeamType gets the rectangular name.
    ''' </summary>
    Public Sub CreateTubing(ByRef objParent As Object, ByRef objStandard As ICAOStandard.BeamStandards, ByRef dblLength As Double, ByRef dblHeight As Double, ByRef dblWidth As Double, ByRef dblThickness As Double)

        Debug.Print("Entering CreateTubing()")

        Dim objUtils As New ICAOCommon.SceneUtils

        Dim objPos As New ICAOCommon.ICPosition

        Dim obj As Object
        Dim objSolidComps As Object
        Dim objSketchComps As Object
        Dim objSketch As Object
        Dim objSketchComp As Object

        Dim objSketchComp2 As Object

        ' We'll place this beam at the top of the object currently being driven from the Beam Library
        obj = objUtils.GetShapeHistory(objParent)

        ' Add a new shape onto the object currently being driven from the Beam Library
        Dim objShape As Object = obj.Shapes(EyeShapeTypes.eyeShapeSolid).Add

        If objStandard.BeamType = ICAOStandard.enumBeam.cxaoTubeSquareBeam Then
            objShape.Name = My.Resources.IDS_SN_SQUARETUBING
        Else
            objShape.Name = My.Resources.IDS_SN_RECTTUBING
        End If

        ' This position object will allow us to set the position of
        ' our new object automatically.
        objPos.Shape = objShape
        objPos.SetAnchorPosition()
        objPos.SetShapePosition()

        ' Add components and set their default values
        If objShape.Components(EyeShapeComponentTypes.eyeCompSolid).Count = 0 Then
            objSolidComps = objShape.Components(EyeShapeComponentTypes.eyeCompSolid).Add
        Else
            objSolidComps = objShape.Components(EyeShapeComponentTypes.eyeCompSolid).Item(1)
        End If
        objSolidComps.Variable(EyeSolidComponentVariables.eyeSolidCompLength).Value = dblLength

        If objShape.Components(EyeShapeComponentTypes.eyeCompSketch).Count = 0 Then
            objSketchComps = objShape.Components(EyeShapeComponentTypes.eyeCompSketch).Add
        Else
            objSketchComps = objShape.Components(EyeShapeComponentTypes.eyeCompSketch).Item(1)
        End If
        objSketch = objSketchComps.Profile


        objSketchComp = objSketch.Components(EyeShapeComponentTypes.eyeCompPath).Add
        ' The outer rectangle is centred on the origin and closed by returning to its bottom-left
        ' start; width 100 and height 50 give corners (-50,-25), (50,-25), (50,25) and (-50,25).
        objSketchComp.SetStartPoint(-dblWidth / 2, -dblHeight / 2)
        objSketchComp.AddLineTo(dblWidth / 2, -dblHeight / 2)
        objSketchComp.AddLineTo(dblWidth / 2, dblHeight / 2)
        objSketchComp.AddLineTo(-dblWidth / 2, dblHeight / 2)
        objSketchComp.AddLineTo(-dblWidth / 2, -dblHeight / 2)


        objSketchComp2 = objSketch.Components(EyeShapeComponentTypes.eyeCompPath).Add
        ' The inner rectangle is the outer one inset by dblThickness on every side; with thickness
        ' 5 the example above runs from (-45,-20) to (45,20), and a thickness of half the width or
        ' height or more makes its sides meet or cross.
        objSketchComp2.SetStartPoint(-dblWidth / 2 + dblThickness, -dblHeight / 2 + dblThickness)
        objSketchComp2.AddLineTo(dblWidth / 2 - dblThickness, -dblHeight / 2 + dblThickness)
        objSketchComp2.AddLineTo(dblWidth / 2 - dblThickness, dblHeight / 2 - dblThickness)
        objSketchComp2.AddLineTo(-dblWidth / 2 + dblThickness, dblHeight / 2 - dblThickness)
        objSketchComp2.AddLineTo(-dblWidth / 2 + dblThickness, -dblHeight / 2 + dblThickness)

        ' Fillets are added only after both paths are fully drawn, at indices 1, 3, 5 and 7 of
        ' each path, with dblThickness as the fillet value on both the outer and inner path.
        objSketchComp.AddFilletAt(1, dblThickness)
        objSketchComp.AddFilletAt(3, dblThickness)
        objSketchComp.AddFilletAt(5, dblThickness)
        objSketchComp.AddFilletAt(7, dblThickness)

        objSketchComp2.AddFilletAt(1, dblThickness)
        objSketchComp2.AddFilletAt(3, dblThickness)
        objSketchComp2.AddFilletAt(5, dblThickness)
        objSketchComp2.AddFilletAt(7, dblThickness)

        objPos = Nothing

        objUtils = Nothing

        Debug.Print("Exiting CreateTubing()")

    End Sub


    ''' <summary>
    ''' Clears the sub-type list, stores the six display names, then lets ReadSubTypeFile fill
    ''' objHFSForm1 from the sub-type file; any exception is shown in a message box instead of being
    ''' raised.
    ''' </summary>
    Public Sub UpdateGBHotFormedSteel1()
        Try
            Dim objUtils As New ICAOCommon.AppUtils
            Dim strSubTypePath As String

            strSubTypePath = objUtils.SysAppDataPath & "Steelbars\hotsteelbar\hotsteelbarSubType.txt"

            objHFSForm1.List1.Items.Clear()

            ' The index order matters: UpdateGBHotFormedSteel2 maps index 0 to 5 onto specific
            ' data files in this same order.
            strFileName(0) = My.Resources.str182
            strFileName(1) = My.Resources.str183
            strFileName(2) = My.Resources.str184
            strFileName(3) = My.Resources.str185
            strFileName(4) = My.Resources.str186
            strFileName(5) = My.Resources.str187

            ReadGBHotSteelFile.ReadSubTypeFile(objHFSForm1, strSubTypePath)

            objUtils = Nothing
        Catch ex As Exception
            MessageBox.Show(String.Format(My.Resources.IDS_EXCEPT_MESSAGE, ex.Message))
        End Try
    End Sub

    Public Sub UpdateGBHotFormedSteel2(ByRef objForm As GBHotFormedSteel2)
        Dim strTemp As String
        Dim objUtils As ICAOCommon.AppUtils
        Dim strHeadLine As String
        Dim strLenArray() As String
        Dim intLenCount As Short

        Try
            objUtils = New ICAOCommon.AppUtils


            Dim strFileNameX As String = String.Empty

            ' With nothing selected, SelectedItem is Nothing and ToString throws, which the Catch
            ' below reports.
            Dim strName As String = objHFSForm1.List1.SelectedItem.ToString

            ' Comparisons ignore case, so a selection matching strFileName(3) in any letter case
            ' picks HotDataang.txt; no match leaves strFileNameX empty and the path ends at the
            ' folder.
            If StrComp(strName, strFileName(0), CompareMethod.Text) = 0 Then
                strFileNameX = "HotDatah.txt"
            ElseIf StrComp(strName, strFileName(1), CompareMethod.Text) = 0 Then
                strFileNameX = "HotDatas.txt"
            ElseIf StrComp(strName, strFileName(2), CompareMethod.Text) = 0 Then
                strFileNameX = "HotDatac.txt"
            ElseIf StrComp(strName, strFileName(3), CompareMethod.Text) = 0 Then
                strFileNameX = "HotDataang.txt"
            ElseIf StrComp(strName, strFileName(4), CompareMethod.Text) = 0 Then
                strFileNameX = "HotDataangun.txt"
            ElseIf StrComp(strName, strFileName(5), CompareMethod.Text) = 0 Then
                strFileNameX = "HotDatast.txt"
            Else
                Debug.Assert(False, "")
            End If
            strTemp = objUtils.SysAppDataPath & "Steelbars\hotsteelbar\" & strFileNameX

            ' ReadFileData must run first, since HeadLine and GetLines return what it loaded.
            ReadGBHotSteelFile.ReadFileData(strTemp, strName)


            strHeadLine = ReadGBHotSteelFile.HeadLine

            Call ReadGBHotSteelFile.GetLines(strLenArray)



            ' Heading first, then parsing into m_Variant, then handing m_Variant to the form;
            ' m_HeadLength gives the column count for both the heading and the row table.
            Call SetDataGridHead(objForm, strHeadLine, m_HeadLength)
            Call GetDataGridDataForBeam(strLenArray)
            Call SetDataGridDataForBeam(objForm)

            objForm.Text = strName
            objForm.ShowPicture(strName)

            ' m_DataFromGrid gets one slot per grid column; a column count of zero gives an upper
            ' bound of -1, an empty array.
            Call objForm.GetDataGridColCount(intLenCount)

            ReDim m_DataFromGrid(intLenCount - 1)

            objUtils = Nothing
        Catch ex As Exception
            MessageBox.Show(String.Format(My.Resources.IDS_EXCEPT_MESSAGE, ex.Message))
        End Try
    End Sub


    ''' <summary>
    ''' Forwards the untrimmed heading string and the column count to the form.
    ''' </summary>
    Public Sub SetDataGridHead(ByRef objForm As GBHotFormedSteel2, ByRef HeadSource As String, ByRef length As Short)

        Dim strTempCol As String

        strTempCol = Trim(HeadSource)


        Call objForm.SetDataGridHead(HeadSource, length)


    End Sub

    ''' <summary>
    ''' Splits each "|"-separated line into one row of m_Variant, fields trimmed, row index equal to
    ''' the input index and the first field in column 0.
    ''' </summary>
    Public Sub GetDataGridDataForBeam(ByRef str_Renamed() As String)


        Dim vntI, vntJ As Short
        Dim vntPos As Object
        Dim staStr As String
        Dim restStr As String
        vntI = -1
        vntJ = 0

        ' Columns run from 0 to m_HeadLength, one more than the heading length.
        ReDim m_Variant(UBound(str_Renamed), m_HeadLength)

        For vntI = LBound(str_Renamed) To UBound(str_Renamed)
            restStr = str_Renamed(vntI)

            vntJ = -1

            ' For "A | B||C", A lands in column 0, B in column 1, column 2 stays empty and C goes
            ' to column 3.
            Do While restStr <> ""
                vntPos = InStr(restStr, "|")

                If vntPos = 0 Then
                    staStr = Trim(restStr)
                    restStr = ""
                Else
                    staStr = Trim(Left(restStr, vntPos - 1))
                    restStr = Trim(Right(restStr, Len(restStr) - vntPos))
                End If

                vntJ = vntJ + 1

                ' Empty fields and fields past column m_HeadLength are not stored, but vntJ has
                ' already advanced, so later fields keep their positions.
                If staStr <> "" And vntJ < m_HeadLength + 1 Then
                    m_Variant(vntI, vntJ) = staStr
                Else
                    Debug.Assert(False, "")
                End If
            Loop

        Next vntI

    End Sub


    ''' <summary>
    ''' Splits each comma-separated string into a row of LenDbl with columns 0 to 30, fields
    ''' trimmed; unlike the "|" parser, empty fields are stored as empty strings.
    ''' </summary>
    Public Sub SetLenArrayFormStr(ByRef LenStr() As String, ByRef LenDbl(,) As String)
        Dim i, intUpper As Short
        Dim temp, j As Object
        Dim changeTemp As String
        Dim intPos As Short

        intUpper = UBound(LenStr)

        ' Re-dimensioning discards whatever LenDbl held, and the caller sees the new array because
        ' it is passed ByRef.
        ReDim LenDbl(intUpper, 30)
        For i = LBound(LenStr) To UBound(LenStr)
            temp = LenStr(i)
            temp = Trim(temp)
            j = 0
            ' "1, 2 ,,3" fills columns 0 to 3 with "1", "2", "" and "3".
            Do While temp <> ""
                intPos = InStr(temp, ",")
                ' A 32nd field ends the whole Sub, so the remaining fields and every later row
                ' stay empty.
                If j > 30 Then
                    Debug.Assert(False, "")
                    Exit Sub
                End If
                If intPos = 0 Then
                    changeTemp = Trim(temp)
                    temp = ""

                    LenDbl(i, j) = changeTemp
                Else
                    changeTemp = Left(temp, intPos - 1)
                    changeTemp = Trim(changeTemp)

                    temp = Right(temp, Len(temp) - intPos)

                    temp = Trim(temp)
                    LenDbl(i, j) = changeTemp
                End If

                j = j + 1
            Loop

        Next


    End Sub

    ''' <summary>
    ''' Passes the whole m_Variant table to the form in one call.
    ''' </summary>
    Public Sub SetDataGridDataForBeam(ByRef objForm As GBHotFormedSteel2)
        Call objForm.SetDataGrid(m_Variant)
    End Sub

End Module
