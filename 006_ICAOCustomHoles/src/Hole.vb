' Hosts a COM-visible hole add-on that reacts to shape events and answers projected-thread
' queries. Drop and DblClick open the hole dialog modally while holding an update lock, which
' makes CanUpdate refuse PostUpdate work until the dialog closes; afterwards they clear the shared
' shape globals through CleanupObjects. Update and PostUpdate each build a fresh HoleData from the
' shape, act on it and then drop it. Most IC2DProjectedThreads overrides read m_pHoleData, so
' IC2DProjectedThreads_Initialize must load it successfully first, either when called directly or
' as the first step of GetProjectedThreadInformation.
Option Strict Off
Option Explicit On
Imports DordaTra
Imports ICAOCommon

''' <summary>
''' The fixed ProgId and Guid register the class for COM clients. ClassInterfaceType.None means no
''' class interface is generated, so clients reach the class through the interfaces it implements.
''' </summary>
<System.Runtime.InteropServices.ProgId("ICAOCustomHoles.Hole"),
 System.Runtime.InteropServices.ClassInterface(
 System.Runtime.InteropServices.ClassInterfaceType.None),
 System.Runtime.InteropServices.Guid("53A9132D-3826-4131-A950-031B02B90DFE")>
Public Class Hole
    Inherits IC2DProjectedThreads
    ''' <summary>
    ''' Holds the hole parameters loaded from a shape. Initialize sets it, while Update and
    ''' PostUpdate replace it and then set it to Nothing, so it is valid only between a successful
    ''' Initialize and the next of those calls.
    ''' </summary>
    Private m_pHoleData As HoleData

    ''' <summary>
    ''' Each instance takes a global object lock when it is constructed. When this is the first
    ''' lock, IncrementGlobalObjectLocks clears objAppHole, objAppPage and HoleVariables.
    ''' </summary>
    Public Sub New()
        '* Explicit object lock held from startup.
        IncrementGlobalObjectLocks()

        '* This setting carries down to anything called by this thread which
        '* must have deterministic control of localization.
        ICSystemUtils.SetUiCulture()
    End Sub

    ''' <summary>
    ''' Caches the shape, its page and its first variable component in the shared globals that
    ''' CleanupObjects later clears; the component collection is indexed from 1. With a Nothing
    ''' shape only objAppHole is reset, and the page and variables keep their earlier values.
    ''' </summary>
    Private Sub InitializeGlobalObjects(ByRef pShape As Object)

        objAppHole = pShape
        If (pShape IsNot Nothing) Then
            objAppPage = pShape.Page
        End If

        If (pShape IsNot Nothing) Then
            HoleVariables = pShape.Components(EyeShapeComponentTypes.triVariable).Item(1)
        End If
    End Sub
    ''' <summary>
    ''' Handles a double-click on an existing hole by reopening the dialog with InitialDrop False.
    ''' Unlike Drop, it does not adjust the shape's behavior or history afterwards.
    ''' </summary>
    Public Sub DblClick(ByRef CShape As Object,
                        ByVal X As Integer,
                        ByVal Y As Integer)


        Dim HoleForm As UIForm
        Dim BefParam As HoleData
        InitialDrop = False
        HoleForm = New UIForm
        m_settingForm = New SettingsForm
        ' The update lock stays held for the whole modal dialog, so any PostUpdate triggered
        ' meanwhile finds CanUpdate False and skips its texture refresh.
        IncrementUpdateLocks()
        InitializeGlobalObjects(CShape)
        BefParam = New HoleData
        ' The shape's current values reach the form only if they load; when loading fails, the
        ' form gets no CancelHoleData.
        If (BefParam.LoadCancelDataFromShape(CShape)) Then
            HoleForm.CancelHoleData = BefParam '* Note: Taken over.
        End If
        HoleForm.ShownForInitialDrop = False
        ' ShowDialog blocks until the form closes, so the lock and globals stay set for the form's
        ' whole lifetime. Dispose frees the form before the lock is released.
        HoleForm.ShowDialog()
        HoleForm.Dispose()
        DecrementUpdateLocks()
        CleanupObjects()
    End Sub

    ''' <summary>
    ''' Handles the first placement of a hole. It shows the dialog with InitialDrop True, then
    ''' settles the shape according to whether the drop was cancelled.
    ''' </summary>
    Public Sub Drop(ByRef CShape As Object, ByVal X As Integer, ByVal Y As Integer)


        Dim HoleForm As UIForm
        Dim BefParam As HoleData


        ' These are untyped, so calls on bf and p are late-bound, which Option Strict Off permits.
        Dim bf, p
        InitialDrop = True
        HoleForm = New UIForm
        m_settingForm = New SettingsForm

        IncrementUpdateLocks()
        InitializeGlobalObjects(CShape)
        BefParam = New HoleData
        If (BefParam.LoadCancelDataFromShape(CShape)) Then
            HoleForm.CancelHoleData = BefParam '* Note: Taken over.
        End If
        HoleForm.ShownForInitialDrop = True '* Allows the UIForm to do site specific initializations.
        HoleForm.ShowDialog()
        HoleForm.Dispose()
        ' The parent and the behavior component are read only after the dialog has closed, because
        ' the branch below depends on the drop-event value as the dialog leaves it.
        p = CShape.Parent
        bf = CShape.Components(EyeShapeComponentTypes.triUIBehavior).Item(1)

        ' There are three outcomes. A drop not marked triAddonCancelled is reset to triDefault. A
        ' cancelled drop with no assembly feature, under a parent that has a history component, is
        ' removed from that history's shapes. Any other cancelled drop is left as it is.
        If bf.Variable(EyeBehaviorComponentVariables.triDropEvent).Value <> EyeEventActions.triAddonCancelled Then

            '* Normalize the state of an accepted shape.
            bf = CShape.Components(EyeShapeComponentTypes.triUIBehavior).Item(1)
            bf.Variable(EyeBehaviorComponentVariables.triDropEvent).Value = EyeEventActions.triDefault
        ElseIf (CShape.Components(EyeShapeComponentTypes.triAssemblyFeat).Count = 0) And (p.Components(EyeShapeComponentTypes.triHistory).Count <> 0) Then
            p.Components(EyeShapeComponentTypes.triHistory).Item(1).Shapes.Remove(CShape)
        End If
        BefParam = Nothing
        DecrementUpdateLocks()
        CleanupObjects()
    End Sub

    ''' <summary>
    ''' Refreshes the thread texture after the host updates the shape, but only when no update lock
    ''' is held and the shape is not suppressed. A failed load leaves the texture untouched.
    ''' </summary>
    Public Sub PostUpdate(ByRef pShape As Object)
        If (CanUpdate(pShape)) Then
            IncrementUpdateLocks()
            m_pHoleData = New HoleData

            If (m_pHoleData.LoadFromShape(pShape, False)) Then
                '* Set the thread texture with the new color information
                '* after an update.
                m_pHoleData.UpdateThreadTexture()
            End If
            m_pHoleData = Nothing
            DecrementUpdateLocks()
            CleanupObjects()
        End If
    End Sub

    ''' <summary>
    ''' Unlike PostUpdate, this runs with no CanUpdate check and passes True as LoadFromShape's
    ''' second argument. CalcNewHeight runs even when the load reports failure, because that result
    ''' is ignored.
    ''' </summary>
    Public Sub Update(ByRef pShape As Object)
        m_pHoleData = New HoleData
        m_pHoleData.LoadFromShape(pShape, True)
        m_pHoleData.CalcNewHeight()
        m_pHoleData = Nothing
    End Sub

    '****************************************************************
    '* IC2DProjectedThreads overrides.
    '****************************************************************

    Public Overrides Function IC2DProjectedThreads_GetHoleInformation(ByVal bWantAnglesInDegrees As Boolean,
                                                                      ByRef bHoleDepthIsFinite As Boolean,
                                                                      ByRef dHoleDepth As Double,
                                                                      ByRef dCounterboreDepth As Double,
                                                                      ByRef dCounterboreDiameter As Double,
                                                                      ByRef dCountersinkDiameter As Double,
                                                                      ByRef dCountersinkAngle As Double,
                                                                      ByRef dBottomAngle As Double) As Boolean
        ' The depth counts as finite only when HoleExtent is 0. Every distance below is requested
        ' with the argument True.
        bHoleDepthIsFinite = (m_pHoleData.HoleExtent = 0)
        dHoleDepth = m_pHoleData.HoleDepth(True)
        dCounterboreDepth = m_pHoleData.CounterboreDepth(True)
        dCounterboreDiameter = m_pHoleData.CounterboreDiameter(True)
        dCountersinkDiameter = m_pHoleData.CounterboreDiameter(True)
        ' IIf(b, False, True) equals Not b, so both angles get the same argument derived from
        ' bWantAnglesInDegrees.
        dCountersinkAngle = m_pHoleData.CountersinkAngle(IIf(bWantAnglesInDegrees, False, True))
        dBottomAngle = m_pHoleData.BottomAngle(Not bWantAnglesInDegrees)
        Return (True)
    End Function

    Public Overrides ReadOnly Property IC2DProjectedThreads_HoleInformationFlags As Integer
        Get
            Dim retval As Integer = 0
            retval = 3 '* Bottomangle, CounterboreDepth, HoleDepth
            ' The bits added per hole type sit on top of the base 3. Column gives 3 Or 4 Or 8 =
            ' 15, tapered gives 3 Or 16 Or 32 = 51, column-tapered gives 3 Or 4 Or 32 = 39, and
            ' simple or any other type stays 3. A nonzero bottom angle then adds 64, so a
            ' column-tapered hole with one reports 103.
            Select Case m_pHoleData.Shapetype
                Case HoleTypeEnum.triColumnHoleType
                    retval = retval Or &H4 Or &H8
                Case HoleTypeEnum.triTaperedHoleType
                    retval = retval Or &H10 Or &H20
                Case HoleTypeEnum.triColumnTaperedHoleType
                    retval = retval Or &H4 Or &H20
                Case HoleTypeEnum.triSimpleHoleType
                    '* Nothing to do here.
            End Select
            If m_pHoleData.BottomAngle(False) <> 0 Then
                '* Supply the BottomAngle
                retval = retval Or &H40
            End If
            IC2DProjectedThreads_HoleInformationFlags = retval
        End Get
    End Property

    Public Overrides ReadOnly Property IC2DProjectedThreads_Callout As String
        '* Include the Callout property to provide threading callout values.
        Get
            IC2DProjectedThreads_Callout = m_pHoleData.Designation
        End Get
    End Property

    Public Overrides ReadOnly Property IC2DProjectedThreads_ProjectionFlags As Integer
        '* Include the ProjectionFlags property to specify tapered threads
        '* when they need to be drafted
        Get
            ' When bit 2 of TransferFlags is set, bit 4 is switched on as well, and every other
            ' bit passes through. For example, 2 gives 6, 3 gives 7, and 1 stays 1.
            If (m_pHoleData.TransferFlags And 2) <> 0 Then
                IC2DProjectedThreads_ProjectionFlags = (m_pHoleData.TransferFlags Or 4)
            Else
                IC2DProjectedThreads_ProjectionFlags = m_pHoleData.TransferFlags
            End If
        End Get
    End Property

    '****************************************************************
    Public Overrides Function IC2DProjectedThreads_Initialize(ByRef Shape As Object) As Boolean
        ' On load failure the field is set back to Nothing. Initialize then returns False, and the
        ' overrides that read the field have no data.
        m_pHoleData = New HoleData
        If (m_pHoleData.LoadFromShape(Shape, False) = False) Then
            m_pHoleData = Nothing
        End If
        IC2DProjectedThreads_Initialize = (m_pHoleData IsNot Nothing)
    End Function

    '****************************************************************
    Public Overrides Function IC2DProjectedThreads_GetDiameters(ByRef InnerDiameter As Double,
                                                                ByRef OuterDiameter As Double) As Boolean

        ' Both diameters are requested with the argument True, matching the distances in
        ' GetHoleInformation.
        InnerDiameter = m_pHoleData.InsideDiameter(True)
        OuterDiameter = m_pHoleData.OutsideDiameter(True)
        IC2DProjectedThreads_GetDiameters = (True)
    End Function

    '****************************************************************
    Public Overrides Function IC2DProjectedThreads_GetIsHole(ByRef IsHole As Boolean) As Boolean
        ' Always reports a hole, whatever the loaded data.
        IsHole = (True)
        IC2DProjectedThreads_GetIsHole = (True)
    End Function

    '****************************************************************
    Public Overrides Function IC2DProjectedThreads_GetPositionInformation(ByRef Length As Double,
                                                                          ByRef OffsetDistance As Double) As Boolean
        Dim dratio As Double
        ' A ThreadType of -1 forces a ratio of 0, so every Length below becomes 0 while the
        ' offsets are still computed.
        If (m_pHoleData.ThreadType = -1) Then
            dratio = 0
        Else
            dratio = m_pHoleData.ThreadRatio
        End If
        ' Length is the depth left after the counterbore and/or countersink, scaled by the ratio.
        ' OffsetDistance is those same depths, positive when ThreadDepthFlags converts to True and
        ' negated otherwise. For example, a column hole with depth 20, counterbore 5 and ratio 0.5
        ' gives Length 7.5 and offset 5 or -5. A shape type outside the four cases leaves both
        ' outputs unchanged.
        Select Case m_pHoleData.Shapetype
            Case HoleTypeEnum.triSimpleHoleType
                Length = m_pHoleData.HoleDepth(True) * dratio
                OffsetDistance = 0
            Case HoleTypeEnum.triColumnHoleType
                If m_pHoleData.ThreadDepthFlags Then
                    OffsetDistance = m_pHoleData.CounterboreDepth(True)
                Else
                    OffsetDistance = -m_pHoleData.CounterboreDepth(True)
                End If
                Length = (m_pHoleData.HoleDepth(True) - m_pHoleData.CounterboreDepth(True)) * dratio
            Case HoleTypeEnum.triTaperedHoleType
                If m_pHoleData.ThreadDepthFlags Then
                    OffsetDistance = m_pHoleData.CountersinkDepth(True)
                Else
                    OffsetDistance = -m_pHoleData.CountersinkDepth(True)
                End If
                Length = (m_pHoleData.HoleDepth(True) - m_pHoleData.CountersinkDepth(True)) * dratio
            Case HoleTypeEnum.triColumnTaperedHoleType
                If m_pHoleData.ThreadDepthFlags Then
                    OffsetDistance = m_pHoleData.CounterboreDepth(True) + m_pHoleData.CountersinkDepth(True)
                Else
                    OffsetDistance = -m_pHoleData.CounterboreDepth(True) - m_pHoleData.CountersinkDepth(True)
                End If
                Length = (m_pHoleData.HoleDepth(True) - m_pHoleData.CounterboreDepth(True) - m_pHoleData.CountersinkDepth(True)) * dratio
        End Select
        IC2DProjectedThreads_GetPositionInformation = (True)
    End Function

    '****************************************************************
    Public Overrides Function IC2DProjectedThreads_GetProjectedThreadInformation(ByRef Shape As Object,
                                                                                 ByRef InnerDiameter As Double,
                                                                                 ByRef OuterDiameter As Double,
                                                                                 ByRef TaperAngle As Double,
                                                                                 ByRef ThreadLength As Double,
                                                                                 ByRef OffsetDistance As Double,
                                                                                 ByRef vecX As Double,
                                                                                 ByRef vecY As Double,
                                                                                 ByRef vecZ As Double,
                                                                                 ByRef IsHole As Boolean,
                                                                                 ByRef TaperProjection As Boolean) As Boolean

        ' The steps run in order, each only if every earlier one returned True. Initialize must
        ' come first because the later steps read m_pHoleData; if it fails, no other output is
        ' filled in.
        Dim bStatus As Boolean = True
        If (bStatus) Then bStatus = IC2DProjectedThreads_Initialize(Shape)
        If (bStatus) Then bStatus = IC2DProjectedThreads_GetDiameters(InnerDiameter,
                                                                      OuterDiameter)
        If (bStatus) Then bStatus = IC2DProjectedThreads_GetTaperFromMajorDiameter(TaperAngle)
        If (bStatus) Then bStatus = IC2DProjectedThreads_GetPositionInformation(ThreadLength,
                                                                                OffsetDistance)
        If (bStatus) Then bStatus = IC2DProjectedThreads_GetThreadDirection(vecX,
                                                                            vecY,
                                                                            vecZ)
        If (bStatus) Then bStatus = IC2DProjectedThreads_GetIsHole(IsHole)
        If (bStatus) Then bStatus = IC2DProjectedThreads_GetTaperProjection(TaperProjection)
        IC2DProjectedThreads_GetProjectedThreadInformation = (bStatus)
    End Function

    '****************************************************************
    Public Overrides Function IC2DProjectedThreads_GetTaperFromMajorDiameter(ByRef Angle As Double) As Boolean
        ' Returns True without assigning Angle, so the caller's TaperAngle keeps the value it
        ' passed in.
        IC2DProjectedThreads_GetTaperFromMajorDiameter = (True)
    End Function

    '****************************************************************
    Public Overrides Function IC2DProjectedThreads_GetTaperProjection(ByRef TaperProjection As Boolean) As Boolean
        ' This is True only for a ratio strictly between 0 and 1, so a ratio of exactly 0 or 1
        ' gives False.
        TaperProjection = m_pHoleData.ThreadRatio > 0 And m_pHoleData.ThreadRatio < 1
        IC2DProjectedThreads_GetTaperProjection = (True)
    End Function

    '****************************************************************
    Public Overrides Function IC2DProjectedThreads_GetThreadDirection(ByRef vecX As Double,
                                                                      ByRef vecY As Double,
                                                                      ByRef vecZ As Double) As Boolean
        ' The direction is fixed along negative Z, independent of the hole data.
        vecX = 0
        vecY = 0
        vecZ = -1
        IC2DProjectedThreads_GetThreadDirection = (True)
    End Function

    ''' <summary>
    ''' Releases the shared shape references set by InitializeGlobalObjects. It then forces a
    ''' garbage collection, so objects reachable only through those references are collected now
    ''' rather than later.
    ''' </summary>
    Private Sub CleanupObjects()
        objAppHole = Nothing
        objAppPage = Nothing
        HoleVariables = Nothing
        System.GC.Collect()
    End Sub
End Class
