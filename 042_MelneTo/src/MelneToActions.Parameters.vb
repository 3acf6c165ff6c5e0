' Helpers that read and write named values in a shape's parameter sets, recognise pipe parts by
' their variables, and match a shape's key parameters against rows of a data table.
' GetParameterValue and SetParameterValue scan an ArrayList of parameter sets by name. The
' Is...Element checks read the first variable component of a part, and GetTubeInAssembly uses
' IsTubeElement while it recurses through nested groups. UpdateShapeParamsReadingData loads
' m_strNormaDir\m_strDataFile into a grid in m_iUnit and collects the key parameters, converted to
' that unit. It finds the first row matching all of them and stores its first cell in
' m_strMainKey, applying that row to m_cParamArray when asked. Failures are appended to strErrors.
Imports Microsoft.VisualBasic
Imports System
Imports System.Windows.Forms
Imports DordaTra
Imports CadLibrary
Imports System.Collections
Imports ICAOCommon

Partial Public Class MelneToActions

#Region " Class Member Declarations "

#End Region

#Region ""
    ''' <summary>
    ''' Visits each set in list order and each parameter from 1 to NumberOfParameters through
    ''' GetParameterAt; the first name match wins. When nothing matches, or the list is empty,
    ''' dValue is left unchanged and False is returned.
    ''' </summary>
    Private Function GetParameterValue(ByVal strParNameToSearch As String, _
                                       ByVal cParamArray As ArrayList, _
                                       ByRef dValue As Double) As Boolean

        Dim bRet As Boolean
        bRet = False

        For j As Integer = 0 To cParamArray.Count - 1
            Dim objActiveParameterSet = cParamArray.Item(j)

            For k As Integer = 1 To objActiveParameterSet.NumberOfParameters
                Dim lPIndex As Long = objActiveParameterSet.GetParameterAt(k)
                Dim strParamName As String = objActiveParameterSet.ParameterName(lPIndex)

                If (strParamName = strParNameToSearch) Then
                    dValue = objActiveParameterSet.ParameterValue(lPIndex)
                    bRet = True
                    ' Jumping to the label leaves both loops at once, so a later parameter with
                    ' the same name is never read.
                    GoTo ExitFunction
                End If
            Next k
        Next j

ExitFunction:
        Return bRet
    End Function
#End Region

#Region ""
    ''' <summary>
    ''' Writes the value into the first same-named parameter whose expression is empty and returns
    ''' True; returns False when no such parameter exists.
    ''' </summary>
    Private Function SetParameterValue(ByVal strParNameToSearch As String, _
                                          ByVal cParamArray As ArrayList, _
                                          ByVal dValue As Double) As Boolean
        Dim bRet As Boolean
        bRet = False

        For j As Integer = 0 To cParamArray.Count - 1
            Dim objActiveParameterSet = cParamArray.Item(j)

            For k As Integer = 1 To objActiveParameterSet.NumberOfParameters
                Dim lPIndex As Long = objActiveParameterSet.GetParameterAt(k)
                Dim strParamName As String = objActiveParameterSet.ParameterName(lPIndex)

                If (strParamName = strParNameToSearch) Then
                    ' A parameter that has an expression is skipped without writing, and the
                    ' search goes on, so a later parameter with the same name and no expression
                    ' can still receive the value.
                    If (objActiveParameterSet.ParameterExpression(lPIndex) = "") Then
                        objActiveParameterSet.ParameterValue(lPIndex) = dValue
                        bRet = True
                        GoTo ExitFunction
                    End If
                End If
            Next k
        Next j

ExitFunction:
        Return bRet
    End Function
#End Region

#Region ""
    ''' <summary>
    ''' Looks only at the shapes of the first group component, which are 1-based, and searches depth
    ''' first; returns the first tube found, or Nothing.
    ''' </summary>
    Private Function GetTubeInAssembly(ByVal objAss As Object) As Object
        Dim objTube As Object
        objTube = Nothing

        If objAss.Components(EyeShapeComponentTypes.triGroup).Count > 0 Then
            Dim sParts As Object = objAss.Components(EyeShapeComponentTypes.triGroup).Item(1).Shapes
            For i As Integer = 1 To sParts.Count
                Dim part = sParts.Item(i)

                ' A part whose type is 0 ends the scan of this group, so the parts after it are
                ' never checked.
                If part.type = 0 Then
                    Exit For
                ElseIf part.type = EyeShapeTypes.triCompoundShape Then
                    If IsTubeElement(part) Then
                        objTube = part
                        Exit For
                    End If
                ElseIf part.type = EyeShapeTypes.triGroupShape Then
                    ' When the nested group holds no tube, the Nothing result lets the loop go on
                    ' with the next sibling.
                    Dim partTube As Object = GetTubeInAssembly(part)

                    If partTube IsNot Nothing Then
                        objTube = partTube
                        Exit For
                    End If
                End If
            Next
        End If

        Return objTube
    End Function
#End Region

#Region ""
    ''' <summary>
    ''' True only when the first variable component's name variable 1 is "MelneTo" and name variable
    ''' 2 equals "Pipes\Pipes.ini" exactly; a part with no variable component gives False.
    ''' </summary>
    Private Function IsTubeElement(ByVal objShapePart As Object) As Boolean
        Dim bRet As Boolean
        bRet = False

        If objShapePart.Components(EyeShapeComponentTypes.triVariable).Count > 0 Then
            Dim objVariable As Object = objShapePart.Components(EyeShapeComponentTypes.triVariable).Item(1)
            If objVariable.Variable(EyeVariableComponentVariables.triName, 1).Value = "MelneTo" Then
                If objVariable.Variable(EyeVariableComponentVariables.triName, 2).Value = "Pipes\Pipes.ini" Then
                    bRet = True
                End If
            End If
        End If
        Return bRet
    End Function
#End Region

#Region ""
    ''' <summary>
    ''' Same test as IsTubeElement, except that name variable 2 only has to start with
    ''' "Pipes\Elbow", so any value under that prefix qualifies.
    ''' </summary>
    Private Function IsCurveElement(ByVal objShapePart As Object) As Boolean
        Dim bRet As Boolean = False

        If objShapePart.Components(EyeShapeComponentTypes.triVariable).Count > 0 Then
            Dim objVariable As Object = objShapePart.Components(EyeShapeComponentTypes.triVariable).Item(1)
            If objVariable.Variable(EyeVariableComponentVariables.triName, 1).Value = "MelneTo" Then
                Dim strValue As String = objVariable.Variable(EyeVariableComponentVariables.triName, 2).Value
                If strValue.StartsWith("Pipes\Elbow") Then
                    bRet = True
                End If
            End If
        End If
        Return bRet
    End Function
#End Region

#Region ""
    ''' <summary>
    ''' Same test again, with the prefix "Pipes\Tees" for name variable 2.
    ''' </summary>
    Private Function IsTeeElement(ByVal objShapePart As Object) As Boolean
        Dim bRet As Boolean = False

        If objShapePart.Components(EyeShapeComponentTypes.triVariable).Count > 0 Then
            Dim objVariable As Object = objShapePart.Components(EyeShapeComponentTypes.triVariable).Item(1)
            If objVariable.Variable(EyeVariableComponentVariables.triName, 1).Value = "MelneTo" Then
                Dim strValue As String = objVariable.Variable(EyeVariableComponentVariables.triName, 2).Value
                If strValue.StartsWith("Pipes\Tees") Then
                    bRet = True
                End If
            End If
        End If
        Return bRet
    End Function
