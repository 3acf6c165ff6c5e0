Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    '''   The strings and images of My Project/Resources.resx: texts of the BOM, custom data and
    '''   search, and the toolbar and tree images.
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("DraraRen.Resources", GetType(Resources).Assembly)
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

        Friend ReadOnly Property Attachment1() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Attachment1", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property AttachmentAdd() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AttachmentAdd", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property AttachmentOpen() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AttachmentOpen", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property AttachmentRemove() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AttachmentRemove", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property AttachmentRemoveAll() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AttachmentRemoveAll", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property AttachmentSave() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AttachmentSave", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property AutoResizeBOM() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AutoResizeBOM", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BOMCompact() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BOMCompact", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BOMConfig() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BOMConfig", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BOMCount() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BOMCount", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BOMCustom() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BOMCustom", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BOMLayoutRestore() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BOMLayoutRestore", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BOMLayoutSave() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BOMLayoutSave", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BOMNoCode() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BOMNoCode", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BOMOption() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BOMOption", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BOMOption1() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BOMOption1", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BOMSM() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BOMSM", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BOMSUpp() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BOMSUpp", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BOMTab() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BOMTab", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BOMType() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BOMType", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BOMType2() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BOMType2", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BOMType3() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BOMType3", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BOMType4() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BOMType4", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BOMType5() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BOMType5", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BOMTypeFlat() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BOMTypeFlat", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Category() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Category", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ClearSearch() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ClearSearch", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ClearTree() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ClearTree", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ConfDel() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ConfDel", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Config1() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Config1", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CustomToChildren_delete() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CustomToChildren_delete", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CutsomToChildren_add() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CutsomToChildren_add", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property EditExportedBOM() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("EditExportedBOM", resourceCulture), Global.System.Drawing.Bitmap)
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

        Friend ReadOnly Property I004() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("I004", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ICD() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ICD", resourceCulture), Global.System.Drawing.Bitmap)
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

        Friend ReadOnly Property MSG_EMPTYCATEGORYFILTERS() As String
            Get
                Return ResourceManager.GetString("MSG_EMPTYCATEGORYFILTERS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Material() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Material", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MirrorON() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("MirrorON", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MultiBOM() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("MultiBOM", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property NETHD() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("NETHD", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property OPTSEARCHMATERIAL_ASSEMBLIES1() As String
            Get
                Return ResourceManager.GetString("OPTSEARCHMATERIAL_ASSEMBLIES1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OPTSEARCHMATERIAL_ASSEMBLIES2() As String
            Get
                Return ResourceManager.GetString("OPTSEARCHMATERIAL_ASSEMBLIES2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OPTSEARCHMATERIAL_ASSTREATASPART1() As String
            Get
                Return ResourceManager.GetString("OPTSEARCHMATERIAL_ASSTREATASPART1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OPTSEARCHMATERIAL_ASSTREATASPART2() As String
            Get
                Return ResourceManager.GetString("OPTSEARCHMATERIAL_ASSTREATASPART2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RelaceText() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("RelaceText", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ResizeAllBOM() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ResizeAllBOM", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SNFIELDTITLE() As String
            Get
                Return ResourceManager.GetString("SNFIELDTITLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SN_BOMIMPORTED() As String
            Get
                Return ResourceManager.GetString("SN_BOMIMPORTED", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SN_BOMLEVEL() As String
            Get
                Return ResourceManager.GetString("SN_BOMLEVEL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SN_BOMMISMATHCH() As String
            Get
                Return ResourceManager.GetString("SN_BOMMISMATHCH", resourceCulture)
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

        Friend ReadOnly Property SN_CUSTOMBOM_ALL() As String
            Get
                Return ResourceManager.GetString("SN_CUSTOMBOM_ALL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SN_CUSTOMBOM_ASSEMBLIES() As String
            Get
                Return ResourceManager.GetString("SN_CUSTOMBOM_ASSEMBLIES", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SN_CUSTOMBOM_PARTS() As String
            Get
                Return ResourceManager.GetString("SN_CUSTOMBOM_PARTS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SN_DESCRIPTION() As String
            Get
                Return ResourceManager.GetString("SN_DESCRIPTION", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SN_EMPTY_VALUE_FOR_CUSTOM() As String
            Get
                Return ResourceManager.GetString("SN_EMPTY_VALUE_FOR_CUSTOM", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SN_ERROR_RPTFILE() As String
            Get
                Return ResourceManager.GetString("SN_ERROR_RPTFILE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SN_GETCUSTOMFROMPARENT() As String
            Get
                Return ResourceManager.GetString("SN_GETCUSTOMFROMPARENT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SN_NEWCUSTOM() As String
            Get
                Return ResourceManager.GetString("SN_NEWCUSTOM", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SN_OPTIONFLATBOM_ADDTOBOM() As String
            Get
                Return ResourceManager.GetString("SN_OPTIONFLATBOM_ADDTOBOM", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SN_OPTIONFLATBOM_DONTADDTOBOM() As String
            Get
                Return ResourceManager.GetString("SN_OPTIONFLATBOM_DONTADDTOBOM", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SN_OPTIONFLATBOM_TREATASASS() As String
            Get
                Return ResourceManager.GetString("SN_OPTIONFLATBOM_TREATASASS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SN_OPTIONFLATBOM_TREATASPART() As String
            Get
                Return ResourceManager.GetString("SN_OPTIONFLATBOM_TREATASPART", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SN_PARTNUMBER() As String
            Get
                Return ResourceManager.GetString("SN_PARTNUMBER", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SN_PARTSUPDATED() As String
            Get
                Return ResourceManager.GetString("SN_PARTSUPDATED", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SN_QUANTITY() As String
            Get
                Return ResourceManager.GetString("SN_QUANTITY", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SN_SETCUSTOMTOCHILDREN() As String
            Get
                Return ResourceManager.GetString("SN_SETCUSTOMTOCHILDREN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SN_STOPBOMELABORATION() As String
            Get
                Return ResourceManager.GetString("SN_STOPBOMELABORATION", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SN_UPDATEIPROCODEGEN() As String
            Get
                Return ResourceManager.GetString("SN_UPDATEIPROCODEGEN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SN_VALUENOTZERO() As String
            Get
                Return ResourceManager.GetString("SN_VALUENOTZERO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SN_WOULDYOUSAVECHANGES() As String
            Get
                Return ResourceManager.GetString("SN_WOULDYOUSAVECHANGES", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Search() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Search", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property StartCodeAuto() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("StartCodeAuto", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SuppressMgr() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SuppressMgr", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SuppressSel() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SuppressSel", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TabNotSel() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TabNotSel", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TransparentMgr() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TransparentMgr", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeAss() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TreeAss", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreePart() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TreePart", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TreeSM() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TreeSM", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property UnsuppressSel() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("UnsuppressSel", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property UpdateTree() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("UpdateTree", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ZoomOnSelection() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ZoomOnSelection", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _Select() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_Select", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _error() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_error", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property add() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("add", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property conf_BOM_003() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("conf_BOM_003", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property control_panel_access() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("control_panel_access", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property cross() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("cross", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property edit() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("edit", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_extension_dwg() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("file_extension_dwg", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property info_16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("info_16", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property save_as() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("save_as", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property settings() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("settings", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property sort() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("sort", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property sort_ascending() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("sort_ascending", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property sort_descending() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("sort_descending", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property table_delete() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("table_delete", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tb04_excel() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("tb04_excel", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tb04_excel1() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("tb04_excel1", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tb04b_cursor() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("tb04b_cursor", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tb08_cvs() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("tb08_cvs", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tick() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("tick", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
