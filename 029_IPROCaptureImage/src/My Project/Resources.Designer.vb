Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    '''   The images of My Project/Resources.resx: the buttons and labels of dlgImageMgr.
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("IPROCaptureImage.Resources", GetType(Resources).Assembly)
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

        Friend ReadOnly Property blu() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("blu", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property brightness() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("brightness", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CaptureSelection() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CaptureSelection", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Clipboard() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Clipboard", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property contrast() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("contrast", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property crop() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("crop", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property green() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("green", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Paint() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Paint", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picture() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("picture", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picture_capture() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("picture_capture", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picture_save() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("picture_save", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property red() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("red", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property reset() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("reset", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property selectbox() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("selectbox", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Setting() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Setting", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property to_gray() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("to_gray", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property to_sepia() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("to_sepia", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

    End Module

End Namespace
