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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("FendaLor.Resources", GetType(Resources).Assembly)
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

        Friend ReadOnly Property IDS_ERROR_DEPENDENT_FIELD_EVALUATION_FAILED() As String
            Get
                Return ResourceManager.GetString("IDS_ERROR_DEPENDENT_FIELD_EVALUATION_FAILED", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_ERROR_DIVISION_BY_ZERO() As String
            Get
                Return ResourceManager.GetString("IDS_ERROR_DIVISION_BY_ZERO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_ERROR_INVALID_VARIABLE_INDEX() As String
            Get
                Return ResourceManager.GetString("IDS_ERROR_INVALID_VARIABLE_INDEX", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_ERROR_MORE_THAN_ONE_DECIMAL() As String
            Get
                Return ResourceManager.GetString("IDS_ERROR_MORE_THAN_ONE_DECIMAL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_ERROR_NO_ERROR() As String
            Get
                Return ResourceManager.GetString("IDS_ERROR_NO_ERROR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_ERROR_OVERFLOW() As String
            Get
                Return ResourceManager.GetString("IDS_ERROR_OVERFLOW", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_ERROR_OVERFLOW_EXPONENT() As String
            Get
                Return ResourceManager.GetString("IDS_ERROR_OVERFLOW_EXPONENT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_ERROR_OVERFLOW_FACTORIAL() As String
            Get
                Return ResourceManager.GetString("IDS_ERROR_OVERFLOW_FACTORIAL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_ERROR_PARENTHESIS_NOT_CLOSED() As String
            Get
                Return ResourceManager.GetString("IDS_ERROR_PARENTHESIS_NOT_CLOSED", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_ERROR_UKNOWN_ERROR() As String
            Get
                Return ResourceManager.GetString("IDS_ERROR_UKNOWN_ERROR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_ERROR_UNABLE_TO_DETERMINE_NUMBER() As String
            Get
                Return ResourceManager.GetString("IDS_ERROR_UNABLE_TO_DETERMINE_NUMBER", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_ERROR_UNABLE_TO_EVALUATE_ARCTANGENT() As String
            Get
                Return ResourceManager.GetString("IDS_ERROR_UNABLE_TO_EVALUATE_ARCTANGENT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_ERROR_UNABLE_TO_EVALUATE_COSINE() As String
            Get
                Return ResourceManager.GetString("IDS_ERROR_UNABLE_TO_EVALUATE_COSINE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_ERROR_UNABLE_TO_EVALUATE_EXPONENT() As String
            Get
                Return ResourceManager.GetString("IDS_ERROR_UNABLE_TO_EVALUATE_EXPONENT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_ERROR_UNABLE_TO_EVALUATE_FACTORIAL() As String
            Get
                Return ResourceManager.GetString("IDS_ERROR_UNABLE_TO_EVALUATE_FACTORIAL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_ERROR_UNABLE_TO_EVALUATE_LOG() As String
            Get
                Return ResourceManager.GetString("IDS_ERROR_UNABLE_TO_EVALUATE_LOG", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_ERROR_UNABLE_TO_EVALUATE_MAX() As String
            Get
                Return ResourceManager.GetString("IDS_ERROR_UNABLE_TO_EVALUATE_MAX", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_ERROR_UNABLE_TO_EVALUATE_MIN() As String
            Get
                Return ResourceManager.GetString("IDS_ERROR_UNABLE_TO_EVALUATE_MIN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_ERROR_UNABLE_TO_EVALUATE_SIN() As String
            Get
                Return ResourceManager.GetString("IDS_ERROR_UNABLE_TO_EVALUATE_SIN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_ERROR_UNABLE_TO_EVALUATE_TANGENT() As String
            Get
                Return ResourceManager.GetString("IDS_ERROR_UNABLE_TO_EVALUATE_TANGENT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_ERROR_UNABLE_TO_EVALUATE_UNKNOWN_FUNCTION() As String
            Get
                Return ResourceManager.GetString("IDS_ERROR_UNABLE_TO_EVALUATE_UNKNOWN_FUNCTION", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_TITLE() As String
            Get
                Return ResourceManager.GetString("IDS_MB_TITLE", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
