Option Strict Off
Option Explicit On

''' <summary>
''' Enumerations the dialogs and builders use beside those of Fastener.
''' </summary>
Module Enums

    ''' <summary>
    ''' Validation failures that UIForm.DisplayValidationError turns into messages.
    ''' </summary>
    Public Enum EValidationErrors
        CircularDependency
        DependentFieldNotEvaluated
        ExpressionToDisabledField
        InvalidExpression
    End Enum

    ''' <summary>
    ''' Finish argument of the nut builders (Utils.SetSurfaceFinish); 0 keeps the steel finish.
    ''' </summary>
    Public Enum FinishAdjust
        icFinishNoAdjust = 0
    End Enum

    ''' <summary>
    ''' The flag an expression server reports when an expression refers to a disabled field.
    ''' </summary>
    Public Enum EFieldMismatch
        FieldActivation = FendaLor.ExpressionServer.EFieldFlags.CExpServerFieldFlag_NoExpressionsTo
    End Enum

    ''' <summary>
    ''' Values of m_PartType: the order of strDirectoryName (Bolts, Screws, Nuts, Washers, Rings),
    ''' then pins, which have no size table and are sized on the fastener form's pin tab.
    ''' </summary>
    Public Enum PartType
        BOLT = 0
        SCREW = 1
        NUT = 2
        WASHER = 3
        RING = 4
        PIN = 5
    End Enum

    Public Enum enumPartType
        eBolt = PartType.BOLT
        eScrew = PartType.SCREW
        eNut = PartType.NUT
        eWasher = PartType.WASHER
        eRing = PartType.RING
    End Enum

    ''' <summary>
    ''' Rows and columns of the washer's stored variables (Washer.SetWasherData/GetWasherData), laid
    ''' out as the nut's: row 1 numbers (type, subtype, size, nominal size, compress, unit), row 2 text.
    ''' </summary>
    Public Enum UserData
        WASHER = 1
        TYPE = 0
        SUBTYPE = 1
        SIZE = 2
        NOMINALSIZE = 3
        COMPRESS = 4
        UNIT = 5
        WASHERSPEC = 7
        THREADINFO = 8
    End Enum

    ''' <summary>
    ''' Stored unit flag, 1 for inch and 2 for metric as the nut stores it.
    ''' </summary>
    Public Enum UnitSystems
        USINCH = 1
        METRIC = 2
    End Enum

    ''' <summary>
    ''' The unit system GetCurrentUnits reports, as UnitSystems numbers it.
    ''' </summary>
    Public Enum EnumUnitSystems
        UNIT_ENGLISH = UnitSystems.USINCH
        UNIT_METRIC = UnitSystems.METRIC
    End Enum

    ''' <summary>
    ''' Nut.vb's name for the size tables of 010's NutObjects: the deep washer face nut reads the
    ''' insert-locking table, whose builder it calls.
    ''' </summary>
    Public Enum ConnectorShapes
        cxiDeepWasherFaceNut = ICAOStandard.FastenerStandards.NutObjects.InsertLocking
    End Enum

    ' Nuts.vb's names for the angle units it converts between.
    Public Const _icDegrees As ICAOCommon.UnitUtils.ICUnit = ICAOCommon.UnitUtils.ICUnit.UNIT_DEGREES
    Public Const _icRadians As ICAOCommon.UnitUtils.ICUnit = ICAOCommon.UnitUtils.ICUnit.UNIT_RADIANS

    Public Const MM_PER_INCH As Double = 25.4

End Module
