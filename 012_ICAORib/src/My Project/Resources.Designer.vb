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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ICAORib.Resources", GetType(Resources).Assembly)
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

        Friend ReadOnly Property IDS_MB_ERROR_GT_ZERO_1() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_GT_ZERO_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_GT_ZERO_2() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_GT_ZERO_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_HEIGHT_TOO_LARGE_1() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_HEIGHT_TOO_LARGE_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_HEIGHT_TOO_LARGE_2() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_HEIGHT_TOO_LARGE_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_HEIGHT_TOO_LARGE_3() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_HEIGHT_TOO_LARGE_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_TAPER_ANGLE_GT_ZERO() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_TAPER_ANGLE_GT_ZERO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_TAPER_ANGLE_TOO_LARGE() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_TAPER_ANGLE_TOO_LARGE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_THICKNESS_TOO_SMALL_1() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_THICKNESS_TOO_SMALL_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_THICKNESS_TOO_SMALL_2() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_THICKNESS_TOO_SMALL_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_THICKNESS_TOO_SMALL_3() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_THICKNESS_TOO_SMALL_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_TITLE() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_TITLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_EXPRESSION_ERROR_CIRC_DEPENDENCY() As String
            Get
                Return ResourceManager.GetString("IDS_MB_EXPRESSION_ERROR_CIRC_DEPENDENCY", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_EXPRESSION_ERROR_FLAG_IMPLEMENTED() As String
            Get
                Return ResourceManager.GetString("IDS_MB_EXPRESSION_ERROR_FLAG_IMPLEMENTED", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_EXPRESSION_ERROR_TITLE() As String
            Get
                Return ResourceManager.GetString("IDS_MB_EXPRESSION_ERROR_TITLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_FAILED_TITLE() As String
            Get
                Return ResourceManager.GetString("IDS_MB_FAILED_TITLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_FAILED_UNABLE_TO_COLLECT_FACES() As String
            Get
                Return ResourceManager.GetString("IDS_MB_FAILED_UNABLE_TO_COLLECT_FACES", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_CREATING_RIB() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CREATING_RIB", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_EVALUATING_FACE_BOUNDARIES() As String
            Get
                Return ResourceManager.GetString("IDS_SB_EVALUATING_FACE_BOUNDARIES", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_RIB() As String
            Get
                Return ResourceManager.GetString("IDS_SN_RIB", resourceCulture)
            End Get
        End Property

    End Module

End Namespace
