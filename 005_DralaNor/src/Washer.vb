' Builds one washer shape inside a parent's shape history and records its settings in the shape's
' user data, so that a later edit can rebuild the washer from the shape alone. Create reads type,
' size, material and the public pose fields. It takes dimensions from FastenerStandards or from
' UIHelper.m_WasherData, then hands them to the DralaNor.Washers builder for the chosen type. Each
' branch also stores a height in dblPositionHeight, which later moves either the current fastener
' or the washer itself. GetWasherData performs the reverse of SetWasherData: it reloads the fields
' from an existing shape, and Delete and DblClick act on the shape held in objWasher.
Option Strict Off
Option Explicit On
Imports ICAOCommon
Imports ICAOStandard
Imports DordaTra

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None),
      System.Runtime.InteropServices.Guid("8787C5DF-638B-4244-861C-AA8DD564C460"),
      System.Runtime.InteropServices.ProgId("DralaNor.Washer")>
Public Class Washer

#Region "Local Variables"
    ''' <summary>
    ''' Holds a Fastener.WasherTypes value that picks the builder branch in Create and is saved as
    ''' the SUBTYPE user-data entry.
    ''' </summary>
    Private lngWasherType As Integer
    Private dblNominalSize As Double
    Private lngSizeType As Integer
    ''' <summary>
    ''' Filled from the public Pos/Rot fields by SetPositionInfo and zeroed again by
    ''' ResetPositionInfo, so its content depends on which of the two ran last.
    ''' </summary>
    Private tWasherPosition As Globals_Renamed.typShapeOrientation
    ''' <summary>
    ''' The washer shape that Create built or that GetWasherData loaded; Delete, SetWasherData and
    ''' the return value of Create all work on this reference, so it must be set before they run.
    ''' </summary>
    Private objWasher As Object
    ''' <summary>
    ''' Each branch of Create assigns this value; the compress-aware offset in Create and
    ''' SetAtTopPosition then read it, so it must be set before either of them runs.
    ''' </summary>
    Private dblPositionHeight As Double 'Z Height for translation vector
    Private blnPositionAtTop As Boolean 'Flag to indicate position of washer to enitre part
    Private strMaterialName As String   'material name for the washer, defaultt to SS
    ''' <summary>
    ''' Saved as 1 or 0 by SetWasherData and reloaded by GetWasherData; the halving of the offset
    ''' inside Create is decided by SecDlgCompressCheck, not by this flag.
    ''' </summary>
    Private isCompress As Boolean       'Flag to indicate compress status
#End Region

#Region "waser public Variables"

    ''' <summary>
    ''' Pose inputs that SetPositionInfo copies at the start of Create; GetWasherData overwrites
    ''' them from the stored shape's origin, direction and orientation.
    ''' </summary>
    Public PosX As Double
    Public PosY As Double
    Public PosZ As Double
    Public RotX As Double
    Public RotY As Double
    Public RotZ As Double
    Public RotAngle As Double
    ''' <summary>
    ''' Chooses the inch or metric standard table in Create and the UNIT entry written by
    ''' SetWasherData.
    ''' </summary>
    Public Metric As Boolean
#End Region

    ''' <summary>
    ''' Defaults give a plain, regular, 0.25 nominal washer in stainless steel, metric, not
    ''' compressed, and not raised to the top.
    ''' </summary>
    Public Sub New()
        lngWasherType = Fastener.WasherTypes.PLAIN
        dblNominalSize = 0.25
        lngSizeType = Fastener.WasherSizes.Regular
        dblPositionHeight = 0.0
        blnPositionAtTop = False
        strMaterialName = My.Resources.Resources.IDS_DG_CBO_MATERIAL_STAINLESS_STEEL
        Metric = True
        isCompress = False
    End Sub

