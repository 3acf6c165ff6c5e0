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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ICAOExtrude.Resources", GetType(Resources).Assembly)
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

        Friend ReadOnly Property IDS_MB_ERROR_ANGLE_DEGREES() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_ANGLE_DEGREES", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_ANGLE_RADIANS() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_ANGLE_RADIANS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_GT_ZERO() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_GT_ZERO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_NOPROFILES() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_NOPROFILES", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_NO_PARTS_EXIST_1() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_NO_PARTS_EXIST_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_NO_PARTS_EXIST_2() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_NO_PARTS_EXIST_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_NO_PARTS_EXIST_TITLE() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_NO_PARTS_EXIST_TITLE", resourceCulture)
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

        Friend ReadOnly Property IDS_SN_2D_EXTRUDE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_2D_EXTRUDE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_UNIT_CM() As String
            Get
                Return ResourceManager.GetString("IDS_UNIT_CM", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_UNIT_DEG() As String
            Get
                Return ResourceManager.GetString("IDS_UNIT_DEG", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_UNIT_FT() As String
            Get
                Return ResourceManager.GetString("IDS_UNIT_FT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_UNIT_IN() As String
            Get
                Return ResourceManager.GetString("IDS_UNIT_IN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_UNIT_M() As String
            Get
                Return ResourceManager.GetString("IDS_UNIT_M", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_UNIT_MM() As String
            Get
                Return ResourceManager.GetString("IDS_UNIT_MM", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_UNIT_RAD() As String
            Get
                Return ResourceManager.GetString("IDS_UNIT_RAD", resourceCulture)
            End Get
        End Property

    End Module

End Namespace
