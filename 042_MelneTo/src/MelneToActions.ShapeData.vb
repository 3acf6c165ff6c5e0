' Builds text from schema expressions by replacing tokens with the class's own fields, an element
' attribute, shape parameters and bounding-box sizes. It also stores the class settings in the
' first variable component of a shape and reads them back. SetData and GetData use the same name
' and number slots, so a value written by one is read back into the same field by the other.
' StoreNumOfDecimals and GetNormativa each touch a single slot of that same component, and
' GetCustomData copies an element's custom properties into m_tDCustoms.
Imports System.Runtime.InteropServices
Imports interop

Partial Public Class MelneToActions

#Region "PRIVATE MEMBERS"

#End Region

#Region "FUNZIONI PRIVATE"
    Private Function evaluateSchemaExpression(ByVal strExpr As String) As String
        Dim strOut As String
        strOut = strExpr
        Try
            strOut = strOut.Replace("<D>", m_strDescrType)
            strOut = strOut.Replace("<M>", m_strMatCode)
            ' <@PN> is replaced here, before the generic "@" scan, so the scan never treats it as
            ' a shape parameter name.
            strOut = strOut.Replace("<@PN>", m_strGridPartNumber)
            If strOut.Contains("<@DN>") Then
                If m_cIZElement IsNot Nothing Then
                    Dim cIZAttrMgr As ValvaVik.IZAttributeMgr
                    Dim cIPROAttr As ValvaVik.IZAttributeSet
                    cIZAttrMgr = m_cIZElement.AttributeMgr
                    cIPROAttr = cIZAttrMgr.GetAttributeSet("MelneTo")

                    If cIPROAttr IsNot Nothing Then
                        Dim strDN As String = GetAttributeValue(cIPROAttr, "DN")
                        If strDN IsNot Nothing Then
                            ' The DN token is replaced only when the element has an "MelneTo"
                            ' attribute set that holds a DN value.
                            strOut = strOut.Replace("<@DN>", strDN.Replace(",", "."))
                        End If
                    End If
                End If
            End If
            ' Each "@" starts a parameter token whose name runs to the next ">", so "<@L>" gives
            ' the name "L".
            Dim lPos As Integer
            lPos = strOut.IndexOf("@")
            If lPos >= 0 Then
                Dim cParams As New ArrayList
                ' The shape's parameter collections are gathered once, before the scan, and
                ' searched for every token name.
                Utils.GetParamsInShape(m_objShape, cParams, True)

                While lPos >= 0
                    Dim nPos As Integer
                    ' If no ">" follows the "@", nPos is -1 and Substring raises an exception,
                    ' which ends evaluation through the Catch below.
                    nPos = strOut.IndexOf(">", lPos + 1)
                    Dim strName As String = strOut.Substring(lPos + 1, nPos - (lPos + 1))
                    ' Exit For leaves only the inner loop over one collection's parameters. A
                    ' later collection with the same parameter name finds the token already gone,
                    ' so its Replace has no effect.
                    For Each objParams As Object In cParams
                        Dim ct As Integer = objParams.NumberOfParameters()
                        For i As Integer = 1 To ct
                            Dim lIndex As Long = objParams.GetParameterAt(i)
                            Dim str As String = objParams.ParameterExpression(lIndex).ToString()
                            Dim strParamName As String = objParams.parameterName(lIndex)
                            ' ToString uses the current culture, so commas are turned into dots to
                            ' keep the decimal separator fixed; a value of 12,5 becomes "12.5".
                            Dim strParamValue As String = (objParams.Parametervalue(lIndex).ToString()).Replace(",", ".")
                            If strName = strParamName Then
                                ' Replace changes every occurrence of the token, so a parameter
                                ' used twice in the expression is substituted in one pass.
                                strOut = strOut.Replace("<@" & strParamName & ">", strParamValue)
                                Exit For
                            End If
                        Next

                    Next
                    If lPos >= strOut.Length Then lPos = CInt(lPos = 0)
                    ' The search resumes after the current position. A replaced token has already
                    ' lost its "@", and an unmatched token is skipped and left in the text.
                    lPos = strOut.IndexOf("@", lPos + 1)
                End While
            End If
            ' DistX fills <SB_L>, DistY fills <SB_W> and DistZ fills <SB_H>. If
            ' CalculateBoundingBox fails, these tokens are left as they are.
            If strOut.Contains("<SB_") Then
                Dim cBoundingBox As New IPROElementBoundingBox(m_cIZElement)
                Dim dH As Double
                Dim dW As Double
                Dim dL As Double

                If cBoundingBox.CalculateBoundingBox() Then
                    dH = cBoundingBox.DistZ
                    dW = cBoundingBox.DistY
                    dL = cBoundingBox.DistX
                    ' A negative m_iNumOfDecimals selects the default of three decimals. With -1,
                    ' a length of 123.4567 becomes "123.457"; with 1 it becomes "123.5". Commas
                    ' become dots, as for parameters.
                    If m_iNumOfDecimals >= 0 Then
                        strOut = strOut.Replace("<SB_L>", Math.Round(dL, m_iNumOfDecimals).ToString().Replace(",", "."))
                        strOut = strOut.Replace("<SB_H>", Math.Round(dH, m_iNumOfDecimals).ToString().Replace(",", "."))
                        strOut = strOut.Replace("<SB_W>", Math.Round(dW, m_iNumOfDecimals).ToString().Replace(",", "."))
                    Else
                        strOut = strOut.Replace("<SB_L>", Math.Round(dL, 3).ToString().Replace(",", "."))
                        strOut = strOut.Replace("<SB_H>", Math.Round(dH, 3).ToString().Replace(",", "."))
                        strOut = strOut.Replace("<SB_W>", Math.Round(dW, 3).ToString().Replace(",", "."))
                    End If
                End If
            End If

        Catch ex As Exception

        End Try
        Return strOut
    End Function

    ''' <summary>
    ''' Returns the named attribute's value, or Nothing when the set has no such attribute or the
    ''' lookup throws, so callers test for Nothing instead of catching.
    ''' </summary>
    Private Function GetAttributeValue(ByVal cIZAttrSet As ValvaVik.IZAttributeSet, ByVal strAttrName As String) As Object
        Dim objRes As Object = Nothing
        Try
            Dim cAttr As ValvaVik.IZAttribute
            cAttr = cIZAttrSet.Item(strAttrName)
            If cAttr IsNot Nothing Then
                objRes = cAttr.AttributeValue
                Exit Try
            End If
        Catch ex As Exception

        End Try
        Return objRes
    End Function

    ''' <summary>
    ''' Writes the class settings into the first variable component of the shape, adding one only
    ''' when the shape has none, so repeated calls overwrite the same slots instead of adding
    ''' components. Name slot 1 gets the fixed marker "MelneTo"; the other slots must stay matched
    ''' to the ones GetData reads.
    ''' </summary>
    Private Sub SetData(ByVal objShape As Object)
        Dim objVar As Object
        If objShape.Components(DordaTra.EyeShapeComponentTypes.triVariable).Count = 0 Then
            objVar = objShape.Components(DordaTra.EyeShapeComponentTypes.triVariable).Add
        Else
            objVar = objShape.Components(DordaTra.EyeShapeComponentTypes.triVariable).Item(1)
        End If

        objVar.Variable(DordaTra.EyeVariableComponentVariables.triName, 1).Value = "MelneTo"

        objVar.Variable(DordaTra.EyeVariableComponentVariables.triName, 3).Value = m_strNormaDir
        objVar.Variable(DordaTra.EyeVariableComponentVariables.triName, 4).Value = m_strPNSchema
        objVar.Variable(DordaTra.EyeVariableComponentVariables.triName, 5).Value = m_strDescrSchema

        ' Number slot 7 is also written on its own by StoreNumOfDecimals, so both methods must
        ' keep using the same slot.
        objVar.Variable(DordaTra.EyeVariableComponentVariables.triNumber, 4).Value = m_iAutoPartNumber
        objVar.Variable(DordaTra.EyeVariableComponentVariables.triNumber, 5).Value = m_iIDType
        objVar.Variable(DordaTra.EyeVariableComponentVariables.triNumber, 7).Value = m_iNumOfDecimals
        objVar.Variable(DordaTra.EyeVariableComponentVariables.triNumber, 8).Value = m_iPartNameMode

        objVar.Variable(DordaTra.EyeVariableComponentVariables.triName, 6).Value = m_strDescrType

        objVar.Variable(DordaTra.EyeVariableComponentVariables.triName, 14).Value = m_strMainKey
        objVar.Variable(DordaTra.EyeVariableComponentVariables.triName, 15).Value = m_strDataFile
        objVar.Variable(DordaTra.EyeVariableComponentVariables.triName, 16).Value = m_strMatCode
        objVar.Variable(DordaTra.EyeVariableComponentVariables.triName, 17).Value = m_strFileMaterial
        objVar.Variable(DordaTra.EyeVariableComponentVariables.triName, 18).Value = m_strSubKey1
        objVar.Variable(DordaTra.EyeVariableComponentVariables.triName, 19).Value = m_strSubKey2
        objVar.Variable(DordaTra.EyeVariableComponentVariables.triName, 20).Value = m_strSubKey3
    End Sub

    ''' <summary>
    ''' Reloads the fields from the slots SetData writes and returns True. With no variable
    ''' component it returns False and leaves every field unchanged.
    ''' </summary>
    Private Function GetData(ByVal objShape As Object) As Boolean
        Dim bRes As Boolean = False
        If objShape.Components(DordaTra.EyeShapeComponentTypes.triVariable).Count > 0 Then
            Dim objVar As Object
            objVar = objShape.Components(DordaTra.EyeShapeComponentTypes.triVariable).Item(1)

            m_strNormaDir = CStr(objVar.Variable(DordaTra.EyeVariableComponentVariables.triName, 3).Value())
            m_strPNSchema = CStr(objVar.Variable(DordaTra.EyeVariableComponentVariables.triName, 4).Value())
            m_strDescrSchema = CStr(objVar.Variable(DordaTra.EyeVariableComponentVariables.triName, 5).Value())

            m_iAutoPartNumber = CInt(objVar.Variable(DordaTra.EyeVariableComponentVariables.triNumber, 4).Value())
            m_iIDType = CInt(objVar.Variable(DordaTra.EyeVariableComponentVariables.triNumber, 5).Value())
            m_strDescrType = CStr(objVar.Variable(DordaTra.EyeVariableComponentVariables.triName, 6).Value())
            m_iNumOfDecimals = CInt(objVar.Variable(DordaTra.EyeVariableComponentVariables.triNumber, 7).Value())
            m_iPartNameMode = CInt(objVar.Variable(DordaTra.EyeVariableComponentVariables.triNumber, 8).Value())

            m_strMainKey = CStr(objVar.Variable(DordaTra.EyeVariableComponentVariables.triName, 14).Value())
            m_strDataFile = CStr(objVar.Variable(DordaTra.EyeVariableComponentVariables.triName, 15).Value())
            m_strMatCode = CStr(objVar.Variable(DordaTra.EyeVariableComponentVariables.triName, 16).Value())
            m_strFileMaterial = CStr(objVar.Variable(DordaTra.EyeVariableComponentVariables.triName, 17).Value())
            m_strSubKey1 = CStr(objVar.Variable(DordaTra.EyeVariableComponentVariables.triName, 18).Value())
            m_strSubKey2 = CStr(objVar.Variable(DordaTra.EyeVariableComponentVariables.triName, 19).Value())
            m_strSubKey3 = CStr(objVar.Variable(DordaTra.EyeVariableComponentVariables.triName, 20).Value())
            ' Name slot 0, which SetData does not write, is checked here; when it holds "IronPRO",
            ' the data file name just loaded is replaced by an empty string.
            If (objVar.Variable(DordaTra.EyeVariableComponentVariables.triName, 0).Value() = "IronPRO") Then
                m_strDataFile = ""
            End If
            bRes = True
        Else
        End If
        GetData = bRes
    End Function

    ''' <summary>
    ''' Updates only the decimals setting in number slot 7, creating the variable component if it is
    ''' missing, and leaves the other stored values untouched.
    ''' </summary>
    Public Sub StoreNumOfDecimals(ByVal objShape As Object)
        Dim objVar As Object
        If objShape.Components(DordaTra.EyeShapeComponentTypes.triVariable).Count = 0 Then
            objVar = objShape.Components(DordaTra.EyeShapeComponentTypes.triVariable).Add
        Else
            objVar = objShape.Components(DordaTra.EyeShapeComponentTypes.triVariable).Item(1)
        End If
        objVar.Variable(DordaTra.EyeVariableComponentVariables.triNumber, 7).Value = m_iNumOfDecimals
    End Sub

    ''' <summary>
    ''' Reads name slot 3, the same slot GetData loads into m_strNormaDir, without changing any
    ''' field. Returns an empty string when the shape has no variable component.
    ''' </summary>
    Private Function GetNormativa(ByVal objShape As Object) As String
        Dim strNormativa = ""
        If objShape.Components(DordaTra.EyeShapeComponentTypes.triVariable).Count > 0 Then
            Dim objVar As Object
            objVar = objShape.Components(DordaTra.EyeShapeComponentTypes.triVariable).Item(1)

            strNormativa = CStr(objVar.Variable(DordaTra.EyeVariableComponentVariables.triName, 3).Value())
        Else
        End If
        GetNormativa = strNormativa
    End Function

    ''' <summary>
    ''' The custom property manager is obtained by calling the element's default member with True.
    ''' </summary>
    Private Function GetCustomData(ByVal cIZElem As ValvaVik.IZElement) As Boolean

        Dim cCP As ValvaVik.IZCustomPropMgr = cIZElem(True)

        ' ReDim takes an upper bound, so the array gets Count + 1 entries. The loop fills indices
        ' 0 to Count - 1, and the last entry keeps its default values; with no properties the
        ' array holds one default entry.
        ReDim m_tDCustoms(cCP.Count)
        For i As Integer = 0 To (cCP.Count - 1)
            Dim strTitle As String = ""
            Dim objValue As Object = ""
            ' GetAt returns the title and value through its arguments, and the value is converted
            ' with CStr before it is stored.
            cCP.GetAt(i, strTitle, objValue)
            Dim strValue As String = CStr(objValue)
            m_tDCustoms(i).strTitle = strTitle
            m_tDCustoms(i).strValue = strValue
        Next

    End Function

#End Region

End Class
