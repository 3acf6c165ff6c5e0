' Shared helpers for a BOM dialog that reads data from a CAD scene and shows it in a DataGridView.
' Late-bound shape calls read BOM and custom properties, geometry and name paths, trapping errors
' so that a missing data object gives a default result instead of an exception. The grid helpers
' read and write cells and row tags, and look up rows and columns by text. Module fields share
' state across the program: objDialogBOM must be set before the grid search functions run, and
' objPage must be set before areThereUnfoldeedParts runs.
Imports ICAOCommon
Imports DordaTra

Module GlobalUtils

    ' BOM Types
    Public Const BOMTYPE_TOPLEVEL As Short = 0
    Public Const BOMTYPE_ONLYPARTS As Short = 1
    Public Const BOMTYPE_INDENTLIST As Short = 2

    Public intLanguage As Short

    ' TreeView Icon
    Public Const ICON_IC As Short = 0
    Public Const ICON_ASSEMBLY As Short = 1
    Public Const ICON_PART As Short = 2
    Public Const ICON_FEATURE As Short = 3
    Public Const ICON_ASSEMBLY_SUPPRESSED As Short = 4
    Public Const ICON_PART_SUPPRESSED As Short = 5
    Public Const ICON_FEATURE_SUPPRESSED As Short = 6
    Public Const ICON_EXTERNAL_LINKED As Short = 7
    Public Const ICON_ENG_PART As Short = 8
    Public Const ICON_ENG_PART_SUPPRESSED As Short = 9

    ''' <summary>
    ''' Module-wide tree state that any caller can read or replace; nothing in this module fills it.
    ''' </summary>
    Public objTreeShape() As Object
    Public objTreeShapeSelected As Object

    Public arraySuppressState() As Short

    ''' <summary>
    ''' Change flags shared by the whole program; this module never sets or clears them.
    ''' </summary>
    Public bBOMDataChanged As Boolean
    Public bCustomDataChanged As Boolean
    Public bDocPropertyChanged As Boolean

    Public objDialogBOM As DialogBOM
    Friend objIronCADApplication As Object

    Public objPage As Object
    Public objShapeParent As Object

