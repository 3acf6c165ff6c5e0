' Provides a punch that cuts a grid of rectangles for the ISMExtrude host. OnUpdate and OnEdit
' each build a fresh CPunch, mark the length fields as page length units, then run Update or Edit.
' The punch calls back through UpdateGeometry, which stores width, height and the path collection
' and then drives a CClusterEngine. Each ClusterPositionCalculated event from that engine appends
' one closed rectangle path. ValidateField checks input field by field, and both entry points
' release the engine and path references and call CleanupObjects when done.
Option Strict Off
Option Explicit On
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports SelroRo
Imports FendaLor
Imports ICAOCommon

<Guid("25B2E9D0-31AB-4C91-A58B-8651AB800BEB"), ClassInterface(ClassInterfaceType.None), ProgId("ZendaRix.CClusterRectangle")> Public Class CClusterRectangle
    Inherits ISMExtrude

    '***********************************************************************************************
    '                                                       Private Const's
    '***********************************************************************************************
    Private Const FIELD_WIDTH As Short = 1
    ''' <summary>
    ''' These indexes key every CPunch field property, the ValidateField Select Case and the
    ''' Dimensions.GetValue lookups, so renumbering one means changing all of those together.
    ''' </summary>
    Private Const FIELD_HEIGHT As Short = 2
    Private Const FIELD_ROWS As Short = 3
    Private Const FIELD_COLS As Short = 4
    Private Const FIELD_SPACING_X As Short = 5
    Private Const FIELD_SPACING_Y As Short = 6
    Private Const FIELD_INDENT As Short = 7

    '***********************************************************************************************
    '                                                       Private members
    '***********************************************************************************************

    Private WithEvents m_cPunch As CPunch

    ''' <summary>
    ''' Created anew in each UpdateGeometry and declared WithEvents so its position events reach the
    ''' handler below; setting it to Nothing after OnUpdate or OnEdit also detaches that handler.
    ''' </summary>
    Private WithEvents m_cClusterEngine As CClusterEngine
    ''' <summary>
    ''' Width and height are cached because the position handler receives only a centre point and
    ''' must size each rectangle from these.
    ''' </summary>
    Private m_dWidth As Double
    Private m_dHeight As Double
    ''' <summary>
    ''' Late-bound path collection handed in by UpdateGeometry; the position handler calls its Add,
    ''' so it must be set before Cluster runs.
    ''' </summary>
    Private m_objPathComponents As Object

    '***********************************************************************************************
    '                                              Construction and initializition
    '***********************************************************************************************
    Sub New()
        m_cPunch = Nothing
        m_objPathComponents = Nothing
    End Sub

    '***********************************************************************************************
    '                                    Implementation of the ISMExtrude interface
    '***********************************************************************************************
    Private Sub m_cClusterEngine_ClusterPositionCalculated(ByRef X As Double, ByRef Y As Double, ByRef Row As Integer, ByRef Column As Integer) Handles m_cClusterEngine.ClusterPositionCalculated
        ' Each position becomes one rectangle centred on X, Y: for X=10, Y=5, width 4 and height 2
        ' the path runs (8,6), (12,6), (12,4), (8,4) and back to (8,6).
        Dim cPath As Object
        cPath = m_objPathComponents.Add
        cPath.SetStartPoint(X - (m_dWidth / 2#), Y + (m_dHeight / 2#))
        cPath.AddLineTo(X + (m_dWidth / 2#), Y + (m_dHeight / 2#))
        cPath.AddLineTo(X + (m_dWidth / 2#), Y - (m_dHeight / 2#))
        cPath.AddLineTo(X - (m_dWidth / 2#), Y - (m_dHeight / 2#))
        ' The last segment returns to the start point so the outline is closed.
        cPath.AddLineTo(X - (m_dWidth / 2#), Y + (m_dHeight / 2#))
    End Sub


    Private Sub m_cPunch_GetDiagramPicture(ByRef Picture As System.Drawing.Image) Handles m_cPunch.GetDiagramPicture
        ' Supplies the punch's diagram image from the project resources.
        Picture = My.Resources.RESOURCE_BMP_116
    End Sub

    Private Sub m_cPunch_UpdateGeometry(ByRef PathComponents As Object, ByRef Dimensions As CDimensionTable) Handles m_cPunch.UpdateGeometry
        ' The collection is stored before the engine is built, since the position handler writes
        ' into it during Cluster.
        m_objPathComponents = PathComponents

        ' need to store all of the values
        m_dWidth = Dimensions.GetValue(1, FIELD_WIDTH)
        m_dHeight = Dimensions.GetValue(1, FIELD_HEIGHT)
        ' A new engine per geometry update means settings from an earlier call never carry over;
        ' all its properties are set before Cluster.
        m_cClusterEngine = New CClusterEngine
        m_cClusterEngine.Centered = True
        m_cClusterEngine.Rows = Dimensions.GetValue(1, FIELD_ROWS)
        m_cClusterEngine.Columns = Dimensions.GetValue(1, FIELD_COLS)
        ' Rows are spaced by the Y spacing field and columns by the X spacing field.
        m_cClusterEngine.RowSpacing = Dimensions.GetValue(1, FIELD_SPACING_Y)
        m_cClusterEngine.ColSpacing = Dimensions.GetValue(1, FIELD_SPACING_X)
        m_cClusterEngine.Indent = Dimensions.GetValue(1, FIELD_INDENT)
        ' Cluster runs the layout that raises the position events, so width, height and the path
        ' collection must already be stored at this point.
        m_cClusterEngine.Cluster()
    End Sub

    Private Sub m_cPunch_ValidateField(ByRef Field As Integer, ByRef Value As Double, ByRef ExpressionServer As ZALRIDORExpression.ExpressionServer, ByRef ValueOK As Boolean) Handles m_cPunch.ValidateField
        Dim strErrorMessage As String = String.Empty

        ' ValueOK starts true, so a field with no check below, such as spacing or indent, is
        ' accepted as entered.
        ValueOK = True

        Select Case Field
            ' The range test comes first and AndAlso short-circuits, so CShort never overflows:
            ' 40000 is reported as not whole instead of throwing. For 2.5, CShort gives 2, which
            ' differs, so it fails. Zero and negative whole values pass here and fail the next
            ' test.
            Case FIELD_ROWS, FIELD_COLS
                ' validate whole number (using CSHORT)
                If Value >= Short.MinValue AndAlso Value <= Short.MaxValue AndAlso CShort(Value) = Value Then

                    ' whole - check for 0 or less
                    If Not Value > 0 Then
                        strErrorMessage = My.Resources.RESOURCE_ERROR_GREATER_THAN_ZERO
                        ValueOK = False
                    End If
                Else
                    ' not whole
                    strErrorMessage = My.Resources.RESOURCE_ERROR_ROWS_COLUMNS_WHOLE
                    ValueOK = False
                End If

            ' Width and height must be strictly positive; zero is rejected.
            Case FIELD_WIDTH, FIELD_HEIGHT
                ' check for 0 or less
                If Not Value > 0 Then
                    strErrorMessage = My.Resources.RESOURCE_ERROR_W_AND_H_GTZ
                    ValueOK = False
                End If

            ' Spacing and indent have no check, so zero and negative values pass.
            Case FIELD_SPACING_X
            Case FIELD_SPACING_Y
            Case FIELD_INDENT
        End Select

        ' One message is shown only when a check failed, using the text chosen in the failing
        ' branch.
        If Not ValueOK Then
            Utils.DisplayEvaluationError(strErrorMessage)
        End If
    End Sub

    ''' <summary>
    ''' A failed InitializeUpdate shows the error and returns 1, as OnEdit does; otherwise 0.
    ''' </summary>
    Public Overrides Function ISMExtrude_OnUpdate(ByRef Shape As Object) As Integer
        ' Assigning the new punch to the WithEvents field is what hooks up its UpdateGeometry,
        ' ValidateField and GetDiagramPicture handlers.
        m_cPunch = New CPunch
        If m_cPunch.InitializeUpdate(Shape) Then
            ' convert to page length units
            m_cPunch.FieldUsesPageLengthUnits(FIELD_WIDTH) = True
            m_cPunch.FieldUsesPageLengthUnits(FIELD_HEIGHT) = True
            m_cPunch.FieldUsesPageLengthUnits(FIELD_SPACING_X) = True
            m_cPunch.FieldUsesPageLengthUnits(FIELD_SPACING_Y) = True
            m_cPunch.FieldUsesPageLengthUnits(FIELD_INDENT) = True

            ' update
            m_cPunch.Update()
        Else
            Utils.DisplayInitializationError()
            ISMExtrude_OnUpdate = 1
        End If
        ' Runs on success and failure alike, so no engine or path collection from this shape is
        ' held after the call.
        m_cClusterEngine = Nothing
        m_objPathComponents = Nothing
        ' CleanupObjects is called even when initialization failed.
        m_cPunch.CleanupObjects()
    End Function

    Public Overrides Function ISMExtrude_OnEdit(ByRef Shape As Object) As Integer
        m_cPunch = New CPunch
        ' Only the edit path sets user names, variable names and descriptions; OnUpdate sets none
        ' of them.
        If m_cPunch.InitializeEdit(Shape) Then
            ' convert to page length units
            m_cPunch.FieldUsesPageLengthUnits(FIELD_WIDTH) = True
            m_cPunch.FieldUsesPageLengthUnits(FIELD_HEIGHT) = True
            m_cPunch.FieldUsesPageLengthUnits(FIELD_SPACING_X) = True
            m_cPunch.FieldUsesPageLengthUnits(FIELD_SPACING_Y) = True
            m_cPunch.FieldUsesPageLengthUnits(FIELD_INDENT) = True

            ' setup the punch for edit
            ' set field user names
            m_cPunch.FieldUserName(FIELD_WIDTH) = My.Resources.RESOURCE_WIDTH
            m_cPunch.FieldUserName(FIELD_HEIGHT) = My.Resources.RESOURCE_HEIGHT
            m_cPunch.FieldUserName(FIELD_ROWS) = My.Resources.RESOURCE_ROWS
            m_cPunch.FieldUserName(FIELD_COLS) = My.Resources.RESOURCE_COLUMNS
            m_cPunch.FieldUserName(FIELD_SPACING_X) = My.Resources.RESOURCE_SPACING_X
            m_cPunch.FieldUserName(FIELD_SPACING_Y) = My.Resources.RESOURCE_SPACING_Y
            m_cPunch.FieldUserName(FIELD_INDENT) = My.Resources.RESOURCE_INDENT

            ' set field variable names
            m_cPunch.FieldVariableName(FIELD_WIDTH) = My.Resources.RESOURCE_W
            m_cPunch.FieldVariableName(FIELD_HEIGHT) = My.Resources.RESOURCE_H

            m_cPunch.FieldVariableName(FIELD_ROWS) = My.Resources.RESOURCE_R
            m_cPunch.FieldVariableName(FIELD_COLS) = My.Resources.RESOURCE_C

            m_cPunch.FieldVariableName(FIELD_SPACING_X) = My.Resources.RESOURCE_X
            m_cPunch.FieldVariableName(FIELD_SPACING_Y) = My.Resources.RESOURCE_Y
            m_cPunch.FieldVariableName(FIELD_INDENT) = My.Resources.RESOURCE_I

            ' set field descriptions
            m_cPunch.FieldDescription(FIELD_WIDTH) = My.Resources.RESOURCE_DESCR_RECT_W
            m_cPunch.FieldDescription(FIELD_HEIGHT) = My.Resources.RESOURCE_DESCR_RECT_H
            m_cPunch.FieldDescription(FIELD_ROWS) = My.Resources.RESOURCE_DESCR_ROWS
            m_cPunch.FieldDescription(FIELD_COLS) = My.Resources.RESOURCE_DESCR_COLS

            m_cPunch.FieldDescription(FIELD_SPACING_X) = My.Resources.RESOURCE_DESCR_X_SPACING
            m_cPunch.FieldDescription(FIELD_SPACING_Y) = My.Resources.RESOURCE_DESCR_Y_SPACING
            m_cPunch.FieldDescription(FIELD_INDENT) = My.Resources.RESOURCE_DESCR_INDENT

            ' edit
            ISMExtrude_OnEdit = m_cPunch.Edit
        Else
            ' initialize failed - display error
            Utils.DisplayInitializationError()
            ' 1 tells the caller that initialization failed, matching OnUpdate.
            ISMExtrude_OnEdit = 1
        End If
        m_cClusterEngine = Nothing
        m_objPathComponents = Nothing
        m_cPunch.CleanupObjects()
    End Function
End Class
