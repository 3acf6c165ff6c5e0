Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    '''   The strings and the picture of My Project/Resources.resx.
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ICAORectPattern.Resources", GetType(Resources).Assembly)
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

        Friend ReadOnly Property IDS_MB_ERROR_INCORRECT_VALUE_INT_GT_ZERO() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_INCORRECT_VALUE_INT_GT_ZERO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_INCORRECT_VALUE_POSITIVE_NUMBER() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_INCORRECT_VALUE_POSITIVE_NUMBER", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_INCORRECT_VALUE_TITLE() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_INCORRECT_VALUE_TITLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_NUMBER_SHAPES_1() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_NUMBER_SHAPES_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_NUMBER_SHAPES_2() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_NUMBER_SHAPES_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_NUMBER_SHAPES_3() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_NUMBER_SHAPES_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_NUMBER_SHAPES_4() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_NUMBER_SHAPES_4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_NUMBER_SHAPES_5() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_NUMBER_SHAPES_5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_NUMBER_SHAPES_6() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_NUMBER_SHAPES_6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_NUMBER_SHAPES_7() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_NUMBER_SHAPES_7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_NUMBER_SHAPES_TITLE() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_NUMBER_SHAPES_TITLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_UNEXPECTED_ERROR() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_UNEXPECTED_ERROR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_UNEXPECTED_ERROR_TITLE() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_UNEXPECTED_ERROR_TITLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_EXPRESSION_ERROR_CIRC_DEPENDENCY() As String
            Get
                Return ResourceManager.GetString("IDS_MB_EXPRESSION_ERROR_CIRC_DEPENDENCY", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_EXPRESSION_ERROR_DEPENDENT_FIELD_1() As String
            Get
                Return ResourceManager.GetString("IDS_MB_EXPRESSION_ERROR_DEPENDENT_FIELD_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_EXPRESSION_ERROR_DEPENDENT_FIELD_2() As String
            Get
                Return ResourceManager.GetString("IDS_MB_EXPRESSION_ERROR_DEPENDENT_FIELD_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_EXPRESSION_ERROR_TITLE() As String
            Get
                Return ResourceManager.GetString("IDS_MB_EXPRESSION_ERROR_TITLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_REPLACE_GEOMETRY_1() As String
            Get
                Return ResourceManager.GetString("IDS_MB_REPLACE_GEOMETRY_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_REPLACE_GEOMETRY_2() As String
            Get
                Return ResourceManager.GetString("IDS_MB_REPLACE_GEOMETRY_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_REPLACE_GEOMETRY_3() As String
            Get
                Return ResourceManager.GetString("IDS_MB_REPLACE_GEOMETRY_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_REPLACE_GEOMETRY_TITLE() As String
            Get
                Return ResourceManager.GetString("IDS_MB_REPLACE_GEOMETRY_TITLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_CALCULATING_POSITIONS() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CALCULATING_POSITIONS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_CREATING_COLUMNS() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CREATING_COLUMNS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_CREATING_ROWS() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CREATING_ROWS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_DELETING_COLUMNS() As String
            Get
                Return ResourceManager.GetString("IDS_SB_DELETING_COLUMNS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_DELETING_ROWS() As String
            Get
                Return ResourceManager.GetString("IDS_SB_DELETING_ROWS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_PREVIEW_COMPLETED() As String
            Get
                Return ResourceManager.GetString("IDS_SB_PREVIEW_COMPLETED", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_UNITS() As String
            Get
                Return ResourceManager.GetString("IDS_SB_UNITS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_UNIT_CM() As String
            Get
                Return ResourceManager.GetString("IDS_SB_UNIT_CM", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_UNIT_FT() As String
            Get
                Return ResourceManager.GetString("IDS_SB_UNIT_FT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_UNIT_IN() As String
            Get
                Return ResourceManager.GetString("IDS_SB_UNIT_IN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_UNIT_M() As String
            Get
                Return ResourceManager.GetString("IDS_SB_UNIT_M", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_UNIT_MM() As String
            Get
                Return ResourceManager.GetString("IDS_SB_UNIT_MM", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_UNIT_YD() As String
            Get
                Return ResourceManager.GetString("IDS_SB_UNIT_YD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_UPDATING_SIZEBOX_POSITIONING() As String
            Get
                Return ResourceManager.GetString("IDS_SB_UPDATING_SIZEBOX_POSITIONING", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_UPDATING_SIZEBOX_RESETTING() As String
            Get
                Return ResourceManager.GetString("IDS_SB_UPDATING_SIZEBOX_RESETTING", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_UPDATING_SIZEBOX_UNLINKING() As String
            Get
                Return ResourceManager.GetString("IDS_SB_UPDATING_SIZEBOX_UNLINKING", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SB_UPDATING_SPACING() As String
            Get
                Return ResourceManager.GetString("IDS_SB_UPDATING_SPACING", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property bmp101() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bmp101", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

    End Module

End Namespace
