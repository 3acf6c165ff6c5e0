' Wraps a custom hole shape's variable component. LoadFromShape reads the numbered variables into
' fields in user units (millimeters or inches; the shape stores centimeters) and upgrades older
' holes through a chain of version steps on the way. The Save* methods then write single edited
' fields back. A separate cancel/redo path copies most raw variable values and expressions into
' parallel arrays, taken either from a shape or from Initialize.HoleVariables, and later writes
' them into either of those. CalcNewHeight recomputes a through-all depth by casting the hole's
' axis through the bounding boxes of shapes earlier in the parent's history. LoadFromShape or
' InitializeForPartialSave must bind a shape before any save or height call, because those calls
' use the bound component directly.
Option Strict Off
Option Explicit On
Imports ICAOCommon
Public Class HoleData

    ''' <summary>
    ''' Version numbers recorded in the hole's version variable; LoadFromShape tests the stored
    ''' value against these in ascending order, so each threshold must stay above the one before it.
    ''' </summary>
    Private Const HOLE_VERSION_ORIGINAL As Short = 0
    Private Const HOLE_VERSION_THREADS As Double = 1.4
    Private Const HOLE_VERSION_COSMETIC_THREADS As Short = 3
    Private Const HOLE_VERSION_POST_IRONCAD_3_BETA_2 As Short = 4
    Private Const HOLE_VERSION_THROUGH_ALL As Short = 5

    Private Const HOLE_VERSION_THREAD_DEPOFFSET As Short = 6
    ''' <summary>
    ''' Highest version LoadFromShape upgrades to; a new upgrade step needs a new constant here and
    ''' a matching block at the end of the upgrade chain.
    ''' </summary>
    Private Const HOLE_VERSION_CURRENT As Short = HOLE_VERSION_THREAD_DEPOFFSET

    ''' <summary>
    ''' Zero-based indices read through Variable(1, index); Variable\Number[18], [20] and [21] in
    ''' the expressions written during versioning match the outside diameter, threads-per-inch and
    ''' model-threads-per-inch indices here.
    ''' </summary>
    Private Const VARIABLE_HOLE_DEPTH As Short = 0
    Private Const VARIABLE_HOLE_DIAMETER As Short = 1
    Private Const VARIABLE_COUNTERBORE_DEPTH As Short = 2
    Private Const VARIABLE_COUNTERBORE_DIAMETER As Short = 3
    Private Const VARIABLE_COUNTERSINK_ANGLE As Short = 4
    Private Const VARIABLE_TAPER_ANGLE As Short = 5
    Private Const VARIABLE_BOTTOM_ANGLE As Short = 6
    Private Const VARIABLE_COUNTERSINK_DEPTH As Short = 7
    Private Const VARIABLE_TAPER_HOLE_WIDTH As Short = 8
    Private Const VARIABLE_BOTTOM_HEIGHT As Short = 9
    Private Const VARIABLE_TOTAL_HEIGHT As Short = 10
    Private Const VARIABLE_SHAPE_TYPE As Short = 11
    Private Const VARIABLE_TAPER_METHOD As Short = 12

    Private Const VARIABLE_HOLE_EXTENT As Short = 13

    Private Const VARIABLE_UNITS As Short = 14
    Private Const VARIABLE_THREAD_TYPE As Short = 15
    Private Const VARIABLE_THREAD_RATIO As Short = 16
    Private Const VARIABLE_VERSION As Short = 17
    Private Const VARIABLE_OUTSIDE_DIAMETER As Short = 18
    Private Const VARIABLE_TRANSFER_FLAGS As Short = 19
    Private Const VARIABLE_THREADS_PER_INCH As Short = 20
    Private Const VARIABLE_MODEL_THREADS_PER_INCH As Short = 21
    Private Const VARIABLE_BOOL_THREADDEPTH_INCLUDE_COUNTER As Short = 22


    ''' <summary>
    ''' Slot count, indices 0 through 22; the snapshot arrays are sized to this and use slots 1
    ''' through 23.
    ''' </summary>
    Private Const NUMBER_OF_VARIABLES As Short = 23

    Public Enum EHoleTypes
        HT_Simple = 1
        HT_Counterbore = 2
        HT_Countersunk = 3
        HT_Counterdrilled = 4
    End Enum

    ''' <summary>
    ''' Tolerance shared by the depth-change test, the parallel-ray test and the zero-length and
    ''' zero-angle checks in the through-hole geometry.
    ''' </summary>
    Private Const EPSILON As Double = 0.00001

    ''' <summary>
    ''' Shape bound by LoadFromShape or InitializeForPartialSave; Nothing means not initialized.
    ''' </summary>
    Private m_pShape As Object
    ''' <summary>
    ''' First variable component of the bound shape; every Save* method writes through it without
    ''' checking for Nothing.
    ''' </summary>
    Private m_pVariableSC As Object
    ''' <summary>
    ''' Lengths below are held in user units: millimeters when m_bMetric is True, inches otherwise,
    ''' converted from the centimeter values in the shape.
    ''' </summary>
    Private m_dHoleDepth As Double
    Private m_dInsideDiameter As Double
    Private m_dCounterboreDepth As Double
    Private m_dCounterboreDiameter As Double
    ''' <summary>
    ''' Held as the included angle, 180 minus twice the shape's value.
    ''' </summary>
    Private m_dCountersinkAngle As Double
    ''' <summary>
    ''' Holds the tangent of the shape's angle when the taper method is 0; otherwise it holds the
    ''' shape's raw value.
    ''' </summary>
    Private m_dTaperAngle As Double
    Private m_dBottomAngle As Double
    Private m_dCountersinkDepth As Double

    Private m_iShapeType As Short
    Private m_iTaperMethod As Short
    Private m_iHoleExtent As Short
    Private m_bMetric As Boolean
    Private m_iThreadType As Short
    Private m_dThreadRatio As Double
    ''' <summary>
    ''' Starts at 0, so a shape without a readable version variable is treated as the oldest format.
    ''' </summary>
    Private m_dVersion As Double = HOLE_VERSION_ORIGINAL

    'TPI variable....  This is the same number that can be found in catalogs (3/8-16)
    'In the future, this number could be used to lookup the diameter of the nominal diameter
    Private m_lDwgTransferFlags As Integer
    ''' <summary>
    ''' Read from the shape only at version 3 and above; in metric mode SaveThreadsPerInch stores
    ''' 25.4 divided by this value rather than the value itself.
    ''' </summary>
    Private m_dThreadsPerInch As Double
    Private m_dOutsideDiameter As Double

    'NOTE:  Global m_bThreadsPerInchUsedForModeling is TRUE if possible to use Threads Per Inch branch in case
    '       of any problem, or other banches in the inital sketch.... etc

    Private m_bThreadsPerInchUsedForModeling As Boolean

    ''' <summary>
    ''' True when the shape's flag is nonzero; reset to False when an older hole passes through the
    ''' last upgrade step.
    ''' </summary>
    Private m_bThreadDepthIncludeCounter As Boolean
    ' Used to save the thread depth option 

    Private m_dVariableValues As Double()
    Private m_szVariableExpressions As String()
    ''' <summary>
    ''' Expression of variable (1, 5) on the profile's path component, captured with the snapshot;
    ''' this is the same variable the version 1.4 upgrade rewrites.
    ''' </summary>
    Private m_szExpForPathSCVar1_5 As String
    Private m_szHoleName As String

    ''' <summary>
    ''' Divided by 180 in GetThroughHoleHeight to turn degree angles into radians.
    ''' </summary>
    Private Const EYE_ANGULAR_ESTIMATE_MULTIPLIER As Double = 3.14159

    Public ReadOnly Property Initialized() As Boolean
        Get
            ' True once a load or bind succeeded. A failed LoadFromShape clears it, but a failed
            ' InitializeForPartialSave keeps the previous binding.
            Initialized = Not (m_pShape Is Nothing)
        End Get
    End Property

    ''' <summary>
    ''' Default indexed property that takes the zero-based variable index and adds one to match the
    ''' snapshot layout. It needs a loaded snapshot and gives Nothing for excluded variables.
    ''' </summary>
    Default Public ReadOnly Property CancelExpression(ByVal iVariable As Short) As String
        Get
            CancelExpression = m_szVariableExpressions(iVariable + 1)
        End Get
    End Property

    Public ReadOnly Property VariableComponent() As Object
        Get
            VariableComponent = m_pVariableSC
        End Get
    End Property

    Public ReadOnly Property PShape() As Object
        Get
            PShape = m_pShape
        End Get
    End Property

    Public ReadOnly Property Version() As Double
        Get
            Version = m_dVersion
        End Get
    End Property

    ''' <summary>
    ''' Changing this affects only later conversions; loaded lengths are not rescaled, so a depth of
    ''' 10 loaded as millimeters reads as 10 inches after switching to False.
    ''' </summary>
    Public Property Metric() As Boolean
        Get
            Metric = m_bMetric
        End Get
        Set(ByVal Value As Boolean)
            m_bMetric = Value
        End Set
    End Property


    Public ReadOnly Property Shapetype() As Short
        Get
            Shapetype = m_iShapeType
        End Get
    End Property

    ''' <summary>
    ''' With InSystemUnits the user value is converted from millimeters or inches according to
    ''' Metric; the other length properties follow the same pattern.
    ''' </summary>
    Public ReadOnly Property HoleDepth(Optional ByVal InSystemUnits As Boolean = False) As Double
        Get
            If InSystemUnits Then
                HoleDepth = ConvertUserToSystem(m_dHoleDepth)
            Else
                HoleDepth = m_dHoleDepth
            End If
        End Get
    End Property

    Public ReadOnly Property OutsideDiameter(Optional ByVal InSystemUnits As Boolean = False) As Double
        Get
            If InSystemUnits Then
                OutsideDiameter = ConvertUserToSystem(m_dOutsideDiameter)
            Else
                OutsideDiameter = m_dOutsideDiameter
            End If
        End Get
    End Property

    Public ReadOnly Property InsideDiameter(Optional ByVal InSystemUnits As Boolean = False) As Double
        Get
            If InSystemUnits Then
                InsideDiameter = ConvertUserToSystem(m_dInsideDiameter)
            Else
                InsideDiameter = m_dInsideDiameter
            End If
        End Get
    End Property

    Public ReadOnly Property CounterboreDepth(Optional ByVal InSystemUnits As Boolean = False) As Double
        Get
            If InSystemUnits Then
                CounterboreDepth = ConvertUserToSystem(m_dCounterboreDepth)
            Else
                CounterboreDepth = m_dCounterboreDepth
            End If
        End Get
    End Property

    Public ReadOnly Property CounterboreDiameter(Optional ByVal InSystemUnits As Boolean = False) As Double
        Get
            If InSystemUnits Then
                CounterboreDiameter = ConvertUserToSystem(m_dCounterboreDiameter)
            Else
                CounterboreDiameter = m_dCounterboreDiameter
            End If
        End Get
    End Property

    ''' <summary>
    ''' Converts degrees to radians for system units; the value is the included angle, so a shape
    ''' value of 30 gives 120 degrees here.
    ''' </summary>
    Public ReadOnly Property CountersinkAngle(Optional ByVal InSystemUnits As Boolean = False) As Double
        Get
            If InSystemUnits Then
                CountersinkAngle = ConvertUserToSystemAngle(m_dCountersinkAngle)
            Else
                CountersinkAngle = m_dCountersinkAngle
            End If
        End Get
    End Property

    Public ReadOnly Property BottomAngle(Optional ByVal InSystemUnits As Boolean = False) As Double
        Get
            If InSystemUnits Then
                BottomAngle = ConvertUserToSystemAngle(m_dBottomAngle)
            Else
                BottomAngle = m_dBottomAngle
            End If
        End Get
    End Property

    Public ReadOnly Property TaperMethod() As Short
        Get
            TaperMethod = m_iTaperMethod
        End Get
    End Property

    ''' <summary>
    ''' No unit conversion is offered; for taper method 0 this value is a tangent, not an angle.
    ''' </summary>
    Public ReadOnly Property TaperAngle() As Double
        Get
            TaperAngle = m_dTaperAngle
        End Get
    End Property

    Public ReadOnly Property HoleExtent() As Short
        Get
            HoleExtent = m_iHoleExtent
        End Get
    End Property

    Public ReadOnly Property ThreadType() As Short
        Get
            ThreadType = m_iThreadType
        End Get
    End Property

    ''' <summary>
    ''' Returns the constant slot count, not a count read from the shape.
    ''' </summary>
    Public ReadOnly Property NumOfVariables() As Short
        Get
            NumOfVariables = NUMBER_OF_VARIABLES
        End Get
    End Property

    Public Property ThreadRatio() As Double
        Get
            ThreadRatio = m_dThreadRatio
        End Get
        Set(ByVal dValue As Double)
            m_dThreadRatio = dValue
        End Set
    End Property

    Public ReadOnly Property CountersinkDepth(Optional ByVal InSystemUnits As Boolean = False) As Double
        Get
            If InSystemUnits Then
                CountersinkDepth = ConvertUserToSystem(m_dCountersinkDepth)
            Else
                CountersinkDepth = m_dCountersinkDepth
            End If
        End Get
    End Property

    Public Property TransferFlags() As Integer
        Get
            TransferFlags = m_lDwgTransferFlags
        End Get
        Set(ByVal dValue As Integer)
            m_lDwgTransferFlags = dValue
        End Set
    End Property

    Public Property ThreadsPerInch() As Double
        Get
            ThreadsPerInch = m_dThreadsPerInch
        End Get
        Set(ByVal dValue As Double)
            m_dThreadsPerInch = dValue
        End Set
    End Property

    Public Property ThreadsPerInchUsedForModeling() As Boolean
        Get
            ThreadsPerInchUsedForModeling = m_bThreadsPerInchUsedForModeling
        End Get
        Set(ByVal bValue As Boolean)
            m_bThreadsPerInchUsedForModeling = bValue
        End Set
    End Property

    ''' <summary>
    ''' Builds a new standards lookup on every read from the outside diameter in user units and the
    ''' Metric flag. The thread type is shifted by one, so stored type 0 asks for designation 1.
    ''' </summary>
    Public ReadOnly Property Designation() As String
        Get
            Dim oThreadingStandards As New ICAOStandard.ThreadingStandards

            oThreadingStandards.MajorDiameter = OutsideDiameter
            oThreadingStandards.Metric = Metric
            oThreadingStandards.SetDesignations()

            'Specifically suppress error for ThreadingStandards.  Designation will just be set to vbNullString
            On Error Resume Next

            Designation = oThreadingStandards.GetDesignation(ThreadType + 1)

            On Error GoTo 0

            oThreadingStandards = Nothing
        End Get
    End Property

    ''' <summary>
    ''' Excludes five indices (hole diameter, countersink depth, taper hole width, bottom height,
    ''' total height), so 18 of the 23 are captured; callers pass iLoop - 1, a temporary, so ByRef
    ''' cannot change their loop counter.
    ''' </summary>
    Public Function IsVariableSavedForCancel(ByRef iVariable As Short) As Boolean
        IsVariableSavedForCancel = iVariable <> VARIABLE_HOLE_DIAMETER And iVariable <> VARIABLE_COUNTERSINK_DEPTH And iVariable <> VARIABLE_TAPER_HOLE_WIDTH And iVariable <> VARIABLE_BOTTOM_HEIGHT And iVariable <> VARIABLE_TOTAL_HEIGHT
    End Function

    ''' <summary>
    ''' Binds the shape, then snapshots every saved variable's value and expression together with
    ''' the shape name, the path expression, the thread-depth flag and the thread ratio. An
    ''' unbindable shape returns False and leaves the arrays as they were.
    ''' </summary>
    Public Function LoadCancelDataFromShape(ByRef pShape As Object) As Boolean
        Dim iLoop As Short
        Dim bIsValid As Boolean = True

        bIsValid = InitializeForPartialSave(pShape)

        If bIsValid Then
            ' ReDim discards any previous snapshot; upper bound 23 gives 24 slots so index iLoop
            ' can run from 1 to 23.
            ReDim m_dVariableValues(NUMBER_OF_VARIABLES)
            ReDim m_szVariableExpressions(NUMBER_OF_VARIABLES)

            For iLoop = 1 To NUMBER_OF_VARIABLES
                If IsVariableSavedForCancel(iLoop - 1) Then
                    m_dVariableValues(iLoop) = m_pVariableSC.Variable(1, iLoop - 1).Value
                    m_szVariableExpressions(iLoop) = m_pVariableSC.Variable(1, iLoop - 1).Expression
                End If
            Next iLoop

            m_szHoleName = pShape.Name
            ' Walks the first profile component to its first path component; no error handling is
            ' active here, so a missing component raises.
            m_szExpForPathSCVar1_5 = pShape.Components(DordaTra.EyeShapeComponentTypes.triProfile).Item(1).Profile.Components(DordaTra.EyeShapeComponentTypes.triPath).Item(1).Variable(1, 5).Expression
            ' A nonzero value converts to True.
            m_bThreadDepthIncludeCounter = m_pVariableSC.Variable(1, VARIABLE_BOOL_THREADDEPTH_INCLUDE_COUNTER).Value

            m_dThreadRatio = m_pVariableSC.Variable(1, VARIABLE_THREAD_RATIO).Value

        End If

        LoadCancelDataFromShape = bIsValid

    End Function

    ''' <summary>
    ''' Takes the same snapshot as LoadCancelDataFromShape, but from the shared
    ''' Initialize.HoleVariables, and does not capture the shape name, path expression or flags.
    ''' </summary>
    Public Sub LoadRedoData()
        Dim iLoop As Short

        ReDim m_dVariableValues(NUMBER_OF_VARIABLES)
        ReDim m_szVariableExpressions(NUMBER_OF_VARIABLES)

        For iLoop = 1 To NUMBER_OF_VARIABLES
            If IsVariableSavedForCancel(iLoop - 1) Then
                m_dVariableValues(iLoop) = Initialize.HoleVariables.Variable(1, iLoop - 1).Value
                m_szVariableExpressions(iLoop) = Initialize.HoleVariables.Variable(1, iLoop - 1).Expression
            End If
        Next iLoop

    End Sub

    ''' <summary>
    ''' Writes the snapshot into the shared Initialize.HoleVariables, value first and then
    ''' expression. An empty expression is skipped so the plain value stands. A snapshot must have
    ''' been loaded first, since the arrays are otherwise unallocated.
    ''' </summary>
    Public Sub SetSavedDataToShape()
        Dim iLoop As Short

        For iLoop = 1 To NUMBER_OF_VARIABLES
            If IsVariableSavedForCancel(iLoop - 1) Then
                Initialize.HoleVariables.Variable(1, iLoop - 1).Value = m_dVariableValues(iLoop)

                If "" <> m_szVariableExpressions(iLoop) Then
                    Initialize.HoleVariables.Variable(1, iLoop - 1).Expression = m_szVariableExpressions(iLoop)
                End If

            End If
        Next iLoop


    End Sub

    ''' <summary>
    ''' Restores the snapshot into a given shape's first variable component instead of the shared
    ''' one. Returns False for Nothing, for a shape without a variable component, or when any
    ''' variable write raised.
    ''' </summary>
    Public Function SaveCancelDataToShape(ByRef pShape As Object) As Boolean

        Dim iLoop As Short
        Dim pOldVariable As Object
        Dim bResult As Boolean = True

        If pShape Is Nothing = False Then
            If pShape.Components(DordaTra.EyeShapeComponentTypes.triVariable).Count > 0 Then

                pOldVariable = pShape.Components(DordaTra.EyeShapeComponentTypes.triVariable).Item(1)

                For iLoop = 1 To NUMBER_OF_VARIABLES

                    'ignore errors for now (if .variable() does not exists....)
                    On Error Resume Next
                    ' Error trapping is turned on at the start of each pass and off after it, so a
                    ' failure on one variable only clears the result and the loop still tries the
                    ' rest.
                    If IsVariableSavedForCancel(iLoop - 1) Then
                        pOldVariable.Variable(1, iLoop - 1).Value = m_dVariableValues(iLoop)
                        If "" <> m_szVariableExpressions(iLoop) Then
                            pOldVariable.Variable(1, iLoop - 1).Expression = m_szVariableExpressions(iLoop)
                        End If
                    End If

                    ' Err still holds any error from this pass, because it is checked before On
                    ' Error GoTo 0.
                    If (Err.Number <> 0) Then
                        bResult = False
                    End If

                    On Error GoTo 0

                Next iLoop

            Else
                bResult = False
            End If
        Else
            bResult = False
        End If

        SaveCancelDataToShape = bResult
    End Function

    ''' <summary>
    ''' Binds the shape and its first variable component without reading any values, so the Save*
    ''' methods can run; LoadFromShape does the same binding plus a full read.
    ''' </summary>
    Public Function InitializeForPartialSave(ByRef pShape As Object) As Boolean
        Dim bResult As Boolean = True

        If pShape Is Nothing = False Then
            If pShape.Components(DordaTra.EyeShapeComponentTypes.triVariable).Count > 0 Then
                m_pShape = pShape
                m_pVariableSC = m_pShape.Components(DordaTra.EyeShapeComponentTypes.triVariable).Item(1)
            Else
                bResult = False
            End If
        Else
            bResult = False
        End If

        InitializeForPartialSave = bResult

    End Function

    ''' <summary>
    ''' Metric mode stores 25.4 divided by the field (a field of 2 writes 12.7); otherwise it stores
    ''' the field itself. In both cases it writes only when the stored value differs.
    ''' </summary>
    Public Sub SaveThreadsPerInch()

        If m_bMetric Then
            If m_pVariableSC.Variable(1, VARIABLE_THREADS_PER_INCH).Value <> 25.4 / m_dThreadsPerInch Then
                m_pVariableSC.Variable(1, VARIABLE_THREADS_PER_INCH).Value = 25.4 / m_dThreadsPerInch
            End If
        ElseIf m_pVariableSC.Variable(1, VARIABLE_THREADS_PER_INCH).Value <> m_dThreadsPerInch Then
            m_pVariableSC.Variable(1, VARIABLE_THREADS_PER_INCH).Value = m_dThreadsPerInch
        End If

    End Sub

    ''' <summary>
    ''' Writes unconditionally, unlike the threads-per-inch and modeling savers.
    ''' </summary>
    Public Sub SaveTransferFlags()

        m_pVariableSC.Variable(1, VARIABLE_TRANSFER_FLAGS).Value = m_lDwgTransferFlags

    End Sub

    ''' <summary>
    ''' Stores 1 or 0, writing only on a change; LoadFromShape treats any positive stored value as
    ''' True.
    ''' </summary>
    Public Sub SaveThreadsPerInchUsedForModeling()

        If m_bThreadsPerInchUsedForModeling Then
            If m_pVariableSC.Variable(1, VARIABLE_MODEL_THREADS_PER_INCH).Value <> 1 Then
                m_pVariableSC.Variable(1, VARIABLE_MODEL_THREADS_PER_INCH).Value = 1
            End If

        Else
            If m_pVariableSC.Variable(1, VARIABLE_MODEL_THREADS_PER_INCH).Value <> 0 Then
                m_pVariableSC.Variable(1, VARIABLE_MODEL_THREADS_PER_INCH).Value = 0
            End If
        End If

    End Sub

    ''' <summary>
    ''' Shape values are centimeters; metric gives millimeters (2.54 cm becomes 25.4) and otherwise
    ''' inches (2.54 cm becomes 1).
    ''' </summary>
    Private Function ConvertCMToUser(ByVal Value As Double) As Double

        If Metric Then
            ConvertCMToUser = (Value * 10#)
        Else
            ConvertCMToUser = (Value / 2.54)
        End If

    End Function

    ''' <summary>
    ''' Inverse of ConvertCMToUser, used when a user-unit depth is written back to the shape.
    ''' </summary>
    Private Function ConvertUserToCM(ByVal Value As Double) As Double

        If Metric Then
            ConvertUserToCM = (Value / 10#)
        Else
            ConvertUserToCM = (Value * 2.54)
        End If

    End Function

    ''' <summary>
    ''' Treats the input as degrees whatever Metric says.
    ''' </summary>
    Private Function ConvertUserToSystemAngle(ByVal Value As Double) As Double

        Dim oUnitUtils As New ICAOCommon.UnitUtils

        ConvertUserToSystemAngle = oUnitUtils.ConvertUnits(Nothing, Value, ICAOCommon.UnitUtils.ICUnit.eDegrees, ICAOCommon.UnitUtils.ICUnit.eRadians)
    End Function

    ''' <summary>
    ''' Passes Nothing as the page argument of ConvertUnits, whereas GetThroughHoleHeight passes the
    ''' hole's page.
    ''' </summary>
    Private Function ConvertUserToSystem(ByVal Value As Double) As Double
        Dim oUnitUtils As New ICAOCommon.UnitUtils

        If Metric Then
            ConvertUserToSystem = oUnitUtils.ConvertUnits(Nothing, Value, ICAOCommon.UnitUtils.ICUnit.eMillimeters, ICAOCommon.UnitUtils.ICUnit.eSystemUnits)
        Else
            ConvertUserToSystem = oUnitUtils.ConvertUnits(Nothing, Value, ICAOCommon.UnitUtils.ICUnit.eInches, ICAOCommon.UnitUtils.ICUnit.eSystemUnits)
        End If

        oUnitUtils = Nothing

    End Function

    ''' <summary>
    ''' Points Initialize.HoleVariables and Initialize.objAppPage at this hole's component and page
    ''' for the SetThreadImage call, then restores the previous ones. Does nothing when
    ''' ThreadsPerInch is zero or negative; the result here is always True.
    ''' </summary>
    Public Function UpdateThreadTexture() As Boolean
        Dim bResult As Boolean = True
        Dim pSaveActivePartVariables As Object
        Dim pSaveActiveAppPage As Object


        If ThreadsPerInch > 0.0 Then

            pSaveActivePartVariables = Initialize.HoleVariables
            pSaveActiveAppPage = Initialize.objAppPage

            Initialize.HoleVariables = m_pVariableSC
            Initialize.objAppPage = m_pShape.Page

            Threads.SetThreadImage(m_pShape, ThreadsPerInch)

            Initialize.HoleVariables = pSaveActivePartVariables
            Initialize.objAppPage = pSaveActiveAppPage

        End If

        UpdateThreadTexture = bResult

    End Function

    ''' <summary>
    ''' Reads every hole variable into user-unit fields, then runs the upgrade chain. Each step
    ''' tests Version, which earlier steps raise, so with bCanApplyVersioning True a version 0 hole
    ''' climbs through 1.4, 3, 4, 5 and 6 in one call. m_pShape is set only at the end, and only on
    ''' success.
    ''' </summary>
    Public Function LoadFromShape(ByRef pShape As Object, Optional ByVal bCanApplyVersioning As Boolean = True) As Boolean
        Dim bResult As Boolean = True
        Dim sExpression As String
        Dim pProfileComponent As Object
        Dim pPathComponent As Object

        Dim pUIBehaviorSC As Object

        If pShape Is Nothing = False Then
            If pShape.Components(DordaTra.EyeShapeComponentTypes.triVariable).Count > 0 Then

                m_pVariableSC = pShape.Components(DordaTra.EyeShapeComponentTypes.triVariable).Item(1)

                ' A missing version variable leaves m_dVersion at its previous value, which is 0
                ' on a new instance.
                On Error Resume Next 'in case those variable don't exist
                m_dVersion = m_pVariableSC.Variable(1, VARIABLE_VERSION).Value
                On Error GoTo 0

                ' Any nonzero units value selects metric; this must be set before the
                ' ConvertCMToUser calls below, since they depend on it.
                If m_pVariableSC.Variable(1, VARIABLE_UNITS).Value = 0 Then
                    m_bMetric = False
                Else
                    m_bMetric = True
                End If

                m_iShapeType = m_pVariableSC.Variable(1, VARIABLE_SHAPE_TYPE).Value
                m_dHoleDepth = ConvertCMToUser(m_pVariableSC.Variable(1, VARIABLE_HOLE_DEPTH).Value)
                m_dInsideDiameter = ConvertCMToUser(m_pVariableSC.Variable(1, VARIABLE_HOLE_DIAMETER).Value)
                m_dOutsideDiameter = ConvertCMToUser(m_pVariableSC.Variable(1, VARIABLE_OUTSIDE_DIAMETER).Value)
                m_dCounterboreDepth = ConvertCMToUser(m_pVariableSC.Variable(1, VARIABLE_COUNTERBORE_DEPTH).Value)
                m_dCounterboreDiameter = ConvertCMToUser(m_pVariableSC.Variable(1, VARIABLE_COUNTERBORE_DIAMETER).Value)
                ' Converts to the included angle: a shape value of 30 becomes 120, and 45 becomes
                ' 90.
                m_dCountersinkAngle = 180 - 2 * m_pVariableSC.Variable(1, VARIABLE_COUNTERSINK_ANGLE).Value
                m_dBottomAngle = 180 - 2 * m_pVariableSC.Variable(1, VARIABLE_BOTTOM_ANGLE).Value
                m_iTaperMethod = m_pVariableSC.Variable(1, VARIABLE_TAPER_METHOD).Value
                m_dTaperAngle = m_pVariableSC.Variable(1, VARIABLE_TAPER_ANGLE).Value

                ' Only method 0 converts; for example, 45 degrees becomes a tangent of about 1.0.
                If m_iTaperMethod = 0 Then
                    'Angle given by user... Need to compute tangent
                    m_dTaperAngle = Math.Tan(m_dTaperAngle * 3.141592654 / 180)
                End If
                m_iHoleExtent = m_pVariableSC.Variable(1, VARIABLE_HOLE_EXTENT).Value
                m_iThreadType = m_pVariableSC.Variable(1, VARIABLE_THREAD_TYPE).Value
                m_dThreadRatio = m_pVariableSC.Variable(1, VARIABLE_THREAD_RATIO).Value

                m_dCountersinkDepth = ConvertCMToUser(m_pVariableSC.Variable(1, VARIABLE_COUNTERSINK_DEPTH).Value)

                ' Without versioning the path component is looked up but not changed, and the
                ' version stays below 1.4.
                If Version < HOLE_VERSION_THREADS Then
                    pProfileComponent = pShape.Components(DordaTra.EyeShapeComponentTypes.triProfile).Item(1).Profile
                    pPathComponent = pProfileComponent.Components(DordaTra.EyeShapeComponentTypes.triPath).Item(1)
                    If bCanApplyVersioning Then
                        pPathComponent.Variable(1, 5).Expression = "(0.01 * ((Parent\Variable\Number[1] / 2) - (Parent\Variable\Number[8])) * 0.99999)"
                        m_dVersion = HOLE_VERSION_THREADS
                        m_pVariableSC.Variable(1, VARIABLE_VERSION).Value = HOLE_VERSION_THREADS
                    End If
                End If

                'Updating Cosmetic Threads
                If Version < HOLE_VERSION_COSMETIC_THREADS Then 'only < 3 because 2 was not a released option

                    If bCanApplyVersioning Then
                        ' (The UI behavior is also updated by CMDHoleUI and
                        ' Initialize.MoveOverOutsideDiamaterAndDimension.  All of these changes need to be consistent or
                        ' infinite loops are possible.)

                        sExpression = m_pVariableSC.Variable(1, VARIABLE_HOLE_DIAMETER).Expression
                        ' The outside diameter takes over the old hole-diameter input, copying its
                        ' expression if there is one and its plain value otherwise. This must
                        ' happen before the hole-diameter expression is replaced below, or that
                        ' input is lost.
                        If Trim(sExpression) = vbNullString Then
                            'Use the old value if no expression exists
                            m_pVariableSC.Variable(1, VARIABLE_OUTSIDE_DIAMETER).Value = m_pVariableSC.Variable(1, VARIABLE_HOLE_DIAMETER).Value
                        Else
                            'Use existing expression if it exists
                            m_pVariableSC.Variable(1, VARIABLE_OUTSIDE_DIAMETER).Expression = sExpression
                        End If


                        'So update the variable expression for the outside diameter variable
                        sExpression = "IF((Variable\Number[21] > 0), 1, 0)"
                        ' When model-threads-per-inch is positive, hole diameter becomes outside
                        ' diameter minus 2*2.54*cos(30 degrees)/threads-per-inch; at 16 threads
                        ' per inch that subtracts about 0.275 cm. Otherwise it equals the outside
                        ' diameter.
                        sExpression = "IF(" & sExpression & ", ((Variable\Number[18])-(2 * (2.54) * (Cos(PI()/6)/(Variable\Number[20])))), (Variable\Number[18]))"

                        m_pVariableSC.Variable(1, VARIABLE_HOLE_DIAMETER).Expression = sExpression

                        ' Sets the update event to run the add-on, but only when the shape has a
                        ' UI behavior component.
                        If pShape.Components(DordaTra.EyeShapeComponentTypes.triUIBehavior).Count > 0 Then
                            pUIBehaviorSC = pShape.Components(DordaTra.EyeShapeComponentTypes.triUIBehavior).Item(1)
                            pUIBehaviorSC.Variable(DordaTra.EyeBehaviorComponentVariables.triUpdateEvent).Value = DordaTra.EyeEventActions.triExecuteAddOn
                        End If

                        m_dVersion = HOLE_VERSION_COSMETIC_THREADS
                        m_pVariableSC.Variable(1, VARIABLE_VERSION).Value = HOLE_VERSION_COSMETIC_THREADS
                    End If 'Can apply versioning
                End If

                ' Transfer flags, threads per inch and the modeling flag are read only once the
                ' hole is at version 3 or above; an older hole left unupgraded keeps the previous
                ' field values.
                If Version >= HOLE_VERSION_COSMETIC_THREADS Then
                    m_lDwgTransferFlags = m_pVariableSC.Variable(1, VARIABLE_TRANSFER_FLAGS).Value
                    m_dThreadsPerInch = m_pVariableSC.Variable(1, VARIABLE_THREADS_PER_INCH).Value

                    If 0 < m_pVariableSC.Variable(1, VARIABLE_MODEL_THREADS_PER_INCH).Value Then
                        m_bThreadsPerInchUsedForModeling = True
                    Else
                        m_bThreadsPerInchUsedForModeling = False
                    End If

                End If

                ' Moves add-on execution from the update event to the post-update event and
                ' replaces the hole-diameter formula.
                If Version < HOLE_VERSION_POST_IRONCAD_3_BETA_2 Then
                    If bCanApplyVersioning Then
                        If pShape.Components(DordaTra.EyeShapeComponentTypes.triUIBehavior).Count > 0 Then
                            pUIBehaviorSC = pShape.Components(DordaTra.EyeShapeComponentTypes.triUIBehavior).Item(1)
                            pUIBehaviorSC.Variable(DordaTra.EyeBehaviorComponentVariables.triUpdateEvent).Value = DordaTra.EyeEventActions.triDefault
                            pUIBehaviorSC.Variable(DordaTra.EyeBehaviorComponentVariables.triPostUpdateEvent).Value = DordaTra.EyeEventActions.triExecuteAddOn
                        End If


                        'So update the variable expression for the outside diameter variable
                        sExpression = "IF((Variable\Number[21] > 0), 1, 0)"
                        ' The new formula subtracts one pitch, 2.54/threads-per-inch cm; at 16
                        ' threads per inch that is 0.15875 cm instead of version 3's roughly
                        ' 0.275.
                        sExpression = "IF(" & sExpression & ", ((Variable\Number[18])-(2.54 * (1/(Variable\Number[20])))), (Variable\Number[18]))"
                        m_pVariableSC.Variable(1, VARIABLE_HOLE_DIAMETER).Expression = sExpression

                        'Everything changed for this version's bump
                        m_dVersion = HOLE_VERSION_POST_IRONCAD_3_BETA_2

                        m_pVariableSC.Variable(1, VARIABLE_VERSION).Value = HOLE_VERSION_POST_IRONCAD_3_BETA_2
                    End If 'Can apply versioning
                End If 'version less than HOLE_VERSION_POST_IRONCAD_3_BETA_2

                ' This step and the next run even when bCanApplyVersioning is False, and both
                ' write the version variable once the hole is at version 4 or above. For holes
                ' below version 4, this step also puts the
                ' update event back to running the add-on after the step above set it to default.
                If Version < HOLE_VERSION_THROUGH_ALL Then
                    If pShape.Components(DordaTra.EyeShapeComponentTypes.triUIBehavior).Count > 0 Then
                        pUIBehaviorSC = pShape.Components(DordaTra.EyeShapeComponentTypes.triUIBehavior).Item(1)
                        pUIBehaviorSC.Variable(DordaTra.EyeBehaviorComponentVariables.triUpdateEvent).Value = DordaTra.EyeEventActions.triExecuteAddOn
                    End If

                    If Version >= HOLE_VERSION_POST_IRONCAD_3_BETA_2 Then
                        m_dVersion = HOLE_VERSION_THROUGH_ALL
                        m_pVariableSC.Variable(1, VARIABLE_VERSION).Value = HOLE_VERSION_THROUGH_ALL
                    End If
                End If


                ' Runs whether or not versioning is allowed. For any hole below 6 it writes 0 to
                ' the shape's thread-depth flag, so with versioning disabled a version 0 hole
                ' still has this variable changed while its version stays 0.
                If Version < HOLE_VERSION_THREAD_DEPOFFSET Then
                    If pShape.Components(DordaTra.EyeShapeComponentTypes.triUIBehavior).Count > 0 Then
                        pUIBehaviorSC = pShape.Components(DordaTra.EyeShapeComponentTypes.triUIBehavior).Item(1)
                        pUIBehaviorSC.Variable(DordaTra.EyeBehaviorComponentVariables.triUpdateEvent).Value = DordaTra.EyeEventActions.triExecuteAddOn
                    End If

                    'Everything changed for this version's bump
                    If Version >= HOLE_VERSION_POST_IRONCAD_3_BETA_2 Then
                        m_dVersion = HOLE_VERSION_THREAD_DEPOFFSET


                        m_pVariableSC.Variable(1, VARIABLE_VERSION).Value = HOLE_VERSION_THREAD_DEPOFFSET
                    End If
                    m_pVariableSC.Variable(1, VARIABLE_BOOL_THREADDEPTH_INCLUDE_COUNTER).Value = 0.0
                    m_bThreadDepthIncludeCounter = False

                Else
                    ' Only holes already at version 6 read the stored flag; a nonzero value gives
                    ' True.
                    m_bThreadDepthIncludeCounter = m_pVariableSC.Variable(1, VARIABLE_BOOL_THREADDEPTH_INCLUDE_COUNTER).Value
                End If
            Else
                bResult = False
            End If ' variable exists
        Else
            bResult = False
        End If ' variable component

        ' The failure paths return before any variable is read, so m_pVariableSC and the other
        ' fields keep their previous values; Initialized is the test to rely on.
        If bResult Then
            m_pShape = pShape
        Else
            m_pShape = Nothing
        End If

        LoadFromShape = bResult

    End Function

    ''' <summary>
    ''' Acts only when HoleExtent is 1. It replaces the depth with the through-hole height and
    ''' writes it back in centimeters when it moved by more than EPSILON. LoadFromShape must run
    ''' first to set m_pShape and Metric.
    ''' </summary>
    Public Sub CalcNewHeight()
        'Here i just want to calculate the height no matter if it's a Through all or not..
        Dim oUnitUtils As New ICAOCommon.UnitUtils
        Dim dNewHoleHeight As Double

        If Me.HoleExtent = 1 Then
            dNewHoleHeight = GetThroughHoleHeight(m_pShape)

            ' The tolerance keeps tiny numerical differences from rewriting the shape's depth
            ' variable.
            If Math.Abs(m_dHoleDepth - dNewHoleHeight) > EPSILON Then
                m_dHoleDepth = dNewHoleHeight
                m_pVariableSC.Variable(1, VARIABLE_HOLE_DEPTH).Value = ConvertUserToCM(dNewHoleHeight)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Casts the hole's axis through the bounding boxes of shapes that come before the hole in its
    ''' parent's history. Each such shape contributes its nearest forward face distance plus a
    ''' radius allowance, and the longest of these is returned in user units. Returns 0 when the
    ''' parent, its history component or the history is missing.
    ''' </summary>
    Private Function GetThroughHoleHeight(ByRef objHole As Object) As Double

        Dim arrDirectionVector(6) As ICAOCommon.ICVector4d
        Dim oSceneUtils As New ICAOCommon.SceneUtils
        Dim objDoc As Object
        Dim objHoleHistory As Object
        Dim objShape As Object
        Dim tempShape As New ICAOCommon.ICShape
        Dim vecPosHole As New ICAOCommon.ICVector4d
        Dim vecDirHole As New ICAOCommon.ICVector4d
        Dim vecPosHoleInShape As New ICAOCommon.ICVector4d
        Dim vecDirHoleInShape As New ICAOCommon.ICVector4d
        Dim matHolePosition As ICAOCommon.ICMatrix4d
        Dim arrRayLengthToMinPosPlane() As Double
        Dim tempMat1 As ICAOCommon.ICMatrix4d
        Dim tempMat2 As New ICAOCommon.ICMatrix4d
        Dim arrTempRayPlaneIntersect(6) As ICAOCommon.ICVector4d
        Dim vecBoundBoxMax As New ICAOCommon.ICVector4d
        Dim vecBoundBoxMin As New ICAOCommon.ICVector4d
        Dim dDistance As Double
        Dim dDistanceToMinPosPlane As Double
        Dim dDistanceToMaxPosPlane As Double
        Dim dRadAngle As Double
        Dim shortDirVectorIndex As Short
        Dim shortNumOfRayLengths As Short
        Dim shortRayIntersectionLoop As Short
        Dim shortShapesLoop As Short
        Dim shortNumOfShapes As Short
        Dim dExtraEstLength As Double
        Dim oUnitUtils As New ICAOCommon.UnitUtils

        GetThroughHoleHeight = 0.0

        ' Face normals: +X, +Y and +Z go with planes through the box's minimum corner (slots 1 to
        ' 3), and -X, -Y and -Z with planes through its maximum corner (slots 4 to 6); slot 0 is
        ' unused.
        For shortShapesLoop = 1 To 6
            arrDirectionVector(shortShapesLoop) = New ICAOCommon.ICVector4d()
        Next shortShapesLoop

        arrDirectionVector(1).SetPosition(1, 0, 0)
        arrDirectionVector(2).SetPosition(0, 1, 0)
        arrDirectionVector(3).SetPosition(0, 0, 1)
        arrDirectionVector(4).SetPosition(-1, 0, 0)
        arrDirectionVector(5).SetPosition(0, -1, 0)
        arrDirectionVector(6).SetPosition(0, 0, -1)

        objDoc = objHole.Parent

        If objDoc Is Nothing Then Exit Function

        If objDoc.Components(DordaTra.EyeShapeComponentTypes.triHistory).Count = 0 Then Exit Function

        objHoleHistory = objDoc.Components(DordaTra.EyeShapeComponentTypes.triHistory).Item(1)

        If objHoleHistory Is Nothing Then Exit Function

        tempShape.Shape = objHole

        ' The hole origin is the translation row of the position transform; the axis is local +Z
        ' carried through the sizebox transform.
        matHolePosition = tempShape.PositionTransform
        tempMat1 = tempShape.SizeboxToParentTransform

        'Get the position of the hole
        vecPosHole.SetPosition((matHolePosition.Value(3, 0)), (matHolePosition.Value(3, 1)), (matHolePosition.Value(3, 2)))

        'Get the direction vector of the hole
        vecDirHole.SetPosition(0, 0, 1)
        vecDirHole = tempMat1.MultiplyByVector(vecDirHole)

        ' Hole radius in meters, taken from the hole-diameter variable in centimeters; it
        ' lengthens the distance when the axis meets a face at a slant.
        dExtraEstLength = oUnitUtils.ConvertUnits(objHole.Page, _
                                                  m_pVariableSC.Variable(1, VARIABLE_HOLE_DIAMETER).Value / 2, _
                                                  ICAOCommon.UnitUtils.ICUnit.eCentimeters, _
                                                  ICAOCommon.UnitUtils.ICUnit.eMeters)

        shortNumOfShapes = objHoleHistory.Shapes.Count

        For shortShapesLoop = 1 To shortNumOfShapes

            objShape = objHoleHistory.Shapes.Item(shortShapesLoop)

            ' Reaching the hole ends the scan by pushing the loop counter past the end, so only
            ' shapes earlier in the history count.
            If objShape Is objHole Then
                'If the hole is met, then get out of the loop
                shortShapesLoop = objHoleHistory.Shapes.Count + 1
                GoTo CONTINUE_HOLESHAPELOOP
            End If

            tempShape.Shape = objShape

            tempMat1 = tempShape.SizeboxToParentTransform

            ' Copying before Invert keeps the matrix just read intact while its inverse is formed.
            tempMat2.Copy(tempMat1)
            'Get the inverse Matrix
            tempMat2.Invert()

            'Translate the hole's position and direction vecs by inverse of shape matrix
            vecPosHoleInShape = tempMat2.MultiplyByPoint(vecPosHole)
            vecDirHoleInShape = tempMat2.MultiplyByVector(vecDirHole)

            'Get the Bounding Box positions
            vecBoundBoxMax.SetPosition(tempShape.BoundingBox(ICAOCommon.ICShape.ICBoundingBoxIndices.ICBBIntXmax), _
                                       tempShape.BoundingBox(ICAOCommon.ICShape.ICBoundingBoxIndices.ICBBIntYmax), _
                                       tempShape.BoundingBox(ICAOCommon.ICShape.ICBoundingBoxIndices.ICBBIntZmax))
            vecBoundBoxMin.SetPosition(tempShape.BoundingBox(ICAOCommon.ICShape.ICBoundingBoxIndices.ICBBIntXmin), _
                                       tempShape.BoundingBox(ICAOCommon.ICShape.ICBoundingBoxIndices.ICBBIntYmin), _
                                       tempShape.BoundingBox(ICAOCommon.ICShape.ICBoundingBoxIndices.ICBBIntZmin))

            '///Find the intersection of hole vector with the six
            '///bounding box planes and put them in an array
            For shortRayIntersectionLoop = 1 To 3
                arrTempRayPlaneIntersect(shortRayIntersectionLoop) = FindRayPlaneIntersection(vecPosHoleInShape, vecDirHoleInShape, vecBoundBoxMin, arrDirectionVector(shortRayIntersectionLoop))
            Next shortRayIntersectionLoop

            For shortRayIntersectionLoop = 4 To 6
                arrTempRayPlaneIntersect(shortRayIntersectionLoop) = FindRayPlaneIntersection(vecPosHoleInShape, vecDirHoleInShape, vecBoundBoxMax, arrDirectionVector(shortRayIntersectionLoop))
            Next shortRayIntersectionLoop

            ' Reset for every shape. The diagonal fallback is computed only while the first
            ' history entry is processed, and it remains the result if no shape records a
            ' distance.
            dDistanceToMinPosPlane = 99999999
            '//Find the diagonal length of the bounding box
            If shortShapesLoop = 1 Then
                dDistanceToMaxPosPlane = ((vecBoundBoxMin.X - vecBoundBoxMax.X) ^ 2 + _
                                          (vecBoundBoxMin.Y - vecBoundBoxMax.Y) ^ 2 + _
                                          (vecBoundBoxMin.Z - vecBoundBoxMax.Z) ^ 2) ^ 0.5
            End If

            shortDirVectorIndex = -1
            For shortRayIntersectionLoop = 1 To 6
                If Not arrTempRayPlaneIntersect(shortRayIntersectionLoop) Is Nothing Then
                    'translate the array by the hole vector pos... to make it vec
                    arrTempRayPlaneIntersect(shortRayIntersectionLoop).SetPosition(arrTempRayPlaneIntersect(shortRayIntersectionLoop).X - vecPosHoleInShape.X, _
                        arrTempRayPlaneIntersect(shortRayIntersectionLoop).Y - vecPosHoleInShape.Y, _
                          arrTempRayPlaneIntersect(shortRayIntersectionLoop).Z - vecPosHoleInShape.Z)

                    dDistance = arrTempRayPlaneIntersect(shortRayIntersectionLoop).Length
                    If dDistance > EPSILON Then
                        ' AngleBetween gives degrees, and 90 minus it is the angle between the
                        ' axis and the face itself. For example, an axis 60 degrees from the
                        ' normal meets the face at 30 degrees, giving an allowance of
                        ' radius/tan(30), about 1.73 radii.
                        dRadAngle = (90 - vecDirHoleInShape.AngleBetween(arrDirectionVector(shortRayIntersectionLoop))) * EYE_ANGULAR_ESTIMATE_MULTIPLIER / 180
                        ' The allowance is skipped for a near-zero angle or one at or beyond the
                        ' upper bound, where the tangent would be near zero or very large.
                        If Math.Abs(dRadAngle) > EPSILON And Math.Abs(dRadAngle) < 1.5707799999999998 Then
                            dDistance = dDistance + Math.Abs(dExtraEstLength / Math.Tan(dRadAngle))
                        End If
                        ' A face is kept only when it beats the best so far, lies ahead along the
                        ' axis, and the offset to it has a positive component along that face's
                        ' normal from the table above.
                        If dDistance < dDistanceToMinPosPlane And vecDirHoleInShape.GetColinearStatus(arrTempRayPlaneIntersect(shortRayIntersectionLoop)) = ICAOCommon.ICVector4d.ICColinearStatus.ICColinearIn And arrTempRayPlaneIntersect(shortRayIntersectionLoop).Dot(arrDirectionVector(shortRayIntersectionLoop)) > 0 Then
                            dDistanceToMinPosPlane = dDistance
                            shortDirVectorIndex = shortRayIntersectionLoop
                        End If
                    End If
                End If
            Next shortRayIntersectionLoop

            If shortDirVectorIndex > 0 Then
                ' Adds a small margin to the chosen distance before recording it.
                dDistanceToMinPosPlane = dDistanceToMinPosPlane + 0.0001
                shortNumOfRayLengths = 0
                On Error Resume Next
                ' UBound raises while the array is still unallocated; the error is skipped and the
                ' count stays 0, so the first entry lands in slot 1.
                shortNumOfRayLengths = UBound(arrRayLengthToMinPosPlane)

                On Error GoTo 0
                shortNumOfRayLengths = shortNumOfRayLengths + 1
                ReDim Preserve arrRayLengthToMinPosPlane(shortNumOfRayLengths)
                arrRayLengthToMinPosPlane(shortNumOfRayLengths) = dDistanceToMinPosPlane
            End If
CONTINUE_HOLESHAPELOOP:
        Next shortShapesLoop

        '///Sort the intersection vectors to find minimum intersection distance along hole direc
        '///Already set to the min value
        shortNumOfRayLengths = 0
        On Error Resume Next
        shortNumOfRayLengths = UBound(arrRayLengthToMinPosPlane)

        On Error GoTo 0

        ' The largest recorded distance wins, so the hole reaches the farthest exit among all
        ' earlier shapes; with none recorded, the diagonal or 0 remains.
        If shortNumOfRayLengths > 0 Then dDistanceToMaxPosPlane = arrRayLengthToMinPosPlane(1)


        For shortShapesLoop = 2 To shortNumOfRayLengths
            If arrRayLengthToMinPosPlane(shortShapesLoop) > dDistanceToMaxPosPlane Then
                dDistanceToMaxPosPlane = arrRayLengthToMinPosPlane(shortShapesLoop)
            End If
        Next shortShapesLoop

        ' The geometry is in meters; it is converted to centimeters here and then to user units.
        dDistanceToMaxPosPlane = oUnitUtils.ConvertUnits(objHole.Page, _
                                                  dDistanceToMaxPosPlane, _
                                                  ICAOCommon.UnitUtils.ICUnit.eMeters, _
                                                  ICAOCommon.UnitUtils.ICUnit.eCentimeters)

        GetThroughHoleHeight = ConvertCMToUser(dDistanceToMaxPosPlane)

    End Function

    ''' <summary>
    ''' Solves the plane n·x = n·p for the ray point o + t·v, with t = (n·p − n·o)/(n·v). For
    ''' o=(0,0,0), v=(0,0,1), n=(0,0,1) and p=(0,0,5), t is 5 and the point is (0,0,5). Returns
    ''' Nothing when the ray is parallel; a negative t is not rejected here.
    ''' </summary>
    Private Function FindRayPlaneIntersection(ByRef posRay As ICAOCommon.ICVector4d, ByRef vecRay As ICAOCommon.ICVector4d, ByRef posPlane As ICAOCommon.ICVector4d, ByRef vecPlane As ICAOCommon.ICVector4d) As ICAOCommon.ICVector4d

        '//This function finds the intersection of a ray vector with a plane
        Dim dDistance As Double
        Dim dPlaneConstant As Double
        Dim dDot1 As Double

        dDot1 = vecPlane.Dot(vecRay)

        If Math.Abs(dDot1) > EPSILON Then
            FindRayPlaneIntersection = New ICAOCommon.ICVector4d()
            dPlaneConstant = (vecPlane.X * posPlane.X) + _
                             (vecPlane.Y * posPlane.Y) + _
                             (vecPlane.Z * posPlane.Z)

            dDistance = -(vecPlane.Dot(posRay) - dPlaneConstant) / dDot1
            FindRayPlaneIntersection.SetPosition((posRay.X) + ((vecRay.X) * dDistance), _
                                                 (posRay.Y) + ((vecRay.Y) * dDistance), _
                                                 (posRay.Z) + ((vecRay.Z) * dDistance))
        End If
    End Function


    ''' <summary>
    ''' CInt of True is -1, so this reads -1 or 0; any nonzero value set here makes the flag True.
    ''' </summary>
    Public Property ThreadDepthFlags() As Integer
        Get
            ThreadDepthFlags = CInt(m_bThreadDepthIncludeCounter)
        End Get
        Set(ByVal lVal As Integer)
            m_bThreadDepthIncludeCounter = CBool(lVal)
        End Set
    End Property


    Public Property ExpForPathSCVar1_5() As String
        Get
            ExpForPathSCVar1_5 = m_szExpForPathSCVar1_5
        End Get
        Set(ByVal ValueIn As String)
            m_szExpForPathSCVar1_5 = ValueIn
        End Set
    End Property

    Public Property HoleName() As String
        Get
            HoleName = m_szHoleName
        End Get
        Set(ByVal ValueIn As String)
            m_szHoleName = ValueIn
        End Set
    End Property


    Public Sub SaveThreadDepthFlags()
        ' Stores -1 for True, which LoadFromShape and LoadCancelDataFromShape read back as True
        ' because it is nonzero.
        m_pVariableSC.Variable(1, VARIABLE_BOOL_THREADDEPTH_INCLUDE_COUNTER).Value = CDbl(CInt(m_bThreadDepthIncludeCounter))
    End Sub

    ''' <summary>
    ''' Writes unconditionally, even when the value is unchanged.
    ''' </summary>
    Public Sub SaveThreadRatio()
        m_pVariableSC.Variable(1, VARIABLE_THREAD_RATIO).Value = CDbl(m_dThreadRatio)
    End Sub

End Class
