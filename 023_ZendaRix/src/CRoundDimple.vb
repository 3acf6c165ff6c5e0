Imports SelroRo
Imports DordaTra
Imports System.Runtime.InteropServices

''' <summary>
''' Each COM class needs its own Guid, distinct from the one on CRound.
''' </summary>
<Guid("25B2EA04-31AB-4C91-A58B-8651AB800BEB")> _
<ClassInterface(ClassInterfaceType.None)> _
<ProgId("ZendaRix.CRoundDimple")> _
Public Class CRoundDimple

    Inherits ISMForm

#Region " Class Constants"
    Private Const FIELD_DIAMETER As Short = 1
    Private Const FIELD_HEIGHT As Short = 2

    ''' <summary>
    ''' These are indexes into the forming shape array. Shape 1 is the extruded cut and shape 2 is
    ''' the spun profile.
    ''' </summary>
    Private Const FORMING_SHAPE_REMOVE As Short = 1
    Private Const FORMING_SHAPE_SPIN As Short = 2

#End Region

    Private WithEvents m_cForm As CForm = Nothing

    Public Sub New()
        MyBase.New()
    End Sub

#Region "Utilites"


    '/// <summary>
    '/// Update the profile of the form.
    '/// </summary>

    Private Sub UpdateProfileGeometry(ByRef FormingShapeArray As CShapeArray, ByRef FormingShape As Integer, _
                                          ByRef Dimensions As CDimensionTable, ByRef SheetThickness As Double)

        Dim dDiameter As Double
        Dim dHeight As Double
        Dim dRadiusRatio As Double


        Dim dGeneralPathComp As Object   'IGeneralPathComponent
        Dim dGeneralPathTravComp As Object
        '/// Get the dimension of this shape.

        dDiameter = Dimensions.GetValue(FIELD_DIAMETER, 1)
        dHeight = Dimensions.GetValue(1, FIELD_HEIGHT)

        '/// Compute radius ratio

        dRadiusRatio = GetEllipticalRatio(dHeight, dDiameter / 2)

        ' The shape's existing path components are removed first, so the rebuilt profile replaces
        ' the old one instead of adding to it. A FormingShape other than 1 or 2 leaves the shape
        ' emptied.
        dGeneralPathComp = RemoveGeneralPathComponents(FormingShapeArray.GetShape(FormingShape))

        Select Case FormingShape

            Case FORMING_SHAPE_REMOVE
                dGeneralPathTravComp = dGeneralPathComp.Add
                dGeneralPathTravComp.SetStartPoint(0, 0)
                ' The cut is a full circle of the dimple diameter, centred on the origin.
                dGeneralPathTravComp.AddEllipse(0, 0, dDiameter / 2)

            ' This is a closed half cross-section, with x as the radius and y as the height. For
            ' diameter 20, height 4 and thickness 1 it runs (10,0), (10,1), arc to (0,5), (0,4),
            ' arc back to (10,0). The two arcs are traced in opposite directions, so their ratios
            ' carry opposite signs.
            Case FORMING_SHAPE_SPIN
                dGeneralPathTravComp = dGeneralPathComp.Add
                dGeneralPathTravComp.SetStartPoint(dDiameter / 2, 0)
                dGeneralPathTravComp.AddLineTo(dDiameter / 2, SheetThickness)
                dGeneralPathTravComp.AddArcTo(0, dHeight + SheetThickness, -(dRadiusRatio))
                dGeneralPathTravComp.AddLineTo(0, dHeight)
                dGeneralPathTravComp.AddArcTo(dDiameter / 2, 0, dRadiusRatio)

        End Select
    End Sub

#End Region

#Region "cast CForm"

    Private Sub m_cForm_GetDiagramPicture(ByRef Picture As System.Drawing.Image) Handles m_cForm.GetDiagramPicture

        Picture = My.Resources.RESOURCE_BMP_137

    End Sub

    Private Sub m_cForm_UpdateGeometry(ByRef FormingShapeArray As CShapeArray, _
                                       ByRef Dimensions As CDimensionTable, ByRef SheetThickness As Double) Handles m_cForm.UpdateGeometry
        '/// <summary>
        ' Creates the profile shape result. This function is called during an Edit and Update.
        ' </summary>

        Dim vAnchor As Object
        Dim vX As Double
        Dim vY As Double
        Dim vZ As Double

        ' The cut shape's position is read before either profile is rebuilt, then copied onto the
        ' spun shape's anchor.
        GetShapePosition(FormingShapeArray.GetShape(FORMING_SHAPE_REMOVE), vX, vY, vZ)

        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_REMOVE, Dimensions, SheetThickness)
        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_SPIN, Dimensions, SheetThickness)

        vAnchor = GetPositionComponent(FormingShapeArray.GetShape(FORMING_SHAPE_SPIN))
        ' If no position component is found, the anchor is left unchanged.
        If vAnchor IsNot Nothing Then
            vAnchor.Variable(EyePositionAndAnchorComponentVariables.EyePositionAndAnchorComponentVariableX).Value = vX
            vAnchor.Variable(EyePositionAndAnchorComponentVariables.EyePositionAndAnchorComponentVariableY).Value = vY
            ' The spun shape sits one sheet thickness below the cut shape. For example, a cut at Z
            ' 5 with thickness 1 puts the anchor at Z 4.
            vAnchor.Variable(EyePositionAndAnchorComponentVariables.EyePositionAndAnchorComponentVariableZ).Value = vZ - SheetThickness
            vAnchor = Nothing
        End If
    End Sub

    Private Sub m_cForm_UpdateThickness(ByRef FormingShapeArray As CShapeArray, _
                                        ByRef Dimensions As CDimensionTable, ByRef SheetThickness As Double) Handles m_cForm.UpdateThickness
        '/// <summary>
        '/// Update the face and cutting plane position during an editing session or during an update.
        '/// </summary>
        Dim vAnchor As Object
        Dim vX As Double
        Dim vY As Double
        Dim vZ As Double

        ' On a thickness change the cut depth becomes the sheet thickness. Only the spun profile
        ' is rebuilt, because the cut circle does not depend on thickness. Only Z is moved.
        SetExtrudeDistance(FormingShapeArray.GetShape(FORMING_SHAPE_REMOVE), SheetThickness)

        UpdateProfileGeometry(FormingShapeArray, FORMING_SHAPE_SPIN, Dimensions, SheetThickness)

        GetShapePosition(FormingShapeArray.GetShape(FORMING_SHAPE_REMOVE), vX, vY, vZ)

        vAnchor = GetPositionComponent(FormingShapeArray.GetShape(FORMING_SHAPE_SPIN))
        If vAnchor IsNot Nothing Then
            vAnchor.Variable(EyePositionAndAnchorComponentVariables.EyePositionAndAnchorComponentVariableZ).Value = vZ - SheetThickness
            vAnchor = Nothing
        End If


    End Sub
    Private Sub m_cForm_ValidateField(ByRef Field As Integer, ByRef Value As Double, ByRef ExpressionServer As FendaLor.ExpressionServer, ByRef ValueOK As Boolean) Handles m_cForm.ValidateField
        Dim sError As String = String.Empty

        ValueOK = True
        Select Case Field


            ' Diameter and height must both be greater than zero. Other field numbers pass.
            Case FIELD_DIAMETER, FIELD_HEIGHT
                If Value <= 0 Then
                    sError = My.Resources.RESOURCE_ERROR_GREATER_THAN_ZERO
                    ValueOK = False
                End If

        End Select

        If ValueOK = False Then
            DisplayEvaluationError(sError)
        End If


    End Sub

#End Region

    ''' <summary>
    ''' This runs after every successful initialization, before Edit, Update or the thickness
    ''' update.
    ''' </summary>
    Private Sub InitializeUnits()
        m_cForm.FieldUsesPageLengthUnits(FIELD_DIAMETER) = True
        m_cForm.FieldUsesPageLengthUnits(FIELD_HEIGHT) = True

    End Sub
    '/// <summary>
    '/// Called when this addin must initially create a sheet metal feature or edit it.
    '/// </summary>
    '/// <param name="Shape">ICADShape - IronCAD shape containing the dimension group that can be edited.</param>
    '/// <returns>Integer 0 if the shape was created properly.</returns>
    '/// <remarks></remarks>
    Public Overrides Function ISMForm_OnEdit(ByRef Shape As Object) As Integer

        ' Each call gets a new CForm, and the WithEvents handlers bind to it.
        m_cForm = New CForm

        If m_cForm.InitializeEdit(Shape) Then
            InitializeUnits()
            m_cForm.FieldUserName(FIELD_DIAMETER) = My.Resources.RESOURCE_DIAMETER
            m_cForm.FieldUserName(FIELD_HEIGHT) = My.Resources.RESOURCE_HEIGHT
            m_cForm.FieldVariableName(FIELD_DIAMETER) = My.Resources.RESOURCE_D
            m_cForm.FieldVariableName(FIELD_HEIGHT) = My.Resources.RESOURCE_H
            m_cForm.FieldDescription(FIELD_DIAMETER) = My.Resources.RESOURCE_DESCR_DIMPLE_D
            m_cForm.FieldDescription(FIELD_HEIGHT) = My.Resources.RESOURCE_DESCR_DIMPLE_H

            ISMForm_OnEdit = m_cForm.Edit
            m_cForm.CleanupObjects()
        Else
            DisplayFormingInitializationError()
            m_cForm.CleanupObjects()
            Return 1
        End If

    End Function

    '/// <summary>
    '/// Called when this addin must update a previously constructed sheet metal feature.
    '/// </summary>
    '/// <param name="Shape">ICADShape - IronCAD shape containing the dimension group that can be edited.</param>
    '/// <returns>Integer 0 if the shape was updated properly.</returns>
    '/// <remarks></remarks>
    Public Overrides Function ISMForm_OnUpdate(ByRef Shape As Object) As Integer

        m_cForm = New CForm

        If m_cForm.InitializeUpdate(Shape) Then
            InitializeUnits()
            m_cForm.Update()
        Else
            DisplayFormingInitializationError()
        End If
        ' Cleanup runs on both the success and failure paths.
        m_cForm.CleanupObjects()

    End Function


    '/// <summary>
    '/// Called when a sheet metal feature had their thickness features changed.
    '/// </summary>
    '/// <param name="Shape">ICADShape - IronCAD shape containing the dimension group that can be edited.</param>
    '/// <param name="Dimensions">Dimensions of the shape.</param>
    '/// <param name="SheetThickness">Base material thickness.</param>
    '/// <returns>Integer 0 if the shape was updated properly.</returns>
    '/// <remarks></remarks>
    Public Overrides Function ISMForm_OnUpdateThickness(ByRef Shape As Object, _
                                                        ByRef Dimensions As CDimensionTable, _
                                                        ByVal SheetThickness As Double) As Integer

        m_cForm = New CForm

        ' Dimensions and thickness are passed in by the host rather than read from the shape.
        If m_cForm.InitializeUpdateThickness(Shape, Dimensions, SheetThickness) Then
            InitializeUnits()
            m_cForm.UpdateThickness_Renamed()
        Else
            DisplayFormingInitializationError()
        End If
        m_cForm.CleanupObjects()

    End Function

End Class
