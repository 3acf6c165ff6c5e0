''' <summary>
''' The active part's work on the scene: the holes that the drill shapes of a hardware part cut in
''' the part it was dropped on (made again when the hardware is moved or copied), and the parameters
''' that read the rows of an Excel table (the first column of the first sheet is the key, row 1
''' holds the parameter names).
''' </summary>
Public Class IPROActivePart

    ' The attribute set that ties holes to their hardware: on the hardware, "Target" is the tree id
    ' of the part its drills cut; on each hole, "TShape" is the tree id of the hardware that made it.
    Private Const ATTRIBUTE_SET As String = "IPROActivePart"

    ''' <summary>
    ''' A drop of the hardware on a feature of a part: the part becomes the target of its drills and
    ''' the holes are made there (those it made before are removed).
    ''' </summary>
    Public Sub OnDropToElement(ByVal piDroppedElement As IZElement, ByVal piHitResult As IZRayTestResult)
        piDroppedElement.AttributeMgr.CreateAttributeSet(ATTRIBUTE_SET).Add("Target", piHitResult.HitElement.Id, False)
        Dim objTShape As Object = ShapeOfElement(piDroppedElement)
        DeleteHolesCreatedByTShape(objTShape)
        CreateHWDrills(objTShape, piDroppedElement)
    End Sub

    ''' <summary>
    ''' Removes every hole that the hardware objTShape made.
    ''' </summary>
    Public Sub DeleteHolesCreatedByTShape(ByVal objTShape As Object)
        Dim cIZApp As IZBaseApp = objTShape.Application.ZInovateApp
        Dim cIZDoc As IZSceneDoc = cIZApp.ActiveDoc
        Dim lTSID As Integer = objTShape.TSID
        Dim colHoles As New List(Of IZElement)
        CollectHoles(cIZDoc.GetTopElement(), lTSID, colHoles)
        For Each cIZHole As IZElement In colHoles
            cIZHole.Remove()
        Next
    End Sub

    Private Sub CollectHoles(ByVal cIZElement As IZElement, ByVal lTSID As Integer, ByVal colHoles As List(Of IZElement))
        Dim cIZSet As IZAttributeSet = cIZElement.AttributeMgr.GetAttributeSet(ATTRIBUTE_SET)
        If cIZSet IsNot Nothing AndAlso cIZSet.Item("TShape") IsNot Nothing AndAlso CInt(cIZSet.Item("TShape").AttributeValue) = lTSID Then
            colHoles.Add(cIZElement)
        End If
        For Each cIZChild As IZElement In cIZElement.GetChildren()
            CollectHoles(cIZChild, lTSID, colHoles)
        Next
    End Sub

    ''' <summary>
    ''' Makes the holes of the drill shapes under objTShape for cIZElement, the hardware that carries
    ''' them now (the copy after a triball copy): each drill, placed as it sits in that hardware, is
    ''' copied into the history of the hardware's target part as a hole naming the hardware.
    ''' </summary>
    Public Sub CreateHWDrills(ByVal objTShape As Object, ByVal cIZElement As IZElement)
        Dim cIZSet As IZAttributeSet = cIZElement.AttributeMgr.GetAttributeSet(ATTRIBUTE_SET)
        If cIZSet Is Nothing OrElse cIZSet.Item("Target") Is Nothing Then Exit Sub
        Dim objApp As Object = cIZElement.Application
        Dim objPage As Object = objApp.ActivePage
        Dim objOwner As Object = FindShape(objPage.Shape, cIZElement.Id)
        Dim objTarget As Object = FindShape(objPage.Shape, CInt(cIZSet.Item("Target").AttributeValue))
        If objOwner Is Nothing OrElse objTarget Is Nothing Then Exit Sub

        Dim objHistory As Object = objTarget.Components(DordaTra.EyeShapeComponentTypes.eyeHistoryComponent).Item(1)
        Dim cIZDoc As IZSceneDocUtility = cIZElement.OwningDoc
        For Each objTreeShape As Object In objTShape.ChildShapes
            If EDOMoveCopy.isShapeADrill(objTreeShape) Then
                Dim objDrill As Object = objTreeShape.InstanceShape
                Dim objHole As Object = objHistory.InsertShape(objDrill)
                objHole.Name = "HOLE_" & objDrill.Name
                ' The drill itself may be suppressed in the hardware; its hole cuts.
                objHole.Suppressed = False
                PlaceInTarget(objPage, objDrill, objOwner, objHole, objTarget)
                cIZDoc.GetElementById(objHole.TSID).AttributeMgr.CreateAttributeSet(ATTRIBUTE_SET).Add("TShape", cIZElement.Id, False)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Positions objHole in objTarget where objDrill sits when its hardware is objOwner: the drill's
    ''' position and rotation go up from the hardware to the scene, then down into the target.
    ''' </summary>
    Private Sub PlaceInTarget(ByVal objPage As Object, ByVal objDrill As Object, ByVal objOwner As Object, ByVal objHole As Object, ByVal objTarget As Object)
        ' The transforms take centimetres and radians; the position variables are in page units.
        Dim dCm As Double = objPage.UnitsScale(DordaTra.EyeUnitTypes.eyeUTLength) * 100
        Dim dRad As Double = objPage.UnitsScale(DordaTra.EyeUnitTypes.eyeUTAngle)
        Dim objPos As Object = PositionComponent(objDrill)
        Dim x As Double = CDbl(objPos.Variable(DordaTra.EyePositionAndAnchorComponentVariables.triX).Value) * dCm
        Dim y As Double = CDbl(objPos.Variable(DordaTra.EyePositionAndAnchorComponentVariables.triY).Value) * dCm
        Dim z As Double = CDbl(objPos.Variable(DordaTra.EyePositionAndAnchorComponentVariables.triZ).Value) * dCm
        Dim rx As Double = CDbl(objPos.Variable(DordaTra.EyePositionAndAnchorComponentVariables.triRotX).Value)
        Dim ry As Double = CDbl(objPos.Variable(DordaTra.EyePositionAndAnchorComponentVariables.triRotY).Value)
        Dim rz As Double = CDbl(objPos.Variable(DordaTra.EyePositionAndAnchorComponentVariables.triRotZ).Value)
        Dim a As Double = CDbl(objPos.Variable(DordaTra.EyePositionAndAnchorComponentVariables.triRotAngle).Value) * dRad

        Dim objShape As Object = objOwner
        Do While objShape.Parent IsNot Nothing
            objShape.GetPointTransformUp(x, y, z, rx, ry, rz, a)
            objShape = objShape.Parent
        Loop
        objShape.GetPointTransformDown(objTarget, x, y, z, rx, ry, rz, a)

        objPos = PositionComponent(objHole)
        objPos.Variable(DordaTra.EyePositionAndAnchorComponentVariables.triX).Value = x / dCm
        objPos.Variable(DordaTra.EyePositionAndAnchorComponentVariables.triY).Value = y / dCm
        objPos.Variable(DordaTra.EyePositionAndAnchorComponentVariables.triZ).Value = z / dCm
        objPos.Variable(DordaTra.EyePositionAndAnchorComponentVariables.triRotX).Value = rx
        objPos.Variable(DordaTra.EyePositionAndAnchorComponentVariables.triRotY).Value = ry
        objPos.Variable(DordaTra.EyePositionAndAnchorComponentVariables.triRotZ).Value = rz
        objPos.Variable(DordaTra.EyePositionAndAnchorComponentVariables.triRotAngle).Value = a / dRad
    End Sub

    Private Function PositionComponent(ByVal objShape As Object) As Object
        Dim objComps As Object = objShape.Components(DordaTra.EyeShapeComponentTypes.eyeComponentPosition)
        If objComps.Count = 0 Then Return objComps.Add()
        Return objComps.Item(1)
    End Function

    ''' <summary>
    ''' After the key parameter (the table's first column) of objShape was given a value: the row of
    ''' the Excel table with that key is found, and the key and every parameter named in the table
    ''' read that row. Without a table or a matching row nothing changes.
    ''' </summary>
    Public Sub UpdateParamsUsingKey(ByVal objShape As Object)
        Dim cIZApp As IZBaseApp = objShape.Application.ZInovateApp
        Dim cIZDoc As IZSceneDocUtility = cIZApp.ActiveDoc
        Dim cIZElement As IZElement = cIZDoc.GetElementById(objShape.TSID)
        Dim astrExcelFiles As String() = EDOUpdateByExcel.GetExcelFilesInParameters(cIZElement)
        If astrExcelFiles Is Nothing Then Exit Sub
        Dim strFile As String = astrExcelFiles(0)
        Dim colRows As List(Of Object()) = ReadExcelTable(strFile)
        If colRows.Count < 2 Then Exit Sub

        Dim cIZParams As IZParameterMgr = CType(cIZElement, IZSceneElement).ParameterMgr
        Dim cIZKey As IZParameter = cIZParams.GetParameterByName(CStr(colRows(0)(0)))
        If cIZKey Is Nothing Then Exit Sub
        For iRow As Integer = 1 To colRows.Count - 1
            If IsNumeric(colRows(iRow)(0)) AndAlso CDbl(colRows(iRow)(0)) = cIZKey.Value Then
                For iCol As Integer = 0 To colRows(0).Length - 1
                    SetParameter(objShape, CStr(colRows(0)(iCol)), ExcelExpression(strFile, iCol, iRow), colRows(iRow)(iCol))
                Next
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' The expression by which a parameter reads a cell (0-based column and row) of the first sheet
    ''' of a workbook.
    ''' </summary>
    Friend Shared Function ExcelExpression(ByVal strFile As String, ByVal iColumn As Integer, ByVal iRow As Integer) As String
        Dim strColumn As String = ""
        Do
            strColumn = Chr(Asc("A"c) + iColumn Mod 26) & strColumn
            iColumn = iColumn \ 26 - 1
        Loop While iColumn >= 0
        Return "excel(""" & strFile & """, """ & strColumn & (iRow + 1) & """)"
    End Function

    ''' <summary>
    ''' The table on the first sheet of a workbook: the first row (names) and each row under it with
    ''' a key, as many cells as there are names.
    ''' </summary>
    Friend Shared Function ReadExcelTable(ByVal strFile As String) As List(Of Object())
        Dim colRows As New List(Of Object())
        Dim wbBook As Infragistics.Documents.Excel.Workbook
        Using stream As New IO.FileStream(strFile, IO.FileMode.Open, IO.FileAccess.Read)
            wbBook = Infragistics.Documents.Excel.Workbook.Load(stream)
        End Using
        Dim wsSheet As Infragistics.Documents.Excel.Worksheet = wbBook.Worksheets(0)
        Dim iColumns As Integer = 0
        Do While wsSheet.Rows(0).Cells(iColumns).Value IsNot Nothing
            iColumns += 1
        Loop
        Dim iRow As Integer = 0
        Do While iColumns > 0 AndAlso wsSheet.Rows(iRow).Cells(0).Value IsNot Nothing
            Dim aRow(iColumns - 1) As Object
            For iCol As Integer = 0 To iColumns - 1
                aRow(iCol) = wsSheet.Rows(iRow).Cells(iCol).Value
            Next
            colRows.Add(aRow)
            iRow += 1
        Loop
        Return colRows
    End Function

    ''' <summary>
    ''' Gives the user parameter strName of objShape an expression and its value; a shape without
    ''' that parameter is left as it is.
    ''' </summary>
    Friend Shared Sub SetParameter(ByVal objShape As Object, ByVal strName As String, ByVal strExpression As String, ByVal varValue As Object)
        For Each objComp As Object In objShape.Components(DordaTra.EyeShapeComponentTypes.eyeCustomVariableComponent)
            For i As Integer = 1 To objComp.Count
                If CStr(objComp.Variable(DordaTra.EyeVariableComponentVariables.triName, i).Value) = strName Then
                    objComp.Variable(DordaTra.EyeVariableComponentVariables.triNumber, i).Expression = strExpression
                    objComp.Variable(DordaTra.EyeVariableComponentVariables.triNumber, i).Value = varValue
                    Exit Sub
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' The shape (older API) of an element: the shape of the active page with the element's tree id.
    ''' </summary>
    Friend Shared Function ShapeOfElement(ByVal cIZElement As IZElement) As Object
        Dim objApp As Object = cIZElement.Application
        Return FindShape(objApp.ActivePage.Shape, cIZElement.Id)
    End Function

    Private Shared Function FindShape(ByVal objShape As Object, ByVal lTSID As Integer) As Object
        If objShape.TSID = lTSID Then Return objShape
        For Each objChild As Object In objShape.Shapes
            Dim objFound As Object = FindShape(objChild, lTSID)
            If objFound IsNot Nothing Then Return objFound
        Next
        Return Nothing
    End Function

End Class
