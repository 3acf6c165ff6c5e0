Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    '''   The strings of My Project/Resources.resx.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("GarraVik.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property IDS_DG_BTN_CANCEL_CAPTION() As String
            Get
                Return ResourceManager.GetString("IDS_DG_BTN_CANCEL_CAPTION", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_BTN_OK_CAPTION() As String
            Get
                Return ResourceManager.GetString("IDS_DG_BTN_OK_CAPTION", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_FRAME_PARAMETERS_CAPTION() As String
            Get
                Return ResourceManager.GetString("IDS_DG_FRAME_PARAMETERS_CAPTION", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_FRAME_TYPES_CAPTION() As String
            Get
                Return ResourceManager.GetString("IDS_DG_FRAME_TYPES_CAPTION", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_LBL_DESIGNATION_CAPTION() As String
            Get
                Return ResourceManager.GetString("IDS_DG_LBL_DESIGNATION_CAPTION", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_LBL_LENGTH_CAPTION() As String
            Get
                Return ResourceManager.GetString("IDS_DG_LBL_LENGTH_CAPTION", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_LBL_NOTE_CAPTION() As String
            Get
                Return ResourceManager.GetString("IDS_DG_LBL_NOTE_CAPTION", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_OPT_ANGLES_WO_LIPS_TOOLTIP() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_ANGLES_WO_LIPS_TOOLTIP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_OPT_ANGLES_W_LIPS_TOOLTIP() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_ANGLES_W_LIPS_TOOLTIP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_OPT_BOXSECTION_TOOLTIP() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_BOXSECTION_TOOLTIP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_OPT_CSECTION_WO_LIPS_TOOLTIP() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_CSECTION_WO_LIPS_TOOLTIP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_OPT_CSECTION_W_LIPS_TOOLTIP() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_CSECTION_W_LIPS_TOOLTIP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_OPT_HATSECTION_WO_LIPS_TOOLTIP() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_HATSECTION_WO_LIPS_TOOLTIP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_OPT_ZSECTION_WO_LIPS_TOOLTIP() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_ZSECTION_WO_LIPS_TOOLTIP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_OPT_ZSECTION_W_LIPS_TOOLTIP() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_ZSECTION_W_LIPS_TOOLTIP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_WINDOW_TITLE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_WINDOW_TITLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_ERROR_DATAGRIDVIEW_EXCEPTION() As String
            Get
                Return ResourceManager.GetString("IDS_ERROR_DATAGRIDVIEW_EXCEPTION", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_ERROR_INPUT_NOTBENULL() As String
            Get
                Return ResourceManager.GetString("IDS_ERROR_INPUT_NOTBENULL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_EXCEPT_MESSAGE() As String
            Get
                Return ResourceManager.GetString("IDS_EXCEPT_MESSAGE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_EXPRESSION_ERROR_LENGTH_TOOLARGE() As String
            Get
                Return ResourceManager.GetString("IDS_EXPRESSION_ERROR_LENGTH_TOOLARGE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_BAD_STANDARD() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_BAD_STANDARD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_EXPRESSION_ERROR_CIRC_DEPENDENCY() As String
            Get
                Return ResourceManager.GetString("IDS_MB_EXPRESSION_ERROR_CIRC_DEPENDENCY", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_EXPRESSION_ERROR_LENGTH() As String
            Get
                Return ResourceManager.GetString("IDS_MB_EXPRESSION_ERROR_LENGTH", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_EXPRESSION_ERROR_TITLE() As String
            Get
                Return ResourceManager.GetString("IDS_MB_EXPRESSION_ERROR_TITLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_CHANGING_LENGTH() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CHANGING_LENGTH", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_CREATING_ANGLE_WO_LIPS() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CREATING_ANGLE_WO_LIPS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_CREATING_ANGLE_W_LIPS() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CREATING_ANGLE_W_LIPS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_CREATING_BOXSECTION() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CREATING_BOXSECTION", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_CREATING_CSECTION_WO_LIPS() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CREATING_CSECTION_WO_LIPS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_CREATING_CSECTION_W_LIPS() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CREATING_CSECTION_W_LIPS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_CREATING_HATSECTION_WO_LIPS() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CREATING_HATSECTION_WO_LIPS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_CREATING_ZSECTION_WO_LIPS() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CREATING_ZSECTION_WO_LIPS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_CREATING_ZSECTION_W_LIPS() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CREATING_ZSECTION_W_LIPS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_DESIGNATION() As String
            Get
                Return ResourceManager.GetString("IDS_SB_DESIGNATION", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_LENGTH() As String
            Get
                Return ResourceManager.GetString("IDS_SB_LENGTH", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_ANGLE_W_LIPS() As String
            Get
                Return ResourceManager.GetString("IDS_SN_ANGLE_W_LIPS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_ANLGE_WO_LIPS() As String
            Get
                Return ResourceManager.GetString("IDS_SN_ANLGE_WO_LIPS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_BOXSECTION() As String
            Get
                Return ResourceManager.GetString("IDS_SN_BOXSECTION", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_CSECTION_WO_LIPS() As String
            Get
                Return ResourceManager.GetString("IDS_SN_CSECTION_WO_LIPS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_CSECTION_W_LIPS() As String
            Get
                Return ResourceManager.GetString("IDS_SN_CSECTION_W_LIPS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_HATSECTION_WO_LIPS() As String
            Get
                Return ResourceManager.GetString("IDS_SN_HATSECTION_WO_LIPS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_ZSECTION_WO_LIPS() As String
            Get
                Return ResourceManager.GetString("IDS_SN_ZSECTION_WO_LIPS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_ZSECTION_W_LIPS() As String
            Get
                Return ResourceManager.GetString("IDS_SN_ZSECTION_W_LIPS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_TN_ATYPE() As String
            Get
                Return ResourceManager.GetString("IDS_TN_ATYPE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_TN_BTYPE() As String
            Get
                Return ResourceManager.GetString("IDS_TN_BTYPE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_TN_CTYPE() As String
            Get
                Return ResourceManager.GetString("IDS_TN_CTYPE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_TN_INCTYPE() As String
            Get
                Return ResourceManager.GetString("IDS_TN_INCTYPE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_TN_OUCTYPE() As String
            Get
                Return ResourceManager.GetString("IDS_TN_OUCTYPE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_TN_ZTYPE() As String
            Get
                Return ResourceManager.GetString("IDS_TN_ZTYPE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str140() As String
            Get
                Return ResourceManager.GetString("str140", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str141() As String
            Get
                Return ResourceManager.GetString("str141", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str142() As String
            Get
                Return ResourceManager.GetString("str142", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str143() As String
            Get
                Return ResourceManager.GetString("str143", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str144() As String
            Get
                Return ResourceManager.GetString("str144", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str145() As String
            Get
                Return ResourceManager.GetString("str145", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str146() As String
            Get
                Return ResourceManager.GetString("str146", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str147() As String
            Get
                Return ResourceManager.GetString("str147", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str148() As String
            Get
                Return ResourceManager.GetString("str148", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str149() As String
            Get
                Return ResourceManager.GetString("str149", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str150() As String
            Get
                Return ResourceManager.GetString("str150", resourceCulture)
            End Get
        End Property

    End Module

End Namespace
