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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("AlleTra.Resources", GetType(Resources).Assembly)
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

        Friend ReadOnly Property IDS_DB_LBL_NOMINALSIZE_CAPTION() As String
            Get
                Return ResourceManager.GetString("IDS_DB_LBL_NOMINALSIZE_CAPTION", resourceCulture)
            End Get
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

        Friend ReadOnly Property IDS_DG_CBO_DESIGNATION_STATUSBAR() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CBO_DESIGNATION_STATUSBAR", resourceCulture)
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

        Friend ReadOnly Property IDS_DG_LBL_NOMINALDIAMETER_CAPTION() As String
            Get
                Return ResourceManager.GetString("IDS_DG_LBL_NOMINALDIAMETER_CAPTION", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_LBL_NOTE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_LBL_NOTE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_OPT_ANGLES_TOOLTIP() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_ANGLES_TOOLTIP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_OPT_CHANNELS_AMERICAN_CAPTION() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_CHANNELS_AMERICAN_CAPTION", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_OPT_CHANNELS_MISC_CAPTION() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_CHANNELS_MISC_CAPTION", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_OPT_CHANNELS_TOOLTIP() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_CHANNELS_TOOLTIP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_OPT_COMBOANGLECHANNELLONG_TOOLTIP() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_COMBOANGLECHANNELLONG_TOOLTIP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_OPT_COMBOANGLECHANNELSHORT_TOOLTIP() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_COMBOANGLECHANNELSHORT_TOOLTIP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_OPT_COMBOSSHAPES_TOOLTIP() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_COMBOSSHAPES_TOOLTIP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_OPT_COMBOTWOCHANNELS_TOOLTIP() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_COMBOTWOCHANNELS_TOOLTIP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_OPT_COMBOWSHAPES_TOOLTIP() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_COMBOWSHAPES_TOOLTIP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_OPT_DOUBLEANGLESLONG_TOOLTIP() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_DOUBLEANGLESLONG_TOOLTIP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_OPT_DOUBLEANLGESEQUAL_TOOLTIP() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_DOUBLEANLGESEQUAL_TOOLTIP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_OPT_DOUBLEANLGESSHORT_TOOLTIP() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_DOUBLEANLGESSHORT_TOOLTIP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_OPT_HPSHAPES_TOOLTIP() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_HPSHAPES_TOOLTIP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_OPT_PIPE_DOUBLEEXTRA_CAPTION() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_PIPE_DOUBLEEXTRA_CAPTION", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_OPT_PIPE_DOUBLE_CAPTION() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_PIPE_DOUBLE_CAPTION", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_OPT_PIPE_STANDARD_CAPTION() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_PIPE_STANDARD_CAPTION", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_OPT_PIPE_TOOLTIP() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_PIPE_TOOLTIP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_OPT_RECTANGULARTUBING_TOOLTIP() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_RECTANGULARTUBING_TOOLTIP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_OPT_SQUARETUBING_TOOLTIP() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_SQUARETUBING_TOOLTIP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_OPT_SSHAPES_TOOLTIP() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_SSHAPES_TOOLTIP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_OPT_STEES_TOOLTIP() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_STEES_TOOLTIP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_OPT_WMSHAPES_MSHAPES_CAPTION() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_WMSHAPES_MSHAPES_CAPTION", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_OPT_WMSHAPES_TOOLTIP() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_WMSHAPES_TOOLTIP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_OPT_WMSHAPES_WSHAPES_CAPTION() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_WMSHAPES_WSHAPES_CAPTION", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_OPT_WMTEES_MSHAPES_CAPTION() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_WMTEES_MSHAPES_CAPTION", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_OPT_WMTEES_TOOLTIP() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_WMTEES_TOOLTIP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_OPT_WMTEES_WSHAPES_CAPTION() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_WMTEES_WSHAPES_CAPTION", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_TXT_LENGTH_STATUSBAR() As String
            Get
                Return ResourceManager.GetString("IDS_DG_TXT_LENGTH_STATUSBAR", resourceCulture)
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

        Friend ReadOnly Property IDS_SB_CREATING_ANGLE() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CREATING_ANGLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_CREATING_CHANNEL() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CREATING_CHANNEL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_CREATING_COMBOCHANNELANGLELONG() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CREATING_COMBOCHANNELANGLELONG", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_CREATING_COMBOCHANNELANGLESHORT() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CREATING_COMBOCHANNELANGLESHORT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_CREATING_COMBOSSHAPE() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CREATING_COMBOSSHAPE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_CREATING_COMBOTWOCHANNELS() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CREATING_COMBOTWOCHANNELS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_CREATING_COMBOWSHAPE() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CREATING_COMBOWSHAPE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_CREATING_DOUBLEANGLELONG() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CREATING_DOUBLEANGLELONG", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_CREATING_DOUBLEANGLESHORT() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CREATING_DOUBLEANGLESHORT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_CREATING_DOUBLEANLEEQUAL() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CREATING_DOUBLEANLEEQUAL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_CREATING_HPSHAPE() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CREATING_HPSHAPE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_CREATING_MSHAPE() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CREATING_MSHAPE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_CREATING_MTEE() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CREATING_MTEE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_CREATING_PIPE() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CREATING_PIPE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_CREATING_RECTANGULARTUBING() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CREATING_RECTANGULARTUBING", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_CREATING_SQUARETUBING() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CREATING_SQUARETUBING", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_CREATING_SSHAPE() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CREATING_SSHAPE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_CREATING_STEE() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CREATING_STEE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_CREATING_WSHAPE() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CREATING_WSHAPE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_CREATING_WTEE() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CREATING_WTEE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_ANGLE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_ANGLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_CHANNEL() As String
            Get
                Return ResourceManager.GetString("IDS_SN_CHANNEL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_HPSHAPE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_HPSHAPE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_MSHAPE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_MSHAPE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_MTEE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_MTEE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_PART_PIPE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_PART_PIPE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_PART_RECTTUBING() As String
            Get
                Return ResourceManager.GetString("IDS_SN_PART_RECTTUBING", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_PART_SQUARETUBING() As String
            Get
                Return ResourceManager.GetString("IDS_SN_PART_SQUARETUBING", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_PIPE_DOUBLE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_PIPE_DOUBLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_PIPE_DOUBLEEXTRA() As String
            Get
                Return ResourceManager.GetString("IDS_SN_PIPE_DOUBLEEXTRA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_PIPE_STANDARD() As String
            Get
                Return ResourceManager.GetString("IDS_SN_PIPE_STANDARD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_RECTTUBING() As String
            Get
                Return ResourceManager.GetString("IDS_SN_RECTTUBING", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_SQUARETUBING() As String
            Get
                Return ResourceManager.GetString("IDS_SN_SQUARETUBING", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_SSHAPE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_SSHAPE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_STEE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_STEE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_WSHAPE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_WSHAPE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_WTEE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_WTEE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_TN_ATYPE() As String
            Get
                Return ResourceManager.GetString("IDS_TN_ATYPE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_TN_CTYPE() As String
            Get
                Return ResourceManager.GetString("IDS_TN_CTYPE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_TN_STHTYPE() As String
            Get
                Return ResourceManager.GetString("IDS_TN_STHTYPE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_TN_STYPE() As String
            Get
                Return ResourceManager.GetString("IDS_TN_STYPE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str182() As String
            Get
                Return ResourceManager.GetString("str182", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str183() As String
            Get
                Return ResourceManager.GetString("str183", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str184() As String
            Get
                Return ResourceManager.GetString("str184", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str185() As String
            Get
                Return ResourceManager.GetString("str185", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str186() As String
            Get
                Return ResourceManager.GetString("str186", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property str187() As String
            Get
                Return ResourceManager.GetString("str187", resourceCulture)
            End Get
        End Property

    End Module

End Namespace
