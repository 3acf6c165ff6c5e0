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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ICAOAssemblyTree.Resources", GetType(Resources).Assembly)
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

        Friend ReadOnly Property IDS_ASSEMBLY_STRUTURE() As String
            Get
                Return ResourceManager.GetString("IDS_ASSEMBLY_STRUTURE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_WINDOW_TITLE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_WINDOW_TITLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_WINDOW_TITLE_WORKING() As String
            Get
                Return ResourceManager.GetString("IDS_DG_WINDOW_TITLE_WORKING", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_LEVELS_GT_ZERO() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_LEVELS_GT_ZERO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_LEVELS_GT_ZERO_2() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_LEVELS_GT_ZERO_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_MUST_BE_INTEGER() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_MUST_BE_INTEGER", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_TITLE() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_TITLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_WRINTING_FILE_DESC() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_WRINTING_FILE_DESC", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_WRITING_FILE() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_WRITING_FILE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_INVALID_OUTPUT_FILE_1() As String
            Get
                Return ResourceManager.GetString("IDS_MB_INVALID_OUTPUT_FILE_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_INVALID_OUTPUT_FILE_2() As String
            Get
                Return ResourceManager.GetString("IDS_MB_INVALID_OUTPUT_FILE_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_INVALID_OUTPUT_FILE_TITLE() As String
            Get
                Return ResourceManager.GetString("IDS_MB_INVALID_OUTPUT_FILE_TITLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_NO_OPEN_SCENE() As String
            Get
                Return ResourceManager.GetString("IDS_MB_NO_OPEN_SCENE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_NO_OPEN_SCENE_TITLE() As String
            Get
                Return ResourceManager.GetString("IDS_MB_NO_OPEN_SCENE_TITLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_OPEN_DIALOG_FILTER() As String
            Get
                Return ResourceManager.GetString("IDS_OPEN_DIALOG_FILTER", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_OPEN_DIALOG_TITLE() As String
            Get
                Return ResourceManager.GetString("IDS_OPEN_DIALOG_TITLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SAVE_DIALOG_FILTER() As String
            Get
                Return ResourceManager.GetString("IDS_SAVE_DIALOG_FILTER", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_STATISTICS() As String
            Get
                Return ResourceManager.GetString("IDS_STATISTICS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_TOTAL_PATS() As String
            Get
                Return ResourceManager.GetString("IDS_TOTAL_PATS", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
