Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    '''   The strings and pictures of My Project/Resources.resx.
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ValtaZo.Resources", GetType(Resources).Assembly)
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

        Friend ReadOnly Property IDS_DG_CBO_THREAD_DEPTH_HOLE_EXTENT() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CBO_THREAD_DEPTH_HOLE_EXTENT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_CHK_TAPER() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CHK_TAPER", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_CHK_THREAD() As String
            Get
                Return ResourceManager.GetString("IDS_DG_CHK_THREAD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_EMPTY() As String
            Get
                Return ResourceManager.GetString("IDS_DG_EMPTY", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_FIT_LOOSE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_FIT_LOOSE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_FIT_NORMAL() As String
            Get
                Return ResourceManager.GetString("IDS_DG_FIT_NORMAL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_FIT_TIGHT() As String
            Get
                Return ResourceManager.GetString("IDS_DG_FIT_TIGHT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_LBL_CBORE_DIAMETER() As String
            Get
                Return ResourceManager.GetString("IDS_DG_LBL_CBORE_DIAMETER", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_LBL_CSINK_DIAMETER() As String
            Get
                Return ResourceManager.GetString("IDS_DG_LBL_CSINK_DIAMETER", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_LBL_HOLE_DIAMETER() As String
            Get
                Return ResourceManager.GetString("IDS_DG_LBL_HOLE_DIAMETER", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_LBL_HOLE_DIAMETER_2() As String
            Get
                Return ResourceManager.GetString("IDS_DG_LBL_HOLE_DIAMETER_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_PIC_COUNTERBORED_HOLE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_PIC_COUNTERBORED_HOLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_PIC_COUNTERDRILLED_HOLE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_PIC_COUNTERDRILLED_HOLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_PIC_COUNTERSUNK_HOLE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_PIC_COUNTERSUNK_HOLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_PIC_SIMPLE_HOLE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_PIC_SIMPLE_HOLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_DG_PIC_TAPERTHREAD_HOLE() As String
            Get
                Return ResourceManager.GetString("IDS_DG_PIC_TAPERTHREAD_HOLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MAXIMUM_SETTINGS() As String
            Get
                Return ResourceManager.GetString("IDS_MAXIMUM_SETTINGS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_ANGLE_GT_ZERO_1() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_ANGLE_GT_ZERO_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_ANGLE_GT_ZERO_2() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_ANGLE_GT_ZERO_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_BOTTOM_ANGLE_GT_ZERO_1() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_BOTTOM_ANGLE_GT_ZERO_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_BOTTOM_ANGLE_GT_ZERO_2() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_BOTTOM_ANGLE_GT_ZERO_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_COUNTERBORED() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_COUNTERBORED", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_COUNTERBORE_DEPTH_GT_ZERO() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_COUNTERBORE_DEPTH_GT_ZERO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_COUNTERDRILLED() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_COUNTERDRILLED", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_COUNTERSUNK() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_COUNTERSUNK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_DIAMETER_GT_ZERO() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_DIAMETER_GT_ZERO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_HOLE_DEPTH_GT_ZERO() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_HOLE_DEPTH_GT_ZERO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_HOLE_DIAM_GT_ZERO() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_HOLE_DIAM_GT_ZERO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_MAIN_1() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_MAIN_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_MAIN_2() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_MAIN_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_TAPER_GT_ZERO() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_TAPER_GT_ZERO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_ERROR_TITLE() As String
            Get
                Return ResourceManager.GetString("IDS_MB_ERROR_TITLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_MB_INVALID_INPUT_TITLE() As String
            Get
                Return ResourceManager.GetString("IDS_MB_INVALID_INPUT_TITLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_CUSTOM_HOLE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_CUSTOM_HOLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_SN_HOLE() As String
            Get
                Return ResourceManager.GetString("IDS_SN_HOLE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_TAPER_THREAD_NO_DATA() As String
            Get
                Return ResourceManager.GetString("IDS_TAPER_THREAD_NO_DATA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_TAPER_THREAD_PREFIX() As String
            Get
                Return ResourceManager.GetString("IDS_TAPER_THREAD_PREFIX", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_TOOLTIP_NUMERIC_EXPRESSION() As String
            Get
                Return ResourceManager.GetString("IDS_TOOLTIP_NUMERIC_EXPRESSION", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_TP_INVALID_INPUT() As String
            Get
                Return ResourceManager.GetString("IDS_TP_INVALID_INPUT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_UNIT_IN() As String
            Get
                Return ResourceManager.GetString("IDS_UNIT_IN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_UNIT_MM() As String
            Get
                Return ResourceManager.GetString("IDS_UNIT_MM", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_WARNING_TRANSFER_THREAD() As String
            Get
                Return ResourceManager.GetString("IDS_WARNING_TRANSFER_THREAD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property bmp101() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bmp101", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp102() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bmp102", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp103() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bmp103", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp104() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bmp104", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp105() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bmp105", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp106() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bmp106", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp107() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bmp107", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp108() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bmp108", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp109() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bmp109", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp110() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bmp110", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp111() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bmp111", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp112() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bmp112", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp113() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bmp113", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp114() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bmp114", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp115() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bmp115", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp116() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bmp116", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp117() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bmp117", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp118() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bmp118", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp119() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bmp119", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp120() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bmp120", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp121() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bmp121", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp122() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bmp122", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp123() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bmp123", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp124() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bmp124", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp125() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bmp125", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp126() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bmp126", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp127() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bmp127", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp128() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bmp128", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp129() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bmp129", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp130() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bmp130", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp131() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bmp131", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp132() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bmp132", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp133() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bmp133", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp134() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bmp134", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp135() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bmp135", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp136() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bmp136", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp137() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bmp137", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp138() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bmp138", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

    End Module

End Namespace
