Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  一个强类型的资源类，用于查找本地化的字符串等。
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  返回此类使用的缓存的 ResourceManager 实例。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("DralaNor.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  使用此强类型资源类，为所有资源查找
        '''  重写当前线程的 CurrentUICulture 属性。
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
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_COSMETIC_THREADS() As String
            Get
                Return ResourceManager.GetString("IDS_COSMETIC_THREADS", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_CS_TRANSFER_CALLOUT() As String
            Get
                Return ResourceManager.GetString("IDS_CS_TRANSFER_CALLOUT", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_CS_TRANSFER_THREAD() As String
            Get
                Return ResourceManager.GetString("IDS_CS_TRANSFER_THREAD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_BOLT_OPT_COUNTERSUNK() As String
            Get
                Return ResourceManager.GetString("IDS_DG_BOLT_OPT_COUNTERSUNK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_BOLT_OPT_HEX() As String
            Get
                Return ResourceManager.GetString("IDS_DG_BOLT_OPT_HEX", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_BOLT_OPT_HEX_STRUCTURE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_BOLT_OPT_HEX_STRUCTURE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_BOLT_OPT_ROUND() As String
            Get
                Return ResourceManager.GetString("IDS_DG_BOLT_OPT_ROUND", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_BOLT_OPT_ROUND_HEAD_FIN_NECK() As String
            Get
                Return ResourceManager.GetString("IDS_DG_BOLT_OPT_ROUND_HEAD_FIN_NECK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_BOLT_OPT_ROUND_HEAD_SQUARE_NECK() As String
            Get
                Return ResourceManager.GetString("IDS_DG_BOLT_OPT_ROUND_HEAD_SQUARE_NECK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_BOLT_OPT_SQUARE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_BOLT_OPT_SQUARE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_BOLT_OPT_T_HEAD() As String
            Get
                Return ResourceManager.GetString("IDS_DG_BOLT_OPT_T_HEAD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_BOLTS() As String
            Get
                Return ResourceManager.GetString("IDS_DG_BOLTS", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_BTN_CANCEL() As String
            Get
                Return ResourceManager.GetString("IDS_DG_BTN_CANCEL", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_BTN_OK() As String
            Get
                Return ResourceManager.GetString("IDS_DG_BTN_OK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_CBO_MATERIAL_ALUMINUM() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CBO_MATERIAL_ALUMINUM", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_CBO_MATERIAL_BRASS() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CBO_MATERIAL_BRASS", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_CBO_MATERIAL_BRONZE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CBO_MATERIAL_BRONZE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_CBO_MATERIAL_COPPER() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CBO_MATERIAL_COPPER", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_CBO_MATERIAL_NYLON() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CBO_MATERIAL_NYLON", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_CBO_MATERIAL_STAINLESS_STEEL() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CBO_MATERIAL_STAINLESS_STEEL", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_CBO_POINT_TYPES_CHAMFERED() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CBO_POINT_TYPES_CHAMFERED", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_CBO_POINT_TYPES_CONE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CBO_POINT_TYPES_CONE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_CBO_POINT_TYPES_FLAT() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CBO_POINT_TYPES_FLAT", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_CBO_POINT_TYPES_ROUND() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CBO_POINT_TYPES_ROUND", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_CBO_POINT_TYPES_SELF_TAPPING() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CBO_POINT_TYPES_SELF_TAPPING", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_CHK_ADD_NUT() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CHK_ADD_NUT", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_CHK_ADD_WASHER() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CHK_ADD_WASHER", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_FRAME_BODY_TYPES() As String
            Get
                Return ResourceManager.GetString("IDS_DG_FRAME_BODY_TYPES", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_FRAME_CROSS_RECESSES() As String
            Get
                Return ResourceManager.GetString("IDS_DG_FRAME_CROSS_RECESSES", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_FRAME_HEAD_TYPES() As String
            Get
                Return ResourceManager.GetString("IDS_DG_FRAME_HEAD_TYPES", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_FRAME_PARAMETERS() As String
            Get
                Return ResourceManager.GetString("IDS_DG_FRAME_PARAMETERS", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_FRAME_SIZE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_FRAME_SIZE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_FRAME_TYPES() As String
            Get
                Return ResourceManager.GetString("IDS_DG_FRAME_TYPES", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_LBL_BODY_DIAMETER() As String
            Get
                Return ResourceManager.GetString("IDS_DG_LBL_BODY_DIAMETER", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_LBL_HOUSING_DIAMETER() As String
            Get
                Return ResourceManager.GetString("IDS_DG_LBL_HOUSING_DIAMETER", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_LBL_LENGTH() As String
            Get
                Return ResourceManager.GetString("IDS_DG_LBL_LENGTH", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_LBL_MATERIAL() As String
            Get
                Return ResourceManager.GetString("IDS_DG_LBL_MATERIAL", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_LBL_NOMINAL_SIZE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_LBL_NOMINAL_SIZE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_LBL_PITCH() As String
            Get
                Return ResourceManager.GetString("IDS_DG_LBL_PITCH", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_LBL_POINT_TYPES() As String
            Get
                Return ResourceManager.GetString("IDS_DG_LBL_POINT_TYPES", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_LBL_REDUCED_DIAMETER() As String
            Get
                Return ResourceManager.GetString("IDS_DG_LBL_REDUCED_DIAMETER", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_LBL_SHAFT_DIAMETER() As String
            Get
                Return ResourceManager.GetString("IDS_DG_LBL_SHAFT_DIAMETER", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_LBL_SHOULDER_DIAMETER() As String
            Get
                Return ResourceManager.GetString("IDS_DG_LBL_SHOULDER_DIAMETER", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_LBL_THREADS_PER_INCH() As String
            Get
                Return ResourceManager.GetString("IDS_DG_LBL_THREADS_PER_INCH", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_MENU_NO_0() As String
            Get
                Return ResourceManager.GetString("IDS_DG_MENU_NO_0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_MENU_NO_1() As String
            Get
                Return ResourceManager.GetString("IDS_DG_MENU_NO_1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_MENU_NO_10() As String
            Get
                Return ResourceManager.GetString("IDS_DG_MENU_NO_10", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_MENU_NO_12() As String
            Get
                Return ResourceManager.GetString("IDS_DG_MENU_NO_12", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_MENU_NO_2() As String
            Get
                Return ResourceManager.GetString("IDS_DG_MENU_NO_2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_MENU_NO_3() As String
            Get
                Return ResourceManager.GetString("IDS_DG_MENU_NO_3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_MENU_NO_4() As String
            Get
                Return ResourceManager.GetString("IDS_DG_MENU_NO_4", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_MENU_NO_5() As String
            Get
                Return ResourceManager.GetString("IDS_DG_MENU_NO_5", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_MENU_NO_6() As String
            Get
                Return ResourceManager.GetString("IDS_DG_MENU_NO_6", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_MENU_NO_8() As String
            Get
                Return ResourceManager.GetString("IDS_DG_MENU_NO_8", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_NUTS() As String
            Get
                Return ResourceManager.GetString("IDS_DG_NUTS", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_NUTS_OPT_DOME() As String
            Get
                Return ResourceManager.GetString("IDS_DG_NUTS_OPT_DOME", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_NUTS_OPT_DRILLEDHOLEINONEFACEA() As String
            Get
                Return ResourceManager.GetString("IDS_DG_NUTS_OPT_DRILLEDHOLEINONEFACEA", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_NUTS_OPT_DRILLEDHOLEINONEFACEB() As String
            Get
                Return ResourceManager.GetString("IDS_DG_NUTS_OPT_DRILLEDHOLEINONEFACEB", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_NUTS_OPT_FLANGE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_NUTS_OPT_FLANGE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_NUTS_OPT_INSERT_LOCKING() As String
            Get
                Return ResourceManager.GetString("IDS_DG_NUTS_OPT_INSERT_LOCKING", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_NUTS_OPT_INSERTROUNDA() As String
            Get
                Return ResourceManager.GetString("IDS_DG_NUTS_OPT_INSERTROUNDA", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_NUTS_OPT_INSERTROUNDB() As String
            Get
                Return ResourceManager.GetString("IDS_DG_NUTS_OPT_INSERTROUNDB", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_NUTS_OPT_NOFILLET() As String
            Get
                Return ResourceManager.GetString("IDS_DG_NUTS_OPT_NOFILLET", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_NUTS_OPT_PINHOLEINSIDE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_NUTS_OPT_PINHOLEINSIDE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_NUTS_OPT_QUAD() As String
            Get
                Return ResourceManager.GetString("IDS_DG_NUTS_OPT_QUAD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_NUTS_OPT_QUADANDFLANGE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_NUTS_OPT_QUADANDFLANGE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_NUTS_OPT_ROUND() As String
            Get
                Return ResourceManager.GetString("IDS_DG_NUTS_OPT_ROUND", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_NUTS_OPT_SELF_LOCKING() As String
            Get
                Return ResourceManager.GetString("IDS_DG_NUTS_OPT_SELF_LOCKING", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_NUTS_OPT_SLOTTED_CASTLE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_NUTS_OPT_SLOTTED_CASTLE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_NUTS_OPT_SLOTTEDROUNDA() As String
            Get
                Return ResourceManager.GetString("IDS_DG_NUTS_OPT_SLOTTEDROUNDA", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_NUTS_OPT_SLOTTEDROUNDB() As String
            Get
                Return ResourceManager.GetString("IDS_DG_NUTS_OPT_SLOTTEDROUNDB", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_NUTS_OPT_SMALLROUND() As String
            Get
                Return ResourceManager.GetString("IDS_DG_NUTS_OPT_SMALLROUND", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_NUTS_OPT_SQUARE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_NUTS_OPT_SQUARE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_NUTS_OPT_STANDARD() As String
            Get
                Return ResourceManager.GetString("IDS_DG_NUTS_OPT_STANDARD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_NUTS_OPT_STANDARD_ROUND() As String
            Get
                Return ResourceManager.GetString("IDS_DG_NUTS_OPT_STANDARD_ROUND", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_NUTS_OPT_WASHER_FACE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_NUTS_OPT_WASHER_FACE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_NUTS_OPT_WING() As String
            Get
                Return ResourceManager.GetString("IDS_DG_NUTS_OPT_WING", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_OPT_ENGLISH() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_ENGLISH", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_OPT_HEAVY() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_HEAVY", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_OPT_JAM() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_JAM", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_OPT_METRIC() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_METRIC", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_OPT_NARROW() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_NARROW", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_OPT_NO_BODY() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_NO_BODY", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_OPT_REDUCED() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_REDUCED", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_OPT_REGULAR() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_REGULAR", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_OPT_SHOULDER() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_SHOULDER", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_OPT_STANDARD() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_STANDARD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_OPT_WIDE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_OPT_WIDE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_PINS_OPT_COTTER() As String
            Get
                Return ResourceManager.GetString("IDS_DG_PINS_OPT_COTTER", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_PINS_OPT_GROOVED() As String
            Get
                Return ResourceManager.GetString("IDS_DG_PINS_OPT_GROOVED", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_PINS_OPT_PARALLEL() As String
            Get
                Return ResourceManager.GetString("IDS_DG_PINS_OPT_PARALLEL", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_PINS_OPT_SPRING_TENSION() As String
            Get
                Return ResourceManager.GetString("IDS_DG_PINS_OPT_SPRING_TENSION", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_PINS_OPT_TAPER() As String
            Get
                Return ResourceManager.GetString("IDS_DG_PINS_OPT_TAPER", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_RINGS() As String
            Get
                Return ResourceManager.GetString("IDS_DG_RINGS", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_RINGS_OPT_ERING() As String
            Get
                Return ResourceManager.GetString("IDS_DG_RINGS_OPT_ERING", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_RINGS_OPT_EXTERNAL() As String
            Get
                Return ResourceManager.GetString("IDS_DG_RINGS_OPT_EXTERNAL", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_RINGS_OPT_EXTERNAL_SELF_LOCKING() As String
            Get
                Return ResourceManager.GetString("IDS_DG_RINGS_OPT_EXTERNAL_SELF_LOCKING", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_RINGS_OPT_INTERNAL() As String
            Get
                Return ResourceManager.GetString("IDS_DG_RINGS_OPT_INTERNAL", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_RINGS_OPT_INTERNAL_SELF_LOCKING() As String
            Get
                Return ResourceManager.GetString("IDS_DG_RINGS_OPT_INTERNAL_SELF_LOCKING", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_RINGS_OPT_LUG_EXTERNAL() As String
            Get
                Return ResourceManager.GetString("IDS_DG_RINGS_OPT_LUG_EXTERNAL", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_SCREW_OPT_CHEESE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_SCREW_OPT_CHEESE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_SCREW_OPT_COUNTERSUNK() As String
            Get
                Return ResourceManager.GetString("IDS_DG_SCREW_OPT_COUNTERSUNK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_SCREW_OPT_COUNTERSUNK_OVAL() As String
            Get
                Return ResourceManager.GetString("IDS_DG_SCREW_OPT_COUNTERSUNK_OVAL", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_SCREW_OPT_CR_HEX() As String
            Get
                Return ResourceManager.GetString("IDS_DG_SCREW_OPT_CR_HEX", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_SCREW_OPT_CR_SLOT() As String
            Get
                Return ResourceManager.GetString("IDS_DG_SCREW_OPT_CR_SLOT", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_SCREW_OPT_CR_TYPE_1() As String
            Get
                Return ResourceManager.GetString("IDS_DG_SCREW_OPT_CR_TYPE_1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_SCREW_OPT_CR_TYPE_1A() As String
            Get
                Return ResourceManager.GetString("IDS_DG_SCREW_OPT_CR_TYPE_1A", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_SCREW_OPT_CR_TYPE_II() As String
            Get
                Return ResourceManager.GetString("IDS_DG_SCREW_OPT_CR_TYPE_II", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_SCREW_OPT_CR_TYPE_III() As String
            Get
                Return ResourceManager.GetString("IDS_DG_SCREW_OPT_CR_TYPE_III", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_SCREW_OPT_FILLISTER() As String
            Get
                Return ResourceManager.GetString("IDS_DG_SCREW_OPT_FILLISTER", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_SCREW_OPT_HEX() As String
            Get
                Return ResourceManager.GetString("IDS_DG_SCREW_OPT_HEX", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_SCREW_OPT_HEX_FLANGE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_SCREW_OPT_HEX_FLANGE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_SCREW_OPT_HEX_WASHER() As String
            Get
                Return ResourceManager.GetString("IDS_DG_SCREW_OPT_HEX_WASHER", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_SCREW_OPT_NO_HEAD() As String
            Get
                Return ResourceManager.GetString("IDS_DG_SCREW_OPT_NO_HEAD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_SCREW_OPT_PAN() As String
            Get
                Return ResourceManager.GetString("IDS_DG_SCREW_OPT_PAN", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_SCREW_OPT_ROUND() As String
            Get
                Return ResourceManager.GetString("IDS_DG_SCREW_OPT_ROUND", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_SCREW_OPT_SOCKET() As String
            Get
                Return ResourceManager.GetString("IDS_DG_SCREW_OPT_SOCKET", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_SCREW_OPT_THUMB() As String
            Get
                Return ResourceManager.GetString("IDS_DG_SCREW_OPT_THUMB", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_SCREW_OPT_WING() As String
            Get
                Return ResourceManager.GetString("IDS_DG_SCREW_OPT_WING", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_SCREWS() As String
            Get
                Return ResourceManager.GetString("IDS_DG_SCREWS", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_TAB_BOLTS() As String
            Get
                Return ResourceManager.GetString("IDS_DG_TAB_BOLTS", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_TAB_NUTS() As String
            Get
                Return ResourceManager.GetString("IDS_DG_TAB_NUTS", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_TAB_PINS() As String
            Get
                Return ResourceManager.GetString("IDS_DG_TAB_PINS", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_TAB_RINGS() As String
            Get
                Return ResourceManager.GetString("IDS_DG_TAB_RINGS", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_TAB_SCREWS() As String
            Get
                Return ResourceManager.GetString("IDS_DG_TAB_SCREWS", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_TAB_WASHERS() As String
            Get
                Return ResourceManager.GetString("IDS_DG_TAB_WASHERS", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_WASHERS() As String
            Get
                Return ResourceManager.GetString("IDS_DG_WASHERS", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_WASHERS_OPT_CHAMFERED() As String
            Get
                Return ResourceManager.GetString("IDS_DG_WASHERS_OPT_CHAMFERED", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_WASHERS_OPT_CRINKLE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_WASHERS_OPT_CRINKLE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_WASHERS_OPT_DOUBLE_COIL() As String
            Get
                Return ResourceManager.GetString("IDS_DG_WASHERS_OPT_DOUBLE_COIL", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_WASHERS_OPT_EXTERNAL_TEETH() As String
            Get
                Return ResourceManager.GetString("IDS_DG_WASHERS_OPT_EXTERNAL_TEETH", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_WASHERS_OPT_INTERNAL_TEETH() As String
            Get
                Return ResourceManager.GetString("IDS_DG_WASHERS_OPT_INTERNAL_TEETH", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_WASHERS_OPT_PLAIN() As String
            Get
                Return ResourceManager.GetString("IDS_DG_WASHERS_OPT_PLAIN", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_WASHERS_OPT_ROUND_TAPER() As String
            Get
                Return ResourceManager.GetString("IDS_DG_WASHERS_OPT_ROUND_TAPER", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_WASHERS_OPT_SINGLE_COIL() As String
            Get
                Return ResourceManager.GetString("IDS_DG_WASHERS_OPT_SINGLE_COIL", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DG_WASHERS_OPT_SQUARE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_WASHERS_OPT_SQUARE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DR_BOLTS1() As String
            Get
                Return ResourceManager.GetString("IDS_DR_BOLTS1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DR_BOLTS2() As String
            Get
                Return ResourceManager.GetString("IDS_DR_BOLTS2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DR_NUTS1() As String
            Get
                Return ResourceManager.GetString("IDS_DR_NUTS1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DR_NUTS2() As String
            Get
                Return ResourceManager.GetString("IDS_DR_NUTS2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DR_NUTS3() As String
            Get
                Return ResourceManager.GetString("IDS_DR_NUTS3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DR_NUTS4() As String
            Get
                Return ResourceManager.GetString("IDS_DR_NUTS4", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DR_NUTS5() As String
            Get
                Return ResourceManager.GetString("IDS_DR_NUTS5", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DR_NUTS6() As String
            Get
                Return ResourceManager.GetString("IDS_DR_NUTS6", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DR_RINGS1() As String
            Get
                Return ResourceManager.GetString("IDS_DR_RINGS1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DR_RINGS2() As String
            Get
                Return ResourceManager.GetString("IDS_DR_RINGS2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DR_RINGS3() As String
            Get
                Return ResourceManager.GetString("IDS_DR_RINGS3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DR_RINGS4() As String
            Get
                Return ResourceManager.GetString("IDS_DR_RINGS4", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DR_SCREWS1() As String
            Get
                Return ResourceManager.GetString("IDS_DR_SCREWS1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DR_SCREWS2() As String
            Get
                Return ResourceManager.GetString("IDS_DR_SCREWS2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DR_SCREWS3() As String
            Get
                Return ResourceManager.GetString("IDS_DR_SCREWS3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DR_SCREWS4() As String
            Get
                Return ResourceManager.GetString("IDS_DR_SCREWS4", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DR_WASHERS1() As String
            Get
                Return ResourceManager.GetString("IDS_DR_WASHERS1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DR_WASHERS2() As String
            Get
                Return ResourceManager.GetString("IDS_DR_WASHERS2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DR_WASHERS3() As String
            Get
                Return ResourceManager.GetString("IDS_DR_WASHERS3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_DR_WASHERS4() As String
            Get
                Return ResourceManager.GetString("IDS_DR_WASHERS4", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_ERROR_DATAGRIDVIEW_EXCEPTION() As String
            Get
                Return ResourceManager.GetString("IDS_ERROR_DATAGRIDVIEW_EXCEPTION", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_ERROR_INPUT_NOTBENULL() As String
            Get
                Return ResourceManager.GetString("IDS_ERROR_INPUT_NOTBENULL", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_ERROR_MM_UNIT_ONLY() As String
            Get
                Return ResourceManager.GetString("IDS_ERROR_MM_UNIT_ONLY", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_EXCEPT_MESSAGE() As String
            Get
                Return ResourceManager.GetString("IDS_EXCEPT_MESSAGE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_MB_EXPRESSION_ERROR_TITLE() As String
            Get
                Return ResourceManager.GetString("IDS_MB_EXPRESSION_ERROR_TITLE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_MB_UNIMPLEMENTED_FUNCTIONALITY() As String
            Get
                Return ResourceManager.GetString("IDS_MB_UNIMPLEMENTED_FUNCTIONALITY", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_MB_UNIMPLEMENTED_TITLE() As String
            Get
                Return ResourceManager.GetString("IDS_MB_UNIMPLEMENTED_TITLE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_MB_VALIDATION_CIRC_DEPENDENCY() As String
            Get
                Return ResourceManager.GetString("IDS_MB_VALIDATION_CIRC_DEPENDENCY", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_MB_VALIDATION_DEPENDENT_FIELD() As String
            Get
                Return ResourceManager.GetString("IDS_MB_VALIDATION_DEPENDENT_FIELD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_MB_VALIDATION_DISABLED_FIELD() As String
            Get
                Return ResourceManager.GetString("IDS_MB_VALIDATION_DISABLED_FIELD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_MB_VALIDATION_LENGTH_1() As String
            Get
                Return ResourceManager.GetString("IDS_MB_VALIDATION_LENGTH_1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_MB_VALIDATION_LENGTH_2() As String
            Get
                Return ResourceManager.GetString("IDS_MB_VALIDATION_LENGTH_2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_MB_VALIDATION_NOMINAL_SIZE() As String
            Get
                Return ResourceManager.GetString("IDS_MB_VALIDATION_NOMINAL_SIZE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_MB_VALIDATION_POSITIVE_NUM_1() As String
            Get
                Return ResourceManager.GetString("IDS_MB_VALIDATION_POSITIVE_NUM_1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_MB_VALIDATION_POSITIVE_NUM_2() As String
            Get
                Return ResourceManager.GetString("IDS_MB_VALIDATION_POSITIVE_NUM_2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_MB_VALIDATION_TITLE() As String
            Get
                Return ResourceManager.GetString("IDS_MB_VALIDATION_TITLE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_MB_VALIDATION_UNABLE_TO_EVALUATE() As String
            Get
                Return ResourceManager.GetString("IDS_MB_VALIDATION_UNABLE_TO_EVALUATE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_MB_WARNING_1() As String
            Get
                Return ResourceManager.GetString("IDS_MB_WARNING_1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_MB_WARNING_2() As String
            Get
                Return ResourceManager.GetString("IDS_MB_WARNING_2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_MB_WARNING_3() As String
            Get
                Return ResourceManager.GetString("IDS_MB_WARNING_3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_MB_WARNING_TITLE() As String
            Get
                Return ResourceManager.GetString("IDS_MB_WARNING_TITLE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_MORE() As String
            Get
                Return ResourceManager.GetString("IDS_MORE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_NONE() As String
            Get
                Return ResourceManager.GetString("IDS_NONE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SB_BOLT_ADD_NUT() As String
            Get
                Return ResourceManager.GetString("IDS_SB_BOLT_ADD_NUT", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SB_BOLT_ADD_WASHER() As String
            Get
                Return ResourceManager.GetString("IDS_SB_BOLT_ADD_WASHER", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SB_BOLT_BODY_DIAMETER() As String
            Get
                Return ResourceManager.GetString("IDS_SB_BOLT_BODY_DIAMETER", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SB_BOLT_LENGTH() As String
            Get
                Return ResourceManager.GetString("IDS_SB_BOLT_LENGTH", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SB_BOLT_NOMINAL_SIZE() As String
            Get
                Return ResourceManager.GetString("IDS_SB_BOLT_NOMINAL_SIZE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SB_BOLT_PITCH() As String
            Get
                Return ResourceManager.GetString("IDS_SB_BOLT_PITCH", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SB_BOLT_THREADS_PER_INCH() As String
            Get
                Return ResourceManager.GetString("IDS_SB_BOLT_THREADS_PER_INCH", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SB_CREATING_BOLT_BODY() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CREATING_BOLT_BODY", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SB_CREATING_BOLT_HEAD() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CREATING_BOLT_HEAD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SB_CREATING_CROSS_RECESS() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CREATING_CROSS_RECESS", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SB_CREATING_NUT() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CREATING_NUT", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SB_CREATING_PIN() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CREATING_PIN", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SB_CREATING_RING() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CREATING_RING", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SB_CREATING_SCREW_BODY() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CREATING_SCREW_BODY", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SB_CREATING_SCREW_HEAD() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CREATING_SCREW_HEAD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SB_CREATING_WASHER() As String
            Get
                Return ResourceManager.GetString("IDS_SB_CREATING_WASHER", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SB_GENERATING_PARENT_INFO() As String
            Get
                Return ResourceManager.GetString("IDS_SB_GENERATING_PARENT_INFO", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SB_NUT_NOMINAL_SIZE() As String
            Get
                Return ResourceManager.GetString("IDS_SB_NUT_NOMINAL_SIZE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SB_NUT_PITCH() As String
            Get
                Return ResourceManager.GetString("IDS_SB_NUT_PITCH", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SB_NUT_THREADS_PER_INCH() As String
            Get
                Return ResourceManager.GetString("IDS_SB_NUT_THREADS_PER_INCH", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SB_PIN_LENGTH() As String
            Get
                Return ResourceManager.GetString("IDS_SB_PIN_LENGTH", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SB_PIN_NOMINAL_SIZE() As String
            Get
                Return ResourceManager.GetString("IDS_SB_PIN_NOMINAL_SIZE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SB_RING_HOUSING_DIAMETER() As String
            Get
                Return ResourceManager.GetString("IDS_SB_RING_HOUSING_DIAMETER", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SB_RING_SHAFT_DIAMETER() As String
            Get
                Return ResourceManager.GetString("IDS_SB_RING_SHAFT_DIAMETER", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SB_SCREW_BODY_DIAMETER() As String
            Get
                Return ResourceManager.GetString("IDS_SB_SCREW_BODY_DIAMETER", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SB_SCREW_LENGTH() As String
            Get
                Return ResourceManager.GetString("IDS_SB_SCREW_LENGTH", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SB_SCREW_NOMINAL_SIZE() As String
            Get
                Return ResourceManager.GetString("IDS_SB_SCREW_NOMINAL_SIZE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SB_SCREW_PITCH() As String
            Get
                Return ResourceManager.GetString("IDS_SB_SCREW_PITCH", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SB_SCREW_POINT_TYPES() As String
            Get
                Return ResourceManager.GetString("IDS_SB_SCREW_POINT_TYPES", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SB_SCREW_THREADS_PER_INCH() As String
            Get
                Return ResourceManager.GetString("IDS_SB_SCREW_THREADS_PER_INCH", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SB_WASHER_NOMINAL_SIZE() As String
            Get
                Return ResourceManager.GetString("IDS_SB_WASHER_NOMINAL_SIZE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_BODY_GRID_JOINT_BOND_A() As String
            Get
                Return ResourceManager.GetString("IDS_SN_BODY_GRID_JOINT_BOND_A", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_BODY_GRID_JOINT_BOND_B() As String
            Get
                Return ResourceManager.GetString("IDS_SN_BODY_GRID_JOINT_BOND_B", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_BODY_HOLE_SHAPE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_BODY_HOLE_SHAPE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_BODY_WREST_STRENGTH_1() As String
            Get
                Return ResourceManager.GetString("IDS_SN_BODY_WREST_STRENGTH_1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_BODY_WREST_STRENGTH_2() As String
            Get
                Return ResourceManager.GetString("IDS_SN_BODY_WREST_STRENGTH_2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_BOLT() As String
            Get
                Return ResourceManager.GetString("IDS_SN_BOLT", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_BOLT_ASSEMBLY() As String
            Get
                Return ResourceManager.GetString("IDS_SN_BOLT_ASSEMBLY", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_BOLT_BODY() As String
            Get
                Return ResourceManager.GetString("IDS_SN_BOLT_BODY", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_BOLT_BODY_TWO() As String
            Get
                Return ResourceManager.GetString("IDS_SN_BOLT_BODY_TWO", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_BOLT_COUNTERSUNK() As String
            Get
                Return ResourceManager.GetString("IDS_SN_BOLT_COUNTERSUNK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_BOLT_COUNTERSUNK_ROUNDNECK() As String
            Get
                Return ResourceManager.GetString("IDS_SN_BOLT_COUNTERSUNK_ROUNDNECK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_BOLT_COUNTERSUNK_TWONIBS() As String
            Get
                Return ResourceManager.GetString("IDS_SN_BOLT_COUNTERSUNK_TWONIBS", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_BOLT_COUNTERSUNK_WITHNIB() As String
            Get
                Return ResourceManager.GetString("IDS_SN_BOLT_COUNTERSUNK_WITHNIB", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_BOLT_EYE_HEAD() As String
            Get
                Return ResourceManager.GetString("IDS_SN_BOLT_EYE_HEAD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_BOLT_EYELET() As String
            Get
                Return ResourceManager.GetString("IDS_SN_BOLT_EYELET", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_BOLT_GRID_JIONT() As String
            Get
                Return ResourceManager.GetString("IDS_SN_BOLT_GRID_JIONT", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_BOLT_HEMIROUND_SQUARENECK() As String
            Get
                Return ResourceManager.GetString("IDS_SN_BOLT_HEMIROUND_SQUARENECK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_BOLT_HEMIROUND_WITHNIB() As String
            Get
                Return ResourceManager.GetString("IDS_SN_BOLT_HEMIROUND_WITHNIB", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_BOLT_HEX() As String
            Get
                Return ResourceManager.GetString("IDS_SN_BOLT_HEX", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_BOLT_HEX_FLANGE_ROUND_SUNK() As String
            Get
                Return ResourceManager.GetString("IDS_SN_BOLT_HEX_FLANGE_ROUND_SUNK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_BOLT_HEX_ROUND_SUNK() As String
            Get
                Return ResourceManager.GetString("IDS_SN_BOLT_HEX_ROUND_SUNK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_BOLT_HEX_SLOT() As String
            Get
                Return ResourceManager.GetString("IDS_SN_BOLT_HEX_SLOT", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_BOLT_HEX_STRUCT() As String
            Get
                Return ResourceManager.GetString("IDS_SN_BOLT_HEX_STRUCT", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_BOLT_HEX_TWO_HOLE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_BOLT_HEX_TWO_HOLE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_BOLT_LARGE_HEMIROUND_SQUARENECK() As String
            Get
                Return ResourceManager.GetString("IDS_SN_BOLT_LARGE_HEMIROUND_SQUARENECK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_BOLT_LARGE_OBLATE_SQUARENECK() As String
            Get
                Return ResourceManager.GetString("IDS_SN_BOLT_LARGE_OBLATE_SQUARENECK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_BOLT_ORTHOGONAL_EYELET() As String
            Get
                Return ResourceManager.GetString("IDS_SN_BOLT_ORTHOGONAL_EYELET", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_BOLT_ROUND() As String
            Get
                Return ResourceManager.GetString("IDS_SN_BOLT_ROUND", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_BOLT_ROUND_FIN() As String
            Get
                Return ResourceManager.GetString("IDS_SN_BOLT_ROUND_FIN", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_BOLT_ROUND_SQUARE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_BOLT_ROUND_SQUARE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_BOLT_ROUND_WITHNIB() As String
            Get
                Return ResourceManager.GetString("IDS_SN_BOLT_ROUND_WITHNIB", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_BOLT_SMALLHEMIROUND_LOWSQUARENECK() As String
            Get
                Return ResourceManager.GetString("IDS_SN_BOLT_SMALLHEMIROUND_LOWSQUARENECK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_BOLT_SQUARE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_BOLT_SQUARE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_BOLT_STRENGTHHEMIROUND_SQUARENECK() As String
            Get
                Return ResourceManager.GetString("IDS_SN_BOLT_STRENGTHHEMIROUND_SQUARENECK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_BOLT_THEAD() As String
            Get
                Return ResourceManager.GetString("IDS_SN_BOLT_THEAD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_BOLT_TSHAPE_HEAD() As String
            Get
                Return ResourceManager.GetString("IDS_SN_BOLT_TSHAPE_HEAD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_BOLT_USHAPE_HEAD() As String
            Get
                Return ResourceManager.GetString("IDS_SN_BOLT_USHAPE_HEAD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_BOLT_WREST_HIGHSTRENGTH_HEAD() As String
            Get
                Return ResourceManager.GetString("IDS_SN_BOLT_WREST_HIGHSTRENGTH_HEAD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_CASTLE_SLOT_1() As String
            Get
                Return ResourceManager.GetString("IDS_SN_CASTLE_SLOT_1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_CASTLE_SLOT_2() As String
            Get
                Return ResourceManager.GetString("IDS_SN_CASTLE_SLOT_2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_CASTLE_SLOT_3() As String
            Get
                Return ResourceManager.GetString("IDS_SN_CASTLE_SLOT_3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_CHAMFERED_WASHER() As String
            Get
                Return ResourceManager.GetString("IDS_SN_CHAMFERED_WASHER", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_CHEESE_HEAD() As String
            Get
                Return ResourceManager.GetString("IDS_SN_CHEESE_HEAD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_COIL_CONNECTOR() As String
            Get
                Return ResourceManager.GetString("IDS_SN_COIL_CONNECTOR", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_COTTER_PIN() As String
            Get
                Return ResourceManager.GetString("IDS_SN_COTTER_PIN", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_COUNTER_SUNK1_SHAPE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_COUNTER_SUNK1_SHAPE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_COUNTER_SUNK2_SHAPE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_COUNTER_SUNK2_SHAPE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_COUNTERSUNK_HEAD() As String
            Get
                Return ResourceManager.GetString("IDS_SN_COUNTERSUNK_HEAD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_COUNTERSUNKHEADRIVETED_NUT() As String
            Get
                Return ResourceManager.GetString("IDS_SN_COUNTERSUNKHEADRIVETED_NUT", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_CRINKLE_WASHER() As String
            Get
                Return ResourceManager.GetString("IDS_SN_CRINKLE_WASHER", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_DOME_HEAD() As String
            Get
                Return ResourceManager.GetString("IDS_SN_DOME_HEAD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_ERROR_TOOMANYDEPENDENCY() As String
            Get
                Return ResourceManager.GetString("IDS_SN_ERROR_TOOMANYDEPENDENCY", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_ERROR_UNIT() As String
            Get
                Return ResourceManager.GetString("IDS_SN_ERROR_UNIT", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_ESL_HOLE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_ESL_HOLE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_ESL_SHAPE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_ESL_SHAPE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_EXTERNAL_RING() As String
            Get
                Return ResourceManager.GetString("IDS_SN_EXTERNAL_RING", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_EXTERNAL_TEETH_WASHER() As String
            Get
                Return ResourceManager.GetString("IDS_SN_EXTERNAL_TEETH_WASHER", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_EYELET_CYLINDER1_SHAPE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_EYELET_CYLINDER1_SHAPE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_EYELET_CYLINDER2_SHAPE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_EYELET_CYLINDER2_SHAPE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_FASTENER() As String
            Get
                Return ResourceManager.GetString("IDS_SN_FASTENER", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_FASTENER_CALLOUT() As String
            Get
                Return ResourceManager.GetString("IDS_SN_FASTENER_CALLOUT", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_FASTENER_CANCEL() As String
            Get
                Return ResourceManager.GetString("IDS_SN_FASTENER_CANCEL", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_FASTENER_MAJORTYPE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_FASTENER_MAJORTYPE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_FASTENER_NEXT() As String
            Get
                Return ResourceManager.GetString("IDS_SN_FASTENER_NEXT", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_FASTENER_SUBTYPE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_FASTENER_SUBTYPE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_FASTENERS_BACK() As String
            Get
                Return ResourceManager.GetString("IDS_SN_FASTENERS_BACK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_FASTENERS_OK() As String
            Get
                Return ResourceManager.GetString("IDS_SN_FASTENERS_OK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_FILLISTER_HEAD() As String
            Get
                Return ResourceManager.GetString("IDS_SN_FILLISTER_HEAD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_FIN() As String
            Get
                Return ResourceManager.GetString("IDS_SN_FIN", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_FLANGE_SHAPE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_FLANGE_SHAPE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_FLATHEADHEXAGONRIVETED_NUT() As String
            Get
                Return ResourceManager.GetString("IDS_SN_FLATHEADHEXAGONRIVETED_NUT", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_FLATHEADRIVETED_NUT() As String
            Get
                Return ResourceManager.GetString("IDS_SN_FLATHEADRIVETED_NUT", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_FORAXILE_RING() As String
            Get
                Return ResourceManager.GetString("IDS_SN_FORAXILE_RING", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_FORNUT_WASHER() As String
            Get
                Return ResourceManager.GetString("IDS_SN_FORNUT_WASHER", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_GRID_JIONT_HEAD() As String
            Get
                Return ResourceManager.GetString("IDS_SN_GRID_JIONT_HEAD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_GROOVE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_GROOVE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_GROOVED_PIN() As String
            Get
                Return ResourceManager.GetString("IDS_SN_GROOVED_PIN", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_HEAD_HOLE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_HEAD_HOLE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_HEAD_HOLE1_SHAPE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_HEAD_HOLE1_SHAPE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_HEAD_HOLE2_SHAPE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_HEAD_HOLE2_SHAPE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_HEAD_RESHAPING() As String
            Get
                Return ResourceManager.GetString("IDS_SN_HEAD_RESHAPING", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_HEAD_WREST_HIGHSTRENGTH_SHAPE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_HEAD_WREST_HIGHSTRENGTH_SHAPE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_HEMI_ROUND_SHAPE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_HEMI_ROUND_SHAPE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_HEX_FLANGE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_HEX_FLANGE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_HEX_HEAD() As String
            Get
                Return ResourceManager.GetString("IDS_SN_HEX_HEAD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_HEX_STRUCT_SHAPE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_HEX_STRUCT_SHAPE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_HEX_WASHER() As String
            Get
                Return ResourceManager.GetString("IDS_SN_HEX_WASHER", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_HEXGONSOCKET_HEAD() As String
            Get
                Return ResourceManager.GetString("IDS_SN_HEXGONSOCKET_HEAD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_HEXWELD_NUT() As String
            Get
                Return ResourceManager.GetString("IDS_SN_HEXWELD_NUT", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_IN_EXTERNAL_RING() As String
            Get
                Return ResourceManager.GetString("IDS_SN_IN_EXTERNAL_RING", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_INTERNAL_RING() As String
            Get
                Return ResourceManager.GetString("IDS_SN_INTERNAL_RING", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_INTERNAL_TEETH_WASHER() As String
            Get
                Return ResourceManager.GetString("IDS_SN_INTERNAL_TEETH_WASHER", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_IRON_RING() As String
            Get
                Return ResourceManager.GetString("IDS_SN_IRON_RING", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_IRONLOCK_RING() As String
            Get
                Return ResourceManager.GetString("IDS_SN_IRONLOCK_RING", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_ISL_HOLE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_ISL_HOLE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_ISL_SHAPE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_ISL_SHAPE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_KNURLED_HEAD() As String
            Get
                Return ResourceManager.GetString("IDS_SN_KNURLED_HEAD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_KNURLEDTHUMB_HEAD() As String
            Get
                Return ResourceManager.GetString("IDS_SN_KNURLEDTHUMB_HEAD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_KNURLLED_NUT() As String
            Get
                Return ResourceManager.GetString("IDS_SN_KNURLLED_NUT", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_LARGE_HEMI_ROUND_SHAPE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_LARGE_HEMI_ROUND_SHAPE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_LIFTING_NUT() As String
            Get
                Return ResourceManager.GetString("IDS_SN_LIFTING_NUT", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_LOCKRING_RING() As String
            Get
                Return ResourceManager.GetString("IDS_SN_LOCKRING_RING", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_LUG_EXTERNAL_RING() As String
            Get
                Return ResourceManager.GetString("IDS_SN_LUG_EXTERNAL_RING", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_LUG_WASHER() As String
            Get
                Return ResourceManager.GetString("IDS_SN_LUG_WASHER", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_NIB_SECOND_SHAPE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_NIB_SECOND_SHAPE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_NUT() As String
            Get
                Return ResourceManager.GetString("IDS_SN_NUT", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_NUT_DOME() As String
            Get
                Return ResourceManager.GetString("IDS_SN_NUT_DOME", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_NUT_DRILLEDHOLEINONEFACEA() As String
            Get
                Return ResourceManager.GetString("IDS_SN_NUT_DRILLEDHOLEINONEFACEA", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_NUT_DRILLEDHOLEINONEFACEB() As String
            Get
                Return ResourceManager.GetString("IDS_SN_NUT_DRILLEDHOLEINONEFACEB", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_NUT_FACE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_NUT_FACE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_NUT_FLANGE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_NUT_FLANGE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_NUT_INSERT_LOCKING() As String
            Get
                Return ResourceManager.GetString("IDS_SN_NUT_INSERT_LOCKING", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_NUT_INSERTROUNDA() As String
            Get
                Return ResourceManager.GetString("IDS_SN_NUT_INSERTROUNDA", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_NUT_INSERTROUNDB() As String
            Get
                Return ResourceManager.GetString("IDS_SN_NUT_INSERTROUNDB", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_NUT_NOFILLET() As String
            Get
                Return ResourceManager.GetString("IDS_SN_NUT_NOFILLET", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_NUT_PINHOLEINSIDE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_NUT_PINHOLEINSIDE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_NUT_QUAD() As String
            Get
                Return ResourceManager.GetString("IDS_SN_NUT_QUAD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_NUT_QUADANDFLANGE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_NUT_QUADANDFLANGE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_NUT_ROUND() As String
            Get
                Return ResourceManager.GetString("IDS_SN_NUT_ROUND", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_NUT_SELF_LOCKING() As String
            Get
                Return ResourceManager.GetString("IDS_SN_NUT_SELF_LOCKING", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_NUT_SLOTTED_CASTLE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_NUT_SLOTTED_CASTLE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_NUT_SLOTTEDROUNDA() As String
            Get
                Return ResourceManager.GetString("IDS_SN_NUT_SLOTTEDROUNDA", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_NUT_SLOTTEDROUNDB() As String
            Get
                Return ResourceManager.GetString("IDS_SN_NUT_SLOTTEDROUNDB", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_NUT_SMALLROUND() As String
            Get
                Return ResourceManager.GetString("IDS_SN_NUT_SMALLROUND", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_NUT_SQUARE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_NUT_SQUARE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_NUT_STANDARD() As String
            Get
                Return ResourceManager.GetString("IDS_SN_NUT_STANDARD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_NUT_STANDARD_ROUND() As String
            Get
                Return ResourceManager.GetString("IDS_SN_NUT_STANDARD_ROUND", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_NUT_WASHER_FACE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_NUT_WASHER_FACE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_NUT_WING() As String
            Get
                Return ResourceManager.GetString("IDS_SN_NUT_WING", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_ONE_NIB_SHAPE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_ONE_NIB_SHAPE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_ORTHOGONAL_CYLINDER() As String
            Get
                Return ResourceManager.GetString("IDS_SN_ORTHOGONAL_CYLINDER", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_OVAL_HEAD() As String
            Get
                Return ResourceManager.GetString("IDS_SN_OVAL_HEAD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_PAN_HEAD() As String
            Get
                Return ResourceManager.GetString("IDS_SN_PAN_HEAD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_PARALLEL_PIN() As String
            Get
                Return ResourceManager.GetString("IDS_SN_PARALLEL_PIN", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_PATH_BOLT() As String
            Get
                Return ResourceManager.GetString("IDS_SN_PATH_BOLT", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_PATH_CHEESE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_PATH_CHEESE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_PATH_CIRCLIPS() As String
            Get
                Return ResourceManager.GetString("IDS_SN_PATH_CIRCLIPS", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_PATH_CROSSRECESS() As String
            Get
                Return ResourceManager.GetString("IDS_SN_PATH_CROSSRECESS", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_PATH_HEXBOLT() As String
            Get
                Return ResourceManager.GetString("IDS_SN_PATH_HEXBOLT", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_PATH_HEXNUT() As String
            Get
                Return ResourceManager.GetString("IDS_SN_PATH_HEXNUT", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_PATH_HEXSLOTTED() As String
            Get
                Return ResourceManager.GetString("IDS_SN_PATH_HEXSLOTTED", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_PATH_HEXTORQUE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_PATH_HEXTORQUE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_PATH_KNURLED() As String
            Get
                Return ResourceManager.GetString("IDS_SN_PATH_KNURLED", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_PATH_LOCK() As String
            Get
                Return ResourceManager.GetString("IDS_SN_PATH_LOCK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_PATH_NUT() As String
            Get
                Return ResourceManager.GetString("IDS_SN_PATH_NUT", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_PATH_OTHERBOLT() As String
            Get
                Return ResourceManager.GetString("IDS_SN_PATH_OTHERBOLT", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_PATH_OTHERINGS() As String
            Get
                Return ResourceManager.GetString("IDS_SN_PATH_OTHERINGS", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_PATH_OTHERNUTS() As String
            Get
                Return ResourceManager.GetString("IDS_SN_PATH_OTHERNUTS", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_PATH_OTHERTYPESCREW() As String
            Get
                Return ResourceManager.GetString("IDS_SN_PATH_OTHERTYPESCREW", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_PATH_OTHERWASHERS() As String
            Get
                Return ResourceManager.GetString("IDS_SN_PATH_OTHERWASHERS", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_PATH_RINGS() As String
            Get
                Return ResourceManager.GetString("IDS_SN_PATH_RINGS", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_PATH_ROUND() As String
            Get
                Return ResourceManager.GetString("IDS_SN_PATH_ROUND", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_PATH_SCREW() As String
            Get
                Return ResourceManager.GetString("IDS_SN_PATH_SCREW", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_PATH_SHAFT() As String
            Get
                Return ResourceManager.GetString("IDS_SN_PATH_SHAFT", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_PATH_SPRINGLOCK() As String
            Get
                Return ResourceManager.GetString("IDS_SN_PATH_SPRINGLOCK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_PATH_TAB() As String
            Get
                Return ResourceManager.GetString("IDS_SN_PATH_TAB", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_PATH_TIGHTEND() As String
            Get
                Return ResourceManager.GetString("IDS_SN_PATH_TIGHTEND", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_PATH_WASHERS() As String
            Get
                Return ResourceManager.GetString("IDS_SN_PATH_WASHERS", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_PIN() As String
            Get
                Return ResourceManager.GetString("IDS_SN_PIN", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_PIN_COTTER() As String
            Get
                Return ResourceManager.GetString("IDS_SN_PIN_COTTER", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_PIN_GROOVED() As String
            Get
                Return ResourceManager.GetString("IDS_SN_PIN_GROOVED", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_PIN_PARALLEL() As String
            Get
                Return ResourceManager.GetString("IDS_SN_PIN_PARALLEL", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_PIN_SPRING() As String
            Get
                Return ResourceManager.GetString("IDS_SN_PIN_SPRING", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_PIN_TAPER() As String
            Get
                Return ResourceManager.GetString("IDS_SN_PIN_TAPER", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_PLAIN_HEAD() As String
            Get
                Return ResourceManager.GetString("IDS_SN_PLAIN_HEAD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_PLAIN_WASHER() As String
            Get
                Return ResourceManager.GetString("IDS_SN_PLAIN_WASHER", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_PLAINWITHSHOULDER_HEAD() As String
            Get
                Return ResourceManager.GetString("IDS_SN_PLAINWITHSHOULDER_HEAD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_RECESS() As String
            Get
                Return ResourceManager.GetString("IDS_SN_RECESS", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_REMOVESHAPE_CYLINDER() As String
            Get
                Return ResourceManager.GetString("IDS_SN_REMOVESHAPE_CYLINDER", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_REMOVESHAPE_RING() As String
            Get
                Return ResourceManager.GetString("IDS_SN_REMOVESHAPE_RING", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_RING() As String
            Get
                Return ResourceManager.GetString("IDS_SN_RING", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_RING_ERING() As String
            Get
                Return ResourceManager.GetString("IDS_SN_RING_ERING", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_RING_ESL() As String
            Get
                Return ResourceManager.GetString("IDS_SN_RING_ESL", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_RING_EXTERNAL() As String
            Get
                Return ResourceManager.GetString("IDS_SN_RING_EXTERNAL", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_RING_FORAXILE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_RING_FORAXILE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_RING_IN_EXTERNAL() As String
            Get
                Return ResourceManager.GetString("IDS_SN_RING_IN_EXTERNAL", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_RING_INTERNAL() As String
            Get
                Return ResourceManager.GetString("IDS_SN_RING_INTERNAL", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_RING_IRONLOCK() As String
            Get
                Return ResourceManager.GetString("IDS_SN_RING_IRONLOCK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_RING_ISL() As String
            Get
                Return ResourceManager.GetString("IDS_SN_RING_ISL", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_RING_LOCKRING() As String
            Get
                Return ResourceManager.GetString("IDS_SN_RING_LOCKRING", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_RING_LUG_EXTERNAL() As String
            Get
                Return ResourceManager.GetString("IDS_SN_RING_LUG_EXTERNAL", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_RING_RINGENT() As String
            Get
                Return ResourceManager.GetString("IDS_SN_RING_RINGENT", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_RINGENT_RING() As String
            Get
                Return ResourceManager.GetString("IDS_SN_RINGENT_RING", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_RINGENT_WASHER() As String
            Get
                Return ResourceManager.GetString("IDS_SN_RINGENT_WASHER", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_ROUND_HEAD() As String
            Get
                Return ResourceManager.GetString("IDS_SN_ROUND_HEAD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_ROUND_SUNK_SHAPE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_ROUND_SUNK_SHAPE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_SCREW() As String
            Get
                Return ResourceManager.GetString("IDS_SN_SCREW", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_SCREW_BODY() As String
            Get
                Return ResourceManager.GetString("IDS_SN_SCREW_BODY", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_SCREW_CHEESE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_SCREW_CHEESE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_SCREW_COUNTERSUNK() As String
            Get
                Return ResourceManager.GetString("IDS_SN_SCREW_COUNTERSUNK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_SCREW_FILLISTER() As String
            Get
                Return ResourceManager.GetString("IDS_SN_SCREW_FILLISTER", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_SCREW_HEX() As String
            Get
                Return ResourceManager.GetString("IDS_SN_SCREW_HEX", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_SCREW_HEX_FLANGE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_SCREW_HEX_FLANGE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_SCREW_HEX_WASHER() As String
            Get
                Return ResourceManager.GetString("IDS_SN_SCREW_HEX_WASHER", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_SCREW_HEXGONSOCKET() As String
            Get
                Return ResourceManager.GetString("IDS_SN_SCREW_HEXGONSOCKET", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_SCREW_KNURLED() As String
            Get
                Return ResourceManager.GetString("IDS_SN_SCREW_KNURLED", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_SCREW_KNURLEDTHUMB() As String
            Get
                Return ResourceManager.GetString("IDS_SN_SCREW_KNURLEDTHUMB", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_SCREW_NO_HEAD() As String
            Get
                Return ResourceManager.GetString("IDS_SN_SCREW_NO_HEAD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_SCREW_OVAL() As String
            Get
                Return ResourceManager.GetString("IDS_SN_SCREW_OVAL", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_SCREW_PAN() As String
            Get
                Return ResourceManager.GetString("IDS_SN_SCREW_PAN", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_SCREW_PLAIN() As String
            Get
                Return ResourceManager.GetString("IDS_SN_SCREW_PLAIN", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_SCREW_PLAINWITHSHOULDER() As String
            Get
                Return ResourceManager.GetString("IDS_SN_SCREW_PLAINWITHSHOULDER", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_SCREW_ROUND() As String
            Get
                Return ResourceManager.GetString("IDS_SN_SCREW_ROUND", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_SCREW_SLOTTEDCAPSTAN() As String
            Get
                Return ResourceManager.GetString("IDS_SN_SCREW_SLOTTEDCAPSTAN", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_SCREW_SOCKET() As String
            Get
                Return ResourceManager.GetString("IDS_SN_SCREW_SOCKET", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_SCREW_SQUARESET() As String
            Get
                Return ResourceManager.GetString("IDS_SN_SCREW_SQUARESET", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_SCREW_THUMB() As String
            Get
                Return ResourceManager.GetString("IDS_SN_SCREW_THUMB", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_SCREW_WING() As String
            Get
                Return ResourceManager.GetString("IDS_SN_SCREW_WING", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_SELF_LOCKING_SLOTS() As String
            Get
                Return ResourceManager.GetString("IDS_SN_SELF_LOCKING_SLOTS", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_SINGLE_COIL_WASHER() As String
            Get
                Return ResourceManager.GetString("IDS_SN_SINGLE_COIL_WASHER", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_SLOTTEDCAPSTAN_HEAD() As String
            Get
                Return ResourceManager.GetString("IDS_SN_SLOTTEDCAPSTAN_HEAD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_SMALL_HEMI_ROUND_SHAPE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_SMALL_HEMI_ROUND_SHAPE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_SMALLCOUNTERSUNKHEADRIVETED_NUT() As String
            Get
                Return ResourceManager.GetString("IDS_SN_SMALLCOUNTERSUNKHEADRIVETED_NUT", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_SMALLCOUNTERSUNKHEADRIVETED120DEGREE_NUT() As String
            Get
                Return ResourceManager.GetString("IDS_SN_SMALLCOUNTERSUNKHEADRIVETED120DEGREE_NUT", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_SOCKET_HEAD() As String
            Get
                Return ResourceManager.GetString("IDS_SN_SOCKET_HEAD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_SPHERE_SHAPE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_SPHERE_SHAPE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_SPRING_PIN() As String
            Get
                Return ResourceManager.GetString("IDS_SN_SPRING_PIN", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_SQUARE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_SQUARE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_SQUARE_HEAD() As String
            Get
                Return ResourceManager.GetString("IDS_SN_SQUARE_HEAD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_SQUARE_NECK_SHAPE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_SQUARE_NECK_SHAPE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_SQUARE_NUT() As String
            Get
                Return ResourceManager.GetString("IDS_SN_SQUARE_NUT", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_SQUARE_WASHER() As String
            Get
                Return ResourceManager.GetString("IDS_SN_SQUARE_WASHER", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_SQUARESET_HEAD() As String
            Get
                Return ResourceManager.GetString("IDS_SN_SQUARESET_HEAD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_SQUAREWELD_NUT() As String
            Get
                Return ResourceManager.GetString("IDS_SN_SQUAREWELD_NUT", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_STANDARD_NUT() As String
            Get
                Return ResourceManager.GetString("IDS_SN_STANDARD_NUT", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_STRENGTH_HEMI_ROUND_SHAPE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_STRENGTH_HEMI_ROUND_SHAPE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_THEAD() As String
            Get
                Return ResourceManager.GetString("IDS_SN_THEAD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_THUMB_HEAD() As String
            Get
                Return ResourceManager.GetString("IDS_SN_THUMB_HEAD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_THUMB_RESHAPING() As String
            Get
                Return ResourceManager.GetString("IDS_SN_THUMB_RESHAPING", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_THUMB_SHOULDER() As String
            Get
                Return ResourceManager.GetString("IDS_SN_THUMB_SHOULDER", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_TIGHT_NUT() As String
            Get
                Return ResourceManager.GetString("IDS_SN_TIGHT_NUT", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_TOP_COIL() As String
            Get
                Return ResourceManager.GetString("IDS_SN_TOP_COIL", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_TSHAPE_BODY_SCREW_HOLE_SHAPE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_TSHAPE_BODY_SCREW_HOLE_SHAPE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_TSHAPE_HEAD() As String
            Get
                Return ResourceManager.GetString("IDS_SN_TSHAPE_HEAD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_TWO_NIBS_SHAPE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_TWO_NIBS_SHAPE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_TWONIBS_RESHAPE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_TWONIBS_RESHAPE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_TYPE_ABNORMAL() As String
            Get
                Return ResourceManager.GetString("IDS_SN_TYPE_ABNORMAL", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_TYPE_BOLT() As String
            Get
                Return ResourceManager.GetString("IDS_SN_TYPE_BOLT", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_TYPE_CHEESE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_TYPE_CHEESE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_TYPE_CIRCLIPS() As String
            Get
                Return ResourceManager.GetString("IDS_SN_TYPE_CIRCLIPS", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_TYPE_CROSS() As String
            Get
                Return ResourceManager.GetString("IDS_SN_TYPE_CROSS", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_TYPE_FLAT() As String
            Get
                Return ResourceManager.GetString("IDS_SN_TYPE_FLAT", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_TYPE_HEX() As String
            Get
                Return ResourceManager.GetString("IDS_SN_TYPE_HEX", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_TYPE_HEXLOCK() As String
            Get
                Return ResourceManager.GetString("IDS_SN_TYPE_HEXLOCK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_TYPE_HEXSLOTTED() As String
            Get
                Return ResourceManager.GetString("IDS_SN_TYPE_HEXSLOTTED", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_TYPE_KNURLED() As String
            Get
                Return ResourceManager.GetString("IDS_SN_TYPE_KNURLED", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_TYPE_LOCK() As String
            Get
                Return ResourceManager.GetString("IDS_SN_TYPE_LOCK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_TYPE_ROUND() As String
            Get
                Return ResourceManager.GetString("IDS_SN_TYPE_ROUND", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_TYPE_SHAFT() As String
            Get
                Return ResourceManager.GetString("IDS_SN_TYPE_SHAFT", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_TYPE_SPRING() As String
            Get
                Return ResourceManager.GetString("IDS_SN_TYPE_SPRING", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_TYPE_SQUARE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_TYPE_SQUARE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_TYPE_TAB() As String
            Get
                Return ResourceManager.GetString("IDS_SN_TYPE_TAB", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_TYPE_TIGHTEND() As String
            Get
                Return ResourceManager.GetString("IDS_SN_TYPE_TIGHTEND", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_TYPE_TWOHEAD() As String
            Get
                Return ResourceManager.GetString("IDS_SN_TYPE_TWOHEAD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_TYPE_WELD() As String
            Get
                Return ResourceManager.GetString("IDS_SN_TYPE_WELD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_USHAPE_HEAD() As String
            Get
                Return ResourceManager.GetString("IDS_SN_USHAPE_HEAD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_WASHER() As String
            Get
                Return ResourceManager.GetString("IDS_SN_WASHER", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_WASHER_BLOCKSHAPE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_WASHER_BLOCKSHAPE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_WASHER_CHAMFERED() As String
            Get
                Return ResourceManager.GetString("IDS_SN_WASHER_CHAMFERED", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_WASHER_CRINKLE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_WASHER_CRINKLE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_WASHER_CRINKLE2() As String
            Get
                Return ResourceManager.GetString("IDS_SN_WASHER_CRINKLE2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_WASHER_DOUBLE_COIL() As String
            Get
                Return ResourceManager.GetString("IDS_SN_WASHER_DOUBLE_COIL", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_WASHER_EXTERNAL_TEETH() As String
            Get
                Return ResourceManager.GetString("IDS_SN_WASHER_EXTERNAL_TEETH", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_WASHER_FORNUT() As String
            Get
                Return ResourceManager.GetString("IDS_SN_WASHER_FORNUT", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_WASHER_INTERANL_TEETH() As String
            Get
                Return ResourceManager.GetString("IDS_SN_WASHER_INTERANL_TEETH", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_WASHER_LUG() As String
            Get
                Return ResourceManager.GetString("IDS_SN_WASHER_LUG", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_WASHER_PLAIN() As String
            Get
                Return ResourceManager.GetString("IDS_SN_WASHER_PLAIN", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_WASHER_RINGENT() As String
            Get
                Return ResourceManager.GetString("IDS_SN_WASHER_RINGENT", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_WASHER_ROUND_TAPER() As String
            Get
                Return ResourceManager.GetString("IDS_SN_WASHER_ROUND_TAPER", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_WASHER_SINGLE_COIL() As String
            Get
                Return ResourceManager.GetString("IDS_SN_WASHER_SINGLE_COIL", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_WASHER_SQUARE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_WASHER_SQUARE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_WASHER_TRIBLOCK() As String
            Get
                Return ResourceManager.GetString("IDS_SN_WASHER_TRIBLOCK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_WING_HEAD_BASE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_WING_HEAD_BASE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_WING_HEAD_WINGS() As String
            Get
                Return ResourceManager.GetString("IDS_SN_WING_HEAD_WINGS", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_WING_NUT_BASE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_WING_NUT_BASE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_WING_NUT_WINGS() As String
            Get
                Return ResourceManager.GetString("IDS_SN_WING_NUT_WINGS", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_SN_WINGS_NUT() As String
            Get
                Return ResourceManager.GetString("IDS_SN_WINGS_NUT", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_THREAD_CALLOUT() As String
            Get
                Return ResourceManager.GetString("IDS_THREAD_CALLOUT", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property IDS_THREAD_DESIGNATIONS() As String
            Get
                Return ResourceManager.GetString("IDS_THREAD_DESIGNATIONS", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property str101() As String
            Get
                Return ResourceManager.GetString("str101", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
