' Holds the parameters of a hole feature. It reads them from the hole shape's variable component
' and turns stored centimetre lengths into user units: millimetres when Metric is set, inches
' otherwise. It writes chosen values back to the shape. LoadFromShape or InitializeForPartialSave
' must succeed first, because they set the shape and variable component that the Save methods,
' CalcNewHeight and UpdateThreadTexture work on. When versioning is allowed, LoadFromShape also
' upgrades older holes one version at a time, rewriting variable expressions and the stored
' version. Cancel support takes a snapshot of the values and expressions of all but five
' variables, then writes that snapshot back onto a shape.
Imports DordaTra
Imports ValtaZo.Initialize
Imports ValtaZo.HoleConstants
Imports ICAOStandard
Imports ICAOCommon

Public Class HoleData

    ''' <summary>
    ''' Set by a successful LoadFromShape or by InitializeForPartialSave, and cleared when
    ''' LoadFromShape fails; Initialized tests it. CalcNewHeight and UpdateThreadTexture use it.
    ''' </summary>
    Private m_pShape As Object
    ''' <summary>
    ''' The shape's first variable component. Every read and write goes through Variable(1, index),
    ''' with the VARIABLE_ constants below as the index.
    ''' </summary>
    Private m_pVariableSC As Object
    ''' <summary>
    ''' Lengths are kept in user units, millimetres when m_bMetric is set and inches otherwise,
    ''' after ConvertCMToUser has converted the stored centimetres.
    ''' </summary>
    Private m_dHoleDepth As Double
    Private m_dInsideDiameter As Double
    Private m_dCounterboreDepth As Double
    Private m_dCounterboreDiameter As Double
    ''' <summary>
    ''' Full included angle, 180 minus twice the stored value. The same rule applies to
    ''' m_dBottomAngle.
    ''' </summary>
    Private m_dCountersinkAngle As Double
    ''' <summary>
    ''' Holds the tangent of the stored angle when m_iTaperMethod is 0, and the stored value
    ''' unchanged otherwise.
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
    ''' Starts at the oldest version, so on a new object a hole whose version variable cannot be
    ''' read goes through every upgrade step in LoadFromShape.
    ''' </summary>
    Private m_dVersion As Double = HOLE_VERSION_ORIGINAL
    Private m_lDwgTransferFlags As Integer
    Private m_dThreadsPerInch As Double
    Private m_dOutsideDiameter As Double
    Private m_bThreadsPerInchUsedForModeling As Boolean
    Private m_iFitName As Short
    Private m_iFitSize As Short
    Private m_iFitType As Short

    ''' <summary>
    ''' Both arrays are sized NUMBER_OF_VARIABLES + 1. Slot i holds variable i - 1 and slot 0 is
    ''' unused; variables left out of the snapshot stay 0 or Nothing.
    ''' </summary>
    Private m_dVariableValues() As Double
    Private m_szVariableExpressions() As String

    ''' <summary>
    ''' LoadFromShape compares these against the stored version in ascending order.
    ''' HOLE_VERSION_THREADS is 1.4, which is why it and m_dVersion are Double.
    ''' </summary>
    Private Const HOLE_VERSION_ORIGINAL As Short = 0
    Private Const HOLE_VERSION_THREADS As Double = 1.4
    Private Const HOLE_VERSION_COSMETIC_THREADS As Short = 3
    Private Const HOLE_VERSION_POST_IRONCAD_3_BETA_2 As Short = 4
    Private Const HOLE_VERSION_THROUGH_ALL As Short = 5
    Private Const HOLE_VERSION_FIT_TYPE As Short = 6
    Private Const HOLE_VERSION_CURRENT As Short = 6

    ''' <summary>
    ''' Possible ShapeType values; Designation tests only HT_TaperThread.
    ''' </summary>
    Public Enum EHoleTypes
        HT_Simple = 1
        HT_Counterbore = 2
        HT_Countersunk = 3
        HT_Counterdrilled = 4
        HT_TaperThread = 5
    End Enum

    ''' <summary>
    ''' Indexes into the variable component. The expressions written in LoadFromShape use the same
    ''' numbers: Number[1] is the hole diameter, 8 the taper hole width, 18 the outside diameter, 20
    ''' threads per inch and 21 the modeling flag.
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
    Private Const VARIABLE_FIT_OBJECT_NAME As Short = 22
    Private Const VARIABLE_FIT_OBJECT_SIZE As Short = 23
    Private Const VARIABLE_FIT_OBJECT_TYPE As Short = 24

    ''' <summary>
    ''' Loops run i from 1 to 25 and address variables i - 1, which covers indexes 0 through 24.
    ''' </summary>
    Private Const NUMBER_OF_VARIABLES As Short = 25

    ''' <summary>
    ''' Tolerance for deciding whether the depth changed in CalcNewHeight and for the ray tests in
    ''' GetThroughHoleHeight.
    ''' </summary>
    Private Const EPSILON As Double = 0.00001

    ''' <summary>
    ''' With InSystemUnits the length is converted from user units to metres: 25.4 mm when metric,
    ''' or 1 inch otherwise, gives 0.0254. The other length properties follow the same rule.
    ''' </summary>
    Public ReadOnly Property _
        HoleDepth(Optional ByVal InSystemUnits As Boolean = False) As Double
        Get
            If InSystemUnits Then
                HoleDepth = ConvertUserToSystem(m_dHoleDepth)
            Else
                HoleDepth = m_dHoleDepth
            End If
        End Get
    End Property

    Public ReadOnly Property _
        OutsideDiameter(Optional ByVal InSystemUnits As Boolean = False) As Double
        Get
            If InSystemUnits Then
                OutsideDiameter = ConvertUserToSystem(m_dOutsideDiameter)
            Else
                OutsideDiameter = m_dOutsideDiameter
            End If
        End Get
    End Property

    Public ReadOnly Property _
        InsideDiameter(Optional ByVal InSystemUnits As Boolean = False) As Double
        Get
            If InSystemUnits Then
                InsideDiameter = ConvertUserToSystem(m_dInsideDiameter)
            Else
                InsideDiameter = m_dInsideDiameter
            End If
        End Get
    End Property

    Public ReadOnly Property _
        CounterboreDepth(Optional ByVal InSystemUnits As Boolean = False) As Double
        Get
            If InSystemUnits Then
                CounterboreDepth = ConvertUserToSystem(m_dCounterboreDepth)
            Else
                CounterboreDepth = m_dCounterboreDepth
            End If
        End Get
    End Property

    Public ReadOnly Property _
        CounterboreDiameter(Optional ByVal InSystemUnits As Boolean = False) As Double
        Get
            If InSystemUnits Then
                CounterboreDiameter = ConvertUserToSystem(m_dCounterboreDiameter)
            Else
                CounterboreDiameter = m_dCounterboreDiameter
            End If
        End Get
    End Property

    ''' <summary>
    ''' With InSystemUnits the angle is converted from degrees to radians, so 90 gives about 1.5708.
    ''' BottomAngle does the same.
    ''' </summary>
    Public ReadOnly Property _
        CountersinkAngle(Optional ByVal InSystemUnits As Boolean = False) As Double
        Get
            If InSystemUnits Then
                CountersinkAngle = ConvertUserToSystemAngle(m_dCountersinkAngle)
            Else
                CountersinkAngle = m_dCountersinkAngle
            End If
        End Get
    End Property

    Public ReadOnly Property _
        BottomAngle(Optional ByVal InSystemUnits As Boolean = False) As Double
        Get
            If InSystemUnits Then
                BottomAngle = ConvertUserToSystemAngle(m_dBottomAngle)
            Else
                BottomAngle = m_dBottomAngle
            End If
        End Get
    End Property

    Public ReadOnly Property Shapetype() As Short
        Get
            Shapetype = m_iShapeType
        End Get
    End Property

    Public ReadOnly Property TaperMethod() As Short
        Get
            TaperMethod = m_iTaperMethod
        End Get
    End Property

    ''' <summary>
    ''' Returned with no unit option, because for taper method 0 it holds a tangent, not an angle.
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

    Public ReadOnly Property ThreadRatio() As Double
        Get
            ThreadRatio = m_dThreadRatio
        End Get
    End Property

    Public ReadOnly Property _
        CountersinkDepth(Optional ByVal InSystemUnits As Boolean = False) As Double
        Get
            If InSystemUnits Then
                CountersinkDepth = ConvertUserToSystem(m_dCountersinkDepth)
            Else
                CountersinkDepth = m_dCountersinkDepth
            End If
        End Get
    End Property

    ''' <summary>
    ''' LoadFromShape loads this only for holes at version 3 or later; SaveTransferFlags writes it
    ''' back.
    ''' </summary>
    Public Property TransferFlags() As Integer
        Get
            TransferFlags = m_lDwgTransferFlags
        End Get
        Set(ByVal Value As Integer)
            m_lDwgTransferFlags = Value
        End Set
    End Property

    ''' <summary>
    ''' Kept as set. For metric holes SaveThreadsPerInch converts it before storing it.
    ''' </summary>
    Public Property ThreadsPerInch() As Double
        Get
            ThreadsPerInch = m_dThreadsPerInch
        End Get
        Set(ByVal Value As Double)
            m_dThreadsPerInch = Value
        End Set
    End Property

    Public Property ThreadsPerInchUsedForModeling() As Boolean
        Get
            ThreadsPerInchUsedForModeling = m_bThreadsPerInchUsedForModeling
        End Get
        Set(ByVal Value As Boolean)
            m_bThreadsPerInchUsedForModeling = Value
        End Set
    End Property

    Public ReadOnly Property Designation() As String
        Get
            Dim Standards As ThreadingStandards
            Dim sDesignation As String

            ' Taper threads take their name from the taper list. All other types ask a threading
            ' standard built from the outside diameter.
            If (Shapetype = EHoleTypes.HT_TaperThread) Then
                ' Fills the taper list on first use only.
                If (bHasInitTaperThreadData = False) Then
                    Call GetTaperThreadData(0)
                End If
                ' ThreadType is zero-based and the lists are one-based, so thread type 0 selects
                ' entry 1.
                sDesignation = My.Resources.IDS_TAPER_THREAD_PREFIX & _
                        TaperThreadTypes(ThreadType + 1)
            Else
                Standards = New ThreadingStandards
                ' The outside diameter is passed in user units together with the Metric flag, and
                ' the designations are built before the lookup.
                Standards.MajorDiameter = OutsideDiameter
                Standards.Metric = Metric
                Standards.SetDesignations()

                ' If the lookup raises, sDesignation stays Nothing and the property returns
                ' Nothing instead of raising.
                On Error Resume Next
                sDesignation = Standards.GetDesignation(ThreadType + 1)
                On Error GoTo 0

                Standards = Nothing
            End If

            Designation = sDesignation
        End Get
    End Property

    ''' <summary>
    ''' The hole diameter, countersink depth, taper hole width, bottom height and total height are
    ''' left out of the snapshot, so SaveCancelDataToShape never restores them. Callers pass i - 1
    ''' as an expression, so the ByRef argument is a temporary.
    ''' </summary>
    Private Function IsVariableSavedForCancel(ByRef iVariable As Short) As Boolean

        IsVariableSavedForCancel = _
            iVariable <> VARIABLE_HOLE_DIAMETER And _
            iVariable <> VARIABLE_COUNTERSINK_DEPTH And _
            iVariable <> VARIABLE_TAPER_HOLE_WIDTH And _
            iVariable <> VARIABLE_BOTTOM_HEIGHT And _
            iVariable <> VARIABLE_TOTAL_HEIGHT

    End Function

    ''' <summary>
    ''' Returns the result of InitializeForPartialSave. When that fails, the previous snapshot
    ''' arrays are left untouched.
    ''' </summary>
    Public Function LoadCancelDataFromShape(ByRef pShape As Object) As Boolean
        Dim i As Short

        LoadCancelDataFromShape = True

        LoadCancelDataFromShape = InitializeForPartialSave(pShape)

        If LoadCancelDataFromShape = True Then

            ' ReDim drops any earlier snapshot. Slots for variables that are not saved become 0
            ' and Nothing.
            ReDim m_dVariableValues(NUMBER_OF_VARIABLES)
            ReDim m_szVariableExpressions(NUMBER_OF_VARIABLES)

            For i = 1 To NUMBER_OF_VARIABLES

                If IsVariableSavedForCancel(i - 1) = True Then

                    ' Variable i - 1 is stored in slot i, both its value and its expression.
                    m_dVariableValues(i) = m_pVariableSC.Variable(1, i - 1).Value

                    m_szVariableExpressions(i) = m_pVariableSC.Variable(1, i - 1).Expression
                End If

            Next i

        End If

    End Function

    ''' <summary>
    ''' Returns False when pShape is Nothing, when it has no variable component, or when any single
    ''' write raises. A failed write does not stop the remaining writes.
    ''' </summary>
    Public Function SaveCancelDataToShape(ByRef pShape As Object) As Boolean
        Dim i As Short
        Dim pVariableSC As Object

        SaveCancelDataToShape = True

        If Not pShape Is Nothing Then

            If pShape.Components(EyeShapeComponentTypes.eyeVariableShapeComponent).Count > 0 Then

                ' Writes into the component of the shape passed in, not m_pVariableSC, so the
                ' snapshot can be restored onto whichever shape the caller supplies.
                pVariableSC = pShape.Components(EyeShapeComponentTypes.eyeVariableShapeComponent).Item(1)
                For i = 1 To NUMBER_OF_VARIABLES

                    ' Error trapping is turned on per iteration, so Err still holds this
                    ' iteration's error when it is checked below.
                    On Error Resume Next

                    If IsVariableSavedForCancel(i - 1) = True Then

                        ' The value is written first. An expression is written only when one was
                        ' saved; a Nothing slot compares equal to vbNullString in VB, so a
                        ' variable that had no expression keeps the restored constant.
                        pVariableSC.Variable(1, i - 1).Value = m_dVariableValues(i)

                        ' The units variable is restored like the others; LoadFromShape reads any
                        ' nonzero units value as metric.

                        If vbNullString <> m_szVariableExpressions(i) Then
                            pVariableSC.Variable(1, i - 1).Expression = m_szVariableExpressions(i)
                        End If

                    End If
                    ' One failure makes the whole result False, but the loop goes on to the next
                    ' variable.
                    If Err.Number <> 0 Then
                        SaveCancelDataToShape = False
                    End If

                    On Error GoTo 0
                Next i
            Else
                SaveCancelDataToShape = False
            End If
        Else
            SaveCancelDataToShape = False
        End If

    End Function

    ''' <summary>
    ''' Binds m_pShape and m_pVariableSC without loading any data, so the Save methods can write to
    ''' a shape without a full LoadFromShape. On failure both fields keep their earlier values.
    ''' </summary>
    Public Function InitializeForPartialSave(ByRef pShape As Object) As Boolean

        InitializeForPartialSave = True

        If Not pShape Is Nothing Then
            If pShape.Components(EyeShapeComponentTypes.eyeVariableShapeComponent).Count > 0 Then
                ' Get the hole's variable shape component
                m_pShape = pShape
                m_pVariableSC = m_pShape.Components(EyeShapeComponentTypes.eyeVariableShapeComponent).Item(1)
            Else
                InitializeForPartialSave = False
            End If
        Else
            InitializeForPartialSave = False
        End If

    End Function

    ''' <summary>
    ''' Needs m_pVariableSC to be set already. The value is written only when it differs from what
    ''' is stored.
    ''' </summary>
    Public Sub SaveThreadsPerInch()

        If m_bMetric Then
            ' For a metric hole ThreadsPerInch was given the pitch in mm (the metric standard's
            ' thread count), stored as threads per inch, 25.4 / pitch: a 1.5 pitch stores 16.93.
            If m_pVariableSC.Variable(1, VARIABLE_THREADS_PER_INCH).Value <> 25.4 / m_dThreadsPerInch Then
                m_pVariableSC.Variable(1, VARIABLE_THREADS_PER_INCH).Value = 25.4 / m_dThreadsPerInch
            End If
        Else
            ' Imperial holes store threads per inch as given.
            If m_pVariableSC.Variable(1, VARIABLE_THREADS_PER_INCH).Value <> m_dThreadsPerInch Then
                m_pVariableSC.Variable(1, VARIABLE_THREADS_PER_INCH).Value = m_dThreadsPerInch
            End If
        End If

    End Sub

    ''' <summary>
    ''' Writes without checking for a change, unlike the other Save methods. Needs m_pVariableSC to
    ''' be set.
    ''' </summary>
    Public Sub SaveTransferFlags()

        m_pVariableSC.Variable(1, VARIABLE_TRANSFER_FLAGS).Value = m_lDwgTransferFlags

    End Sub

    ''' <summary>
    ''' Stored as 1 or 0; LoadFromShape reads any value above 0 as True.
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
    ''' Converts centimetres to user units: 2.5 cm becomes 25 mm when metric, and 2.54 cm becomes 1
    ''' inch otherwise. The result depends on the Metric flag at call time.
    ''' </summary>
    Private Function _
        ConvertCMToUser(ByVal Value As Double) As Double

        If Metric Then
            ConvertCMToUser = Value * 10
        Else
            ConvertCMToUser = Value / 2.54
        End If

    End Function

    ''' <summary>
    ''' Inverse of ConvertCMToUser: 25 mm becomes 2.5 cm, and 1 inch becomes 2.54 cm.
    ''' </summary>
    Private Function _
        ConvertUserToCM(ByVal Value As Double) As Double

        If Metric Then
            ConvertUserToCM = Value / 10.0#
        Else
            ConvertUserToCM = Value * 2.54
        End If

    End Function

    ''' <summary>
    ''' Converts degrees to radians; 180 gives about 3.1416.
    ''' </summary>
    Private Function _
        ConvertUserToSystemAngle(ByVal Value As Double) As Double

        Dim UnitUtils As UnitUtils
        UnitUtils = New UnitUtils
        ConvertUserToSystemAngle = UnitUtils.ConvertUnits(Nothing, Value, UnitUtils.ICUnit.ICUnit_DEGREES, UnitUtils.ICUnit.ICUnit_RADIANS)

    End Function

    ''' <summary>
    ''' Converts user units to metres, treating the input as millimetres when metric and as inches
    ''' otherwise.
    ''' </summary>
    Private Function _
        ConvertUserToSystem(ByVal Value As Double) As Double

        Dim UnitUtils As UnitUtils
        UnitUtils = New UnitUtils

        If Metric Then
            ConvertUserToSystem = UnitUtils.ConvertUnits(Nothing, Value, UnitUtils.ICUnit.ICUnit_MM, UnitUtils.ICUnit.ICUnit_METERS)
        Else
            ConvertUserToSystem = UnitUtils.ConvertUnits(Nothing, Value, UnitUtils.ICUnit.ICUnit_INCHES, UnitUtils.ICUnit.ICUnit_METERS)
        End If

        UnitUtils = Nothing
    End Function

    ''' <summary>
    ''' Does nothing unless ThreadsPerInch is positive. Returns True whenever it returns normally.
    ''' </summary>
    Public Function UpdateThreadTexture() As Boolean
        Dim objTempHoleVariables As Object
        Dim objTempAppPage As Object

        UpdateThreadTexture = True

        If ThreadsPerInch > 0 Then
            ' Keeps the current Initialize globals so they can be put back after the call.
            objTempHoleVariables = Initialize.HoleVariables
            objTempAppPage = Initialize.objAppPage

            ' Points the shared Initialize globals at this hole's variable component and page for
            ' the call, then restores the values held before.
            Initialize.HoleVariables = m_pVariableSC
            Initialize.objAppPage = m_pShape.Page

            ' The parentheses make VB pass ThreadsPerInch by value, so the call cannot write back
            ' through the property.
            SetThreadImage(m_pShape, (ThreadsPerInch), Shapetype)

            Initialize.HoleVariables = objTempHoleVariables
            Initialize.objAppPage = objTempAppPage

        End If

    End Function


    ''' <summary>
    ''' Returns False when pShape is Nothing or has no variable component, and then clears m_pShape.
    ''' In the second case m_pVariableSC is kept from earlier.
    ''' </summary>
    Public Function _
        LoadFromShape(ByRef pShape As Object, _
        Optional ByVal bCanApplyVersioning As Boolean = True) As Boolean
        ' Function to set package variables to data in current
        ' parameters of hole being edited. Default variable
        ' values are in ALVIVIKHole2.bas

        ' Arguments:
        ' pShape - hole torus method shape object (has variable component)
        ' bCanApplyVersioning - indicates whether or not to apply versioning rules

        Dim strDepth As String
        Dim pProfile As Object
        Dim pProfileComponent As Object
        Dim pThreadingBehaviorSC As Object

        LoadFromShape = True

        If Not pShape Is Nothing Then

            If pShape.Components(EyeShapeComponentTypes.eyeVariableShapeComponent).Count > 0 Then

                ' Get the hole's variable shape component
                m_pVariableSC = pShape.Components(EyeShapeComponentTypes.eyeVariableShapeComponent).Item(1)

                ' Set the hole data from the shape variables
                On Error Resume Next
                ' If the version variable cannot be read, m_dVersion keeps its previous value.
                m_dVersion = m_pVariableSC.Variable(1, VARIABLE_VERSION).Value
                On Error GoTo 0

                ' The units flag has to be read before the lengths, because ConvertCMToUser
                ' depends on it. Any nonzero value means metric.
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
                m_dCounterboreDiameter = _
                        ConvertCMToUser(m_pVariableSC.Variable(1, VARIABLE_COUNTERBORE_DIAMETER).Value)

                ' The stored value is half of the angle's supplement: a stored 45 gives 90, and a
                ' stored 31 gives 118.
                m_dCountersinkAngle = 180 - (2 * m_pVariableSC.Variable(1, VARIABLE_COUNTERSINK_ANGLE).Value)
                m_dBottomAngle = 180 - (2 * m_pVariableSC.Variable(1, VARIABLE_BOTTOM_ANGLE).Value)
                m_iTaperMethod = m_pVariableSC.Variable(1, VARIABLE_TAPER_METHOD).Value
                m_dTaperAngle = m_pVariableSC.Variable(1, VARIABLE_TAPER_ANGLE).Value
                ' For taper method 0 the degrees become a tangent, so 45 degrees gives 1.
                If m_iTaperMethod = 0 Then
                    m_dTaperAngle = Math.Tan((m_dTaperAngle * 3.141592654) / 180)
                End If
                m_iHoleExtent = m_pVariableSC.Variable(1, VARIABLE_HOLE_EXTENT).Value
                m_iThreadType = m_pVariableSC.Variable(1, VARIABLE_THREAD_TYPE).Value
                m_dThreadRatio = m_pVariableSC.Variable(1, VARIABLE_THREAD_RATIO).Value
                m_dCountersinkDepth = _
                        ConvertCMToUser(m_pVariableSC.Variable(1, VARIABLE_COUNTERSINK_DEPTH).Value)

                ' Each upgrade step tests Version after the earlier steps may have raised it. With
                ' versioning on, a version 0 hole climbs 0, 1.4, 3, 4, 6 in one call; with it off,
                ' only reads happen and the stored version is left alone.
                If (Version < HOLE_VERSION_THREADS) Then

                    ' In this version, cylinder is longer then necessary to prevent display problems
                    ' when changing to cancel property rule

                    pProfile = pShape.Components(EyeShapeComponentTypes.eyeProfileShapeComponent).Item(1).Profile
                    ' The CType lets the profile component enum be passed where Components expects
                    ' a shape component type.
                    pProfileComponent = pProfile.Components(CType(EyeProfileComponentTypes.eyeLinear2DProfileComponent, EyeShapeComponentTypes)).Item(1)

                    If bCanApplyVersioning Then
                        ' Rewrites variable 5 of the first linear profile component as an
                        ' expression in Number[1] and Number[8].
                        pProfileComponent.Variable(1, 5).Expression = "(0.01 * ((Parent\Variable\Number[1] / 2) - (Parent\Variable\Number[8])) * 0.99999)"

                        m_dVersion = HOLE_VERSION_THREADS
                        m_pVariableSC.Variable(1, VARIABLE_VERSION).Value = HOLE_VERSION_THREADS

                    End If
                End If

                If (Version < HOLE_VERSION_COSMETIC_THREADS) Then

                    If bCanApplyVersioning Then

                        'If the outside diameter is equal to a formatted string
                        strDepth = m_pVariableSC.Variable(1, VARIABLE_HOLE_DIAMETER).Expression

                        ' Moves the diameter definition to the outside diameter: the hole
                        ' diameter's expression is copied when it has one, otherwise its value is
                        ' copied.
                        If Trim(strDepth) = vbNullString Then
                            m_pVariableSC.Variable(1, VARIABLE_OUTSIDE_DIAMETER).Value = _
                                m_pVariableSC.Variable(1, VARIABLE_HOLE_DIAMETER).Value
                        Else
                            m_pVariableSC.Variable(1, VARIABLE_OUTSIDE_DIAMETER).Expression = strDepth
                        End If

                        strDepth = "IF((Variable\Number[21] > 0), 1, 0)"

                        ' Makes the hole diameter depend on the outside diameter: when Number[21]
                        ' is above 0 it becomes Number[18] minus 2 * 2.54 * cos(pi/6) /
                        ' Number[20], otherwise it equals Number[18]. Since 3 is below 4, the
                        ' version 4 step replaces this expression whenever versioning is on.
                        strDepth = "IF(" & strDepth & ", ((Variable\Number[18])-(2 * (2.54) * (Cos(PI()/6)/(Variable\Number[20])))), (Variable\Number[18]))"

                        m_pVariableSC.Variable(1, VARIABLE_HOLE_DIAMETER).Expression = strDepth

                        If pShape.Components(EyeShapeComponentTypes.eyeBehaviorShapeComponent).Count > 0 Then
                            pThreadingBehaviorSC = pShape.Components(EyeShapeComponentTypes.eyeBehaviorShapeComponent).Item(1)
                            pThreadingBehaviorSC.Variable(EyeBehaviorComponentVariables.eyeBehaviorComponentExpression).Value = EyeEventActions.eyeActionKeepExpression
                        End If

                        m_dVersion = HOLE_VERSION_COSMETIC_THREADS
                        m_pVariableSC.Variable(1, VARIABLE_VERSION).Value = HOLE_VERSION_COSMETIC_THREADS
                    End If
                End If

                ' Read only for holes at version 3 or later after any upgrades. Older holes loaded
                ' without versioning keep whatever values these fields already had.
                If Version >= HOLE_VERSION_COSMETIC_THREADS Then
                    m_lDwgTransferFlags = _
                            m_pVariableSC.Variable(1, VARIABLE_TRANSFER_FLAGS).Value

                    m_dThreadsPerInch = _
                            m_pVariableSC.Variable(1, VARIABLE_THREADS_PER_INCH).Value

                    ' Legacy check for metric 3/8, this value caused problems, it was set to zero
                    ' in a metric file.
                    If (m_pVariableSC.Variable(1, VARIABLE_MODEL_THREADS_PER_INCH).Value > 0) Then
                        m_bThreadsPerInchUsedForModeling = True
                    Else
                        m_bThreadsPerInchUsedForModeling = False
                    End If
                End If

                ' Replaces the diameter expression with outside diameter minus 2.54 / threads per
                ' inch when modeling threads. For example, 1.27 cm at 20 threads per inch gives
                ' 1.27 - 0.127 = 1.143 cm.
                If Version < HOLE_VERSION_POST_IRONCAD_3_BETA_2 Then
                    If bCanApplyVersioning = True Then

                        pThreadingBehaviorSC = pShape.Components(EyeShapeComponentTypes.eyeBehaviorShapeComponent).Item(1)

                        pThreadingBehaviorSC.Variable(EyeBehaviorComponentVariables.eyeBehaviorComponentExpression).Value = EyeEventActions.eyeActionEdit
                        pThreadingBehaviorSC.Variable(EyeBehaviorComponentVariables.eyeBehaviorComponentUI).Value = EyeEventActions.eyeActionKeepExpression

                        strDepth = "IF((Variable\Number[21] > 0), 1, 0)"
                        strDepth = "IF(" & strDepth & ", ((Variable\Number[18])-(2.54 * (1/(Variable\Number[20])))), (Variable\Number[18]))"

                        m_pVariableSC.Variable(1, VARIABLE_HOLE_DIAMETER).Expression = strDepth

                        m_dVersion = HOLE_VERSION_POST_IRONCAD_3_BETA_2
                        m_pVariableSC.Variable(1, VARIABLE_VERSION).Value = _
                                HOLE_VERSION_POST_IRONCAD_3_BETA_2
                    End If
                End If

                ' The Fit Type information was added, set it to 0 for the values that
                ' do not exist.
                If Version < HOLE_VERSION_FIT_TYPE Then

                    ' Holes older than version 6 store no fit data, so the fit fields read as 0.
                    m_iFitName = 0
                    m_iFitSize = 0
                    m_iFitType = 0

                Else
                    m_iFitName = m_pVariableSC.Variable(1, VARIABLE_FIT_OBJECT_NAME).Value
                    m_iFitSize = m_pVariableSC.Variable(1, VARIABLE_FIT_OBJECT_SIZE).Value
                    m_iFitType = m_pVariableSC.Variable(1, VARIABLE_FIT_OBJECT_TYPE).Value
                End If

                ' Like the earlier steps, this step runs only when bCanApplyVersioning is True, so
                ' old data is marked version 6 only after all earlier steps have been applied.
                If Version < HOLE_VERSION_FIT_TYPE AndAlso bCanApplyVersioning Then
                    If (pShape.Components(EyeShapeComponentTypes.eyeBehaviorShapeComponent).Count > 0) Then
                        pThreadingBehaviorSC = pShape.Components(EyeShapeComponentTypes.eyeBehaviorShapeComponent).Item(1)

                        pThreadingBehaviorSC.Variable(EyeBehaviorComponentVariables.eyeBehaviorComponentExpression).Value = EyeEventActions.eyeActionKeepExpression
                    End If

                    m_dVersion = HOLE_VERSION_FIT_TYPE
                    m_pVariableSC.Variable(1, VARIABLE_VERSION).Value = _
                            HOLE_VERSION_FIT_TYPE
                End If

            Else

                LoadFromShape = False

            End If

        Else

            LoadFromShape = False

        End If

        ' m_pShape is set only on success, which is what Initialized reports.
        If LoadFromShape = True Then
            m_pShape = pShape
        Else
            m_pShape = Nothing
        End If

    End Function

    ''' <summary>
    ''' Acts only when HoleExtent is 1. The depth is rewritten only if it moved by more than
    ''' EPSILON, and it is stored in centimetres, so a new depth of 1 inch is stored as 2.54.
    ''' </summary>
    Public Sub CalcNewHeight()
        Dim UnitUtils = New UnitUtils
        Dim dNewHeight As Double

        If (HoleExtent = 1) Then
            dNewHeight = GetThroughHoleHeight(m_pShape)
            If Math.Abs(m_dHoleDepth - dNewHeight) > EPSILON Then
                m_dHoleDepth = dNewHeight
                m_pVariableSC.Variable(1, VARIABLE_HOLE_DEPTH).Value = _
                        ConvertUserToCM(dNewHeight)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Casts a ray from the hole origin along its axis through the bounding box of each shape
    ''' listed before the hole in its parent's shape set. It returns the largest exit distance, in
    ''' user units, or 0 when there is no parent or shape set.
    ''' </summary>
    Private Function GetThroughHoleHeight(ByRef objHole As Object) As Double
        Dim aAxis(6) As ICVector4d
        Dim SceneUtils As New SceneUtils
        Dim viTemp As Object
        Dim objShape As Object
        Dim objPiece As Object
        Dim shpTemp As ICShape
        Dim matTemp As ICMatrix4d
        Dim matInvTemp As ICMatrix4d
        Dim vecPosResized As ICVector4d
        Dim vecPosStandard As ICVector4d
        Dim vecDirResized As ICVector4d
        Dim vecDirStandard As ICVector4d
        Dim matTheMatrix As New ICMatrix4d
        Dim aClosestIntersectPoints(6) As ICVector4d
        Dim vecBoundingBoxMin As ICVector4d
        Dim vecBoundingBoxMax As ICVector4d
        Dim dCurIntersectDist As Double
        Dim dClosestIntersectDist As Double
        Dim dClosestIntersectPoints() As Double
        Dim dHoleDistFromSurface As Double
        Dim dMinThickness As Double
        Dim dIntersectAngle As Double
        Dim i As Short
        Dim s As Short
        Dim t As Short
        Dim m As Short
        Dim UnitUtils As UnitUtils

        GetThroughHoleHeight = 0
        UnitUtils = New UnitUtils

        ' Setup the global axis
        For i = 1 To 6
            aAxis(i) = New ICVector4d
        Next i

        ' Entries 1 to 3 are the outward normals of a box's maximum faces, and 4 to 6 those of its
        ' minimum faces. Entry 0 is unused.
        aAxis(1).SetPosition(1, 0, 0)
        aAxis(2).SetPosition(0, 1, 0)
        aAxis(3).SetPosition(0, 0, 1)
        aAxis(4).SetPosition(-1, 0, 0)
        aAxis(5).SetPosition(0, -1, 0)
        aAxis(6).SetPosition(0, 0, -1)

        viTemp = objHole.Parent
        If (viTemp Is Nothing) Then
            Exit Function
        End If

        If (viTemp.Components(EyeShapeComponentTypes.eyeShapeSetShapeComponent).Count = 0) Then
            Exit Function
        End If

        objPiece = viTemp.Components(EyeShapeComponentTypes.eyeShapeSetShapeComponent).Item(1)

        If (objPiece Is Nothing) Then
            Exit Function
        End If

        shpTemp = New ICShape
        shpTemp.Shape = objHole

        ' Hole to world
        matTemp = shpTemp.PositionTransform

        ' Hole control box scale
        matInvTemp = shpTemp.SizeboxToParentTransform

        vecPosResized = New ICVector4d
        ' The hole origin is taken from the translation row of the hole's position transform.
        vecPosResized.SetPosition(matTemp.Value(3, 0), matTemp.Value(3, 1), matTemp.Value(3, 2))

        vecDirResized = New ICVector4d
        vecDirResized.SetPosition(0, 0, 1)
        ' The hole axis is local +Z mapped through the hole's sizebox-to-parent transform.
        vecDirResized = matInvTemp.MultiplyByVector(vecDirResized)

        ' Figure out delta to subtract of entry surface
        ' based on hole diameter
        dHoleDistFromSurface = _
                UnitUtils.ConvertUnits( _
                objHole.Page, _
                (m_pVariableSC.Variable(1, VARIABLE_HOLE_DIAMETER).Value / _
                2), _
                UnitUtils.ICUnit.ICUnit_CM, _
                UnitUtils.ICUnit.ICUnit_IN)

        ' Setting i past Count ends the loop at the hole itself, so shapes listed after the hole
        ' are never measured.
        For i = 1 To objPiece.Shapes.Count
            objShape = objPiece.Shapes.Item(i)
            If (objShape Is objHole) Then
                i = objPiece.Shapes.Count + 1
            Else
                shpTemp.Shape = objShape

                ' Obtain transformations relative to the piece shape
                matInvTemp = shpTemp.SizeboxToParentTransform
                ' Invert changes matTheMatrix in place, so working on a copy leaves matInvTemp as
                ' it was returned.
                matTheMatrix.Copy(matInvTemp)

                ' Note that we have to invert here because we are
                ' setting points and vectors relative to the divisor's space.
                matTheMatrix.Invert()

                ' Obtain position and direction
                vecPosStandard = matTheMatrix.MultiplyByPoint(vecPosResized)
                ' The ray now sits in the shape's own space. The code treats the bounding box as
                ' lying in that same space, so each box face is an axis plane.
                vecDirStandard = matTheMatrix.MultiplyByVector(vecDirResized)

                ' Calculate the bounding box...
                vecBoundingBoxMin = New ICVector4d
                vecBoundingBoxMin.SetPosition(shpTemp.BoundingBox(ICShape.ICBoundingBoxIndices.ICBBI_XMIN), _
                        shpTemp.BoundingBox(ICShape.ICBoundingBoxIndices.ICBBI_YMIN), _
                        shpTemp.BoundingBox(ICShape.ICBoundingBoxIndices.ICBBI_ZMIN))

                vecBoundingBoxMax = New ICVector4d
                vecBoundingBoxMax.SetPosition(shpTemp.BoundingBox(ICShape.ICBoundingBoxIndices.ICBBI_XMAX), _
                        shpTemp.BoundingBox(ICShape.ICBoundingBoxIndices.ICBBI_YMAX), _
                        shpTemp.BoundingBox(ICShape.ICBoundingBoxIndices.ICBBI_ZMAX))

                ' Try plane/direction intersection solve
                For s = 1 To 3
                    ' Planes 1 to 3 pass through the maximum corner with +X, +Y and +Z normals;
                    ' planes 4 to 6 pass through the minimum corner with negative normals.
                    aClosestIntersectPoints(s) = _
                        FindRayPlaneIntersection( _
                        vecPosStandard, _
                        vecDirStandard, _
                        vecBoundingBoxMax, _
                        aAxis(s))
                Next s

                For s = 4 To 6
                    aClosestIntersectPoints(s) = _
                        FindRayPlaneIntersection( _
                        vecPosStandard, _
                        vecDirStandard, _
                        vecBoundingBoxMin, _
                        aAxis(s))
                Next s

                ' From the intersection points... find out which
                ' one is closest
                dClosestIntersectDist = 99999999

                ' Only for the first shape in the list, the box diagonal becomes a fallback
                ' result, used when no exit point is found on any shape.
                If (i = 1) Then
                    dMinThickness = _
                            ((vecBoundingBoxMax.X - vecBoundingBoxMin.X) ^ 2 + _
                            (vecBoundingBoxMax.Y - vecBoundingBoxMin.Y) ^ 2 + _
                            (vecBoundingBoxMax.Z - vecBoundingBoxMin.Z) ^ 2) ^ 0.5
                End If

                ' From here on, s holds the index of the best face found so far; -1 means none
                ' yet.
                s = -1

                For t = 1 To 6
                    If Not (aClosestIntersectPoints(t) Is Nothing) Then

                        ' Each hit point is turned into an offset from the ray origin, so its
                        ' length is the distance travelled along the ray.
                        aClosestIntersectPoints(t).SetPosition( _
                           aClosestIntersectPoints(t).X - vecPosStandard.X, aClosestIntersectPoints(t).Y - vecPosStandard.Y, _
                           aClosestIntersectPoints(t).Z - vecPosStandard.Z)

                        dCurIntersectDist = aClosestIntersectPoints(t).Length()
                        ' A zero-length offset means the ray starts on that plane, so the plane is
                        ' skipped.
                        If (dCurIntersectDist > EPSILON) Then

                            ' AngleBetween is treated as degrees. 90 minus it is the angle between
                            ' the ray and the face, converted here to radians.
                            dIntersectAngle = (90 - vecDirStandard.AngleBetween(aAxis(t))) * 3.14159 / 180

                            If (Math.Abs(dIntersectAngle) > EPSILON And _
                                    Math.Abs(dIntersectAngle) < 1.57078) Then
                                ' Adds the hole radius divided by the tangent of the crossing
                                ' angle, so the whole diameter clears a slanted face. At 45
                                ' degrees with a 0.25 radius this adds 0.25; a square crossing
                                ' falls outside the limit and adds nothing.
                                dCurIntersectDist = dCurIntersectDist + Math.Abs(dHoleDistFromSurface / Math.Tan(dIntersectAngle))
                            End If

                            ' A face counts only if it is nearer than the best so far, lies ahead
                            ' of the ray rather than behind it, and the ray leaves through it
                            ' along its outward normal.
                            If ((dCurIntersectDist < dClosestIntersectDist) And _
                                    (vecDirStandard.GetColinearStatus(aClosestIntersectPoints(t)) = ICVector4d.ICColinearStatus.ICCOLS_SAME) And _
                                    (aClosestIntersectPoints(t).Dot(aAxis(t)) > 0)) Then
                                dClosestIntersectDist = dCurIntersectDist
                                s = t
                            End If
                        End If
                    End If
                Next t

                If (s > 0) Then
                    ' Adds a margin of 0.0001 to the chosen exit distance.
                    dClosestIntersectDist = dClosestIntersectDist + 1 / 10000

                    ' Save the updated pointer to the ray/planar
                    ' intersection list
                    m = 0
                    ' UBound raises on an array that was never allocated. m then stays 0, so the
                    ' first distance goes into index 1 and index 0 is never used.
                    On Error Resume Next
                    m = UBound(dClosestIntersectPoints)
                    On Error GoTo 0

                    m = m + 1
                    ReDim Preserve dClosestIntersectPoints(0 To m)

                    dClosestIntersectPoints(m) = dClosestIntersectDist
                End If
            End If
        Next i

        m = 0

        On Error Resume Next
        m = UBound(dClosestIntersectPoints)
        On Error GoTo 0
        ' Despite the variable's name, the result is the largest exit distance over all shapes.
        ' With no hits it stays the first shape's diagonal, or 0.
        If m > 0 Then
            dMinThickness = dClosestIntersectPoints(1)
        End If

        For i = 2 To m
            If dClosestIntersectPoints(i) > dMinThickness Then
                dMinThickness = dClosestIntersectPoints(i)
            End If
        Next i

        ' The code treats scene distances as inches: it converts to centimetres on the hole's
        ' page, then to user units.
        dMinThickness = UnitUtils.ConvertUnits( _
                objHole.Page, _
                dMinThickness, _
                UnitUtils.ICUnit.ICUnit_IN, _
                UnitUtils.ICUnit.ICUnit_CM)

        GetThroughHoleHeight = ConvertCMToUser(dMinThickness)
    End Function

    ''' <summary>
    ''' Solves the line through posRay along vecRay against the plane through posPlane with normal
    ''' vecPlane. For a ray from the origin along +Z and a +Z plane at z = 2, the parameter is 2 and
    ''' the point is (0, 0, 2).
    ''' </summary>
    Private Function _
        FindRayPlaneIntersection( _
            ByRef posRay As ICVector4d, _
            ByRef vecRay As ICVector4d, _
            ByRef posPlane As ICVector4d, _
            ByRef vecPlane As ICVector4d) As ICVector4d
        Dim dDotProdRayPlane As Double
        Dim dIntersectionLength As Double

        FindRayPlaneIntersection = Nothing

        dDotProdRayPlane = vecPlane.Dot(vecRay)
        ' A ray parallel to the plane gets Nothing, which the caller skips.
        If (Math.Abs(dDotProdRayPlane) > EPSILON) Then

            FindRayPlaneIntersection = New ICVector4d
            ' Parameter = (n·p0 - n·o) / (n·d). It may be negative, giving a point behind the ray,
            ' and the caller rejects such points by direction.
            dIntersectionLength = (((vecPlane.X * (posPlane.X)) + _
                    (vecPlane.Y * (posPlane.Y)) + _
                    (vecPlane.Z * (posPlane.Z))) - vecPlane.Dot(posRay)) / (dDotProdRayPlane)

            FindRayPlaneIntersection.SetPosition( _
                    posRay.X() + (vecRay.X() * dIntersectionLength), _
                    posRay.Y() + (vecRay.Y() * dIntersectionLength), _
                    posRay.Z() + (vecRay.Z() * dIntersectionLength))
        End If
    End Function

    ''' <summary>
    ''' The fit values are 0 for holes loaded at a version below 6.
    ''' </summary>
    Public ReadOnly Property FitName() As Short
        Get
            FitName = m_iFitName
        End Get
    End Property

    Public ReadOnly Property FitSize() As Short
        Get
            FitSize = m_iFitSize
        End Get
    End Property

    Public ReadOnly Property FitType() As Short
        Get
            FitType = m_iFitType
        End Get
    End Property

    Public ReadOnly Property Version As Double
        Get
            Return m_dVersion
        End Get
    End Property

    ''' <summary>
    ''' Changing the flag does not rescale values already loaded. It only changes how later
    ''' conversions read them.
    ''' </summary>
    Public Property Metric As Boolean
        Get
            Return m_bMetric
        End Get
        Set(ByVal Value As Boolean)
            m_bMetric = Value
        End Set
    End Property

    ''' <summary>
    ''' Gets the variable component for the hole shape that this data came from.
    ''' </summary>
    Public ReadOnly Property VariableComponent As Object
        Get
            Return m_pVariableSC
        End Get
    End Property

    ''' <summary>
    ''' Default property. It needs a successful LoadCancelDataFromShape to have filled the array,
    ''' and returns Nothing for the five variables left out of the snapshot.
    ''' </summary>
    Default Public ReadOnly Property CancelExpression(ByVal iVariable As Short) As String
        Get
            Return m_szVariableExpressions(iVariable + 1)
        End Get
    End Property

    ''' <summary>
    ''' True after a successful LoadFromShape or InitializeForPartialSave.
    ''' </summary>
    Public ReadOnly Property Initialized As Boolean
        Get
            Return m_pShape IsNot Nothing
        End Get
    End Property
End Class
