Imports System.Runtime.InteropServices
Imports DordaTra
Imports DralaNor.Fastener


<ClassInterface(ClassInterfaceType.None), Guid("2255D127-9428-4a84-A965-17F1C56EBB7A"), ProgId("DralaNor.Nut")> _
Partial Public Class Nut
  Inherits ICAOCommon.IC2DProjectedThreads

  'Nut Properties
  Private dblNominalSize As Double
  Private dblThreadsPerInch As Double
  Private lngNutType As Integer
  Private lngNutSize As Integer
  ''' <summary>
  ''' SetPositionInfo fills this from the public position fields and ResetPositionInfo zeroes it;
  ''' the create calls use it.
  ''' </summary>
  Private tNutPosition As typShapeOrientation
  Private objNut As Object
  ''' <summary>
  ''' This is the nut thickness in page units, set by CreateInPart and used for the top offset.
  ''' </summary>
  Private dblPositionHeight As Double
  Private blnPositionAtTop As Boolean
  Private strMaterialName As String
  ''' <summary>
  ''' This value is saved in slot (1,6) and mapped to projection flags.
  ''' </summary>
  Private m_lDwgTransferFlags As Integer
  Private m_szThreadDesignation As String


  'Position variables
  Public PosX As Double
  Public PosY As Double
  Public PosZ As Double
  Public RotX As Double
  Public RotY As Double
  Public RotZ As Double
  Public RotAngle As Double

  'Metric variable
  Public Metric As Boolean

  'Inititalization
  Private Sub Class_Initialize_Renamed()

    'set defaults
    dblNominalSize = 1 / 4
    ' The defaults describe a normal 1/4-inch nut at 18 threads per inch. No shape is attached
    ' until CreateInPart or GetNutData sets objNut.
    dblThreadsPerInch = 18
    lngNutType = NutTypes.Standard
    lngNutSize = NutSizes.Standard
    dblPositionHeight = 0
    strMaterialName = My.Resources.IDS_DG_CBO_MATERIAL_STAINLESS_STEEL
    blnPositionAtTop = False
    Metric = True
    objNut = Nothing
    m_lDwgTransferFlags = 0

  End Sub

  Public Sub New()
    Class_Initialize_Renamed()
  End Sub

  'Term
  Private Sub Class_Terminate_Renamed()
    objNut = Nothing
  End Sub

  Public Property ThreadCallout() As String
    Get
      ' This is the same text the drawing projection reports as its callout and SetNutData saves.
      ThreadCallout = m_szThreadDesignation
    End Get
    Set(ByVal value As String)
      m_szThreadDesignation = value
    End Set
  End Property


  Public Property TransferToDrawingFlags() As Integer
    Get
      TransferToDrawingFlags = m_lDwgTransferFlags
    End Get
    Set(ByVal value As Integer)
      m_lDwgTransferFlags = value
    End Set
  End Property


  Public Property Material() As String
    Get
      Material = strMaterialName
    End Get
    Set(ByVal value As String)
      strMaterialName = value
    End Set
  End Property

  Public Property NominalSize() As Double
    Get
      NominalSize = dblNominalSize
    End Get
    Set(ByVal value As Double)
      dblNominalSize = value
    End Set
  End Property

  Public Property ThreadsPerInch() As Double
    Get
      ThreadsPerInch = dblThreadsPerInch
    End Get
    Set(ByVal value As Double)
      dblThreadsPerInch = value
    End Set
  End Property

  Public Property NutType() As NutTypes
    Get
      NutType = lngNutType
    End Get
    Set(ByVal value As NutTypes)
      lngNutType = value
    End Set
  End Property

  Public Property NutSize() As NutSizes
    Get
      NutSize = lngNutSize
    End Get
    Set(ByVal value As NutSizes)
      lngNutSize = value
    End Set
  End Property

  ''' <summary>
  ''' This is the shape this instance works on. CreateInPart and GetNutData set it, and Delete and
  ''' DblClick clear it.
  ''' </summary>
  Public Property ICNut() As Object
    Get
      ICNut = objNut
    End Get
    Set(ByVal value As Object)
      objNut = value
    End Set
  End Property

  Public Property PositionAtTop() As Boolean
    Get
      PositionAtTop = blnPositionAtTop
    End Get
    Set(ByVal value As Boolean)
      blnPositionAtTop = value
    End Set
  End Property

  Public ReadOnly Property ClassID() As String
    Get
      ClassID = DralaNor.Utils.GetClassID(FastenerObjects.cxiNut)
    End Get
  End Property

  Public ReadOnly Property ThreadHeight() As Double
    Get
      ' This is one thread pitch in inches, so 18 threads per inch gives about 0.0556. A zero
      ' count gives Infinity rather than an error, because this is Double division.
      ThreadHeight = 1 / dblThreadsPerInch
    End Get
  End Property


#Region "IC2DProjectedThreads Implementation"

  Public Overrides ReadOnly Property IC2DProjectedThreads_HoleInformationFlags() As Integer
    Get
      Return 0
    End Get
  End Property

  Public Overrides ReadOnly Property IC2DProjectedThreads_ProjectionFlags() As Integer
    Get
      ' Projections follow the transfer flags saved with the shape in slot (1,6).
      Return Globals_Renamed.MapProjectionFlags(m_lDwgTransferFlags)
    End Get
  End Property

  Public Overrides ReadOnly Property IC2DProjectedThreads_Callout() As String
    Get
      Return m_szThreadDesignation
    End Get
  End Property

