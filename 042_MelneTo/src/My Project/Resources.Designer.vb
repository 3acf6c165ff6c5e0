Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    '''   The strings and images of My Project/Resources.resx: the messages and grid titles, and the
    '''   images of the cut-tube and modify dialogs.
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("MelneTo.Resources", GetType(Resources).Assembly)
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

        Friend ReadOnly Property SN_BAD_SELECTION() As String
            Get
                Return ResourceManager.GetString("SN_BAD_SELECTION", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SN_BAD_WIRESELECTION() As String
            Get
                Return ResourceManager.GetString("SN_BAD_WIRESELECTION", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SN_PARAMETERS() As String
            Get
                Return ResourceManager.GetString("SN_PARAMETERS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SN_USERLIBRARY() As String
            Get
                Return ResourceManager.GetString("SN_USERLIBRARY", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SN_VALUES() As String
            Get
                Return ResourceManager.GetString("SN_VALUES", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Flange1() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Flange1", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Flange2() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Flange2", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Flange3() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Flange3", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property IpMech_02() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("IpMech_02", resourceCulture), Global.System.Drawing.Bitmap)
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

        Friend ReadOnly Property Tee() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Tee", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TeeR() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TeeR", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property application_view_detail() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("application_view_detail", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property application_view_icons() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("application_view_icons", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property application_view_tile() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("application_view_tile", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property attributes_display() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("attributes_display", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ribalta() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ribalta", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

    End Module

End Namespace