#Region "waser public properties"
    '*****************************************************************
    '*  Material
    '*****************************************************************
    Public Property Material() As String
        Get
            Material = strMaterialName
        End Get
        Set(ByVal Value As String)
            strMaterialName = Value
        End Set
    End Property

    '*****************************************************************
    '*  NominalSize
    '*****************************************************************
    Public Property NominalSize() As Double
        Get
            NominalSize = dblNominalSize
        End Get
        Set(ByVal Value As Double)
            dblNominalSize = Value
        End Set
    End Property
    
    '*****************************************************************
    '*  WasherType
    '*****************************************************************
    Public Property WasherType() As Fastener.WasherTypes
        Get
            WasherType = lngWasherType
        End Get
        Set(ByVal Value As Fastener.WasherTypes)
            lngWasherType = Value
        End Set
    End Property

    '*****************************************************************
    '*  WasherSize
    '*****************************************************************
    Public Property WasherSize() As Fastener.WasherSizes
        Get
            WasherSize = lngSizeType
        End Get
        Set(ByVal Value As Fastener.WasherSizes)
            lngSizeType = Value
        End Set
    End Property

    '*****************************************************************
    '*  PositionAtTop - set/get positioning flag
    '*****************************************************************
    Public Property PositionAtTop() As Boolean
        Get
            PositionAtTop = blnPositionAtTop
        End Get
        Set(ByVal Value As Boolean)
            blnPositionAtTop = Value
        End Set
    End Property

    '*****************************************************************
    '*  Washer - set/get washer object
    '*****************************************************************
    Public Property Washer_Renamed() As Object
        Get
            Washer_Renamed = objWasher
        End Get
        Set(ByVal Value As Object)
            objWasher = Value
        End Set
    End Property
    ''' <summary>
    ''' Derived from the washer object type through GetClassID; Create passes it to SetBehavior so
    ''' that the shape is tied to this class.
    ''' </summary>
    Public ReadOnly Property ClassID() As String
        Get
            ClassID = GetClassID(Fastener.ObjectTypes.WASHER)
        End Get
    End Property

    ''' <summary>
    ''' Only reads and writes isCompress; nothing here changes geometry on its own.
    ''' </summary>
    Public Property CompressType() As Boolean
        Get
            CompressType = isCompress
        End Get
        Set(ByVal value As Boolean)
            isCompress = value
        End Set
    End Property
#End Region

#Region "Creation Functions"
    '*****************************************************************
    '*  Create - create washer object and set base variables
    '*****************************************************************
    Public Function Create(ByVal objParent As Object) As Object
        Dim objShapes As Object
        Dim objWasherShape As Object
        Dim utils As SceneUtils = New SceneUtils
        'washer standard setup
        Dim WasherStandards As FastenerStandards

        Dim dblD1 As Double
        Dim dblD2 As Double
        Dim dblH As Double
        Dim dblCurrD1 As Double
        Dim dblCurrD2 As Double
        Dim dblCurrH As Double
        Dim dblD3 As Double

        ' The standards object is set up with object kind, nominal size, unit system and relative
        ' size before any branch asks it for a dimension table.
        WasherStandards = New FastenerStandards
        
        'update standard class
        WasherStandards.FastenerObject = FastenerStandards.FastenerObjects.Washer
        WasherStandards.NominalSize = dblNominalSize
        If Not Metric Then
            WasherStandards.StandardType = FastenerStandards.StandardSystem.Inch
        Else
            WasherStandards.StandardType = FastenerStandards.StandardSystem.Metric
        End If

        ' lngSizeType is matched against Fastener.WasherSizes values; any other value leaves
        ' RelativeSize unset on the standards object.
        Select Case lngSizeType
            Case Fastener.WasherSizes.Narrow
                WasherStandards.RelativeSize = FastenerStandards.TypeNarrow
            Case Fastener.WasherSizes.Regular
                WasherStandards.RelativeSize = FastenerStandards.TypeNormal
            Case Fastener.WasherSizes.Wide
                WasherStandards.RelativeSize = FastenerStandards.TypeWide
        End Select

        ' Status text is shown before the shape is added, so it stays visible while the geometry
        ' is built.
        SetDisplayText(My.Resources.Resources.IDS_SB_CREATING_WASHER)

        'create washer(s) and position PartGroup object
        objPage = objParent.Application.ActivePage
        ' The pose is copied in just before the new shape is positioned and reset right after, so
        ' the stored pose applies only to SetPosition below.
        SetPositionInfo()
        objShapes = utils.GetShapeHistory(objParent)

        'add shape
        objWasherShape = objShapes.Shapes(DordaTra.EyeShapeTypes.eyeShapeProfile).Add

        objWasherShape.Name = My.Resources.Resources.IDS_SN_WASHER
        objWasher = objWasherShape

        DralaNor.Shapes.SetPosition(objWasherShape, tWasherPosition)
        ' After this reset, tWasherPosition is all zeros, and that zeroed pose is what every
        ' DralaNor.Washers builder in the branches below receives.
        ResetPositionInfo()

        'collect finsh type
        Dim composeFinish As Short = GetSurfaceFinishFromMaterialName(Material)

        ' Plain, chamfered, single coil and square first ask the standards object for a table,
        ' then read UIHelper.m_WasherData. Double coil, round taper and the teeth and crinkle
        ' types read GetDimension and convert from inches to page units. Lug, ringent and for-nut
        ' read UIHelper.m_WasherData directly. A type that matches no case leaves
        ' dblPositionHeight at its previous value.
        Select Case lngWasherType
            Case Fastener.WasherTypes.PLAIN
                WasherStandards.ObjectType = WasherStandards.Plain
                WasherStandards.SetDimensionsTable()
                ' The table set up above is followed by reads of d1, d2 and H from
                ' UIHelper.m_WasherData, and these raw values go to the builder unconverted.
                dblCurrD1 = UIHelper.m_WasherData.m_d1
                dblCurrD2 = UIHelper.m_WasherData.m_d2
                dblCurrH = UIHelper.m_WasherData.m_H
                dblD1 = dblCurrD1
                dblD2 = dblCurrD2
                dblH = dblCurrH
                ' Only the height passed for naming is divided by MM_PER_INCH; the builder gets
                ' dblH as read.
                DralaNor.Shapes.SetNamingConvention(objWasherShape, dblCurrH / MM_PER_INCH, dblNominalSize, My.Resources.Resources.IDS_SN_WASHER_PLAIN, Metric)
                DralaNor.Washers.CreatePlain(objWasherShape, dblD1, dblD2, dblH, tWasherPosition)
                DralaNor.Utils.SetSurfaceFinish(objWasherShape, composeFinish)
                dblPositionHeight = dblH

            Case Fastener.WasherTypes.CHAMFERED
                WasherStandards.ObjectType = WasherStandards.Chamfered
                WasherStandards.SetDimensionsTable()
                dblCurrD1 = UIHelper.m_WasherData.m_d1
                dblCurrD2 = UIHelper.m_WasherData.m_d2
                dblCurrH = UIHelper.m_WasherData.m_H
                dblD1 = dblCurrD1
                dblD2 = dblCurrD2
                dblH = dblCurrH
                DralaNor.Shapes.SetNamingConvention(objWasherShape, dblCurrH / MM_PER_INCH, dblNominalSize, My.Resources.Resources.IDS_SN_WASHER_CHAMFERED, Metric)
                DralaNor.Washers.CreateChamfered(objWasherShape, dblD1, dblD2, dblH, 30, tWasherPosition)
                DralaNor.Utils.SetSurfaceFinish(objWasherShape, composeFinish)
                dblPositionHeight = dblH

            Case Fastener.WasherTypes.SingleCoil
                WasherStandards.ObjectType = WasherStandards.SingleCoil
                WasherStandards.SetDimensionsTable()
                dblCurrD1 = UIHelper.m_WasherData.m_d1
                dblCurrD2 = UIHelper.m_WasherData.m_d2
                dblCurrH = UIHelper.m_WasherData.m_H

                ' The outer diameter is rebuilt from the stored section width: with d1 = 6.4 and
                ' d2 = 1.5, dblD2 becomes 1.5 * 2 + 6.4 = 9.4.
                dblH = dblCurrH
                dblD1 = dblCurrD1
                dblD2 = dblCurrD2 * 2 + dblD1
                DralaNor.Shapes.SetNamingConvention(objWasherShape, dblCurrH / MM_PER_INCH, dblNominalSize, My.Resources.Resources.IDS_SN_WASHER_SINGLE_COIL, Metric)
                DralaNor.Washers.CreateSingleCoil(objWasherShape, dblD1, dblD2, dblH, tWasherPosition)
                DralaNor.Utils.SetSurfaceFinish(objWasherShape, composeFinish)
                ' The position height is twice the stored H, so H = 1.6 gives an offset of 3.2.
                dblPositionHeight = dblH * 2

            Case Fastener.WasherTypes.DoubleCoil
                WasherStandards.ObjectType = WasherStandards.DoubleCoil
                WasherStandards.SetDimensionsTable()
                ' Index 2 gives the inner diameter, 1 the outer diameter, 3 the height and 4 the
                ' D3 value used for this type's offset; all four are converted to page units
                ' before building.
                dblD1 = WasherStandards.GetDimension(2)
                dblD2 = WasherStandards.GetDimension(1)
                dblH = WasherStandards.GetDimension(3)
                dblD3 = WasherStandards.GetDimension(4)

                Dim dblPageD1 As Double = InchesToPageUnits(dblD1)
                Dim dblPageD2 As Double = InchesToPageUnits(dblD2)
                Dim dblPageH As Double = InchesToPageUnits(dblH)
                Dim dblPageD3 As Double = InchesToPageUnits(dblD3)
                ' Naming receives dblD3 as returned by the standards object, while the builder and
                ' the offset use its page-unit conversion.
                DralaNor.Shapes.SetNamingConvention(objWasherShape, dblD3, dblNominalSize, My.Resources.Resources.IDS_SN_WASHER_DOUBLE_COIL, Metric)
                DralaNor.Washers.CreateDoubleCoil(objWasherShape, dblPageD1, dblPageD2, dblPageH, dblPageD3, tWasherPosition)
                DralaNor.Utils.SetSurfaceFinish(objWasherShape, composeFinish)
                dblPositionHeight = InchesToPageUnits(dblD3)
            Case Fastener.WasherTypes.RoundTaper
                WasherStandards.ObjectType = WasherStandards.RoundTaper
                WasherStandards.SetDimensionsTable()
                dblD1 = WasherStandards.GetDimension(2)
                dblD2 = WasherStandards.GetDimension(1)
                dblH = WasherStandards.GetDimension(3)

                Dim dblPageD1 As Double = InchesToPageUnits(dblD1)
                Dim dblPageD2 As Double = InchesToPageUnits(dblD2)
                Dim dblPageH As Double = InchesToPageUnits(dblH)
                ' As in the double-coil branch, naming gets the unconverted height and the shape
                ' gets page units.
                DralaNor.Shapes.SetNamingConvention(objWasherShape, dblH, dblNominalSize, My.Resources.Resources.IDS_SN_WASHER_ROUND_TAPER, Metric)
                DralaNor.Washers.CreateRoundTaper(objWasherShape, dblPageD1, dblPageD2, dblPageH, tWasherPosition)
                DralaNor.Utils.SetSurfaceFinish(objWasherShape, composeFinish)
                dblPositionHeight = InchesToPageUnits(dblH)
            Case Fastener.WasherTypes.ExternalTeeth
                WasherStandards.ObjectType = WasherStandards.ExternalTeeth
                WasherStandards.SetDimensionsTable()
                dblD1 = WasherStandards.GetDimension(2)
                dblD2 = WasherStandards.GetDimension(1)
                dblH = WasherStandards.GetDimension(3)

                Dim dblPageD1 As Double = InchesToPageUnits(dblD1)
                Dim dblPageD2 As Double = InchesToPageUnits(dblD2)
                Dim dblPageH As Double = InchesToPageUnits(dblH)
                DralaNor.Shapes.SetNamingConvention(objWasherShape, dblH, dblNominalSize, My.Resources.Resources.IDS_SN_WASHER_EXTERNAL_TEETH, Metric)
                DralaNor.Washers.CreateExternalTeeth(objWasherShape, dblPageD1, dblPageD2, dblPageH, tWasherPosition)
                DralaNor.Utils.SetSurfaceFinish(objWasherShape, composeFinish)
                dblPositionHeight = InchesToPageUnits(dblH)
            Case Fastener.WasherTypes.InternalTeeth
                WasherStandards.ObjectType = WasherStandards.InternalTeeth
                WasherStandards.SetDimensionsTable()
                dblD1 = WasherStandards.GetDimension(2)
                dblD2 = WasherStandards.GetDimension(1)
                dblH = WasherStandards.GetDimension(3)

                Dim dblPageD1 As Double = InchesToPageUnits(dblD1)
                Dim dblPageD2 As Double = InchesToPageUnits(dblD2)
                Dim dblPageH As Double = InchesToPageUnits(dblH)
                DralaNor.Shapes.SetNamingConvention(objWasherShape, dblH, dblNominalSize, My.Resources.Resources.IDS_SN_WASHER_INTERANL_TEETH, Metric)
                DralaNor.Washers.CreateInternalTeeth(objWasherShape, dblPageD1, dblPageD2, dblPageH, tWasherPosition)
                DralaNor.Utils.SetSurfaceFinish(objWasherShape, composeFinish)
                dblPositionHeight = InchesToPageUnits(dblH)
            Case Fastener.WasherTypes.CRINKLE2
                WasherStandards.ObjectType = WasherStandards.Crinkle
                WasherStandards.SetDimensionsTable()
                dblD1 = WasherStandards.GetDimension(2)
                dblD2 = WasherStandards.GetDimension(1)
                dblH = WasherStandards.GetDimension(3)

                Dim dblPageD1 As Double = InchesToPageUnits(dblD1)
                Dim dblPageD2 As Double = InchesToPageUnits(dblD2)
                Dim dblPageH As Double = InchesToPageUnits(dblH)
                DralaNor.Shapes.SetNamingConvention(objWasherShape, dblH, dblNominalSize, My.Resources.Resources.IDS_SN_WASHER_CRINKLE2, Metric)
                DralaNor.Washers.CreateCrinkle(objWasherShape, dblPageD1, dblPageD2, dblPageH, tWasherPosition)
                DralaNor.Utils.SetSurfaceFinish(objWasherShape, composeFinish)
                dblPositionHeight = InchesToPageUnits(dblH)

            Case Fastener.WasherTypes.SQUARE
                WasherStandards.ObjectType = WasherStandards.Square
                WasherStandards.SetDimensionsTable()
                dblCurrD1 = UIHelper.m_WasherData.m_d1
                dblCurrD2 = UIHelper.m_WasherData.m_d2
                dblCurrH = UIHelper.m_WasherData.m_H
                dblD1 = dblCurrD1
                dblD2 = dblCurrD2
                dblH = dblCurrH
                DralaNor.Shapes.SetNamingConvention(objWasherShape, dblCurrH / MM_PER_INCH, dblNominalSize, My.Resources.Resources.IDS_SN_WASHER_SQUARE, Metric)
                DralaNor.Washers.CreateSquare(objWasherShape, dblD1, dblD2, dblH, tWasherPosition)
                DralaNor.Utils.SetSurfaceFinish(objWasherShape, composeFinish)
                dblPositionHeight = dblH
            ' No standards lookup is made here; the values come from whatever
            ' UIHelper.m_WasherData currently holds, and the height is again divided by
            ' MM_PER_INCH only for naming.
            Case Fastener.WasherTypes.LUG
                dblD1 = UIHelper.m_WasherData.m_d1
                dblD2 = UIHelper.m_WasherData.m_d2
                dblH = UIHelper.m_WasherData.m_H
                DralaNor.Shapes.SetNamingConvention(objWasherShape, dblH / MM_PER_INCH, dblNominalSize, My.Resources.Resources.IDS_SN_WASHER_LUG, Metric)
                DralaNor.Washers.CreateLug(objWasherShape, dblD1, dblD2, dblH, tWasherPosition)
                DralaNor.Utils.SetSurfaceFinish(objWasherShape, composeFinish)
                dblPositionHeight = dblH

            Case Fastener.WasherTypes.RINGENT
                dblD1 = UIHelper.m_WasherData.m_d1
                dblD2 = UIHelper.m_WasherData.m_d2
                dblH = UIHelper.m_WasherData.m_H
                DralaNor.Shapes.SetNamingConvention(objWasherShape, dblH / MM_PER_INCH, dblNominalSize, My.Resources.Resources.IDS_SN_WASHER_RINGENT, Metric)
                DralaNor.Washers.CreateRingent(objWasherShape, dblD1, dblD2, dblH, tWasherPosition)
                DralaNor.Utils.SetSurfaceFinish(objWasherShape, composeFinish)
                dblPositionHeight = dblH

            Case Fastener.WasherTypes.FORNUT
                dblD1 = UIHelper.m_WasherData.m_d1
                dblD2 = UIHelper.m_WasherData.m_d2
                dblH = UIHelper.m_WasherData.m_H
                DralaNor.Shapes.SetNamingConvention(objWasherShape, dblH / MM_PER_INCH, dblNominalSize, My.Resources.Resources.IDS_SN_WASHER_FORNUT, Metric)
                DralaNor.Washers.CreateForNut(objWasherShape, dblD1, dblD2, dblH, tWasherPosition)
                DralaNor.Utils.SetSurfaceFinish(objWasherShape, composeFinish)
                dblPositionHeight = dblH
        End Select

        'move relative to the top
        If SecDlgWasherCheck Then
            Dim tPosInfo As Globals_Renamed.typShapeOrientation = DralaNor.Shapes.GetPositionFromShape(objWasherShape)

            ' The local Z axis is rotated about the shape's stored rotation axis by its rotation
            ' angle to get the direction the washer faces.
            m_VetNormale = New ICVector4d
            m_VetNormale.SetPosition(0, 0, 1)
            Dim vRotAxis As ICVector4d = New ICVector4d
            vRotAxis.SetPosition(tPosInfo.dblXRot, tPosInfo.dblYRot, tPosInfo.dblZRot)
            m_VetNormale.SetPosition(0, 0, 1)
            m_VetNormale.RotateAboutArbitraryAxis(vRotAxis, tPosInfo.dblRotAngle)

            Dim tPoint As ICVector4d = New ICVector4d
            tPoint.SetPosition(tPosInfo.dblXPos, tPosInfo.dblYPos, tPosInfo.dblZpos)
            ' In compress mode the fastener moves by half the height: a height of 4 gives a shift
            ' of 2 along the normal, otherwise 4.
            If SecDlgCompressCheck Then
                tPoint.MoveAlongVector(m_VetNormale, dblPositionHeight / 2)
            Else
                tPoint.MoveAlongVector(m_VetNormale, dblPositionHeight)
            End If
            tPosInfo.dblXPos = tPoint.X
            tPosInfo.dblYPos = tPoint.Y
            tPosInfo.dblZpos = tPoint.Z

            ' The move is applied to m_CurrentFastern, not to the washer shape.
            DralaNor.Shapes.SetPosition(m_CurrentFastern, tPosInfo)
        End If

        ' SetAtTopPosition needs the height from the branch above, and SetWasherData needs
        ' objWasher, which was assigned when the shape was added.
        SetAtTopPosition(objWasherShape)
        SetWasherData()

        DralaNor.Utils.SetBehavior(objWasherShape, ClassID)

        ' The standards object is released here; its table is no longer read after this point.
        WasherStandards = Nothing

        ' The return value is the same shape that is stored in objWasher.
        Create = objWasher
    End Function

    '*****************************************************************
    '*  SetAtTopPosition - move washer to top of part
    '*****************************************************************
    Private Sub SetAtTopPosition(ByVal objParent As Object)
        Dim tPartPosition As Globals_Renamed.typShapeOrientation

        ' The washer's own Z is raised by the stored height, so a Z of 10 with a height of 2
        ' becomes 12; the new pose is applied only when PositionAtTop is set.
        tPartPosition = Shapes.GetPositionFromShape(objParent)
        tPartPosition.dblZpos = tPartPosition.dblZpos + dblPositionHeight

        If blnPositionAtTop Then
            Shapes.SetPosition(objParent, tPartPosition)
        End If
    End Sub

    '*****************************************************************
    '*  SetPositionInfo - set struct location information
    '*****************************************************************
    Private Sub SetPositionInfo()
        ' Copies the public pose into the structure passed to Shapes.SetPosition; GetWasherData
        ' also calls this after loading the stored pose.
        tWasherPosition.dblXPos = PosX
        tWasherPosition.dblYPos = PosY
        tWasherPosition.dblZpos = PosZ
        tWasherPosition.dblXRot = RotX
        tWasherPosition.dblYRot = RotY
        tWasherPosition.dblZRot = RotZ
        tWasherPosition.dblRotAngle = RotAngle
    End Sub

    '*****************************************************************
    '*  ResetPositionInfo - set default variables
    '*****************************************************************
    Private Sub ResetPositionInfo()
        ' Zeroes every component, so a later builder call or position call sees a neutral pose.
        tWasherPosition.dblXPos = 0
        tWasherPosition.dblYPos = 0
        tWasherPosition.dblZpos = 0
        tWasherPosition.dblXRot = 0
        tWasherPosition.dblYRot = 0
        tWasherPosition.dblZRot = 0
        tWasherPosition.dblRotAngle = 0
    End Sub

    '*****************************************************************
    '*  Delete - delete washer object
    '*****************************************************************
    Public Sub Delete()
        Dim objHistory As Object
        Dim objParent As Object
        Dim utils As SceneUtils = New SceneUtils
        ' The parent is resolved from the washer itself, and the shape is removed from that
        ' parent's history; objWasher must already refer to a shape in a history.
        objParent = utils.GetShapeParent(objWasher)
        objHistory = utils.GetShapeHistory(objParent)

        objHistory.Shapes.Remove(objWasher)
    End Sub

    Public Sub DblClick(ByRef CShape As Object, ByRef X As Integer, ByRef Y As Integer)
        ' The global object count is raised for the length of the edit and lowered afterwards, and
        ' application and page are taken from the clicked shape before dispatching.
        IncrementGlobalObjectCount()

        objApp = CShape.Application
        objPage = CShape.Page

        Diameter = 0
        DispatchEditProcess(Fastener.EditTypes.EDIT_WASHER, CShape)

        DecrementGlobalObjectCount()
        ' The reference is dropped once the edit returns, so this instance no longer points at the
        ' edited shape.
        objWasher = Nothing

        CleanupObjects()
    End Sub

    '*****************************************************************
    '*  SetWasherData - 
    '*****************************************************************
    Private Sub SetWasherData()

        Dim objData As Object
        Dim sMaterial As String

        ' The first user-data component is reused if one exists, so repeated saves overwrite the
        ' same entries instead of adding new components.
        If objWasher.Components(DordaTra.EyeShapeComponentTypes.eyeCompUserData).Count = 0 Then
            objData = objWasher.Components(DordaTra.EyeShapeComponentTypes.eyeCompUserData).Add
        Else
            objData = objWasher.Components(DordaTra.EyeShapeComponentTypes.eyeCompUserData).Item(1)
        End If

        objData.Variable(UserData.WASHER, UserData.TYPE).Value = Fastener.ObjectTypes.WASHER
        objData.Variable(UserData.WASHER, UserData.SUBTYPE).Value = lngWasherType
        objData.Variable(UserData.WASHER, UserData.SIZE).Value = lngSizeType
        objData.Variable(UserData.WASHER, UserData.NOMINALSIZE).Value = dblNominalSize
        ' Spec name and material share one entry joined by a bar; GetWasherData splits at the
        ' first bar to recover both.
        objData.Variable(2, UserData.WASHERSPEC).Value = UIHelper.m_WasherData.m_SpecName & "|" & strMaterialName
        ' The compress flag is stored as the number 1 or 0.
        If isCompress Then
            objData.Variable(UserData.WASHER, UserData.COMPRESS).Value = 1
        Else
            objData.Variable(UserData.WASHER, UserData.COMPRESS).Value = 0
        End If
        

        Select Case Me.Metric
            Case False
                objData.Variable(UserData.WASHER, UserData.UNIT).Value = UnitSystems.USINCH
            Case True
                objData.Variable(UserData.WASHER, UserData.UNIT).Value = UnitSystems.METRIC
        End Select
        ' Thread info is built from the current UIHelper data: D = 8 and H = 1.6 give "M8x1.6".
        sMaterial = "M" & (UIHelper.m_WasherData.m_D) & "x" & (UIHelper.m_WasherData.m_H)

        objData.Variable(2, UserData.THREADINFO).Value = sMaterial
    End Sub

    Public Sub GetWasherData(ByVal objShape As Object)
        Dim iTypeID As Integer
        Dim objPos As Object
        Dim objData As Object

        ' Stays 0 when the shape has no user data, so nothing is loaded in that case.
        iTypeID = 0

        ' Only the first user-data component is read, matching the one that SetWasherData writes.
        If objShape.Components(DordaTra.EyeShapeComponentTypes.eyeCompUserData).Count <> 0 Then
            objData = objShape.Components(DordaTra.EyeShapeComponentTypes.eyeCompUserData).Item(1)


            iTypeID = objData.Variable(UserData.WASHER, UserData.TYPE).Value

            ' Any type id at or above Fastener.ObjectTypes.WASHER is accepted as a washer.
            If iTypeID >= Fastener.ObjectTypes.WASHER Then
                objWasher = objShape

                lngWasherType = objData.Variable(UserData.WASHER, UserData.SUBTYPE).Value
                lngSizeType = objData.Variable(UserData.WASHER, UserData.SIZE).Value
                dblNominalSize = objData.Variable(UserData.WASHER, UserData.NOMINALSIZE).Value
                ' The stored 1 or 0 is converted to Boolean under Option Strict Off, so 1 gives
                ' True and 0 gives False.
                isCompress = objData.Variable(UserData.WASHER, UserData.COMPRESS).Value

                Dim strSpecName As String
                Dim iPosoffset As Short
                strSpecName = objData.Variable(2, UserData.WASHERSPEC).Value
                ' The first bar splits the stored text: in "SPEC|Steel" the bar is at position 5,
                ' so the spec is the first 4 characters and the material is the last 10 - 5 = 5
                ' characters.
                iPosoffset = Trim(InStr(strSpecName, "|"))
                UIHelper.m_WasherData.m_SpecName = Trim(Left(strSpecName, iPosoffset - 1))
                strMaterialName = Trim(Right(strSpecName, Len(strSpecName) - iPosoffset))

                ' A unit value other than the two listed leaves Metric at its current value.
                Select Case objData.Variable(UserData.WASHER, UserData.UNIT).Value
                    Case UnitSystems.METRIC
                        Me.Metric = True
                    Case UnitSystems.USINCH
                        Me.Metric = False
                End Select

                ' The stored origin, direction components and orientation are loaded back into the
                ' public pose fields so that a rebuild reuses the same placement.
                objPos = objWasher.Components(DordaTra.EyeShapeComponentTypes.eyeCompPositionAndAnchor).Item(1)
                PosX = objPos.Variable(DordaTra.EyePositionAndAnchorComponentVariables.eyeVarOriginX).Value
                PosY = objPos.Variable(DordaTra.EyePositionAndAnchorComponentVariables.eyeVarOriginY).Value
                PosZ = objPos.Variable(DordaTra.EyePositionAndAnchorComponentVariables.eyeVarOriginZ).Value
                RotX = objPos.Variable(DordaTra.EyePositionAndAnchorComponentVariables.eyeVarDirectionI).Value
                RotY = objPos.Variable(DordaTra.EyePositionAndAnchorComponentVariables.eyeVarDirectionJ).Value
                RotZ = objPos.Variable(DordaTra.EyePositionAndAnchorComponentVariables.eyeVarDirectionK).Value
                RotAngle = objPos.Variable(DordaTra.EyePositionAndAnchorComponentVariables.eyeVarOrientation).Value

                ' Refreshes tWasherPosition from the fields just loaded.
                SetPositionInfo()

            End If
            ' Thread info is copied whenever user data exists, even when the type check above
            ' rejected the shape.
            UIHelper.m_CurFasterThreadSizeInfo = objData.Variable(2, UserData.THREADINFO).Value
        End If

    End Sub
#End Region

End Class