#End Region

  'Set Nut Position
  Private Sub SetPositionInfo()
    tNutPosition.dblXPos = PosX
    tNutPosition.dblYPos = PosY
    tNutPosition.dblZpos = PosZ
    tNutPosition.dblXRot = RotX
    tNutPosition.dblYRot = RotY
    tNutPosition.dblZRot = RotZ
    tNutPosition.dblRotAngle = RotAngle
  End Sub


  'Reset Nut Position to zero
  Private Sub ResetPositionInfo()

    tNutPosition.dblXPos = 0
    tNutPosition.dblYPos = 0
    tNutPosition.dblZpos = 0
    tNutPosition.dblXRot = 0
    tNutPosition.dblYRot = 0
    tNutPosition.dblZRot = 0
    tNutPosition.dblRotAngle = 0

  End Sub


  'Create inside existing part
  Public Sub CreateInPart(ByVal pPart As Object, ByRef dNutHeight As Double, ByVal bUsePosition As Boolean)

    'Local variables
    Dim dblA, dblN, dblW, dblS, dblH As Double
    Dim NominalSize As Double
    Dim dblM As Double
    Dim dblT As Double
    Dim dblReallyH As Double
    Dim Aa, Ab, Ac, Ad, Rl As Double

    'Set position information
    If bUsePosition Then
      ' With bUsePosition False the geometry is built at the part origin. Create relies on this
      ' because the new part already holds the position.
      Call SetPositionInfo()
    Else
      Call ResetPositionInfo()
    End If

    'set application object
    objNut = pPart

    Dim objNutStd As New ICAOStandard.FastenerStandards

    'Determine whether nut to be created is metric or english
    objNutStd.FastenerObject = FastenerObjects.cxiNut

    ' The standard receives the nominal size in inches.
    objNutStd.NominalSize = dblNominalSize

    If Not Metric Then
      objNutStd.StandardType = ICAOStandard.FastenerStandards.StandardSystem.cxiInchType
    Else
      objNutStd.StandardType = ICAOStandard.FastenerStandards.StandardSystem.cxiMetricType
    End If

    Dim InsideDia, NutHeight, NutThick, WasherHeight As Double
    Dim H2 As Double
    Dim Additional As Double
    Dim TypeOfNut As Short
    TypeOfNut = lngNutType

    ' Thin, normal and thick map to relative sizes 1, 2 and 3. Any other size leaves RelativeSize
    ' unset here.
    Select Case lngNutSize
      Case NutSizes.Standard
        objNutStd.RelativeSize = 2
      Case NutSizes.Jam
        objNutStd.RelativeSize = 1
      Case NutSizes.Heavy
        objNutStd.RelativeSize = 3
    End Select

    'Get system units for arguments
    NominalSize = dblNominalSize               'Always in inches
    ' Only this copy is converted for geometry; dblNominalSize stays in inches for naming and for
    ' the saved data.
    NominalSize = InchesToPageUnits(NominalSize)

    'To create shapes a page object is required
    'set global application and shape object occurrence
    objPage = pPart.Page

    'Set display in statusbar
    SetDisplayText(My.Resources.IDS_SB_CREATING_NUT)

    'To set material of the Nut, used in creating the hole around the Nut to cut the part.
    Dim m_szSurfaceFinish As Short   'the numeric equivalent for a material which actually represets a part of the hole
    'for cutting the material.
    m_szSurfaceFinish = GetSurfaceFinishFromMaterialName(Material)

    'Create the shape using global functions (standard nut general call)
    Select Case lngNutType

      Case NutTypes.Standard  'Regular Nut CUSTOMIZED

        objNutStd.ObjectType = NutObjects.Standard
        objNutStd.SetDimensionsTable()

        InsideDia = objNutStd.GetDimension(1)
        NutHeight = objNutStd.GetDimension(2)

        ' m_NutData overrides the table values just read. Its values reach the geometry without
        ' InchesToPageUnits, and the naming call divides the height by 25.4, the millimetres per
        ' inch.
        InsideDia = m_NutData.m_DiaOfNut
        NutHeight = m_NutData.m_Height
        NutThick = NutHeight
        'Set the standard naming convention of shape
        SetNamingConvention(pPart, NutHeight / 25.4, dblNominalSize, My.Resources.IDS_SN_NUT_STANDARD, Metric)

        'Create default nut shape
        Nuts.CreateStandard(pPart, InsideDia, NutHeight, NominalSize, dblThreadsPerInch, tNutPosition, m_szSurfaceFinish)

      Case NutTypes.WasherFace  'Nut with washer face CUSTOMIZED

        objNutStd.ObjectType = NutObjects.WasherFace
        objNutStd.SetDimensionsTable()

        InsideDia = objNutStd.GetDimension(1)
        NutHeight = objNutStd.GetDimension(2)
        ' Table values arrive in inches and are converted to page units before any size is derived
        ' from them.
        InsideDia = InchesToPageUnits(InsideDia)
        NutHeight = InchesToPageUnits(NutHeight)

        ' The washer face is one eighth of the body height, so height 8 gives washer 1 and
        ' thickness 9.
        WasherHeight = NutHeight * 0.125
        NutThick = NutHeight + WasherHeight

        'Set the standard naming convention of shape
        SetNamingConvention(pPart, NutHeight, dblNominalSize, My.Resources.IDS_SN_NUT_WASHER_FACE, Metric)

        'Create nut with washer face shape
        Nuts.CreateWasherFace(pPart, InsideDia, NutHeight, NominalSize, dblThreadsPerInch, WasherHeight, tNutPosition, m_szSurfaceFinish)

      Case NutTypes.cxiDeepWasherFaceNut  'Nut with deep washer face

        objNutStd.ObjectType = ConnectorShapes.cxiDeepWasherFaceNut
        objNutStd.SetDimensionsTable()

        InsideDia = objNutStd.GetDimension(1)
        NutHeight = objNutStd.GetDimension(2)
        InsideDia = InchesToPageUnits(InsideDia)
        NutHeight = InchesToPageUnits(NutHeight)

        ' The deep washer face is 3/16 of the body height, so height 8 gives 1.5 and thickness
        ' 9.5.
        WasherHeight = NutHeight * 0.1875
        NutThick = NutHeight + WasherHeight

        'Set the standard naming convention of shape
        SetNamingConvention(pPart, NutHeight, dblNominalSize, My.Resources.IDS_SN_NUT_INSERT_LOCKING, Metric)

        'Create nut with deep washer face shape
        Nuts.CreateInsertLocking(pPart, InsideDia, NutHeight, NominalSize, dblThreadsPerInch, WasherHeight, tNutPosition, m_szSurfaceFinish)

      Case NutTypes.SelfLocking ' Self locking nut

        objNutStd.ObjectType = NutObjects.SelfLocking
        objNutStd.SetDimensionsTable()

        InsideDia = objNutStd.GetDimension(1)
        NutHeight = objNutStd.GetDimension(2)
        InsideDia = InchesToPageUnits(InsideDia)
        NutHeight = InchesToPageUnits(NutHeight)

        ' The locking part is one eighth of the body height and Additional is three quarters of
        ' that. Height 8 gives H2 1, Additional 0.75 and thickness 9.
        H2 = NutHeight * 0.125
        Additional = H2 * 0.75
        NutThick = NutHeight + H2

        'Set the standard naming convention of shape
        SetNamingConvention(pPart, NutHeight, dblNominalSize, My.Resources.IDS_SN_NUT_SELF_LOCKING, Metric)

        'Create self locking nut shape
        Nuts.CreateSelfLocking(pPart, InsideDia, NutHeight, NominalSize, dblThreadsPerInch, H2, Additional, tNutPosition, m_szSurfaceFinish)

      Case NutTypes.Square  'Square nut CUSTOMIZED

        objNutStd.ObjectType = NutObjects.Square

        objNutStd.SetDimensionsTable()
        InsideDia = m_NutData.m_DiaOfNut
        NutHeight = m_NutData.m_Height
        NutThick = NutHeight

        'Set the standard naming convention of shape
        SetNamingConvention(pPart, NutHeight, dblNominalSize, My.Resources.IDS_SN_NUT_SQUARE, Metric)
        'Create square nut shape
        Nuts.CreateSquare(pPart, InsideDia, NutHeight, NominalSize, dblThreadsPerInch, tNutPosition, m_szSurfaceFinish)

      Case NutTypes.SlottedCastle 'Slotted Castle nut CUSTOMIZED

        objNutStd.ObjectType = NutObjects.SlottedCastle
        objNutStd.SetDimensionsTable()

        InsideDia = m_NutData.m_DiaOfNut
        Additional = m_NutData.m_A
        NutHeight = m_NutData.m_Height
        dblM = m_NutData.m_N
        NutThick = NutHeight

        'Set the standard naming convention of shape
        SetNamingConvention(pPart, NutHeight / 25.4, dblNominalSize, My.Resources.IDS_SN_NUT_SLOTTED_CASTLE, Metric)
        'Creates slotted castle nut type
        Nuts.CreateSlottedCastle(pPart, InsideDia, NutHeight, NominalSize, dblThreadsPerInch, dblM, Additional, tNutPosition, m_szSurfaceFinish)

      Case NutTypes.Dome 'Dome nut CUSTOMIZED

        objNutStd.ObjectType = NutObjects.Dome
        Dim dblD3 As Double
        objNutStd.SetDimensionsTable()

        InsideDia = m_NutData.m_DiaOfNut
        dblW = m_NutData.m_W
        NutHeight = m_NutData.m_Height
        ' CreateDome gets m_S plus m_N as S, while m_N alone is the thickness used for naming, the
        ' top offset and the returned height.
        dblS = m_NutData.m_S + m_NutData.m_N
        dblD3 = m_NutData.m_N
        NutThick = dblD3

        'Set the standard naming convention of shape
        SetNamingConvention(pPart, dblD3 / 25.4, dblNominalSize, My.Resources.IDS_SN_NUT_DOME, Metric)

        'create the shape
        Nuts.CreateDome(pPart, InsideDia, dblD3, NutHeight, NominalSize, dblThreadsPerInch, dblW, dblS, tNutPosition, m_szSurfaceFinish)

      Case NutTypes.Wing 'Wing nut  'CUSTOMIZED


        objNutStd.ObjectType = NutObjects.Wing
        objNutStd.SetDimensionsTable()

        'Get system units for arguments
        dblA = objNutStd.GetDimension(9)
        ' Wing nut dimensions come from table slots 9 to 14, all in inches and converted below.
        ' dblReallyH becomes the thickness.
        NutHeight = objNutStd.GetDimension(10)
        dblN = objNutStd.GetDimension(11)
        dblW = objNutStd.GetDimension(12)
        dblT = objNutStd.GetDimension(13)
        dblReallyH = objNutStd.GetDimension(14)

        'Convert to page units
        dblA = InchesToPageUnits(dblA)
        NutHeight = InchesToPageUnits(NutHeight)
        dblN = InchesToPageUnits(dblN)
        dblW = InchesToPageUnits(dblW)
        dblT = InchesToPageUnits(dblT)
        dblReallyH = InchesToPageUnits(dblReallyH)

        'set position height value
        NutThick = dblReallyH

        'Set the standard naming convention of shape
        SetNamingConvention(pPart, NutHeight, dblNominalSize, My.Resources.IDS_SN_NUT_WING, Metric)
        'Create wing nut shape
        Nuts.CreateWing(pPart, dblA, NutHeight, dblN, dblW, dblT, dblReallyH, NominalSize, dblThreadsPerInch, tNutPosition, m_szSurfaceFinish)

      Case NutTypes.NoFillet 'Nofillet nut  CUSTOMIZED

        objNutStd.ObjectType = NutObjects.NoFillet

        InsideDia = m_NutData.m_DiaOfNut
        NutHeight = m_NutData.m_Height
        NutThick = NutHeight

        'Set the standard naming convention of shape
        SetNamingConvention(pPart, NutHeight / 25.4, dblNominalSize, My.Resources.IDS_SN_NUT_NOFILLET, Metric)
        'Create nut with no fillet
        Nuts.CreateNoFillet(pPart, InsideDia, NutHeight, NominalSize, dblThreadsPerInch, tNutPosition, m_szSurfaceFinish)

      Case NutTypes.Flange 'Flange nut  CUSTOMIZED

        objNutStd.ObjectType = NutObjects.Flange

        InsideDia = m_NutData.m_DiaOfNut
        NutHeight = m_NutData.m_Height
        dblA = m_NutData.m_A
        dblN = m_NutData.m_N
        NutThick = NutHeight

        'Set the standard naming convention of shape
        SetNamingConvention(pPart, NutHeight / 25.4, dblNominalSize, My.Resources.IDS_SN_NUT_FLANGE, Metric)
        'Create nut with flange
        Nuts.CreateFlange(pPart, InsideDia, NutHeight, dblA, dblN, NominalSize, dblThreadsPerInch, tNutPosition, m_szSurfaceFinish)

      Case NutTypes.Quad 'Quad nut  CUSTOMIZED

        objNutStd.ObjectType = NutObjects.Quad

        InsideDia = m_NutData.m_DiaOfNut
        NutHeight = m_NutData.m_Height
        ' The thickness is m_A, and L is the amount by which it exceeds the body height. For
        ' example, m_A 12 and height 8 give L 4.
        NutThick = m_NutData.m_A

        'Set the standard naming convention of shape
        SetNamingConvention(pPart, NutHeight / 25.4, dblNominalSize, My.Resources.IDS_SN_NUT_QUAD, Metric)
        'Create quad nut
        Dim L As Double = NutThick - NutHeight
        Nuts.CreateQuad(pPart, InsideDia, NutHeight, NominalSize, dblThreadsPerInch, L, tNutPosition, m_szSurfaceFinish)

      Case NutTypes.QuadAndFlange 'Quad and flange nut  CUSTOMIZED

        objNutStd.ObjectType = NutObjects.QuadAndFlange

        InsideDia = m_NutData.m_DiaOfNut
        NutHeight = m_NutData.m_Height  'A value in nut height
        dblA = m_NutData.m_A
        dblN = m_NutData.m_N
        ' The thickness is m_W here, and L is m_W minus the height in the same way.
        NutThick = m_NutData.m_W
        Dim L As Double
        L = NutThick - NutHeight

        'Set the standard naming convention of shape
        SetNamingConvention(pPart, NutHeight / 25.4, dblNominalSize, My.Resources.IDS_SN_NUT_QUADANDFLANGE, Metric)
        'Create nut with flange
        Nuts.CreateQuadAndFlange(pPart, InsideDia, NutHeight, dblA, dblN, NominalSize, dblThreadsPerInch, L, tNutPosition, m_szSurfaceFinish)

      Case NutTypes.InsertRoundA 'Insert nut type A  CUSTOMIZED

        objNutStd.ObjectType = NutObjects.InsertRoundA

        InsideDia = m_NutData.m_DiaOfNut
        NutHeight = m_NutData.m_Height
        dblA = m_NutData.m_A
        dblN = m_NutData.m_N
        dblW = m_NutData.m_W

        'Set the standard naming convention of shape
        SetNamingConvention(pPart, NutHeight / 25.4, dblNominalSize, My.Resources.IDS_SN_NUT_INSERTROUNDA, Metric)
        ' All round variants share CreateStandardRound and differ only by TypeOfNut and the
        ' m_NutData values.
        Nuts.CreateStandardRound(pPart, InsideDia, NutHeight, dblA, dblN, dblW, NominalSize, dblThreadsPerInch, tNutPosition, TypeOfNut, m_szSurfaceFinish)

      Case NutTypes.InsertRoundB 'Insert nut type B   CUSTOMIZED

        objNutStd.ObjectType = NutObjects.InsertRoundB

        InsideDia = m_NutData.m_DiaOfNut
        NutHeight = m_NutData.m_Height
        dblA = m_NutData.m_A
        dblN = m_NutData.m_N
        dblW = m_NutData.m_W

        'Set the standard naming convention of shape
        SetNamingConvention(pPart, NutHeight / 25.4, dblNominalSize, My.Resources.IDS_SN_NUT_INSERTROUNDB, Metric)
        Nuts.CreateStandardRound(pPart, InsideDia, NutHeight, dblA, dblN, dblW, NominalSize, dblThreadsPerInch, tNutPosition, TypeOfNut, m_szSurfaceFinish)

      Case NutTypes.SmallRound 'Small round headed nut  CUSTOMIZED

        objNutStd.ObjectType = NutObjects.SmallRound

        InsideDia = m_NutData.m_DiaOfNut
        NutHeight = m_NutData.m_Height
        dblA = m_NutData.m_A
        dblN = m_NutData.m_N
        dblW = m_NutData.m_W

        'Set the standard naming convention of shape
        SetNamingConvention(pPart, NutHeight / 25.4, dblNominalSize, My.Resources.IDS_SN_NUT_SMALLROUND, Metric)
        Nuts.CreateStandardRound(pPart, InsideDia, NutHeight, dblA, dblN, dblW, NominalSize, dblThreadsPerInch, tNutPosition, TypeOfNut, m_szSurfaceFinish)

      Case NutTypes.Round 'Round headed nut  CUSTOMIZED

        objNutStd.ObjectType = NutObjects.Round

        InsideDia = m_NutData.m_DiaOfNut
        NutHeight = m_NutData.m_Height
        dblA = m_NutData.m_A
        dblN = m_NutData.m_N
        dblW = m_NutData.m_W

        'Set the standard naming convention of shape
        SetNamingConvention(pPart, NutHeight / 25.4, dblNominalSize, My.Resources.IDS_SN_NUT_ROUND, Metric)
        Nuts.CreateStandardRound(pPart, InsideDia, NutHeight, dblA, dblN, dblW, NominalSize, dblThreadsPerInch, tNutPosition, TypeOfNut, m_szSurfaceFinish)

      Case NutTypes.DrilledHoleInOneFaceA 'A nut with a drilled hole on top or bottom face, one thread  CUSTOMIZED

        objNutStd.ObjectType = NutObjects.DrilledHoleInOneFaceA

        InsideDia = m_NutData.m_DiaOfNut
        NutHeight = m_NutData.m_Height
        dblA = m_NutData.m_A
        dblN = m_NutData.m_N
        dblW = m_NutData.m_W


        'Set the standard naming convention of shape
        SetNamingConvention(pPart, NutHeight / 25.4, dblNominalSize, My.Resources.IDS_SN_NUT_DRILLEDHOLEINONEFACEA, Metric)
        Nuts.CreateStandardRound(pPart, InsideDia, NutHeight, dblA, dblN, dblW, NominalSize, dblThreadsPerInch, tNutPosition, TypeOfNut, m_szSurfaceFinish)

      Case NutTypes.DrilledHoleInOneFaceB 'A nut with a drilled hole on top or bottom face, multiple threads  CUSTOMIZED

        objNutStd.ObjectType = NutObjects.DrilledHoleInOneFaceB

        InsideDia = m_NutData.m_DiaOfNut
        NutHeight = m_NutData.m_Height
        dblA = m_NutData.m_A
        dblN = m_NutData.m_N
        dblW = m_NutData.m_W

        'Set the standard naming convention of shape
        SetNamingConvention(pPart, NutHeight / 25.4, dblNominalSize, My.Resources.IDS_SN_NUT_DRILLEDHOLEINONEFACEB, Metric)
        Nuts.CreateStandardRound(pPart, InsideDia, NutHeight, dblA, dblN, dblW, NominalSize, dblThreadsPerInch, tNutPosition, TypeOfNut, m_szSurfaceFinish)

      Case NutTypes.PinHoleInSide 'A nut with a pin hole on inside face,  CUSTOMIZED

        objNutStd.ObjectType = NutObjects.PinHoleInSide

        InsideDia = m_NutData.m_DiaOfNut
        NutHeight = m_NutData.m_Height
        dblA = m_NutData.m_A
        dblN = m_NutData.m_N
        dblW = m_NutData.m_W

        'Set the standard naming convention of shape
        SetNamingConvention(pPart, NutHeight / 25.4, dblNominalSize, My.Resources.IDS_SN_NUT_PINHOLEINSIDE, Metric)
        Nuts.CreateStandardRound(pPart, InsideDia, NutHeight, dblA, dblN, dblW, NominalSize, dblThreadsPerInch, tNutPosition, TypeOfNut, m_szSurfaceFinish)

      Case NutTypes.SlottedRoundA ' Slotted round headed nut (type A)  CUSTOMIZED

        objNutStd.ObjectType = NutObjects.SlottedRoundA

        InsideDia = m_NutData.m_DiaOfNut
        NutHeight = m_NutData.m_Height
        dblA = m_NutData.m_A
        dblN = m_NutData.m_N
        dblW = m_NutData.m_W

        'Set the standard naming convention of shape
        SetNamingConvention(pPart, NutHeight / 25.4, dblNominalSize, My.Resources.IDS_SN_NUT_SLOTTEDROUNDA, Metric)
        Nuts.CreateStandardRound(pPart, InsideDia, NutHeight, dblA, dblN, dblW, NominalSize, dblThreadsPerInch, tNutPosition, TypeOfNut, m_szSurfaceFinish)

      Case NutTypes.SlottedRoundB ' Slotted round headed nut (type B)  CUSTOMIZED

        objNutStd.ObjectType = NutObjects.SlottedRoundB

        InsideDia = m_NutData.m_DiaOfNut
        NutHeight = m_NutData.m_Height
        dblA = m_NutData.m_A
        dblN = m_NutData.m_N
        dblW = m_NutData.m_W

        'Set the standard naming convention of shape
        SetNamingConvention(pPart, NutHeight / 25.4, dblNominalSize, My.Resources.IDS_SN_NUT_SLOTTEDROUNDB, Metric)
        Nuts.CreateStandardRound(pPart, InsideDia, NutHeight, dblA, dblN, dblW, NominalSize, dblThreadsPerInch, tNutPosition, TypeOfNut, m_szSurfaceFinish)

      Case NutTypes.Knurlled ' Knurlled Nut

        objNutStd.ObjectType = NutObjects.SlottedRoundB

        InsideDia = m_NutData.m_DiaOfNut
        NutHeight = m_NutData.m_Height
        dblA = m_NutData.m_A
        dblN = m_NutData.m_N
        dblW = m_NutData.m_W
        dblH = m_NutData.m_H
        dblS = m_NutData.m_S

        'Set the standard naming convention of shape
        SetNamingConvention(pPart, NutHeight / 25.4, dblNominalSize, My.Resources.IDS_SN_KNURLLED_NUT, Metric)
        Nuts.CreateKnurlled(pPart, InsideDia, NutHeight, dblA, dblN, dblW, dblH, dblS, NominalSize, dblThreadsPerInch, tNutPosition, TypeOfNut, m_szSurfaceFinish)


      Case NutTypes.Wings ' Wings Nut

        objNutStd.ObjectType = NutObjects.Wings

        Aa = m_NutData.m_A
        Ab = m_NutData.m_N
        Ac = m_NutData.m_W
        InsideDia = m_NutData.m_DiaOfNut
        NutHeight = m_NutData.m_Height
        dblH = m_NutData.m_H
        dblS = m_NutData.m_S

        NutThick = NutHeight
        'Set the standard naming convention of shape
        SetNamingConvention(pPart, Ab / 25.4, dblNominalSize, My.Resources.IDS_SN_WINGS_NUT, Metric)

        ' Rl steps with the nominal size in millimetres: under 5 gives 1, under 10 gives 2, under 16 gives 3, and
        ' anything else gives 4. For example, size 8 with InsideDia 20 gives Rl 2 and Ad 18.
        If dblNominalSize * 25.4 < 5 Then
          Rl = 1
        ElseIf dblNominalSize * 25.4 < 10 Then
          Rl = 2
        ElseIf dblNominalSize * 25.4 < 16 Then
          Rl = 3
        Else
          Rl = 4
        End If

        Ad = InsideDia - Rl  'Rl is the extra for length of wing L

        Nuts.CreateWings(pPart, Aa, Ab, Ac, Ad, InsideDia, NutHeight, NominalSize, dblThreadsPerInch, dblH, dblS, tNutPosition, m_szSurfaceFinish)

      Case NutTypes.Lifting 'Lifting Nut

        objNutStd.ObjectType = NutObjects.Lifting

        InsideDia = m_NutData.m_DiaOfNut
        NutHeight = m_NutData.m_Height
        Aa = m_NutData.m_A
        Ab = m_NutData.m_N
        Ac = m_NutData.m_W
        dblH = m_NutData.m_H
        dblS = m_NutData.m_S

        'Set the standard naming convention of shape
        SetNamingConvention(pPart, NutHeight / 25.4, dblNominalSize, My.Resources.IDS_SN_LIFTING_NUT, Metric)
        ' The lifting nut is built by two calls that take identical arguments.
        Nuts.CreateLifting1(pPart, InsideDia, NutHeight, NominalSize, Aa, Ab, Ac, dblH, dblS, dblThreadsPerInch, tNutPosition, m_szSurfaceFinish)
        Nuts.CreateLifting2(pPart, InsideDia, NutHeight, NominalSize, Aa, Ab, Ac, dblH, dblS, dblThreadsPerInch, tNutPosition, m_szSurfaceFinish)

      Case NutTypes.Tight 'Tight Nut

        objNutStd.ObjectType = NutObjects.Tight

        InsideDia = m_NutData.m_DiaOfNut
        NutHeight = m_NutData.m_Height
        Aa = m_NutData.m_A
        Ab = m_NutData.m_N

        'Set the standard naming convention of shape
        SetNamingConvention(pPart, NutHeight / 25.4, dblNominalSize, My.Resources.IDS_SN_TIGHT_NUT, Metric)
        Nuts.CreateTight(pPart, InsideDia, NutHeight, NominalSize, Aa, Ab, dblThreadsPerInch, tNutPosition, m_szSurfaceFinish)

      Case NutTypes.SquareWeld  ' SquareWeld Nut

        objNutStd.ObjectType = NutObjects.SquareWeld

        InsideDia = m_NutData.m_DiaOfNut
        NutHeight = m_NutData.m_Height
        Aa = m_NutData.m_A
        Ab = m_NutData.m_N

        'Set the standard naming convention of shape
        SetNamingConvention(pPart, NutHeight / 25.4, dblNominalSize, My.Resources.IDS_SN_SQUAREWELD_NUT, Metric)
        Nuts.CreateSquareWeld(pPart, InsideDia, NutHeight, NominalSize, Aa, Ab, dblThreadsPerInch, tNutPosition, m_szSurfaceFinish)

      Case NutTypes.HexWeld ' HexWeld Nut

        objNutStd.ObjectType = NutObjects.HexWeld

        InsideDia = m_NutData.m_DiaOfNut
        NutHeight = m_NutData.m_Height
        Aa = m_NutData.m_A
        Ab = m_NutData.m_N
        Ac = m_NutData.m_W
        dblH = m_NutData.m_H

        'Set the standard naming convention of shape
        SetNamingConvention(pPart, NutHeight / 25.4, dblNominalSize, My.Resources.IDS_SN_HEXWELD_NUT, Metric)
        Nuts.CreateHexWeld(pPart, InsideDia, NutHeight, NominalSize, Aa, Ab, Ac, dblH, dblThreadsPerInch, tNutPosition, m_szSurfaceFinish)

      Case NutTypes.FlatHeadRiveted ' FlatHeadRiveted Nut

        objNutStd.ObjectType = NutObjects.FlatHeadRiveted

        InsideDia = m_NutData.m_DiaOfNut
        NutHeight = m_NutData.m_Height
        Aa = m_NutData.m_A
        Ab = m_NutData.m_N
        Ac = m_NutData.m_W
        dblH = m_NutData.m_H
        dblS = m_NutData.m_S

        'Set the standard naming convention of shape
        SetNamingConvention(pPart, NutHeight / 25.4, dblNominalSize, My.Resources.IDS_SN_FLATHEADRIVETED_NUT, Metric)
        Nuts.CreateFlatHeadRiveted(pPart, InsideDia, NutHeight, NominalSize, Aa, Ab, Ac, dblH, dblS, dblThreadsPerInch, tNutPosition, m_szSurfaceFinish)

      Case NutTypes.CountersunkHeadRiveted  'CountersunkHeadRiveted Nut

        objNutStd.ObjectType = NutObjects.CountersunkHeadRiveted

        InsideDia = m_NutData.m_DiaOfNut
        NutHeight = m_NutData.m_Height
        Aa = m_NutData.m_A
        Ab = m_NutData.m_N
        Ac = m_NutData.m_W
        dblH = m_NutData.m_H
        dblS = m_NutData.m_S

        'Set the standard naming convention of shape
        SetNamingConvention(pPart, NutHeight / 25.4, dblNominalSize, My.Resources.IDS_SN_COUNTERSUNKHEADRIVETED_NUT, Metric)
        Nuts.CreateCountersunkHeadRiveted(pPart, InsideDia, NutHeight, NominalSize, Aa, Ab, Ac, dblH, dblS, dblThreadsPerInch, tNutPosition, m_szSurfaceFinish)

      Case NutTypes.SmallCountersunkHeadRiveted 'SmallCountersunkHeadRiveted Nut

        objNutStd.ObjectType = NutObjects.SmallCountersunkHeadRiveted

        InsideDia = m_NutData.m_DiaOfNut
        NutHeight = m_NutData.m_Height
        Aa = m_NutData.m_A
        Ab = m_NutData.m_N
        Ac = m_NutData.m_W
        dblH = m_NutData.m_H
        dblS = m_NutData.m_S

        'Set the standard naming convention of shape
        SetNamingConvention(pPart, NutHeight / 25.4, dblNominalSize, My.Resources.IDS_SN_SMALLCOUNTERSUNKHEADRIVETED_NUT, Metric)
        Nuts.CreateSmallCountersunkHeadRiveted(pPart, InsideDia, NutHeight, NominalSize, Aa, Ab, Ac, dblH, dblS, dblThreadsPerInch, tNutPosition, m_szSurfaceFinish)

      Case NutTypes.SmallCountersunkHeadRiveted120Degree 'SmallCountersunkHeadRiveted Nut 120 degree
        objNutStd.ObjectType = NutObjects.SmallCountersunkHeadRiveted120Degree

        InsideDia = m_NutData.m_DiaOfNut
        NutHeight = m_NutData.m_Height
        Aa = m_NutData.m_A
        Ab = m_NutData.m_N
        Ac = m_NutData.m_W
        dblH = m_NutData.m_H
        dblS = m_NutData.m_S

        'Set the standard naming convention of shape
        SetNamingConvention(pPart, NutHeight / 25.4, dblNominalSize, My.Resources.IDS_SN_SMALLCOUNTERSUNKHEADRIVETED120DEGREE_NUT, Metric)
        Nuts.CreateSmallCountersunkHeadRiveted120Degree(pPart, InsideDia, NutHeight, NominalSize, Aa, Ab, Ac, dblH, dblS, dblThreadsPerInch, tNutPosition, m_szSurfaceFinish)

      Case NutTypes.FlatHeadHexagonRiveted 'FlatHeadHexagonRiveted Nut

        objNutStd.ObjectType = NutObjects.FlatHeadHexagonRiveted

        InsideDia = m_NutData.m_DiaOfNut
        NutHeight = m_NutData.m_Height
        Aa = m_NutData.m_A
        Ab = m_NutData.m_N
        Ac = m_NutData.m_W
        dblH = m_NutData.m_H
        dblS = m_NutData.m_S

        'Set the standard naming convention of shape
        SetNamingConvention(pPart, NutHeight / 25.4, dblNominalSize, My.Resources.IDS_SN_FLATHEADHEXAGONRIVETED_NUT, Metric)
        Nuts.CreateFlatHeadHexagonRiveted(pPart, InsideDia, NutHeight, NominalSize, Aa, Ab, Ac, dblH, dblS, dblThreadsPerInch, tNutPosition, m_szSurfaceFinish)

    End Select

    ' This must be set before SetAtTopPosition, which reads it. In the table-driven cases it
    ' includes the washer or locking part on top of the body height.
    dblPositionHeight = NutThick

    'Set position of nut to top if requested
    SetAtTopPosition(pPart)

    'Set the external data
    SetNutData()

    'Set the nut behavior
    SetBehavior(pPart, ClassID)
    ' The returned thickness is the same value used for the top offset.
    dNutHeight = NutThick

    objNutStd = Nothing

  End Sub


  'Sub to create nut inside scene level
  Public Function Create(ByVal objParent As Object, ByRef dblNutHeight As Double) As Object

    'Local variables
    Dim pHistory As Object
    ' The part carries the position and CreateInPart is told not to use it. The geometry then sits
    ' at the part origin and the offset is not applied twice. PosX to RotAngle must be set before
    ' this call.
    Dim pNutPart As Object
    Dim objectUtil As New ICAOCommon.SceneUtils
    'Get the shape history into which we will insert our new shape
    pHistory = objectUtil.GetShapeHistory(objParent)

    '-------------------------------------------
    ' Create a new part
    pNutPart = pHistory.Shapes(EyeShapeTypes.eyeBasePart).Add
    '------------------------------------------------------------
    ' Set the name of the part using IC's standard naming convention
    pNutPart.Name = My.Resources.IDS_SN_NUT
    '---------------------------------------------------------------
    ' Set the network-level position of the part prior to adding geometry
    SetPositionInfo()
    '------------------------------
    ' Position the new part in space
    Shapes.SetPosition(pNutPart, tNutPosition)
    '--------------------------------------------
    ' Add geometry to the nut part--this creates new network shapes inside the part
    Call CreateInPart(pNutPart, dblNutHeight, False)

    'return the handle to the new part
    Create = pNutPart

    objectUtil = Nothing

  End Function

  'set the position of the Nut
  Private Sub SetAtTopPosition(ByVal objParent As Object)

    Dim typPosition As typShapeOrientation

    typPosition = GetPositionFromShape(objParent)
    typPosition.dblZpos = typPosition.dblZpos + dblPositionHeight
    ' The offset is always computed but applied only when PositionAtTop is set. The part is then
    ' raised along Z by the nut thickness, so Z 10 with thickness 9 gives Z 19.
    If blnPositionAtTop Then
      Shapes.SetPosition(objParent, typPosition)
    End If

  End Sub

  'Delete the nut shape
  Public Sub Delete()

    ' This requires objNut to have been set by CreateInPart or GetNutData, and it is cleared after
    ' removal.
    Dim objParent, objHistory As Object
    Dim objectUtil As New ICAOCommon.SceneUtils

    'Get the parent part and its shape history
    'The Part History and Parent Part objects are required to remove shapes
    objParent = objectUtil.GetShapeParent(objNut)
    objHistory = objectUtil.GetShapeHistory(objParent)

    objHistory.Shapes.Remove(objNut)
    objNut = Nothing
    objectUtil = Nothing
  End Sub


  ''' <summary>
  ''' The global object count is raised for the edit and lowered afterwards. objNut is cleared so
  ''' the instance keeps no shape between edits.
  ''' </summary>
  Public Sub DblClick(ByRef CShape As Object, ByRef X As Integer, ByRef Y As Integer)
    'Increment the global object count
    IncrementGlobalObjectCount()

    'Set the global app object
    objApp = CShape.Application

    'Set up pointers to the drawing object and the active page
    'Global pointers are used so they can be easily reused
    objPage = CShape.Page

    'Reset the global diameter
    Diameter = 0

    DispatchEditProcess(FastenerObjects.cxiNut, CShape)

    'Decrement the global object count
    DecrementGlobalObjectCount()

    'Global pointers are used so they can be easily reused
    objNut = Nothing
    CleanupObjects()

  End Sub

  'Set the Nut external data
  Private Sub SetNutData()

    Dim objList As Object

    'Check for the existance of the connector list
    If objNut.Components(EyeShapeComponentTypes.eyeListComponent).Count = 0 Then
      ' Only the first list component is used, so repeated saves overwrite the same slots instead
      ' of adding lists.
      objList = objNut.Components(EyeShapeComponentTypes.eyeListComponent).Add
    Else
      objList = objNut.Components(EyeShapeComponentTypes.eyeListComponent).Item(1)
    End If


    ' This slot layout is shared with GetNutData: (1,0) version, (1,1) type, (1,2) size, (1,3)
    ' nominal size, (1,4) threads per inch, (1,5) unit system, (1,6) transfer flags, (2,7) spec
    ' and callout, (2,12) material. Moving a slot or changing the version here needs the matching
    ' change in GetNutData.
    objList.Variable(1, 0S).Value = 315S
    objList.Variable(1, 1S).Value = lngNutType
    objList.Variable(1, 2S).Value = lngNutSize
    objList.Variable(1, 3S).Value = dblNominalSize
    objList.Variable(1, 4S).Value = dblThreadsPerInch
    objList.Variable(2, 12S).Value = strMaterialName

    'Determine if metric
    Select Case Metric
      Case False
        ' The unit system is stored as 1 for inch and 2 for metric, and GetNutData maps these
        ' back.
        objList.Variable(1, 5S).Value = 1S
      Case True
        objList.Variable(1, 5S).Value = 2S
    End Select

    'Add the dialog box status into the data sheet
    objList.Variable(1, 6S).Value = m_lDwgTransferFlags

    'Set the nut callout for future retreival
    objList.Variable(2, 7S).Value = m_NutData.m_SpecName & m_szThreadDesignation & "|" & m_NutData.m_Height


  End Sub

  'Get the nut data from the shape
  Public Function GetNutData(ByVal objShape As Object) As Boolean

    Dim blnDataRead As Boolean
    Dim objList, objData As Object
    Dim NutVersion As Integer = 0

    ' True means the data was read. It turns False only when the list is missing or the version is
    ' below 312, and later blocks test it before reading more slots.
    blnDataRead = True
    'Determine that the connector list exists
    If objShape.Components(EyeShapeComponentTypes.eyeListComponent).Count <> 0 Then
      objList = objShape.Components(EyeShapeComponentTypes.eyeListComponent).Item(1)

      ' SetNutData writes version 315. Version 312 is the oldest layout read, and later fields are
      ' read only from versions that carry them: flags from 314 and the callout from 315.
      NutVersion = objList.Variable(1, 0S).Value

      'Determine that the connector belongs to the supported part family versions
      If (NutVersion >= 312) Then

        ' objNut and the fields below are replaced only for a supported version, so a failed read
        ' leaves the earlier state of this instance in place.
        objNut = objShape
        'Set the type of nut
        lngNutType = objList.Variable(1, 1S).Value
        'Set the size of the nut
        lngNutSize = objList.Variable(1, 2S).Value
        'Set the nominal size of the nut
        dblNominalSize = objList.Variable(1, 3S).Value
        'Set the threads per inch for the nut
        dblThreadsPerInch = objList.Variable(1, 4S).Value
        'Set the material name
        strMaterialName = objList.Variable(2, 12S).Value
        'Set metric/english
        Select Case objList.Variable(1, 5S).Value
          ' 1 means inch and 2 means metric, matching SetNutData. Any other value leaves Metric
          ' unchanged.
          Case 2S
            Metric = True
          Case 1S
            Metric = False
        End Select
        'Get the shape rotation information
        objData = objNut.Components(EyeShapeComponentTypes.ePositionAndAnchorComponent).Item(1)
        PosX = objData.Variable(EyePositionAndAnchorComponentVariables.ePositionX).Value
        PosY = objData.Variable(EyePositionAndAnchorComponentVariables.ePositionY).Value
        PosZ = objData.Variable(EyePositionAndAnchorComponentVariables.ePositionZ).Value
        RotX = objData.Variable(EyePositionAndAnchorComponentVariables.eRotationX).Value
        RotY = objData.Variable(EyePositionAndAnchorComponentVariables.eRotationY).Value
        RotZ = objData.Variable(EyePositionAndAnchorComponentVariables.eRotationZ).Value
        RotAngle = objData.Variable(EyePositionAndAnchorComponentVariables.eRotationAngle).Value
        ' This rebuilds tNutPosition from the shape's own placement, so CreateInPart with
        ' bUsePosition True reuses it.
        Call SetPositionInfo()
      Else
        blnDataRead = False
      End If


      If (blnDataRead = True And NutVersion >= 314) Then
        'Retreive the dialog box status flag
        m_lDwgTransferFlags = objList.Variable(1, 6S).Value
      End If

      'Set the nut callout for future retreival
      If (blnDataRead = True And NutVersion >= 315) Then

        ' The stored text is spec name, thread designation, "|" and height, as written by
        ' SetNutData. The split point is the first "M", so the spec name must not contain an "M".
        ' For example, "ISO M10x1.5|8" gives intPos 5, spec name "ISO" and right half "M10x1.5|8".
        Dim m_szSpecAndCallout As String
        Dim intPos As Short


        'Get the Spec name and the callout which are current saved
        'then seperate the spec name and the callout from the m_szSpecAndCallout
        m_szSpecAndCallout = objList.Variable(2, 7S).Value
        'Find the seperate character
        intPos = CShort(Trim(InStr(m_szSpecAndCallout, "M")))
        'Get the spec name
        m_NutData.m_SpecName = Trim(Left(m_szSpecAndCallout, Math.Max(intPos - 1, 0)))
        'Get the callout
        m_szThreadDesignation = Trim(Right(m_szSpecAndCallout, Len(m_szSpecAndCallout) - intPos + 1))
        ' This copy keeps the height and swaps every "|" for "x", so "M10x1.5|8" becomes
        ' "M10x1.5x8".
        m_CurFasterThreadSizeInfo = m_szThreadDesignation
        m_CurFasterThreadSizeInfo = Replace(m_CurFasterThreadSizeInfo, "|", "x")

        'If Not (m_NutData.m_SpecName = "") then it is the new Nut version
        If Not (m_NutData.m_SpecName = "") Then
          'Get the second part of the string which contains the thread designation
          Dim m_RightHalf As String = Trim(Right(m_szSpecAndCallout, Len(m_szSpecAndCallout) - intPos + 1))
          'Find the seperate character
          intPos = CShort(InStr(m_RightHalf, "|"))
          ' Without a "|", the designation keeps the whole right half and m_Height keeps its
          ' current value.
          If Not (intPos = 0) Then
            'Get the callout
            m_szThreadDesignation = Left(m_RightHalf, intPos - 1)
            'Set the read right half value so rest could be used
            m_RightHalf = Trim(Right(m_RightHalf, Len(m_RightHalf) - intPos))

            'Find the second separators, if any
            intPos = CShort(InStr(m_RightHalf, "|"))

            ' With no second "|", intPos is 0 and the whole remainder is the height. Val reads its
            ' leading number, so "8" gives 8 and text with no number gives 0.
            m_NutData.m_Height = Val(Trim(Right(m_RightHalf, Len(m_RightHalf) - intPos)))
          End If
        Else
          ' Entries with an empty spec name keep everything from the "M" on as the designation,
          ' including any "|" and height.
          m_szThreadDesignation = Trim(Right(m_szSpecAndCallout, Len(m_szSpecAndCallout) - intPos + 1))
        End If

      End If


    Else
      blnDataRead = False
    End If

    GetNutData = blnDataRead

  End Function

  Private Function GetValueInSystemUnits(ByVal Value As Double) As Double

    Dim objUnitUtil As New ICAOCommon.UnitUtils

    ' ICNut must be set, because its page supplies the units. The projection chain sets it through
    ' Initialize first.
    GetValueInSystemUnits = objUnitUtil.ConvertUnits(ICNut.Page, Value, ICAOCommon.UnitUtils.ICUnit.eICSystemUnit, ICAOCommon.UnitUtils.ICUnit.eICLinearUnit)

    objUnitUtil = Nothing

  End Function


