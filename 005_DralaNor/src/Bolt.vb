' Builds a bolt in a 3D scene: a shaft made by spinning a 2D profile, plus a head chosen by head
' type, and optionally a nut and a washer grouped under an assembly. It also saves its parameters
' as shape variables, reads them back, and answers thread-projection queries through the
' IC2DProjectedThreads overrides. Create runs CreateParent, then CreateInPart (CreateBody,
' CreateHead, SetBoltData), then CreateNut and CreateWasher, then tags every shape with a shared
' unique ID. The methods share the module-level tBoltPosition and m_BoltData and this class's
' objBolt. The thread queries depend on GetBoltData having filled them, which
' IC2DProjectedThreads_Initialize does first.
Option Strict Off
Option Explicit On 

Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports ICAOCommon
Imports ICAOStandard.FastenerStandards
Imports FendaLor
Imports ICAOExpression.GlobalExpressionFunctions
Imports DralaNor.Initialize
Imports DralaNor.Utils
Imports DordaTra
Imports DralaNor.Shapes

''' <summary>
''' The fixed ProgId and GUID register the class for COM clients, and ClassInterfaceType.None means
''' no automatic class interface is generated. Changing the GUID breaks clients that were registered
''' against it.
''' </summary>
<ProgId("DralaNor.Bolt"), _
 ClassInterface(ClassInterfaceType.None), _
 Guid("FB3AE601-1AF9-462e-8A49-A3A7CD6F2E7B")> Public Class Bolt   ' GUID for CLSID

    Inherits ICAOCommon.IC2DProjectedThreads


    ' Primary Data Object
    Private dblNominalSize As Double

    ''' <summary>
    ''' Shaft diameter in inches. CreateBody overwrites it with the nominal size when the body type
    ''' is 1. The Countersunk and Round_Washer_head_NAS6604 heads read it as the shank diameter, so
    ''' it must be set before CreateHead runs.
    ''' </summary>
    Private dblBodyDiameter As Double
    ''' <summary>
    ''' ThreadHeight returns its reciprocal and SetSurfaceFinish divides 6.25 by it. A zero value
    ''' gives an infinite Double rather than an exception.
    ''' </summary>
    Private dblThreadsPerInch As Double

    ''' <summary>
    ''' Bolt length in inches. Geometry converts it with InchesToPageUnits. The thread queries and
    ''' GetBoltData multiply it by 25.4 to get millimetres, so 4 becomes 101.6.
    ''' </summary>
    Private dblBoltLength As Double

    ''' <summary>
    ''' Head and body types are kept as plain integers and persisted to variable slots 1 and 2. The
    ''' enum-typed properties rely on Option Strict Off for the implicit conversions.
    ''' </summary>
    Private lngHeadType As Integer
    Private lngBodyType As Integer

    ''' <summary>
    ''' Holds the spun shaft created in CreateBody, or the shape handed to GetBoltData. Delete,
    ''' SetSurfaceFinish and GetValueInSystemUnits all dereference it, so it must be set before any
    ''' of them runs.
    ''' </summary>
    Private objBolt As Object
    Private blnHeavy As Boolean
    ''' <summary>
    ''' When this equals 33, Create and CreateParent build no nut.
    ''' </summary>
    Private lngNut As Integer
    ''' <summary>
    ''' When this equals 10, Create and CreateParent build no washer. If both the nut and washer
    ''' values are at these levels, no assembly is made.
    ''' </summary>
    Private lngWasher As Integer

    ''' <summary>
    ''' Set only by CreateParent. Create reads it to decide whether the part carries the position
    ''' itself and whether to set the assembly's size-box variables.
    ''' </summary>
    Private blnAssemblyCreated As Boolean

    Private strMaterialName As String

    ''' <summary>
    ''' Persisted in slot 13, copied to the nut, and mapped through MapProjectionFlags for
    ''' IC2DProjectedThreads_ProjectionFlags.
    ''' </summary>
    Private m_lDwgTransferFlags As Integer

    ''' <summary>
    ''' Thread callout text. SetBoltData writes it right after the spec name in slot 14, and
    ''' GetBoltData splits it back out at the first "M".
    ''' </summary>
    Private m_szThreadDesignation As String

    ''' <summary>
    ''' The position and rotation fields are copied into tBoltPosition by SetPositionInfo, and
    ''' GetBoltData refills them from the shape's position component. The nut and washer use RotX,
    ''' RotY, RotZ = 1, 0, 0 with RotAngle set to 180 degrees converted to radians.
    ''' </summary>
    Public PosX As Double
    Public PosY As Double
    Public PosZ As Double
    Public RotX As Double
    Public RotY As Double
    Public RotZ As Double
    Public RotAngle As Double

    ''' <summary>
    ''' Selects the English or metric standard table in CreateHead, is stored as 1 (False) or 2
    ''' (True) in slot 10, and is passed on to the nut and washer.
    ''' </summary>
    Public Metric As Boolean

    ''' <summary>
    ''' Defaults are a 1/4 nominal size, 18 threads per inch, length 4, a hex head, body type 1, no
    ''' nut, no washer, stainless material, metric units and zero drawing flags. The body diameter
    ''' stays 0 until CreateBody copies the nominal size into it.
    ''' </summary>
    Public Sub New()
        dblNominalSize = 1 / 4

        dblThreadsPerInch = 18

        dblBoltLength = 4

        lngBodyType = 1
        lngHeadType = Fastener.HeadTypes.Hex

        lngWasher = 10
        lngNut = 33

        strMaterialName = My.Resources.Resources.IDS_DG_CBO_MATERIAL_STAINLESS_STEEL

        blnHeavy = False
        Metric = True

        m_lDwgTransferFlags = 0
    End Sub

    Public Property ThreadCallout() As String
        Get
            Return m_szThreadDesignation
        End Get
        Set(ByVal Value As String)
            m_szThreadDesignation = Value
        End Set
    End Property

    Public Property TransferToDrawingFlags() As Integer
        Get
            Return m_lDwgTransferFlags
        End Get
        Set(ByVal Value As Integer)
            m_lDwgTransferFlags = Value
        End Set
    End Property


    Public Property Material() As String
        Get
            Return strMaterialName
        End Get
        Set(ByVal Value As String)
            strMaterialName = Value
        End Set
    End Property

    Public Property NominalSize() As Double
        Get
            Return dblNominalSize
        End Get
        Set(ByVal Value As Double)
            dblNominalSize = Value
        End Set
    End Property


    Public Property ThreadsPerInch() As Double
        Get
            Return dblThreadsPerInch
        End Get
        Set(ByVal Value As Double)
            dblThreadsPerInch = Value

        End Set
    End Property


    Public Property Length() As Double
        Get
            Return dblBoltLength
        End Get
        Set(ByVal Value As Double)
            dblBoltLength = Value
        End Set
    End Property


    Public Property HeadType() As Fastener.HeadTypes
        Get
            Return lngHeadType
        End Get
        Set(ByVal Value As Fastener.HeadTypes)
            lngHeadType = Value
        End Set
    End Property


    Public Property BodyType() As Fastener.BoltBodyTypes
        Get
            Return lngBodyType
        End Get
        Set(ByVal Value As Fastener.BoltBodyTypes)
            lngBodyType = Value
        End Set
    End Property

    Public Property BodyDiameter() As Double
        Get
            Return dblBodyDiameter
        End Get
        Set(ByVal Value As Double)
            dblBodyDiameter = Value
        End Set
    End Property

    Public Property ICBolt() As Object
        Get
            Return objBolt
        End Get
        Set(ByVal Value As Object)
            objBolt = Value
        End Set
    End Property

    Public Property Heavy() As Boolean
        Get
            Return blnHeavy
        End Get
        Set(ByVal Value As Boolean)
            blnHeavy = Value
        End Set
    End Property

    Public Property Washer() As Fastener.WasherTypes
        Get
            Return lngWasher
        End Get
        Set(ByVal Value As Fastener.WasherTypes)
            lngWasher = Value
        End Set
    End Property

    Public Property Nut() As Fastener.NutTypes
        Get
            Return lngNut
        End Get
        Set(ByVal Value As Fastener.NutTypes)
            lngNut = Value
        End Set
    End Property

    ''' <summary>
    ''' Pitch in inches per thread; for example, 18 threads per inch gives 1/18 ≈ 0.0556.
    ''' </summary>
    Public ReadOnly Property ThreadHeight() As Double
        Get
            Return (1 / dblThreadsPerInch)
        End Get
    End Property

    ''' <summary>
    ''' Create passes this to SetBehavior for both the part and, when one exists, the assembly.
    ''' </summary>
    Public ReadOnly Property ClassID() As String
        Get
            ClassID = Utils.GetClassID(0)
        End Get
    End Property

    ''' <summary>
    ''' Zero because IC2DProjectedThreads_GetIsHole reports the bolt as not being a hole.
    ''' </summary>
    Public Overrides ReadOnly Property IC2DProjectedThreads_HoleInformationFlags() As Integer
        Get
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' The stored drawing-transfer flags are translated by MapProjectionFlags on every read, not
    ''' cached.
    ''' </summary>
    Public Overrides ReadOnly Property IC2DProjectedThreads_ProjectionFlags() As Integer
        Get
            Return MapProjectionFlags(m_lDwgTransferFlags)
        End Get
    End Property

    ''' <summary>
    ''' Returns the same text as ThreadCallout; GetBoltData can refill it from the saved string.
    ''' </summary>
    Public Overrides ReadOnly Property IC2DProjectedThreads_Callout() As String
        Get
            Return m_szThreadDesignation
        End Get
    End Property


    ''' <summary>
    ''' Builds the shaft and head inside pPart at tBoltPosition, which is either the public position
    ''' fields or the identity orientation. It then stamps the part with bolt data using the part
    ''' marker 115. Create passes False because it has already placed either the part or the
    ''' enclosing assembly.
    ''' </summary>
    Public Sub CreateInPart(ByVal pPart As Object, ByVal bUsePosition As Boolean)
        If bUsePosition = True Then
            SetPositionInfo()
        Else
            ResetPositionInfo()
        End If

        ' Create the body and the head
        CreateBody(pPart, tBoltPosition)
        ' The head must follow the body: CreateBody sets dblBodyDiameter for body type 1, and the
        ' Countersunk and NAS6604 round-washer heads read that value.
        CreateHead(pPart, tBoltPosition)

        ' store bolt data
        SetBoltData(pPart, False)

    End Sub

    ''' <summary>
    ''' Returns the bolt part shape, not the assembly, even when a nut or washer is added. The
    ''' objParent argument must expose a Page, which is stored in the shared objPage before any
    ''' geometry is built.
    ''' </summary>
    Public Function Create(ByVal objParent As Object) As Object
        Dim objShapeParent As Object
        Dim objShapeHistory As Object
        Dim dblNutHeight As Double
        Dim lngUniqueID As Integer
        Dim objShape As Object

        ' Load the application object for our use in Create
        objPage = objParent.Page

        ' set previously stored positioning info
        SetPositionInfo()

        ' Create the Parent
        SetDisplayText(My.Resources.Resources.IDS_SB_GENERATING_PARENT_INFO)
        ' CreateParent may create an assembly positioned at tBoltPosition and then reset that
        ' position. When it does, everything built afterwards sits at the identity orientation
        ' inside the assembly.
        objShapeParent = CreateParent(objParent)
        Dim oUtils As New ICAOCommon.SceneUtils
        objShapeHistory = oUtils.GetShapeHistory(objShapeParent)

        ' The new part shape is added to the history of the assembly when one exists, otherwise to
        ' the history of the caller's parent.
        objShape = objShapeHistory.Shapes(EyeShapeTypes.eyeShpPart).Add
        objShape.Name = My.Resources.Resources.IDS_SN_BOLT

        ' Without an assembly, the part shape itself carries the stored position. The reset keeps
        ' the shaft and head from being offset a second time inside it.
        If Not blnAssemblyCreated Then
            Shapes.SetPosition(objShape, tBoltPosition)
            ResetPositionInfo()
        End If

        ' Create the shape
        CreateInPart(objShape, False)
        ' Store the uniqueID which defines that Bolt is in an assembly
        dblNutHeight = 0#
        ' One ID ties the part, the assembly, the nut and the washer together through variable 11.
        lngUniqueID = GetUniqueID()
        ' Create the Nut
        If lngNut <> 33 Then
            ' The returned nut height shifts the washer up from the bolt's end. It stays 0 when no
            ' nut is built, so the washer then sits right at the end.
            dblNutHeight = CreateNut(objShapeParent, lngUniqueID)
        End If
        If lngWasher <> 10 Then
            ' The washer of the size dialog's washer box moves the bolt onto itself.
            UIHelper.m_CurrentFastern = objShape
            CreateWasher(objShapeParent, dblNutHeight, lngUniqueID)
        End If

        ' The assembly is updated first so its children exist before the size-box flags and the
        ' behaviour-adjust value 3 are written to its first size-box component.
        If blnAssemblyCreated Then

            objShapeParent.Update()
            objShapeParent.Components(EyeShapeComponentTypes.eyeScmSizebox).Item(1).Variable(EyeSizeboxComponentVariables.eyeScvXUsed).Value = 1
            objShapeParent.Components(EyeShapeComponentTypes.eyeScmSizebox).Item(1).Variable(EyeSizeboxComponentVariables.eyeScvYUsed).Value = 1
            objShapeParent.Components(EyeShapeComponentTypes.eyeScmSizebox).Item(1).Variable(EyeSizeboxComponentVariables.eyeScvZUsed).Value = 1
            objShapeParent.Components(EyeShapeComponentTypes.eyeScmSizebox).Item(1).Variable(EyeSizeboxComponentVariables.eyeScvBehavAdjust).Value = 3
        End If

        ' With an assembly, both the assembly and the part receive the shared ID, and the assembly
        ' gets its own copy of the bolt data with the parent marker. A lone part gets "0" in slot
        ' 11 instead.
        If lngNut <> 33 Or lngWasher <> 10 Then
            StoreVariable(objShapeParent, 11, Str(lngUniqueID))
            StoreVariable(objShape, 11, Str(lngUniqueID))
            ' store bolt data
            SetBoltData(objShapeParent, True)
            ' Set the shape's behavior
            SetBehavior(objShapeParent, ClassID)
        Else
            StoreVariable(objShape, 11, "0")
        End If
        ' The part receives the behaviour in both branches; only the assembly branch also sets it
        ' on the parent.
        SetBehavior(objShape, ClassID)
        Create = objShape

        oUtils = Nothing
    End Function

    ''' <summary>
    ''' Removes only objBolt from its parent's shape history. objBolt must have been set by
    ''' CreateBody or GetBoltData beforehand.
    ''' </summary>
    Public Sub Delete()
        Dim objParent As Object
        Dim objBoltHistory As Object
        Dim oUtils As New ICAOCommon.SceneUtils
        objParent = oUtils.GetShapeParent(objBolt)
        objBoltHistory = oUtils.GetShapeHistory(objParent)
        objBoltHistory.Shapes.Remove(objBolt)
    End Sub

    ''' <summary>
    ''' Builds a standard-size nut at Z = minus the bolt length in page units, turned 180 degrees
    ''' about X. It copies the bolt's size, pitch, units, material, drawing flags and callout, then
    ''' tags the nut with the shared ID. The returned height is whatever dblNutHeight holds after
    ''' objNut.Create, and it starts at 0.
    ''' </summary>
    Private Function CreateNut(ByVal objParent As Object, ByVal lngUniqueID As Integer) As Double
        Dim objNut As Nut
        Dim objNutShape As Object
        Dim dblNutHeight As Double
        Dim dblBoltLengthInPageUnits As Double

        Dim UtilitiesObj As New ICAOCommon.UnitUtils

        dblBoltLengthInPageUnits = InchesToPageUnits(dblBoltLength)

        objNut = New Nut
        objNut.NominalSize = dblNominalSize
        objNut.ThreadsPerInch = dblThreadsPerInch
        objNut.PosX = 0
        objNut.PosY = 0
        objNut.PosZ = -(dblBoltLengthInPageUnits)
        objNut.RotX = 1
        objNut.RotY = 0
        objNut.RotZ = 0
        ' 180 degrees converted to radians on the current page gives about 3.1416.
        objNut.RotAngle = UtilitiesObj.ConvertUnits(objPage, 180, ICAOCommon.UnitUtils.ICUnit.icDegree, ICAOCommon.UnitUtils.ICUnit.icRadian)

        objNut.NutSize = Fastener.NutSizes.Standard
        objNut.PositionAtTop = True
        objNut.NutType = lngNut

        ' Set Units for nut
        objNut.Metric = Metric

        ' Set Material type for nut
        objNut.Material = strMaterialName


        objNut.TransferToDrawingFlags = TransferToDrawingFlags
        objNut.ThreadCallout = ThreadCallout

        ' Create it
        objNutShape = objNut.Create(objParent, dblNutHeight)

        ' Set properties 
        StoreVariable(objNutShape, 11, Str(lngUniqueID))
        ' Return Nut Height
        CreateNut = dblNutHeight
    End Function

    ''' <summary>
    ''' Builds a regular-size washer, turned the same way as the nut, on the bolt's axis. Its Z
    ''' position is dblNutHeight minus the bolt length, so with a length of 100 page units and a nut
    ''' height of 5 it sits at -95. It is tagged with the shared ID.
    ''' </summary>
    Private Sub CreateWasher(ByVal objParent As Object, _
                             ByVal dblNutHeight As Double, _
                             ByVal lngUniqueID As Integer)
        Dim objWasher As Washer
        Dim objWasherShape As Object

        Dim dblBoltLengthInPageUnits As Double

        Dim UtilitiesObj As New ICAOCommon.UnitUtils

        dblBoltLengthInPageUnits = InchesToPageUnits(dblBoltLength)

        objWasher = New Washer
        objWasher.NominalSize = dblNominalSize
        objWasher.WasherSize = Fastener.WasherSizes.Regular
        objWasher.PosX = 0
        objWasher.PosY = 0
        objWasher.PosZ = (dblNutHeight) - (dblBoltLengthInPageUnits)
        objWasher.RotX = 1
        objWasher.RotY = 0
        objWasher.RotZ = 0
        objWasher.RotAngle = UtilitiesObj.ConvertUnits(objPage, 180, ICAOCommon.UnitUtils.ICUnit.icDegree, ICAOCommon.UnitUtils.ICUnit.icRadian)
        objWasher.PositionAtTop = True
        objWasher.WasherType = lngWasher

        ' Set Units for washer
        objWasher.Metric = Metric

        ' Set Material type for washer
        objWasher.Material = strMaterialName

        ' Create it
        objWasherShape = objWasher.Create(objParent)
        ' Set properties 
        StoreVariable(objWasherShape, 11, Str(lngUniqueID))

    End Sub

    ''' <summary>
    ''' Spins a closed half-profile into the shaft. x is the radius and y runs from 0 at the head
    ''' side down to minus the length. m_BoltData describes up to three sections (first, end,
    ''' middle) through flags whose value -1 means the section is absent and whose odd value marks
    ''' the section whose length becomes dblLength. After the profile, it places the thread texture,
    ''' cuts a counterbore when a section is flagged with 16, and adds the extra bodies for the U,
    ''' T, grid-joint and Wrenst heads.
    ''' </summary>
    Private Sub CreateBody(ByVal objParent As Object, _
                          ByRef tOrigin As typShapeOrientation)
        Const PI As Double = 3.14159265358979
        Dim dblBoltLengthInPageUnits As Double
        Dim dblOuterDiameter As Double
        Dim objShape As Object
        Dim tempx As Object
        Dim objBoltBody As Object
        Dim dblBoltBodyInPageUnits As Double

        Dim flag1, flag2 As Object
        Dim flag3 As Short
        Dim objFlag1, objFlag2 As Object
        Dim nFlag3 As Short
        Dim dblNumThreadSections As Double
        Dim bHasSmoothSection As Boolean = False
        Dim dblLength As Double
        Dim dblXPoint, dblYPoint, dblZPoint As Double

        SetDisplayText(My.Resources.Resources.IDS_SB_CREATING_BOLT_BODY)

        ' Flags are read into Object-typed locals, so the bit tests below rely on late-bound
        ' arithmetic under Option Strict Off.
        flag1 = m_BoltData.m_Flag1
        flag2 = m_BoltData.m_Flag2
        flag3 = m_BoltData.m_Flag3

        ' Count the sections of the bolt and check whether any of them is smooth
        dblNumThreadSections = 0
        ' Counts the sections present; for example, flags 3, 0, -1 give two sections.
        If flag1 <> -1 Then dblNumThreadSections += 1
        If flag2 <> -1 Then dblNumThreadSections += 1
        If flag3 <> -1 Then dblNumThreadSections += 1

        ' A present section whose flag includes bit 16 triggers the counterbore further down; for
        ' example, a flag of 17 is both odd and carries that bit.
        If (flag1 <> -1 And (flag1 And 16)) Or (flag2 <> -1 And (flag2 And 16)) Or (flag3 <> -1 And (flag3 And 16)) Then bHasSmoothSection = True

        ' Mod 2 yields 1 for odd positive flags and 0 for even ones, but -1 for an absent section.
        ' That is why the tests pair it with "<> -1": True is -1, and -1 And 1 gives 1.
        objFlag1 = flag1 Mod 2
        objFlag2 = flag2 Mod 2
        nFlag3 = flag3 Mod 2

        ' The first section takes priority, then the end section, then the middle one. The middle
        ' length is total minus first minus end; for example, 100 - 30 - 20 = 50.
        If (flag1 <> -1) And (objFlag1 And True) Then
            dblLength = m_BoltData.m_LenFst
        ElseIf (flag2 <> -1) And (objFlag2 And True) Then
            dblLength = m_BoltData.m_LenEnd
        ElseIf (flag3 <> -1) And (nFlag3 And True) Then
            dblLength = m_BoltData.m_TotlLen - m_BoltData.m_LenFst - m_BoltData.m_LenEnd
        End If

        ' Wrenst heads lose a cone length of (DiaEnd - ChamferLen3) / Atan(PI/3) / 2. With DiaEnd
        ' 20 and ChamferLen3 16, that is 4 / 0.8084 / 2 ≈ 2.47. CreateHead adds the same amount,
        ' in inches, to the naming length.
        If lngHeadType = Fastener.HeadTypes.WrenstHighStrengthHead Then
            dblLength -= ((m_BoltData.m_DiaEnd - m_BoltData.m_ChamferLen3) / Math.Atan(PI / 3) / 2)
        End If


        ' The existing profile component is reused if Spin already created one, so the path is
        ' always added to the first profile.
        objBolt = Spin(objParent)
        objBolt.Name = My.Resources.Resources.IDS_SN_BOLT_BODY

        If objBolt.Components(EyeShapeComponentTypes.eyeScmProfiles).Count = 0 Then
            objBoltBody = objBolt.Components(EyeShapeComponentTypes.eyeScmProfiles).Add
        Else
            objBoltBody = objBolt.Components(EyeShapeComponentTypes.eyeScmProfiles).Item(1)
        End If

        objShape = objBoltBody.Profile

        Shapes.SetPosition(objBolt, tOrigin)

        tempx = objShape.Components(EyeShapeComponentTypes.eyeScmPaths).Add

        ' Body type 1 ignores any BodyDiameter the caller set and uses the nominal size.
        If lngBodyType = 1 Then
            dblBodyDiameter = dblNominalSize
        End If

        ' Half the body diameter, converted from inches to page units, is the shank radius used by
        ' the standard two-section profile.
        dblOuterDiameter = dblBodyDiameter / 2
        dblOuterDiameter = InchesToPageUnits(dblOuterDiameter)

        dblBoltLengthInPageUnits = InchesToPageUnits(dblBoltLength)
        dblBoltBodyInPageUnits = InchesToPageUnits(dblNominalSize)
        ' Both finishes come from the same material lookup. nSchmall goes to the parent below, and
        ' nLarge goes to the T-shape screw hole.
        Dim nSchmall As Short = GetSurfaceFinishFromMaterialName(Material)
        Dim nLarge As Short = GetSurfaceFinishFromMaterialName(Material)

        ' Chooses the outline: a first section that is threaded and shorter than the bolt, a first
        ' section threaded the full length, or a threaded middle section. If neither the first nor
        ' the middle flag is odd, the path gets no points.
        If objFlag1 And True Then
            If dblLength < dblBoltLengthInPageUnits Then
                If dblNumThreadSections = 2 Then
                    'This situation implies we have two sections, the 
                    'Fst one of which being partially threaded.
                    tempx.SetStartPoint(0, 0)
                    ' Two sections with a partly threaded first section. For length L = 100 and
                    ' dblLength = 40, the shank runs from 0 to -60 at the body-type radius, then
                    ' steps to the nominal radius down to -100, so the threaded part is the bottom
                    ' 40.
                    If BodyType = Fastener.BoltBodyTypes.Standard Then
                        tempx.AddLineTo(dblOuterDiameter, 0)
                        tempx.AddLineTo(dblOuterDiameter, dblLength - dblBoltLengthInPageUnits)
                    ElseIf BodyType = Fastener.BoltBodyTypes.Shoulder Then
                        tempx.AddLineTo(m_BoltData.m_DiaEnd / 2, 0)
                        tempx.AddLineTo(m_BoltData.m_DiaEnd / 2, dblLength - dblBoltLengthInPageUnits)
                    ElseIf BodyType = Fastener.BoltBodyTypes.Reduced Then
                        tempx.AddLineTo(m_BoltData.m_DiaEnd * 0.85 / 2, 0)
                        tempx.AddLineTo(m_BoltData.m_DiaEnd * 0.85 / 2, dblLength - dblBoltLengthInPageUnits)
                    End If
                    ' The step to the nominal radius happens at y = dblLength - L. Standard bodies
                    ' take 0.9995 of that radius for the threaded run, while other body types keep
                    ' it exact.
                    tempx.AddLineTo(dblBoltBodyInPageUnits / 2, dblLength - dblBoltLengthInPageUnits)
                    If Not BodyType = Fastener.BoltBodyTypes.Standard Then
                        tempx.AddLineTo(dblBoltBodyInPageUnits / 2, -dblBoltLengthInPageUnits)
                    Else
                        tempx.AddLineTo(dblBoltBodyInPageUnits / 2 * 0.9995, -dblBoltLengthInPageUnits)
                    End If
                    tempx.AddLineTo(0, -dblBoltLengthInPageUnits)
                    tempx.AddLineTo(0, 0)

                ElseIf dblNumThreadSections = 3 Then
                    ' Three sections: the end section at DiaEnd/2 from 0 to -LenEnd first. With
                    ' Totl 100, End 20 and Fst 30, a Reduced or Shoulder middle runs from -20 to
                    ' -70 and the first section from -70 to -100.
                    tempx.SetStartPoint(0, 0)
                    tempx.AddLineTo(m_BoltData.m_DiaEnd / 2, 0)
                    tempx.AddLineTo(m_BoltData.m_DiaEnd / 2, -m_BoltData.m_LenEnd)
                    ' When the threaded first section reaches up to the end section, the middle
                    ' step is skipped and DiaFst runs straight from -LenEnd to the bottom.
                    If dblLength < dblBoltLengthInPageUnits - m_BoltData.m_LenEnd Then
                        If BodyType = Fastener.BoltBodyTypes.Reduced Then
                            tempx.AddLineTo(m_BoltData.m_DiaFst * 0.85 / 2, -m_BoltData.m_LenEnd)
                            tempx.AddLineTo(m_BoltData.m_DiaFst * 0.85 / 2, m_BoltData.m_LenFst - m_BoltData.m_TotlLen)
                        ElseIf BodyType = Fastener.BoltBodyTypes.Shoulder Then
                            tempx.AddLineTo(m_BoltData.m_Dia / 2, -m_BoltData.m_LenEnd)
                            tempx.AddLineTo(m_BoltData.m_Dia / 2, m_BoltData.m_LenFst - m_BoltData.m_TotlLen)
                        End If
                        tempx.AddLineTo(m_BoltData.m_DiaFst / 2, m_BoltData.m_LenFst - m_BoltData.m_TotlLen)
                        tempx.AddLineTo(m_BoltData.m_DiaFst / 2, -m_BoltData.m_TotlLen)
                    Else
                        tempx.AddLineTo(m_BoltData.m_DiaFst / 2, -m_BoltData.m_LenEnd)
                        tempx.AddLineTo(m_BoltData.m_DiaFst / 2, -m_BoltData.m_TotlLen)
                    End If
                    tempx.AddLineTo(0, -m_BoltData.m_TotlLen)
                    tempx.AddLineTo(0, 0)
                End If
            Else
                ' The threaded length is at least the bolt length, so with two sections the
                ' profile is a single cylinder at the nominal radius.
                If dblNumThreadSections = 2 Then
                    tempx.SetStartPoint(0, 0)
                    tempx.AddLineTo(dblBoltBodyInPageUnits / 2, 0)
                    If Not BodyType = Fastener.BoltBodyTypes.Standard Then
                        tempx.AddLineTo(dblBoltBodyInPageUnits / 2, -dblBoltLengthInPageUnits)
                    Else
                        tempx.AddLineTo(dblBoltBodyInPageUnits / 2 * 0.9995, -dblBoltLengthInPageUnits)
                    End If
                    tempx.AddLineTo(0, -dblBoltLengthInPageUnits)
                    tempx.AddLineTo(0, 0)
                ElseIf dblNumThreadSections = 3 Then
                    tempx.SetStartPoint(0, 0)
                    tempx.AddLineTo(m_BoltData.m_DiaEnd / 2, 0)
                    tempx.AddLineTo(m_BoltData.m_DiaEnd / 2, -m_BoltData.m_LenEnd)
                    If dblLength < dblBoltLengthInPageUnits - m_BoltData.m_LenEnd Then
                        If BodyType = Fastener.BoltBodyTypes.Reduced Then
                            tempx.AddLineTo(m_BoltData.m_DiaFst * 0.85 / 2, -m_BoltData.m_LenEnd)
                            tempx.AddLineTo(m_BoltData.m_DiaFst * 0.85 / 2, m_BoltData.m_LenFst - m_BoltData.m_TotlLen)
                        ElseIf BodyType = Fastener.BoltBodyTypes.Shoulder Then
                            tempx.AddLineTo(m_BoltData.m_Dia / 2, -m_BoltData.m_LenEnd)
                            tempx.AddLineTo(m_BoltData.m_Dia / 2, m_BoltData.m_LenFst - m_BoltData.m_TotlLen)
                        End If
                        tempx.AddLineTo(m_BoltData.m_DiaFst / 2, m_BoltData.m_LenFst - m_BoltData.m_TotlLen)
                        tempx.AddLineTo(m_BoltData.m_DiaFst / 2, -m_BoltData.m_TotlLen)
                    Else
                        tempx.AddLineTo(m_BoltData.m_DiaFst / 2, -m_BoltData.m_LenEnd)
                        tempx.AddLineTo(m_BoltData.m_DiaFst / 2, -m_BoltData.m_TotlLen)
                    End If
                    tempx.AddLineTo(0, -m_BoltData.m_TotlLen)
                    tempx.AddLineTo(0, 0)
                End If
            End If
        Else
            If (flag3 <> -1) And (nFlag3 And True) Then
                ' Threaded middle section: end section at DiaEnd, then the middle at 0.9995 of
                ' DiaMid for dblLength, then DiaFst to the bottom. With End 20, dblLength 50 and
                ' Totl 100, the middle spans -20 to -70.
                If dblLength < dblBoltLengthInPageUnits Then
                    tempx.SetStartPoint(0, 0)
                    tempx.AddLineTo(m_BoltData.m_DiaEnd / 2, 0)
                    tempx.AddLineTo(m_BoltData.m_DiaEnd / 2, -m_BoltData.m_LenEnd)
                    tempx.AddLineTo(m_BoltData.m_DiaMid / 2 * 0.9995, -m_BoltData.m_LenEnd)
                    tempx.AddLineTo(m_BoltData.m_DiaMid / 2 * 0.9995, -m_BoltData.m_LenEnd - dblLength)
                    tempx.AddLineTo(m_BoltData.m_DiaFst / 2, -m_BoltData.m_LenEnd - dblLength)
                    tempx.AddLineTo(m_BoltData.m_DiaFst / 2, -m_BoltData.m_TotlLen)
                    tempx.AddLineTo(0, -m_BoltData.m_TotlLen)
                    tempx.AddLineTo(0, 0)
                Else
                    ' A middle thread as long as the bolt falls back to the plain nominal-radius
                    ' cylinder.
                    tempx.SetStartPoint(0, 0)
                    tempx.AddLineTo(dblBoltBodyInPageUnits / 2, 0)
                    If Not BodyType = Fastener.BoltBodyTypes.Standard Then
                        tempx.AddLineTo(dblBoltBodyInPageUnits / 2, -dblBoltLengthInPageUnits)
                    Else
                        tempx.AddLineTo(dblBoltBodyInPageUnits / 2 * 0.9995, -dblBoltLengthInPageUnits)
                    End If
                    tempx.AddLineTo(0, -dblBoltLengthInPageUnits)
                    tempx.AddLineTo(0, 0)
                End If
            End If
        End If

        ' Get the point on the threaded section for the thread texture
        '-----------------------------------------------------------------
        If objFlag1 And True Then
            ' The texture anchor point lies in the middle of the threaded run, at x = y = radius,
            ' converted with PageUnitsToCent. For L = 100 and dblLength = 40, z = 20 - 100 = -80,
            ' the centre of -60 to -100.
            If dblLength < dblBoltLengthInPageUnits Then
                If dblNumThreadSections = 2 Then
                    dblXPoint = PageUnitsToCent(dblBoltBodyInPageUnits / 2)
                    dblYPoint = dblXPoint
                    dblZPoint = PageUnitsToCent(dblLength / 2 - dblBoltLengthInPageUnits)
                ElseIf dblNumThreadSections = 3 Then
                    If dblLength < dblBoltLengthInPageUnits - m_BoltData.m_LenEnd Then
                        dblXPoint = PageUnitsToCent(dblBoltBodyInPageUnits / 2)
                        dblYPoint = dblXPoint
                        dblZPoint = PageUnitsToCent(dblLength / 2 - dblBoltLengthInPageUnits)
                    Else
                        dblXPoint = PageUnitsToCent(dblBoltBodyInPageUnits / 2)
                        dblYPoint = dblXPoint
                        ' Here the thread fills everything below the end section, so the anchor
                        ' sits at -dblLength/2 from the top.
                        dblZPoint = PageUnitsToCent(-dblLength / 2)
                    End If
                End If
            Else
                ' Thread runs the full length, so the anchor sits halfway down, at -L/2.
                dblXPoint = PageUnitsToCent(dblBoltBodyInPageUnits / 2)
                dblYPoint = dblXPoint
                dblZPoint = PageUnitsToCent(-dblBoltLengthInPageUnits / 2)
            End If
        Else
            If (flag3 <> -1) And (nFlag3 And True) Then
                dblXPoint = PageUnitsToCent(m_BoltData.m_DiaMid / 2)
                dblYPoint = dblXPoint
                ' The middle-thread anchor is LenFst + dblLength/2 - L. With Fst 30, dblLength 50
                ' and L 100 that gives -45, the centre of the -20 to -70 middle span.
                dblZPoint = PageUnitsToCent(m_BoltData.m_LenFst + dblLength / 2 - dblBoltLengthInPageUnits)
            End If
        End If

        ' The two-argument call goes to Utils and sets the material finish on the part. The
        ' three-argument call resolves to this class's private SetSurfaceFinish, which adds the
        ' thread texture on objBolt.
        Utils.SetSurfaceFinish(objParent, nSchmall)
        SetSurfaceFinish(dblXPoint, dblYPoint, dblZPoint)
        '-----------------------------------------------------------------

        'Added code to create counterbore for Bolt body
        Dim CounterPosition As typShapeOrientation
        Dim HoleDiameter, TopDiameter As Double

        'Position of the holes will be different from the one used to create
        'the shaft, since origin of the body is on the smaller section,
        'we have to shift the positive z-direction and the hole need to do so.
        CounterPosition.dblXPos = tOrigin.dblXPos
        CounterPosition.dblYPos = tOrigin.dblYPos
        CounterPosition.dblZpos = tOrigin.dblZpos
        CounterPosition.dblXRot = tOrigin.dblXRot
        CounterPosition.dblYRot = tOrigin.dblYRot
        CounterPosition.dblZRot = tOrigin.dblZRot
        CounterPosition.dblRotAngle = tOrigin.dblRotAngle

        ' The counterbore origin is lowered by the hole length.
        CounterPosition.dblZpos = CounterPosition.dblZpos - m_BoltData.m_HoleLen

        ' Picks the diameter of the section found at depth HoleLen. With End 20, Fst 30 and Totl
        ' 100, a HoleLen of 10 gives DiaEnd, 50 gives DiaMid and 80 gives DiaFst. The top diameter
        ' is HoleDia in every case.
        If bHasSmoothSection Then
            TopDiameter = m_BoltData.m_HoleDia
            If dblNumThreadSections = 1 Then
                HoleDiameter = m_BoltData.m_DiaFst
            ElseIf dblNumThreadSections = 2 Then
                If m_BoltData.m_HoleLen < m_BoltData.m_LenEnd Then
                    HoleDiameter = m_BoltData.m_DiaEnd
                Else
                    HoleDiameter = m_BoltData.m_DiaFst
                End If
            ElseIf dblNumThreadSections = 3 Then
                If m_BoltData.m_HoleLen < m_BoltData.m_LenEnd Then
                    HoleDiameter = m_BoltData.m_DiaEnd
                Else
                    If m_BoltData.m_HoleLen < m_BoltData.m_TotlLen - m_BoltData.m_LenFst Then
                        HoleDiameter = m_BoltData.m_DiaMid
                    Else
                        HoleDiameter = m_BoltData.m_DiaFst
                    End If
                End If
            End If
            CreateHole(objParent, TopDiameter, HoleDiameter, CounterPosition)
        End If

        ' The shaft is updated and its size box reset only after the profile, texture and
        ' counterbore are in place.
        objBolt.Update()
        objBolt.ResetSizeBox()

        ' A U-shaped head gets a second body
        If lngHeadType = Fastener.HeadTypes.UShapeHead Then
            ' The U-shape head gets a copy of the finished shaft shifted along X by Dia + 2 ×
            ' HeadDia; for example, 10 + 2 × 8 = 26.
            Dim objBoltBody2 As Object
            objBoltBody2 = objBolt.Copy(True)
            objBoltBody2.Name = My.Resources.Resources.IDS_SN_BOLT_BODY_TWO
            Dim tOrigin2 As typShapeOrientation
            SetPositionsEqual(tOrigin2, tOrigin)
            tOrigin2.dblXPos = tOrigin2.dblXPos + m_BoltData.m_Dia + 2 * m_BoltData.m_HeadDia
            Shapes.SetPosition(objBoltBody2, tOrigin2)
            objBoltBody2.Update()
            objBoltBody2.ResetSizeBox()
        End If

        'This code creates the lightening hole for the drilled hole head.
        If lngHeadType = Fastener.HeadTypes.TShapeHead Then
            ' The T-shape screw hole is placed at the bottom of the bolt and built only when
            ' HoleDia is positive. Its finish is given half the depth converted with
            ' PageUnitsToCent.
            Dim HoleDia, HoleDepth, HoleWidth2 As Double
            Dim tPos As typShapeOrientation
            Dim objScrewShape As Object
            HoleDia = m_BoltData.m_HoleDia
            HoleDepth = m_BoltData.m_HoleLen
            HoleWidth2 = PageUnitsToCent(HoleDepth / 2)
            If HoleDia > 0 Then
                SetPositionsEqual(tPos, tOrigin)
                tPos.dblZpos = tPos.dblZpos - dblBoltLengthInPageUnits
                objScrewShape = CreateScrewHole(objParent, HoleDia, HoleDepth, tPos)
                Utils.SetSurfaceFinish(objScrewShape, nLarge)
                Nuts.SetSurfaceFinish(objScrewShape, 40, HoleDia / 2, 0, 0, HoleWidth2)
            End If
        End If

        'This code create the Grid Joint head hole.
        If lngHeadType = Fastener.HeadTypes.GridJointHead Then
            ' The grid-joint cut is built in two parts: the first lowered by DiaMid, and the
            ' second lowered by a further HoleDepth, so they stack along the shaft.
            Dim HoleDia, HoleDepth, HoleWidth, HoleDia2, HoleAngle, Chamfer, dblIndent As Double
            Dim tPos1, tPos2 As typShapeOrientation
            HoleDia = m_BoltData.m_DiaMid
            HoleDepth = m_BoltData.m_HoleLen
            HoleWidth = m_BoltData.m_HoleDia
            HoleDia2 = m_BoltData.m_ChamferLen2
            Chamfer = m_BoltData.m_ChamferLen3
            HoleAngle = m_BoltData.m_ChamferAngle1
            dblIndent = m_BoltData.m_DiaEnd
            SetPositionsEqual(tPos1, tOrigin)
            SetPositionsEqual(tPos2, tOrigin)
            tPos1.dblZpos = tPos1.dblZpos - HoleDia
            CreateBondA(objParent, dblIndent, HoleDepth, HoleDia2, HoleAngle, tPos1)
            tPos2.dblZpos = tPos2.dblZpos - HoleDia - HoleDepth
            CreateBondB(objParent, dblIndent, HoleWidth, HoleDepth, Chamfer, HoleAngle, tPos2)
        End If

        'this part of the code creates the body for a wrenst head fastener
        If lngHeadType = Fastener.HeadTypes.WrenstHighStrengthHead Then
            ' The first Wrenst body starts at -TotlLen and is raised by the cone length (DiaFst -
            ' ChamferLen3) / 2 / Atan(PI/3). It is given ChamferLen1 - ChamferLen2 as its straight
            ' length.
            Dim ChamferLen1, ChamferLen2, HoleDepth, HoleDia, ChamferLen3, DiaFst As Double
            Dim PosWrenst1, PosWrenst2 As typShapeOrientation
            ChamferLen1 = m_BoltData.m_ChamferLen1
            ChamferLen2 = m_BoltData.m_ChamferLen2
            HoleDepth = m_BoltData.m_HoleLen
            HoleDia = m_BoltData.m_HoleDia
            ChamferLen3 = m_BoltData.m_ChamferLen3
            DiaFst = m_BoltData.m_DiaFst
            SetPositionsEqual(PosWrenst1, tOrigin)
            SetPositionsEqual(PosWrenst2, tOrigin)
            PosWrenst1.dblZpos = PosWrenst1.dblZpos - m_BoltData.m_TotlLen + (DiaFst - ChamferLen3) / 2 / Math.Atan(PI / 3)
            CreateWrenstBody1(objParent, DiaFst, ChamferLen3, HoleDepth, ChamferLen1 - ChamferLen2, PosWrenst1)
            ' The second Wrenst body, the star-shaped extrusion, sits ChamferLen1 below the bottom
            ' of the bolt.
            PosWrenst2.dblZpos = PosWrenst2.dblZpos - m_BoltData.m_TotlLen - ChamferLen1
            CreateWrenstBody2(objParent, HoleDepth, HoleDia, ChamferLen2, PosWrenst2)
        End If

    End Sub

    ''' <summary>
    ''' Configures a FastenerStandards lookup for a bolt with this nominal size, English or metric
    ''' table, and standard or heavy size, then branches on the head type. Most cases take head
    ''' sizes from m_BoltData. The Round, RoundSquare, Countersunk and NAS6604 round-washer cases
    ''' read table dimensions in inches and convert them to page units. Each case names the shape
    ''' and then calls its head builder at tPosition.
    ''' </summary>
    Private Sub CreateHead(ByVal objParent As Object, _
                           ByRef tPosition As typShapeOrientation)
        Const PI As Double = 3.14159265358979

        Dim dblHeadHeight As Double
        Dim dblHeadDiameter As Double
        Dim dblWrenchRecess As Double
        Dim dblChamferAngle As Double
        Dim dblThreadLength As Double
        Dim dblFaceThickness As Double
        Dim dblWasherThickness As Double
        Dim dblWasherDiameter As Double
        Dim dblShankDiameter As Double
        Dim dblNeckDiameter As Double
        Dim dblNamingLength As Double
        Dim dblChamferLen1 As Double
        Dim dblBodyDia As Double

        Dim objBolts As ICAOStandard.FastenerStandards
        objBolts = New ICAOStandard.FastenerStandards

        objBolts.FastenerObject = ICAOStandard.FastenerStandards.ICAOFastenerTypes.icBOLT
        objBolts.NominalSize = dblNominalSize

        If Metric = False Then
            objBolts.StandardType = ICAOStandard.FastenerStandards.StandardSystem.icENGLISH
        Else
            objBolts.StandardType = ICAOStandard.FastenerStandards.StandardSystem.icMETRIC
        End If

        ' blnHeavy is the only thing that chooses between standard and heavy table values.
        Select Case blnHeavy
            Case False
                objBolts.RelativeSize = ICAOStandard.FastenerStandards.ICAODimensionSize.icSTANDARD
            Case True
                objBolts.RelativeSize = ICAOStandard.FastenerStandards.ICAODimensionSize.icHEAVY
        End Select


        SetDisplayText(My.Resources.Resources.IDS_SB_CREATING_BOLT_HEAD)

        ' Setup the object data
        '--------------------------------------------------------------------
        Select Case lngHeadType

            ' Hex, HexStruct, Square and THead still load their dimension table, but their head
            ' sizes come from m_BoltData.
            Case Fastener.HeadTypes.Hex
                objBolts.ObjectType = ICAOStandard.FastenerStandards.BoltHeadObjects.Hex
                objBolts.SetDimensionsTable()

                dblHeadDiameter = m_BoltData.m_HeadDia
                dblHeadHeight = m_BoltData.m_HeadHeight

                ' The name is built from the bolt length in inches, the nominal size, the head
                ' label and the unit system.
                SetNamingConvention(objParent, dblBoltLength, dblNominalSize, My.Resources.Resources.IDS_SN_BOLT_HEX, _
                                        Metric)

                Heads.CreateHex(objParent, dblHeadDiameter, dblHeadHeight, tPosition, False)


            Case Fastener.HeadTypes.HexStruct
                objBolts.ObjectType = ICAOStandard.FastenerStandards.BoltHeadObjects.HexStruct
                objBolts.SetDimensionsTable()

                dblHeadDiameter = m_BoltData.m_HeadDia
                dblHeadHeight = m_BoltData.m_HeadHeight

                SetNamingConvention(objParent, dblBoltLength, dblNominalSize, My.Resources.Resources.IDS_SN_BOLT_HEX_STRUCT, _
                                        Metric)

                CreateHexStruct(objParent, dblHeadDiameter, dblHeadHeight, tPosition)

            Case Fastener.HeadTypes.Square
                objBolts.ObjectType = ICAOStandard.FastenerStandards.BoltHeadObjects.Square
                objBolts.SetDimensionsTable()

                dblHeadDiameter = m_BoltData.m_HeadDia
                dblHeadHeight = m_BoltData.m_HeadHeight

                SetNamingConvention(objParent, dblBoltLength, dblNominalSize, My.Resources.Resources.IDS_SN_BOLT_SQUARE, _
                                        Metric)

                Heads.CreateSquare(objParent, dblHeadDiameter, dblHeadHeight, tPosition)

            Case Fastener.HeadTypes.THead
                objBolts.ObjectType = ICAOStandard.FastenerStandards.BoltHeadObjects.THead
                objBolts.SetDimensionsTable()

                ' THead passes the same HoleLen value as both the shank and neck diameters.
                dblShankDiameter = m_BoltData.m_HoleLen
                dblNeckDiameter = m_BoltData.m_HoleLen

                dblHeadDiameter = m_BoltData.m_HeadDia
                dblHeadHeight = m_BoltData.m_HeadHeight

                SetNamingConvention(objParent, dblBoltLength, dblNominalSize, My.Resources.Resources.IDS_SN_BOLT_THEAD, _
                                               Metric)

                CreateTHead(objParent, dblShankDiameter, dblHeadDiameter, dblHeadHeight, dblNeckDiameter, tPosition)

            Case Fastener.HeadTypes.Round
                objBolts.ObjectType = ICAOStandard.FastenerStandards.BoltHeadObjects.Round
                objBolts.SetDimensionsTable()

                ' Table dimensions come back in inches and are converted to page units before the
                ' head is built.
                dblHeadDiameter = objBolts.GetDimension(7)
                dblHeadHeight = objBolts.GetDimension(8)

                dblHeadDiameter = InchesToPageUnits(dblHeadDiameter)
                dblHeadHeight = InchesToPageUnits(dblHeadHeight)

                SetNamingConvention(objParent, dblBoltLength, dblNominalSize, My.Resources.Resources.IDS_SN_BOLT_ROUND, _
                                             Metric)

                CreateRound(objParent, dblHeadDiameter, dblHeadHeight, tPosition)

            Case Fastener.HeadTypes.RoundSquare
                objBolts.ObjectType = ICAOStandard.FastenerStandards.BoltHeadObjects.RoundSquare
                objBolts.SetDimensionsTable()

                ' RoundSquare takes only the thread length from the table; the head, shank and
                ' recess sizes come from m_BoltData.
                dblThreadLength = objBolts.GetDimension(11)
                dblHeadDiameter = m_BoltData.m_HeadDia
                dblHeadHeight = m_BoltData.m_HeadHeight
                dblShankDiameter = m_BoltData.m_HoleLen
                dblWrenchRecess = m_BoltData.m_HoleDia

                dblThreadLength = InchesToPageUnits(dblThreadLength)

                SetNamingConvention(objParent, dblBoltLength, dblNominalSize, My.Resources.Resources.IDS_SN_BOLT_ROUND_SQUARE, _
                                           Metric)

                CreateRoundSquare(objParent, dblHeadHeight, dblHeadDiameter, dblShankDiameter, dblThreadLength, dblWrenchRecess, tPosition)

            Case Fastener.HeadTypes.Countersunk

                objBolts.ObjectType = ICAOStandard.FastenerStandards.BoltHeadObjects.Countersunk
                objBolts.SetDimensionsTable()

                ' The countersunk head height comes from the table, while the chamfer angle is
                ' fixed at 82.0.
                dblHeadHeight = objBolts.GetDimension(2)
                dblChamferAngle = 82.0

                dblHeadHeight = InchesToPageUnits(dblHeadHeight)

                ' The shank uses dblBodyDiameter, which CreateBody has already set for body type
                ' 1.
                dblShankDiameter = InchesToPageUnits(dblBodyDiameter)

                SetNamingConvention(objParent, dblBoltLength, dblNominalSize, My.Resources.Resources.IDS_SN_BOLT_COUNTERSUNK, _
                                           Metric)

                CreateCountersunk(objParent, dblHeadHeight, dblShankDiameter, dblChamferAngle, tPosition)

            Case Fastener.HeadTypes.Round_Washer_head_NAS6604
                objBolts.ObjectType = ICAOStandard.FastenerStandards.BoltHeadObjects.RoundFin
                objBolts.SetDimensionsTable()

                ' Five table values, all in inches, are converted before being passed to
                ' CreateFinBolt.
                dblHeadDiameter = objBolts.GetDimension(7)
                dblHeadHeight = objBolts.GetDimension(2)
                dblWasherThickness = objBolts.GetDimension(12)
                dblFaceThickness = objBolts.GetDimension(13)
                dblWasherDiameter = objBolts.GetDimension(14)

                dblHeadDiameter = InchesToPageUnits(dblHeadDiameter)
                dblHeadHeight = InchesToPageUnits(dblHeadHeight)
                dblWasherThickness = InchesToPageUnits(dblWasherThickness)
                dblFaceThickness = InchesToPageUnits(dblFaceThickness)
                dblWasherDiameter = InchesToPageUnits(dblWasherDiameter)
                dblShankDiameter = InchesToPageUnits(dblBodyDiameter)

                SetNamingConvention(objParent, dblBoltLength, dblNominalSize, My.Resources.Resources.IDS_SN_BOLT_ROUND_FIN, _
                                           Metric)

                CreateFinBolt(objParent, dblHeadHeight, _
                                         dblHeadDiameter, _
                                         dblWasherThickness, _
                                         dblWasherDiameter, _
                                         dblFaceThickness, _
                                         dblShankDiameter, _
                                         tPosition)

            ' The head types from here on skip the FastenerStandards table entirely.
            Case Fastener.HeadTypes.Hex_Round_Sunk
                dblHeadDiameter = m_BoltData.m_HeadDia
                dblHeadHeight = m_BoltData.m_HeadHeight

                SetNamingConvention(objParent, dblBoltLength, dblNominalSize, My.Resources.Resources.IDS_SN_BOLT_HEX_ROUND_SUNK, _
                                           Metric)

                CreateHexRoundSink(objParent, dblHeadDiameter, dblHeadHeight, tPosition)

            Case Fastener.HeadTypes.HexSlot
                dblHeadDiameter = m_BoltData.m_HeadDia
                dblHeadHeight = m_BoltData.m_HeadHeight

                SetNamingConvention(objParent, dblBoltLength, dblNominalSize, My.Resources.Resources.IDS_SN_BOLT_HEX_SLOT, _
                                           Metric)

                CreateHexSlotSink(objParent, dblHeadDiameter, dblHeadHeight, tPosition)

            Case Fastener.HeadTypes.HexTwoHole
                dblHeadDiameter = m_BoltData.m_HeadDia
                dblHeadHeight = m_BoltData.m_HeadHeight

                SetNamingConvention(objParent, dblBoltLength, dblNominalSize, My.Resources.Resources.IDS_SN_BOLT_HEX_TWO_HOLE, _
                                           Metric)

                CreateHexTwoHole(objParent, dblHeadDiameter, dblHeadHeight, tPosition)

            Case Fastener.HeadTypes.HexFlangeRoundSunk
                dblHeadDiameter = m_BoltData.m_HeadDia
                dblHeadHeight = m_BoltData.m_HeadHeight

                SetNamingConvention(objParent, dblBoltLength, dblNominalSize, My.Resources.Resources.IDS_SN_BOLT_HEX_FLANGE_ROUND_SUNK, _
                                           Metric)

                CreateHexFlangeRoundSink(objParent, dblHeadDiameter, dblHeadHeight, tPosition)

            Case Fastener.HeadTypes.CounterSunkSquareNeck
                dblHeadDiameter = m_BoltData.m_HeadDia
                dblHeadHeight = m_BoltData.m_HeadHeight

                ' The naming length adds the head height, converted from millimetres by dividing
                ' by 25.4; for example, 4 + 12.7 / 25.4 = 4.5.
                dblNamingLength = dblBoltLength + (dblHeadHeight / 25.4)

                SetNamingConvention(objParent, dblNamingLength, dblNominalSize, My.Resources.Resources.IDS_SN_BOLT_COUNTERSUNK_ROUNDNECK, _
                                              Metric)

                CreateCounterSunkSquareNeck(objParent, dblHeadDiameter, dblHeadHeight, tPosition)

            Case Fastener.HeadTypes.Countersunk_withnib_NAS6602
                dblHeadDiameter = m_BoltData.m_HeadDia
                dblHeadHeight = m_BoltData.m_HeadHeight

                dblNamingLength = dblBoltLength + (dblHeadHeight / 25.4)

                SetNamingConvention(objParent, dblNamingLength, dblNominalSize, My.Resources.Resources.IDS_SN_BOLT_COUNTERSUNK_WITHNIB, _
                                              Metric)

                CreateCounterSunkWithNib(objParent, dblHeadDiameter, dblHeadHeight, tPosition)

            Case Fastener.HeadTypes.Countersunk_with_nib_NAS6601
                dblHeadDiameter = m_BoltData.m_HeadDia
                dblHeadHeight = m_BoltData.m_HeadHeight

                ' This case adds HoleDia rather than the head height to the naming length.
                dblNamingLength = dblBoltLength + (m_BoltData.m_HoleDia / 25.4)

                SetNamingConvention(objParent, dblNamingLength, dblNominalSize, My.Resources.Resources.IDS_SN_BOLT_HEMIROUND_SQUARENECK, _
                                              Metric)

                CreateHemiRoundSquareNeck(objParent, dblHeadDiameter, dblHeadHeight, tPosition)

            Case Fastener.HeadTypes.HemiRoundSquareNeck
                dblHeadDiameter = m_BoltData.m_HeadDia
                dblHeadHeight = m_BoltData.m_HeadHeight

                dblNamingLength = dblBoltLength + (m_BoltData.m_HeadHeight / 25.4)

                SetNamingConvention(objParent, dblNamingLength, dblNominalSize, My.Resources.Resources.IDS_SN_BOLT_LARGE_HEMIROUND_SQUARENECK, _
                                              Metric)

                CreateLargeHemiRoundSquareNeck(objParent, dblHeadDiameter, dblHeadHeight, tPosition)

            Case Fastener.HeadTypes.Countersunk_withnib_NAS6604
                dblHeadDiameter = m_BoltData.m_HeadDia
                dblHeadHeight = m_BoltData.m_HeadHeight

                SetNamingConvention(objParent, dblBoltLength, dblNominalSize, My.Resources.Resources.IDS_SN_BOLT_HEMIROUND_WITHNIB, _
                                           Metric)

                CreateHemiRoundWithNib(objParent, dblHeadDiameter, dblHeadHeight, tPosition)

            Case Fastener.HeadTypes.EyeHead
                dblHeadDiameter = m_BoltData.m_HeadDia
                dblHeadHeight = m_BoltData.m_HeadHeight

                SetNamingConvention(objParent, dblBoltLength, dblNominalSize, My.Resources.Resources.IDS_SN_BOLT_EYE_HEAD, _
                                           Metric)

                CreateEyeHead(objParent, dblHeadDiameter, dblHeadHeight, tPosition)

            Case Fastener.HeadTypes.CounterSunkWithTwoNibs
                dblHeadDiameter = m_BoltData.m_HeadDia
                dblHeadHeight = m_BoltData.m_HeadHeight

                dblNamingLength = dblBoltLength + (m_BoltData.m_HeadHeight / 25.4)

                SetNamingConvention(objParent, dblNamingLength, dblNominalSize, My.Resources.Resources.IDS_SN_BOLT_COUNTERSUNK_TWONIBS, _
                                           Metric)

                CreateCounterSunkWithTwoNibs(objParent, dblHeadDiameter, dblHeadHeight, tPosition)


            Case Fastener.HeadTypes.SmallHemiRoundLowSquareNeck
                dblHeadDiameter = m_BoltData.m_HeadDia
                dblHeadHeight = m_BoltData.m_HeadHeight

                ' These cases add HoleLen, in millimetres, to the naming length.
                dblNamingLength = dblBoltLength + (m_BoltData.m_HoleLen / 25.4)

                SetNamingConvention(objParent, dblNamingLength, dblNominalSize, My.Resources.Resources.IDS_SN_BOLT_SMALLHEMIROUND_LOWSQUARENECK, _
                                           Metric)

                CreateSmallHemiRoundLowSquareNeck(objParent, dblHeadDiameter, dblHeadHeight, tPosition)

            Case Fastener.HeadTypes.StrengthHemiRoundSquareNeck
                dblHeadDiameter = m_BoltData.m_HeadDia
                dblHeadHeight = m_BoltData.m_HeadHeight

                dblNamingLength = dblBoltLength + (m_BoltData.m_HoleLen / 25.4)

                SetNamingConvention(objParent, dblNamingLength, dblNominalSize, My.Resources.Resources.IDS_SN_BOLT_STRENGTHHEMIROUND_SQUARENECK, _
                                           Metric)

                CreateStrengthHemiRoundSquareNeck(objParent, dblHeadDiameter, dblHeadHeight, tPosition)

            Case Fastener.HeadTypes.OrthogonalEyelet
                dblHeadDiameter = m_BoltData.m_HeadDia
                dblHeadHeight = m_BoltData.m_HeadHeight

                ' The eyelet naming length adds both the head height and DiaEnd.
                dblNamingLength = dblBoltLength + (m_BoltData.m_HeadHeight + m_BoltData.m_DiaEnd) / 25.4

                SetNamingConvention(objParent, dblNamingLength, dblNominalSize, My.Resources.Resources.IDS_SN_BOLT_ORTHOGONAL_EYELET, _
                                           Metric)

                CreateOrthogonalEyelet(objParent, dblHeadDiameter, dblHeadHeight, tPosition)

            Case Fastener.HeadTypes.Eyelet
                dblHeadDiameter = m_BoltData.m_HeadDia
                dblHeadHeight = m_BoltData.m_HeadHeight

                dblNamingLength = dblBoltLength + (m_BoltData.m_HeadHeight / 25.4)

                SetNamingConvention(objParent, dblNamingLength, dblNominalSize, My.Resources.Resources.IDS_SN_BOLT_EYELET, _
                                           Metric)

                CreateEyelet(objParent, dblHeadDiameter, dblHeadHeight, tPosition)

            Case Fastener.HeadTypes.UShapeHead
                dblHeadDiameter = m_BoltData.m_HeadDia
                dblHeadHeight = m_BoltData.m_HeadHeight

                ' The U-shape head is named with SetShapeAndLinkNames and carries no length or
                ' size in its name.
                SetShapeAndLinkNames(objParent, My.Resources.Resources.IDS_SN_BOLT_USHAPE_HEAD)

                CreateUShapeHead(objParent, dblHeadDiameter, dblHeadHeight, tPosition)

            Case Fastener.HeadTypes.TShapeHead
                dblHeadDiameter = m_BoltData.m_HeadDia
                dblHeadHeight = m_BoltData.m_HeadHeight

                SetNamingConvention(objParent, dblBoltLength, dblNominalSize, My.Resources.Resources.IDS_SN_BOLT_TSHAPE_HEAD, _
                                                        Metric)

                CreateTShapeHead(objParent, dblHeadDiameter, dblHeadHeight, tPosition)

            Case Fastener.HeadTypes.GridJointHead
                dblHeadDiameter = m_BoltData.m_HeadDia
                dblHeadHeight = m_BoltData.m_HeadHeight
                dblChamferLen1 = m_BoltData.m_ChamferLen1

                SetNamingConvention(objParent, dblBoltLength, dblNominalSize, My.Resources.Resources.IDS_SN_BOLT_GRID_JIONT, _
                                                        Metric)

                CreateGridJointHead(objParent, dblHeadDiameter, dblHeadHeight, dblChamferLen1, tPosition)

            Case Fastener.HeadTypes.WrenstHighStrengthHead
                dblHeadDiameter = m_BoltData.m_HeadDia
                dblHeadHeight = m_BoltData.m_HeadHeight
                dblBodyDia = m_BoltData.m_DiaMid

                ' Adds the same cone length that CreateBody trims from the thread, converted to
                ' inches. With DiaEnd 20 and ChamferLen3 16 that is 4 / 0.8084 / 25.4 / 2 ≈ 0.097.
                dblNamingLength = dblBoltLength + (m_BoltData.m_DiaEnd - m_BoltData.m_ChamferLen3) / Math.Atan(PI / 3) / 25.4 / 2

                SetNamingConvention(objParent, dblNamingLength, dblNominalSize, My.Resources.Resources.IDS_SN_BOLT_WREST_HIGHSTRENGTH_HEAD, _
                                                        Metric)

                CreateWrenstHighStrengthHead(objParent, dblHeadDiameter, dblHeadHeight, dblBodyDia, tPosition)

            Case Fastener.HeadTypes.OblateSquareNeck
                dblHeadDiameter = m_BoltData.m_HeadDia
                dblHeadHeight = m_BoltData.m_HeadHeight

                dblNamingLength = dblBoltLength + (m_BoltData.m_HeadHeight / 25.4)

                SetNamingConvention(objParent, dblNamingLength, dblNominalSize, My.Resources.Resources.IDS_SN_BOLT_LARGE_OBLATE_SQUARENECK, _
                                                        Metric)

                ' The oblate square-neck head reuses the large hemi-round square-neck builder
                ' under its own name.
                CreateLargeHemiRoundSquareNeck(objParent, dblHeadDiameter, dblHeadHeight, tPosition)

            Case Fastener.HeadTypes.RoundWithNib
                dblHeadDiameter = m_BoltData.m_HeadDia
                dblHeadHeight = m_BoltData.m_HeadHeight

                SetNamingConvention(objParent, dblBoltLength, dblNominalSize, My.Resources.Resources.IDS_SN_BOLT_ROUND_WITHNIB, _
                                           Metric)

                ' The round-with-nib head reuses the hemi-round-with-nib builder.
                CreateHemiRoundWithNib(objParent, dblHeadDiameter, dblHeadHeight, tPosition)

            ' An unhandled head type shows a message and leaves the part with a shaft but no head.
            Case Else
                MessageBox.Show(My.Resources.Resources.IDS_MB_UNIMPLEMENTED_FUNCTIONALITY, _
                                My.Resources.Resources.IDS_MB_UNIMPLEMENTED_TITLE, _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Select

        objBolts = Nothing

    End Sub

    ''' <summary>
    ''' Applies the thread texture to objBolt at the given anchor point, but only when
    ''' IsThreadTextureThere returns True. The first surface-finish component is reused when one
    ''' exists, and the bolt's normal is read before Update and used as the texture's up direction.
    ''' </summary>
    Private Sub SetSurfaceFinish(ByVal dblXPoint As Double, _
                                 ByVal dblYPoint As Double, _
                                 ByVal dblZPoint As Double)
        Const PI As Double = 3.14159265358979

        Dim objShape As Object
        Dim objSrfFinish As Object

        Dim dblX As Double
        Dim dblY As Double
        Dim dblZ As Double


        Dim AppUtils As New ICAOCommon.AppUtils

        If IsThreadTextureThere() Then

            If objBolt.Components(EyeShapeComponentTypes.eyeScmSurfaceFinishes).Count = 0 Then
                objShape = objBolt.Components(EyeShapeComponentTypes.eyeScmSurfaceFinishes).Add
            Else
                objShape = objBolt.Components(EyeShapeComponentTypes.eyeScmSurfaceFinishes).Item(1)
            End If

            ' GetNormal
            objBolt.GetNormal(dblX, dblY, dblZ)

            objBolt.Update()
            ' On Error Resume Next stays active through the property assignments inside the If
            ' block, so a failing setter there is skipped as well. Only a failing SurfaceFinish
            ' call prevents the block from running.
            On Error Resume Next
            objSrfFinish = objShape.SurfaceFinish(dblXPoint, dblYPoint, dblZPoint, 1, 1, 0)
            If Err.Number = 0 Then
                ' The texture image is loaded from the folder returned by GetThreadPath.
                objSrfFinish.TextureFile = GetThreadPath() & "\3iaoftt.jpg"
                objSrfFinish.ProjectionType(1) = EyeTextureProjectionTypes.eyeTptMatch

                objSrfFinish.VerticalRatio(1) = 1
                objSrfFinish.HorizontalRatio(1) = 1

                ' The texture wraps once around the shaft: its width is the circumference π × d,
                ' so a 0.25 nominal size gives about 0.785 before conversion.
                objSrfFinish.ProjectionWidth(1) = PI * InchesToPageUnits(dblNominalSize)
                ' The texture height spans 6.25 thread pitches; for example, at 18 threads per
                ' inch that is 6.25 / 18 ≈ 0.347 inch.
                objSrfFinish.ProjectionHeight(1) = InchesToPageUnits(6.25 / dblThreadsPerInch)

                objSrfFinish.SetUpDirection(1, dblX, dblY, dblZ)
                objSrfFinish.Flip(1) = True

                objSrfFinish.SetSrfFinishThreadFlagOn(1)
            End If
            ' Restores normal error handling so later errors in the caller are raised again.
            On Error GoTo 0
        End If

    End Sub

    ''' <summary>
    ''' Returns a new assembly when a nut or washer is requested, otherwise the caller's parent. It
    ''' also records which of the two happened in blnAssemblyCreated.
    ''' </summary>
    Private Function CreateParent(ByVal objParent As Object) As Object
        Dim objAssy As Object
        Dim objSceneUtils As New ICAOCommon.SceneUtils
        Dim objParentHistory As Object

        If (lngNut <> 33 Or lngWasher <> 10) Then

            objParentHistory = objSceneUtils.GetShapeHistory(objParent)
            objAssy = objParentHistory.Shapes(EyeShapeTypes.eyeShpAssembly).Add
            objAssy.Name = My.Resources.Resources.IDS_SN_BOLT_ASSEMBLY
            ' The assembly takes the bolt's placement, and the reset makes the part, nut and
            ' washer inside it start from the identity orientation.
            Shapes.SetPosition(objAssy, tBoltPosition)

            ResetPositionInfo() 'set offset information to default values

            blnAssemblyCreated = True
            CreateParent = objAssy
        Else
            CreateParent = objParent
            blnAssemblyCreated = False
        End If

    End Function

    ''' <summary>
    ''' Copies the public placement fields into the shared tBoltPosition that CreateInPart,
    ''' CreateParent and Create read.
    ''' </summary>
    Private Sub SetPositionInfo()

        tBoltPosition.dblXPos = PosX
        tBoltPosition.dblYPos = PosY
        tBoltPosition.dblZpos = PosZ
        tBoltPosition.dblXRot = RotX
        tBoltPosition.dblYRot = RotY
        tBoltPosition.dblZRot = RotZ
        tBoltPosition.dblRotAngle = RotAngle

    End Sub

    ''' <summary>
    ''' Zeroes the translation, the rotation fields and the angle, which places children at their
    ''' parent's origin.
    ''' </summary>
    Private Sub ResetPositionInfo()

        tBoltPosition.dblXPos = 0
        tBoltPosition.dblYPos = 0
        tBoltPosition.dblZpos = 0
        tBoltPosition.dblXRot = 0
        tBoltPosition.dblYRot = 0
        tBoltPosition.dblZRot = 0
        tBoltPosition.dblRotAngle = 0

    End Sub

    ''' <summary>
    ''' Runs the edit process for a double-clicked bolt through DispatchEditProcess with code 0. The
    ''' shared application and page references come from the clicked shape, and Diameter is zeroed
    ''' first. The object count is raised for the duration of the edit so cleanup cannot run
    ''' mid-edit.
    ''' </summary>
    Public Sub DblClick(ByRef CShape As Object, _
                        ByRef X As Integer, _
                        ByRef Y As Integer)

        ' increment the object count to prevent premature termination
        IncrementGlobalObjectCount()

        ' make sure that we have global references
        objApp = CShape.Application
        objPage = CShape.Page

        ' initialize the start diameter to 0
        Diameter = 0

        ' re-use the Edit command to drive the editing process
        DispatchEditProcess(0, CShape)

        ' decrement the object count to allow cleanup
        DecrementGlobalObjectCount()

        ' objBolt is cleared so this object no longer holds the shape once editing ends.
        objBolt = Nothing

        ' cleanup and release references
        CleanupObjects()
    End Sub

    ''' <summary>
    ''' Public entry point to SetBoltData; bAssembly chooses the parent marker 1115 over the part
    ''' marker 115.
    ''' </summary>
    Public Sub SaveBoltData(ByVal pShape As Object, ByVal bAssembly As Boolean)

        SetBoltData(pShape, bAssembly)

    End Sub

    ''' <summary>
    ''' Writes the bolt's parameters into the shape's first variable group. Group 1 holds numbers:
    ''' slot 0 the marker, slots 1 to 10 the types, sizes and flags, slot 13 the drawing flags.
    ''' Group 2 holds text: slot 12 the material, slot 14 the spec string. GetBoltData reads the
    ''' same slots, so the two must change together.
    ''' </summary>
    Private Sub SetBoltData(ByVal objShape As Object, _
                            ByVal blnParent As Boolean)
        Dim objBoltVar As Object


        If objShape.Components(EyeShapeComponentTypes.eyeScmVariables).Count = 0 Then
            objBoltVar = objShape.Components(EyeShapeComponentTypes.eyeScmVariables).Add
        Else
            objBoltVar = objShape.Components(EyeShapeComponentTypes.eyeScmVariables).Item(1)
        End If


        If blnParent Then
            ' Both markers pass GetBoltData's version checks (>= 112, 113, 114 and 115), so both
            ' part and assembly data are read back in full.
            objBoltVar.Variable(1, 0S).value = 1115
        Else
            objBoltVar.Variable(1, 0S).value = 115S
        End If

        objBoltVar.Variable(1, 1S).value = lngHeadType
        objBoltVar.Variable(1, 2S).value = lngBodyType
        objBoltVar.Variable(1, 3S).value = lngNut
        objBoltVar.Variable(1, 4S).value = lngWasher
        objBoltVar.Variable(1, 5S).value = dblBodyDiameter
        objBoltVar.Variable(1, 6S).value = dblNominalSize
        objBoltVar.Variable(1, 7S).value = dblBoltLength
        objBoltVar.Variable(1, 8S).value = dblThreadsPerInch
        objBoltVar.Variable(2, 12S).value = strMaterialName
        Select Case blnHeavy
            Case False
                objBoltVar.Variable(1, 9S).value = 0
            Case True
                objBoltVar.Variable(1, 9S).value = 1
        End Select

        ' Metric is stored as 2 and English as 1; GetBoltData maps them back the same way.
        Select Case Metric
            Case False
                objBoltVar.Variable(1, 10S).value = 1S
            Case True
                objBoltVar.Variable(1, 10S).value = 2S
        End Select

        objBoltVar.Variable(1, 13S).value = m_lDwgTransferFlags
        ' Slot 14 holds the spec name and callout run together, followed by flag1, flag2, flag3,
        ' LenFst and LenEnd separated by "|". For example: "SM8|1|-1|-1|30|20". Flags are written
        ' as integers and the lengths as CStr text.
        objBoltVar.Variable(2, 14S).value = m_BoltData.m_SpecName & m_szThreadDesignation & "|" & CInt(m_BoltData.m_Flag1) & "|" & CInt(m_BoltData.m_Flag2) & "|" & CInt(m_BoltData.m_Flag3) & "|" & CStr(m_BoltData.m_LenFst) & "|" & CStr(m_BoltData.m_LenEnd)


    End Sub

    ''' <summary>
    ''' Returns False when the shape has no variable component or its marker is below 112. Otherwise
    ''' it refills the fields, objBolt, the public position and tBoltPosition, and parts of
    ''' m_BoltData, and returns True. Older markers are upgraded: below 113, a Standard body becomes
    ''' Shoulder.
    ''' </summary>
    Public Function GetBoltData(ByVal objShape As Object) As Boolean
        Dim objVariableGroup As Object
        Dim objPosition As Object
        Dim blnDataRead As Boolean
        Dim intVersion As Integer
        Dim objString As Object
        Dim nCount As Short
        blnDataRead = True

        intVersion = 0

        ' Exit Function leaves the Boolean result at its default of False.
        If objShape.Components(EyeShapeComponentTypes.eyeScmVariables).Count = 0 Then Exit Function    ' Object does not have a variable component
        objVariableGroup = objShape.Components(EyeShapeComponentTypes.eyeScmVariables).Item(1)

        ' get version number... were using variable 0 values 
        intVersion = objVariableGroup.Variable(1, 0S).value

        If intVersion >= 112 Or intVersion >= 1112 Then


            ' second major change in data structure has occured here in 1.2


            objBolt = objShape
            lngHeadType = objVariableGroup.Variable(1, 1S).value
            lngBodyType = objVariableGroup.Variable(1, 2S).value
            lngWasher = objVariableGroup.Variable(1, 4S).value
            lngNut = objVariableGroup.Variable(1, 3S).value

            dblBodyDiameter = objVariableGroup.Variable(1, 5S).value
            dblNominalSize = objVariableGroup.Variable(1, 6S).value
            dblBoltLength = objVariableGroup.Variable(1, 7S).value
            ' TotlLen is rebuilt in millimetres; for example, a length of 4 gives 101.6. The
            ' thread-length queries compare it against LenFst and LenEnd.
            m_BoltData.m_TotlLen = dblBoltLength * 25.4
            dblThreadsPerInch = objVariableGroup.Variable(1, 8S).value
            strMaterialName = objVariableGroup.Variable(2, 12S).value

            ' Values other than 0 or 1 leave blnHeavy as it was; likewise for the Metric selector
            ' below.
            Select Case objVariableGroup.Variable(1, 9S).value
                Case 0
                    blnHeavy = False
                Case 1
                    blnHeavy = True
            End Select

            Select Case objVariableGroup.Variable(1, 10S).value
                Case 2S
                    Metric = True
                Case 1S
                    Metric = False
            End Select

            ' The placement is read from the shape's first position component, then pushed into
            ' tBoltPosition.
            objPosition = objBolt.Components(EyeShapeComponentTypes.eyeScmPosition).Item(1)
            PosX = objPosition.Variable(EyePositionAndAnchorComponentVariables.eyePcvX).value
            PosY = objPosition.Variable(EyePositionAndAnchorComponentVariables.eyePcvY).value
            PosZ = objPosition.Variable(EyePositionAndAnchorComponentVariables.eyePcvZ).value
            RotX = objPosition.Variable(EyePositionAndAnchorComponentVariables.eyePcvRoll).value
            RotY = objPosition.Variable(EyePositionAndAnchorComponentVariables.eyePcvYaw).value
            RotZ = objPosition.Variable(EyePositionAndAnchorComponentVariables.eyePcvPitch).value
            RotAngle = objPosition.Variable(EyePositionAndAnchorComponentVariables.eyePcvAngle).value
            SetPositionInfo()
        Else
            ' version is pre 1.1 we dont support it anymore - mark it so we invalidate it
            blnDataRead = False
        End If

        If blnDataRead And intVersion < 113 Then
            If BodyType = Fastener.BoltBodyTypes.Standard Then
                BodyType = Fastener.BoltBodyTypes.Shoulder
            End If

        End If
        ' Drawing flags are only present from marker 114 on; older data keeps the current value.
        If blnDataRead And intVersion >= 114 Then
            m_lDwgTransferFlags = objVariableGroup.Variable(1, 13S).value
        End If

        ' read string body if available
        If (blnDataRead And intVersion >= 115) Then
            objString = objVariableGroup.Variable(2, 14S).value
            ' The first "M" anywhere in the trimmed string marks the start of the callout, so the
            ' spec name cannot contain that letter. With no "M" at all, nCount is 0 and the spec
            ' name becomes empty.
            nCount = InStr(Trim(objString), "M")
            m_BoltData.m_SpecName = Trim(Left(objString, Math.Max(nCount - 1, 0)))
            If m_BoltData.m_SpecName <> "" Then
                Dim B As String
                Dim tempcount As Short
                ' Walks the pipe-separated fields. "SM8|1|-1|-1|30|20" yields callout "M8", flags
                ' 1, -1 and -1, LenFst 30 and LenEnd 20.
                B = Trim(Right(objString, Len(objString) - nCount + 1))
                tempcount = InStr(B, "|")
                m_szThreadDesignation = Left(B, (tempcount - 1))
                B = Trim(Right(B, Len(B) - tempcount))
                tempcount = InStr(B, "|")
                m_BoltData.m_Flag1 = Int(Val(Trim(Left(B, tempcount - 1))))
                B = Trim(Right(B, Len(B) - tempcount))
                tempcount = InStr(B, "|")
                m_BoltData.m_Flag2 = Int(Val(Trim(Left(B, tempcount - 1))))
                B = Trim(Right(B, Len(B) - tempcount))
                tempcount = InStr(B, "|")
                m_BoltData.m_Flag3 = Int(Val(Trim(Left(B, tempcount - 1))))
                B = Trim(Right(B, Len(B) - tempcount))
                tempcount = InStr(B, "|")
                m_BoltData.m_LenFst = Val(Trim(Left(B, tempcount - 1)))
                B = Trim(Right(B, Len(B) - tempcount))
                tempcount = InStr(B, "|")
                ' The last field has no trailing pipe, so InStr returns 0 and the whole remainder
                ' is read. Int truncates it, so 20.5 becomes 20.
                m_BoltData.m_LenEnd = Int(Val(Trim(Right(B, Len(B) - tempcount))))
            Else
                ' Without a spec name, everything from the "M" onward becomes the callout, and the
                ' flags and lengths in m_BoltData keep their earlier values.
                m_szThreadDesignation = Trim(Right(objString, Len(objString) - nCount + 1))
            End If
            ' The shared thread-size text receives the callout with the literal two-character
            ' sequence shown replaced by "x".
            m_CurFasterThreadSizeInfo = m_szThreadDesignation
            m_CurFasterThreadSizeInfo = Replace(m_CurFasterThreadSizeInfo, "¡Á", "x")
        End If
        Return blnDataRead
    End Function

    ''' <summary>
    ''' Converts millimetres to the page units of ICBolt's page, so objBolt must already refer to a
    ''' shape.
    ''' </summary>
    Private Function GetValueInSystemUnits(ByRef Value As Double) As Double
        Dim UtilitiesObj As New ICAOCommon.UnitUtils
        GetValueInSystemUnits = UtilitiesObj.ConvertUnits(ICBolt.Page, Value, ICAOCommon.UnitUtils.ICUnit.icMillimeter, ICAOCommon.UnitUtils.ICUnit.icPageUnits)
        UtilitiesObj = Nothing
    End Function

