Imports interop.ValvaVik

' The BOM fields and the applying of a parameter grid (joined from the callers in .2, .4, .5, the
' main file and dlgModify).
Partial Public Class MelneToActions

    ''' <summary>
    ''' Reads part number, description and "include in BOM" of the element.
    ''' </summary>
    Private Sub GetBOMInformation()
        If m_cIZElement Is Nothing Then Exit Sub
        Try
            If m_cIZElement.Type = eZElementType.Z_ELEMENT_ASSEMBLY Then
                Dim iZASM As IZAssembly = CType(m_cIZElement, IZAssembly)
                m_strPartNumber = iZASM.BOMPartNumber
                m_strDescription = iZASM.BOMDescription
                m_bAddToBOM = iZASM.IncludedInBOM
            Else
                Dim cIZPart As IZPart = CType(m_cIZElement, IZPart)
                m_strPartNumber = cIZPart.BOMPartNumber
                m_strDescription = cIZPart.BOMDescription
                m_bAddToBOM = cIZPart.IncludedInBOM
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes the BOM fields to the element. With bFromData (a data row was just applied) and the
    ''' automatic part number on, part number and description are made from their schemas first.
    ''' The shape is named after the part number (mode 0) or the description (other modes), and
    ''' keeps the part's data (norm folder, key, data and material files, modes) in its variable
    ''' component, where GetData, UpdateData and the modify dialog read it back.
    ''' </summary>
    Public Sub SetBOMInformations(ByVal bFromData As Boolean)
        If m_cIZElement Is Nothing Then Exit Sub
        If bFromData Then m_strGridPartNumber = m_strMainKey
        If bFromData AndAlso m_iAutoPartNumber <> 0 Then
            If m_strPNSchema <> "" Then m_strPartNumber = evaluateSchemaExpression(m_strPNSchema)
            If m_strDescrSchema <> "" Then m_strDescription = evaluateSchemaExpression(m_strDescrSchema)
        End If
        Try
            If m_cIZElement.Type = eZElementType.Z_ELEMENT_ASSEMBLY Then
                Dim iZASM As IZAssembly = CType(m_cIZElement, IZAssembly)
                iZASM.BOMPartNumber = m_strPartNumber
                iZASM.BOMDescription = m_strDescription
                iZASM.IncludedInBOM = m_bAddToBOM
            Else
                Dim cIZPart As IZPart = CType(m_cIZElement, IZPart)
                cIZPart.BOMPartNumber = m_strPartNumber
                cIZPart.BOMDescription = m_strDescription
                cIZPart.IncludedInBOM = m_bAddToBOM
            End If
            Dim strName As String = If(m_iPartNameMode = 0, m_strPartNumber, m_strDescription)
            If strName <> "" AndAlso m_objShape IsNot Nothing Then m_objShape.Name = strName
        Catch ex As Exception
        End Try
        If m_objShape IsNot Nothing Then SetData(m_objShape)
    End Sub

    ''' <summary>
    ''' Writes each numeric row of a (name, value) grid, the row's fixed values and the edited ones,
    ''' into the parameter of that name. The grid shows values in m_iUnit; parameters hold
    ''' millimetres (as populateGridparams reads them).
    ''' </summary>
    Public Sub ApplyParameterUsingGrid(ByVal cGrid As DataGridView, ByVal cParamArray As ArrayList)
        Dim ucUnit As New ICAOCommon.UnitUtils
        For Each cRow As DataGridViewRow In cGrid.Rows
            If cRow.Cells(0).Value Is Nothing OrElse cRow.Cells(1).Value Is Nothing Then Continue For
            If Not IsNumeric(CStr(cRow.Cells(1).Value).Replace(",", ".")) Then Continue For
            Dim dValue As Double = Val(CStr(cRow.Cells(1).Value).Replace(",", "."))
            dValue = ucUnit.ConvertUnits(m_objShape.page, dValue, m_iUnit, ICAOCommon.UnitUtils.ICUnit.icMillimeters)
            SetParameterValue(CStr(cRow.Cells(0).Value), cParamArray, dValue)
        Next
    End Sub

End Class