#Region "VB6 system colours"
    ''' <summary>
    ''' A VB6 colour &H80000000 + n names the system colour of Win32 index n (5 window, 15 button
    ''' face), as Windows' ColorTranslator.FromOle reads it; Mono's reads it as plain RGB.
    ''' </summary>
    Public Function FromOleColor(ByVal oleColor As Integer) As Color
        Dim sysColors() As Color = {SystemColors.ScrollBar, SystemColors.Desktop, SystemColors.ActiveCaption, SystemColors.InactiveCaption, SystemColors.Menu, SystemColors.Window, SystemColors.WindowFrame, SystemColors.MenuText, SystemColors.WindowText, SystemColors.ActiveCaptionText, SystemColors.ActiveBorder, SystemColors.InactiveBorder, SystemColors.AppWorkspace,
            SystemColors.Highlight, SystemColors.HighlightText, SystemColors.Control, SystemColors.ControlDark, SystemColors.GrayText, SystemColors.ControlText, SystemColors.InactiveCaptionText, SystemColors.ControlLightLight, SystemColors.ControlDarkDark, SystemColors.ControlLight, SystemColors.InfoText, SystemColors.Info}
        ' A negative value has the high bit set, so its low byte indexes sysColors: &H80000012
        ' gives 18, ControlText. Non-negative values go to ColorTranslator.FromOle, which reads
        ' the bytes as red, green and blue from the low end.
        If (oleColor < 0) Then Return sysColors(oleColor And &HFF)
        Return ColorTranslator.FromOle(oleColor)
    End Function
#End Region

#Region "Read reg path folder"
    Public Sub ReadRegistryPath(ByRef Value As String)
        Dim objSys As New ICSystemUtils
        objSys.ReadRegistryStringValue(ICSystemUtils.ICRegistryKeys.ICRegistry_LOCAL_MACHINE, "SOFTWARE\Example Vendor\IronPro", "ApplDir", Value)
    End Sub
#End Region

#Region "Read reg path data"
    Public Sub ReadDataPath(ByRef Value As String)
        Dim objSys As New ICSystemUtils
        objSys.ReadRegistryStringValue(ICSystemUtils.ICRegistryKeys.ICRegistry_LOCAL_MACHINE, "SOFTWARE\Example Vendor\IronPro", "PROActiveData", Value)
    End Sub
#End Region

#Region "Read reg lang"
    Public Sub ReadRegistryLanguage(ByRef lang As Short)
        Dim objSys As New ICSystemUtils
        Dim rtn As String = String.Empty
        objSys.ReadRegistryStringValue(ICSystemUtils.ICRegistryKeys.ICRegistry_LOCAL_MACHINE, "SOFTWARE\Example Vendor\IronPro", "Language", rtn)

        ' InStr returns a position, and any non-zero position counts as True. The first name found
        ' wins, and 2000 is used when none matches or the value is empty; for example "German"
        ' gives 3000.
        If InStr(rtn, "Italian") Then
            lang = 1000
        ElseIf InStr(rtn, "English") Then
            lang = 2000
        ElseIf InStr(rtn, "German") Then
            lang = 3000
        ElseIf InStr(rtn, "Japanese") Then
            lang = 4000
        Else
            lang = 2000
        End If
    End Sub
#End Region

#Region "Check if a file exists"
    Public Function DoesFileExist(ByVal fileName As String) As Boolean
        Dim ICCommon As New ICAOCommon.ICSystemUtils
        Dim rtn As Boolean

        rtn = ICCommon.DoesFileExist(fileName)

        Return rtn
    End Function
#End Region

#Region "Retrieve BOM properties"
    Public Function GetBOMProperties(ByVal treeShape As Object,
                                Optional ByRef strDescription As String = "",
                                Optional ByRef strPartNumber As String = "",
                                Optional ByRef bIncludedInBom As Boolean = False,
                                Optional ByRef dUserQty As Double = 0) As Boolean
        Dim retValue As Boolean = False

        ' A null shape leaves every output untouched and returns False.
        If treeShape Is Nothing Then Exit Function

        On Error Resume Next

        ' Errors from the late-bound call are trapped, so a failure shows up only in Err.Number.
        Dim objData As Object = treeShape.BOMPropertiesObject(True)

        ' Or does not short-circuit, and a non-zero Err.Number converts to True. A shape with no
        ' BOM data is treated as included in the BOM, and the function returns False.
        If objData Is Nothing Or Err.Number Then
            bIncludedInBom = True
        Else

            strDescription = objData.Description
            strPartNumber = objData.partNumber
            bIncludedInBom = objData.IncludeInBOM(treeShape)
            dUserQty = objData.UserQty
            ' True only when all four reads raised no error; values read before a failing read
            ' stay assigned.
            If Err.Number = 0 Then retValue = True

        End If

        On Error GoTo 0

        GetBOMProperties = retValue

    End Function
#End Region

#Region "Retrieve assembly expand state"
    Public Function getBOMAssemblyExpand(ByVal treeShape As Object) As Short
        getBOMAssemblyExpand = 0

        If treeShape Is Nothing Then Exit Function

        On Error Resume Next

        ' The result is 0 when the shape is null, the data object is missing or the call fails;
        ' otherwise it is the object's AssemblyState.
        Dim objData As Object = treeShape.DataObject("{3DE1004A-922D-11CF-AC2E-00A024581E5C}", True)

        If objData Is Nothing Or Err.Number Then
        Else
            getBOMAssemblyExpand = objData.AssemblyState
        End If

        On Error GoTo 0
    End Function
#End Region

#Region "Retrieve Custom Properties"
    Public Function GetCustomProperties(ByVal treeShape As Object, ByRef iIndex As Short,
                                    Optional ByRef strName As String = "",
                                    Optional ByRef strVal As String = "",
                                    Optional ByRef lId As Integer = 0,
                                    Optional ByRef lPermission As Integer = 0) As Boolean
        Dim retValue As Boolean = False

        If treeShape Is Nothing Then Exit Function

        On Error Resume Next

        Dim objData As Object = treeShape.DataObject("{3DE10049-922D-11CF-AC2E-00A024581E5C}", True)

        If objData Is Nothing Or Err.Number Then
        Else
            ' Any iIndex up to objData.Count is accepted, and retValue is set before the reads, so
            ' the outputs come from that item.
            If iIndex <= objData.Count Then
                retValue = True
                Dim objProp As Object = objData.Item(iIndex)

                strName = objProp.name
                strVal = objProp.Value
                lId = objProp.ID
                lPermission = objProp.permission
            End If
        End If
        On Error GoTo 0

        GetCustomProperties = retValue
    End Function
#End Region

#Region "Find a part number in the Bom List, from specified row"
    Public Function findCodePartInBomList(ByVal partNumber As String, ByVal iCol As Short, ByVal iStartRow As Short) As Short
        Dim i As Short
        findCodePartInBomList = 0
        ' Rows are scanned from iStartRow to the last row, and the first cell in iCol that equals
        ' partNumber wins. 0 is the result both for no match and for a match in row 0.
        For i = iStartRow To objDialogBOM.GridBomList.Rows.Count - 1
            If objDialogBOM.GridBomList.Rows(i).Cells(iCol).Value = partNumber Then
                findCodePartInBomList = i
                Exit For
            End If
        Next i
    End Function
#End Region

#Region "Find a column of custom values given its name in the grid, from specified column"
    Public Function findCustomNameInBomList(ByVal name As String, ByVal iStartCol As Short) As Short
        Dim i As Short
        findCustomNameInBomList = 0
        ' Row 0 holds the column names, so the first column from iStartCol whose row-0 text equals
        ' name is returned, or 0 if none does.
        For i = iStartCol To objDialogBOM.GridBomList.ColumnCount - 1
            If GetGridTextMatrix(objDialogBOM.GridBomList, 0, i) = name Then
                findCustomNameInBomList = i
                Exit For
            End If
        Next i
    End Function
#End Region

#Region "Get the number of levels"
    Public Function getCodePartLevel() As Short
        Dim i As Short
        getCodePartLevel = 0
        ' Counts the leading columns whose row-0 text is the part-number caption and stops at the
        ' first other column: headers [PN, PN, PN, Desc] give 3.
        For i = 0 To objDialogBOM.GridBomList.ColumnCount - 1
            If GetGridTextMatrix(objDialogBOM.GridBomList, 0, i) = My.Resources.IDS_DN_BOMPARTNUMBER Then
                getCodePartLevel = getCodePartLevel + 1
            Else
                Exit For
            End If
        Next i
    End Function
#End Region

#Region "Are there unfolded parts?"
    Public Function areThereUnfoldeedParts() As Boolean
        Dim oShapes As Object = objPage.shape.ChildShapes
        Dim nElem As Short
        areThereUnfoldeedParts = False

        ' Child shapes are indexed from 1. A name match is a case-insensitive "Unfolded" prefix,
        ' and only a shape whose instance is not suppressed counts.
        For nElem = 1 To oShapes.Count
            If Left(UCase(oShapes.Item(nElem).name), 8) = UCase("Unfolded") Then
                If oShapes.Item(nElem).InstanceShape.Suppressed = False Then
                    areThereUnfoldeedParts = True
                    Exit For
                End If
            End If
        Next nElem
    End Function
#End Region

    ''Get Shape Position
    Public Sub GetShapePosition(ByVal shape As Object, ByRef x As Double, ByRef y As Double, ByRef z As Double)
        Dim objParent As Object

        ' Reads the centre coordinates from the first anchor component of the shape.
        objParent = shape.Components(EyeShapeComponentTypes.eyeAnchorComponent).Item(1)
        x = objParent.Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchorComponentVariable_CenterX).Value
        y = objParent.Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchorComponentVariable_CenterY).Value
        z = objParent.Variable(EyePositionAndAnchorComponentVariables.eyePositionAndAnchorComponentVariable_CenterZ).Value
    End Sub

    ''Get Shape Sizebox
    Sub GetShapeSizebox(ByVal shape As Object, ByRef lung As Double, ByRef larg As Double, ByRef alt As Double)
        Dim objParent As Object
        ' Reads the X, Y and Z lengths of the first sizebox component.
        objParent = shape.Components(EyeShapeComponentTypes.eyeSizeboxComponent).Item(1)
        lung = objParent.Variable(EyeSizeboxComponentVariables.eyeSizeboxComponentVariable_XLength).Value
        larg = objParent.Variable(EyeSizeboxComponentVariables.eyeSizeboxComponentVariable_YLength).Value
        alt = objParent.Variable(EyeSizeboxComponentVariables.eyeSizeboxComponentVariable_ZLength).Value
    End Sub

    '' Get Shape Diameter
    Public Sub GetShapeDiam(ByVal shape As Object, ByRef dDiam As Double)
        dDiam = 0
        Dim i As Object
        Dim objProfile As Object = shape.Components(EyeShapeComponentTypes.eyePathComponent).Item(1).Profile
        Dim objPath As Object

        ' dDiam stays 0 when the profile has no profile component or no circular arc that is not
        ' construction geometry.
        If objProfile.Components(EyeShapeComponentTypes.eyeProfileComponent).Count > 0 Then
            objPath = objProfile.Components(EyeShapeComponentTypes.eyeProfileComponent).Item(1)
            For i = 1 To objPath.NumberOfCurves
                If objPath.Curves.Item(i).Type = EyeCurveTypes.eyeCircularArc And objPath.Construction = EyeScalarBTypes.eyeScalarFalse Then
                    ' The width variable at index 1 is doubled, so it is read as a radius: a width
                    ' of 5 gives a diameter of 10.
                    dDiam = objPath.Variable(EyePathComponentVariables.eyePathComponentVariable_Width, 1).Value * 2
                    Exit For
                End If
            Next i
        End If
    End Sub