#Region "ICAOThreadInterface"

    ''' <summary>
    ''' Always reports no hole information, and leaves every ByRef output unchanged.
    ''' </summary>
    Public Overrides Function IC2DProjectedThreads_GetHoleInformation(ByVal bWantAnglesInDegrees As Boolean, _
                                                                      ByRef bHoleDepthIsFinite As Boolean, _
                                                                      ByRef dHoleDepth As Double, _
                                                                      ByRef dCounterboreDepth As Double, _
                                                                      ByRef dCounterboreDiameter As Double, _
                                                                      ByRef dCountersinkDiameter As Double, _
                                                                      ByRef dCountersinkAngle As Double, _
                                                                      ByRef dBottomAngle As Double) As Boolean
        ' NOTE: this method does not apply to our scenario
        IC2DProjectedThreads_GetHoleInformation = False
    End Function

    ''' <summary>
    ''' Each step runs only while the previous ones returned True. Initialize must come first
    ''' because it loads the saved bolt data that the diameter and length steps read.
    ''' </summary>
    Public Overrides Function IC2DProjectedThreads_GetProjectedThreadInformation(ByRef Shape As Object, _
                                                                                 ByRef InnerDiameter As Double, _
                                                                                 ByRef OuterDiameter As Double, _
                                                                                 ByRef TaperAngle As Double, _
                                                                                 ByRef ThreadLength As Double, _
                                                                                 ByRef OffsetDistance As Double, _
                                                                                 ByRef VecX As Double, _
                                                                                 ByRef VecY As Double, _
                                                                                 ByRef vecZ As Double, _
                                                                                 ByRef IsHole As Boolean, _
                                                                                 ByRef TaperProjection As Boolean) As Boolean
        Dim bRet As Boolean

        bRet = True
        ' initialize the object
        If bRet Then bRet = IC2DProjectedThreads_Initialize(Shape)
        ' set the diameters
        If bRet Then bRet = IC2DProjectedThreads_GetDiameters(InnerDiameter, OuterDiameter)
        ' get the taper angle
        If bRet Then bRet = IC2DProjectedThreads_GetTaperFromMajorDiameter(TaperAngle)
        ' get the lengths

        If bRet Then bRet = IC2DProjectedThreads_GetPositionInformation(ThreadLength, OffsetDistance)
        ' get the projection vector
        If bRet Then bRet = IC2DProjectedThreads_GetThreadDirection(VecX, VecY, vecZ)
        ' if we are a hole indicate so
        If bRet Then bRet = IC2DProjectedThreads_GetIsHole(IsHole)
        ' get the taper projection from the length
        If bRet Then bRet = IC2DProjectedThreads_GetTaperProjection(TaperProjection)
        ' all done
        IC2DProjectedThreads_GetProjectedThreadInformation = bRet

    End Function

    Public Overrides Function IC2DProjectedThreads_GetIsHole(ByRef IsHole As Boolean) As Boolean
        IsHole = False
        IC2DProjectedThreads_GetIsHole = True
    End Function

    ''' <summary>
    ''' Outer diameter is the nominal size in millimetres and inner is 0.85 of that; for example,
    ''' 0.25 gives 6.35 and 5.3975 before conversion to page units.
    ''' </summary>
    Public Overrides Function IC2DProjectedThreads_GetDiameters(ByRef InnerDiameter As Double, _
                                                                ByRef OuterDiameter As Double) As Boolean
        ' major shaft
        OuterDiameter = GetValueInSystemUnits(NominalSize * 25.4)
        ' minor shaft
        InnerDiameter = GetValueInSystemUnits(NominalSize * 0.85 * 25.4)
        ' all done
        IC2DProjectedThreads_GetDiameters = True
    End Function

    ''' <summary>
    ''' Computes the threaded length and its offset from the bolt's start, in page units. With no
    ''' spec name, the length comes from Utils.GetThreadLength in inches times 25.4; otherwise it
    ''' comes from the same section choice CreateBody uses. Wrenst heads subtract the cone, and
    ''' NAS6604 countersunk-with-nib bolts shorter than first plus end use total minus end.
    ''' </summary>
    Public Overrides Function IC2DProjectedThreads_GetPositionInformation(ByRef Length As Double, _
                                                                          ByRef OffsetDistance As Double) As Boolean
        Const PI As Double = 3.14159265358979

        Dim flag1, flag2 As Object
        Dim flag3 As Short
        Dim objFlag1, objFlag2 As Object
        Dim nFlag3 As Short
        Dim dblThreadLength, dblStartFromEnd As Double

        If m_BoltData.m_SpecName = "" Then
            dblThreadLength = Utils.GetThreadLength(NominalSize, Me.Length, Metric)
            dblThreadLength *= 25.4
        Else
            flag1 = m_BoltData.m_Flag1
            flag2 = m_BoltData.m_Flag2
            flag3 = m_BoltData.m_Flag3

            objFlag1 = flag1 Mod 2
            objFlag2 = flag2 Mod 2
            nFlag3 = flag3 Mod 2

            ' A threaded first section is capped at the total length, so LenFst 120 on a 101.6
            ' bolt gives 101.6.
            If (flag1 <> -1) And (objFlag1 And True) Then
                If (m_BoltData.m_LenFst > m_BoltData.m_TotlLen) Then
                    dblThreadLength = m_BoltData.m_TotlLen
                Else
                    dblThreadLength = m_BoltData.m_LenFst
                End If
            ElseIf (flag2 <> -1) And (objFlag2 And True) Then
                dblThreadLength = m_BoltData.m_LenEnd
            ElseIf (flag3 <> -1) And (nFlag3 And True) Then
                dblThreadLength = m_BoltData.m_TotlLen - m_BoltData.m_LenFst - m_BoltData.m_LenEnd
            End If

        End If

        If lngHeadType = Fastener.HeadTypes.WrenstHighStrengthHead Then
            dblThreadLength -= (m_BoltData.m_DiaEnd - m_BoltData.m_ChamferLen3) / Math.Atan(PI / 3) / 2
        ElseIf lngHeadType = Fastener.HeadTypes.Countersunk_withnib_NAS6604 Then
            If m_BoltData.m_TotlLen < (m_BoltData.m_LenFst + m_BoltData.m_LenEnd) Then
                dblThreadLength = m_BoltData.m_TotlLen - m_BoltData.m_LenEnd
            End If
        End If
        ' With no spec name, flag3 and nFlag3 keep their default 0, so the plain offset is used.
        ' For a length of 4 and a thread of 40, the offset is 101.6 - 40 = 61.6; a threaded middle
        ' also subtracts LenFst.
        If (flag3 <> -1) And (nFlag3 And True) Then
            dblStartFromEnd = Me.Length * 25.4 - dblThreadLength - m_BoltData.m_LenFst
        Else
            dblStartFromEnd = Me.Length * 25.4 - dblThreadLength
        End If


        ' fix up the lengths to be into the current page units
        Length = GetValueInSystemUnits(dblThreadLength)
        ' now fix up the offset to point at the correct end of the parts
        OffsetDistance = GetValueInSystemUnits(dblStartFromEnd)
        IC2DProjectedThreads_GetPositionInformation = True
        ' all done
    End Function

    Public Overrides Function IC2DProjectedThreads_GetTaperFromMajorDiameter(ByRef angle As Double) As Boolean
        angle = 0#
        IC2DProjectedThreads_GetTaperFromMajorDiameter = True
    End Function

    ''' <summary>
    ''' Reports a taper projection only for body type 1, when the bolt length in millimetres exceeds
    ''' the thread length, that is, when the bolt is partly threaded. For example, 4 × 25.4 = 101.6
    ''' &gt; 40 gives True.
    ''' </summary>
    Public Overrides Function IC2DProjectedThreads_GetTaperProjection(ByRef TaperProjection As Boolean) As Boolean
        Dim dblThreadLength As Double
        Dim flag1, flag2 As Object
        Dim flag3 As Short
        Dim objFlag1, objFlag2 As Object
        Dim nFlag3 As Short

        If m_BoltData.m_SpecName = "" Then
            dblThreadLength = Utils.GetThreadLength(dblNominalSize, dblBoltLength, Metric)
            dblThreadLength *= 25.4
        Else

            flag1 = m_BoltData.m_Flag1
            flag2 = m_BoltData.m_Flag2
            flag3 = m_BoltData.m_Flag3

            objFlag1 = flag1 Mod 2
            objFlag2 = flag2 Mod 2
            nFlag3 = flag3 Mod 2

            If (flag1 <> -1) And (objFlag1 And True) Then
                If m_BoltData.m_LenFst > m_BoltData.m_TotlLen Then
                    dblThreadLength = m_BoltData.m_TotlLen
                Else
                    dblThreadLength = m_BoltData.m_LenFst
                End If
            ElseIf (flag2 <> -1) And (objFlag2 And True) Then
                dblThreadLength = m_BoltData.m_LenEnd
            ElseIf (flag3 <> -1) And (nFlag3 And True) Then
                dblThreadLength = m_BoltData.m_TotlLen - m_BoltData.m_LenEnd - m_BoltData.m_LenFst
            End If

        End If
        If 1 = lngBodyType Then
            ' Length here is the property in inches, so it is scaled by 25.4 to compare against
            ' the millimetre thread length.
            If Length * 25.4 > dblThreadLength Then
                TaperProjection = True
            Else
                TaperProjection = False
            End If
        Else
            TaperProjection = False
        End If

        IC2DProjectedThreads_GetTaperProjection = True

    End Function

    Public Overrides Function IC2DProjectedThreads_GetThreadDirection(ByRef VecX As Double, _
                                                                      ByRef VecY As Double, _
                                                                      ByRef vecZ As Double) As Boolean
        ' Vector is always down
        VecX = 0.0#
        VecY = 0.0#
        vecZ = -1.0#
        ' All done
        IC2DProjectedThreads_GetThreadDirection = True
    End Function

    ''' <summary>
    ''' Loads bolt data from a non-assembly shape via GetBoltData. Nothing and assembly shapes
    ''' return False, which stops the chain in IC2DProjectedThreads_GetProjectedThreadInformation.
    ''' </summary>
    Public Overrides Function IC2DProjectedThreads_Initialize(ByRef Shape As Object) As Boolean
        Dim bRet As Boolean
        bRet = True
        If (Not Shape Is Nothing) Then
            If (Shape.Type <> EyeShapeTypes.eyeShpAssembly) Then
                ' got a valid object, get the data etc
                bRet = GetBoltData(Shape)
            Else
                ' It is an assembly
                bRet = False
            End If
        Else
            ' something bad must have happened
            bRet = False
        End If
        IC2DProjectedThreads_Initialize = bRet
    End Function

