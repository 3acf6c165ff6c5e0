' Supplies a hole shape's event handlers and its thread-projection data. Drop and DblClick show
' the hole dialog while holding an update lock and filling the shared Initialize globals, then
' clear them. PostUpdate refreshes the thread texture only when no update lock is held, while
' Update recomputes the height. The IC2DProjectedThreads overrides all read m_pHoleData, which
' IC2DProjectedThreads_Initialize must load successfully first. GetProjectedThreadInformation does
' that load, then calls the other overrides in turn to fill one result set.
Option Explicit On

Imports ICAOCommon
Imports DordaTra

<Runtime.InteropServices.Guid("53A9132B-3826-4131-A950-031B02B90DFE"), Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.None), Runtime.InteropServices.ProgId("ValtaZo.Hole")> _
Public Class Hole
    Inherits IC2DProjectedThreads

    ''' <summary>
    ''' Read by every projection override and replaced by Initialize, PostUpdate and Update.
    ''' PostUpdate and Update set it back to Nothing, so a projection call after either of them
    ''' needs a fresh Initialize.
    ''' </summary>
    Private m_pHoleData As HoleData

    ''' <summary>
    ''' Each instance takes one global object lock, and the first lock taken clears the Initialize
    ''' globals.
    ''' </summary>
    Sub New()
        MyBase.New()
        Call IncrementGlobalObjectLocks()
        Call ICSystemUtils.SetUiCulture()
    End Sub

    ''' <summary>
    ''' Publishes the shape, its page and the first item of component type 34 through the Initialize
    ''' module. With a null shape only objAppHole is set, to Nothing, and the other two keep their
    ''' previous values.
    ''' </summary>
    Private Sub InitializeGlobalObjects(ByRef pShape As Object)
        Initialize.objAppHole = pShape
        If Not pShape Is Nothing Then
            Initialize.objAppPage = pShape.Page
        End If
        If Not pShape Is Nothing Then
            Initialize.HoleVariables = pShape.Components(CType(34, EyeShapeComponentTypes)).Item(1)
        End If
    End Sub


    ''' <summary>
    ''' The update lock held until DecrementUpdateLocks makes CanUpdate return False, so PostUpdate
    ''' skips its work while the form is open.
    ''' </summary>
    Public Sub DblClick(ByRef CShape As Object, ByVal X As Integer, ByVal Y As Integer)
        InitialDrop = False

        Dim newForm As New UIForm, m_CancelHoleData As HoleData
        m_settingForm = New SettingsForm
        IncrementUpdateLocks()
        Call InitializeGlobalObjects(CShape)
        m_CancelHoleData = New HoleData
        ' Cancel data reaches the form only when it loads from the shape; otherwise CancelHoleData
        ' keeps the form's starting value.
        If m_CancelHoleData.LoadCancelDataFromShape(CShape) Then
            newForm.CancelHoleData = m_CancelHoleData
        End If
        newForm.ShownForInitialDrop = False
        newForm.ShowDialog()
        newForm.Dispose()
        DecrementUpdateLocks()
        Call CleanupObjects()
    End Sub

    ''' <summary>
    ''' Same sequence as DblClick but flagged as the initial drop, and after the dialog closes it
    ''' marks regeneration complete.
    ''' </summary>
    Public Sub Drop(ByRef CShape As Object, ByVal X As Integer, ByVal Y As Integer)
        InitialDrop = True

        Dim newForm As New UIForm, m_CancelHoleData As HoleData
        m_settingForm = New SettingsForm
        IncrementUpdateLocks()
        Call InitializeGlobalObjects(CShape)
        m_CancelHoleData = New HoleData
        If m_CancelHoleData.LoadCancelDataFromShape(CShape) Then
            newForm.CancelHoleData = m_CancelHoleData
        End If
        newForm.ShownForInitialDrop = True
        newForm.ShowDialog()
        newForm.Dispose()
        CShape.Components(CType(25, EyeShapeComponentTypes)).Item(1).Variable(EyeBehaviorComponentVariables.CompRegen).Value = EyeEventActions.eventActionComplete
        m_CancelHoleData = Nothing
        DecrementUpdateLocks()
        Call CleanupObjects()
    End Sub

    ''' <summary>
    ''' Data is loaded without versioning, and the texture is rebuilt only when that load succeeds.
    ''' </summary>
    Public Sub PostUpdate(ByRef pShape As Object)
        If CanUpdate(pShape) Then
            IncrementUpdateLocks()
            m_pHoleData = New HoleData
            If m_pHoleData.LoadFromShape(pShape, bCanApplyVersioning:=False) Then
                Call m_pHoleData.UpdateThreadTexture()
            End If
            m_pHoleData = Nothing
            DecrementUpdateLocks()
            Call CleanupObjects()
        End If
    End Sub

    ''' <summary>
    ''' Unlike PostUpdate, this ignores the update locks and the load result, and it allows
    ''' versioning.
    ''' </summary>
    Public Sub Update(ByRef pShape As Object)
        'Get our data and recalculate the new height - the same as
        'the 2D projection mechanism now does...
        m_pHoleData = New HoleData
        m_pHoleData.LoadFromShape(pShape, bCanApplyVersioning:=True)
        m_pHoleData.CalcNewHeight()
        m_pHoleData = Nothing
    End Sub

#Region " IC2DProjectedThreads Overrides "
    Public Overrides Function IC2DProjectedThreads_GetHoleInformation(ByVal bWantAnglesInDegrees As Boolean, ByRef bHoleDepthIsFinite As Boolean, ByRef dHoleDepth As Double, ByRef dCounterboreDepth As Double, ByRef dCounterboreDiameter As Double, ByRef dCountersinkDiameter As Double, ByRef dCountersinkAngle As Double, ByRef dBottomAngle As Double) As Boolean
        bHoleDepthIsFinite = (m_pHoleData.HoleExtent = HoleExtents.holeFinite)
        dHoleDepth = m_pHoleData.HoleDepth
        dCounterboreDepth = m_pHoleData.CounterboreDepth
        dCounterboreDiameter = m_pHoleData.CounterboreDiameter
        ' A countersink's diameter is kept in the counterbore diameter variable, Number[3].
        dCountersinkDiameter = m_pHoleData.CounterboreDiameter
        ' Both angle calls pass the negation of bWantAnglesInDegrees; this IIf is equivalent to
        ' the Not below.
        dCountersinkAngle = m_pHoleData.CountersinkAngle(IIf(bWantAnglesInDegrees = True, False, True))
        dBottomAngle = m_pHoleData.BottomAngle(Not (bWantAnglesInDegrees))
        Return True
    End Function

    ''' <summary>
    ''' Direction and depth are always flagged valid, and feature bits follow the shape type. A
    ''' counterbore-countersink hole with a nonzero bottom angle gives ThreadDirectionValid,
    ''' HoleDepthValid, HoleHasCounterbore, HoleHasCountersink and HoleHasBottomAngle; a
    ''' flat-bottomed drill gets only the first two.
    ''' </summary>
    Public Overrides ReadOnly Property IC2DProjectedThreads_HoleInformationFlags() As Integer
        Get
            Dim lRet As Integer
            lRet = 0
            lRet = ThreadDirectionValid Or HoleDepthValid

            Select Case m_pHoleData.Shapetype
                Case HoleShapeTypes.holeShapeCounterbore
                    lRet = lRet Or HoleHasCounterbore
                Case HoleShapeTypes.holeShapeCountersink
                    lRet = lRet Or HoleHasCountersink
                Case HoleShapeTypes.holeShapeCounterboreCountersink
                    lRet = lRet Or HoleHasCounterbore Or HoleHasCountersink
                Case HoleShapeTypes.holeShapeTapered
                    lRet = lRet Or HoleHasFrustrum Or HoleHasTaper
                Case HoleShapeTypes.holeShapeTaperedCountersink
                    lRet = lRet Or HoleHasCountersink Or HoleHasTaper
                Case HoleShapeTypes.holeShapeDrill
                'do nothing
            End Select
            If m_pHoleData.BottomAngle(False) <> 0 Then
                lRet = lRet Or HoleHasBottomAngle
            End If

            Return lRet
        End Get
    End Property

    Public Overrides ReadOnly Property IC2DProjectedThreads_Callout() As String
        Get
            Return m_pHoleData.Designation
        End Get
    End Property

    Public Overrides ReadOnly Property IC2DProjectedThreads_ProjectionFlags() As Integer
        Get
            'Inform main thread that we can handle explicit length flag ...
            If m_pHoleData.Shapetype = HoleShapeTypes.holeShapeTapered Then
                ' Stored back into m_pHoleData, so the flag persists; repeating the OR on a later
                ' read changes nothing.
                m_pHoleData.TransferFlags = m_pHoleData.TransferFlags Or Flags_FrustrumLength
            End If

            ' The Integer result counts as True when nonzero. Flags_UseExplicitThreadLength is
            ' added only to the returned value, not stored.
            If m_pHoleData.TransferFlags And Flags_UseFrustrumLength Then
                Return m_pHoleData.TransferFlags Or Flags_UseExplicitThreadLength
            Else
                Return m_pHoleData.TransferFlags
            End If

        End Get
    End Property

    ''' <summary>
    ''' On a failed load the field is cleared and False returned, so callers must check this before
    ''' using other overrides.
    ''' </summary>
    Public Overrides Function IC2DProjectedThreads_Initialize(ByRef Shape As Object) As Boolean
        m_pHoleData = New HoleData
        If (m_pHoleData.LoadFromShape(Shape, False) = False) Then
            m_pHoleData = Nothing
            Return False
        End If
        Return True
    End Function

    Public Overrides Function IC2DProjectedThreads_GetDiameters(ByRef InnerDiameter As Double, ByRef OuterDiameter As Double) As Boolean
        InnerDiameter = m_pHoleData.InsideDiameter
        OuterDiameter = m_pHoleData.OutsideDiameter
        Return True
    End Function


    Public Overrides Function IC2DProjectedThreads_GetIsHole(ByRef IsHole As Boolean) As Boolean
        IsHole = True
        Return True
    End Function

    ''' <summary>
    ''' Offset is the depth taken at the hole's mouth by the counterbore and/or countersink, and
    ''' Length is the rest of the depth scaled by ThreadRatio. For example, counterbore depth 5,
    ''' hole depth 20 and ratio 0.5 give offset 5 and length (20 - 5) * 0.5 = 7.5. Tapered shapes
    ''' match no case, which leaves both values as the caller passed them.
    ''' </summary>
    Public Overrides Function IC2DProjectedThreads_GetPositionInformation(ByRef Length As Double, ByRef OffsetDistance As Double) As Boolean
        'We report our thread extents as if we were a pure hole - that is,
        'Length returns our entire thread length, and OffsetDistance returns our origin
        'starting distance from the start of the hole.
        Select Case m_pHoleData.Shapetype

            Case HoleShapeTypes.holeShapeDrill
                Length = m_pHoleData.HoleDepth * m_pHoleData.ThreadRatio
                OffsetDistance = 0

            Case HoleShapeTypes.holeShapeCounterbore
                OffsetDistance = m_pHoleData.CounterboreDepth
                Length = m_pHoleData.HoleDepth - OffsetDistance 'Subtract offset for points beyond
                Length = Length * m_pHoleData.ThreadRatio      'Calculate thread proportion of hole


            Case HoleShapeTypes.holeShapeCountersink
                OffsetDistance = m_pHoleData.CountersinkDepth
                Length = m_pHoleData.HoleDepth - OffsetDistance 'Subtract offset bit for points beyond
                Length = Length * m_pHoleData.ThreadRatio      'Calculate thread proportion of hole

            Case HoleShapeTypes.holeShapeCounterboreCountersink
                OffsetDistance = m_pHoleData.CounterboreDepth + m_pHoleData.CountersinkDepth
                Length = m_pHoleData.HoleDepth - OffsetDistance 'Subtract offset for points beyond
                Length = Length * m_pHoleData.ThreadRatio      'Calculate thread proportion of hole

        End Select

        Return True
    End Function

    ''' <summary>
    ''' Initialize runs first because every later step reads m_pHoleData. Each step runs only while
    ''' all earlier ones returned True.
    ''' </summary>
    Public Overrides Function IC2DProjectedThreads_GetProjectedThreadInformation(ByRef Shape As Object, ByRef InnerDiameter As Double, ByRef OuterDiameter As Double, ByRef TaperAngle As Double, ByRef ThreadLength As Double, ByRef OffsetDistance As Double, ByRef vecX As Double, ByRef vecY As Double, ByRef vecZ As Double, ByRef IsHole As Boolean, ByRef TaperProjection As Boolean) As Boolean
        Dim bOK As Boolean = True
        If (bOK) Then
            bOK = IC2DProjectedThreads_Initialize(Shape)
        End If

        If (bOK AndAlso (m_pHoleData.ThreadType = -1)) Then
            'If we are an asterisk, then return false
            Return False
        End If

        If bOK Then
            bOK = IC2DProjectedThreads_GetDiameters(InnerDiameter, OuterDiameter)
        End If
        If bOK Then
            bOK = IC2DProjectedThreads_GetTaperFromMajorDiameter(TaperAngle)
        End If
        If bOK Then
            bOK = IC2DProjectedThreads_GetPositionInformation(ThreadLength, OffsetDistance)
        End If
        If bOK Then
            bOK = IC2DProjectedThreads_GetThreadDirection(vecX, vecY, vecZ)
        End If
        If bOK Then
            bOK = IC2DProjectedThreads_GetIsHole(IsHole)
        End If
        If bOK Then
            bOK = IC2DProjectedThreads_GetTaperProjection(TaperProjection)
        End If
        Return bOK
    End Function

    ''' <summary>
    ''' Always succeeds and leaves Angle as the caller passed it.
    ''' </summary>
    Public Overrides Function IC2DProjectedThreads_GetTaperFromMajorDiameter(ByRef Angle As Double) As Boolean
        Return True
    End Function

    Public Overrides Function IC2DProjectedThreads_GetTaperProjection(ByRef TaperProjection As Boolean) As Boolean
        ' Only a ratio strictly between 0 and 1 gives True: 0.5 does, while 0 and 1.0 do not.
        TaperProjection = ((m_pHoleData.ThreadRatio > 0.0) And (m_pHoleData.ThreadRatio < 1.0))
        Return True
    End Function

    ''' <summary>
    ''' The direction is fixed along negative Z whatever the hole data holds.
    ''' </summary>
    Public Overrides Function IC2DProjectedThreads_GetThreadDirection(ByRef vecX As Double, ByRef vecY As Double, ByRef vecZ As Double) As Boolean
        vecX = 0
        vecY = 0
        vecZ = -1
        Return True
    End Function
#End Region


    ''' <summary>
    ''' Undoes InitializeGlobalObjects, then forces a garbage collection.
    ''' </summary>
    Private Sub CleanupObjects()
        Initialize.objAppHole = Nothing
        Initialize.objAppPage = Nothing
        Initialize.HoleVariables = Nothing
        GC.Collect()
    End Sub

End Class
