Option Strict On
Option Explicit On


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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SyviDor.Resources", GetType(Resources).Assembly)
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

        Friend ReadOnly Property IDS_MB_ERROR_BORE_AND_OD_1() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_BORE_AND_OD_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_BORE_AND_OD_2() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_BORE_AND_OD_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_BORE_AND_OD_3() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_BORE_AND_OD_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_GREATER_THAN_ZERO() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_GREATER_THAN_ZERO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_NON_NUMERIC_1() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_NON_NUMERIC_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_NON_NUMERIC_2() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_NON_NUMERIC_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_NON_NUMERIC_3() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_NON_NUMERIC_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_OD_AND_BORE() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_OD_AND_BORE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_TITLE() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_TITLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_FIELD_EVAL_FAIL_CIRC_DEPENDENCY() As String
            Get
                Return ResourceManager.GetString("IDS_MB_FIELD_EVAL_FAIL_CIRC_DEPENDENCY", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_FIELD_EVAL_FAIL_FIELDS_DISABLED() As String
            Get
                Return ResourceManager.GetString("IDS_MB_FIELD_EVAL_FAIL_FIELDS_DISABLED", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_FIELD_EVAL_FAIL_TITLE() As String
            Get
                Return ResourceManager.GetString("IDS_MB_FIELD_EVAL_FAIL_TITLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_INVALID_DIM_1() As String
            Get
                Return ResourceManager.GetString("IDS_MB_INVALID_DIM_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_INVALID_DIM_2() As String
            Get
                Return ResourceManager.GetString("IDS_MB_INVALID_DIM_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_INVALID_DIM_3() As String
            Get
                Return ResourceManager.GetString("IDS_MB_INVALID_DIM_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_INVALID_DIM_4() As String
            Get
                Return ResourceManager.GetString("IDS_MB_INVALID_DIM_4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_INVALID_DIM_TITLE() As String
            Get
                Return ResourceManager.GetString("IDS_MB_INVALID_DIM_TITLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_ASSEMBLY() As String
            Get
                Return ResourceManager.GetString("IDS_SN_ASSEMBLY", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_BALL() As String
            Get
                Return ResourceManager.GetString("IDS_SN_BALL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_BALLS() As String
            Get
                Return ResourceManager.GetString("IDS_SN_BALLS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_BEARING() As String
            Get
                Return ResourceManager.GetString("IDS_SN_BEARING", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_BOTTOM_INSIDE_RING() As String
            Get
                Return ResourceManager.GetString("IDS_SN_BOTTOM_INSIDE_RING", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_BOTTOM_RING() As String
            Get
                Return ResourceManager.GetString("IDS_SN_BOTTOM_RING", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_INSIDE_BOTTOM_RING() As String
            Get
                Return ResourceManager.GetString("IDS_SN_INSIDE_BOTTOM_RING", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_INSIDE_RING() As String
            Get
                Return ResourceManager.GetString("IDS_SN_INSIDE_RING", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_INSIDE_TOP_RING() As String
            Get
                Return ResourceManager.GetString("IDS_SN_INSIDE_TOP_RING", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_LOWER_INSIDE_RING() As String
            Get
                Return ResourceManager.GetString("IDS_SN_LOWER_INSIDE_RING", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_MIDDLE_RING() As String
            Get
                Return ResourceManager.GetString("IDS_SN_MIDDLE_RING", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_NAMING_CONVENTION() As String
            Get
                Return ResourceManager.GetString("IDS_SN_NAMING_CONVENTION", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_OUTSIDE_RING() As String
            Get
                Return ResourceManager.GetString("IDS_SN_OUTSIDE_RING", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_ROLLER() As String
            Get
                Return ResourceManager.GetString("IDS_SN_ROLLER", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_ROLLERS() As String
            Get
                Return ResourceManager.GetString("IDS_SN_ROLLERS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_SPHERICAL_ROLLER() As String
            Get
                Return ResourceManager.GetString("IDS_SN_SPHERICAL_ROLLER", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_TOP_INSIDE_RING() As String
            Get
                Return ResourceManager.GetString("IDS_SN_TOP_INSIDE_RING", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_TOP_RING() As String
            Get
                Return ResourceManager.GetString("IDS_SN_TOP_RING", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
