' Shows a second-step selection form: a grid of candidate rows for the chosen part, a pop-up list
' of length values beside a button column, and a picture. Callers build the columns with
' SetDataGridHead, which creates the data source, and then load rows with SetDataGrid. SetDataGrid
' binds the table, hides columns through UpdateDataGrid and fills the pop-up through InitList.
' Picking a list entry writes its number into the current cell and stores its index in mk.
' GetRecDataFromGrid later turns the current row into a Double array, using mk, the button column
' and the shared part-type, bolt and screw state. The back and OK buttons hand control to the
' first-step form or to UIHelper.
Option Strict Off
Option Explicit On

Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' m_iBtnCol is the grid column that opens the length list, and it is -1 when SetDataGrid gets
''' none. m_Lengths holds one row of list entries per grid row and is reloaded from
''' UIHelper.GetLengths before each use. mk is the index of the last list choice, and InitList
''' resets it to 0.
''' </summary>
Friend Class MySndDlg
    Inherits System.Windows.Forms.Form
    '定义一个数据源类型
    Public m_DataSource As DataSource

    '用于存储在产品中的全部长度信息
    Private m_Lengths(,) As String
    '记录按钮所在的列
    Private m_iBtnCol As Short
    '记录按钮所在的行
    Private m_ClickRow As Short
    '返回值当为两个以上的参数时
    Private mk As Short

    Private Sub CancelButton_Renamed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelButton_Renamed.Click
        '调用取消按钮的事件过程
        Call UIHelper.ClickCancel()
    End Sub
    ''' <summary>
    ''' Only clicks in the button column open the list. Clicks in other cells leave it hidden,
    ''' because the MouseDown handler has already hidden it.
    ''' </summary>
    Private Sub DataGrid1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGrid1.CellClick
        If DataGrid1.CurrentCell.ColumnIndex = m_iBtnCol Then
            ' Rebuilds the entries for the row now current, so each row offers its own lengths.
            Call InitList()
            '返回当前单元格的显示位置，以此来确定List的显示位置
            Dim rect As Rectangle = DataGrid1.GetCellDisplayRectangle(DataGrid1.CurrentCell.ColumnIndex, DataGrid1.CurrentCell.RowIndex, False)
            ListMenu.Left = rect.Right
            ' Puts the list to the right of the cell, starting half a cell down and three cells
            ' tall. For example, a cell with Right 200, Top 50 and Height 20 gives Left 200, Top
            ' 60 and Height 60.
            ListMenu.Top = rect.Top + rect.Height / 2
            ListMenu.Width = rect.Width
            ListMenu.Height = rect.Height * 3
            ListMenu.Visible = True
            ' BringToFront keeps the list above the grid, and Focus lets the keyboard move through
            ' it at once.
            ListMenu.BringToFront()
            ListMenu.Focus()
        End If
    End Sub
    Private Sub DataGrid1_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DataGrid1.CellValidating
        Dim strNumber As String
        ' Reads the text as it is being typed, not the committed value, so an empty entry is
        ' caught before it reaches the bound table.
        strNumber = DataGrid1.CurrentCell.GetEditedFormattedValue(e.RowIndex, DataGridViewDataErrorContexts.CurrentCellChange)
        If strNumber = "" Or IsDBNull(strNumber) Or strNumber = Nothing Then
            MessageBox.Show(My.Resources.IDS_ERROR_INPUT_NOTBENULL, My.Resources.IDS_MB_EXPRESSION_ERROR_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' CancelEdit puts back the old value, and e.Cancel keeps the grid on this cell.
            DataGrid1.CancelEdit()
            e.Cancel = True
        End If
    End Sub
    Private Sub DataGrid1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.MouseDown
        ' The list is hidden on any press in the grid or scroll so it never floats beside a cell it no
        ' longer belongs to. A press comes before CellClick under Windows and Mono (Click does not).
        Me.ListMenu.Visible = False
        ' Repaints the grid so nothing of the hidden list stays drawn over the cells.
        DataGrid1.Refresh()
    End Sub
    Private Sub DataGrid1_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGrid1.DataError
        ' Handling this event stops the grid from showing its own error dialog. e.Cancel asks the
        ' grid to drop the operation that failed.
        MessageBox.Show(My.Resources.IDS_ERROR_DATAGRIDVIEW_EXCEPTION, My.Resources.IDS_MB_EXPRESSION_ERROR_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
        e.Cancel = True
    End Sub
    Private Sub DataGrid1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles DataGrid1.Scroll
        Me.ListMenu.Visible = False
        DataGrid1.Refresh()
    End Sub
    Private Sub MySndDlg_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

    End Sub
    Private Sub MySndDlg_FormClosed(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Drops the table, so the next SetDataGridHead after the form is reopened builds a new
        ' one.
        m_DataSource = Nothing
    End Sub
    Private Sub LastBtn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LastBtn.Click
        ' In edit mode a new first-step form is shown modally, and this form closes only after
        ' that form returns. In other modes the existing first-step form is shown modelessly.
        If EditMode = UIFormModes.MODE_EDIT Then
            '如果当前为编辑模式，那么只能调用编辑的第一层界面
            Me.Hide()
            ' Empties the table before leaving, so stale rows are not shown when this form is
            ' filled again.
            ClearDataGrid()
            SecLastbtnEdit = True
            GFstDlg = New MyFstDlg
            ' BoundsSpecified.Location makes SetBounds move the form to the screen origin and
            ' ignore the zero width and height.
            GFstDlg.SetBounds(0, 0, 0, 0, BoundsSpecified.Location)
            GFstDlg.ShowDialog(Me)
            Me.Close()
        Else
            Me.Hide()
            ClearDataGrid()
            GFstDlg.SetBounds(0, 0, 0, 0, BoundsSpecified.Location)
            GFstDlg.Show()
        End If
    End Sub
    Private Sub List_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ListMenu.SelectedIndexChanged
        Dim strtemp As String
        Dim Num As Double
        Dim res As Short
        ' Stores the list index for GetRecDataFromGrid, which uses it to pick the matching item
        ' from a comma-separated cell. The index counts only non-empty entries of m_Lengths.
        mk = ListMenu.SelectedIndex
        strtemp = ListMenu.SelectedItem.ToString
        Dim temp As String
        temp = Trim(strtemp)
        ' When the entry has a "(", only the text between it and the last character is kept. For
        ' example, "ab (25)" becomes "25)" after the first cut and "25" after the last character
        ' is dropped.
        res = InStr(temp, "(")
        If res > 0 Then
            temp = Strings.Right(temp, Len(temp) - res)
            temp = Trim(temp)
            temp = Strings.Left(temp, Len(temp) - 1)
            temp = Trim(temp)
        End If
        ' Option Strict Off converts the text to Double here. Text that is not a number throws at
        ' this line.
        Num = temp
        ListMenu.Visible = False
        ' Writes the chosen number into the current cell, which is still the button cell that
        ' opened the list.
        DataGrid1.CurrentCell.Value = Num
        DataGrid1.Refresh()
    End Sub
    Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
        DataGrid1.Refresh()
        '将选择的记录保存到SelOKRecord中
        SelOKRecord = DataGrid1.CurrentCellAddress.Y
        Call UIHelper.SetOkData(m_PartType, SelOKRecord)
        On Error Resume Next
        On Error GoTo 0 '恢复错误处理函数默认状态
        If Err.Number = 0 Then
            '调用OK按钮的事件过程
            UIHelper.ClickOK()
        End If
    End Sub
    ''' <summary>
    ''' Builds the table columns from one string with fields separated by "|". For example, "A | B |
    ''' C" adds the fields A, B and C and sets Length to 2, the index of the last field, not the
    ''' count.
    ''' </summary>
    Public Sub SetDataGridHead(ByRef str_Renamed As String, ByRef Length As Short)
        Dim Wz As Short
        Dim i As Short
        Dim temp As String
        ' An empty header string leaves the data source untouched and returns a Length of 0.
        If str_Renamed = "" Then
            Length = 0
            Exit Sub
        End If
        i = -1
        ' This is the only place the data source is created, so this method must run before
        ' SetDataGrid, ClearDataGrid or UpdateDataGrid.
        If m_DataSource Is Nothing Then
            m_DataSource = New DataSource()
        End If
        ' str_Renamed is ByRef and is used up piece by piece, so the caller's string is empty
        ' afterwards.
        While str_Renamed <> ""
            i = i + 1
            Wz = InStr(str_Renamed, "|")
            If Wz = 0 Then
                temp = Trim(str_Renamed)
                str_Renamed = ""
            Else
                temp = Trim(Strings.Left(str_Renamed, Wz - 1))
                ' Keeps the text after the first "|". A trailing "|" leaves an empty string, which
                ' ends the loop without adding an empty field.
                str_Renamed = Trim(Strings.Right(str_Renamed, Len(str_Renamed) - Wz))
            End If
            m_DataSource.AddField(temp)
        End While
        Length = i
        ' Called once, after every field has been added.
        m_DataSource.UpdateAfterAddField()
        DataGrid1.RowHeadersWidth = 40
    End Sub
    Public Sub UpdateDataGrid()
        Try
            m_DataSource.Update()
            Dim k As Short
            Dim strTemp, tempstr As String
            strTemp = String.Empty
            ' All visibility tests below read row 0 only, so that first row decides which columns
            ' show for the whole table. If the table has no rows, Item(0) throws and the Catch
            ' reports it.
            Dim row_x As DataGridViewRow = DataGrid1.Rows.Item(0)
            Dim ss As DataGridViewCellCollection = row_x.Cells()
            DataGrid1.CurrentCell = ss(0)
            For k = 0 To DataGrid1.Columns.Count - 1
                strTemp = DataGrid1.CurrentRow.Cells(k).Value.ToString
                ' A "--" in the first row marks a column that does not apply, so the column is
                ' hidden.
                If InStr(strTemp, "--") > 0 Then
                    If k = 0 Then
                        ' The current cell is moved off column 0 before that column is hidden, so
                        ' the current cell never sits in a hidden column.
                        DataGrid1.CurrentCell = DataGrid1.CurrentRow.Cells(k + 1)
                    End If
                    DataGrid1.Columns(k).Visible = False
                End If

                tempstr = DataGrid1.Columns(k).Name
                ' Any column whose name contains "Flag" is hidden whatever its content.
                If InStr(tempstr, "Flag") > 0 Then
                    DataGrid1.Columns(k).Visible() = False
                End If
                tempstr = DataGrid1.CurrentRow.Cells(k).Value.ToString
                ' For part type 2, a column whose first-row value holds a comma list is hidden.
                ' GetRecDataFromGrid still reads it, using mk.
                If m_PartType = 2 And InStr(tempstr, ",") > 0 Then
                    DataGrid1.Columns(k).Visible() = False
                End If
            Next k
            DataGrid1.Refresh()
            ' Refills the pop-up for the current row, which is row 0 after the steps above.
            InitList()
        Catch ex As Exception
            MessageBox.Show(String.Format(My.Resources.IDS_EXCEPT_MESSAGE, ex.Message))
        End Try
    End Sub
    Public Sub SetDataGrid(ByRef varData As Object(,), ByRef LenData(,) As String, ByRef iBtnCol As Short)
        ' Resets the button column, so a call without one (iBtnCol below 0) leaves the pop-up
        ' disabled.
        m_iBtnCol = -1
        m_PreBtnCol = 0
        Call UIHelper.GetLengths(m_Lengths)
        m_DataSource.AddRecord(varData, LenData, iBtnCol)
        ' Rebinding regenerates the grid columns from the table, so the visibility and widths
        ' below must be set after this line.
        DataGrid1.DataSource = m_DataSource.GetDataTable()
        If iBtnCol >= 0 Then
            DataGrid1.Columns(iBtnCol).Visible = True
            m_iBtnCol = iBtnCol
        End If
        ' Sets the widths: column 0 gets 35, the button column 60, and every other column 40.
        ' Because k = 0 is tested first, a button column at index 0 still gets 35.
        For k As Short = 0 To DataGrid1.Columns.Count - 1
            If k = 0 Then
                DataGrid1.Columns(0).Width = 35
            ElseIf k = iBtnCol Then
                DataGrid1.Columns(k).Width = 60
            Else
                DataGrid1.Columns(k).Width = 40
            End If

        Next k
        ' UpdateDataGrid already calls InitList, so this second call only rebuilds the same list.
        Call UpdateDataGrid()
        Call InitList()
    End Sub
    Public Sub InitList()
        Dim strtemp As String
        Dim j As Short
        ' Reloads m_Lengths on each call, so the list follows whatever UIHelper holds at that
        ' moment.
        Call UIHelper.GetLengths(m_Lengths)
        ListMenu.Items.Clear()
        mk = 0
        ListMenu.Visible = False
        j = 0
        ' Entries are taken from the row of m_Lengths that matches the current grid row, so that
        ' row index must lie within its first dimension. Empty entries are skipped and the rest
        ' are added in order.
        For i As Integer = LBound(m_Lengths, 2) To UBound(m_Lengths, 2)
            strtemp = m_Lengths(DataGrid1.CurrentRow.Index, i)
            If strtemp <> "" Then
                ListMenu.Items.Insert(j, strtemp)
                j = j + 1
            End If
        Next i
    End Sub
    Public Sub ClearDataGrid()
        m_DataSource.Clear()
    End Sub
    ''' <summary>
    ''' Fills Data(k) for each grid column k from the current row. Data must have at least as many
    ''' entries as the grid has columns. Data(2), Data(3) and Data(6) are also read as head height
    ''' and total length.
    ''' </summary>
    Public Sub GetRecDataFromGrid(ByRef Data() As Double)
        Dim temp As Short
        Dim i As Short
        Dim fNum, fNum1 As Double
        Dim VaribleNum As String
        VaribleNum = String.Empty
        Dim TempStr As String
        TempStr = String.Empty
        Dim v As Short
        Dim IsSelected As Object
        Dim IsExpreAppear As Object
        Dim flag As Boolean
        IsSelected = False
        IsExpreAppear = False
        flag = False
        Dim headflag As Short = 0
        '判断按钮列是否已经存在，如果存在，那么按钮可能是用作计算头高度（例如螺钉的计算），也可能是单独使用（如螺栓的螺纹长度）
        If m_iBtnCol > 0 Then
            VaribleNum = DataGrid1.CurrentRow.Cells(m_iBtnCol).Value.ToString
            v = InStr(VaribleNum, " ~ ")
            ' For a range such as "10 ~ 20", the lower bound 10 becomes fNum1.
            If v > 0 Then
                VaribleNum = Trim(Strings.Left(VaribleNum, v - 1))
                fNum1 = VaribleNum
            Else
                fNum1 = DataGrid1.CurrentRow.Cells(m_iBtnCol).Value
            End If
        End If
        Dim B1, b2 As Object
        Dim b As String
        Dim l As Short
        For temp = 0 To DataGrid1.Columns.Count - 1
            TempStr = DataGrid1.CurrentRow.Cells(temp).Value.ToString
            ' The text is upper-cased before the search, so any column whose text contains B, b, L
            ' or l is recorded as an expression column.
            b = UCase(TempStr)

            B1 = InStr(b, "B")
            b2 = InStr(b, "b")
            l = InStr(b, "L")
            If l = 0 Then
                l = InStr(b, "l")
            End If
            '如果该列已经进行过长度设置，那么记录其索引值
            If B1 > 0 Or b2 > 0 Or l > 0 Then
                ' Expression columns are stored from index 0 up, and the second loop checks each
                ' column against them.
                m_iColLinkWithLength(headflag) = temp
                headflag = headflag + 1
            End If
        Next temp
        Dim DstrTemp As String = String.Empty
        ' Columns are handled left to right. When Data(2), Data(3) or Data(6) is read below,
        ' entries for earlier columns already hold results from this pass and later ones still
        ' hold the caller's values.
        Dim cellValue As String = String.Empty
        For temp = 0 To DataGrid1.Columns.Count - 1
            '初始化判断是否已表达式赋值，防止一列被多设置
            IsSelected = False
            For i = LBound(m_iColLinkWithLength) To UBound(m_iColLinkWithLength)
                '如果当前列已设置了表达式，那么应调用Interpret执行
                If temp = m_iColLinkWithLength(i) Then
                    TempStr = DataGrid1.CurrentRow.Cells(temp).Value.ToString
                    ' Unlike the first loop, this search is on the original case, so a "b" or "B"
                    ' column goes to InterpretStr and other columns go to the L branch.
                    B1 = InStr(TempStr, "B")
                    b2 = InStr(TempStr, "b")
                    b = UCase(TempStr)
                    l = InStr(b, "L")
                    If l = 0 Then
                        l = InStr(b, "l")
                    End If
                    If B1 > 0 Or b2 > 0 Then
                        '如果为螺栓
                        If m_PartType = 0 Then
                            m_BoltData.m_HeadHeight = Data(2)
                            m_BoltData.m_TotlLen = Data(3)
                        ElseIf m_PartType = 1 Then
                            '对于螺钉的相关类型处理,翻沿六角头高度包含了部分螺杆长度，而110度沉头和尾部带角12.9级则不包含
                            m_ScrewData.m_HeadHeight = Data(2)
                            m_ScrewData.m_TotlLen = Data(6)
                            '防止螺杆长度多减去一个头高
                            If m_ScrewData.m_HeadType = 19 And IsExpreAppear = False Then
                                ' IsExpreAppear lets this subtraction happen once per call. For
                                ' example, with head type 19, fNum1 = 30 and Data(2) = 5, fNum1
                                ' becomes 25 and Data(6) drops by 5.
                                fNum1 = fNum1 - Data(2)
                                m_ScrewData.m_TotlLen = fNum1
                                Data(6) = Data(6) - Data(2)
                                IsExpreAppear = True
                            ElseIf m_ScrewData.m_HeadType = 20 And IsExpreAppear = False Then
                                fNum1 = fNum1 - Data(2)
                                m_ScrewData.m_TotlLen = fNum1
                                Data(6) = Data(6) - Data(2)
                                IsExpreAppear = True
                            ElseIf m_ScrewData.m_HeadType = 26 And IsExpreAppear = False Then
                                ' Head type 26 also subtracts the first chamfer length from both
                                ' fNum1 and Data(6).
                                fNum1 = fNum1 - Data(2) - m_ScrewData.m_ChamferLen1
                                m_ScrewData.m_TotlLen = fNum1
                                Data(6) = Data(6) - Data(2) - m_ScrewData.m_ChamferLen1
                                IsExpreAppear = True
                            ElseIf m_ScrewData.m_HeadType = 29 And IsExpreAppear = False Then
                                fNum1 = fNum1 - Data(2)
                                m_ScrewData.m_TotlLen = fNum1
                                Data(6) = Data(6) - Data(2)
                                IsExpreAppear = True
                            End If
                        End If
                        ' The expression text is evaluated with the possibly reduced button value
                        ' as its input.
                        fNum = InterpretStr(TempStr, fNum1)
                    ElseIf l > 0 Then
                        '如果为螺栓
                        If m_PartType = 0 Then
                            m_BoltData.m_HeadHeight = Data(2)
                            m_BoltData.m_TotlLen = Data(3)
                            '如果类型处于十字槽，并未对直径进行判断处理，表明尚未对长度进行判断处理
                            If m_BoltData.m_HeadType = 25 And flag = False Then
                                '减去头高，实现非头下长用户输入
                                fNum1 = fNum1 - Data(2)
                                m_BoltData.m_TotlLen = fNum1
                                Data(3) = Data(3) - Data(2)
                                flag = True
                            ElseIf m_BoltData.m_HeadType = 27 And flag = False Then
                                fNum1 = fNum1 - Data(2)
                                m_BoltData.m_TotlLen = fNum1
                                Data(3) = Data(3) - Data(2)
                                flag = True
                            ElseIf m_BoltData.m_HeadType = 37 And flag = False Then
                                fNum1 = fNum1 - Data(2)
                                m_BoltData.m_TotlLen = fNum1
                                Data(3) = Data(3) - Data(2)
                                flag = True
                            End If
                        ElseIf m_PartType = 1 Then
                            '对于螺钉的相关类型处理,翻沿六角头高度包含了部分螺杆长度，而110度沉头和尾部带角12.9级则不包含
                            m_ScrewData.m_HeadHeight = Data(2)
                            m_ScrewData.m_TotlLen = Data(6)
                            '防止螺杆长度多减去一个头高
                            If m_ScrewData.m_HeadType = 19 And flag = False Then
                                fNum1 = fNum1 - Data(2)
                                m_ScrewData.m_TotlLen = fNum1
                                Data(6) = Data(6) - Data(2)
                                flag = True
                            ElseIf m_ScrewData.m_HeadType = 20 And flag = False Then
                                fNum1 = fNum1 - Data(2)
                                m_ScrewData.m_TotlLen = fNum1
                                Data(6) = Data(6) - Data(2)
                                flag = True
                            ElseIf m_ScrewData.m_HeadType = 26 And flag = False Then
                                fNum1 = fNum1 - Data(2) - m_ScrewData.m_ChamferLen1
                                m_ScrewData.m_TotlLen = fNum1
                                Data(6) = Data(6) - Data(2) - m_ScrewData.m_ChamferLen1
                                flag = True
                            ElseIf m_ScrewData.m_HeadType = 29 And flag = False Then
                                fNum1 = fNum1 - Data(2)
                                m_ScrewData.m_TotlLen = fNum1
                                Data(6) = Data(6) - Data(2)
                                flag = True
                            End If
                        End If
                        ' Columns matched by L are evaluated with NewInterpretStr rather than
                        ' InterpretStr.
                        fNum = NewInterpretStr(TempStr, fNum1)
                    End If
                    Data(temp) = fNum
                    IsSelected = True
                    ' Once a column is matched, the rest of the list is skipped, so a column is
                    ' written only once.
                    Exit For
                End If
            Next i
            If IsSelected = False Then '如果不是表达式赋值，那么还是按照原来的方式进行处理
                If temp = m_iBtnCol Then '如果正好是按钮位置
                    ' The button column gets fNum1, which is the lower bound of a range minus any
                    ' head height subtracted above.
                    Data(temp) = fNum1
                Else
                    ' The tests run in order, so a cell holding both "~" and "M" takes the "~"
                    ' branch.
                    cellValue = DataGrid1.CurrentRow.Cells(temp).Value.ToString
                    If m_PartType = 4 And InStr(cellValue, ("X")) > 0 Then '正好螺美丁具带中有X需要特殊处理
                        Data(temp) = 0
                    ElseIf InStr(cellValue, "~") > 0 Then
                        Dim i2 As Short = InStr(cellValue, "~")
                        ' For a range the upper bound is kept. For example, "10 ~ 20" gives 20.
                        Data(temp) = Trim(Strings.Right(cellValue, Len(cellValue) - i2))
                    ElseIf InStr(cellValue, ("--")) > 0 Then
                        Data(temp) = 0
                    ElseIf InStr(cellValue, ("M")) > 0 Then
                        Dim i2 As Short = InStr(cellValue, ("M"))
                        ' Keeps the text after the first "M". For example, "M8" gives 8.
                        Data(temp) = Trim(Strings.Right(cellValue, Len(cellValue) - i2))
                    ElseIf m_PartType = 2 And InStr(cellValue, ",") > 0 Then
                        '处理带表达式的数组
                        If mk > 0 Then
                            Dim k1 As Short
                            For n As Short = 1 To mk
                                k1 = InStr(cellValue, ",")
                                cellValue = Trim(Strings.Right(cellValue, Len(cellValue) - k1))
                            Next n
                        End If
                        v = InStr(cellValue, ",")
                        If v = 0 Then
                            Data(temp) = Trim(cellValue)
                        Else
                            DstrTemp = Strings.Left(cellValue, v - 1)
                            DstrTemp = Trim(DstrTemp)
                            Data(temp) = DstrTemp
                        End If
                    Else
                        ' Any other cell is assigned as it is and converted to Double. Text that
                        ' is not a number throws here.
                        Data(temp) = DataGrid1.CurrentRow.Cells(temp).Value
                    End If
                End If
            End If
        Next temp
    End Sub
    ''' <summary>
    ''' Builds the image path as SysAppDataPath, then Fasteners, then the folder for iGeneralType,
    ''' then a subfolder chosen by iSubType, then Second\Images&lt;iIndex&gt;.jpg, and shows that
    ''' image. For example, type 2, subtype 1 and index 3 gives a path ending in Hex
    ''' Lock\Second\Images3.jpg.
    ''' </summary>
    Public Sub ShowPicture(ByRef iGeneralType As Integer, ByRef iSubType As Short, ByRef iIndex As Short)
        Dim PicPath As String
        Dim AppPath As New ICAOCommon.AppUtils
        Dim Path1 As String = strDirectoryName(iGeneralType)
        PicPath = AppPath.SysAppDataPath & "Fasteners\" & Path1 & "\"
        ' A general type outside 0–4, or a subtype with no case, adds no subfolder, and the image
        ' is then looked for directly under the type folder.
        Select Case iGeneralType
            Case 0
                If iSubType = 0 Then
                    PicPath = PicPath & "Hexagon Head\"
                ElseIf iSubType = 1 Then
                    PicPath = PicPath & "Others\"
                Else
                End If
            Case 1
                If iSubType = 0 Then
                    PicPath = PicPath & "Cruciform Slot\"
                ElseIf iSubType = 1 Then
                    PicPath = PicPath & "Column Head\"
                ElseIf iSubType = 2 Then
                    PicPath = PicPath & "Others\"
                ElseIf iSubType = 3 Then
                    PicPath = PicPath & "Holding\"
                Else
                End If
            Case 2
                If iSubType = 0 Then
                    PicPath = PicPath & "Hexagon\"
                ElseIf iSubType = 1 Then
                    PicPath = PicPath & "Hex Lock\"
                ElseIf iSubType = 2 Then
                    PicPath = PicPath & "Hexagon Castle\"
                ElseIf iSubType = 3 Then
                    PicPath = PicPath & "Circle\"
                ElseIf iSubType = 4 Then
                    PicPath = PicPath & "Knurling\"
                ElseIf iSubType = 5 Then
                    PicPath = PicPath & "Others\"
                Else
                End If
            Case 3
                If iSubType = 0 Then
                    PicPath = PicPath & "Circle\"
                ElseIf iSubType = 1 Then
                    PicPath = PicPath & "Spring\"
                ElseIf iSubType = 2 Then
                    PicPath = PicPath & "Abnormity\"
                ElseIf iSubType = 3 Then
                    PicPath = PicPath & "Stopping\"
                Else
                End If
            Case 4
                If iSubType = 0 Then
                    PicPath = PicPath & "Shaft End\"
                ElseIf iSubType = 1 Then
                    PicPath = PicPath & "Lock\"
                ElseIf iSubType = 2 Then
                    PicPath = PicPath & "Springiness\"
                ElseIf iSubType = 3 Then
                    PicPath = PicPath & "Others\"
                Else
                End If
        End Select

        '公共设置
        PicPath = PicPath & "Second\" & "Images" & Trim(Str(iIndex)) & ".jpg"
        ' Str puts a leading space before non-negative numbers and Trim removes it, so 3 gives
        ' "Images3.jpg". Opening throws if the file is missing, and the file stays open while the
        ' image is in use (read through a stream, which also takes the \ path under Mono).
        Picture1.Image = Image.FromStream(New System.IO.FileStream(PicPath, System.IO.FileMode.Open, System.IO.FileAccess.Read))
        AppPath = Nothing
    End Sub

End Class
