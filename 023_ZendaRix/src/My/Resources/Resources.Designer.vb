Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ZendaRix.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend ReadOnly Property RESOURCE_A() As String
            Get
                Return ResourceManager.GetString("RESOURCE_A", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_A1() As String
            Get
                Return ResourceManager.GetString("RESOURCE_A1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_A2() As String
            Get
                Return ResourceManager.GetString("RESOURCE_A2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_ANGLE() As String
            Get
                Return ResourceManager.GetString("RESOURCE_ANGLE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_ANGLE_1() As String
            Get
                Return ResourceManager.GetString("RESOURCE_ANGLE_1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_ANGLE_2() As String
            Get
                Return ResourceManager.GetString("RESOURCE_ANGLE_2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_B_WIDTH() As String
            Get
                Return ResourceManager.GetString("RESOURCE_B_WIDTH", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_BMP_101() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RESOURCE_BMP_101", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_BMP_102() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RESOURCE_BMP_102", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_BMP_103() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RESOURCE_BMP_103", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_BMP_104() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RESOURCE_BMP_104", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_BMP_105() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RESOURCE_BMP_105", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_BMP_106() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RESOURCE_BMP_106", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_BMP_107() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RESOURCE_BMP_107", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_BMP_108() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RESOURCE_BMP_108", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_BMP_109() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RESOURCE_BMP_109", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_BMP_110() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RESOURCE_BMP_110", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_BMP_111() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RESOURCE_BMP_111", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_BMP_112() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RESOURCE_BMP_112", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_BMP_113() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RESOURCE_BMP_113", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_BMP_114() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RESOURCE_BMP_114", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_BMP_115() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RESOURCE_BMP_115", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_BMP_116() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RESOURCE_BMP_116", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_BMP_117() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RESOURCE_BMP_117", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_BMP_118() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RESOURCE_BMP_118", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_BMP_119() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RESOURCE_BMP_119", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_BMP_120() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RESOURCE_BMP_120", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_BMP_121() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RESOURCE_BMP_121", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_BMP_122() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RESOURCE_BMP_122", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_BMP_123() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RESOURCE_BMP_123", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_BMP_124() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RESOURCE_BMP_124", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_BMP_125() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RESOURCE_BMP_125", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_BMP_126() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RESOURCE_BMP_126", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_BMP_127() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RESOURCE_BMP_127", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_BMP_128() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RESOURCE_BMP_128", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_BMP_129() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RESOURCE_BMP_129", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_BMP_130() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RESOURCE_BMP_130", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_BMP_131() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RESOURCE_BMP_131", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_BMP_132() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RESOURCE_BMP_132", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_BMP_133() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RESOURCE_BMP_133", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_BMP_134() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RESOURCE_BMP_134", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_BMP_135() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RESOURCE_BMP_135", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_BMP_136() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RESOURCE_BMP_136", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_BMP_137() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RESOURCE_BMP_137", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_BMP_138() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RESOURCE_BMP_138", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_BMP_139() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RESOURCE_BMP_139", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_BOT_BLEND() As String
            Get
                Return ResourceManager.GetString("RESOURCE_BOT_BLEND", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_BOT_BLEND_DESCR() As String
            Get
                Return ResourceManager.GetString("RESOURCE_BOT_BLEND_DESCR", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_BW() As String
            Get
                Return ResourceManager.GetString("RESOURCE_BW", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_C() As String
            Get
                Return ResourceManager.GetString("RESOURCE_C", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_COLON() As String
            Get
                Return ResourceManager.GetString("RESOURCE_COLON", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_COLUMNS() As String
            Get
                Return ResourceManager.GetString("RESOURCE_COLUMNS", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_COUNTER_ID() As String
            Get
                Return ResourceManager.GetString("RESOURCE_COUNTER_ID", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_COUNTER_OD() As String
            Get
                Return ResourceManager.GetString("RESOURCE_COUNTER_OD", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_D() As String
            Get
                Return ResourceManager.GetString("RESOURCE_D", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DEPTH() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DEPTH", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_BEAD_A() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_BEAD_A", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_BEAD_H() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_BEAD_H", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_BEAD_L() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_BEAD_L", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_BEAD_R() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_BEAD_R", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_BEAD_W() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_BEAD_W", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_CARDGUIDE_BW() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_CARDGUIDE_BW", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_CARDGUIDE_H() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_CARDGUIDE_H", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_CARDGUIDE_L() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_CARDGUIDE_L", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_CARDGUIDE_LL() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_CARDGUIDE_LL", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_CARDGUIDE_LR() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_CARDGUIDE_LR", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_CARDGUIDE_SR() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_CARDGUIDE_SR", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_CARDGUIDE_TW() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_CARDGUIDE_TW", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_CIRCLED_WIDTH() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_CIRCLED_WIDTH", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_CLOVERLEAF_A() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_CLOVERLEAF_A", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_CLOVERLEAF_R() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_CLOVERLEAF_R", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_CLOVERLEAF_SW() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_CLOVERLEAF_SW", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_CLOVERLEAF_TW() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_CLOVERLEAF_TW", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_COLS() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_COLS", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_CONNECTOR_L() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_CONNECTOR_L", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_CONNECTOR_OL() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_CONNECTOR_OL", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_CONNECTOR_OR() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_CONNECTOR_OR", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_CONNECTOR_OW() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_CONNECTOR_OW", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_CONNECTOR_R() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_CONNECTOR_R", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_CONNECTOR_W() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_CONNECTOR_W", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_COUNTER_D() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_COUNTER_D", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_COUNTER_ID() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_COUNTER_ID", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_COUNTER_OD() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_COUNTER_OD", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_COUNTERSINK_A() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_COUNTERSINK_A", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_COUNTERSINK_ID() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_COUNTERSINK_ID", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_COUNTERSINK_OD() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_COUNTERSINK_OD", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_DIAM_CIRC() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_DIAM_CIRC", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_DIMPLE_A() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_DIMPLE_A", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_DIMPLE_D() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_DIMPLE_D", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_DIMPLE_H() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_DIMPLE_H", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_DIMPLE_HD() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_DIMPLE_HD", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_EMBOSS_A() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_EMBOSS_A", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_EMBOSS_H() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_EMBOSS_H", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_EMBOSS_L() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_EMBOSS_L", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_EMBOSS_R() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_EMBOSS_R", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_EMBOSS_W() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_EMBOSS_W", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_FLANGE_2_H() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_FLANGE_2_H", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_FLANGE_D() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_FLANGE_D", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_FLANGE_H() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_FLANGE_H", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_FLANGE_ID() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_FLANGE_ID", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_FLANGE_OD() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_FLANGE_OD", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_FLANGE_R() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_FLANGE_R", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_HEIGHT_HEXAGON() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_HEIGHT_HEXAGON", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_INDENT() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_INDENT", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_KEYWAY_IN_L() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_KEYWAY_IN_L", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_KEYWAY_OUT_A() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_KEYWAY_OUT_A", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_KEYWAY_OUT_D() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_KEYWAY_OUT_D", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_KEYWAY_OUT_L() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_KEYWAY_OUT_L", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_KEYWAY_OUT_W() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_KEYWAY_OUT_W", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_LANCE_A1() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_LANCE_A1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_LANCE_A2() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_LANCE_A2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_LANCE_D() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_LANCE_D", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_LANCE_H() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_LANCE_H", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_LANCE_IL() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_LANCE_IL", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_LANCE_L() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_LANCE_L", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_LANCE_OL() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_LANCE_OL", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_LANCE_SW() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_LANCE_SW", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_LANCE_W() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_LANCE_W", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_LOUVER_A() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_LOUVER_A", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_LOUVER_D() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_LOUVER_D", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_LOUVER_L() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_LOUVER_L", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_LOUVER_OL() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_LOUVER_OL", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_LOUVER_OW() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_LOUVER_OW", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_LOUVER_R() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_LOUVER_R", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_LOUVER_W() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_LOUVER_W", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_OBROUND_H() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_OBROUND_H", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_OBROUND_L() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_OBROUND_L", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_OBROUND_W() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_OBROUND_W", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_PIERCE_H() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_PIERCE_H", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_PIERCE_L() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_PIERCE_L", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_PIERCE_PH() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_PIERCE_PH", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_PIERCE_PL() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_PIERCE_PL", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_PIERCE_PW() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_PIERCE_PW", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_PIERCE_ROUND_D() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_PIERCE_ROUND_D", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_PIERCE_ROUND_H() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_PIERCE_ROUND_H", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_PIERCE_ROUND_HD() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_PIERCE_ROUND_HD", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_PIERCE_ROUND_PD() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_PIERCE_ROUND_PD", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_PIERCE_ROUND_PH() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_PIERCE_ROUND_PH", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_PIERCE_W() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_PIERCE_W", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_POPOUT_D() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_POPOUT_D", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_RADIUS() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_RADIUS", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_RADIUS_RADII() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_RADIUS_RADII", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_RADIUS_WIDTH() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_RADIUS_WIDTH", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_RECT_H() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_RECT_H", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_RECT_L() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_RECT_L", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_RECT_W() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_RECT_W", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_ROWS() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_ROWS", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_SQUARE_L() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_SQUARE_L", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_TRAPEZOID_A() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_TRAPEZOID_A", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_TRAPEZOID_H() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_TRAPEZOID_H", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_TRAPEZOID_L() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_TRAPEZOID_L", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_X_SPACING() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_X_SPACING", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_Y_SPACING() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_Y_SPACING", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DIAMETER() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DIAMETER", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_ERROR_2TIMESR_PLUS_SLOT() As String
            Get
                Return ResourceManager.GetString("RESOURCE_ERROR_2TIMESR_PLUS_SLOT", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_ERROR_ALL_FIELDS_GTZ() As String
            Get
                Return ResourceManager.GetString("RESOURCE_ERROR_ALL_FIELDS_GTZ", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_ERROR_ANGLE_GT_0_LT_90_DEG() As String
            Get
                Return ResourceManager.GetString("RESOURCE_ERROR_ANGLE_GT_0_LT_90_DEG", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_ERROR_ANGLE_GT_0_LTOET_90_DEG() As String
            Get
                Return ResourceManager.GetString("RESOURCE_ERROR_ANGLE_GT_0_LTOET_90_DEG", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_ERROR_ANGLE_TOO_LARGE() As String
            Get
                Return ResourceManager.GetString("RESOURCE_ERROR_ANGLE_TOO_LARGE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_ERROR_ANGLE_TOO_LARGE_FOR_W() As String
            Get
                Return ResourceManager.GetString("RESOURCE_ERROR_ANGLE_TOO_LARGE_FOR_W", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_ERROR_BEAD_LENGTH_WIDTH() As String
            Get
                Return ResourceManager.GetString("RESOURCE_ERROR_BEAD_LENGTH_WIDTH", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_ERROR_CARDGUIDE_LENGTH_ALL() As String
            Get
                Return ResourceManager.GetString("RESOURCE_ERROR_CARDGUIDE_LENGTH_ALL", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_ERROR_CARDGUIDE_REGENERATION_DESCR() As String
            Get
                Return ResourceManager.GetString("RESOURCE_ERROR_CARDGUIDE_REGENERATION_DESCR", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_ERROR_CARDGUIDE_SHEET_THICKNESS_HEIGHT() As String
            Get
                Return ResourceManager.GetString("RESOURCE_ERROR_CARDGUIDE_SHEET_THICKNESS_HEIGHT", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_ERROR_CARDGUIDE_SHEET_THICKNESS_LIP_RADIUS() As String
            Get
                Return ResourceManager.GetString("RESOURCE_ERROR_CARDGUIDE_SHEET_THICKNESS_LIP_RADIUS", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_ERROR_CARDGUIDE_WIDTH() As String
            Get
                Return ResourceManager.GetString("RESOURCE_ERROR_CARDGUIDE_WIDTH", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_ERROR_COUNTER_ANGLE() As String
            Get
                Return ResourceManager.GetString("RESOURCE_ERROR_COUNTER_ANGLE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_ERROR_COUNTER_OD_ID() As String
            Get
                Return ResourceManager.GetString("RESOURCE_ERROR_COUNTER_OD_ID", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_ERROR_CUSTOM_PROFILE() As String
            Get
                Return ResourceManager.GetString("RESOURCE_ERROR_CUSTOM_PROFILE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_ERROR_DIAM_GREATER_THAN_ZERO() As String
            Get
                Return ResourceManager.GetString("RESOURCE_ERROR_DIAM_GREATER_THAN_ZERO", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_ERROR_DIAM_GT_WIDTH() As String
            Get
                Return ResourceManager.GetString("RESOURCE_ERROR_DIAM_GT_WIDTH", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_ERROR_DIAM_GT_WIDTH_2() As String
            Get
                Return ResourceManager.GetString("RESOURCE_ERROR_DIAM_GT_WIDTH_2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_ERROR_DIAM_GTOET_ZERO() As String
            Get
                Return ResourceManager.GetString("RESOURCE_ERROR_DIAM_GTOET_ZERO", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_ERROR_DIMPLE_HOLE_DIAMTER() As String
            Get
                Return ResourceManager.GetString("RESOURCE_ERROR_DIMPLE_HOLE_DIAMTER", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_ERROR_EMBOSS_LENGTH_WIDTH_RADIUS() As String
            Get
                Return ResourceManager.GetString("RESOURCE_ERROR_EMBOSS_LENGTH_WIDTH_RADIUS", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_ERROR_GREATER_THAN_ZERO() As String
            Get
                Return ResourceManager.GetString("RESOURCE_ERROR_GREATER_THAN_ZERO", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_ERROR_HEIGHT_GT_R() As String
            Get
                Return ResourceManager.GetString("RESOURCE_ERROR_HEIGHT_GT_R", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_ERROR_HEIGHT_GT_ZERO() As String
            Get
                Return ResourceManager.GetString("RESOURCE_ERROR_HEIGHT_GT_ZERO", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_ERROR_INITIALIZE_FORM_TITLE() As String
            Get
                Return ResourceManager.GetString("RESOURCE_ERROR_INITIALIZE_FORM_TITLE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_ERROR_INITIALIZE_MSG() As String
            Get
                Return ResourceManager.GetString("RESOURCE_ERROR_INITIALIZE_MSG", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_ERROR_INITIALIZE_PUNCH_TITLE() As String
            Get
                Return ResourceManager.GetString("RESOURCE_ERROR_INITIALIZE_PUNCH_TITLE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_ERROR_L_AND_W_GTZ() As String
            Get
                Return ResourceManager.GetString("RESOURCE_ERROR_L_AND_W_GTZ", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_ERROR_LENGTH_GREATER_DIAM() As String
            Get
                Return ResourceManager.GetString("RESOURCE_ERROR_LENGTH_GREATER_DIAM", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_ERROR_LESS_THAN_180_DEG() As String
            Get
                Return ResourceManager.GetString("RESOURCE_ERROR_LESS_THAN_180_DEG", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_ERROR_LESS_THAN_90_DEG() As String
            Get
                Return ResourceManager.GetString("RESOURCE_ERROR_LESS_THAN_90_DEG", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_ERROR_LOUVER_RADIUS_LENGTH() As String
            Get
                Return ResourceManager.GetString("RESOURCE_ERROR_LOUVER_RADIUS_LENGTH", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_ERROR_LOUVER_RADIUS_WIDTH() As String
            Get
                Return ResourceManager.GetString("RESOURCE_ERROR_LOUVER_RADIUS_WIDTH", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_ERROR_LOUVER_WIDTH_DEPTH() As String
            Get
                Return ResourceManager.GetString("RESOURCE_ERROR_LOUVER_WIDTH_DEPTH", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_ERROR_LOUVER_WIDTH_LENGTH() As String
            Get
                Return ResourceManager.GetString("RESOURCE_ERROR_LOUVER_WIDTH_LENGTH", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_ERROR_OL_GT_IL() As String
            Get
                Return ResourceManager.GetString("RESOURCE_ERROR_OL_GT_IL", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_ERROR_OW_GT_IW() As String
            Get
                Return ResourceManager.GetString("RESOURCE_ERROR_OW_GT_IW", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_ERROR_PIERCE_HOLE_DIAMETER() As String
            Get
                Return ResourceManager.GetString("RESOURCE_ERROR_PIERCE_HOLE_DIAMETER", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_ERROR_R_TW_SW_GTZ() As String
            Get
                Return ResourceManager.GetString("RESOURCE_ERROR_R_TW_SW_GTZ", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_ERROR_RADIUS_GTZ() As String
            Get
                Return ResourceManager.GetString("RESOURCE_ERROR_RADIUS_GTZ", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_ERROR_RADIUS_HALF_LENGTH() As String
            Get
                Return ResourceManager.GetString("RESOURCE_ERROR_RADIUS_HALF_LENGTH", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_ERROR_RADIUS_LESS_THAN() As String
            Get
                Return ResourceManager.GetString("RESOURCE_ERROR_RADIUS_LESS_THAN", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_ERROR_ROWS_COLUMNS_WHOLE() As String
            Get
                Return ResourceManager.GetString("RESOURCE_ERROR_ROWS_COLUMNS_WHOLE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_ERROR_W_AND_H_GTZ() As String
            Get
                Return ResourceManager.GetString("RESOURCE_ERROR_W_AND_H_GTZ", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_ERROR_WIDTH_GREATER_THAN_ZERO() As String
            Get
                Return ResourceManager.GetString("RESOURCE_ERROR_WIDTH_GREATER_THAN_ZERO", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_EVAL_CIRC_DEPEND() As String
            Get
                Return ResourceManager.GetString("RESOURCE_EVAL_CIRC_DEPEND", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_EVAL_DEPENDENT_FIELD() As String
            Get
                Return ResourceManager.GetString("RESOURCE_EVAL_DEPENDENT_FIELD", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_EVAL_DISABLED_FIELD() As String
            Get
                Return ResourceManager.GetString("RESOURCE_EVAL_DISABLED_FIELD", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_EVAL_ERROR_TITLE() As String
            Get
                Return ResourceManager.GetString("RESOURCE_EVAL_ERROR_TITLE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_EVAL_UNABLE_TO_EVAL() As String
            Get
                Return ResourceManager.GetString("RESOURCE_EVAL_UNABLE_TO_EVAL", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_EVALUATION_TITLE() As String
            Get
                Return ResourceManager.GetString("RESOURCE_EVALUATION_TITLE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_FORMING_SHAPE_SHEET_THICKNESS_DLG_CAPTION() As String
            Get
                Return ResourceManager.GetString("RESOURCE_FORMING_SHAPE_SHEET_THICKNESS_DLG_CAPTION", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_H() As String
            Get
                Return ResourceManager.GetString("RESOURCE_H", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_HD() As String
            Get
                Return ResourceManager.GetString("RESOURCE_HD", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_HEIGHT() As String
            Get
                Return ResourceManager.GetString("RESOURCE_HEIGHT", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_HOLE_DIAMETER() As String
            Get
                Return ResourceManager.GetString("RESOURCE_HOLE_DIAMETER", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_I() As String
            Get
                Return ResourceManager.GetString("RESOURCE_I", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_ID() As String
            Get
                Return ResourceManager.GetString("RESOURCE_ID", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_IL() As String
            Get
                Return ResourceManager.GetString("RESOURCE_IL", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_INDENT() As String
            Get
                Return ResourceManager.GetString("RESOURCE_INDENT", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_INNER_LENGTH() As String
            Get
                Return ResourceManager.GetString("RESOURCE_INNER_LENGTH", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_INNER_RADIUS() As String
            Get
                Return ResourceManager.GetString("RESOURCE_INNER_RADIUS", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_INNER_WIDTH() As String
            Get
                Return ResourceManager.GetString("RESOURCE_INNER_WIDTH", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_IR() As String
            Get
                Return ResourceManager.GetString("RESOURCE_IR", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_L() As String
            Get
                Return ResourceManager.GetString("RESOURCE_L", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_LENGTH() As String
            Get
                Return ResourceManager.GetString("RESOURCE_LENGTH", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_LIP_LENGTH() As String
            Get
                Return ResourceManager.GetString("RESOURCE_LIP_LENGTH", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_LIP_RADIUS() As String
            Get
                Return ResourceManager.GetString("RESOURCE_LIP_RADIUS", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_LL() As String
            Get
                Return ResourceManager.GetString("RESOURCE_LL", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_LR() As String
            Get
                Return ResourceManager.GetString("RESOURCE_LR", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_OD() As String
            Get
                Return ResourceManager.GetString("RESOURCE_OD", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_OL() As String
            Get
                Return ResourceManager.GetString("RESOURCE_OL", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_OR() As String
            Get
                Return ResourceManager.GetString("RESOURCE_OR", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_OUTER_LENGTH() As String
            Get
                Return ResourceManager.GetString("RESOURCE_OUTER_LENGTH", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_OUTER_RADIUS() As String
            Get
                Return ResourceManager.GetString("RESOURCE_OUTER_RADIUS", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_OUTER_WIDTH() As String
            Get
                Return ResourceManager.GetString("RESOURCE_OUTER_WIDTH", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_OW() As String
            Get
                Return ResourceManager.GetString("RESOURCE_OW", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_P_DIAMETER() As String
            Get
                Return ResourceManager.GetString("RESOURCE_P_DIAMETER", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_P_HEIGHT() As String
            Get
                Return ResourceManager.GetString("RESOURCE_P_HEIGHT", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_P_LENGTH() As String
            Get
                Return ResourceManager.GetString("RESOURCE_P_LENGTH", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_P_WIDTH() As String
            Get
                Return ResourceManager.GetString("RESOURCE_P_WIDTH", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_PD() As String
            Get
                Return ResourceManager.GetString("RESOURCE_PD", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_PH() As String
            Get
                Return ResourceManager.GetString("RESOURCE_PH", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_PL() As String
            Get
                Return ResourceManager.GetString("RESOURCE_PL", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_PW() As String
            Get
                Return ResourceManager.GetString("RESOURCE_PW", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_R() As String
            Get
                Return ResourceManager.GetString("RESOURCE_R", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_R1() As String
            Get
                Return ResourceManager.GetString("RESOURCE_R1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_R2() As String
            Get
                Return ResourceManager.GetString("RESOURCE_R2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_RADIUS() As String
            Get
                Return ResourceManager.GetString("RESOURCE_RADIUS", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_ROWS() As String
            Get
                Return ResourceManager.GetString("RESOURCE_ROWS", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_SHEET_THICKNESS() As String
            Get
                Return ResourceManager.GetString("RESOURCE_SHEET_THICKNESS", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_SLOT_RADIUS() As String
            Get
                Return ResourceManager.GetString("RESOURCE_SLOT_RADIUS", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_SLOT_WIDTH() As String
            Get
                Return ResourceManager.GetString("RESOURCE_SLOT_WIDTH", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_SPACING_X() As String
            Get
                Return ResourceManager.GetString("RESOURCE_SPACING_X", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_SPACING_Y() As String
            Get
                Return ResourceManager.GetString("RESOURCE_SPACING_Y", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_SR() As String
            Get
                Return ResourceManager.GetString("RESOURCE_SR", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_STR_311() As String
            Get
                Return ResourceManager.GetString("RESOURCE_STR_311", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_STR_312() As String
            Get
                Return ResourceManager.GetString("RESOURCE_STR_312", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_STR_313() As String
            Get
                Return ResourceManager.GetString("RESOURCE_STR_313", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_STR_314() As String
            Get
                Return ResourceManager.GetString("RESOURCE_STR_314", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_STR_315() As String
            Get
                Return ResourceManager.GetString("RESOURCE_STR_315", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_STR_316() As String
            Get
                Return ResourceManager.GetString("RESOURCE_STR_316", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_STR_317() As String
            Get
                Return ResourceManager.GetString("RESOURCE_STR_317", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_STR_318() As String
            Get
                Return ResourceManager.GetString("RESOURCE_STR_318", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_STR_319() As String
            Get
                Return ResourceManager.GetString("RESOURCE_STR_319", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_STR_320() As String
            Get
                Return ResourceManager.GetString("RESOURCE_STR_320", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_SW() As String
            Get
                Return ResourceManager.GetString("RESOURCE_SW", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_T_WIDTH() As String
            Get
                Return ResourceManager.GetString("RESOURCE_T_WIDTH", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_TOP_BLEND() As String
            Get
                Return ResourceManager.GetString("RESOURCE_TOP_BLEND", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_TOP_BLEND_DESCR() As String
            Get
                Return ResourceManager.GetString("RESOURCE_TOP_BLEND_DESCR", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_TOTAL_WIDTH() As String
            Get
                Return ResourceManager.GetString("RESOURCE_TOTAL_WIDTH", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_TW() As String
            Get
                Return ResourceManager.GetString("RESOURCE_TW", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_TW_2() As String
            Get
                Return ResourceManager.GetString("RESOURCE_TW_2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_W() As String
            Get
                Return ResourceManager.GetString("RESOURCE_W", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_WIDTH() As String
            Get
                Return ResourceManager.GetString("RESOURCE_WIDTH", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_X() As String
            Get
                Return ResourceManager.GetString("RESOURCE_X", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_Y() As String
            Get
                Return ResourceManager.GetString("RESOURCE_Y", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property RESOURCE_T() As String
            Get
                Return ResourceManager.GetString("RESOURCE_T", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_B() As String
            Get
                Return ResourceManager.GetString("RESOURCE_B", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_LEFT_ANGLE() As String
            Get
                Return ResourceManager.GetString("RESOURCE_LEFT_ANGLE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_LENGTH_L() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_LENGTH_L", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_HEIGHT_L() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_HEIGHT_L", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_LEFT_ANGLE() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_LEFT_ANGLE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_HOLE_DIAMETER_KWAY_IN() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_HOLE_DIAMETER_KWAY_IN", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_KEY_WIDTH() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_KEY_WIDTH", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_DEPTH_TO_FLAT_TANGENT_PT() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_DEPTH_TO_FLAT_TANGENT_PT", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_TAPER() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_TAPER", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RESOURCE_DESCR_DIAMETER() As String
            Get
                Return ResourceManager.GetString("RESOURCE_DESCR_DIAMETER", resourceCulture)
            End Get
        End Property
        
    End Module
End Namespace
