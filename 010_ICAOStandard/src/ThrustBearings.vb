''' <summary>
''' Public Short constants that number the table positions for four groups of thrust bearing data;
''' each group counts up from 4, so values repeat across groups.
''' </summary>
Module ThrustBearings

#Region "Thrust bearing Constants"
    'Table stuff
    Public Const BEARING_TBL_THRUST_TROD As Short = 4
    Public Const BEARING_TBL_THRUST_BRID As Short = 5
    Public Const BEARING_TBL_THRUST_R1R2 As Short = 6
    Public Const BEARINT_TBL_THRUST_BR As Short = 7
#End Region

#Region "Thrust bearing Angular contact ball bearing Constants"
    'Table stuff
    Public Const BEARING_TBL_THRUST_TDA_BRID As Short = 4
    ''' <summary>
    ''' The angular contact group runs 4 through 8, so a value shared with the plain thrust group
    ''' above points to a different entry; use each constant only with its own group's table.
    ''' </summary>
    Public Const BEARING_TBL_THRUST_TDA_MRT As Short = 5
    Public Const BEARING_TBL_THRUST_TDA_R1R2 As Short = 6
    Public Const BEARING_TBL_THRUST_TDA_R3R4 As Short = 7
    Public Const BEARINT_TBL_THRUST_TDA_BR As Short = 8
#End Region

#Region "Thrust bearing Roller Constants"
    'Table stuff
    Public Const BEARING_TBL_THRUST_TP_BROD As Short = 4
    ''' <summary>
    ''' The roller group's four entries run 4 through 7.
    ''' </summary>
    Public Const BEARING_TBL_THRUST_TP_TRID As Short = 5
    Public Const BEARING_TBL_THRUST_TP_RT As Short = 6
    Public Const BEARING_TBL_THRUST_TP_R1R2 As Short = 7
#End Region

#Region "Thrust bearing Ball Constants"
    'Table stuff
    Public Const BEARING_TBL_THRUST_TS_TROD As Short = 4
    Public Const BEARING_TBL_THRUST_TS_BRID As Short = 5
    Public Const BEARING_TBL_THRUST_TS_TRT As Short = 6
    Public Const BEARING_TBL_THRUST_TS_BREO As Short = 7
    Public Const BEARING_TBL_THRUST_TS_BRT As Short = 8
    Public Const BEARING_TBL_THRUST_TS_R1R2 As Short = 9
    Public Const BEARING_TBL_THRUST_TS_ANGULAR_DISTANCE As Short = 10
    ''' <summary>
    ''' The ball group runs 4 through 11, the widest span of the four groups.
    ''' </summary>
    Public Const BEARING_TBL_THRUST_TS_ESERIES As Short = 11
#End Region

End Module
