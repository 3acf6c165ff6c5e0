' Holds the settings of a helix shape (height, coils, pitch, radius, cross section, sizebox and
' flags) and moves them between three places: this object, another object that exposes the same
' properties, and the numbered variables of the helix shape's variable component. SetDataToHelix
' writes each field into a fixed slot and converts lengths with a page-based unit factor.
' GetDataFromHelix reads the same slots back with the reverse factor, so the two methods must keep
' the same slot numbers. When the stored cross section is custom, reading also rebuilds the
' profile and its bounding box from the helix's loft or sweep component. The arrays are used from
' index 1, and index 0 is left unused.
Option Explicit On
Imports DordaTra
Imports ICAOCommon

Public Class CHelixData
    ''' <summary>
    ''' Late-bound helix shape. SetDataLocally and UpdateSizeboxDimensions act on it, so it must be
    ''' set first through Helix or GetDataFromIUnknown.
    ''' </summary>
    Private m_objHelix As Object

    ''' <summary>
    ''' The calculation modes are kept as Short but stored in the helix slots as Double, so reading
    ''' them back narrows the value with rounding.
    ''' </summary>
    Private m_intHeightCalc As Short
    Private m_dblHeight As Double
    Private m_dblCoils As Double
    Private m_intPitchCalc As Short
    ''' <summary>
    ''' Indexed by ICHelix_Pitches (1 is initial, 2 is final), which are written to slots 4 and 5;
    ''' element 0 is never read or written by the class.
    ''' </summary>
    Private m_dblPitch() As Double
    Private m_intCrossSection As ICHelix_CrossSections
    ''' <summary>
    ''' Only indices 1 and 2 are persisted, to slots 7 and 13.
    ''' </summary>
    Private m_dblCrossSectionDim() As Double

    Private m_intRadiusCalc As Short
    ''' <summary>
    ''' Indexed by ICHelix_Radii (1 is base, 2 is final), which are written to slots 9 and 10.
    ''' </summary>
    Private m_dblRadius() As Double
    Private m_dblRadiusAngle As Double

    Private m_bDirectionReversed As Boolean
    Private m_bRemoveMaterial As Boolean
    Private m_bFitCrossSections As Boolean

    Private m_intSizeboxBehavior As Short
    Private m_intRadiusMeasuredTo As Short

    ''' <summary>
    ''' Only copied from another data object in GetDataFromIUnknown; it is never written to or read
    ''' from the helix slots.
    ''' </summary>
    Private m_bResetAnchor As Boolean

    ''' <summary>
    ''' X, Y and Z sizes at indices 1 to 3, persisted to slots 18 to 20.
    ''' </summary>
    Private m_dblSizeboxDimensions() As Double
    ''' <summary>
    ''' Kept only on this object; neither SetDataToHelix nor GetDataFromHelix touches it.
    ''' </summary>
    Private m_dblPositionShift() As Double

    Private m_dDegreesBetweenProfiles As Double

    ''' <summary>
    ''' Filled from slot 24 by GetDataFromHelix; a value below 1 means the data predates slot 23.
    ''' </summary>
    Private m_lVersion As Integer

    Private m_cCustomProfile As ICProfile
    ''' <summary>
    ''' Bounding box of the custom profile, indexed by ICHelix_CustXSecDims 1 to 4 and filled by the
    ''' loft and sweep profile readers.
    ''' </summary>
    Private m_dblCustomProfileDim() As Double
    Private m_dblCrossSectionCenterX As Double

    ''' <summary>
    ''' GetDataFromHelix uses a literal 40 for older data rather than this constant, so the two must
    ''' be changed together.
    ''' </summary>
    Private Const DEFAULT_DEGREES_BETWEEN_PROFILES As Short = 40

    ''' <summary>
    ''' Each ReDim sizes an array one larger than the highest index used, so 1-based indexing works;
    ''' for example, ReDim m_dblPitch(2) gives elements 0 to 2.
    ''' </summary>
    Public Sub New()
        ReDim m_dblPitch(2)
        ReDim m_dblCrossSectionDim(2)
        ReDim m_dblRadius(2)
        ReDim m_dblSizeboxDimensions(3)
        ReDim m_dblPositionShift(3)
        ReDim m_dblCustomProfileDim(4)
        m_cCustomProfile = Nothing
        m_dblPositionShift(1) = 0
        m_dblPositionShift(2) = 0
        m_dblPositionShift(3) = 0

        m_dDegreesBetweenProfiles = DEFAULT_DEGREES_BETWEEN_PROFILES
    End Sub

    Public Enum ICHelix_Radii
        ICRadius_Base = 1
        ICRadius_Final = 2
    End Enum

    Public Enum ICHelix_Pitches
        ICPitch_Initial = 1
        ICPitch_Final = 2
    End Enum

    Public Enum ICHelix_CrossSections
        ICCrossSection_Circular = 0
        ICCrossSection_Triangular = 1
        ICCrossSection_Square = 2
        ICCrossSection_Custom = 3
        ICCrossSection_SelectNew = 4
    End Enum

    Public Enum ICHelix_CustXSecDims
        ICHelixDim_XMin = 1
        ICHelixDim_XMax = 2
        ICHelixDim_YMin = 3
        ICHelixDim_YMax = 4
    End Enum

    Default Public Property PositionShift(ByVal Index As Integer) As Double
        Get
            ' An out-of-range index is ignored: the getter then returns the Double default 0.0,
            ' and a set such as PositionShift(4) = 5 does nothing.
            If Index >= 1 And Index <= 3 Then
                PositionShift = m_dblPositionShift(Index)
            End If
        End Get
        Set(ByVal Value As Double)
            If Index >= 1 And Index <= 3 Then
                m_dblPositionShift(Index) = Value
            End If
        End Set
    End Property

    Public Property RadiusAngle() As Double
        Get
            RadiusAngle = m_dblRadiusAngle
        End Get
        Set(ByVal value As Double)
            m_dblRadiusAngle = value
        End Set
    End Property

    ''' <summary>
    ''' No range check here: indices 0 to 3 are accepted, and 4 throws IndexOutOfRangeException.
    ''' </summary>
    Public Property SizeboxDimension(ByVal Index As Integer) As Double
        Get
            SizeboxDimension = m_dblSizeboxDimensions(Index)
        End Get
        Set(ByVal value As Double)
            m_dblSizeboxDimensions(Index) = value
        End Set
    End Property

    Public Property ProfileCenterX() As Double
        Get
            ProfileCenterX = m_dblCrossSectionCenterX
        End Get
        Set(ByVal value As Double)
            m_dblCrossSectionCenterX = value
        End Set
    End Property

    ''--------------------------------------------------------------------------------------------
    '' Added property ProfileBoundingBox to get the bounding box of custom profile.
    ''--------------------------------------------------------------------------------------------
    Public Property ProfileBoundingBox(ByVal Dimension As ICHelix_CustXSecDims) As Double
        Get
            ' The enum value is used directly as the array index, so XMin reads element 1 and YMax
            ' reads element 4.
            ProfileBoundingBox = m_dblCustomProfileDim(Dimension)
        End Get
        Set(ByVal value As Double)
            m_dblCustomProfileDim(Dimension) = value
        End Set
    End Property
    Public Property CustomCrossSection() As ICProfile
        Get
            CustomCrossSection = m_cCustomProfile
        End Get
        Set(ByVal value As ICProfile)
            m_cCustomProfile = value
        End Set
    End Property


    Public Property ResetAnchor() As Boolean
        Get
            ResetAnchor = m_bResetAnchor
        End Get
        Set(ByVal value As Boolean)
            m_bResetAnchor = value
        End Set
    End Property

    Public Property RadiusMeasuredTo() As Short
        Get
            RadiusMeasuredTo = m_intRadiusMeasuredTo
        End Get
        Set(ByVal value As Short)
            m_intRadiusMeasuredTo = value
        End Set
    End Property

    Public Property SizeboxBehavior() As Short
        Get
            SizeboxBehavior = m_intSizeboxBehavior
        End Get
        Set(ByVal value As Short)
            m_intSizeboxBehavior = value
        End Set
    End Property

    Public Property FitCrossSections() As Boolean
        Get
            FitCrossSections = m_bFitCrossSections
        End Get
        Set(ByVal value As Boolean)
            m_bFitCrossSections = value
        End Set
    End Property

    Public Property RemoveMaterial() As Boolean
        Get
            RemoveMaterial = m_bRemoveMaterial
        End Get
        Set(ByVal value As Boolean)
            m_bRemoveMaterial = value
        End Set
    End Property

    Public Property DirectionReversed() As Boolean
        Get
            DirectionReversed = m_bDirectionReversed
        End Get
        Set(ByVal value As Boolean)
            m_bDirectionReversed = value
        End Set
    End Property

    Public Property Radius(ByVal Location As ICHelix_Radii) As Double
        Get
            ' The enum value is the array index; Radius(ICRadius_Final) reads element 2.
            Radius = m_dblRadius(Location)
        End Get
        Set(ByVal value As Double)
            m_dblRadius(Location) = value
        End Set
    End Property

    Public Property RadiusCalculation() As Short
        Get
            RadiusCalculation = m_intRadiusCalc
        End Get
        Set(ByVal value As Short)
            m_intRadiusCalc = value
        End Set
    End Property

    Public Property CrossSectionDimension(ByVal intIndex As Short) As Double
        Get
            ' Unchecked index: 0 to 2 are valid, but only 1 and 2 reach the helix.
            CrossSectionDimension = m_dblCrossSectionDim(intIndex)
        End Get
        Set(ByVal value As Double)
            m_dblCrossSectionDim(intIndex) = value
        End Set
    End Property

    Public Property CrossSectionType() As ICHelix_CrossSections
        Get
            CrossSectionType = m_intCrossSection
        End Get
        Set(ByVal value As ICHelix_CrossSections)
            m_intCrossSection = value
        End Set
    End Property

    Public Property Pitch(ByVal PitchType As ICHelix_Pitches) As Double
        Get
            Pitch = m_dblPitch(PitchType)
        End Get
        Set(ByVal value As Double)
            m_dblPitch(PitchType) = value
        End Set
    End Property

    Public Property PitchCalculation() As Short
        Get
            PitchCalculation = m_intPitchCalc
        End Get
        Set(ByVal value As Short)
            m_intPitchCalc = value
        End Set
    End Property


    Public Property Coils() As Double
        Get
            Coils = m_dblCoils
        End Get
        Set(ByVal value As Double)
            m_dblCoils = value
        End Set
    End Property

    Public Property Height() As Double
        Get
            Height = m_dblHeight
        End Get
        Set(ByVal value As Double)
            m_dblHeight = value
        End Set
    End Property

    Public Property HeightCalculation() As Short
        Get
            HeightCalculation = m_intHeightCalc
        End Get
        Set(ByVal value As Short)
            m_intHeightCalc = value
        End Set
    End Property


    Public Property Helix() As Object
        Get
            ' Typed as Object, so every member call on the helix is resolved at run time.
            Helix = m_objHelix
        End Get
        Set(ByVal value As Object)
            m_objHelix = value
        End Set
    End Property


    Public Property DegreesBetweenProfiles() As Double
        Get
            ' Angular spacing in degrees. It is stored unscaled in slot 23, and the constructor
            ' defaults it to 40.
            DegreesBetweenProfiles = m_dDegreesBetweenProfiles
        End Get
        Set(ByVal Value As Double)
            m_dDegreesBetweenProfiles = Value
        End Set
    End Property

    Public Property Version() As Integer
        Get
            ' Set only from slot 24 by GetDataFromHelix; SetDataToHelix always writes 1 there,
            ' whatever this field holds.
            Version = m_lVersion
        End Get
        Set(ByVal Value As Integer)
            m_lVersion = Value
        End Set
    End Property

    Public Sub SetDataLocally(ByRef objPage As Object)
        ' Writes to the helix held by this object, so Helix must have been assigned, otherwise the
        ' late-bound call fails.
        SetDataToHelix(m_objHelix, objPage)
    End Sub
    Public Sub SetDataToHelix(ByRef objHelix As Object, ByRef objPage As Object)

        Dim objHelixVariableComponent As Object
        Dim dblScaleFactor As Double

        ' Reuses the first variable component if one exists, otherwise adds one, so repeated saves
        ' overwrite the same slots instead of adding components.
        If objHelix.Components(EyeShapeComponentTypes.ComponentVariable).Count = 0 Then
            objHelixVariableComponent = objHelix.Components(EyeShapeComponentTypes.ComponentVariable).Add
        Else
            objHelixVariableComponent = objHelix.Components(EyeShapeComponentTypes.ComponentVariable).Item(1)
        End If

        ' The factor is the result of converting 1 from millimetres to inches for the page. Only
        ' lengths are multiplied by it; modes, coils, angles and flags are not. If the call
        ' returns 1/25.4, a 50 mm height is stored as about 1.9685.
        dblScaleFactor = (New UnitUtils).ConvertUnits(objPage, 1, UnitUtils.ICUnit.ICUnit_MilliMeters, UnitUtils.ICUnit.ICUnit_Inches)
        ' Slot numbers here must match those in GetDataFromHelix exactly; slot 21 is not used.
        Call SetVariable(objHelixVariableComponent, 0, m_intHeightCalc)
        Call SetVariable(objHelixVariableComponent, 3, m_intPitchCalc)
        Call SetVariable(objHelixVariableComponent, 8, m_intRadiusCalc)
        Call SetVariable(objHelixVariableComponent, 16, m_intRadiusMeasuredTo)
        Call SetVariable(objHelixVariableComponent, 15, m_intSizeboxBehavior)
        Call SetVariable(objHelixVariableComponent, 1, m_dblHeight * dblScaleFactor)
        Call SetVariable(objHelixVariableComponent, 2, m_dblCoils)
        Call SetVariable(objHelixVariableComponent, 4, dblScaleFactor * m_dblPitch(1))
        Call SetVariable(objHelixVariableComponent, 5, dblScaleFactor * m_dblPitch(2))
        Call SetVariable(objHelixVariableComponent, 6, m_intCrossSection)
        Call SetVariable(objHelixVariableComponent, 7, m_dblCrossSectionDim(1) * dblScaleFactor)
        Call SetVariable(objHelixVariableComponent, 13, m_dblCrossSectionDim(2) * dblScaleFactor)
        Call SetVariable(objHelixVariableComponent, 17, m_dblCrossSectionCenterX * dblScaleFactor)
        Call SetVariable(objHelixVariableComponent, 9, m_dblRadius(1) * dblScaleFactor)
        Call SetVariable(objHelixVariableComponent, 10, m_dblRadius(2) * dblScaleFactor)
        Call SetVariable(objHelixVariableComponent, 22, m_dblRadiusAngle)

        ' Boolean flags are encoded as 1.0 or 0.0 because the slots hold doubles, and
        ' GetDataFromHelix decodes only these two exact values.
        If m_bDirectionReversed Then
            Call SetVariable(objHelixVariableComponent, 11, 1.0)
        Else
            Call SetVariable(objHelixVariableComponent, 11, 0.0)
        End If

        If m_bRemoveMaterial Then
            Call SetVariable(objHelixVariableComponent, 12, 1.0)
        Else
            Call SetVariable(objHelixVariableComponent, 12, 0.0)
        End If

        If m_bFitCrossSections Then
            Call SetVariable(objHelixVariableComponent, 14, 1.0)
        Else
            Call SetVariable(objHelixVariableComponent, 14, 0.0)
        End If

        Call SetVariable(objHelixVariableComponent, 18, m_dblSizeboxDimensions(1) * dblScaleFactor)
        Call SetVariable(objHelixVariableComponent, 19, m_dblSizeboxDimensions(2) * dblScaleFactor)
        Call SetVariable(objHelixVariableComponent, 20, m_dblSizeboxDimensions(3) * dblScaleFactor)

        Call SetVariable(objHelixVariableComponent, 23, m_dDegreesBetweenProfiles)
        ' Slot 24 marks the layout version. GetDataFromHelix reads slot 23 only when this value is
        ' at least 1.
        Call SetVariable(objHelixVariableComponent, 24, 1.0) ' version number


    End Sub

    ''--------------------------------------------------------------------------------------------
    '' This method is used to get data from helix object.
    ''--------------------------------------------------------------------------------------------
    Public Sub GetDataFromIUnknown(ByRef objData As Object)

        ' Any property that is missing or raises an error on objData is skipped and leaves the
        ' matching field unchanged. For example, a source without DegreesBetweenProfiles keeps the
        ' current spacing. Version is not copied.
        On Error Resume Next

        m_objHelix = objData.Helix
        m_intHeightCalc = objData.HeightCalculation
        m_dblHeight = objData.Height
        m_dblCoils = objData.Coils
        m_intPitchCalc = objData.PitchCalculation
        m_dblPitch(1) = objData.Pitch(1)
        m_dblPitch(2) = objData.Pitch(2)
        m_intCrossSection = objData.CrossSectionType
        m_dblCrossSectionDim(1) = objData.CrossSectionDimension(1)
        m_dblCrossSectionDim(2) = objData.CrossSectionDimension(2)

        m_intRadiusCalc = objData.RadiusCalculation
        m_dblRadius(1) = objData.Radius(1)
        m_dblRadius(2) = objData.Radius(2)
        m_dblRadiusAngle = objData.RadiusAngle

        m_bDirectionReversed = objData.DirectionReversed
        m_bRemoveMaterial = objData.RemoveMaterial
        m_bFitCrossSections = objData.FitCrossSections

        m_intSizeboxBehavior = objData.SizeboxBehavior
        m_intRadiusMeasuredTo = objData.RadiusMeasuredTo

        m_bResetAnchor = objData.ResetAnchor

        m_cCustomProfile = objData.CustomCrossSection
        m_dblCustomProfileDim(1) = objData.ProfileBoundingBox(1)
        m_dblCustomProfileDim(2) = objData.ProfileBoundingBox(2)
        m_dblCustomProfileDim(3) = objData.ProfileBoundingBox(3)
        m_dblCustomProfileDim(4) = objData.ProfileBoundingBox(4)
        m_dblCrossSectionCenterX = objData.ProfileCenterX

        m_dblSizeboxDimensions(1) = objData.SizeboxDimension(1)
        m_dblSizeboxDimensions(2) = objData.SizeboxDimension(2)
        m_dblSizeboxDimensions(3) = objData.SizeboxDimension(3)

        m_dblPositionShift(1) = objData.PositionShift(1)
        m_dblPositionShift(2) = objData.PositionShift(2)
        m_dblPositionShift(3) = objData.PositionShift(3)

        m_dDegreesBetweenProfiles = objData.DegreesBetweenProfiles

        ' Restores normal error handling once every property has been tried.
        On Error GoTo 0

    End Sub
    Public Sub GetDataFromHelix(ByRef objHelix As Object, ByRef objPage As Object)
        Dim objHelixVariableComponent As Object
        Dim dblScaleFactor As Double
        Dim dblValue As Double

        ' Without a variable component nothing is read, and every field keeps its previous value.
        If objHelix.Components(EyeShapeComponentTypes.ComponentVariable).Count > 0 Then
            objHelixVariableComponent = objHelix.Components(EyeShapeComponentTypes.ComponentVariable).Item(1)
            ' The version is read first because the spacing decision at the end depends on it.
            m_lVersion = GetVariable(objHelixVariableComponent, 24)
            ' The reverse of the factor used in SetDataToHelix, so a value saved and then read
            ' back on the same page returns to its original size.
            dblScaleFactor = (New UnitUtils).ConvertUnits(objPage, 1, UnitUtils.ICUnit.ICUnit_Inches, UnitUtils.ICUnit.ICUnit_MilliMeters)
            ' Assigning the Double to a Short field rounds to the nearest integer, so a stored 2.0
            ' comes back as 2.
            m_intHeightCalc = GetVariable(objHelixVariableComponent, 0)
            m_intPitchCalc = GetVariable(objHelixVariableComponent, 3)
            m_intRadiusCalc = GetVariable(objHelixVariableComponent, 8)
            m_intRadiusMeasuredTo = GetVariable(objHelixVariableComponent, 16)
            m_intSizeboxBehavior = GetVariable(objHelixVariableComponent, 15)
            m_dblHeight = GetVariable(objHelixVariableComponent, 1) * dblScaleFactor
            m_dblCoils = GetVariable(objHelixVariableComponent, 2)
            m_dblPitch(1) = GetVariable(objHelixVariableComponent, 4) * dblScaleFactor
            m_dblPitch(2) = GetVariable(objHelixVariableComponent, 5) * dblScaleFactor
            m_intCrossSection = GetVariable(objHelixVariableComponent, 6)
            m_dblCrossSectionDim(1) = GetVariable(objHelixVariableComponent, 7) * dblScaleFactor
            m_dblCrossSectionDim(2) = GetVariable(objHelixVariableComponent, 13) * dblScaleFactor

            m_dblCrossSectionCenterX = GetVariable(objHelixVariableComponent, 17) * dblScaleFactor
            m_intRadiusMeasuredTo = GetVariable(objHelixVariableComponent, 16)
            m_dblRadius(1) = GetVariable(objHelixVariableComponent, 9) * dblScaleFactor
            m_dblRadius(2) = GetVariable(objHelixVariableComponent, 10) * dblScaleFactor
            m_dblRadiusAngle = GetVariable(objHelixVariableComponent, 22)

            ' Only an exact 0 or 1 changes the flag; any other stored value, such as 0.5, leaves
            ' the previous setting in place.
            dblValue = GetVariable(objHelixVariableComponent, 11)
            If dblValue = 0 Then
                m_bDirectionReversed = False
            ElseIf dblValue = 1 Then
                m_bDirectionReversed = True
            End If

            dblValue = GetVariable(objHelixVariableComponent, 12)
            If dblValue = 1 Then
                m_bRemoveMaterial = True
            ElseIf dblValue = 0 Then
                m_bRemoveMaterial = False
            End If

            dblValue = GetVariable(objHelixVariableComponent, 14)
            If dblValue = 1 Then
                m_bFitCrossSections = True
            ElseIf dblValue = 0 Then
                m_bFitCrossSections = False
            End If

            m_dblSizeboxDimensions(1) = GetVariable(objHelixVariableComponent, 18) * dblScaleFactor
            m_dblSizeboxDimensions(2) = GetVariable(objHelixVariableComponent, 19) * dblScaleFactor
            m_dblSizeboxDimensions(3) = GetVariable(objHelixVariableComponent, 20) * dblScaleFactor

            ' A custom cross section needs its profile rebuilt from the helix geometry; any other
            ' type clears the profile so that none from earlier data stays attached.
            If m_intCrossSection = CHelixData.ICHelix_CrossSections.ICCrossSection_Custom Then
                Call GetProfileDataFromHelix(objHelix, objPage)
            Else
                m_cCustomProfile = Nothing
            End If

            ' Older data without slot 23 falls back to 40 degrees. Me.Version returns m_lVersion,
            ' which was read from slot 24 above.
            If Me.Version < 1 Then
                Me.DegreesBetweenProfiles = 40
            Else
                Me.DegreesBetweenProfiles = GetVariable(objHelixVariableComponent, 23)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Every slot is addressed with a first index of 1. Because the callers pass expressions, the
    ''' ByRef parameters receive temporaries and no caller field is changed.
    ''' </summary>
    Private Sub SetVariable(ByRef objVariableComponent As Object, ByRef lngVariable As Integer, ByRef dblValue As Double)
        objVariableComponent.Variable(1, lngVariable).Value = dblValue
    End Sub

    Private Function GetVariable(ByRef objVariableComponent As Object, ByRef lngVariable As Integer) As Double
        GetVariable = objVariableComponent.Variable(1, lngVariable).Value
    End Function

    ''' <summary>
    ''' Copies the X, Y and Z values of the helix's first sizebox component with no unit factor. It
    ''' does nothing when no helix is held and expects a sizebox component to exist.
    ''' </summary>
    Public Sub UpdateSizeboxDimensions()
        Dim objSizeboxComponent As Object

        If (m_objHelix IsNot Nothing) Then

            objSizeboxComponent = m_objHelix.Components(EyeShapeComponentTypes.ComponentSizebox).Item(1)

            m_dblSizeboxDimensions(1) = objSizeboxComponent.Variable(EyeSizeboxComponentVariables.SizeboxDimension_X).Value
            m_dblSizeboxDimensions(2) = objSizeboxComponent.Variable(EyeSizeboxComponentVariables.SizeboxDimension_Y).Value
            m_dblSizeboxDimensions(3) = objSizeboxComponent.Variable(EyeSizeboxComponentVariables.SizeboxDimension_Z).Value

        End If

    End Sub

    Public Sub GetProfileDataFromHelixLoft(ByRef objHelix As Object, ByRef objPage As Object)
        Dim objShape As Object
        Dim objPath As Object
        Dim objShapeObject As ICShape

        ' For a loft, the profile is the first shape of the first loft component, and its path
        ' component describes the outline.
        objShape = objHelix.Components(EyeShapeComponentTypes.ComponentLoft).Item(1).Shapes().Item(1)
        objPath = objShape.Components(EyeShapeComponentTypes.ComponentPath)

        ' A new profile replaces any earlier one on each call. Page is assigned before
        ' GetProfileFromPaths runs.
        m_cCustomProfile = New ICProfile
        m_cCustomProfile.Page = objPage
        m_cCustomProfile.GetProfileFromPaths(objPath)

        objShapeObject = New ICShape
        objShapeObject.Shape = objShape
        ' The four bounding-box values are stored in ICHelix_CustXSecDims order, so
        ' ProfileBoundingBox(ICHelixDim_XMin) returns XMin.
        m_dblCustomProfileDim(1) = objShapeObject.BoundingBox(ICShape.ICBoundingBoxIndices.ICBoundingBox_XMin)
        m_dblCustomProfileDim(2) = objShapeObject.BoundingBox(ICShape.ICBoundingBoxIndices.ICBoundingBox_XMax)
        m_dblCustomProfileDim(3) = objShapeObject.BoundingBox(ICShape.ICBoundingBoxIndices.ICBoundingBox_YMin)
        m_dblCustomProfileDim(4) = objShapeObject.BoundingBox(ICShape.ICBoundingBoxIndices.ICBoundingBox_YMax)

        objShapeObject = Nothing

    End Sub

    ''' <summary>
    ''' Chooses the reader by shape type. A shape that is neither a loft nor a sweep leaves the
    ''' profile and its bounding box as they were.
    ''' </summary>
    Public Sub GetProfileDataFromHelix(ByRef objHelix As Object, ByRef objPage As Object)
        Dim lShapeType As Integer

        lShapeType = objHelix.Type

        If lShapeType = EyeShapeTypes.EyeShape_Loft Then
            GetProfileDataFromHelixLoft(objHelix, objPage)
        ElseIf lShapeType = EyeShapeTypes.EyeShape_Sweep Then
            GetProfileDataFromHelixSweep(objHelix, objPage)
        End If
    End Sub

    Public Sub GetProfileDataFromHelixSweep(ByRef objHelix As Object, ByRef objPage As Object)
        Dim objShape As Object
        Dim objPath As Object
        Dim objShapeObject As ICShape

        ' For a sweep, the profile is the Profile of the first sweep component; the remaining
        ' steps match GetProfileDataFromHelixLoft.
        objShape = objHelix.Components(EyeShapeComponentTypes.ComponentSweep).Item(1).Profile
        objPath = objShape.Components(EyeShapeComponentTypes.ComponentPath)

        m_cCustomProfile = New ICProfile
        m_cCustomProfile.Page = objPage
        m_cCustomProfile.GetProfileFromPaths(objPath)

        objShapeObject = New ICShape
        objShapeObject.Shape = objShape
        m_dblCustomProfileDim(1) = objShapeObject.BoundingBox(ICShape.ICBoundingBoxIndices.ICBoundingBox_XMin)
        m_dblCustomProfileDim(2) = objShapeObject.BoundingBox(ICShape.ICBoundingBoxIndices.ICBoundingBox_XMax)
        m_dblCustomProfileDim(3) = objShapeObject.BoundingBox(ICShape.ICBoundingBoxIndices.ICBoundingBox_YMin)
        m_dblCustomProfileDim(4) = objShapeObject.BoundingBox(ICShape.ICBoundingBoxIndices.ICBoundingBox_YMax)

        objShapeObject = Nothing

    End Sub
End Class
