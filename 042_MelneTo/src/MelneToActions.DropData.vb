' Edits a shape's parameters in grids, converts matrices and drop points between unit systems,
' loads stored settings and material data, and saves and restores parameter values.
' populateGridparams fills a two-column name/value grid from one row of a data grid, reads model
' values through GetParameterValue, and snaps list-valued cells through GetParamValue.
' GetOriginalParams must run before ResetParameters, because the first stores "array;position;name
' ; value" strings in m_strOrgParams and the second reads them back. The routines share
' m_cParamArray, m_objShape, m_iUnit and the m_strSubKey fields.
#Region "Imports"
Imports System.Drawing
Imports System.Windows.Forms
Imports GarsaDex = interop.ValvaVik
Imports IPROMain
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win
Imports System.Drawing.Color
Imports System.Drawing.SystemColors
Imports Infragistics.Win.Misc
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Shared

#End Region

Partial Public Class MelneToActions

#Region "Private Variables"
#End Region

#Region "Grid Populate"
    ''' <summary>
    ''' Builds the grid in two passes. The first pass writes one name/value row per qualifying
    ''' column of row iRowfound. The second pass snaps any value still written as a bracketed list
    ''' to the model parameter of the same name. If iRowfound is negative, the rows are added but
    ''' left empty.
    ''' </summary>
    Private Sub populateGridparams(ByVal cGridData As System.Windows.Forms.DataGridView, ByRef cGridParam As System.Windows.Forms.DataGridView, ByVal cParamArray As ArrayList, ByVal iRowfound As Integer)
        Dim iCount As Integer = 0
        Dim strFieldValue As String
        Dim iZero As Integer = 0

        Dim dCurrentValue As Double = 0
        Dim strParamValues As String
        Dim strStringEval() As String

        With cGridParam
            ' Rows.Add with a count adds that many empty rows, one fewer than the data grid's
            ' column count. iCount then fills them in order, skipping columns whose Tag is neither
            ' "" nor "@".
            .Rows.Add(cGridData.Columns.Count - 1)

            If iRowfound >= 0 Then
                For i As Integer = 0 To cGridData.Columns.Count - 1
                    ' Columns tagged "" are informational and copied read-only. Columns tagged "@"
                    ' are editable shape parameters whose value comes from the model.
                    If cGridData.Columns(i).Tag = "" Then
                        .Rows(iCount).Cells(0).Value = cGridData.Columns(i).Name
                        If cGridData.Rows(iRowfound).Cells(i).Value IsNot Nothing Then
                            If cGridData.Rows(iRowfound).Cells(i).Value.ToString.StartsWith("[") Then
                                .Rows(iCount).Cells(1).Value = cGridData.Rows(iRowfound).Cells(i).Value
                            Else
                                .Rows(iCount).Cells(1).Value = cGridData.Rows(iRowfound).Cells(i).Value
                            End If
                            .Rows(iCount).Cells(1).ReadOnly = True
                            iCount = iCount + 1
                        End If

                    ElseIf cGridData.Columns(i).Tag = "@" Then
                        ' The reset stops a value from the previous "@" column carrying over when
                        ' GetParameterValue does not find this name.
                        dCurrentValue = 0
                        GetParameterValue(cGridData.Columns(i).Name, cParamArray, dCurrentValue)
                        Dim ucUnit As New ICAOCommon.UnitUtils
                        ' The model returns millimetres. The value is converted to the grid's
                        ' display unit m_iUnit before it is shown.
                        dCurrentValue = ucUnit.ConvertUnits(m_objShape.page, dCurrentValue, ICAOCommon.UnitUtils.ICUnit.icMillimeters, m_iUnit)
                        If cGridData.Rows(iRowfound).Cells(i).Value IsNot Nothing Then
                            ' A cell such as "[10,5;20]" lists the allowed values. The brackets
                            ' are stripped and the text is split on ";" into "10,5" and "20".
                            If cGridData.Rows(iRowfound).Cells(i).Value.startswith("[") Then

                                strParamValues = cGridData.Rows(iRowfound).Cells(i).Value.replace("[", "")
                                strParamValues = strParamValues.replace("]", "")
                                strStringEval = strParamValues.split(";")

                                ' A zero model value counts as missing, so the first allowed entry
                                ' is used instead. Commas become dots because Val only reads "."
                                ' as a decimal separator: "10,5" would give 10, while "10.5" gives
                                ' 10.5.
                                If dCurrentValue = 0 Then
                                    dCurrentValue = Val(strStringEval(0).Replace(",", "."))
                                End If

                                .Rows(iCount).Cells(0).Value = cGridData.Columns(i).Name
                                ' The value goes through ToString and the comma swap so the
                                ' rounding is culture-independent. It is rounded to 3 decimals, so
                                ' 12.34567 shows as 12.346.
                                .Rows(iCount).Cells(1).Value = Math.Round(Val(dCurrentValue.ToString.Replace(",", ".")), 3)
                                .Rows(iCount).Cells(1).ReadOnly = False
                                iCount = iCount + 1
                            Else
                                If dCurrentValue = 0 Then
                                    ' When the cell is a plain value and the model value is zero,
                                    ' the cell's own value is used.
                                    dCurrentValue = cGridData.Rows(iRowfound).Cells(i).Value

                                End If

                                .Rows(iCount).Cells(0).Value = cGridData.Columns(i).Name
                                .Rows(iCount).Cells(1).Value = Math.Round(Val(dCurrentValue.ToString.Replace(",", ".")), 3)
                                .Rows(iCount).Cells(1).ReadOnly = False
                                iCount = iCount + 1

                            End If
                        End If
                    End If
                Next
                ' iZero counts the list-valued parameters that are matched. Only the first three
                ' matches are stored, in m_strSubKey1, m_strSubKey2 and m_strSubKey3, in grid row
                ' order.
                iZero = 1
                For i As Integer = 0 To cGridParam.Rows.Count - 1
                    If cGridParam.Rows(i).Cells(1).Value IsNot Nothing Then
                        ' By this point every "@" row holds a rounded number. Only the read-only
                        ' rows copied with bracketed text still start with "[", so only those are
                        ' snapped here.
                        If cGridParam.Rows(i).Cells(1).Value.ToString.StartsWith("[") Then
                            For iArray As Integer = 0 To cParamArray.Count - 1
                                    Dim oParameterArray As Object = cParamArray(iArray)
                                    For iParam As Integer = 1 To oParameterArray.NumberOfParameters
                                        Dim lParameterID As Long = oParameterArray.GetParameterAt(iParam)
                                        Dim strParameterName As String = oParameterArray.ParameterName(lParameterID)
                                        If strParameterName = cGridParam.Rows(i).Cells(0).Value.trim Then
                                            ' Only parameters without an expression are free
                                            ' values. Driven parameters are left alone.
                                            If oParameterArray.ParameterExpression(lParameterID) = "" Then

                                                strFieldValue = cGridParam.Rows(i).Cells(1).Value.ToString
                                                ' The model's current value is checked against the
                                                ' list in the cell. The result replaces the
                                                ' bracketed text with a single number that uses a
                                                ' dot as the decimal separator.
                                                Dim strValue As Double = GetParamValue(strFieldValue, oParameterArray.ParameterValue(lParameterID))
                                                cGridParam.Rows(i).Cells(1).Value = strValue.ToString.Replace(",", ".")

                                                Select Case iZero
                                                    Case 1
                                                        m_strSubKey1 = cGridParam.Rows(i).Cells(1).Value
                                                    Case 2
                                                        m_strSubKey2 = cGridParam.Rows(i).Cells(1).Value
                                                    Case 3
                                                        m_strSubKey3 = cGridParam.Rows(i).Cells(1).Value
                                                End Select

                                                iZero = iZero + 1

                                            End If
                                        End If
                                    Next
                                Next

                        End If
                    End If
                Next
            End If
        End With
    End Sub