#Region "IC2DProjectedThreads Implementation"

  Public Overrides Function IC2DProjectedThreads_GetDiameters( _
    ByRef InnerDiameter As Double, _
    ByRef OuterDiameter As Double) As Boolean

    ' NominalSize is in inches, and 25.4 turns it into millimetres before the unit conversion. For
    ' 0.25 the outer value is 6.35 and the inner is 7.3025 before conversion.
    OuterDiameter = GetValueInSystemUnits(NominalSize * 25.4)
    InnerDiameter = GetValueInSystemUnits(NominalSize * 1.15 * 25.4)
    Return True

  End Function

  Public Overrides Function IC2DProjectedThreads_GetHoleInformation( _
    ByVal bWantAnglesInDegrees As Boolean, _
    ByRef bHoleDepthIsFinite As Boolean, _
    ByRef dHoleDepth As Double, _
    ByRef dCounterboreDepth As Double, _
    ByRef dCounterboreDiameter As Double, _
    ByRef dCountersinkDiameter As Double, _
    ByRef dCountersinkAngle As Double, _
    ByRef dBottomAngle As Double) As Boolean
    ' No hole information is supplied for a nut, and HoleInformationFlags returns 0 to match.
    Return False

  End Function

  Public Overrides Function IC2DProjectedThreads_GetIsHole(ByRef IsHole As Boolean) As Boolean
    IsHole = True
    Return True

  End Function

  Public Overrides Function IC2DProjectedThreads_GetProjectedThreadInformation( _
    ByRef Shape As Object, _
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

    Dim bIsOK As Boolean = True

    ' Each step runs only while the earlier ones succeeded. Initialize must stay first because it
    ' loads the shape data the later steps use.
    If bIsOK = True Then bIsOK = IC2DProjectedThreads_Initialize(Shape)
    If bIsOK = True Then bIsOK = IC2DProjectedThreads_GetDiameters(InnerDiameter, OuterDiameter)
    If bIsOK = True Then bIsOK = IC2DProjectedThreads_GetTaperFromMajorDiameter(TaperAngle)
    If bIsOK = True Then bIsOK = IC2DProjectedThreads_GetPositionInformation(ThreadLength, OffsetDistance)
    If bIsOK = True Then bIsOK = IC2DProjectedThreads_GetThreadDirection(VecX, VecY, vecZ)
    If bIsOK = True Then bIsOK = IC2DProjectedThreads_GetIsHole(IsHole)
    If bIsOK = True Then bIsOK = IC2DProjectedThreads_GetTaperProjection(TaperProjection)

    Return bIsOK

  End Function

  Public Overrides Function IC2DProjectedThreads_GetTaperFromMajorDiameter(ByRef angle As Double) As Boolean

    angle = 0 ' for a Nut, radial size does not vary along the direction of the thread

    Return True

  End Function

  Public Overrides Function IC2DProjectedThreads_GetPositionInformation(ByRef Length As Double, _
                                                                        ByRef OffsetDistance As Double) As Boolean
    ' The thread runs through the whole nut thickness from its base.
    Length = dblPositionHeight
    OffsetDistance = 0
    Return True

  End Function

  Public Overrides Function IC2DProjectedThreads_GetTaperProjection(ByRef TaperProjection As Boolean) As Boolean
    TaperProjection = False
    Return True

  End Function

  Public Overrides Function IC2DProjectedThreads_GetThreadDirection( _
    ByRef VecX As Double, _
    ByRef VecY As Double, _
    ByRef vecZ As Double) As Boolean
    ' The thread always runs along the local Z axis.
    VecX = 0 ' standard place holder implementation for the time being
    VecY = 0
    vecZ = 1
    Return True

  End Function

  Public Overrides Function IC2DProjectedThreads_Initialize(ByRef Shape As Object) As Boolean

    ' This fails for shapes without the nut list or with a version below 312.
    Return GetNutData(Shape)

  End Function

#End Region


End Class
