Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ICAOExplode.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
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
        
        Friend ReadOnly Property IDS_DG_CHK_CREATE_IN_NEW_SCENE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CHK_CREATE_IN_NEW_SCENE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_DG_CHK_RESET_ANCHORS() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CHK_RESET_ANCHORS", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_DG_CHK_RESTRICT_DISTANCES() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CHK_RESTRICT_DISTANCES", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_DG_CHK_REVERSE_ZNORMAL_AXIS() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CHK_REVERSE_ZNORMAL_AXIS", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_DG_CHK_USE_SELECTED_ASSEMBLY() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CHK_USE_SELECTED_ASSEMBLY", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_DG_FRAME_ADVANCED_OPTIONS() As String
            Get
                Return ResourceManager.GetString("IDS_DG_FRAME_ADVANCED_OPTIONS", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_DG_FRAME_ANIMATION() As String
            Get
                Return ResourceManager.GetString("IDS_DG_FRAME_ANIMATION", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_DG_FRAME_DISTANCE_OPTIONS() As String
            Get
                Return ResourceManager.GetString("IDS_DG_FRAME_DISTANCE_OPTIONS", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_DG_FRAME_EXPLODE_TYPE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_FRAME_EXPLODE_TYPE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_DG_FRAME_OPTIONS() As String
            Get
                Return ResourceManager.GetString("IDS_DG_FRAME_OPTIONS", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_DG_FRAME_PROGRESS() As String
            Get
                Return ResourceManager.GetString("IDS_DG_FRAME_PROGRESS", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_DG_LBL_MAX() As String
            Get
                Return ResourceManager.GetString("IDS_DG_LBL_MAX", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_DG_LBL_MIN() As String
            Get
                Return ResourceManager.GetString("IDS_DG_LBL_MIN", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_DG_LBL_TIME() As String
            Get
                Return ResourceManager.GetString("IDS_DG_LBL_TIME", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_DG_OPT_ASSEMBLED_EXPLODED() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_ASSEMBLED_EXPLODED", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_DG_OPT_EXCLUDE_ASSEMBLY() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_EXCLUDE_ASSEMBLY", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_DG_OPT_EXPLODE_SCENE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_EXPLODE_SCENE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_DG_OPT_EXPLODED_ASSEMBLED() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_EXPLODED_ASSEMBLED", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_DG_OPT_INCLUDE_ASSEMBLY() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_INCLUDE_ASSEMBLY", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_DG_WINDOW_TITLE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_WINDOW_TITLE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_MAX_DIST_UNLIMITED() As String
            Get
                Return ResourceManager.GetString("IDS_MAX_DIST_UNLIMITED", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_MB_ERROR_DESCRIPTION() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_DESCRIPTION", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_MB_ERROR_NUMBER() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_NUMBER", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_MB_ERROR_SOURCE() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_SOURCE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_MB_SAVE_SCENE_1() As String
            Get
                Return ResourceManager.GetString("IDS_MB_SAVE_SCENE_1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_MB_SAVE_SCENE_2() As String
            Get
                Return ResourceManager.GetString("IDS_MB_SAVE_SCENE_2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_MB_SAVE_SCENE_3() As String
            Get
                Return ResourceManager.GetString("IDS_MB_SAVE_SCENE_3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_MB_SAVE_SCENE_ERROR_PLEASE_SAVE() As String
            Get
                Return ResourceManager.GetString("IDS_MB_SAVE_SCENE_ERROR_PLEASE_SAVE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_MB_SAVE_SCENE_ERROR_TITLE() As String
            Get
                Return ResourceManager.GetString("IDS_MB_SAVE_SCENE_ERROR_TITLE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_MB_SAVE_SCENE_FAIL_1() As String
            Get
                Return ResourceManager.GetString("IDS_MB_SAVE_SCENE_FAIL_1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_MB_SAVE_SCENE_FAIL_2() As String
            Get
                Return ResourceManager.GetString("IDS_MB_SAVE_SCENE_FAIL_2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_MB_SAVE_SCENE_FAIL_3() As String
            Get
                Return ResourceManager.GetString("IDS_MB_SAVE_SCENE_FAIL_3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_MB_SAVE_SCENE_FAIL_TITLE() As String
            Get
                Return ResourceManager.GetString("IDS_MB_SAVE_SCENE_FAIL_TITLE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_MB_SAVE_SCENE_MASTER_1() As String
            Get
                Return ResourceManager.GetString("IDS_MB_SAVE_SCENE_MASTER_1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_MB_SAVE_SCENE_MASTER_2() As String
            Get
                Return ResourceManager.GetString("IDS_MB_SAVE_SCENE_MASTER_2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_MB_SAVE_SCENE_TITLE() As String
            Get
                Return ResourceManager.GetString("IDS_MB_SAVE_SCENE_TITLE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_MB_SELECTION_ERROR_1() As String
            Get
                Return ResourceManager.GetString("IDS_MB_SELECTION_ERROR_1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_MB_SELECTION_ERROR_2() As String
            Get
                Return ResourceManager.GetString("IDS_MB_SELECTION_ERROR_2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_MB_SELECTION_ERROR_3() As String
            Get
                Return ResourceManager.GetString("IDS_MB_SELECTION_ERROR_3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_MB_SELECTION_ERROR_4() As String
            Get
                Return ResourceManager.GetString("IDS_MB_SELECTION_ERROR_4", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_MB_SELECTION_ERROR_TITLE() As String
            Get
                Return ResourceManager.GetString("IDS_MB_SELECTION_ERROR_TITLE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_MB_VALIDATION_ERROR_CANNOT_BE_DEPENDENT() As String
            Get
                Return ResourceManager.GetString("IDS_MB_VALIDATION_ERROR_CANNOT_BE_DEPENDENT", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_MB_VALIDATION_ERROR_CIRC_DEPENDENCY() As String
            Get
                Return ResourceManager.GetString("IDS_MB_VALIDATION_ERROR_CIRC_DEPENDENCY", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_MB_VALIDATION_ERROR_MAX_DISTANCE() As String
            Get
                Return ResourceManager.GetString("IDS_MB_VALIDATION_ERROR_MAX_DISTANCE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_MB_VALIDATION_ERROR_MIN_DISTANCE() As String
            Get
                Return ResourceManager.GetString("IDS_MB_VALIDATION_ERROR_MIN_DISTANCE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_MB_VALIDATION_ERROR_TIME() As String
            Get
                Return ResourceManager.GetString("IDS_MB_VALIDATION_ERROR_TIME", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_MB_VALIDATION_ERROR_TITLE() As String
            Get
                Return ResourceManager.GetString("IDS_MB_VALIDATION_ERROR_TITLE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_MSG_EXPLODE_WARNING() As String
            Get
                Return ResourceManager.GetString("IDS_MSG_EXPLODE_WARNING", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_MSG_EXPLODE_WARNING_TITLE() As String
            Get
                Return ResourceManager.GetString("IDS_MSG_EXPLODE_WARNING_TITLE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_SAVEFILE_TYPE() As String
            Get
                Return ResourceManager.GetString("IDS_SAVEFILE_TYPE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_SB_ANIMATING_SHAPE() As String
            Get
                Return ResourceManager.GetString("IDS_SB_ANIMATING_SHAPE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_SB_CALCULATING_SHAPE_DIMENSIONS() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CALCULATING_SHAPE_DIMENSIONS", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_SB_COUNTING_ROOT_SHAPES() As String
            Get
                Return ResourceManager.GetString("IDS_SB_COUNTING_ROOT_SHAPES", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_SB_CREATING_NEW_SCENE() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CREATING_NEW_SCENE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_SB_CURRENT_SCENE() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CURRENT_SCENE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_SB_DETERMINING_SCENE_DEPTH() As String
            Get
                Return ResourceManager.GetString("IDS_SB_DETERMINING_SCENE_DEPTH", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_SB_MOVING_SHAPE() As String
            Get
                Return ResourceManager.GetString("IDS_SB_MOVING_SHAPE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_SB_REMOVING_ANIMATIONS() As String
            Get
                Return ResourceManager.GetString("IDS_SB_REMOVING_ANIMATIONS", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_SB_SAVING_ORIGINAL_SCENE() As String
            Get
                Return ResourceManager.GetString("IDS_SB_SAVING_ORIGINAL_SCENE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_SB_WORKING() As String
            Get
                Return ResourceManager.GetString("IDS_SB_WORKING", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_SCENE_FILENAME() As String
            Get
                Return ResourceManager.GetString("IDS_SCENE_FILENAME", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_STR_BOLT() As String
            Get
                Return ResourceManager.GetString("IDS_STR_BOLT", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_STR_NEW_SCENE_NAME() As String
            Get
                Return ResourceManager.GetString("IDS_STR_NEW_SCENE_NAME", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_STR_OBJECT() As String
            Get
                Return ResourceManager.GetString("IDS_STR_OBJECT", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_STR_SCREW() As String
            Get
                Return ResourceManager.GetString("IDS_STR_SCREW", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_STR_SCREW_ROTATION() As String
            Get
                Return ResourceManager.GetString("IDS_STR_SCREW_ROTATION", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_UNIT_CENTIMETERS() As String
            Get
                Return ResourceManager.GetString("IDS_UNIT_CENTIMETERS", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_UNIT_FEET() As String
            Get
                Return ResourceManager.GetString("IDS_UNIT_FEET", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_UNIT_INCHES() As String
            Get
                Return ResourceManager.GetString("IDS_UNIT_INCHES", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_UNIT_METERS() As String
            Get
                Return ResourceManager.GetString("IDS_UNIT_METERS", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_UNIT_MILLIMETERS() As String
            Get
                Return ResourceManager.GetString("IDS_UNIT_MILLIMETERS", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_UNIT_RADIANS() As String
            Get
                Return ResourceManager.GetString("IDS_UNIT_RADIANS", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_UNIT_YARDS() As String
            Get
                Return ResourceManager.GetString("IDS_UNIT_YARDS", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
