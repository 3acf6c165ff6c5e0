''' <summary>
''' Class that stores and retrieves the dimensional data for the Sheet Metal Fasteners.
''' </summary>

Public Class CSMFastenerStandards

#Region "Variables"

    'Private variables that store the properties
    Private m_eFastenerType As ESheetMetalFastenerTypes
    Private m_dThreadSize As Double
    Private m_bMetric As Boolean

    Private m_bDimensionsSet As Boolean

#End Region


    Enum ESheetMetalFastenerDimensions
        A = 1
        B = 2
        C = 3
        S = 4
        M = 5
        H = 6
        D = 7
        L = 8
        T = 9
        E = 10
    End Enum

    Enum ESheetMetalFastenerTypes
        SelfClinchingStandoff = 1
        SelfClinchingFlushHeadStud = 2
        SelfClinchingThinSheetStud = 3
        SelfClinchingHighStrengthStud = 4
        SelfClinchingDogPointStud = 5
        SelfClinchingLowDisplacementStud = 6
    End Enum

#Region "Properties"

    ''' <summary>
    ''' FastenerType property stores the Fastener Type.
    ''' </summary>
    ''' 
    Public Property FastenerType() As ESheetMetalFastenerTypes
        Get
            FastenerType = m_eFastenerType
        End Get
        Set(ByVal Value As ESheetMetalFastenerTypes)
            m_eFastenerType = Value
        End Set
    End Property

    ''' <summary>
    ''' ThreadSize property stores the ThreadSize.
    ''' </summary>
    ''' 
    Public Property ThreadSize() As Double
        Get
            ThreadSize = m_dThreadSize
        End Get
        Set(ByVal Value As Double)
            m_dThreadSize = Value
        End Set
    End Property

    ''' <summary>
    ''' Metric property stores the Metric.
    ''' </summary>
    ''' 
    Public Property Metric() As Boolean
        Get
            Metric = m_bMetric
        End Get
        Set(ByVal Value As Boolean)
            m_bMetric = Value
        End Set
    End Property

#End Region

#Region "Functions"

    ''' <summary>
    ''' Gives the Thread Sizes.
    ''' </summary>
    ''' 
    Public Function GetStandardThreadSizes(ByRef dThreadSizes() As Double) As Boolean

        Dim intColumn As Integer

        ' Column 1 is read as the thread-size column. The outcome of the read is returned to the
        ' caller.
        intColumn = 1
        GetStandardThreadSizes = GetDimensionTableColumn(intColumn, dThreadSizes)

    End Function

    ''' <summary>
    ''' Initializes the dimension table with the specified Fastener.
    ''' </summary>
    ''' 
    Public Function InitializeDimensionTable() As Boolean

        ' Metric is read only here. Changing it afterwards has no effect until this method runs
        ' again.
        Select Case m_eFastenerType
            Case ESheetMetalFastenerTypes.SelfClinchingStandoff
                SetKeyholeSelfClinchingStandoffDimensions(m_bMetric)
            Case ESheetMetalFastenerTypes.SelfClinchingFlushHeadStud
                SetSelfClinchingFlushHeadStudDimensions(m_bMetric)
            Case ESheetMetalFastenerTypes.SelfClinchingThinSheetStud
                SetSelfClinchingThinSheetStudDimensions(m_bMetric)
            Case ESheetMetalFastenerTypes.SelfClinchingHighStrengthStud
                SetSelfClinchingHighStrengthStudDimensions(m_bMetric)
            Case ESheetMetalFastenerTypes.SelfClinchingDogPointStud
                SetSelfClinchingDogPointStudDimensions(m_bMetric)
            Case ESheetMetalFastenerTypes.SelfClinchingLowDisplacementStud
                SetSelfClinchingLowDisplacementHeadStudDimensions(m_bMetric)
        End Select

        ' The table is marked set and True is returned even when the type matches no case and
        ' nothing is loaded.
        m_bDimensionsSet = True

        InitializeDimensionTable = True
    End Function


    '''<summary>
    '''    Gets the Specific data for the Fastener
    ''' </summary>
    Public Function GetDimension(ByRef Dimension As ESheetMetalFastenerDimensions) As Double

        ' The lookup uses only the fastener type and ThreadSize. Metric is not passed.
        GetDimension = GetSheetMetalFastenerDimension(m_eFastenerType, Dimension, m_dThreadSize)

    End Function

    ' Set Dimension Initialized to false
    Public Sub New()

        ' The dimensions count as unset until InitializeDimensionTable runs.
        m_bDimensionsSet = False

    End Sub

#End Region

End Class
