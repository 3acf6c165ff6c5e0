' Provides a punch that cuts a grid of circles for the ISMExtrude host. OnUpdate or OnEdit creates
' a CPunch, marks diameter, spacing and indent as page length units, and runs Update or Edit. The
' punch's UpdateGeometry callback stores the diameter and path collection and configures a
' CClusterEngine, and each ClusterPositionCalculated event adds one circular path. ValidateField
' rejects bad diameters and bad row or column counts. Both entry points release the engine and
' paths and call CleanupObjects.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Imports FendaLor
Imports SelroRo
<Guid("25B2E9D2-31AB-4C91-A58B-8651AB800BEB"), ClassInterface(ClassInterfaceType.None), ProgId("ZendaRix.CClusterRound")> Public Class CClusterRound
    Inherits ISMExtrude

    '***********************************************************************************************
    '                                                       Private Const's
    '***********************************************************************************************
    Private Const FIELD_DIAMETER As Short = 1
    ''' <summary>
    ''' Field indexes shared by the punch field properties, validation and Dimensions.GetValue;
    ''' diameter holds index 1 here, so these numbers differ from the rectangle class's.
    ''' </summary>
    Private Const FIELD_ROWS As Short = 2
    Private Const FIELD_COLS As Short = 3
    Private Const FIELD_SPACING_X As Short = 4
    Private Const FIELD_SPACING_Y As Short = 5
    Private Const FIELD_INDENT As Short = 6

    '***********************************************************************************************
    '                                                       Private members
    '***********************************************************************************************
    Private WithEvents m_cPunch As CPunch

    ''' <summary>
    ''' Recreated per geometry update; WithEvents routes its position events to the circle handler.
    ''' </summary>
    Private WithEvents m_cClusterEngine As CClusterEngine
    ''' <summary>
    ''' Kept so each position event can size its circle.
    ''' </summary>
    Private m_dDiameter As Double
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
        ' Each position adds a circle centred on X, Y whose radius is half the diameter: a
        ' diameter of 6 at (10,5) gives a circle spanning x 7 to 13 and y 2 to 8.
        Dim cPath As Object
        cPath = m_objPathComponents.Add
        cPath.SetStartPoint(X, Y)
        cPath.AddEllipse(X, Y, m_dDiameter / 2#)
    End Sub

    Private Sub m_cPunch_GetDiagramPicture(ByRef Picture As System.Drawing.Image) Handles m_cPunch.GetDiagramPicture
        Picture = My.Resources.RESOURCE_BMP_118
    End Sub

    Private Sub m_cPunch_UpdateGeometry(ByRef PathComponents As Object, ByRef Dimensions As CDimensionTable) Handles m_cPunch.UpdateGeometry
        ' Stored before Cluster so the position handler has a collection to add paths to.
        m_objPathComponents = PathComponents

        ' store the data
        m_dDiameter = Dimensions.GetValue(1, FIELD_DIAMETER)
        ' Every property is set on a fresh engine before Cluster, so values from an earlier update
        ' do not leak in.
        m_cClusterEngine = New CClusterEngine
        m_cClusterEngine.Centered = True
        m_cClusterEngine.Rows = Dimensions.GetValue(1, FIELD_ROWS)
        m_cClusterEngine.Columns = Dimensions.GetValue(1, FIELD_COLS)
        ' Y spacing drives row spacing and X spacing drives column spacing.
        m_cClusterEngine.RowSpacing = Dimensions.GetValue(1, FIELD_SPACING_Y)
        m_cClusterEngine.ColSpacing = Dimensions.GetValue(1, FIELD_SPACING_X)
        m_cClusterEngine.Indent = Dimensions.GetValue(1, FIELD_INDENT)
        ' Cluster performs the layout that produces the position events handled above.
        m_cClusterEngine.Cluster()

    End Sub

    Private Sub m_cPunch_ValidateField(ByRef Field As Integer, ByRef Value As Double, ByRef ExpressionServer As ZALRIDORExpression.ExpressionServer, ByRef ValueOK As Boolean) Handles m_cPunch.ValidateField
        Dim strErrorMessage As String = String.Empty

        ' Fields with no case below keep ValueOK true and pass unchecked.
        ValueOK = True

        Select Case Field
            ' Range is tested before CShort and AndAlso stops there for out-of-range values, so no
            ' overflow is raised; 3.7 converts to 4, fails the equality test and is reported as
            ' not whole.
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

            ' A zero or negative diameter is rejected with its own message.
            Case FIELD_DIAMETER
                ' check for 0 or less
                If Not Value > 0 Then
                    strErrorMessage = My.Resources.RESOURCE_ERROR_DIAM_GREATER_THAN_ZERO
                    ValueOK = False
                End If

            ' Spacing and indent accept any number, including zero and negatives.
            Case FIELD_SPACING_X
            Case FIELD_SPACING_Y
            Case FIELD_INDENT

        End Select

        ' Shows the message picked by the failing branch.
        If Not ValueOK Then
            Utils.DisplayEvaluationError(strErrorMessage)
        End If
    End Sub

    ''' <summary>
    ''' A failed InitializeUpdate shows the error and returns 1, as OnEdit does; otherwise 0.
    ''' </summary>
    Public Overrides Function ISMExtrude_OnUpdate(ByRef Shape As Object) As Integer
        ' Assigning to the WithEvents field connects this punch's events to the handlers above.
        m_cPunch = New CPunch
        If m_cPunch.InitializeUpdate(Shape) Then
            ' convert to page length units
            m_cPunch.FieldUsesPageLengthUnits(FIELD_DIAMETER) = True
            m_cPunch.FieldUsesPageLengthUnits(FIELD_SPACING_X) = True
            m_cPunch.FieldUsesPageLengthUnits(FIELD_SPACING_Y) = True
            m_cPunch.FieldUsesPageLengthUnits(FIELD_INDENT) = True

            ' update
            m_cPunch.Update()

        Else
            Utils.DisplayInitializationError()
            ISMExtrude_OnUpdate = 1
        End If
        ' Cleanup runs whichever branch was taken, so no engine or path collection is held after
        ' the call returns.
        m_cClusterEngine = Nothing
        m_objPathComponents = Nothing
        m_cPunch.CleanupObjects()
    End Function

    Public Overrides Function ISMExtrude_OnEdit(ByRef Shape As Object) As Integer
        m_cPunch = New CPunch
        ' Labels, variable names and descriptions are set only on the edit path.
        If m_cPunch.InitializeEdit(Shape) Then

            ' convert to page length units
            m_cPunch.FieldUsesPageLengthUnits(FIELD_DIAMETER) = True
            m_cPunch.FieldUsesPageLengthUnits(FIELD_SPACING_X) = True
            m_cPunch.FieldUsesPageLengthUnits(FIELD_SPACING_Y) = True
            m_cPunch.FieldUsesPageLengthUnits(FIELD_INDENT) = True

            ' setup the punch for edit
            ' set field user names
            m_cPunch.FieldUserName(FIELD_DIAMETER) = My.Resources.RESOURCE_DIAMETER
            m_cPunch.FieldUserName(FIELD_ROWS) = My.Resources.RESOURCE_ROWS
            m_cPunch.FieldUserName(FIELD_COLS) = My.Resources.RESOURCE_COLUMNS
            m_cPunch.FieldUserName(FIELD_SPACING_X) = My.Resources.RESOURCE_SPACING_X
            m_cPunch.FieldUserName(FIELD_SPACING_Y) = My.Resources.RESOURCE_SPACING_Y
            m_cPunch.FieldUserName(FIELD_INDENT) = My.Resources.RESOURCE_INDENT

            ' set field variable names
            m_cPunch.FieldVariableName(FIELD_DIAMETER) = My.Resources.RESOURCE_D
            m_cPunch.FieldVariableName(FIELD_ROWS) = My.Resources.RESOURCE_R
            m_cPunch.FieldVariableName(FIELD_COLS) = My.Resources.RESOURCE_C
            m_cPunch.FieldVariableName(FIELD_SPACING_X) = My.Resources.RESOURCE_X
            m_cPunch.FieldVariableName(FIELD_SPACING_Y) = My.Resources.RESOURCE_Y
            m_cPunch.FieldVariableName(FIELD_INDENT) = My.Resources.RESOURCE_I

            ' set field descriptions
            m_cPunch.FieldDescription(FIELD_DIAMETER) = My.Resources.RESOURCE_DESCR_DIAM_CIRC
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
            ' 1 signals that initialization failed, as in OnUpdate.
            ISMExtrude_OnEdit = 1
        End If
        m_cClusterEngine = Nothing
        m_objPathComponents = Nothing
        m_cPunch.CleanupObjects()
    End Function

End Class
