' Runs the second step of a cold-formed steel bar dialog: the user picks a row of section data in
' a grid, sees a picture of the section, and types a length into an expression-checked text field.
' OK either closes unchanged, changes the length of an existing beam in place, or deletes the beam
' and builds a new one. The caller must call SetDataGridHead before SetDataGrid or ClearDataGrid,
' and InitializeServer before OK or the field accessors. Results pass through shared module state
' such as objCFSForm1.objStandard, m_DataFromGrid and dblCurData, which GetCurData fills and
' OKButton_Click compares with dblOldData.
Option Strict Off
Option Explicit On


Friend Class GbColdSteelbarForm2
    Inherits System.Windows.Forms.Form
    ' datasource 类型
    Public m_DataSource As _DataSource
    Public m_PreBtnCol As Short
    Dim m_Lengths() As String
    Dim m_iBtnCol As Short
    Dim m_ClickRow As Short
    ''' <summary>
    ''' Declared WithEvents so the handlers below receive its evaluation events. It exists only
    ''' between InitializeServer and FormClosed.
    ''' </summary>
    Private WithEvents m_cExpressionServer1 As FendaLor.ExpressionServer

    Private Sub CancelButton_Renamed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelButton_Renamed.Click

        Call cmdCancel_Click()

    End Sub

    Private Sub DataGrid1_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles DataGrid1.Click

    End Sub

    Private Sub DataGrid1_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles DataGrid1.Click

        DataGrid1.Refresh()

    End Sub

    Private Sub DataGrid1_RowColChange(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles DataGrid1.SelectionChanged

    End Sub

    ''' <summary>
    ''' Redraws the grid after scrolling, as the click handler does after a click.
    ''' </summary>
    Private Sub DataGrid1_ScrollEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles DataGrid1.Scroll

        DataGrid1.Refresh()

    End Sub

    ''' <summary>
    ''' Puts a new CFSStandards on objCFSForm1 at every load; GetRecDataFromGrid and GetCurData
    ''' later fill its designation and read its CFSType. The window is moved to the position stored
    ''' under the IEDIT_BEAM_CFS_DLG dialog id.
    ''' </summary>
    Private Sub GbColdSteelbarForm2_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim objDialog As New ICAOCommon.DialogUtils
        Dim X As Integer
        Dim Y As Integer
        Dim tmpTool As New ICAOCommon.ICSystemUtils

        '--- 设置窗体始位置
        objCFSForm1.objStandard = New ICAOStandard.CFSStandards
        objDialog.GetStartPosition(ICAOCommon.DialogUtils.ICToolDialogs.IEDIT_BEAM_CFS_DLG, X, Y)
        Me.Top = Y
        Me.Left = X
        tmpTool = Nothing

    End Sub

    ''' <summary>
    ''' Saves the window position under the same dialog id that Load reads. It also drops the data
    ''' source and expression server, so a reused form needs SetDataGridHead and InitializeServer
    ''' again.
    ''' </summary>
    Private Sub GbColdSteelbarForm2_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        Dim objDialog As New ICAOCommon.DialogUtils
        Dim X As Integer
        Dim Y As Integer

        '---- 设置窗体终始位置
        objDialog.SetStartPosition(ICAOCommon.DialogUtils.ICToolDialogs.IEDIT_BEAM_CFS_DLG, Me.Left, Me.Top)

        Me.m_DataSource = Nothing
        m_cExpressionServer1 = Nothing

    End Sub

    ''' <summary>
    ''' Goes back to the first form. When both EditingBeam and EditCondition are set, the first form
    ''' is shown modally and this form closes once that returns. Otherwise this form is only hidden,
    ''' and the first form is shown modeless with its list selection restored from m_CurIndex.
    ''' </summary>
    Private Sub LastBtn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LastBtn.Click

        If EditingBeam = True And EditCondition = True Then

            Me.Hide()
            EditCondition = False
            Call ClearDataGrid()
            ' Only X and Y are in the specified bounds, so the zero width and height are ignored
            ' and the first form keeps its size.
            Call objCFSForm1.SetBounds(0, 0, 0, 0, System.Windows.Forms.BoundsSpecified.X Or System.Windows.Forms.BoundsSpecified.Y)
            Call Compatibility.VB6.ShowForm(objCFSForm1, Compatibility.VB6.FormShowConstants.Modal, Me)

            Me.Close()

        Else
            Me.Hide()
            Call ClearDataGrid()
            Call objCFSForm1.SetBounds(0, 0, 0, 0, System.Windows.Forms.BoundsSpecified.X Or System.Windows.Forms.BoundsSpecified.Y)
            objCFSForm1.List1.SelectedIndex = m_CurIndex
            Call objCFSForm1.Show()
        End If

    End Sub

    Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
        ' Me.Validate runs txtLength_Validating. An invalid length, which cancels it, or any error
        ' raised by then ends the handler and leaves the dialog open.
        On Error Resume Next
        If Not Me.Validate() Then Exit Sub

        Dim tmpShape As Object
        Dim tmpHistory As Object
        Dim tmpComponent As Object
        Dim tmpVariable As Object
        Dim tmpUtils As New ICAOCommon.SceneUtils
        Dim tmpUnit As New ICAOCommon.UnitUtils

        ' Under On Error Resume Next, this catches a failure in constructing SceneUtils or
        ' UnitUtils. Later failures do not stop the statements that follow.
        If Err.Number Then
            Exit Sub
        End If

        ' Fills dblCurData(1..4) from the selected grid row, which the comparisons below check
        ' against dblOldData.
        Call GetCurData()

        ' An edited beam is kept only if its section type and all four dimensions match the old
        ' values within 1e-6. Then an equal length just closes the form, and a new length is
        ' written into the existing solids. Any other difference falls through to deleting and
        ' recreating the beam.
        If EditingBeam Then
            If (intOldBeamType = objCFSForm1.objStandard.CFSType) Then
                If Math.Abs(dblOldData(1) - dblCurData(1)) < 0.000001 Then
                    If Math.Abs(dblOldData(2) - dblCurData(2)) < 0.000001 Then
                        If Math.Abs(dblOldData(3) - dblCurData(3)) < 0.000001 Then
                            If Math.Abs(dblOldData(4) - dblCurData(4)) < 0.000001 Then
                                If Math.Abs(dblOldLength - m_cExpressionServer1.FieldValue(FIELD_LENGTH)) < 0.000001 Then
                                    GoTo exit_sub 'If nothing changed, just close
                                Else
                                    SetDisplayText(My.Resources.IDS_SB_CHANGING_LENGTH) 'Changing length
                                    ' tmpHistory is reused: after the next two lines it holds
                                    ' OldBeam's history, which the two-shape check below relies
                                    ' on.
                                    tmpHistory = tmpUtils.GetShapeHistory(objDropParent)
                                    tmpShape = tmpHistory.Shapes(DordaTra.EyeShapeTypes.IEVirtualComponentTreeShape).Item(1)
                                    tmpHistory = tmpUtils.GetShapeHistory(OldBeam)
                                    tmpComponent = tmpHistory.Shapes(DordaTra.EyeShapeTypes.IEBaseShape).Item(1)
                                    tmpVariable = tmpComponent.Components(DordaTra.EyeShapeComponentTypes.IEBaseParametricSolidInstance).Item(1)

                                    Dim tmpLengthDouble As Double
                                    ' The field value is divided by 25.4 before conversion, so the
                                    ' default 500 is passed as about 19.685.
                                    tmpLengthDouble = tmpUnit.ConvertUnits(objPage, m_cExpressionServer1.FieldValue(FIELD_LENGTH) / 25.4, ICAOCommon.UnitUtils.ICUnit.ICBaseUnitlength, ICAOCommon.UnitUtils.ICUnit.ICmillimeters)


                                    tmpVariable.Variable(DordaTra.EyeSolidComponentVariables.IERectangularLength).Value = tmpLengthDouble
                                    tmpComponent.Update()
                                    tmpComponent.ResetSizeBox()

                                    ' With exactly two base shapes, the second shape gets the same
                                    ' length. tmpComponent then refers to it, so the Update below
                                    ' applies to the second shape. For any other count, those
                                    ' calls repeat the update of the first shape.
                                    If tmpHistory.Shapes(DordaTra.EyeShapeTypes.IEBaseShape).count = 2 Then
                                        tmpComponent = tmpHistory.Shapes(DordaTra.EyeShapeTypes.IEBaseShape).Item(2)
                                        tmpVariable = tmpComponent.Components(DordaTra.EyeShapeComponentTypes.IEBaseParametricSolidInstance).Item(1)
                                        tmpVariable.Variable(DordaTra.EyeSolidComponentVariables.IERectangularLength).Value = tmpLengthDouble

                                    End If

                                    tmpComponent.Update()
                                    tmpComponent.ResetSizeBox()
                                    ' The enclosing tree shape and the page are refreshed last,
                                    ' after the component sizes have changed.
                                    tmpShape.Update()
                                    tmpShape.ResetSizeBox()

                                    objPage.Update()

                                    GoTo exit_sub

                                End If
                            End If
                        End If
                    End If
                End If
            End If
            ' Any change of type or dimensions removes the old beam; CreateBeam below then builds
            ' its replacement from the current standard.
            Call DeleteShape(OldBeam)
        End If

        Call CreateBeam(objCFSForm1.objStandard)

' Every path that gets past validation ends here and closes the form, which runs FormClosed.
exit_sub:
        tmpUnit = Nothing
        Me.Close()
        On Error GoTo 0
    End Sub
    ''' <summary>
    ''' Splits a "|"-separated list of column names, trims each name and adds it as a field. The
    ''' caller's string is consumed, since it is ByRef. length receives the last item's index, not
    ''' the count: "Name | h | t" gives three fields and length 2. An empty string adds nothing and
    ''' gives 0, the same value a single name gives.
    ''' </summary>
    Public Sub SetDataGridHead(ByRef str_Renamed As String, ByRef length As Short)
        Dim Index As Short
        Dim iBase As Short
        If str_Renamed = "" Then
            length = 0
            Exit Sub
        End If
        iBase = -1
        If m_DataSource Is Nothing Then
            m_DataSource = New _DataSource
        End If
        Do While str_Renamed <> "" ' Check if list is exhausted.
            iBase = iBase + 1
            Index = InStr(str_Renamed, "|") ' Check each item in list.
            Dim strMid As String
            If Index = 0 Then ' Check if item is last in list.  
                strMid = Trim(str_Renamed)

                str_Renamed = "" ' List is exhausted.  
            Else
                strMid = Trim(Microsoft.VisualBasic.Left(str_Renamed, Index - 1))
                str_Renamed = Trim(Microsoft.VisualBasic.Right(str_Renamed, Len(str_Renamed) - Index)) ' Isolate item.  
            End If

            m_DataSource.AddField(strMid)
        Loop

        length = iBase
        m_DataSource.UpdateAfterAddField()
    End Sub

    ''' <summary>
    ''' Updates the data source and redraws the grid. SetDataGrid calls it after binding.
    ''' </summary>
    Public Sub UpdateDataGrid()
        m_DataSource.Update()

        Dim i As Short
        Dim strArray As String
        For i = 0 To DataGrid1.Columns.Count - 1
            If InStr(strArray, "--") > 0 Then
                DataGrid1.Columns(i).Visible = False
            End If
        Next i

        DataGrid1.Refresh()

    End Sub

    ''' <summary>
    ''' Appends the rows to the data source, then rebinds the grid to its table. The first column is
    ''' 105 wide and every other column 51.
    ''' </summary>
    Public Sub SetDataGrid(ByRef varData(,) As Object)
        m_DataSource.AddRecord(varData)

        DataGrid1.DataSource = m_DataSource.GetDataTable()

        Dim i As Short
        For i = 0 To DataGrid1.Columns.Count - 1
            If (i = 0) Then
                DataGrid1.Columns(0).Width = 105
            Else
                DataGrid1.Columns(i).Width = 51
            End If
        Next i

        DataGrid1.Refresh()

        Call UpdateDataGrid()
        
    End Sub
    Public Sub ClearDataGrid()
        m_DataSource.Clear()
    End Sub
    ''' <summary>
    ''' Chooses the section image by comparing m_CurSteelbarName, ignoring case, with strFileName(0)
    ''' to strFileName(10) in order; the first match wins. With no match, FileName stays empty, so
    ''' FromFile receives the folder path and raises an exception to the caller.
    ''' </summary>
    Public Sub ShowPicture(ByRef sSelectFileName As String)
        Dim FilePath As String
        Dim AppUtils As ICAOCommon.AppUtils
        Dim FileName As String
        Dim strBeamName As String
        FileName = String.Empty

        AppUtils = New ICAOCommon.AppUtils
        FilePath = AppUtils.SysAppDataPath & "Steelbars\coldsteelbar\coldbar2djpg\"
        strBeamName = m_CurSteelbarName
        If StrComp(strBeamName, strFileName(0), 1) = 0 Then
            FileName = "coldbar2da.jpg"
        ElseIf StrComp(strBeamName, strFileName(1), 1) = 0 Then
            FileName = "coldbar2dua.jpg"
        ElseIf StrComp(strBeamName, strFileName(2), 1) = 0 Then
            FileName = "coldbar2dc.jpg"
        ElseIf StrComp(strBeamName, strFileName(3), 1) = 0 Then
            FileName = "coldbar2duc.jpg"
        ElseIf StrComp(strBeamName, strFileName(4), 1) = 0 Then
            FileName = "coldbar2dinc.jpg"
        ElseIf StrComp(strBeamName, strFileName(5), 1) = 0 Then
            FileName = "coldbar2dutc.jpg"
        ElseIf StrComp(strBeamName, strFileName(6), 1) = 0 Then
            FileName = "coldbar2dz.jpg"
        ElseIf StrComp(strBeamName, strFileName(7), 1) = 0 Then
            FileName = "coldbar2dbox1.jpg"
        ElseIf StrComp(strBeamName, strFileName(8), 1) = 0 Then
            FileName = "coldbar2dbox2.jpg"
        ElseIf StrComp(strBeamName, strFileName(9), 1) = 0 Then
            FileName = "coldbar2dbox3.jpg"
        ElseIf StrComp(strBeamName, strFileName(10), 1) = 0 Then
            FileName = "coldbar2dbox4.jpg"
        End If
        FilePath = FilePath & FileName
        ' The backslashes built above are swapped for the platform's directory separator.
        Picture1.Image = System.Drawing.Image.FromFile(Filepath.Replace("\"c, IO.Path.DirectorySeparatorChar))

        AppUtils = Nothing
    End Sub

    ''' <summary>
    ''' Reads the current row. Column 0 becomes the designation on objCFSForm1.objStandard and
    ''' m_CurBeamType, and column i goes to Data(i - 1). A grid with 5 columns fills Data(0) to
    ''' Data(3). A current row must exist.
    ''' </summary>
    Public Sub GetRecDataFromGrid(ByRef Data() As Double)
        Dim colNum As Short
        Dim i As Short

        For i = 0 To DataGrid1.Columns.Count - 1
            If (i = 0) Then
                objCFSForm1.objStandard.DesignationString = DataGrid1.CurrentRow.Cells(i).Value.ToString
                m_CurBeamType = objCFSForm1.objStandard.DesignationString
            Else
                Data(i - 1) = DataGrid1.CurrentRow.Cells(i).Value
            End If
        Next
    End Sub
    Public Sub GetDataGridColCount(ByRef iCol As Short)
        iCol = DataGrid1.Columns.Count
    End Sub

    ''' <summary>
    ''' Binds txtLength to FIELD_LENGTH under the name "L", using the application's dialog
    ''' precision, and starts the field at 500.
    ''' </summary>
    Public Sub InitializeServer()
        m_cExpressionServer1 = New FendaLor.ExpressionServer
        m_cExpressionServer1.Precision = objPage.Application.DialogPrecision
        m_cExpressionServer1.AddField(Me.txtLength, FIELD_LENGTH, "L")

        m_cExpressionServer1.FieldValue(FIELD_LENGTH) = 500

        m_cExpressionServer1.Enabled = True

    End Sub

    Public Function GetFieldValue(ByRef UserID As Integer) As Double
        GetFieldValue = m_cExpressionServer1.FieldValue(UserID)
    End Function

    Public Sub SetFieldValue(ByRef UserID As Integer, ByRef Value As Double)
        m_cExpressionServer1.FieldValue(UserID) = Value
    End Sub

    Private Sub m_cExpressionServer1_CircularDependency(ByRef Field As Object, ByRef UserID As Integer) Handles m_cExpressionServer1.CircularDependency
        MsgBox(My.Resources.IDS_MB_EXPRESSION_ERROR_CIRC_DEPENDENCY, MsgBoxStyle.Information, My.Resources.IDS_MB_EXPRESSION_ERROR_TITLE)
    End Sub

    Private Sub m_cExpressionServer1_DependentFieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String) Handles m_cExpressionServer1.DependentFieldEvaluationFailed
        MsgBox(ErrorDescription, MsgBoxStyle.Information, My.Resources.IDS_MB_EXPRESSION_ERROR_TITLE)
    End Sub

    ''' <summary>
    ''' Only FIELD_LENGTH is checked, and it must lie in (0, 1000000]. 0 and 1000000.5 are rejected
    ''' with a message, while 1000000 passes. Any other field id passes.
    ''' </summary>
    Private Function IsValueOK(ByRef UserID As Integer, ByRef Value As Double) As Boolean
        IsValueOK = True
        Select Case UserID
            Case FIELD_LENGTH
                If Value <= 0 Then
                    MsgBox(My.Resources.IDS_MB_EXPRESSION_ERROR_LENGTH, MsgBoxStyle.Information, My.Resources.IDS_MB_EXPRESSION_ERROR_TITLE)
                    IsValueOK = False
                ElseIf (Value > 1000000) Then
                    MsgBox(My.Resources.IDS_EXPRESSION_ERROR_LENGTH_TOOLARGE, MsgBoxStyle.Information, My.Resources.IDS_MB_EXPRESSION_ERROR_TITLE)
                    IsValueOK = False
                End If

        End Select

    End Function

    ''' <summary>
    ''' Both passed events report through ValueOK, which is ByRef, so the server learns whether
    ''' IsValueOK accepted the value.
    ''' </summary>
    Private Sub m_cExpressionServer1_DependentFieldEvaluationPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean) Handles m_cExpressionServer1.DependentFieldEvaluationPassed
        ValueOK = IsValueOK(UserID, Value)

    End Sub

    Private Sub m_cExpressionServer1_FieldEvaluatedPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean) Handles m_cExpressionServer1.FieldEvaluatedPassed
        ValueOK = IsValueOK(UserID, Value)

    End Sub

    Private Sub m_cExpressionServer1_FieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String) Handles m_cExpressionServer1.FieldEvaluationFailed
        MsgBox(ErrorDescription, MsgBoxStyle.Information, My.Resources.IDS_MB_EXPRESSION_ERROR_TITLE)
    End Sub

    Private Sub m_cExpressionServer1_FieldFlagImplemented(ByRef Field As Object, ByRef UserID As Integer, ByRef Flag As Integer) Handles m_cExpressionServer1.FieldFlagImplemented

    End Sub
    ''' <summary>
    ''' EvaluateField sets ValueOK by way of the events above. Cancelling keeps focus in txtLength
    ''' and makes Me.Validate in OKButton_Click return False.
    ''' </summary>
    Private Sub txtLength_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtLength.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim ValueOK As Boolean

        m_cExpressionServer1.EvaluateField(FIELD_LENGTH, ValueOK, False)
        Cancel = Not ValueOK
        eventArgs.Cancel = Cancel

    End Sub
    ''' <summary>
    ''' Calls GetCurrentBeamType with objCFSForm1, reads the current row into m_DataFromGrid, and
    ''' records the selected row index from objCFSForm2's grid in beamDesigType. The grid values are
    ''' then mapped to h, t1, t2 and t3 by CFSType.
    ''' </summary>
    Sub GetCurData()
        GetCurrentBeamType(objCFSForm1)
        Call GetRecDataFromGrid(m_DataFromGrid)

        beamDesigType = CShort(objCFSForm2.DataGrid1.CurrentRow.Index)

        Dim h_Renamed As Double
        Dim t1_Renamed As Double
        Dim t2_Renamed As Double
        Dim t3_Renamed As Double
        h_Renamed = 0
        t1_Renamed = 0
        t2_Renamed = 0
        t3_Renamed = 0

        Select Case objCFSForm1.objStandard.CFSType
            ' For types 6 and 8, t3 stays 0. When m_bUnFlag is False, t1 takes the same grid value
            ' as h.
            Case 6, 8
                h_Renamed = m_DataFromGrid(0)
                If (Not m_bUnFlag) Then
                    t1_Renamed = m_DataFromGrid(0)
                    t2_Renamed = m_DataFromGrid(1)
                Else
                    t1_Renamed = m_DataFromGrid(1)
                    t2_Renamed = m_DataFromGrid(2)
                End If

            Case 1, 2, 3, 7
                h_Renamed = m_DataFromGrid(0)
                t1_Renamed = m_DataFromGrid(1)
                t2_Renamed = m_DataFromGrid(2)
                t3_Renamed = m_DataFromGrid(3)
        End Select
        
        dblCurData(1) = h_Renamed
        dblCurData(2) = t1_Renamed
        dblCurData(3) = t2_Renamed
        dblCurData(4) = t3_Renamed
    End Sub

    ''' <summary>
    ''' Because this handler is attached, the grid does not show its default error dialog, and this
    ''' message appears instead.
    ''' </summary>
    Private Sub DataGrid1_DataError(sender As System.Object, e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGrid1.DataError
        MsgBox(My.Resources.IDS_ERROR_DATAGRIDVIEW_EXCEPTION, MsgBoxStyle.Information, My.Resources.IDS_MB_EXPRESSION_ERROR_TITLE)
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' An empty edited value shows a message. CancelEdit restores the cell's previous value, and
    ''' e.Cancel keeps the cell current.
    ''' </summary>
    Private Sub DataGrid1_CellValidating(sender As System.Object, e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DataGrid1.CellValidating
        Dim tmpValue As String
        tmpValue = Me.DataGrid1.CurrentCell.GetEditedFormattedValue(e.RowIndex, _
            DataGridViewDataErrorContexts.CurrentCellChange)

        If tmpValue = "" Or IsDBNull(tmpValue) Or tmpValue = Nothing Then
            MsgBox(My.Resources.IDS_ERROR_INPUT_NOTBENULL, MsgBoxStyle.Information, My.Resources.IDS_MB_EXPRESSION_ERROR_TITLE)
            Me.DataGrid1.CancelEdit()
            e.Cancel = True
        End If

    End Sub
End Class
