Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("DalleRo.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property bmp101() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bmp101", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp102() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bmp102", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp103() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bmp103", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp104() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bmp104", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp105() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bmp105", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp106() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bmp106", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp107() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bmp107", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp108() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bmp108", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp109() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bmp109", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp110() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bmp110", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp111() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bmp111", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp112() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bmp112", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp113() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bmp113", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp114() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bmp114", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp115() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bmp115", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp116() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bmp116", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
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

        Friend ReadOnly Property IDS_DG_CBO_BEVEL_TYPE_SKEW() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CBO_BEVEL_TYPE_SKEW", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_CBO_BEVEL_TYPE_SPIRAL() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CBO_BEVEL_TYPE_SPIRAL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_CBO_BEVEL_TYPE_STRAIGHT() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CBO_BEVEL_TYPE_STRAIGHT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_CBO_BEVEL_TYPE_ZEROL() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CBO_BEVEL_TYPE_ZEROL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_CBO_HELICAL_TYPE_DOUBLE_CONTINUOUS() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CBO_HELICAL_TYPE_DOUBLE_CONTINUOUS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_CBO_HELICAL_TYPE_DOUBLE_CONVENTIONAL() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CBO_HELICAL_TYPE_DOUBLE_CONVENTIONAL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_CBO_HELICAL_TYPE_DOUBLE_STAGGERED() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CBO_HELICAL_TYPE_DOUBLE_STAGGERED", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_CBO_HELICAL_TYPE_SINGLE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CBO_HELICAL_TYPE_SINGLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_CBO_RADIUS_TYPE_OUTSIDE_RADIUS() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CBO_RADIUS_TYPE_OUTSIDE_RADIUS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_CBO_RADIUS_TYPE_PITCH_RADIUS() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CBO_RADIUS_TYPE_PITCH_RADIUS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_CBO_RADIUS_TYPE_ROOT_RADIUS() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CBO_RADIUS_TYPE_ROOT_RADIUS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_CBO_TOOTH_PROFILE_ARC() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CBO_TOOTH_PROFILE_ARC", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_CBO_TOOTH_PROFILE_HYPOID() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CBO_TOOTH_PROFILE_HYPOID", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_CBO_TOOTH_PROFILE_INVOLUTE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CBO_TOOTH_PROFILE_INVOLUTE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_CBO_TOOTH_PROFILE_RATCHET() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CBO_TOOTH_PROFILE_RATCHET", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_CBO_TOOTH_PROFILE_SPLINE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CBO_TOOTH_PROFILE_SPLINE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_CBO_TOOTH_PROFILE_STRAIGHT() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CBO_TOOTH_PROFILE_STRAIGHT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_CHK_FILLET_BASE_OF_TEETH() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CHK_FILLET_BASE_OF_TEETH", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_CHK_MAKE_INTERNAL_HELICAL_GEAR() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CHK_MAKE_INTERNAL_HELICAL_GEAR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_CHK_MAKE_INTERNAL_SPUR_GEAR() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CHK_MAKE_INTERNAL_SPUR_GEAR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_FRAME_BEVEL_TYPE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_FRAME_BEVEL_TYPE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_FRAME_HELICAL_TYPE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_FRAME_HELICAL_TYPE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_FRAME_SIZE_PROPERTIES() As String
            Get
                Return ResourceManager.GetString("IDS_DG_FRAME_SIZE_PROPERTIES", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_FRAME_TEETH_PROPERTIES() As String
            Get
                Return ResourceManager.GetString("IDS_DG_FRAME_TEETH_PROPERTIES", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_LBL_BASE_HEIGHT() As String
            Get
                Return ResourceManager.GetString("IDS_DG_LBL_BASE_HEIGHT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_LBL_BORE_RADIUS() As String
            Get
                Return ResourceManager.GetString("IDS_DG_LBL_BORE_RADIUS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_LBL_DEG() As String
            Get
                Return ResourceManager.GetString("IDS_DG_LBL_DEG", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_LBL_GROOVE_WIDTH() As String
            Get
                Return ResourceManager.GetString("IDS_DG_LBL_GROOVE_WIDTH", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_LBL_HELIX_ANGLE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_LBL_HELIX_ANGLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_LBL_LENGTH() As String
            Get
                Return ResourceManager.GetString("IDS_DG_LBL_LENGTH", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_LBL_NUMBER_COILS() As String
            Get
                Return ResourceManager.GetString("IDS_DG_LBL_NUMBER_COILS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_LBL_NUMBER_TEETH() As String
            Get
                Return ResourceManager.GetString("IDS_DG_LBL_NUMBER_TEETH", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_LBL_PITCH_ANGLE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_LBL_PITCH_ANGLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_LBL_PRESSURE_ANGLE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_LBL_PRESSURE_ANGLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_LBL_SHAFT_LENGTH() As String
            Get
                Return ResourceManager.GetString("IDS_DG_LBL_SHAFT_LENGTH", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_LBL_SKEW_ANLGE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_LBL_SKEW_ANLGE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_LBL_STAGGER_RATIO() As String
            Get
                Return ResourceManager.GetString("IDS_DG_LBL_STAGGER_RATIO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_LBL_STAGGER_RATIO_LIMITS() As String
            Get
                Return ResourceManager.GetString("IDS_DG_LBL_STAGGER_RATIO_LIMITS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_LBL_THICKNESS() As String
            Get
                Return ResourceManager.GetString("IDS_DG_LBL_THICKNESS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_LBL_THREADED_LENGTH() As String
            Get
                Return ResourceManager.GetString("IDS_DG_LBL_THREADED_LENGTH", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_LBL_TOOTH_PROFILE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_LBL_TOOTH_PROFILE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_LBL_ZEROL_ANGLE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_LBL_ZEROL_ANGLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_TAB_BEVEL() As String
            Get
                Return ResourceManager.GetString("IDS_DG_TAB_BEVEL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_TAB_HELICAL() As String
            Get
                Return ResourceManager.GetString("IDS_DG_TAB_HELICAL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_TAB_RACK() As String
            Get
                Return ResourceManager.GetString("IDS_DG_TAB_RACK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_TAB_SPUR() As String
            Get
                Return ResourceManager.GetString("IDS_DG_TAB_SPUR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_TAB_WORM() As String
            Get
                Return ResourceManager.GetString("IDS_DG_TAB_WORM", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_WINDOW_TITLE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_WINDOW_TITLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_TITLE() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_TITLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_UNABLE_TO_CREATE_BEVEL_GEAR() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_UNABLE_TO_CREATE_BEVEL_GEAR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_UNABLE_TO_CREATE_HELICAL_GEAR() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_UNABLE_TO_CREATE_HELICAL_GEAR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_UNABLE_TO_CREATE_RACK_GEAR() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_UNABLE_TO_CREATE_RACK_GEAR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_UNABLE_TO_CREATE_SPUR_GEAR() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_UNABLE_TO_CREATE_SPUR_GEAR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_UNABLE_TO_CREATE_WORM() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_UNABLE_TO_CREATE_WORM", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_EXPRESSION_ERROR_CIRC_DEPENDENCY() As String
            Get
                Return ResourceManager.GetString("IDS_MB_EXPRESSION_ERROR_CIRC_DEPENDENCY", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_EXPRESSION_ERROR_FIELD_NOT_ENABLED() As String
            Get
                Return ResourceManager.GetString("IDS_MB_EXPRESSION_ERROR_FIELD_NOT_ENABLED", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_EXPRESSION_ERROR_TITLE() As String
            Get
                Return ResourceManager.GetString("IDS_MB_EXPRESSION_ERROR_TITLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_INVALID_INPUT_BASE_HEIGHT_GT_ZERO() As String
            Get
                Return ResourceManager.GetString("IDS_MB_INVALID_INPUT_BASE_HEIGHT_GT_ZERO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_INVALID_INPUT_BORE_RADIUS_GTE_ZERO() As String
            Get
                Return ResourceManager.GetString("IDS_MB_INVALID_INPUT_BORE_RADIUS_GTE_ZERO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_INVALID_INPUT_BORE_RADIUS_LT_ROOT_RADIUS() As String
            Get
                Return ResourceManager.GetString("IDS_MB_INVALID_INPUT_BORE_RADIUS_LT_ROOT_RADIUS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_INVALID_INPUT_BORE_RADIUS_LT_TOP_ROOT_RADIUS() As String
            Get
                Return ResourceManager.GetString("IDS_MB_INVALID_INPUT_BORE_RADIUS_LT_TOP_ROOT_RADIUS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_INVALID_INPUT_GROOVE_WIDTH() As String
            Get
                Return ResourceManager.GetString("IDS_MB_INVALID_INPUT_GROOVE_WIDTH", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_INVALID_INPUT_HELIX_ANGLE() As String
            Get
                Return ResourceManager.GetString("IDS_MB_INVALID_INPUT_HELIX_ANGLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_INVALID_INPUT_LENGTH_GT_ZERO() As String
            Get
                Return ResourceManager.GetString("IDS_MB_INVALID_INPUT_LENGTH_GT_ZERO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_INVALID_INPUT_NUMBER_COILS_GTE_2() As String
            Get
                Return ResourceManager.GetString("IDS_MB_INVALID_INPUT_NUMBER_COILS_GTE_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_INVALID_INPUT_NUMBER_TEETH_GTE_12() As String
            Get
                Return ResourceManager.GetString("IDS_MB_INVALID_INPUT_NUMBER_TEETH_GTE_12", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_INVALID_INPUT_NUMBER_TEETH_GTE_14() As String
            Get
                Return ResourceManager.GetString("IDS_MB_INVALID_INPUT_NUMBER_TEETH_GTE_14", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_INVALID_INPUT_OUTSIDE_RADIUS_GT_ROOT_RADIUS() As String
            Get
                Return ResourceManager.GetString("IDS_MB_INVALID_INPUT_OUTSIDE_RADIUS_GT_ROOT_RADIUS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_INVALID_INPUT_OUTSIDE_RADIUS_GT_ZERO() As String
            Get
                Return ResourceManager.GetString("IDS_MB_INVALID_INPUT_OUTSIDE_RADIUS_GT_ZERO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_INVALID_INPUT_PITCH_ANGLE() As String
            Get
                Return ResourceManager.GetString("IDS_MB_INVALID_INPUT_PITCH_ANGLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_INVALID_INPUT_PRESSURE_ANGLE() As String
            Get
                Return ResourceManager.GetString("IDS_MB_INVALID_INPUT_PRESSURE_ANGLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_INVALID_INPUT_RADII_ALWAYS_GT_ZERO() As String
            Get
                Return ResourceManager.GetString("IDS_MB_INVALID_INPUT_RADII_ALWAYS_GT_ZERO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_INVALID_INPUT_ROOT_RADIUS_GT_BORE_RADIUS() As String
            Get
                Return ResourceManager.GetString("IDS_MB_INVALID_INPUT_ROOT_RADIUS_GT_BORE_RADIUS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_INVALID_INPUT_ROOT_RADIUS_GT_ZERO() As String
            Get
                Return ResourceManager.GetString("IDS_MB_INVALID_INPUT_ROOT_RADIUS_GT_ZERO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_INVALID_INPUT_ROOT_RADIUS_LT_OUTSIDE_RADIUS() As String
            Get
                Return ResourceManager.GetString("IDS_MB_INVALID_INPUT_ROOT_RADIUS_LT_OUTSIDE_RADIUS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_INVALID_INPUT_SHAFT_LENGTH() As String
            Get
                Return ResourceManager.GetString("IDS_MB_INVALID_INPUT_SHAFT_LENGTH", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_INVALID_INPUT_SKEW_ANGLE() As String
            Get
                Return ResourceManager.GetString("IDS_MB_INVALID_INPUT_SKEW_ANGLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_INVALID_INPUT_STAGGER_RATIO() As String
            Get
                Return ResourceManager.GetString("IDS_MB_INVALID_INPUT_STAGGER_RATIO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_INVALID_INPUT_THICKNESS_GT_ZERO() As String
            Get
                Return ResourceManager.GetString("IDS_MB_INVALID_INPUT_THICKNESS_GT_ZERO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_INVALID_INPUT_THREADED_LENGTH() As String
            Get
                Return ResourceManager.GetString("IDS_MB_INVALID_INPUT_THREADED_LENGTH", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_INVALID_INPUT_TITLE() As String
            Get
                Return ResourceManager.GetString("IDS_MB_INVALID_INPUT_TITLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_INVALID_INPUT_ZEROL_ANGLE() As String
            Get
                Return ResourceManager.GetString("IDS_MB_INVALID_INPUT_ZEROL_ANGLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_ADDING_FILLET() As String
            Get
                Return ResourceManager.GetString("IDS_SB_ADDING_FILLET", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_BASE_HEIGHT_RACK() As String
            Get
                Return ResourceManager.GetString("IDS_SB_BASE_HEIGHT_RACK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_BEVEL_TYPE() As String
            Get
                Return ResourceManager.GetString("IDS_SB_BEVEL_TYPE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_BORE_RADIUS() As String
            Get
                Return ResourceManager.GetString("IDS_SB_BORE_RADIUS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_CHANGING_THE_THICKNESS() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CHANGING_THE_THICKNESS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_CHOOSE_RADIUS_TYPE() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CHOOSE_RADIUS_TYPE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_CREATING_BEVEL_GEAR() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CREATING_BEVEL_GEAR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_CREATING_BOTTOM_RESHAPING() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CREATING_BOTTOM_RESHAPING", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_CREATING_GROOVE() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CREATING_GROOVE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_CREATING_HELICAL_GEAR() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CREATING_HELICAL_GEAR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_CREATING_HOLE() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CREATING_HOLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_CREATING_PROFILE() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CREATING_PROFILE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_CREATING_RACK_GEAR() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CREATING_RACK_GEAR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_CREATING_SPUR_GEAR() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CREATING_SPUR_GEAR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_CREATING_TOOTH() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CREATING_TOOTH", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_CREATING_TOP_RESHAPING() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CREATING_TOP_RESHAPING", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_CREATING_WORM() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CREATING_WORM", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_CREATING_WORM_SHAFT() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CREATING_WORM_SHAFT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_ELLIPSES() As String
            Get
                Return ResourceManager.GetString("IDS_SB_ELLIPSES", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_FILLET_BASE_OF_TEETH() As String
            Get
                Return ResourceManager.GetString("IDS_SB_FILLET_BASE_OF_TEETH", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_FILLET_BASE_OF_TEETH_RACK() As String
            Get
                Return ResourceManager.GetString("IDS_SB_FILLET_BASE_OF_TEETH_RACK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_GROOVE_WIDTH() As String
            Get
                Return ResourceManager.GetString("IDS_SB_GROOVE_WIDTH", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_HELICAL_TYPE() As String
            Get
                Return ResourceManager.GetString("IDS_SB_HELICAL_TYPE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_HELIX_ANGLE() As String
            Get
                Return ResourceManager.GetString("IDS_SB_HELIX_ANGLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_INTERNAL_GEAR() As String
            Get
                Return ResourceManager.GetString("IDS_SB_INTERNAL_GEAR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_LENGTH_RACK() As String
            Get
                Return ResourceManager.GetString("IDS_SB_LENGTH_RACK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_NUMBER_COILS() As String
            Get
                Return ResourceManager.GetString("IDS_SB_NUMBER_COILS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_NUMBER_TEETH() As String
            Get
                Return ResourceManager.GetString("IDS_SB_NUMBER_TEETH", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_NUMBER_TEETH_RACK() As String
            Get
                Return ResourceManager.GetString("IDS_SB_NUMBER_TEETH_RACK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_OF() As String
            Get
                Return ResourceManager.GetString("IDS_SB_OF", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_PITCH_ANGLE() As String
            Get
                Return ResourceManager.GetString("IDS_SB_PITCH_ANGLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_POSITIONING_PROFILE() As String
            Get
                Return ResourceManager.GetString("IDS_SB_POSITIONING_PROFILE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_PRESSURE_ANGLE() As String
            Get
                Return ResourceManager.GetString("IDS_SB_PRESSURE_ANGLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_PRESSURE_ANGLE_RACK() As String
            Get
                Return ResourceManager.GetString("IDS_SB_PRESSURE_ANGLE_RACK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_PROFILE() As String
            Get
                Return ResourceManager.GetString("IDS_SB_PROFILE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_RADIUS_TYPE() As String
            Get
                Return ResourceManager.GetString("IDS_SB_RADIUS_TYPE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_SETTING_MATCHPOINTS() As String
            Get
                Return ResourceManager.GetString("IDS_SB_SETTING_MATCHPOINTS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_SHAFT_LENGTH() As String
            Get
                Return ResourceManager.GetString("IDS_SB_SHAFT_LENGTH", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_SKEW_ANGLE() As String
            Get
                Return ResourceManager.GetString("IDS_SB_SKEW_ANGLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_STAGGER_RATIO() As String
            Get
                Return ResourceManager.GetString("IDS_SB_STAGGER_RATIO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_THICKNESS() As String
            Get
                Return ResourceManager.GetString("IDS_SB_THICKNESS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_THICKNESS_RACK() As String
            Get
                Return ResourceManager.GetString("IDS_SB_THICKNESS_RACK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_THREADED_LENGTH() As String
            Get
                Return ResourceManager.GetString("IDS_SB_THREADED_LENGTH", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_TOOTH_PROFILE() As String
            Get
                Return ResourceManager.GetString("IDS_SB_TOOTH_PROFILE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_TOOTH_PROFILE_RACK() As String
            Get
                Return ResourceManager.GetString("IDS_SB_TOOTH_PROFILE_RACK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_UPDATING_BEVEL_GEAR() As String
            Get
                Return ResourceManager.GetString("IDS_SB_UPDATING_BEVEL_GEAR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_UPDATING_HELICAL_GEAR() As String
            Get
                Return ResourceManager.GetString("IDS_SB_UPDATING_HELICAL_GEAR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_UPDATING_RACK_GEAR() As String
            Get
                Return ResourceManager.GetString("IDS_SB_UPDATING_RACK_GEAR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_UPDATING_SPUR_GEAR() As String
            Get
                Return ResourceManager.GetString("IDS_SB_UPDATING_SPUR_GEAR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_UPDATING_WORM() As String
            Get
                Return ResourceManager.GetString("IDS_SB_UPDATING_WORM", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_ZEROL_ANGLE() As String
            Get
                Return ResourceManager.GetString("IDS_SB_ZEROL_ANGLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_BEVEL_GEAR_SKEW() As String
            Get
                Return ResourceManager.GetString("IDS_SN_BEVEL_GEAR_SKEW", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_BEVEL_GEAR_SPIRAL() As String
            Get
                Return ResourceManager.GetString("IDS_SN_BEVEL_GEAR_SPIRAL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_BEVEL_GEAR_STRAIGHT() As String
            Get
                Return ResourceManager.GetString("IDS_SN_BEVEL_GEAR_STRAIGHT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_BEVEL_GEAR_ZEROL() As String
            Get
                Return ResourceManager.GetString("IDS_SN_BEVEL_GEAR_ZEROL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_BOTTOM_RESHAPING() As String
            Get
                Return ResourceManager.GetString("IDS_SN_BOTTOM_RESHAPING", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_CYLINDER() As String
            Get
                Return ResourceManager.GetString("IDS_SN_CYLINDER", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_GROOVE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_GROOVE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_HELICAL_GEAR_DOUBLE_CONTINUOUS() As String
            Get
                Return ResourceManager.GetString("IDS_SN_HELICAL_GEAR_DOUBLE_CONTINUOUS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_HELICAL_GEAR_DOUBLE_CONTINUOUS_INTERNAL() As String
            Get
                Return ResourceManager.GetString("IDS_SN_HELICAL_GEAR_DOUBLE_CONTINUOUS_INTERNAL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_HELICAL_GEAR_DOUBLE_CONVENTIONAL() As String
            Get
                Return ResourceManager.GetString("IDS_SN_HELICAL_GEAR_DOUBLE_CONVENTIONAL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_HELICAL_GEAR_DOUBLE_CONVENTIONAL_INTERNAL() As String
            Get
                Return ResourceManager.GetString("IDS_SN_HELICAL_GEAR_DOUBLE_CONVENTIONAL_INTERNAL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_HELICAL_GEAR_DOUBLE_STAGGERED() As String
            Get
                Return ResourceManager.GetString("IDS_SN_HELICAL_GEAR_DOUBLE_STAGGERED", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_HELICAL_GEAR_DOUBLE_STAGGERED_INTERNAL() As String
            Get
                Return ResourceManager.GetString("IDS_SN_HELICAL_GEAR_DOUBLE_STAGGERED_INTERNAL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_HELICAL_GEAR_SINGLE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_HELICAL_GEAR_SINGLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_HELICAL_GEAR_SINGLE_INTERNAL() As String
            Get
                Return ResourceManager.GetString("IDS_SN_HELICAL_GEAR_SINGLE_INTERNAL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_HOLE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_HOLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_RACK_GEAR() As String
            Get
                Return ResourceManager.GetString("IDS_SN_RACK_GEAR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_SPUR_GEAR() As String
            Get
                Return ResourceManager.GetString("IDS_SN_SPUR_GEAR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_SPUR_GEAR_INTERNAL() As String
            Get
                Return ResourceManager.GetString("IDS_SN_SPUR_GEAR_INTERNAL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_TOP_RESHAPING() As String
            Get
                Return ResourceManager.GetString("IDS_SN_TOP_RESHAPING", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_WORM() As String
            Get
                Return ResourceManager.GetString("IDS_SN_WORM", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_WORM_SHAFT() As String
            Get
                Return ResourceManager.GetString("IDS_SN_WORM_SHAFT", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
