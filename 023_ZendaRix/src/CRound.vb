Imports SelroRo
Imports DordaTra
Imports System.Runtime.InteropServices

''' <summary>
''' The Guid and ProgId are how COM finds this class. ClassInterfaceType.None exposes only the
''' interfaces it implements, not a generated class interface.
''' </summary>
<Guid("25B2EA02-31AB-4C91-A58B-8651AB800BEB")> _
<ClassInterface(ClassInterfaceType.None)> _
<ProgId("ZendaRix.CRound")> _
Public Class CRound
    Inherits ISMExtrude

    '/// <summary>
    '/// Class Constants
    '/// </summary>
#Region "Class Constants"

    Private Const FIELD_DIAMETER As Short = 1

#End Region

    '/// <summary>
    '/// Class Variables
    '/// </summary>
#Region "Class Variables"

    ''' <summary>
    ''' Declared WithEvents so the handlers below run for whichever CPunch is current. Each OnEdit
    ''' or OnUpdate call replaces it with a new instance.
    ''' </summary>
    Private WithEvents m_cPunch As CPunch = Nothing

#End Region


#Region "Constructor"

    Public Sub New()
        MyBase.New()

    End Sub

    Private Sub m_cPunch_GetDiagramPicture(ByRef Picture As System.Drawing.Image) Handles m_cPunch.GetDiagramPicture

        Picture = My.Resources.RESOURCE_BMP_105

    End Sub

    ''' <summary>
    ''' The profile is one closed circle centred on the origin, with radius equal to half the
    ''' diameter field. For example, a diameter of 10 gives a radius of 5.
    ''' </summary>
    Private Sub m_cPunch_UpdateGeometry(ByRef PathComponents As Object, ByRef Dimensions As CDimensionTable) Handles m_cPunch.UpdateGeometry
        '/// <summary>
        '/// Creates the profile shape result. This function is called during an Edit and Update.
        '/// </summary>

        Dim AddPath As Object
        AddPath = PathComponents.Add
        AddPath.SetStartPoint(0, 0)
        AddPath.AddEllipse(0, 0, Dimensions.GetValue(FIELD_DIAMETER, 1) / 2)
    End Sub

    Private Sub m_cPunch_ValidateField(ByRef Field As Integer, ByRef Value As Double, ByRef ExpressionServer As FendaLor.ExpressionServer, ByRef ValueOK As Boolean) Handles m_cPunch.ValidateField

        Dim sError As String = String.Empty

        ' Values start out accepted, so any field number other than the diameter passes unchecked.
        ValueOK = True
        Select Case Field

            Case FIELD_DIAMETER
                ' Zero and negative diameters are rejected, so the circle radius is always
                ' positive.
                If Value <= 0 Then
                    sError = My.Resources.RESOURCE_ERROR_DIAM_GREATER_THAN_ZERO
                    ValueOK = False
                End If
        End Select

        ' The message is shown once, after the check, and only when a field failed.
        If ValueOK = False Then
            DisplayEvaluationError(sError)
        End If

    End Sub
#End Region


#Region "Cast ISMExtrude"
    '/// <summary>
    '/// Called when this addin must update a previously constructed sheet metal feature.
    '/// </summary>
    '/// <param name="Shape">ICADShape - IronCAD shape containing the dimension group that can be edited.</param>
    '/// <returns>Integer 0 if the shape was updated properly.</returns>
    '/// <remarks></remarks>
    Public Overrides Function ISMExtrude_OnUpdate(ByRef Shape As Object) As Integer

        m_cPunch = New CPunch

        If m_cPunch.InitializeUpdate(Shape) Then
            ' The units flag is set after initialization and before Update runs.
            m_cPunch.FieldUsesPageLengthUnits(FIELD_DIAMETER) = True
            m_cPunch.Update()
        Else
            DisplayInitializationError()
            ISMExtrude_OnUpdate = 1
        End If
        ' Cleanup runs whether or not initialization succeeded.
        m_cPunch.CleanupObjects()

    End Function

    '/// <summary>
    '/// Called when this addin must initially create a sheet metal feature or edit it.
    '/// </summary>
    '/// <param name="Shape">ICADShape - IronCAD shape containing the dimension group that can be edited.</param>
    '/// <returns>Integer 0 if the shape was created properly.</returns>
    '/// <remarks></remarks>

    Public Overrides Function ISMExtrude_OnEdit(ByRef Shape As Object) As Integer

        m_cPunch = New CPunch

        If m_cPunch.InitializeEdit(Shape) Then
            ' Field units, names and descriptions are set only after InitializeEdit succeeds. On
            ' failure the error is shown and 1 is returned.
            m_cPunch.FieldUsesPageLengthUnits(FIELD_DIAMETER) = True
            m_cPunch.FieldUserName(FIELD_DIAMETER) = My.Resources.RESOURCE_DIAMETER
            m_cPunch.FieldVariableName(FIELD_DIAMETER) = My.Resources.RESOURCE_D
            m_cPunch.FieldDescription(FIELD_DIAMETER) = My.Resources.RESOURCE_DESCR_DIAM_CIRC
            ISMExtrude_OnEdit = m_cPunch.Edit()
        Else
            DisplayInitializationError()
            ISMExtrude_OnEdit = 1
        End If
        ' Cleanup runs whether or not initialization succeeded.
        m_cPunch.CleanupObjects()

    End Function

#End Region


End Class
