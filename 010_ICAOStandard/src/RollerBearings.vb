Partial Module RollerBearings
#Region "RollerBearings"

    ' Roller bearings (single row) with positive angle of contact    
    Public Const BEARING_TBL_ROLLER_IROD As Short = 4                 ' (D2) Inner Diameter of Inner Ring
    ''' <summary>
    ''' Each table's own columns start at 4 and run in unbroken order, so inserting a column means
    ''' shifting every later constant in that region.
    ''' </summary>
    Public Const BEARING_TBL_ROLLER_ORID As Short = 5                 ' (D1) Outer Diameter of Outer Ring
    Public Const BEARING_TBL_ROLLER_FE As Short = 6                   ' (FE) Effective Preload Length
    Public Const BEARING_TBL_ROLLER_R1R2 As Short = 7                 ' (R1 and R2) Fillet Radii
    Public Const BEARING_TBL_ROLLER_R3R4 As Short = 8                 ' (R3 and R4) Socket Radii
    Public Const BEARING_TBL_ROLLER_ROLLLER_DIAM As Short = 9         ' Rolling element Diameter 

#End Region
#Region "SphericalBearings"

    ' Roller bearings (single row) with positive angle of contact
    ' Requirements
    ' 1. Loads are predominately radial with a relatively small amount of thrust
    Public Const BEARING_TBL_SPH_ROLLER_D2 As Short = 4               ' (D2) Bearing Bore
    Public Const BEARING_TBL_SPH_ROLLER_D1 As Short = 5               ' (D1) Max Outer Diameter 
    Public Const BEARING_TBL_SPH_ROLLER_R1R2 As Short = 6             ' (R1R2) Fillet Radii
    Public Const BEARING_TBL_SPH_ROLLER_B As Short = 7                ' (B) Ring Width
    ''' <summary>
    ''' In the spherical table the preload length sits in column 8 as K, and no socket radii column
    ''' is defined.
    ''' </summary>
    Public Const BEARING_TBL_SPH_ROLLER_K As Short = 8                ' (K) Effective Preload Length

#End Region
#Region "TaperDarkroom"

    ' Roller bearings (single row) with positive angle of contact
    ' Requirements
    ' 1. Loads are a combination of thrust and radial with higher thrust than spherical rollers
    Public Const BEARING_TBL_TDO_ROLLER_CUP_THICKNESS As Short = 4    ' (Tc) Overall Thickness of Cup Minimum
    ''' <summary>
    ''' This table defines only columns 4 to 6, so larger indices from other regions have no meaning
    ''' here.
    ''' </summary>
    Public Const BEARING_TBL_TDO_ROLLER_R1R2 As Short = 5             ' (R1R2) Fillet Radii
    Public Const BEARING_TBL_TDO_ROLLER_CONTACT_ANGLE As Short = 6    ' (A) Contact Angle

#End Region
#Region "TaperedSingleDirectional"

    ' Roller bearings (single row) with positive angle of contact
    ' Requirements
    ' 1. Substantial thrust loads in one direction
    Public Const BEARING_TBL_TS_ROLLER_R1R2 As Short = 4              ' (R1R2) Fillet Radii
    ''' <summary>
    ''' Numbers repeat across regions with different meanings: column 5 here is preload length but
    ''' in the spherical table it is the outer diameter.
    ''' </summary>
    Public Const BEARING_TBL_TS_ROLLER_IRT As Short = 5               ' (CK+M) Effective Preload Length
    Public Const BEARING_TBL_TS_ROLLER_R3R4 As Short = 6              ' (R3R4) Socket Radii
    Public Const BEARING_TBL_TS_ROLLER_ORT As Short = 7               ' (Ia) Outer Race Thickness
    Public Const BEARING_TBL_TS_ROLLER_SID As Short = 8               ' (D) Min Shaft Intersect Diameter
    Public Const BEARING_TBL_TS_ROLLER_CONTACT_ANGLE As Short = 9     ' (A) Contact Angle

#End Region

    Private lngCount As Integer             ' Number of tables to build

End Module