#End Region


#Region "Functions"
    ''' <summary>
    ''' Check value typed into grid according to tables
    ''' </summary>
    ''' <param name="strValues">List of allowed values</param>
    ''' <param name="dCurrentValue">Value to check</param>
    Private Function GetParamValue(ByVal strValues As String, ByVal dCurrentValue As Double) As Double
        ' Returns the current value if it matches any list entry after rounding to 5 decimals, and
        ' otherwise returns the first entry. With "[10;20;30]", 20.000001 returns 20.000001 and 25
        ' returns 10. An empty string splits into one empty entry, so Val gives 0.
        Dim bCompare As Boolean = False

        strValues = strValues.Replace("[", "")
        strValues = strValues.Replace("]", "")
        ' Commas are turned into dots before splitting so that Val parses decimal entries
        ' correctly.
        strValues = strValues.Replace(",", ".")

        Dim strStringEval() As String = strValues.Split(";")

        For i As Integer = 0 To strStringEval.Length - 1
            If Math.Round(dCurrentValue, 5) = Math.Round(Val(strStringEval(i)), 5) Then
                bCompare = True
                Return dCurrentValue
            End If
        Next
        If bCompare = False Then
            Return Math.Round(Val(strStringEval(0)), 5)
        End If

        Return Math.Round(Val(strStringEval(0)), 5)
    End Function

    ''' <summary>
    ''' Converts IC Local Matrix
    ''' </summary>
    Private Function GetMatrix4dFromArray(ByVal mtx() As Double, ByVal objPage As Object) As ICAOCommon.ICMatrix4d
        ' mtx is read in row-major order and needs at least 16 elements. Only the fourth row,
        ' elements 12 to 14, is scaled from library units to millimetres, because those entries
        ' hold the translation. Rotation terms and the homogeneous term 15 are copied unchanged.
        Dim matrix(3, 3) As Double
        Dim ucUnit As New ICAOCommon.UnitUtils
        Dim cMatrix4d As New ICAOCommon.ICMatrix4d

        ucUnit.Page = objPage
        matrix(0, 0) = mtx(0)
        matrix(0, 1) = mtx(1)
        matrix(0, 2) = mtx(2)
        matrix(0, 3) = mtx(3)

        matrix(1, 0) = mtx(4)
        matrix(1, 1) = mtx(5)
        matrix(1, 2) = mtx(6)
        matrix(1, 3) = mtx(7)

        matrix(2, 0) = mtx(8)
        matrix(2, 1) = mtx(9)
        matrix(2, 2) = mtx(10)
        matrix(2, 3) = mtx(11)

        matrix(3, 0) = ucUnit.ConvertUnits(Nothing, mtx(12), ICAOCommon.UnitUtils.ICUnit.icLibraryUnits, ICAOCommon.UnitUtils.ICUnit.icMillimeters)
        matrix(3, 1) = ucUnit.ConvertUnits(Nothing, mtx(13), ICAOCommon.UnitUtils.ICUnit.icLibraryUnits, ICAOCommon.UnitUtils.ICUnit.icMillimeters)
        matrix(3, 2) = ucUnit.ConvertUnits(Nothing, mtx(14), ICAOCommon.UnitUtils.ICUnit.icLibraryUnits, ICAOCommon.UnitUtils.ICUnit.icMillimeters)
        matrix(3, 3) = mtx(15)

        cMatrix4d.SetMatrix(matrix)
        Return cMatrix4d
    End Function

    ''' <summary>
    ''' Computes the drop position
    ''' </summary>
    Private Function GetDropPositionInScene(ByVal hook As Object, ByVal mtxIC As ICAOCommon.ICMatrix4d) As ICAOCommon.ICVector4d
        ' Takes the insertion point from the element hit if there is one, and otherwise from the
        ' first hit point. It orients the +Z axis along the surface normal at that point and
        ' combines this with mtxIC. The chosen position is returned in library units.
        Dim mtxNew As ICAOCommon.ICMatrix4d
        Dim vUp As ICAOCommon.ICVector4d
        Dim vNew As ICAOCommon.ICVector4d
        Dim vZero As ICAOCommon.ICVector4d
        Dim vInsertionPoint As New ICAOCommon.ICVector4d

        'Hook Point
        Dim dX As Double
        Dim dY As Double
        Dim dZ As Double

        'Hook Normal
        Dim dNX As Double
        Dim dNY As Double
        Dim dNZ As Double

        'Rotation of the hook
        Dim dAXIS_X As Double
        Dim dAXIS_Y As Double
        Dim dAXIS_Z As Double
        Dim dANGLE As Double

        Dim vResult As ICAOCommon.ICVector4d

        'Picking Point
        If Not hook.HitElement Is Nothing Then
            dX = hook.HitElement.PickPointX
            dY = hook.HitElement.PickPointY
            dZ = hook.HitElement.PickPointZ
        Else
            dX = hook.HitPointX(0)
            dY = hook.HitPointY(0)
            dZ = hook.HitPointZ(0)
        End If
        vInsertionPoint.SetPosition(dX, dY, dZ)

        'Picking Normal
        dNX = hook.HitNormalX(hook.ShapePath.Count)
        dNY = hook.HitNormalY(hook.ShapePath.Count)
        dNZ = hook.HitNormalZ(hook.ShapePath.Count)

        vUp = New ICAOCommon.ICVector4d
        vUp.SetPosition(dNX, dNY, dNZ)
        vUp.Normalize()

        vNew = New ICAOCommon.ICVector4d
        vNew.SetPosition(0, 0, 1)

        vZero = New ICAOCommon.ICVector4d
        vZero.SetPosition(0, 0, 0)

        mtxNew = New ICAOCommon.ICMatrix4d()
        ' This rotation carries the origin and the Z axis onto the insertion point and the unit
        ' normal.
        mtxNew.SetRotationFromPtAndVecToPtAndVec(vZero, vNew, vInsertionPoint, vUp)
        mtxNew.MultiplySelfByMatrix(mtxIC)

        'Backup Current state
        mtxNew.GetTranslation(dX, dY, dZ)
        mtxNew.GetAxisAndAngle(dAXIS_X, dAXIS_Y, dAXIS_Z, dANGLE)

        ' If combining left the matrix equal to mtxIC, its translation is not used. The pick point
        ' transformed by mtxIC gives the position instead.
        If mtxIC.IsMatrixEqual(mtxNew) = True Then
            vResult = mtxIC.MultiplyByPoint(vInsertionPoint)
            vResult.GetPosition(dX, dY, dZ)
        End If

        Dim vPositionReturn As New ICAOCommon.ICVector4d
        'Unit utils function which converts a number given unit A to a number given unit B
        '(based on Build set in Project Properties)
        Dim pUnit As New ICAOCommon.UnitUtils()
        ' Positions are worked out in millimetres and converted to library units for the caller,
        ' the reverse of the conversion in GetMatrix4dFromArray.
        dX = pUnit.ConvertUnits(hook.application.activepage, dX, ICAOCommon.UnitUtils.ICUnit.icMillimeters, ICAOCommon.UnitUtils.ICUnit.icLibraryUnits)
        dY = pUnit.ConvertUnits(hook.application.activepage, dY, ICAOCommon.UnitUtils.ICUnit.icMillimeters, ICAOCommon.UnitUtils.ICUnit.icLibraryUnits)
        dZ = pUnit.ConvertUnits(hook.application.activepage, dZ, ICAOCommon.UnitUtils.ICUnit.icMillimeters, ICAOCommon.UnitUtils.ICUnit.icLibraryUnits)

        vPositionReturn.SetPosition(dX, dY, dZ)

        Return vPositionReturn

    End Function
#End Region

    ''' <summary>
    ''' Reads the stored settings and the material info of the current shape
    ''' </summary>
    Private Sub UpdateDataInfo()

        ' The standard folder is read from the VB settings store only while the field is empty, so
        ' it is loaded once.
        If m_strNormaDir = "" Then
            m_strNormaDir = GetSetting("IronPROXT-MelneTo", "Norma", "Name", "")
        End If
        Dim strDataFilePermanent As String = Utils.GetDataFile(m_objShape)
        m_iIDType = Val(GetSetting("IronPROXT-MelneTo", strDataFilePermanent, "IdxType", 0))
        ' The data file name depends on the stored type index. If no file resolves for a nonzero
        ' index, the lookup is retried with index 0.
        m_strDataFile = DataUtils.GetDataFileName(m_strNormaDir & "\" & strDataFilePermanent, m_iIDType)
        If m_strDataFile = "" Then
            If m_iIDType > 0 Then
                m_iIDType = 0
                m_strDataFile = DataUtils.GetDataFileName(m_strNormaDir & "\" & strDataFilePermanent, m_iIDType)
            End If
        End If

        ' Settings are stored as text. Val and CBool turn them into numbers and flags, and the
        ' default of 1 enables adding to the BOM when nothing is stored.
        m_bAddToBOM = CBool(Val(GetSetting("IronPROXT-MelneTo", "Dialog", "AddToBOM", 1)))
        m_iAutoPartNumber = Val(GetSetting("IronPROXT-MelneTo", "Dialog", "PNMode", 0))

        m_iPartNameMode = GetSetting("IronPROXT-MelneTo", "Dialog", "PartNameMode", 0)

        m_bAutoredState = CBool(GetSetting("IronPROXT-MelneTo", "AuthoredState", "State", 1))

        Dim iActiveRow As Integer

        iActiveRow = CInt(Val(GetSetting("IronPROXT-MelneTo", strDataFilePermanent, "IdxPrimaryKey", 0)))
        ' Fills the description type, the part-number and description schemas and the material
        ' file name for this data file. The material lookup below needs m_strFileMaterial.
        DataUtils.GetCompINIFields(m_strNormaDir & "\" & strDataFilePermanent, m_iIDType, m_strDescrType, m_strPNSchema, m_strDescrSchema, m_strFileMaterial)

        Dim strCode As String = ""
        Dim strMatDir As String = Utils.GetMaterialFolder()

        ' The row of the material table chosen earlier for this data file, which defaults to 0.
        Dim activeRowWsect As Integer = CInt(Val(GetSetting("IronPROXT-MelneTo", strDataFilePermanent, "IdxMaterial", 0)))


        ' Sets m_strMatCode and m_dblDensity from that material row.
        Call DataUtils.GetMaterialInfo(strMatDir & m_strFileMaterial, activeRowWsect, m_strMatCode, m_dblDensity, strCode)

        'Setting di Material per Model3D

        Dim objCustomPropMgr As GarsaDex.IZCustomPropMgr
        ' Writes the material code to the element as the "Material" custom property. Any exception
        ' here is ignored, so the BOM update below always runs.
        Try
            objCustomPropMgr = m_cIZElement.CustomPropMgr
            objCustomPropMgr.AddCustomProp("Material", m_strMatCode, True)
        Catch ex As Exception
        End Try
        SetBOMInformations(False)

    End Sub

    ''' <summary>
    ''' Writes back each free parameter's value as saved by GetOriginalParams. A stored entry must
    ''' match the array index, the 1-based position and the name. The name is trimmed because it was
    ''' saved followed by " ; ". The first match ends the search for that parameter.
    ''' </summary>
    Private Sub ResetParameters()
        For iArray As Integer = 0 To m_cParamArray.Count - 1
            Dim oParameterArray As Object = m_cParamArray(iArray)
            For iParam As Integer = 1 To oParameterArray.NumberOfParameters
                Dim lParameterID As Long = oParameterArray.GetParameterAt(iParam)
                Dim strParameterName As String = oParameterArray.ParameterName(lParameterID)
                Dim strExpression As String = oParameterArray.ParameterExpression(lParameterID)
                If strExpression = "" Then
                    For iOrg As Integer = 0 To m_strOrgParams.Length - 1
                        If m_strOrgParams(iOrg) <> "" Then
                            Dim strValueStored() As String = m_strOrgParams(iOrg).Split(";")
                            If Val(strValueStored(0)) = iArray And Val(strValueStored(1)) = iParam And strValueStored(2).Trim = strParameterName Then
                                oParameterArray.ParameterValue(lParameterID) = Val(strValueStored(3))
                                Exit For
                            End If
                        End If
                    Next
                End If
            Next
        Next
    End Sub


    ''' <summary>
    ''' Appends one entry per expression-free parameter, for example "0;2;Width ; 12.5", using a dot
    ''' decimal so that Val reads it back. Each call adds to whatever m_strOrgParams already holds.
    ''' </summary>
    Private Sub GetOriginalParams()
        Dim strParameterName As String
        Dim strExpression As String
        Dim dValue As Double
        For iArray As Integer = 0 To m_cParamArray.Count - 1
            Dim oParameterArray As Object = m_cParamArray(iArray)
            For iParam As Integer = 1 To oParameterArray.NumberOfParameters
                Dim lParameterID As Long = oParameterArray.GetParameterAt(iParam)
                strParameterName = oParameterArray.ParameterName(lParameterID)
                strExpression = oParameterArray.ParameterExpression(lParameterID)
                If strExpression = "" Then
                    dValue = oParameterArray.ParameterValue(lParameterID)
                    Debug.Print(strParameterName & " = " & dValue)
                    ' The upper bound is set to the old length, which grows the array by one.
                    ' m_strOrgParams must already be an array, possibly empty, because its Length
                    ' is read.
                    ReDim Preserve m_strOrgParams(m_strOrgParams.Length)
                    m_strOrgParams(m_strOrgParams.Length - 1) = iArray & ";" & iParam & ";" & strParameterName & " ; " & dValue.ToString.Replace(",", ".")
                End If
            Next
        Next
    End Sub


End Class