#End Region


    ''' <summary>
    ''' Spins the first Wrenst body. The top sits at radius dblDia1/2, then a cone narrows to
    ''' dblDia2/2 over length1 = (dblDia1 - dblDia2) / Atan(PI/3) / 2. A 2-unit neck follows, then a
    ''' cone widening to dblDia3/2 over length2, then a straight run ending at -length1 - dblLen.
    ''' With 20, 16, 18 and 10, the profile passes (10,0), (8,-2.47), (8,-4.47), (9,-5.71) and
    ''' (9,-12.47).
    ''' </summary>
    Private Sub CreateWrenstBody1(ByRef objParent As Object, ByRef dblDia1 As Double, ByRef dblDia2 As Double, ByRef dblDia3 As Double, ByRef dblLen As Double, ByRef tOrigin As typShapeOrientation)
        'The math here is not complex, but not simple either,
        'Adjustment on this should be careful and slow
        Const PI As Double = 3.14159265358979
        Dim objBoltBody1, objShape1, objShape2, objShape3, objProfile, objPath1 As Object
        Dim PosWrenst21 As typShapeOrientation
        Dim dblLength1, dblLength2 As Double
        objBoltBody1 = Shapes.Spin(objParent)
        objBoltBody1.Name = My.Resources.Resources.IDS_SN_BODY_WREST_STRENGTH_1

        If objBoltBody1.Components(EyeShapeComponentTypes.eyeScmExtrusions).Count = 0 Then
            objShape1 = objBoltBody1.Components(EyeShapeComponentTypes.eyeScmExtrusions).Add
        Else
            objShape1 = objBoltBody1.Components(EyeShapeComponentTypes.eyeScmExtrusions).Item(1)
        End If

        If objBoltBody1.Components(EyeShapeComponentTypes.eyeScmSolidProperties).Count = 0 Then
            objShape3 = objBoltBody1.Components(EyeShapeComponentTypes.eyeScmSolidProperties).Add
        Else
            objShape3 = objBoltBody1.Components(EyeShapeComponentTypes.eyeScmSolidProperties).Item(1)
        End If

        If objBoltBody1.Components(EyeShapeComponentTypes.eyeScmProfiles).Count = 0 Then
            objShape2 = objBoltBody1.Components(EyeShapeComponentTypes.eyeScmProfiles).Add
        Else
            objShape2 = objBoltBody1.Components(EyeShapeComponentTypes.eyeScmProfiles).Item(1)
        End If

        objProfile = objShape2.Profile
        Shapes.SetPosition(objBoltBody1, tOrigin)

        objPath1 = objProfile.Components(EyeShapeComponentTypes.eyeScmPaths).Add

        dblLength1 = (dblDia1 - dblDia2) / System.Math.Atan(PI / 3) / 2
        dblLength2 = (dblDia3 - dblDia2) / System.Math.Atan(PI / 3) / 2

        objPath1.SetStartPoint(0, 0)
        objPath1.AddLineTo(dblDia1 / 2, 0)
        objPath1.AddLineTo(dblDia2 / 2, -dblLength1)
        objPath1.AddLineTo(dblDia2 / 2, -dblLength1 - 2)
        objPath1.AddLineTo(dblDia3 / 2, -dblLength1 - 2 - dblLength2)
        objPath1.AddLineTo(dblDia3 / 2, -dblLength1 - dblLen)
        objPath1.AddLineTo(0, -dblLength1 - dblLen)
        objPath1.AddLineTo(0, 0)

        ' The position is copied from tOrigin and applied again after the path is built, which
        ' keeps the same placement.
        Shapes.SetPositionsEqual(PosWrenst21, tOrigin)
        Shapes.SetPosition(objBoltBody1, PosWrenst21)

        objBoltBody1.Update()
        objBoltBody1.ResetSizeBox()

    End Sub

    ''' <summary>
    ''' Extrudes a 24-point star outline to length dblLen. Outer points lie at radius dblDia1/2
    ''' every 30 degrees from 0, and inner points at radius dblLength3 at 15 degrees plus multiples
    ''' of 30.
    ''' </summary>
    Private Sub CreateWrenstBody2(ByRef objParent As Object, ByRef dblDia1 As Double, ByRef dblDia2 As Double, ByRef dblLen As Double, ByRef tOrigin As typShapeOrientation)
        Const PI As Double = 3.14159265358979
        Dim objBoltBody1, objShape1, objShape2, objShape3, objShape4 As Object
        Dim PosWrenst21 As typShapeOrientation
        Dim dblLength3 As Double

        objBoltBody1 = Shapes.Extrude(objParent)
        objBoltBody1.Name = My.Resources.Resources.IDS_SN_BODY_WREST_STRENGTH_2

        If objBoltBody1.Components(EyeShapeComponentTypes.eyeScmExtrusions).Count = 0 Then
            objShape1 = objBoltBody1.Components(EyeShapeComponentTypes.eyeScmExtrusions).Add
        Else
            objShape1 = objBoltBody1.Components(EyeShapeComponentTypes.eyeScmExtrusions).Item(1)
        End If

        ' The extrusion component's X, Y and Z variables are zeroed so the extrusion starts at the
        ' shape's own origin.
        objShape1.Variable(EyePositionAndAnchorComponentVariables.eyePcvX).value = 0
        objShape1.Variable(EyePositionAndAnchorComponentVariables.eyePcvY).value = 0
        objShape1.Variable(EyePositionAndAnchorComponentVariables.eyePcvZ).value = 0

        If objBoltBody1.Components(EyeShapeComponentTypes.eyeScmSolidProperties).Count = 0 Then
            objShape3 = objBoltBody1.Components(EyeShapeComponentTypes.eyeScmSolidProperties).Add
        Else
            objShape3 = objBoltBody1.Components(EyeShapeComponentTypes.eyeScmSolidProperties).Item(1)
        End If
        ' The extrusion length is set through the solid-properties component before the outline is
        ' drawn.
        objShape3.Variable(EyeSolidComponentVariables.eyeScmPrExLength).value = dblLen

        If objBoltBody1.Components(EyeShapeComponentTypes.eyeScmProfiles).Count = 0 Then
            objShape4 = objBoltBody1.Components(EyeShapeComponentTypes.eyeScmProfiles).Add
        Else
            objShape4 = objBoltBody1.Components(EyeShapeComponentTypes.eyeScmProfiles).Item(1)
        End If

        objShape2 = objShape4.Profile

        Shapes.SetPositionsEqual(PosWrenst21, tOrigin)

        Dim objBoltBodyP As Object
        objBoltBodyP = objShape2.Components(EyeShapeComponentTypes.eyeScmPaths).Add

        Dim dblRadius As Double
        ' With dblDia1 = 20, dblRadius = 20 / (4 + 2√3) ≈ 2.68.
        dblRadius = dblDia1 / (4 + 2 * (Math.Sqrt(3)))
        ' The inner radius combines half of dblDia2 with dblRadius; with dblDia2 = 16 it gives
        ' √(64 + 5.39) ≈ 8.33, against an outer radius of 10.
        dblLength3 = Math.Sqrt((dblDia2 * dblDia2 / 4) + (3 * dblRadius * dblRadius / 4))
        ' The outline starts at angle 0 on the outer radius, goes counter-clockwise through all 24
        ' points, and closes back at its start.
        objBoltBodyP.SetStartPoint(dblDia1 / 2, 0)
        objBoltBodyP.AddLineTo(dblLength3 * Math.Cos(PI * 15 / 180), dblLength3 * Math.Sin(PI * 15 / 180))
        objBoltBodyP.AddLineTo(dblDia1 * Math.Cos(PI * 30 / 180) / 2, dblDia1 * Math.Sin(PI * 30 / 180) / 2)
        objBoltBodyP.AddLineTo(dblLength3 * Math.Cos(PI * 45 / 180), dblLength3 * Math.Sin(PI * 45 / 180))
        objBoltBodyP.AddLineTo(dblDia1 * Math.Cos(PI * 60 / 180) / 2, dblDia1 * Math.Sin(PI * 60 / 180) / 2)
        objBoltBodyP.AddLineTo(dblLength3 * Math.Cos(PI * 75 / 180), dblLength3 * Math.Sin(PI * 75 / 180))
        objBoltBodyP.AddLineTo(0, dblDia1 / 2)
        objBoltBodyP.AddLineTo(-dblLength3 * Math.Cos(PI * 75 / 180), dblLength3 * Math.Sin(PI * 75 / 180))
        objBoltBodyP.AddLineTo(-dblDia1 * Math.Cos(PI * 60 / 180) / 2, dblDia1 * Math.Sin(PI * 60 / 180) / 2)
        objBoltBodyP.AddLineTo(-dblLength3 * Math.Cos(PI * 45 / 180), dblLength3 * Math.Sin(PI * 45 / 180))
        objBoltBodyP.AddLineTo(-dblDia1 * Math.Cos(PI * 30 / 180) / 2, dblDia1 * Math.Sin(PI * 30 / 180) / 2)
        objBoltBodyP.AddLineTo(-dblLength3 * Math.Cos(PI * 15 / 180), dblLength3 * Math.Sin(PI * 15 / 180))
        objBoltBodyP.AddLineTo(-dblDia1 / 2, 0)
        objBoltBodyP.AddLineTo(-dblLength3 * Math.Cos(PI * 15 / 180), -dblLength3 * Math.Sin(PI * 15 / 180))
        objBoltBodyP.AddLineTo(-dblDia1 * Math.Cos(PI * 30 / 180) / 2, -dblDia1 * Math.Sin(PI * 30 / 180) / 2)
        objBoltBodyP.AddLineTo(-dblLength3 * Math.Cos(PI * 45 / 180), -dblLength3 * Math.Sin(PI * 45 / 180))
        objBoltBodyP.AddLineTo(-dblDia1 * Math.Cos(PI * 60 / 180) / 2, -dblDia1 * Math.Sin(PI * 60 / 180) / 2)
        objBoltBodyP.AddLineTo(-dblLength3 * Math.Cos(PI * 75 / 180), -dblLength3 * Math.Sin(PI * 75 / 180))
        objBoltBodyP.AddLineTo(0, -dblDia1 / 2)
        objBoltBodyP.AddLineTo(dblLength3 * Math.Cos(PI * 75 / 180), -dblLength3 * Math.Sin(PI * 75 / 180))
        objBoltBodyP.AddLineTo(dblDia1 * Math.Cos(PI * 60 / 180) / 2, -dblDia1 * Math.Sin(PI * 60 / 180) / 2)
        objBoltBodyP.AddLineTo(dblLength3 * Math.Cos(PI * 45 / 180), -dblLength3 * Math.Sin(PI * 45 / 180))
        objBoltBodyP.AddLineTo(dblDia1 * Math.Cos(PI * 30 / 180) / 2, -dblDia1 * Math.Sin(PI * 30 / 180) / 2)
        objBoltBodyP.AddLineTo(dblLength3 * Math.Cos(PI * 15 / 180), -dblLength3 * Math.Sin(PI * 15 / 180))
        objBoltBodyP.AddLineTo(dblDia1 / 2, 0)

        ' The placement copy is applied only after the outline is complete, then the body is
        ' updated and its size box reset.
        Shapes.SetPositionsEqual(PosWrenst21, tOrigin)
        Shapes.SetPosition(objBoltBody1, PosWrenst21)

        objBoltBody1.Update()
        objBoltBody1.ResetSizeBox()
    End Sub

End Class
