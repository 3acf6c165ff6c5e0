''' <summary>
''' The shape events of CHelix: the edit of a helix in the dialog (double click) and the size box
''' drag (update). Holds the helix as it was before the edit and the dialog's field identifiers.
''' </summary>
Module Edit

    ''' <summary>
    ''' The helix being edited, read from the shape before the change; CHelix clears it after each
    ''' event, the selection callback sets it again.
    ''' </summary>
    Public cEditHelix As CHelixData

    ''' <summary>
    ''' The dialog whose start position DialogUtils keeps (UIForm_FormClosed stores it).
    ''' </summary>
    Public Const DialogConstant As ICToolDialogs = ICToolDialogs.eTFHelixVctrP

    ' Expression server identifiers of the dialog's fields: the FIELD_ ids the dialog is loaded
    ' and read with, and the names the fields are referred to by in expressions.
    Public Const FORMID_ID_R1 As Integer = FIELD_RADIUS_BASE
    Public Const FORMID_ID_R2 As Integer = FIELD_RADIUS_TOP
    Public Const FORMID_ID_A As Integer = FIELD_RADIUS_ANGLE
    Public Const FORMID_ID_H As Integer = FIELD_HEIGHT_VALUE
    Public Const FORMID_ID_C As Integer = FIELD_HEIGHT_COILS
    Public Const FORMID_ID_P1 As Integer = FIELD_PITCH_INITIAL
    Public Const FORMID_ID_P2 As Integer = FIELD_PITCH_FINAL
    Public Const FORMID_ID_D As Integer = FIELD_CROSSSEC_DIM_1
    Public Const FORMID_ID_W As Integer = FIELD_CROSSSEC_DIM_2

    Public Const FORMID_STR_R1 As String = "r1"
    Public Const FORMID_STR_R2 As String = "r2"
    Public Const FORMID_STR_A As String = "a"
    Public Const FORMID_STR_H As String = "h"
    Public Const FORMID_STR_C As String = "c"
    Public Const FORMID_STR_P1 As String = "p1"
    Public Const FORMID_STR_P2 As String = "p2"
    Public Const FORMID_STR_D As String = "d"
    Public Const FORMID_STR_W As String = "w"

    ''' <summary>
    ''' Index of the constant (uniform) pitch in cboPitchType.
    ''' </summary>
    Public Const CBOPITCH_CONSTANT As Integer = CALC_P_UNIFORM

    ' Indexes of the built-in cross-sections in cboXSecTypes.
    Public Const HELIXCROSSSECTIONS_CIRCLE As Integer = CHelixData.ICHelix_CrossSections.ICCrossSection_Circular
    Public Const HELIXCROSSSECTIONS_TRIANGLE As Integer = CHelixData.ICHelix_CrossSections.ICCrossSection_Triangular
    Public Const HELIXCROSSSECTIONS_RECTANGLE As Integer = CHelixData.ICHelix_CrossSections.ICCrossSection_Square

    ''' <summary>
    ''' SizeboxBehavior: the index of cboSizeboxBehavior (CALC_SB_DEFAULT, _AUTOFILL, _AUTOSPACE).
    ''' </summary>
    Public Enum ICSizeboxHandling
        ICSizeboxHandlingDefault = CALC_SB_DEFAULT
        ICSizeboxHandlingAutofill = CALC_SB_AUTOFILL
        ICSizeboxHandlingAutospace = CALC_SB_AUTOSPACE
    End Enum

    ''' <summary>
    ''' Opens the dialog on the helix's stored settings; OK rebuilds the helix (UIHelper.ClickOK).
    ''' Updates of the shape are denied while the dialog is open.
    ''' </summary>
    Public Sub OnDblClick(ByRef cShape As Object)
        eHelixContext = ICHelix_Contexts.ICContext_Editing
        tApp.objApp = cShape.Application
        tApp.objPage = tApp.objApp.ActivePage

        cEditHelix = New CHelixData
        cEditHelix.GetDataFromHelix(cShape, tApp.objPage)
        cEditHelix.Helix = cShape

        SetUpdateDenied(cShape)

        objForm = New UIForm
        objForm.InitializeExpressionServer()
        SetTextOnControls()
        LoadFormFromData(cEditHelix)
        ShowForm()
        objForm = Nothing

        SetUpdateAllowed(cShape)
    End Sub

    ''' <summary>
    ''' A change of the helix's size box: its new extents go to Sizebox.OnSizeboxUpdate, which
    ''' rebuilds the helix by its size box behaviour. Updates are denied while it rebuilds.
    ''' </summary>
    Public Sub OnUpdate(ByRef cShape As Object)
        tApp.objApp = cShape.Application
        tApp.objPage = tApp.objApp.ActivePage

        g_objSizebox = cShape.Components(DordaTra.EyeShapeComponentTypes.ComponentSizebox).Item(1)
        g_dblNewSizeboxDims(CHelixData.ICSizeboxExtension.ICSizeboxRadius_Base) = g_objSizebox.Variable(DordaTra.EyeSizeboxComponentVariables.SizeboxDimension_X).Value
        g_dblNewSizeboxDims(CHelixData.ICSizeboxExtension.ICSizeboxHeight) = g_objSizebox.Variable(DordaTra.EyeSizeboxComponentVariables.SizeboxDimension_Y).Value
        g_dblNewSizeboxDims(CHelixData.ICSizeboxExtension.ICSizeboxRadius_Final) = g_objSizebox.Variable(DordaTra.EyeSizeboxComponentVariables.SizeboxDimension_Z).Value

        SetUpdateDenied(cShape)
        OnSizeboxUpdate(cShape)
        SetUpdateAllowed(cShape)
    End Sub

End Module
