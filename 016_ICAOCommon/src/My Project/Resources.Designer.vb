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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ICAOCommon.Resources", GetType(Resources).Assembly)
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

        Friend ReadOnly Property IDS_MB_BSPLINE_COORDS_TOO_LARGE_1() As String
            Get
                Return ResourceManager.GetString("IDS_MB_BSPLINE_COORDS_TOO_LARGE_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_BSPLINE_COORDS_TOO_LARGE_2() As String
            Get
                Return ResourceManager.GetString("IDS_MB_BSPLINE_COORDS_TOO_LARGE_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_EXCEL_NOT_INSTALLED() As String
            Get
                Return ResourceManager.GetString("IDS_MB_EXCEL_NOT_INSTALLED", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_EXPORT_BOM_TITLE() As String
            Get
                Return ResourceManager.GetString("IDS_MB_EXPORT_BOM_TITLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_IMPORT_BSPLINE_BAD_FILE() As String
            Get
                Return ResourceManager.GetString("IDS_MB_IMPORT_BSPLINE_BAD_FILE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_IMPORT_BSPLINE_NO_SCENE_OPEN() As String
            Get
                Return ResourceManager.GetString("IDS_MB_IMPORT_BSPLINE_NO_SCENE_OPEN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_IMPORT_BSPLINE_SUCCESSFUL() As String
            Get
                Return ResourceManager.GetString("IDS_MB_IMPORT_BSPLINE_SUCCESSFUL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_IMPORT_BSPLINE_TITLE() As String
            Get
                Return ResourceManager.GetString("IDS_MB_IMPORT_BSPLINE_TITLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_ST_DG_BSPLINE_FILE_FILTER() As String
            Get
                Return ResourceManager.GetString("IDS_ST_DG_BSPLINE_FILE_FILTER", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
