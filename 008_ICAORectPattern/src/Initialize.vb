Option Explicit On
Imports DordaTra

''' <summary>
''' The pattern tool's start: the host's objects the modules work on, the dialog and the mode it
''' opens in, and what the dialog shows when it opens.
''' </summary>
Module Initialize

    ''' <summary>
    ''' The host's application, the page the pattern is on and the page's selected shapes, taken
    ''' from the pattern shape by SetVariables.
    ''' </summary>
    Public Structure typHost
        Dim objApp As Object
        Dim objPage As Object
        Dim objSelectedItems As Object
    End Structure
    Public tIronCAD As typHost

    Public objForm As UIForm

    ''' <summary>
    ''' 1 insert (OnDragDrop), 2 edit (DblClick), 3 size-box update (Update), 4 a shape dropped on
    ''' the pattern (DroppedOn).
    ''' </summary>
    Public intInitializationType As Short

    ''' <summary>
    ''' Set once OnFormLoad has filled the dialog; until then the form closes on activation and its
    ''' fields do not notify the expression server.
    ''' </summary>
    Public blnInitialized As Boolean

    Public objSceneUtils As ICAOCommon.SceneUtils

    ''' <summary>
    ''' Clears what an earlier event left: the pattern's shapes, the dialog's state and the arrows.
    ''' </summary>
    Public Sub InitializeGlobalData()
        objSceneUtils = New ICAOCommon.SceneUtils
        objPattern = New typPattern
        blnInitialized = False
        bChangeMade = False
        lngNumberOfPreviews = 0
        bAllowArrowDraw = False
        bArrowCreated = False
        obj2DArrow = Nothing
    End Sub

    ''' <summary>
    ''' The host's objects of the pattern being worked on (objPattern.objParent).
    ''' </summary>
    Public Sub SetVariables()
        tIronCAD.objPage = objPattern.objParent.Page
        tIronCAD.objApp = tIronCAD.objPage.Application
        tIronCAD.objSelectedItems = tIronCAD.objPage.SelectedItems(EyeSelectedItemsTypes.eyeSelectedShapes)
    End Sub

    ''' <summary>
    ''' Called by the form's Load. Inserting, the pattern takes the place of the shape it was
    ''' dropped on and starts as one row and one column, spaced by the shape's size; editing, it
    ''' opens with the values the pattern keeps. Returns 1 when the dialog is filled, 2 when there is
    ''' nothing to pattern (a drop on no shape) and the form closes.
    ''' </summary>
    Public Function OnFormLoad() As Short
        Dim objMember, objSizebox As Object

        Select Case intInitializationType
            Case 1
                objPattern.objParent = objPattern.objDropShape
            Case 2
                objPattern.objParent = objPattern.objDoubleClickShape
        End Select
        Call SetVariables()
        Call objForm.InitializeExpressionServer()

        If intInitializationType = 1 Then
            ' A drop on no shape leaves the page's root, which has no place to put a pattern in.
            If objSceneUtils.GetShapeParent(objPattern.objDropShape) Is Nothing Then Return 2
            objPattern.objChild = objPattern.objDropShape
            objPattern.objParent = InsertPattern(objPattern.objChild)
        End If

        objPattern.objParentHistory = GetShapeHistory(objPattern.objParent).objHistory
        objPattern.objParentVariables = objPattern.objParent.Components(EyeShapeComponentTypes.eComponentVariables).Item(1)
        objMember = objPattern.objParentHistory.Shapes.Item(1)
        objPattern.blnChildIsIntellishape = (objMember.Type <> EyeShapeTypes.igPart)
        bAllowArrowDraw = (objMember.Type = EyeShapeTypes.eyeProfileShape)

        If intInitializationType = 1 Then
            OldPattern.intRowNum = 1
            OldPattern.intColNum = 1
            OldPattern.dblColSpc = 0
            OldPattern.dblRowSpc = 0
            If objMember.Components(EyeShapeComponentTypes.eyeSizeBox).Count > 0 Then
                objSizebox = objMember.Components(EyeShapeComponentTypes.eyeSizeBox).Item(1)
                OldPattern.dblColSpc = Convert_PageToCm(objSizebox.Variable(EyeSizeboxComponentVariables.eyeSizeboxExtentX).Value)
                OldPattern.dblRowSpc = Convert_PageToCm(objSizebox.Variable(EyeSizeboxComponentVariables.eyeSizeboxExtentY).Value)
            End If
            OldPattern.dblStagger = 0
            OldPattern.intStaggerRow = STAGGER_FIRST_ROW
            OldPattern.intColDirection = 2
            OldPattern.intRowDirection = 2
            Call SaveVariables(OldPattern)
            Call SetVariable(PV_BEHAVIOR, SB_AUTOFILL)
        End If

        Call SetOldPattern()
        Call SavedPattern.ClonePattern(OldPattern)
        Call CurrentPattern.ClonePattern(OldPattern)

        objForm.SetFieldValue(FIELD_ROWS, CDbl(OldPattern.intRowNum))
        objForm.SetFieldValue(FIELD_COLS, CDbl(OldPattern.intColNum))
        objForm.SetFieldValue(FIELD_ROW_SPACING, Convert_CmToPage(OldPattern.dblRowSpc))
        objForm.SetFieldValue(FIELD_COL_SPACING, Convert_CmToPage(OldPattern.dblColSpc))
        objForm.SetFieldValue(FIELD_STAGGER, Convert_CmToPage(OldPattern.dblStagger))
        objForm.chkReverseRow.CheckState = IIf(OldPattern.intRowDirection = 1, CheckState.Checked, CheckState.Unchecked)
        objForm.chkReverseColumn.CheckState = IIf(OldPattern.intColDirection = 1, CheckState.Checked, CheckState.Unchecked)
        objForm.cboBehavior.SelectedIndex = CInt(GetVariable(PV_BEHAVIOR))
        Call objForm.SetServerStatus(True)

        ' Size-box updates wait while the dialog is open (QueryUnload sets DLG_NOT_VISIBLE).
        Call SetVariable(PV_DIALOG, DLG_VISIBLE)

        Call GetPageUnits()
        Call DisplayUnits()

        blnInitialized = True
        Return 1
    End Function

    ''' <summary>
    ''' A new pattern shape in the shape's parent, its frame the parent's, with a size box,
    ''' variables, an operation (adding its members) and the add-on component, holding a copy of the
    ''' shape at the shape's place as its first member.
    ''' </summary>
    Private Function InsertPattern(ByRef objShape As Object) As Object
        Dim objNewPattern, objMember As Object
        Dim cPosition As New ICAOCommon.ICPosition

        objNewPattern = GetShapeHistory(objSceneUtils.GetShapeParent(objShape)).objHistory.Shapes.Add(EyeShapeTypes.EyeShapePattern)
        cPosition.Shape = objNewPattern
        cPosition.SetShapePosition()
        cPosition.SetAnchorPosition()
        objNewPattern.Components(EyeShapeComponentTypes.eyeSizeBox).Add()
        objNewPattern.Components(EyeShapeComponentTypes.eComponentVariables).Add()
        objNewPattern.Components(EyeShapeComponentTypes.eComponentSolidBoolean).Add().Variable(EyeSolidComponentVariables.eSldBoolOp).Value = EyeShapeOperationTypes.eAddShapeOp
        Call SetAddonComponent(objNewPattern)

        objMember = GetShapeHistory(objNewPattern).objHistory.InsertShape(objShape)
        cPosition = New ICAOCommon.ICPosition
        cPosition.Shape = objMember
        cPosition.GetPositionFromShape(objShape)
        cPosition.GetAnchorFromShape(objShape)
        cPosition.SetShapePosition()
        cPosition.SetAnchorPosition()

        InsertPattern = objNewPattern
    End Function

    ''' <summary>
    ''' True when the pattern no longer holds the rows x columns members its variables give (a
    ''' variable or a member was changed by hand); it is then no longer kept as a pattern.
    ''' </summary>
    Public Function CheckForPatternChange(ByRef objParent As Object) As Boolean
        Call SetOldPattern()
        CheckForPatternChange = (OldPattern.intRowNum * OldPattern.intColNum <> GetShapeHistory(objParent).objHistory.Shapes.Count)
    End Function

    ''' <summary>
    ''' A member that is a part is updated by the host when it moves; any other member (a feature)
    ''' needs its own update.
    ''' </summary>
    Public Function DoesChildShapeGetUpdated(ByRef objShape As Object) As Boolean
        DoesChildShapeGetUpdated = (objShape.Type <> EyeShapeTypes.igPart)
    End Function

    ''' <summary>
    ''' For a pattern of 2D shapes: a sketch in the pattern's parent at the first member's place,
    ''' with an arrow along the columns (X) and one along the rows (Y), each one spacing long and
    ''' pointing the way new columns and rows go (direction 1 back, 2 on).
    ''' </summary>
    Public Sub DisplayDirectionArrows(ByRef typArrows As typPatternVariables)
        Dim objPath As Object
        Dim cPosition As New ICAOCommon.ICPosition
        Dim dblX, dblY As Double

        Call DeleteDirectionArrows()

        dblX = IIf(typArrows.intColDirection = 1, -typArrows.dblColSpc, typArrows.dblColSpc)
        dblY = IIf(typArrows.intRowDirection = 1, -typArrows.dblRowSpc, typArrows.dblRowSpc)

        obj2DArrow = GetShapeHistory(objSceneUtils.GetShapeParent(objPattern.objParent)).objHistory.Shapes.Add(EyeShapeTypes.eyeProfileShape)
        cPosition.Shape = obj2DArrow
        cPosition.GetPositionFromShape(objPattern.objParentHistory.Shapes.Item(1))
        cPosition.SetShapePosition()

        ' Each arrow: the shaft from the member's place, then one barb of the head
        objPath = obj2DArrow.Components(EyeShapeComponentTypes.eyeComponentPaths).Add
        objPath.SetStartPoint(0, 0)
        objPath.AddLineTo(dblX, 0)
        objPath.AddLineTo(0.8 * dblX, 0.2 * Math.Abs(dblX))
        objPath = obj2DArrow.Components(EyeShapeComponentTypes.eyeComponentPaths).Add
        objPath.SetStartPoint(0, 0)
        objPath.AddLineTo(0, dblY)
        objPath.AddLineTo(0.2 * Math.Abs(dblY), 0.8 * dblY)

        bArrowCreated = True
    End Sub

End Module
