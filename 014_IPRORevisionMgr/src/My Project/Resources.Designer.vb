Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    '''   The strings and images of My Project/Resources.resx: texts of the grids, tabs and the
    '''   workbook export, tree icons and toolbar images.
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("IPRORevisionMgr.Resources", GetType(Resources).Assembly)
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

        Friend ReadOnly Property add() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("add", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Attachment() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Attachment", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property edit() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("edit", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Excel() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Excel", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ExtLinkInfo() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ExtLinkInfo", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Hide_1() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Hide_1", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Hide_2() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Hide_2", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Hide_3() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Hide_3", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Hide_4() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Hide_4", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Hide_5() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Hide_5", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ICD() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ICD", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property info_16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("info_16", resourceCulture), Global.System.Drawing.Bitmap)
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

        Friend ReadOnly Property NETHD() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("NETHD", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Options() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Options", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Rev01() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Rev01", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property REV_REVDATE() As String
            Get
                Return ResourceManager.GetString("REV_REVDATE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property REV_REVNAME() As String
            Get
                Return ResourceManager.GetString("REV_REVNAME", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property REV_REVNOTE() As String
            Get
                Return ResourceManager.GetString("REV_REVNOTE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property REV_REVSDESCR() As String
            Get
                Return ResourceManager.GetString("REV_REVSDESCR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property REV_REVUSER() As String
            Get
                Return ResourceManager.GetString("REV_REVUSER", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property REV_TABREVISION() As String
            Get
                Return ResourceManager.GetString("REV_TABREVISION", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RevDeletel() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("RevDeletel", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SN_CATEGORY() As String
            Get
                Return ResourceManager.GetString("SN_CATEGORY", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SN_COLOR() As String
            Get
                Return ResourceManager.GetString("SN_COLOR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SN_COMPUTED() As String
            Get
                Return ResourceManager.GetString("SN_COMPUTED", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SN_DESCRIPTION() As String
            Get
                Return ResourceManager.GetString("SN_DESCRIPTION", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SN_INHERIT() As String
            Get
                Return ResourceManager.GetString("SN_INHERIT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SN_MATERIALNAME() As String
            Get
                Return ResourceManager.GetString("SN_MATERIALNAME", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SN_PARTNAME() As String
            Get
                Return ResourceManager.GetString("SN_PARTNAME", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SN_PARTNUMBER() As String
            Get
                Return ResourceManager.GetString("SN_PARTNUMBER", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SN_QUANTITY() As String
            Get
                Return ResourceManager.GetString("SN_QUANTITY", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property table_delete() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("table_delete", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeAss() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TreeAss", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeAssLink() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TreeAssLink", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeAssLinkSupp() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TreeAssLinkSupp", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeAssSupp() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TreeAssSupp", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeCurve3D() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TreeCurve3D", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeCurve3DLink() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TreeCurve3DLink", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeCurve3DLinkSupp() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TreeCurve3DLinkSupp", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeCurve3DSupp() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TreeCurve3DSupp", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeFacetPart() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TreeFacetPart", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeFacetPartLink() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TreeFacetPartLink", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeFacetPartLinkSupp() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TreeFacetPartLinkSupp", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeFacetPartSupp() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TreeFacetPartSupp", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeIShape() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TreeIShape", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeIShapeSupp() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TreeIShapeSupp", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreePart() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TreePart", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreePartLink() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TreePartLink", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreePartLinkSupp() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TreePartLinkSupp", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreePartSupp() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TreePartSupp", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreePImported() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TreePImported", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreePImportedLink() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TreePImportedLink", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreePImportedSupp() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TreePImportedSupp", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreePImportedSuppLink() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TreePImportedSuppLink", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeScene() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TreeScene", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeSM() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TreeSM", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeSMLink() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TreeSMLink", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeSMLinkSupp() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TreeSMLinkSupp", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeSMSupp() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TreeSMSupp", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeSurf() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TreeSurf", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeSurfLink() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TreeSurfLink", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeSurfLinkSupp() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TreeSurfLinkSupp", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeSurfSupp() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TreeSurfSupp", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ZoomOnSelection() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ZoomOnSelection", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
