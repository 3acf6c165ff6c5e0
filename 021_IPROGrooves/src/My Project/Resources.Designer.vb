Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    '''   The images of My Project/Resources.resx: the previews of the groove forms and the
    '''   counterpart, the buttons and the warning of dlgGroove.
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("IPROGrooves.Resources", GetType(Resources).Assembly)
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

        Friend ReadOnly Property CounterPart() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CounterPart", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CounterPart_Inner() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CounterPart_Inner", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FormaAB() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("FormaAB", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FormaAB_Inner() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("FormaAB_Inner", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FormaE() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("FormaE", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FormaE_Inner() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("FormaE_Inner", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property formaF() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("formaF", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property formaF_Inner() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("formaF_Inner", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FormaG() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("FormaG", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FormaG_Inner() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("FormaG_Inner", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FormaH() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("FormaH", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FormaH_Inner() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("FormaH_Inner", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property IpMech_03() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("IpMech_03", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property IpMech_04() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("IpMech_04", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property IpMech_05() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("IpMech_05", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property IpMech_06() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("IpMech_06", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Warning48() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Warning48", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

    End Module

End Namespace
