Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    '''   The strings and images of My Project/Resources.resx: the texts of the extension objects'
    '''   menu entries and the images of the Excel parameters dialog.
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("NorveNix.Resources", GetType(Resources).Assembly)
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

        Friend ReadOnly Property SN_OPENDLGEXCELPARAMETERS() As String
            Get
                Return ResourceManager.GetString("SN_OPENDLGEXCELPARAMETERS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SN_OPENEXCELPARAMFILE() As String
            Get
                Return ResourceManager.GetString("SN_OPENEXCELPARAMFILE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SN_UPDATEEXCELPARAMETERS() As String
            Get
                Return ResourceManager.GetString("SN_UPDATEEXCELPARAMETERS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AddRow() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AddRow", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Addcustom() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Addcustom", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Apply() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Apply", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Cancel() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Cancel", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Conferma1() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Conferma1", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Export() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Export", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Gridedit() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Gridedit", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Rowdown() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Rowdown", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Rowup() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Rowup", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property addrow16x16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("addrow16x16", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property arrow_redo() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("arrow_redo", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property arrow_undo() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("arrow_undo", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property copy() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("copy", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property cut() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("cut", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property cvs() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("cvs", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property delete() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("delete", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property deletecustom() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("deletecustom", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property deletecustom16x16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("deletecustom16x16", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property deleterow() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("deleterow", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property deleterow_16x16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("deleterow_16x16", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property edititlecolumn() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("edititlecolumn", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property edittitlecolumn16x16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("edittitlecolumn16x16", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property excel() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("excel", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property image_capture() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("image_capture", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property image_preview() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("image_preview", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property image_select() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("image_select", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property import() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("import", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property info() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("info", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property paste() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("paste", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pdf() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("pdf", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property table_refresh() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("table_refresh", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property weight() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("weight", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