#Region "GetHoleCode"
    Public Sub GetHoleCode(ByVal objShape As Object, ByRef strCodeDiam As String)
        strCodeDiam = ""
        ' The result is empty unless the shape has a punch component; otherwise it is the text of
        ' custom data variable 14 of the first one.
        If objShape.Components(EyeShapeComponentTypes.eyePunchComponent).Count > 0 Then
            Dim objComponent As Object
            objComponent = objShape.Components(EyeShapeComponentTypes.eyePunchComponent).Item(1)
            strCodeDiam = objComponent.Variable(EyeVariableComponentVariables.eyeVariableComponentVariable_CustomData, 14).Value
        End If
    End Sub
#End Region

#Region "Retrieve Name Path of Shape"
    Public Function GetShapeNamePath(ByVal objShape As Object) As String
        Dim retValue As String
        Dim oParentShape As Object
        Dim utils As New SceneUtils

        retValue = objShape.name
        oParentShape = utils.GetShapeParent(objShape)
        ' Walks up through the parents while SystemID is positive, putting each name in front:
        ' Bolt under SubAsm under Top gives "Top / SubAsm / Bolt". If the first parent is not
        ' positive, only the shape's own name is returned.
        Do
            If oParentShape.SystemID > 0 Then
                retValue = oParentShape.name + " / " + retValue
                oParentShape = utils.GetShapeParent(oParentShape)
            End If
        Loop While oParentShape.SystemID > 0

        utils = Nothing

        GetShapeNamePath = retValue
    End Function
