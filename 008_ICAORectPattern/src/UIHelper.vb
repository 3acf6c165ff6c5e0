' Handles the dialog's OK, Cancel and Preview actions, field validation and direction arrows for
' the rectangular pattern. SetFormValues copies the form fields into CurrentPattern and raises
' bChangeMade when anything differs from OldPattern. The button handlers then push the values
' through SetPositions, DispatchPatternUpdate and the sizebox before updating the parent shape and
' page. State is shared through the module-level patterns and intInitializationType, so
' SetFormValues must run before any dispatch.
Option Explicit On
Imports DordaTra


Module UIHelper

    Public lngNumberOfPreviews As Integer
    Public bChangeMade As Boolean


    ''' <summary>
    ''' These are field identifiers passed to objForm.GetFieldValue and received as UserID by
    ''' ValidateInput.
    ''' </summary>
    Public Const FIELD_ROWS As Short = 1
    Public Const FIELD_COLS As Short = 2
    Public Const FIELD_ROW_SPACING As Short = 3
    Public Const FIELD_COL_SPACING As Short = 4
    Public Const FIELD_STAGGER As Short = 5

    Sub ClickOK()
        Dim SUtil As New ICAOCommon.SceneUtils

        Call SetFormValues()
        ' IncrementPreviewCount sets bChangeMade to True unconditionally, so the update block
        ' below runs on every OK even when SetFormValues found no difference.
        Call IncrementPreviewCount()
        ' In this block OldPattern is passed in parentheses, which makes it an expression, so a
        ' ByRef parameter in SetPositions cannot write back to it.
        If (bChangeMade = True) Then
            ' Save values in current pattern to set on OldPattern
            Call SetPositions((OldPattern))
            Call DispatchPatternUpdate()
            Call UpdateSizebox(objPattern.objParent)

        End If

        Call SaveVariables((CurrentPattern))

        ' The behaviour choice is written between SetAddonComponent and UnlinkAddonComponent.
        ' ReLinkAddonComponent comes only after the optional parent Update and the child deletion
        ' further down.
        Call GlobalUtils.SetAddonComponent(objPattern.objParent)
        Call GlobalUtils.SetVariable(PV_BEHAVIOR, objForm.cboBehavior.SelectedIndex)
        Call GlobalUtils.UnlinkAddonComponent(objPattern.objParent)

        '''if there's a change that triggers an update call it.
        If bChangeMade Then
            Call objPattern.objParent.Update
        End If


        ' If the part is inserted, unlink the part
        If (intInitializationType = 1) Then
            ' On insert, the instanced child is detached from any external link or links before
            ' SceneUtils deletes it, which leaves only the pattern parent.
            If (objPattern.objChild.ExternallyLinked Or (objPattern.objChild.Links.Count > 0)) Then
                Call objPattern.objChild.Unlink()
            End If

            ' Delete instanced part
            Call SUtil.DeleteShape(objPattern.objChild)

        End If

        Call GlobalUtils.ReLinkAddonComponent(objPattern.objParent)
        Call DeleteDirectionArrows()

        Call GlobalUtils.UpdatePage(tIronCAD.objPage)

        ' Unload form
        Call objForm.Close()

    End Sub

    ''' <summary>
    ''' An inserted pattern is removed from its parent's history. An edited one is rolled back from
    ''' SavedPattern only when bChangeMade is True; because Cancel never calls SetFormValues, that
    ''' flag reflects earlier Preview clicks. Cases 3 and 4 only delete arrows and refresh the page.
    ''' </summary>
    Sub ClickCancel()

        ' Shipped add-ons should leave variables hidden when canceling out

        If (intInitializationType = 1) Then

            ' If object has just been inserted, delete it.
            Call GlobalUtils.GetShapeHistory(objSceneUtils.GetShapeParent(objPattern.objParent)).objHistory.Shapes.Remove(objPattern.objParent)

            ' Unload Form
            Call objForm.Close()

        ElseIf (intInitializationType = 2) Then

            If (bChangeMade = True) Then
                ' Clone the saved pattern to the current one
                Call CurrentPattern.ClonePattern(SavedPattern)

                ' Save values in current pattern to set on OldPattern
                Call SetPositions((OldPattern))
                Call DispatchPatternUpdate()
                Call UpdateSizebox(objPattern.objParent)

                Call SaveVariables((CurrentPattern))
            End If

            Call GlobalUtils.SetVariable(PV_BEHAVIOR, objForm.cboBehavior.SelectedIndex)

            '''if there's a change that triggers an update call it.
            If bChangeMade Then
                Call objPattern.objParent.Update
            End If

            ' Hides Variables
            objPattern.objParent.Components(EyeShapeComponentTypes.igSizeboxComponent).Item(1).Variable(EyeSizeboxComponentVariables.igSizeboxVariableDisplay).Value = EyeSizeboxDisplayTypes.igSizeboxDisplayAll

            Call GlobalUtils.UpdatePage(tIronCAD.objPage)

            ' Unload Form
            Call objForm.Close()

        End If

        ' Delete directional arrows
        Call DeleteDirectionArrows()

        Call GlobalUtils.UpdatePage(tIronCAD.objPage)

    End Sub

    ''' <summary>
    ''' This follows the same change path as OK, but the parent is updated at once and the form
    ''' stays open. The status text goes to field 1.
    ''' </summary>
    Sub ClickPreview()

        Call SetFormValues()
        Call IncrementPreviewCount()
        If (bChangeMade = True) Then
            ' Save values in current pattern to set on OldPattern
            Call SetPositions((OldPattern))
            Call DispatchPatternUpdate()
            Call objPattern.objParent.Update
            Call GlobalUtils.UpdatePage(tIronCAD.objPage)
        End If

        Call GlobalUtils.SetDisplayText(My.Resources.IDS_SB_PREVIEW_COMPLETED, 1)

    End Sub

    Sub SetFormValues()

        ' Rows and columns are stored as read. Spacing and stagger pass through Convert_PageToCm
        ' before being compared with OldPattern below.
        CurrentPattern.intRowNum = objForm.GetFieldValue(FIELD_ROWS)
        CurrentPattern.intColNum = objForm.GetFieldValue(FIELD_COLS)
        CurrentPattern.dblRowSpc = Convert_PageToCm(objForm.GetFieldValue(FIELD_ROW_SPACING))
        CurrentPattern.dblColSpc = Convert_PageToCm(objForm.GetFieldValue(FIELD_COL_SPACING))
        CurrentPattern.dblStagger = Convert_PageToCm(objForm.GetFieldValue(FIELD_STAGGER))
        ' This value is copied from OldPattern, so in the stagger check below only dblStagger can
        ' differ.
        CurrentPattern.intStaggerRow = OldPattern.intStaggerRow
        CurrentPattern.intColDirection = GetColumnDirection()
        CurrentPattern.intRowDirection = GetRowDirection()

        If (CurrentPattern.intRowNum <> OldPattern.intRowNum) Or (CurrentPattern.intColNum <> OldPattern.intColNum) Then
            bChangeMade = True
        End If
        If (CurrentPattern.dblRowSpc <> OldPattern.dblRowSpc) Or (CurrentPattern.dblColSpc <> OldPattern.dblColSpc) Then
            bChangeMade = True
        End If
        If (CurrentPattern.dblStagger <> OldPattern.dblStagger) Or (CurrentPattern.intStaggerRow <> OldPattern.intStaggerRow) Then
            bChangeMade = True
        End If
        If (CurrentPattern.intRowDirection <> OldPattern.intRowDirection) Or (CurrentPattern.intColDirection <> OldPattern.intColDirection) Then
            bChangeMade = True
        End If
    End Sub

    Sub QueryUnload(ByRef intUnloadMode As Short)

        ' Mode 0 is handled as a Cancel. In any mode, the dialog variable is set to not visible
        ' when blnInitialized is True.
        If (intUnloadMode = 0) Then ClickCancel()

        If (blnInitialized = True) Then Call GlobalUtils.SetVariable(PV_DIALOG, DLG_NOT_VISIBLE)

    End Sub

    Function ValidateInput(ByRef UserID As Integer, ByRef Value As Double, _
     ByRef DisplayErrors As Boolean) As Boolean

        ' Validate each field. Return False if the value is invalid

        Dim Valid As Boolean = True

        ' Unknown field IDs fall through and stay valid, as does any stagger value, including zero
        ' and negatives.
        Select Case UserID
            Case FIELD_ROWS, FIELD_COLS

                Valid = RequireInteger(Value, DisplayErrors)

            Case FIELD_ROW_SPACING, FIELD_COL_SPACING

                Valid = RequirePositiveDouble(Value, DisplayErrors)

            Case FIELD_STAGGER

                Valid = True

        End Select

        Return Valid

    End Function

    Function RequireInteger(ByRef Value As Double, ByRef DisplayErrors As Boolean) As Boolean
        Dim Valid As Boolean = True

        ' Need to have values > 0 
        If (Int(Value) <> Value) Or (Value < 1) Then
            If (DisplayErrors = True) Then
                Call MessageBox.Show(My.Resources.IDS_MB_ERROR_INCORRECT_VALUE_INT_GT_ZERO, _
                                My.Resources.IDS_MB_ERROR_INCORRECT_VALUE_TITLE, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Asterisk)
            End If
            Valid = False
        End If

        Return Valid
    End Function

    Function RequirePositiveDouble(ByRef Value As Double, ByRef DisplayErrors As Boolean) As Boolean
        Dim Valid As Boolean = True

        ' Need to have values > 0 
        If (Value <= 0) Then
            If (DisplayErrors = True) Then
                Call MessageBox.Show(My.Resources.IDS_MB_ERROR_INCORRECT_VALUE_POSITIVE_NUMBER, _
                                My.Resources.IDS_MB_ERROR_INCORRECT_VALUE_TITLE, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Asterisk)
            End If
            Valid = False
        End If

        Return Valid
    End Function

    Function GetRowDirection() As Short

        ' Checked maps to 1 and unchecked to 2. An indeterminate box matches neither case, so the
        ' function returns the Short default of 0.
        Select Case objForm.chkReverseRow.CheckState
            Case CheckState.Unchecked
                Return 2
            Case CheckState.Checked
                Return 1
        End Select

    End Function

    Function GetColumnDirection() As Short

        Select Case objForm.chkReverseColumn.CheckState
            Case CheckState.Unchecked
                Return 2
            Case CheckState.Checked
                Return 1
        End Select

    End Function

    Sub UpdateDirectionArrows()

        Dim tempPattern As typPatternVariables
        If bAllowArrowDraw = True Then
            ' Set direction arrow variables
            tempPattern.intRowDirection = GetRowDirection()
            tempPattern.intColDirection = GetColumnDirection()
            ' These spacings are passed as read from the form, in page units, without
            ' Convert_PageToCm.
            tempPattern.dblRowSpc = objForm.GetFieldValue(FIELD_ROW_SPACING)
            tempPattern.dblColSpc = objForm.GetFieldValue(FIELD_COL_SPACING)

            Call DisplayDirectionArrows(tempPattern)
        End If

    End Sub

    Sub DispatchPatternUpdate()

        Dim bColDirChange As Boolean
        Dim bRowDirChange As Boolean

        ' With unchanged directions a single dispatch suffices. Otherwise two dispatches run: the
        ' first uses OldPattern's directions while CurrentPattern holds the SavedPattern values,
        ' and the second uses the form values restored from TempPattern.
        If (CurrentPattern.intRowDirection = OldPattern.intRowDirection) And (CurrentPattern.intColDirection = OldPattern.intColDirection) Then
            Call DispatchOperations(CurrentPattern.intColDirection, _
            CurrentPattern.intRowDirection, _
            False, _
            False, _
            False)
        Else
            TempPattern.ClonePattern(CurrentPattern)
            CurrentPattern.ClonePattern(SavedPattern)
            CurrentPattern.dblColSpc = SavedPattern.dblColSpc
            CurrentPattern.dblRowSpc = SavedPattern.dblRowSpc

            ' These comparisons read CurrentPattern after the clone from SavedPattern. A flag is
            ' True only for old 1 and current 2; old 2 and current 1 gives False.
            If (CurrentPattern.intColDirection = 2) And (OldPattern.intColDirection = 1) Then
                bColDirChange = True
            Else
                bColDirChange = False
            End If

            If (CurrentPattern.intRowDirection = 2) And (OldPattern.intRowDirection = 1) Then
                bRowDirChange = True
            Else
                bRowDirChange = False
            End If

            Call DispatchOperations(OldPattern.intColDirection, _
                OldPattern.intRowDirection, _
                bColDirChange, _
                bRowDirChange, _
                True)

            'set pattern back to whatever we just moved it to
            Call CurrentPattern.ClonePattern(TempPattern)

            ' Dispatch the operations with the Pattern variables from the form
            Call DispatchOperations(CurrentPattern.intColDirection, _
            CurrentPattern.intRowDirection, _
            False, _
            False, _
            True)

        End If

        ' Recording the applied directions makes the next call compare against them. Counts and
        ' spacings in OldPattern are not touched here.
        OldPattern.intColDirection = CurrentPattern.intColDirection
        OldPattern.intRowDirection = CurrentPattern.intRowDirection

    End Sub

    Function IncrementPreviewCount() As Integer
        lngNumberOfPreviews += 1
        bChangeMade = True
        Return lngNumberOfPreviews
    End Function
End Module
