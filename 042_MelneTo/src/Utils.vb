Imports System.Globalization
Imports DordaTra
Imports interop.ValvaVik

' Shape, element, folder and parameter helpers the pipe actions call as Utils.X (joined from the
' callers; the folder and position helpers follow the other parts of the suite).
Public Module Utils

    Private Const REG_APP As String = "Software\Prirevo\IronPROXT\"

    Private Function RegValue(ByVal strName As String) As String
        Dim regU As Microsoft.Win32.RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey(REG_APP)
        If regU Is Nothing Then Return ""
        Return CStr(regU.GetValue(strName, ""))
    End Function

    Public Sub setActiveLanguage()
        Try
            Dim strLanguage As String = RegValue("Language")
            If strLanguage <> "" Then
                System.Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo(strLanguage)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Function GetAppFolder() As String
        Dim strAppFolder As String = RegValue("ApplDir")
        If strAppFolder = "" Then strAppFolder = "C:\IronPROXT\"
        Return strAppFolder
    End Function

    ' The pipe library (the Pipes norm folder and the _Models folder) lies under the application folder.
    Public Function GetLibraryFolder() As String
        Dim strLib As String = RegValue("LibraryDir")
        If strLib = "" Then strLib = GetAppFolder()
        If Not strLib.EndsWith("\") Then strLib &= "\"
        Return strLib
    End Function

    Public Function GetMaterialFolder() As String
        Dim strMaterials As String = RegValue("MaterialDir")
        If strMaterials = "" Then strMaterials = GetAppFolder() & "Norme\Materials\"
        Return strMaterials
    End Function

    ' The component file of a catalogue part ("Pipes\Pipes.ini", name slot 2 of its variable
    ' component, beside "MelneTo" in slot 1): the norm file that names its data tables.
    Public Function GetDataFile(ByVal objShape As Object) As String
        If objShape.Components(EyeShapeComponentTypes.triVariable).Count = 0 Then Return ""
        Dim objVar As Object = objShape.Components(EyeShapeComponentTypes.triVariable).Item(1)
        Return CStr(objVar.Variable(EyeVariableComponentVariables.triName, 2).Value())
    End Function

    Public Sub SetShapePosition(ByVal shape As Object, ByVal X As Double, ByVal y As Double, ByVal z As Double)
        Dim cComponent As Object = shape.Components(EyeShapeComponentTypes.triPosition).Item(1)
        cComponent.Variable(EyePositionAndAnchorComponentVariables.triX).Value = X
        cComponent.Variable(EyePositionAndAnchorComponentVariables.triY).Value = y
        cComponent.Variable(EyePositionAndAnchorComponentVariables.triZ).Value = z
    End Sub

    Public Sub SetShapeAnchorPosition(ByVal shape As Object, ByVal X As Double, ByVal y As Double, ByVal z As Double)
        Dim cComponent As Object = shape.Components(EyeShapeComponentTypes.triAnchor).Item(1)
        cComponent.Variable(EyePositionAndAnchorComponentVariables.triX).Value = X
        cComponent.Variable(EyePositionAndAnchorComponentVariables.triY).Value = y
        cComponent.Variable(EyePositionAndAnchorComponentVariables.triZ).Value = z
    End Sub

    Public Sub SetShapeRotation(ByVal shape As Object, ByVal RotX As Double, ByVal RotY As Double, ByVal RotZ As Double, ByVal RotAngle As Double)
        Dim cComponent As Object = shape.Components(EyeShapeComponentTypes.triPosition).Item(1)
        cComponent.Variable(EyePositionAndAnchorComponentVariables.triRotX).Value = RotX
        cComponent.Variable(EyePositionAndAnchorComponentVariables.triRotY).Value = RotY
        cComponent.Variable(EyePositionAndAnchorComponentVariables.triRotZ).Value = RotZ
        cComponent.Variable(EyePositionAndAnchorComponentVariables.triRotAngle).Value = RotAngle
    End Sub

    ' The finish is the shape's surface-finish component colour.
    Public Function GetSurfaceFinish(ByVal shape As Object) As Integer
        If shape.Components(EyeShapeComponentTypes.eyeComponentSurfaceFinish).Count = 0 Then Return 0
        Return CInt(shape.Components(EyeShapeComponentTypes.eyeComponentSurfaceFinish).Item(1).Variable(1).Value)
    End Function

    Public Sub SetSurfaceFinish(ByVal shape As Object, ByVal iColor As Integer)
        Dim cComps As Object = shape.Components(EyeShapeComponentTypes.eyeComponentSurfaceFinish)
        Dim cComp As Object = If(cComps.Count = 0, cComps.Add, cComps.Item(1))
        cComp.Variable(1).Value = iColor
    End Sub

    Public Function GetPointDistance(ByVal dblX1 As Double, ByVal dblY1 As Double, ByVal dblZ1 As Double, ByVal dblX2 As Double, ByVal dblY2 As Double, ByVal dblZ2 As Double) As Double
        Return Math.Sqrt((dblX1 - dblX2) ^ 2 + (dblY1 - dblY2) ^ 2 + (dblZ1 - dblZ2) ^ 2)
    End Function

    Public Function CalcPointDistance(ByVal cVec1 As ICAOCommon.ICVector4d, ByVal cVec2 As ICAOCommon.ICVector4d) As Double
        Return GetPointDistance(cVec1.X, cVec1.Y, cVec1.Z, cVec2.X, cVec2.Y, cVec2.Z)
    End Function

    ' Selects the element in the scene and reads the tree shape the page then holds selected; the
    ' page's earlier selection is put back.
    Public Function XformIZElementToTShape(ByVal objPage As Object, ByVal cIZElem As IZElement) As Object
        Dim colShapes As Object = objPage.SelectedItems(EyeSelectedItemsTypes.triTreeShape)
        Dim cSelMgr As IZSelectionMgr = CType(cIZElem.Application.ActiveDoc, IZSceneDoc).SelectionMgr
        cSelMgr.RemoveAllFromSelection()
        cSelMgr.AddElementToSelection(cIZElem, True)
        Dim cShape As Object = objPage.SelectedItems(EyeSelectedItemsTypes.triTreeShape).Item(1)
        objPage.ClearSelectedItems()
        If Not (colShapes Is Nothing) Then
            For i As Integer = 1 To colShapes.count
                objPage.SelectItem(colShapes.item(i), EyeSelectActionType.triSelectAdd)
            Next i
        End If
        Return cShape
    End Function

    ' The element of a tree shape: its tsid is the element id in the document.
    Public Function XFormTShapeToIZElement(ByVal cIZDoc As IZSceneDoc, ByVal objTShape As Object) As IZElement
        If objTShape Is Nothing Then Return Nothing
        Dim lngTSID As Integer = CInt(objTShape.tsid)
        If lngTSID <= 0 Then Return Nothing
        Return CType(cIZDoc, IZSceneDocUtility).GetElementById(lngTSID)
    End Function

    Public Function XformShapeToIZElement(ByVal objShape As Object) As IZElement
        Dim IZApp As Object = Nothing
        Try
            IZApp = objShape.Application.ZInovateApp
        Catch ex As Exception
        End Try
        If IZApp Is Nothing Then Return Nothing
        Return XFormTShapeToIZElement(CType(IZApp, IZBaseApp).ActiveDoc, objShape)
    End Function

    ' The matrix with its translation in page units (the units the shape positions are set in).
    Private Function ToICMatrix(ByVal cTMtrx As ZMathMatrix, ByVal objPage As Object) As ICAOCommon.ICMatrix4d
        Dim cICMtrx As New ICAOCommon.ICMatrix4d
        Dim ucUnit As New ICAOCommon.UnitUtils
        Dim arrMtrxMember As Object = cTMtrx.Data
        For r As Integer = 0 To 3
            For c As Integer = 0 To 3
                cICMtrx.Value(r, c) = arrMtrxMember(r * 4 + c)
                If r = 3 AndAlso c < 3 Then cICMtrx.Value(r, c) = ucUnit.ConvertUnits(objPage, arrMtrxMember(r * 4 + c), ICAOCommon.UnitUtils.ICUnit.UNIT_SYSTEM_LENGTH_UNITS, ICAOCommon.UnitUtils.ICUnit.UNIT_PAGEUNITS)
            Next
        Next
        Return cICMtrx
    End Function

    Public Function GetMtrxOfShape(ByVal objShape As Object) As ICAOCommon.ICMatrix4d
        Return ToICMatrix(CType(XformShapeToIZElement(objShape), IZSceneElement).GetTransformToParent, objShape.page)
    End Function

    Public Function GetGlobalMtrxOfShape(ByVal objShape As Object) As ICAOCommon.ICMatrix4d
        Return ToICMatrix(CType(XformShapeToIZElement(objShape), IZSceneElement).GetTransformToGlobal, objShape.page)
    End Function

    ' Connects connector iConn1 (index) of the first element to connector iConn2 of the second.
    Public Sub ConnectAttachPoints(ByVal cIZElem1 As IZElement, ByVal cIZElem2 As IZElement, ByVal iConn1 As Integer, ByVal iConn2 As Integer)
        If cIZElem1 Is Nothing OrElse cIZElem2 Is Nothing Then Exit Sub
        Dim cConn1 As IZConnectorMgr = cIZElem1
        Dim cConn2 As IZConnectorMgr = cIZElem2
        If cConn1.GetConnectorsCount <= iConn1 OrElse cConn2.GetConnectorsCount <= iConn2 Then Exit Sub
        cConn1.CreateConnectorConstraint(eZConnCoincidentType.ZCONN_COINCIDENT_DEFAULT, cConn1.GetConnectorIdByIndex(iConn1), cIZElem2, cConn2.GetConnectorIdByIndex(iConn2))
    End Sub

    ' Adds the parameter set of the shape (and of its child shapes when bRecursive) to colParams;
    ' gives back the number of sets.
    Public Function GetParamsInShape(ByVal objShape As Object, ByVal colParams As ArrayList, ByVal bRecursive As Boolean) As Integer
        If objShape.Components(EyeShapeComponentTypes.triVariable).Count > 0 Then
            colParams.Add(New ShapeParameters(objShape.Components(EyeShapeComponentTypes.triVariable).Item(1)))
        End If
        If bRecursive Then
            For Each objChild As Object In objShape.ChildShapes
                GetParamsInShape(objChild.InstanceShape, colParams, True)
            Next
        End If
        Return colParams.Count
    End Function

End Module

' The named parameters of a shape: the pairs of its variable component, name in Variable(1, n) and
' value/expression in Variable(2, n), from n = 21 on (slots 1-20 hold the add-in's own data, SetData).
Public Class ShapeParameters
    Private ReadOnly m_objComp As Object
    Private ReadOnly m_lIndexes As New List(Of Integer)

    Public Sub New(ByVal objComp As Object)
        m_objComp = objComp
        For Each objVar As Object In objComp.Variables
            If CInt(objVar.Index) = 1 AndAlso CInt(objVar.Index2) > 20 AndAlso Not m_lIndexes.Contains(CInt(objVar.Index2)) Then
                m_lIndexes.Add(CInt(objVar.Index2))
            End If
        Next
    End Sub

    Public ReadOnly Property NumberOfParameters() As Integer
        Get
            Return m_lIndexes.Count
        End Get
    End Property

    Public Function GetParameterAt(ByVal lPos As Integer) As Integer
        Return m_lIndexes(lPos - 1)
    End Function

    Public ReadOnly Property ParameterName(ByVal lIndex As Integer) As String
        Get
            Return CStr(m_objComp.Variable(1, lIndex).Value)
        End Get
    End Property

    Public Property ParameterValue(ByVal lIndex As Integer) As Double
        Get
            Return CDbl(m_objComp.Variable(2, lIndex).Value)
        End Get
        Set(ByVal value As Double)
            m_objComp.Variable(2, lIndex).Value = value
        End Set
    End Property

    Public ReadOnly Property ParameterExpression(ByVal lIndex As Integer) As String
        Get
            Return CStr(m_objComp.Variable(2, lIndex).Expression)
        End Get
    End Property

    ' The note of a parameter ("key", "key[Column]") is in Variable(3, n); "" when it has none.
    Public ReadOnly Property ParameterNotes(ByVal lIndex As Integer) As String
        Get
            Return CStr(m_objComp.Variable(3, lIndex).Value) & ""
        End Get
    End Property

    ' Every parameter is a scalar.
    Public ReadOnly Property ParameterType(ByVal lIndex As Integer) As Integer
        Get
            Return 0
        End Get
    End Property
End Class

' ParamUtils.GetParamInShape (the cut-tube code names the module, the modify dialog does not).
Public Module ParamUtils

    ' Reads the value of the named parameter into dValue; False when the shape has no such parameter.
    Public Function GetParamInShape(ByVal objShape As Object, ByVal strName As String, ByRef dValue As Double, ByVal strExpression As String, ByVal bRecursive As Boolean) As Boolean
        Dim colParams As New ArrayList
        Utils.GetParamsInShape(objShape, colParams, bRecursive)
        For Each objParams As ShapeParameters In colParams
            For j As Integer = 1 To objParams.NumberOfParameters
                Dim lIndex As Integer = objParams.GetParameterAt(j)
                If String.Compare(objParams.ParameterName(lIndex), strName, True) = 0 Then
                    dValue = objParams.ParameterValue(lIndex)
                    Return True
                End If
            Next
        Next
        Return False
    End Function

End Module
