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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("LanbeNor.Resources", GetType(Resources).Assembly)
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

        Friend ReadOnly Property assieme_colore() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("assieme_colore", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property IDS_DN_ASSEMBLYEXPAND() As String
            Get
                Return ResourceManager.GetString("IDS_DN_ASSEMBLYEXPAND", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DN_ASSEMBLYTREATASPART() As String
            Get
                Return ResourceManager.GetString("IDS_DN_ASSEMBLYTREATASPART", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DN_BOMCOMPUTED() As String
            Get
                Return ResourceManager.GetString("IDS_DN_BOMCOMPUTED", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DN_BOMDESCR() As String
            Get
                Return ResourceManager.GetString("IDS_DN_BOMDESCR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DN_BOMLAVCODE() As String
            Get
                Return ResourceManager.GetString("IDS_DN_BOMLAVCODE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DN_BOMPARTNUMBER() As String
            Get
                Return ResourceManager.GetString("IDS_DN_BOMPARTNUMBER", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DN_BOMQTY() As String
            Get
                Return ResourceManager.GetString("IDS_DN_BOMQTY", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DN_BOMQUANTITY() As String
            Get
                Return ResourceManager.GetString("IDS_DN_BOMQUANTITY", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DN_DLGTITLE() As String
            Get
                Return ResourceManager.GetString("IDS_DN_DLGTITLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DN_FILE() As String
            Get
                Return ResourceManager.GetString("IDS_DN_FILE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DN_PATH() As String
            Get
                Return ResourceManager.GetString("IDS_DN_PATH", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DN_SAVE_FILE_FILTER() As String
            Get
                Return ResourceManager.GetString("IDS_DN_SAVE_FILE_FILTER", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DN_SIZE() As String
            Get
                Return ResourceManager.GetString("IDS_DN_SIZE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MENU_ADDCOLUMN() As String
            Get
                Return ResourceManager.GetString("IDS_MENU_ADDCOLUMN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MENU_EXPORT() As String
            Get
                Return ResourceManager.GetString("IDS_MENU_EXPORT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MENU_FITCOLUMN() As String
            Get
                Return ResourceManager.GetString("IDS_MENU_FITCOLUMN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MENU_SELECTPART() As String
            Get
                Return ResourceManager.GetString("IDS_MENU_SELECTPART", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_STR_BOMPARENT() As String
            Get
                Return ResourceManager.GetString("IDS_STR_BOMPARENT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_TIP_COPYCODETOPARTNAME() As String
            Get
                Return ResourceManager.GetString("IDS_TIP_COPYCODETOPARTNAME", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_TIP_COPYDESCRTOPARTNAME() As String
            Get
                Return ResourceManager.GetString("IDS_TIP_COPYDESCRTOPARTNAME", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_TIP_CUSTOMDISPLAY() As String
            Get
                Return ResourceManager.GetString("IDS_TIP_CUSTOMDISPLAY", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_TIP_EXPORT() As String
            Get
                Return ResourceManager.GetString("IDS_TIP_EXPORT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_TIP_INCLUDESHAPEINBOM() As String
            Get
                Return ResourceManager.GetString("IDS_TIP_INCLUDESHAPEINBOM", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_TIP_INDENTLIST() As String
            Get
                Return ResourceManager.GetString("IDS_TIP_INDENTLIST", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_TIP_PARTSONLY() As String
            Get
                Return ResourceManager.GetString("IDS_TIP_PARTSONLY", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_TIP_SELNEXTPART() As String
            Get
                Return ResourceManager.GetString("IDS_TIP_SELNEXTPART", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_TIP_SELPREVPART() As String
            Get
                Return ResourceManager.GetString("IDS_TIP_SELPREVPART", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_TIP_SHOWBOM() As String
            Get
                Return ResourceManager.GetString("IDS_TIP_SHOWBOM", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_TIP_SUPPRESSMANAGER() As String
            Get
                Return ResourceManager.GetString("IDS_TIP_SUPPRESSMANAGER", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_TIP_TOPLEVEL() As String
            Get
                Return ResourceManager.GetString("IDS_TIP_TOPLEVEL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_TIP_USERSETQUANTITY() As String
            Get
                Return ResourceManager.GetString("IDS_TIP_USERSETQUANTITY", resourceCulture)
            End Get
        End Property

    End Module

End Namespace