#End Region

#Region ""
    ''' <summary>
    ''' Reads name variable 0 rather than 1 and checks no second variable.
    ''' </summary>
    Private Function IsIronPROPart(ByVal objShapePart As Object) As Boolean
        Dim bRet As Boolean = False

        If objShapePart.Components(EyeShapeComponentTypes.triVariable).Count > 0 Then
            Dim objVariable As Object = objShapePart.Components(EyeShapeComponentTypes.triVariable).Item(1)
            If objVariable.Variable(EyeVariableComponentVariables.triName, 0).Value = "IronPRO" Then
                bRet = True
            End If
        End If
        Return bRet
    End Function
#End Region


#Region ""
    ''' <summary>
    ''' Returns True only when a table row matches every key parameter that has a column; strErrors
    ''' is appended to and never cleared, so one string can gather messages from several calls.
    ''' </summary>
    Private Function UpdateShapeParamsReadingData(ByVal bApplyParams As Boolean, _
                                         Optional ByRef strErrors As String = "") As Boolean
        Dim bRet As Boolean = False

        ' With no data file name, nothing is read, no error text is added, update is not called,
        ' and the result is False.
        If m_strDataFile = "" Then
        Else
            Dim ObjGrid As New DataGridView
            Dim pathdatafile As String = m_strNormaDir & "\" & m_strDataFile
            Dim bret1 As Boolean = DataUtils.populateGridData(pathdatafile, ObjGrid, m_iUnit)

            If bret1 Then
                Dim lCols() As Integer = Nothing
                Dim dValues() As Double = Nothing
                Dim bvalid As Boolean = False
                Dim index As Integer = 0
                'compongo la coppia Colonna , valore da cercare nel grid
                For j As Integer = 0 To m_cParamArray.Count - 1
                    Dim objActiveParameterSet = m_cParamArray.Item(j)

                    For k As Integer = 1 To objActiveParameterSet.NumberOfParameters
                        Dim lPIndex As Long = objActiveParameterSet.GetParameterAt(k)
                        Dim strParamName As String = objActiveParameterSet.ParameterName(lPIndex)

                        ' Notes equal to "key" in any letter case make the parameter's own name
                        ' the column to search, compared with the trimmed column header.
                        If objActiveParameterSet.ParameterNotes(lPIndex).ToString.ToLower = "key" Then
                            bvalid = False
                            For ili As Integer = 0 To ObjGrid.Columns.Count - 1
                                If strParamName = ObjGrid.Columns.Item(ili).Name.Trim Then
                                    ' Both arrays grow together, so lCols(n) and dValues(n) always
                                    ' refer to the same key; a key whose column is missing is left
                                    ' out and does not restrict the row search.
                                    ReDim Preserve lCols(index)
                                    ReDim Preserve dValues(index)
                                    lCols(index) = ili
                                    Dim dval As Double

                                    dval = objActiveParameterSet.ParameterValue(lPIndex)
                                    Dim IUt As UnitUtils

                                    IUt = New UnitUtils

                                    ' The parameter is read in page units and converted to
                                    ' m_iUnit, the unit also passed to populateGridData, so it
                                    ' can be compared with the table cells.
                                    dval = IUt.ConvertUnits(m_objShape.page, _
                                                            dval, _
                                                            UnitUtils.ICUnit.UNIT_LENGTH, _
                                                            m_iUnit)

                                    dValues(index) = dval
                                    Debug.Print("PArametro = " & dValues(index))
                                    index = index + 1
                                    bvalid = True
                                    Exit For
                                End If
                            Next
                        Else
                            ' The column name comes from the notes instead, for example "key[ DN
                            ' ]": Substring(4) gives " DN ]", and removing "]" and trimming gives
                            ' "DN".
                            If objActiveParameterSet.ParameterNotes(lPIndex).ToString.ToLower.StartsWith("key[") Then
                                Dim strvals As String
                                strvals = objActiveParameterSet.ParameterNotes(lPIndex)
                                strvals = strvals.Substring(4)
                                strParamName = strvals.Replace("]", "").Trim

                                For ili As Integer = 0 To ObjGrid.Columns.Count - 1
                                    If strParamName = ObjGrid.Columns.Item(ili).Name.Trim Then
                                        ReDim Preserve lCols(index)
                                        ReDim Preserve dValues(index)
                                        lCols(index) = ili
                                        Dim dval As Double

                                        dval = objActiveParameterSet.ParameterValue(lPIndex)
                                        Dim IUt As UnitUtils

                                        IUt = New UnitUtils

                                        dval = IUt.ConvertUnits(m_objShape.page, _
                                                                dval, _
                                                                UnitUtils.ICUnit.UNIT_LENGTH, _
                                                                m_iUnit)

                                        dValues(index) = dval
                                        Debug.Print("PArametro = " & CStr(dValues(index)))
                                        index = index + 1
                                        bvalid = True
                                        Exit For
                                    End If
                                Next
                            End If
                        End If
                    Next k
                Next j

                'controllo righe tabella
                If Not lCols Is Nothing Then
                    ' Reached only when at least one key column was found; otherwise the result is
                    ' False with no error line, though update still runs below.
                    Dim riga As Integer = -1

                    ' Rows are tested in order; a row is valid when every key cell matches, and an
                    ' empty (Nothing) cell counts as a match for its key.
                    For i As Integer = 0 To ObjGrid.Rows.Count - 1
                        bvalid = True
                        For j As Integer = 0 To lCols.Length - 1
                            If Not ObjGrid.Rows.Item(i).Cells(lCols(j)).Value Is Nothing Then
                                ' A bracketed cell lists allowed values, for example
                                ' "[10;12,5;15]" becomes "10", "12,5" and "15". The comma is
                                ' turned into a dot so that Val reads 12.5. The key matches if any
                                ' entry equals it.
                                If ObjGrid.Rows.Item(i).Cells(lCols(j)).Value.ToString.StartsWith("[") Then
                                    Dim separat As Char() = {";"c}
                                    Dim values As String()
                                    Dim vals As String
                                    vals = ObjGrid.Rows.Item(i).Cells(lCols(j)).Value
                                    vals = vals.Replace("[", "")
                                    vals = vals.Replace("]", "")
                                    values = vals.Split(separat, StringSplitOptions.None)
                                    Dim bfound As Boolean = False
                                    For iv As Integer = 0 To values.Length - 1
                                        ' Rounding the parameter to 10 decimals removes conversion
                                        ' noise, for example 12.5000000000001 becomes 12.5. The
                                        ' cell text is not rounded, and Val gives 0 for text that
                                        ' does not start with a number.
                                        If Val(values(iv).Replace(",", ".")) = Math.Round(dValues(j), 10) Then
                                            bfound = True
                                            Exit For
                                        End If
                                    Next
                                    If Not bfound Then
                                        bvalid = False
                                        Exit For
                                    End If
                                Else
                                    ' A plain cell must equal the rounded parameter; the first
                                    ' mismatch rejects the row and stops checking its other keys.
                                    If Val(ObjGrid.Rows.Item(i).Cells(lCols(j)).Value.Replace(",", ".")) <> Math.Round( _
                                                                         dValues(j), 10) Then
                                        bvalid = False
                                        Exit For
                                    End If
                                End If
                            End If
                        Next j
                        If bvalid Then
                            riga = i
                            ' The first column of the matching row becomes the main key, whether
                            ' or not parameters are applied.
                            m_strMainKey = ObjGrid.Rows.Item(riga).Cells(0).Value
                            bRet = True
                            ' The row is copied into a temporary two-column grid, applied to the
                            ' parameter sets, and then BOM information is set; the grid is
                            ' disposed only after both calls.
                            If bApplyParams Then
                                Dim mgrid As New DataGridView
                                mgrid.ColumnCount = 2
                                populateGridparams(ObjGrid, mgrid, m_cParamArray, riga)
                                ApplyParameterUsingGrid(mgrid, m_cParamArray)
                                SetBOMInformations(True)
                                mgrid.Dispose()
                                mgrid = Nothing
                            End If
                            ' Only the first matching row is used.
                            Exit For
                        End If
                    Next

                    If Not bRet Then
                        bRet = False
                        ' A missing row adds the shape name followed by "<Record Not Found>".
                        strErrors = strErrors & m_objShape.name & "  <Record Not Found>" & vbCrLf
                    End If
                End If

            Else
                bRet = False
                ' A read failure adds the shape name and the full path that could not be read.
                strErrors = strErrors & m_objShape.name & "  <Error Reading Data> " & pathdatafile & vbCrLf
            End If
            ' The shape is updated whenever a data file name is set, whether or not a row was
            ' found.
            m_objShape.update()
            ObjGrid.Dispose()

            ObjGrid = Nothing
        End If
        Return bRet
    End Function
#End Region

End Class