#End Region

#Region "Grid text matrix GET/SET"
    Public Function GetGridTextMatrix(ByVal objGrid As DataGridView, ByVal iRow As Integer, ByVal iCol As Integer) As String
        ' An empty cell reads as an empty string, so callers can compare the result to text
        ' without a null check.
        If objGrid.Rows(iRow).Cells(iCol).Value IsNot Nothing Then
            GetGridTextMatrix = objGrid.Rows(iRow).Cells(iCol).Value.ToString
        Else
            GetGridTextMatrix = String.Empty
        End If
    End Function

    Public Sub SetGridTextMatrix(ByVal objGrid As DataGridView, ByVal iRow As Integer, ByVal iCol As Integer, ByVal objValue As Object)
        objGrid.Rows(iRow).Cells(iCol).Value = objValue
    End Sub
#End Region

#Region "Grid columns"
    Public Function GetGridColumnWidth(ByVal objGrid As System.Windows.Forms.DataGridView, ByVal iCol As Integer) As Integer
        GetGridColumnWidth = objGrid.Columns(iCol).Width
    End Function

    Public Sub SetGridColumnWidth(ByVal objGrid As System.Windows.Forms.DataGridView, ByVal iCol As Integer, ByVal iWidth As Integer)
        objGrid.Columns(iCol).Width = iWidth
    End Sub

    Public Sub SetGridColumnAlignment(ByVal objGrid As System.Windows.Forms.DataGridView,
                                        ByVal iCol As Integer,
                                      ByVal alignment As System.Windows.Forms.DataGridViewContentAlignment)
        objGrid.Columns(iCol).DefaultCellStyle.Alignment = alignment

    End Sub
