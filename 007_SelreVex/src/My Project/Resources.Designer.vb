Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    '''   The strings and diagram pictures of My Project/Resources.resx.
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SelreVex.Resources", GetType(Resources).Assembly)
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

        Friend ReadOnly Property IDS_DG_BTN_CANCEL() As String
            Get
                Return ResourceManager.GetString("IDS_DG_BTN_CANCEL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_BTN_OK() As String
            Get
                Return ResourceManager.GetString("IDS_DG_BTN_OK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_CBO_CROSS_SECTION_CIRCULAR() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CBO_CROSS_SECTION_CIRCULAR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_CBO_CROSS_SECTION_CUSTOM() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CBO_CROSS_SECTION_CUSTOM", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_CBO_CROSS_SECTION_RECTANGULAR() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CBO_CROSS_SECTION_RECTANGULAR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_CBO_CROSS_SECTION_TRIANGULAR() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CBO_CROSS_SECTION_TRIANGULAR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_CBO_PITCH_UNIFORM() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CBO_PITCH_UNIFORM", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_CBO_PITCH_VARIABLE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CBO_PITCH_VARIABLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_CBO_RADIUS_MEASURED_TO_CENTER() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CBO_RADIUS_MEASURED_TO_CENTER", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_CBO_RADIUS_MEASURED_TO_INSIDE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CBO_RADIUS_MEASURED_TO_INSIDE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_CBO_RADIUS_MEASURED_TO_OUTSIDE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CBO_RADIUS_MEASURED_TO_OUTSIDE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_CBO_RADIUS_TYPE_UNIFORM() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CBO_RADIUS_TYPE_UNIFORM", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_CBO_RADIUS_TYPE_VARIABLE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CBO_RADIUS_TYPE_VARIABLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_CBO_SIZEBOX_HANDLING_AUTO_FILL() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CBO_SIZEBOX_HANDLING_AUTO_FILL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_CBO_SIZEBOX_HANDLING_AUTO_SPACE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CBO_SIZEBOX_HANDLING_AUTO_SPACE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_CBO_SIZEBOX_HANDLING_NONE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CBO_SIZEBOX_HANDLING_NONE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_CHK_FIT_CROSS_SECTION_TO_SIDE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CHK_FIT_CROSS_SECTION_TO_SIDE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_CHK_REMOVE_MATERIAL() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CHK_REMOVE_MATERIAL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_CHK_RESET_ANCHOR() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CHK_RESET_ANCHOR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_CHK_REVERSE_HELIX_DIRCTION() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CHK_REVERSE_HELIX_DIRCTION", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_FRAME_CROSS_SECTION() As String
            Get
                Return ResourceManager.GetString("IDS_DG_FRAME_CROSS_SECTION", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_FRAME_HEIGHT() As String
            Get
                Return ResourceManager.GetString("IDS_DG_FRAME_HEIGHT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_FRAME_PITCH() As String
            Get
                Return ResourceManager.GetString("IDS_DG_FRAME_PITCH", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_FRAME_PITCH_TYPE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_FRAME_PITCH_TYPE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_FRAME_PROPERTIES() As String
            Get
                Return ResourceManager.GetString("IDS_DG_FRAME_PROPERTIES", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_FRAME_RADIUS() As String
            Get
                Return ResourceManager.GetString("IDS_DG_FRAME_RADIUS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_FRAME_RADIUS_MEASURED_TO() As String
            Get
                Return ResourceManager.GetString("IDS_DG_FRAME_RADIUS_MEASURED_TO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_FRAME_RADIUS_TYPE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_FRAME_RADIUS_TYPE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_FRAME_SIZEBOX_HANDLING() As String
            Get
                Return ResourceManager.GetString("IDS_DG_FRAME_SIZEBOX_HANDLING", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_FRAME_VARIABLE_RADIUS() As String
            Get
                Return ResourceManager.GetString("IDS_DG_FRAME_VARIABLE_RADIUS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_LBL_BASE_RADIUS() As String
            Get
                Return ResourceManager.GetString("IDS_DG_LBL_BASE_RADIUS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_LBL_CROSS_SECTION_DIAMETER() As String
            Get
                Return ResourceManager.GetString("IDS_DG_LBL_CROSS_SECTION_DIAMETER", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_LBL_CROSS_SECTION_LENGTH() As String
            Get
                Return ResourceManager.GetString("IDS_DG_LBL_CROSS_SECTION_LENGTH", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_LBL_CROSS_SECTION_WIDTH() As String
            Get
                Return ResourceManager.GetString("IDS_DG_LBL_CROSS_SECTION_WIDTH", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_LBL_FINAL_PITCH() As String
            Get
                Return ResourceManager.GetString("IDS_DG_LBL_FINAL_PITCH", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_LBL_INITIAL_PITCH() As String
            Get
                Return ResourceManager.GetString("IDS_DG_LBL_INITIAL_PITCH", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_OPT_BY_ANGLE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_BY_ANGLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_OPT_BY_COILS() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_BY_COILS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_OPT_BY_VALUE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_BY_VALUE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_OPT_TOP_RADIUS() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_TOP_RADIUS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_SELECTION_MESSAGE_1() As String
            Get
                Return ResourceManager.GetString("IDS_DG_SELECTION_MESSAGE_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_SELECTION_MESSAGE_2() As String
            Get
                Return ResourceManager.GetString("IDS_DG_SELECTION_MESSAGE_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_SELECTION_MESSAGE_3() As String
            Get
                Return ResourceManager.GetString("IDS_DG_SELECTION_MESSAGE_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_SELECTION_TITLE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_SELECTION_TITLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_STATUS_TITLE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_STATUS_TITLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_WINDOW_TITLE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_WINDOW_TITLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_FIELD_EVALUATION_FAILED_CIRC_DEPENDENCY() As String
            Get
                Return ResourceManager.GetString("IDS_MB_FIELD_EVALUATION_FAILED_CIRC_DEPENDENCY", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_FIELD_EVALUATION_FAILED_DISABLED_FIELDS() As String
            Get
                Return ResourceManager.GetString("IDS_MB_FIELD_EVALUATION_FAILED_DISABLED_FIELDS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_FIELD_EVALUATION_FAILED_TITLE() As String
            Get
                Return ResourceManager.GetString("IDS_MB_FIELD_EVALUATION_FAILED_TITLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_INVALID_CROSS_SECTION_NOT_CLOSED() As String
            Get
                Return ResourceManager.GetString("IDS_MB_INVALID_CROSS_SECTION_NOT_CLOSED", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_INVALID_CROSS_SECTION_NO_GEOMETRY() As String
            Get
                Return ResourceManager.GetString("IDS_MB_INVALID_CROSS_SECTION_NO_GEOMETRY", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_INVALID_CROSS_SECTION_TITLE() As String
            Get
                Return ResourceManager.GetString("IDS_MB_INVALID_CROSS_SECTION_TITLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_INVALID_INPUT_BOTH_NOT_EQUAL_ZERO() As String
            Get
                Return ResourceManager.GetString("IDS_MB_INVALID_INPUT_BOTH_NOT_EQUAL_ZERO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_INVALID_INPUT_GT_ZERO_LT_180() As String
            Get
                Return ResourceManager.GetString("IDS_MB_INVALID_INPUT_GT_ZERO_LT_180", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_INVALID_INPUT_TITLE() As String
            Get
                Return ResourceManager.GetString("IDS_MB_INVALID_INPUT_TITLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_INVALID_INPUT_VALUE_ENTERED() As String
            Get
                Return ResourceManager.GetString("IDS_MB_INVALID_INPUT_VALUE_ENTERED", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_INVALID_INPUT_VALUE_GTE_ZERO() As String
            Get
                Return ResourceManager.GetString("IDS_MB_INVALID_INPUT_VALUE_GTE_ZERO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_INVALID_INPUT_VALUE_GT_ZERO() As String
            Get
                Return ResourceManager.GetString("IDS_MB_INVALID_INPUT_VALUE_GT_ZERO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_INVALID_INPUT_VALUE_GT_ZERO_PITCH() As String
            Get
                Return ResourceManager.GetString("IDS_MB_INVALID_INPUT_VALUE_GT_ZERO_PITCH", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_INVALID_INPUT_VALUE_NOT_EQUAL_ZERO() As String
            Get
                Return ResourceManager.GetString("IDS_MB_INVALID_INPUT_VALUE_NOT_EQUAL_ZERO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_RELATION_ERROR_1() As String
            Get
                Return ResourceManager.GetString("IDS_MB_RELATION_ERROR_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_RELATION_ERROR_2() As String
            Get
                Return ResourceManager.GetString("IDS_MB_RELATION_ERROR_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_RELATION_ERROR_3() As String
            Get
                Return ResourceManager.GetString("IDS_MB_RELATION_ERROR_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_RELATION_ERROR_4() As String
            Get
                Return ResourceManager.GetString("IDS_MB_RELATION_ERROR_4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_RELATION_ERROR_TITLE() As String
            Get
                Return ResourceManager.GetString("IDS_MB_RELATION_ERROR_TITLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_SIZEBOX_HANDLING_OVERLAP_1() As String
            Get
                Return ResourceManager.GetString("IDS_MB_SIZEBOX_HANDLING_OVERLAP_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_SIZEBOX_HANDLING_OVERLAP_2() As String
            Get
                Return ResourceManager.GetString("IDS_MB_SIZEBOX_HANDLING_OVERLAP_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_SIZEBOX_HANDLING_OVERLAP_3() As String
            Get
                Return ResourceManager.GetString("IDS_MB_SIZEBOX_HANDLING_OVERLAP_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_SIZEBOX_HANDLING_OVERLAP_4() As String
            Get
                Return ResourceManager.GetString("IDS_MB_SIZEBOX_HANDLING_OVERLAP_4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_SIZEBOX_HANDLING_TITLE() As String
            Get
                Return ResourceManager.GetString("IDS_MB_SIZEBOX_HANDLING_TITLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_ANGLE_OF_SIDES() As String
            Get
                Return ResourceManager.GetString("IDS_SB_ANGLE_OF_SIDES", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_BASE_RADIUS() As String
            Get
                Return ResourceManager.GetString("IDS_SB_BASE_RADIUS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_DIAMETER_OF_CIRCLE() As String
            Get
                Return ResourceManager.GetString("IDS_SB_DIAMETER_OF_CIRCLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_FACETTING() As String
            Get
                Return ResourceManager.GetString("IDS_SB_FACETTING", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_FINAL_PITCH() As String
            Get
                Return ResourceManager.GetString("IDS_SB_FINAL_PITCH", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_HEIGHT_OF_COIL() As String
            Get
                Return ResourceManager.GetString("IDS_SB_HEIGHT_OF_COIL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_INITIAL_PITCH() As String
            Get
                Return ResourceManager.GetString("IDS_SB_INITIAL_PITCH", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_LENGTH_OF_SQUARE_SIDE() As String
            Get
                Return ResourceManager.GetString("IDS_SB_LENGTH_OF_SQUARE_SIDE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_LENGTH_OF_TRIANGLE_SIDE() As String
            Get
                Return ResourceManager.GetString("IDS_SB_LENGTH_OF_TRIANGLE_SIDE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_NUMBER_OF_REVOLUTIONS() As String
            Get
                Return ResourceManager.GetString("IDS_SB_NUMBER_OF_REVOLUTIONS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_PERCENT_COMPLETE_ADDING_PROFILES() As String
            Get
                Return ResourceManager.GetString("IDS_SB_PERCENT_COMPLETE_ADDING_PROFILES", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_PERCENT_COMPLETE_CROSS_SECTION() As String
            Get
                Return ResourceManager.GetString("IDS_SB_PERCENT_COMPLETE_CROSS_SECTION", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_PERCENT_COMPLETE_POSITIONING_PROFILES() As String
            Get
                Return ResourceManager.GetString("IDS_SB_PERCENT_COMPLETE_POSITIONING_PROFILES", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_PERCENT_COMPLETE_REMOVING_PROFILES() As String
            Get
                Return ResourceManager.GetString("IDS_SB_PERCENT_COMPLETE_REMOVING_PROFILES", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_TOP_RADIUS() As String
            Get
                Return ResourceManager.GetString("IDS_SB_TOP_RADIUS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_UPDATING_HELIX() As String
            Get
                Return ResourceManager.GetString("IDS_SB_UPDATING_HELIX", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_WIDTH_OF_SQUARE_SIDE() As String
            Get
                Return ResourceManager.GetString("IDS_SB_WIDTH_OF_SQUARE_SIDE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_WIDTH_OF_TRIANGLE_SIDE() As String
            Get
                Return ResourceManager.GetString("IDS_SB_WIDTH_OF_TRIANGLE_SIDE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IMG_CIR_BACKWARD() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("IMG_CIR_BACKWARD", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property IMG_CIR_FORWARD() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("IMG_CIR_FORWARD", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property IMG_CUST_BACKWARD_FIT() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("IMG_CUST_BACKWARD_FIT", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property IMG_CUST_BACKWARD_NOTFIT() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("IMG_CUST_BACKWARD_NOTFIT", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property IMG_CUST_FORWARD_FIT() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("IMG_CUST_FORWARD_FIT", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property IMG_CUST_FORWARD_NOTFIT() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("IMG_CUST_FORWARD_NOTFIT", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property IMG_RECT_BACKWARD_FIT() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("IMG_RECT_BACKWARD_FIT", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property IMG_RECT_BACKWARD_NOTFIT() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("IMG_RECT_BACKWARD_NOTFIT", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property IMG_RECT_FORWARD_FIT() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("IMG_RECT_FORWARD_FIT", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property IMG_RECT_FORWARD_NOTFIT() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("IMG_RECT_FORWARD_NOTFIT", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property IMG_TRI_BACKWARD_FIT() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("IMG_TRI_BACKWARD_FIT", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property IMG_TRI_BACKWARD_NOTFIT() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("IMG_TRI_BACKWARD_NOTFIT", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property IMG_TRI_FORWARD_FIT() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("IMG_TRI_FORWARD_FIT", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property IMG_TRI_FORWARD_NOTFIT() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("IMG_TRI_FORWARD_NOTFIT", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