#End Region

#Region "Grid rows"
    Public Function GetGridRowData(ByVal objGrid As System.Windows.Forms.DataGridView, ByVal iRow As Integer) As Integer
        ' Row data lives in the row's Tag and is converted to Integer on read, so a row whose Tag
        ' was never set reads as 0.
        GetGridRowData = objGrid.Rows(iRow).Tag
    End Function

    Public Sub SetGridRowData(ByVal objGrid As System.Windows.Forms.DataGridView, ByVal iRow As Integer, ByVal iRowData As Integer)
        objGrid.Rows(iRow).Tag = iRowData
    End Sub
#End Region

#Region "Grid cell"
    Public Function GetCurrentCellTop(ByVal objGrid As System.Windows.Forms.DataGridView) As Integer
        Dim rect As New System.Drawing.Rectangle()
        ' The display rectangle is measured from the grid's client area, and cutOverflow False
        ' returns the whole cell even when it is partly scrolled out. CurrentCell must not be
        ' null, and a cell that is not shown gives an empty rectangle, so the result is 0.
        rect = objGrid.GetCellDisplayRectangle(objGrid.CurrentCell.ColumnIndex,
                                               objGrid.CurrentCell.RowIndex,
                                               False)
        GetCurrentCellTop = rect.Top
    End Function

    Public Function GetCurrentCellLeft(ByVal objGrid As System.Windows.Forms.DataGridView) As Integer
        Dim rect As New System.Drawing.Rectangle()
        ' The same rectangle as GetCurrentCellTop, taking its left edge instead.
        rect = objGrid.GetCellDisplayRectangle(objGrid.CurrentCell.ColumnIndex,
                                               objGrid.CurrentCell.RowIndex,
                                               False)
        GetCurrentCellLeft = rect.Left
    End Function
#End Region

    Public Function GetIronCADVersion() As Integer
        Try
            GetIronCADVersion = 0

            Dim m_strVersion As String = objIronCADApplication.Version
            Dim strlVers As String

            ' Commas become periods, and the text before the first period is parsed: "12.0.3" and
            ' "12,0" both give 12. With no period, a leading period, non-numeric text or any
            ' exception (such as no application object), the result stays 0.
            m_strVersion = m_strVersion.Replace(",", ".")
            Dim nPosPoint As Integer = m_strVersion.IndexOf(".")
            If nPosPoint > 0 Then
                strlVers = m_strVersion.Substring(0, nPosPoint)
                If strlVers.Length > 0 Then GetIronCADVersion = Integer.Parse(strlVers)
            End If
        Catch ex As Exception
        End Try
    End Function

End Module
