' Builds a screw as spun 3D shapes inside a scene part, stores its parameters on that part, reads
' them back, and answers the base class's projected-thread queries. Create adds and places an
' outer spin shape. CreateInPart then runs CreateBody, CreateHead (whose typXRecessData result
' feeds CreateCrossRecess), SetScrewData and Utils.SetBehavior in that order. Many sizes come from
' the shared UIHelper.m_ScrewData and UIHelper.CurrentScrewData, so those must be filled before
' creation. GetScrewData reverses SetScrewData using the same slot numbers and a stored version.
' IC2DProjectedThreads_Initialize calls it, and IC2DProjectedThreads_GetProjectedThreadInformation
' chains the queries, stopping at the first False.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Imports DordaTra
Imports ICAOStandard.FastenerStandards

''' <summary>
''' ClassInterfaceType.None stops COM from generating a class interface for this type. The fixed
''' GUID and ProgId are its registered identity, so clients that create it by either depend on these
''' exact values.
''' </summary>
<Guid("CB11E866-3001-4dda-9632-33F195BDFBCE"), ClassInterface(ClassInterfaceType.None), ProgId("DralaNor.Screw")> _
Public Class Screw
    Inherits ICAOCommon.IC2DProjectedThreads
    Private dblNominalSize As Double '/* nominal size (in)							*/
    ''' <summary>
    ''' CreateBody overwrites this with dblNominalSize when the body type code is 1; otherwise it
    ''' stays 0 from construction until BodyDiameter or GetScrewData sets it.
    ''' </summary>
    Private dblBodyDiameter As Double '/* Body Diameter (in)							*/
    Private dblThreadsPerInch As Double '/* threads per inch							*/
    Private dblScrewLength As Double '/* length (in)								*/
    ''' <summary>
    ''' Set only inside CreateBody from the shared flag data. When no flag qualifies it keeps its
    ''' earlier value, 0 on a new object, which makes the body branches treat the thread as shorter
    ''' than the screw.
    ''' </summary>
    Private dblThreadLength As Double '/* Thread Length (in)							*/
    Private lngHeadType As Integer '/* head type									*/
    Private lngBodyType As Integer '/* body type									*/
    Private lngRecessType As Integer '/* recess type									*/
    Private lngPointType As Integer '/* point type								*/
    ''' <summary>
    ''' Set by CreateInPart, GetScrewData or ICScrew; Delete, SetScrewData and GetValueInSystemUnits
    ''' act on it, and DblClick sets it to Nothing.
    ''' </summary>
    Private objScrew As Object '/* IC object		*/
    ''' <summary>
    ''' Filled only through SetPositionInfo or ResetPositionInfo and handed by reference to
    ''' CreateBody and CreateHead.
    ''' </summary>
    Private tScrewPosition As Globals_Renamed.typShapeOrientation '/* screw position & rotation info		*/
    Private strMaterialName As String '/* material name
    ''' <summary>
    ''' Saved to slot 10 by SetScrewData and restored from it when the stored version is 214 or
    ''' later.
    ''' </summary>
    Private m_lDwgTransferFlags As Integer
    ''' <summary>
    ''' Written into slot 13 after the spec name and parsed back out by GetScrewData for version 215
    ''' or later; ThreadCallout and IC2DProjectedThreads_Callout both expose it.
    ''' </summary>
    Private m_szThreadDesignation As String
    ''' <summary>
    ''' Loaded only by GetScrewData from slot 14 (version 216 or later), which SetScrewData writes
    ''' as the head height divided by 25.4; GetPositionInformation multiplies it back by 25.4.
    ''' </summary>
    Private dblHeadHeight As Double
    ''' <summary>
    ''' Loaded from slot 15, which SetScrewData fills with m_DiaMid divided by 25.4;
    ''' GetPositionInformation uses it for the waisted-shank and slotted-set body types.
    ''' </summary>
    Private dblChamferOfWaistedShank As Double

    ''' <summary>
    ''' These seven public values reach the geometry only when SetPositionInfo copies them into
    ''' tScrewPosition; GetScrewData refreshes them from the shape's position component.
    ''' </summary>
    Public PosX As Double '/* X location on part created							*/
    Public PosY As Double '/* Y location on part created							*/
    Public PosZ As Double '/* Z location on part created							*/
    Public RotX As Double '/* X rotational pos of a screw		*/
    Public RotY As Double '/* Y rotational pos of a screw		*/
    Public RotZ As Double '/* Z rotational pos of a screw		*/
    Public RotAngle As Double '/* rotation angle of a screw	*/
    ''' <summary>
    ''' Also chooses the standard system in CreateHead (False gives the inch-unit standards, True
    ''' the ISO ones) and the code 1 or 2 stored in slot 9.
    ''' </summary>
    Public Metric As Boolean '/* TRUE if the fastener size is metric ... used in naming the shape	*/

    ''' <summary>
    ''' Defaults give a 0.25 nominal, 18 threads-per-inch, 4-long screw with every type code at 1
    ''' and Metric True. dblBodyDiameter, the thread length and the callout keep their type
    ''' defaults.
    ''' </summary>
    Public Sub New()
        'nominal size
        dblNominalSize = 0.25
        'threads per inch
        dblThreadsPerInch = 18
        'screw length
        dblScrewLength = 4
        'body type
        lngBodyType = 1
        'head type
        lngHeadType = 1
        'recess type
        lngRecessType = 1
        'Point type
        lngPointType = 1
        'Material -  stainless steel
        strMaterialName = My.Resources.IDS_DG_CBO_MATERIAL_STAINLESS_STEEL
        'metric - true
        Metric = True
        m_lDwgTransferFlags = 0
    End Sub

    ''' <summary>
    ''' Reads and writes the same string that IC2DProjectedThreads_Callout returns; GetScrewData
    ''' replaces it when it parses stored data of version 215 or later.
    ''' </summary>
    Public Property ThreadCallout() As String
        '/*======================= ThreadCallout ======================*/
        '/* This method will set/get the callout for the thread.		 */
        '/*============================================================*/
        Get
            Return m_szThreadDesignation
        End Get
        Set(ByVal szCallout As String)
            m_szThreadDesignation = szCallout
        End Set
    End Property

    ''' <summary>
    ''' Stored raw; IC2DProjectedThreads_ProjectionFlags maps it through
    ''' Globals_Renamed.MapProjectionFlags on every read, so a new value applies to the next query.
    ''' </summary>
    Public Property TransferToDrawingFlags() As Integer
        '/*==================== TransferToDrawingFlags ====================*/
        '/* This method will be used to pass information down the chain */
        '/* of screw interface objects.							  */
        '/*================================================================*/
        Get
            Return m_lDwgTransferFlags
        End Get
        Set(ByVal lFlags As Integer)
            m_lDwgTransferFlags = lFlags
        End Set
    End Property

    ''' <summary>
    ''' CreateBody turns this name into a surface finish through
    ''' Utils.GetSurfaceFinishFromMaterialName, and SetScrewData saves it in string slot 12.
    ''' </summary>
    Public Property Material() As String
        '/*================================== Material =============================*/
        '/* This property is used to set and get the material name.	    */
        '/*=========================================================================*/
        Get
            Material = strMaterialName
        End Get
        Set(ByVal Value As String)
            strMaterialName = Value
        End Set
    End Property

    ''' <summary>
    ''' Held in inches. CreateBody passes it through Utils.InchesToPageUnits, the thread texture
    ''' uses pi times it for its width, and the thread overrides multiply it by 25.4 for
    ''' millimetres.
    ''' </summary>
    Public Property NominalSize() As Double
        '/*================================== NominalSize =============================*/
        '/* This property is used to set and get the size of the screw.		       */
        '/*============================================================================*/
        Get
            NominalSize = dblNominalSize
        End Get
        Set(ByVal Value As Double)
            dblNominalSize = Value
        End Set
    End Property

    ''' <summary>
    ''' Nothing rejects 0 here. ThreadHeight would then return Double positive infinity, which flows
    ''' into the chamfer length and the texture height.
    ''' </summary>
    Public Property ThreadsPerInch() As Double
        '/*========================== ThreadsPerInch ==========================*/
        '/* This property is used to set and get the number of threads  	   */
        '/* per inch.										   */
        '/*====================================================================*/
        Get
            ThreadsPerInch = dblThreadsPerInch
        End Get
        Set(ByVal Value As Double)
            dblThreadsPerInch = Value
        End Set
    End Property

    ''' <summary>
    ''' Held in inches. SetScrewData may replace it for head codes 19, 20 and 26 and body code 5
    ''' with a length derived from millimetre fastener data.
    ''' </summary>
    Public Property Length() As Double
        '/*================================== Length =============================*/
        '/* This property is used to set and get the screw length.	    */
        '/*========================================================================*/
        Get
            Length = dblScrewLength
        End Get
        Set(ByVal Value As Double)
            dblScrewLength = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored as a plain Integer, and CreateInPart and CreateHead switch on the raw codes (1 to
    ''' 49), so enum members must keep those numeric values.
    ''' </summary>
    Public Property HeadType() As Fastener.HeadTypes
        '/*================================== HeadType ============================*/
        '/* This read/write property represents the head type of the screw.	    */
        '/*=======================================================================*/
        Get
            HeadType = lngHeadType
        End Get
        Set(ByVal Value As Fastener.HeadTypes)
            lngHeadType = Value
        End Set
    End Property

    ''' <summary>
    ''' The raw code drives CreateBody's outline branches (1 and 4 to 12) and its texture distance,
    ''' while the thread overrides compare it against named enum members.
    ''' </summary>
    Public Property BodyType() As Fastener.ScrewBodyTypes
        '/*================================== BodyType ============================*/
        '/* This read/write property represents the body type of the screw.	    */
        '/*=======================================================================*/
        Get
            BodyType = lngBodyType
        End Get
        Set(ByVal Value As Fastener.ScrewBodyTypes)
            lngBodyType = Value
        End Set
    End Property

    ''' <summary>
    ''' Any value set here is replaced by the nominal size when CreateBody runs with body type code
    ''' 1.
    ''' </summary>
    Public Property BodyDiameter() As Double
        '/*================================== BodyDiameter ========================*/
        '/* This read/write property represents the body diameter of the screw.    */
        '/*=======================================================================*/
        Get
            BodyDiameter = dblBodyDiameter
        End Get
        Set(ByVal Value As Double)
            dblBodyDiameter = Value
        End Set
    End Property

    ''' <summary>
    ''' GetValueInSystemUnits reads this object's Page, so it must refer to a shape before any
    ''' thread-projection query converts units.
    ''' </summary>
    Public Property ICScrew() As Object
        '/*================================== ICScrew =============================*/
        '/* This read/write property represents the IC screw shape.  		 */
        '/*========================================================================*/
        Get
            ICScrew = objScrew
        End Get
        Set(ByVal Value As Object)
            objScrew = Value
        End Set
    End Property

    ''' <summary>
    ''' In CreateBody, point codes 1 to 5 each add the tip segments and return the profile to the
    ''' axis.
    ''' </summary>
    Public Property Point() As Fastener.PointTypes
        '/*================================== Point ============================*/
        '/* This read/write property represents the Point type of the screw.   */
        '/*=====================================================================*/
        Get
            Point = lngPointType
        End Get
        Set(ByVal Value As Fastener.PointTypes)
            lngPointType = Value
        End Set
    End Property

    ''' <summary>
    ''' CreateCrossRecess handles codes 1 to 6 and creates no recess for any other code; head codes
    ''' 16 and 17 skip the recess whatever this holds.
    ''' </summary>
    Public Property CrossRecess() As Fastener.CrossRecesses
        '/*================================== CrossRecess ============================*/
        '/* This read/write property represents the cross recess type of a screw. */
        '/*===========================================================================*/
        Get
            CrossRecess = lngRecessType
        End Get
        Set(ByVal Value As Fastener.CrossRecesses)
            lngRecessType = Value
        End Set
    End Property
    '/*================================== ClassID ================================*/
    '/* This read only property represents the ClassID of the Screw you are     */
    '/* making.										   */
    '/*===========================================================================*/
    Public ReadOnly Property ClassID() As String
        Get
            ' CreateInPart passes this value to Utils.SetBehavior as its last creation step.
            ClassID = Utils.GetClassID(1)
        End Get
    End Property

    ''' <summary>
    ''' Pitch in inches: 18 threads per inch gives 1/18, about 0.0556. CreateBody halves it, and
    ''' GetPositionInformation quarters it, for chamfer lengths.
    ''' </summary>
    Public ReadOnly Property ThreadHeight() As Double
        Get
            Return 1 / dblThreadsPerInch
        End Get
    End Property

    Public Overrides ReadOnly Property IC2DProjectedThreads_HoleInformationFlags() As Integer
        Get
            ' Zero flags, consistent with IC2DProjectedThreads_GetHoleInformation returning False:
            ' a screw reports no hole data.
            Return 0
        End Get
    End Property

    Public Overrides ReadOnly Property IC2DProjectedThreads_ProjectionFlags() As Integer
        Get
            ' Mapped on each read rather than cached, so it always reflects the current transfer
            ' flags.
            Return Globals_Renamed.MapProjectionFlags(m_lDwgTransferFlags)
        End Get
    End Property

    Public Overrides ReadOnly Property IC2DProjectedThreads_Callout() As String
        Get
            ' Same backing field as ThreadCallout.
            Return m_szThreadDesignation
        End Get
    End Property

    ''' <summary>
    ''' Carries what CreateHead learns about the head to CreateCrossRecess: where the top of the
    ''' head sits and the diameter and slot sizes that some recess types scale from. Units follow
    ''' the source each head case used: table values are converted with Utils.InchesToPageUnits,
    ''' while fastener-data values are copied unconverted.
    ''' </summary>
    Private Structure typXRecessData
        Dim tPosition As Globals_Renamed.typShapeOrientation
        ''' <summary>
        ''' Stays 0 when a head case does not set it (wing, thumb, or a code no case matches), which
        ''' makes the recess sizes scaled from it 0 as well.
        ''' </summary>
        Dim dblHeadDiameter As Double
        Dim dblSlotWidth As Double
        Dim dblSlotDepth As Double
    End Structure
    '/*============================================================== CreateInPart =======*/
    '/* This routine is used to make a screw in a part.  It is meant as an alternate  */
    '/* interface to the create method.							   */
    '/* pPart - the part to put the screw in.							   */
    '/* bUsePosition - boolean of whether or not to use position information declared in*/
    '/* this class.									   */
    '/*============================================================================*/
    Public Sub CreateInPart(ByVal pPart As Object, ByVal bUsePosition As Boolean)
        Dim ObjUnit As New ICAOCommon.SceneUtils
        ' Receives the head's top position and sizes from CreateHead; CreateCrossRecess needs
        ' them, so the head must be built before the recess.
        Dim X As typXRecessData

        '/* if we're going to use the declared position info, set its info here
        If bUsePosition Then
            SetPositionInfo()
        Else
            ' Create positions the outer shape with the public values itself and then passes False
            ' here. The body and head are therefore built with a zeroed orientation inside it, so
            ' the offset is not applied a second time.
            ResetPositionInfo()
        End If

        '/* set our global screw object
        objScrew = pPart

        '/* create body in part 
        CreateBody(pPart, tScrewPosition)

        '/* create head in part
        X = CreateHead(pPart, tScrewPosition)

        '/* create cross recess unless it's a thumb or wing head		*/
        If Not lngHeadType = 16 And Not lngHeadType = 17 Then
            ' The two excluded head codes are the cases in CreateHead that leave X with a zeroed
            ' position and zero sizes.
            CreateCrossRecess(pPart, X)
        End If

        '/* set the shape's behavior and hint data which includes the fastener data
        SetScrewData()

        ' Applied to pPart, the same object that SetScrewData has just written its variables onto
        ' through objScrew.
        Utils.SetBehavior(pPart, ClassID)

    End Sub

    '/*================================================================ Create =======*/
    '/* This routine will create a screw in the part.					   */
    '/*===============================================================================*/
    Public Function Create(ByVal objParent As Object) As Object
        '/* set page for resource switching
        Globals_Renamed.objPage = objParent.Page

        Dim objShape As Object
        Dim objSH As Object
        Dim ObjUnit As New ICAOCommon.SceneUtils

        '/*create shape */
        objSH = ObjUnit.GetShapeHistory(objParent)
        ' Adds a new spin-type shape to the parent's shape history. It becomes pPart in
        ' CreateInPart, and CreateBody calls Shapes.Spin on it for the body.
        objShape = objSH.Shapes(EyeShapeTypes.eyeSpinShapeType).Add
        With objShape
            ' CreateHead later passes this same shape to Shapes.SetNamingConvention together with
            ' the screw length and nominal size.
            .Name = My.Resources.IDS_SN_SCREW
        End With
        '/* set the orientation */
        SetPositionInfo()
        ' The outer shape receives the public placement here, which is why CreateInPart is then
        ' told not to use it.
        Shapes.SetPosition(objShape, tScrewPosition)
        '/* create screw in part */
        CreateInPart(objShape, False)
        '/* return object */
        ObjUnit = Nothing
        ' Returns the outer shape, which objScrew also references after CreateInPart, so Delete
        ' can later remove it from the history.
        Return objShape
    End Function

    ''' <summary>
    ''' For the Standard body type the x coordinate is scaled by 0.9995 before the line is added,
    ''' pulling the thread surface in by 0.05 percent; a radius of 0.125 becomes 0.1249375. Every
    ''' other body type gets the exact point. The point cases in CreateBody route their outer thread
    ''' points through here.
    ''' </summary>
    Private Sub DoCosmeticThreadAdjustment(ByVal pPathSC As Object, ByVal X As Double, ByVal Y As Double)
        If Not (BodyType = Fastener.ScrewBodyTypes.Standard) Then
            pPathSC.AddLineTo(X, Y)
        Else
            pPathSC.AddLineTo((X * 0.9995), Y)
        End If
    End Sub

    ''' <summary>
    ''' Traces the half-section that Shapes.Spin turns into the body, with x as the radius and y
    ''' along the screw from an origin on the axis. The first part depends on the body type and on
    ''' whether the thread is shorter than the screw. The Select on the point type then adds the tip
    ''' and returns to the axis. Many sizes come unconverted from UIHelper.m_ScrewData, while this
    ''' object's own fields go through Utils.InchesToPageUnits. The surface-finish texture is
    ''' applied last.
    ''' </summary>
    Private Sub CreateBody( _
        ByVal objParent As Object, _
        ByRef tPosition As Globals_Renamed.typShapeOrientation)
        Dim objScrewBody As Object
        Dim objScrewBodyProfile As Object
        Dim objPathSC As Object
        Dim dblHalfThreadHeight As Double
        Dim dblLengthMinusThreads As Double
        Dim dblNominalSizeInPageUnits As Double
        Dim dblLengthHead As Double
        Dim dblWaistedShankAngle1 As Double
        Dim dblPointLength As Double
        Dim dblRadiusFillet As Double
        Dim dblThreadBeginning As Double
        Dim sSurfaceFinishType As Int16
        Dim dblPointWidth As Double, dblPointHeight As Double
        Dim X As Double, H As Double, dblDepthToCenter As Double
        Dim dblChamferLength As Double, dblChamferLengthInPageUnits As Double, dblDistance As Double
        Dim Flag1 As Object, Flag2 As Object, Flag3 As Short

        Call UIHelper.SetDisplayText(My.Resources.IDS_SB_CREATING_SCREW_BODY)
        '/* if the length of the threads (dblThreadLength) is given, then use it */
        Flag1 = UIHelper.m_ScrewData.m_Flag1
        Flag2 = UIHelper.m_ScrewData.m_Flag2
        Flag3 = UIHelper.m_ScrewData.m_Flag3
        ' Each test passes only for a nonzero value other than -1: 1 And True is 1, so it passes,
        ' 0 fails, and -1, which is also what Boolean True converts to, is excluded by the first
        ' half. The first qualifying flag wins, in the order 1, 2, 3. If none qualifies,
        ' dblThreadLength keeps its previous value.
        If Flag1 <> -1 And (Flag1 And True) Then
            dblThreadLength = UIHelper.m_ScrewData.m_LenFst
        ElseIf Flag2 <> -1 And (Flag2 And True) Then
            '/* length is greater than 50% but less than 100% of the total arm length */
            dblThreadLength = UIHelper.m_ScrewData.m_LenEnd
        ElseIf Flag3 <> -1 And (Flag3 And True) Then
            ' The third rule takes what remains between the two end lengths: 40 - 10 - 12 = 18.
            dblThreadLength = UIHelper.m_ScrewData.m_TotlLen - UIHelper.m_ScrewData.m_LenFst - UIHelper.m_ScrewData.m_LenEnd
        Else
            '/* not specified or configured */
        End If

        ' Holds the full screw length in page units; in every point case the tip is drawn at y
        ' equal to minus this value.
        dblLengthMinusThreads = Utils.InchesToPageUnits(dblScrewLength)
        '* for eye, hook and similar screws the total length of the data is used
        If UIHelper.m_ScrewData.m_HeadType = 26 Then
            ' For these head codes the fastener data's total length is taken as it is, without the
            ' page-unit conversion applied above.
            dblLengthMinusThreads = UIHelper.m_ScrewData.m_TotlLen
        ElseIf UIHelper.m_ScrewData.m_HeadType = 19 Then
            dblLengthMinusThreads = UIHelper.m_ScrewData.m_TotlLen
        ElseIf UIHelper.m_ScrewData.m_HeadType = 20 Then
            dblLengthMinusThreads = UIHelper.m_ScrewData.m_TotlLen
        End If

        ' Half of this is the thread radius that every point case draws at.
        dblNominalSizeInPageUnits = Utils.InchesToPageUnits(dblNominalSize)
        '/* create object here */
        objScrewBody = Shapes.Spin(objParent)
        objScrewBody.Name = My.Resources.IDS_SN_SCREW_BODY
        ' Reuses the first profile component if the spin shape already has one, so a second
        ' profile is added only when none exists.
        If objScrewBody.Components(EyeShapeComponentTypes.eyeProfileComponent).Count = 0 Then
            objScrewBodyProfile = objScrewBody.Components(EyeShapeComponentTypes.eyeProfileComponent).Add
        Else
            objScrewBodyProfile = objScrewBody.Components(EyeShapeComponentTypes.eyeProfileComponent).Item(1)
        End If

        '/* start at the point and work our way up */
        objScrewBodyProfile = objScrewBodyProfile.Profile
        '/* Set at tPosition to put object in it's proper place */
        Call Shapes.SetPosition(objScrewBody, tPosition)

        '/* add a line to the body */
        objPathSC = objScrewBodyProfile.Components(EyeShapeComponentTypes.eyePathStraightSegmentComponent).Add

        ' Half the pitch in inches; point code 2 halves it again to get a quarter-pitch chamfer.
        dblHalfThreadHeight = ThreadHeight / 2
        ' Code 1 forces the body diameter to the nominal size, overwriting any value set through
        ' BodyDiameter.
        If (1 = lngBodyType) Then dblBodyDiameter = dblNominalSize
        dblDepthToCenter = dblBodyDiameter / 2
        dblDepthToCenter = Utils.InchesToPageUnits(dblDepthToCenter)
        ' Looked up now but applied only at the end, after the profile is complete.
        sSurfaceFinishType = Utils.GetSurfaceFinishFromMaterialName(Me.Material)

        ' This branch and those for codes 6 to 11 draw a complete closed outline from
        ' fastener-data sizes, starting and ending at the origin. They apply only while
        ' dblThreadLength is below the length found above.
        If (dblThreadLength < dblLengthMinusThreads) And (lngBodyType = 5) Then 'iafbsmco ms-phillips 

            ' The head-end length is the total length plus the second chamfer length, e.g. 20 + 2
            ' = 22. The DiaMid section then runs from -20 to -22, and the DiaFst section extends
            ' LenFst further.
            dblLengthHead = UIHelper.m_ScrewData.m_TotlLen + UIHelper.m_ScrewData.m_ChamferLen2
            ' Radii step out from the axis: first half of m_ChamferAngle1 for a depth of
            ' m_ChamferLen1, then half of m_DiaEnd down to the total length, before the two
            ' sections below.
            objPathSC.SetStartPoint((0), 0)
            objPathSC.AddLineTo(((UIHelper.m_ScrewData.m_ChamferAngle1 / 2)), 0)
            objPathSC.AddLineTo(((UIHelper.m_ScrewData.m_ChamferAngle1 / 2)), (-UIHelper.m_ScrewData.m_ChamferLen1))
            objPathSC.AddLineTo(((UIHelper.m_ScrewData.m_DiaEnd / 2)), (-UIHelper.m_ScrewData.m_ChamferLen1))
            objPathSC.AddLineTo(((UIHelper.m_ScrewData.m_DiaEnd / 2)), (-UIHelper.m_ScrewData.m_TotlLen))
            objPathSC.AddLineTo(((UIHelper.m_ScrewData.m_DiaMid / 2)), (-UIHelper.m_ScrewData.m_TotlLen))
            objPathSC.AddLineTo(((UIHelper.m_ScrewData.m_DiaMid / 2)), (-dblLengthHead))
            objPathSC.AddLineTo(((UIHelper.m_ScrewData.m_DiaFst / 2)), (-dblLengthHead))
            objPathSC.AddLineTo(((UIHelper.m_ScrewData.m_DiaFst / 2)), (-(dblLengthHead + UIHelper.m_ScrewData.m_LenFst)))
            objPathSC.AddLineTo(0, (-(dblLengthHead + UIHelper.m_ScrewData.m_LenFst)))
            objPathSC.AddLineTo(0, 0)

        ElseIf (dblThreadLength < dblLengthMinusThreads) And (lngBodyType = 6) Then 'lghfbssl-slotted

            ' Code 6 draws the DiaEnd radius for the first LenEnd and the DiaFst radius below it,
            ' then a closing taper whose x and y changes are both m_DiaMid. With DiaFst 8, DiaMid
            ' 1 and TotlLen 30 the taper runs from (4, -29) to (3, -30).
            objPathSC.SetStartPoint(0, 0)
            objPathSC.AddLineTo(((UIHelper.m_ScrewData.m_DiaEnd / 2)), 0)
            objPathSC.AddLineTo(((UIHelper.m_ScrewData.m_DiaEnd / 2)), (-UIHelper.m_ScrewData.m_LenEnd))
            objPathSC.AddLineTo(((UIHelper.m_ScrewData.m_DiaFst / 2)), (-UIHelper.m_ScrewData.m_LenEnd))
            objPathSC.AddLineTo(((UIHelper.m_ScrewData.m_DiaFst / 2)), (-(UIHelper.m_ScrewData.m_TotlLen - UIHelper.m_ScrewData.m_DiaMid)))
            objPathSC.AddLineTo((UIHelper.m_ScrewData.m_DiaFst / 2 - UIHelper.m_ScrewData.m_DiaMid), (-UIHelper.m_ScrewData.m_TotlLen))
            objPathSC.AddLineTo(0, (-UIHelper.m_ScrewData.m_TotlLen))
            objPathSC.AddLineTo(0, 0)

        ElseIf (dblThreadLength < dblLengthMinusThreads) And (lngBodyType = 7) Then 'iafbhcst-skirt

            Dim dblb As Double, dblSkirtAngle As Double
            Dim dblEllipticalRatio As Double
            ' Skirt arithmetic: with DiaMid 5 and Dia 6, dblb is sqrt(25 - 9) = 4 and the angle is
            ' atan(6 / 8), about 36.87 degrees. The elliptical ratio derived from that angle
            ' shapes the arc below.
            dblb = ((UIHelper.m_ScrewData.m_DiaMid ^ 2 - (UIHelper.m_ScrewData.m_Dia ^ 2) / 4) ^ 0.5)
            dblSkirtAngle = (Math.Atan(UIHelper.m_ScrewData.m_Dia / (2 * dblb))) * 180 / 3.14159265358979
            dblEllipticalRatio = Washers.GetEllipticalRatioFromAngle(dblSkirtAngle, UIHelper.m_ScrewData.m_DiaMid)
            ' dblb is reused as the y where the arc begins: with TotlLen 20 and the numbers above,
            ' 20 - 5 + 4 = 19, so the arc spans y 19 to 20.
            dblb = UIHelper.m_ScrewData.m_TotlLen - UIHelper.m_ScrewData.m_DiaMid + dblb

            objPathSC.SetStartPoint(0, 0)
            ' Radii here come from UIHelper.CurrentScrewData rather than m_ScrewData. The first
            ' step is 85 percent of that body radius, and in this branch y runs positive.
            objPathSC.AddLineTo(UIHelper.CurrentScrewData.dblBodyDiameter / 2 * 0.85, 0)
            objPathSC.AddLineTo(UIHelper.CurrentScrewData.dblBodyDiameter / 2 * 0.85, UIHelper.m_ScrewData.m_LenEnd)
            objPathSC.AddLineTo((UIHelper.CurrentScrewData.dblBodyDiameter / 2), UIHelper.m_ScrewData.m_LenEnd)
            objPathSC.AddLineTo(UIHelper.CurrentScrewData.dblBodyDiameter / 2, dblb)
            objPathSC.AddArcTo(0, UIHelper.m_ScrewData.m_TotlLen, (-dblEllipticalRatio))
            objPathSC.AddLineTo(0, 0)
            ' Adds a fillet at point 2 of the path using m_ChamferLen1, after the outline has been
            ' closed.
            objPathSC.AddFilletAt(2, UIHelper.m_ScrewData.m_ChamferLen1)

        ElseIf (dblThreadLength < dblLengthMinusThreads) And (lngBodyType = 8) Then 'iafbhcup-skirt
            ' Two variants of code 8, chosen by whether the total length is below m_ChamferLen1.
            ' Both step from 0.425 of Dia out to Dia/2, but with Dia 10 the top drops 0.433 in the
            ' first variant and 0.75 in the second.
            If (UIHelper.m_ScrewData.m_TotlLen < UIHelper.m_ScrewData.m_ChamferLen1) Then
                objPathSC.SetStartPoint(0, 0)
                objPathSC.AddLineTo((UIHelper.m_ScrewData.m_Dia * 0.425), 0)
                objPathSC.AddLineTo(((UIHelper.m_ScrewData.m_Dia / 2)), (-0.04330127018922193 * UIHelper.m_ScrewData.m_Dia))
                ' This variant starts the bottom taper sqrt(3) times (Dia - DiaFst) / 6 above the
                ' end; with Dia 10 and DiaFst 6 that is about 1.155.
                objPathSC.AddLineTo(UIHelper.m_ScrewData.m_Dia / 2, (-(UIHelper.m_ScrewData.m_TotlLen) + ((3 ^ 0.5) * (UIHelper.m_ScrewData.m_Dia - UIHelper.m_ScrewData.m_DiaFst) / 6)))
                objPathSC.AddLineTo(UIHelper.m_ScrewData.m_DiaFst / 2, (-UIHelper.m_ScrewData.m_TotlLen))
                objPathSC.AddLineTo(0, -UIHelper.m_ScrewData.m_TotlLen)
                objPathSC.AddLineTo(0, 0)
            Else
                objPathSC.SetStartPoint(0, 0)
                objPathSC.AddLineTo((UIHelper.m_ScrewData.m_Dia * 0.425), 0)
                objPathSC.AddLineTo(((UIHelper.m_ScrewData.m_Dia / 2)), (-0.075 * UIHelper.m_ScrewData.m_Dia))
                ' This variant starts the taper (Dia - DiaFst) / 2 above the end, 2 for the same
                ' sizes, so the radial and axial changes are equal.
                objPathSC.AddLineTo(UIHelper.m_ScrewData.m_Dia / 2, (-(UIHelper.m_ScrewData.m_TotlLen) + ((UIHelper.m_ScrewData.m_Dia - UIHelper.m_ScrewData.m_DiaFst) / 2)))
                objPathSC.AddLineTo(UIHelper.m_ScrewData.m_DiaFst / 2, (-(UIHelper.m_ScrewData.m_TotlLen)))
                objPathSC.AddLineTo(0, -UIHelper.m_ScrewData.m_TotlLen)
                objPathSC.AddLineTo(0, 0)
            End If

        ElseIf (dblThreadLength < dblLengthMinusThreads) And (lngBodyType = 9) Then 'iafbhdcp-skirt

            ' Code 9 draws a slope from 0.425 Dia out to Dia/2 at depth DiaMid, a straight side
            ' down to LenEnd above the end, and a taper to DiaFst/2 at the end, then returns along
            ' the axis.
            objPathSC.SetStartPoint(0, 0)
            objPathSC.AddLineTo((UIHelper.m_ScrewData.m_Dia * 0.425), 0)
            objPathSC.AddLineTo(((UIHelper.m_ScrewData.m_Dia / 2)), (-(UIHelper.m_ScrewData.m_DiaMid)))
            objPathSC.AddLineTo(UIHelper.m_ScrewData.m_Dia / 2, (-UIHelper.m_ScrewData.m_TotlLen + UIHelper.m_ScrewData.m_LenEnd))
            objPathSC.AddLineTo(UIHelper.m_ScrewData.m_DiaFst / 2, -UIHelper.m_ScrewData.m_TotlLen)
            objPathSC.AddLineTo(0, -UIHelper.m_ScrewData.m_TotlLen)
            objPathSC.AddLineTo(0, 0)

        ElseIf (dblThreadLength < dblLengthMinusThreads) And (lngBodyType = 10) Then 'iafbhdcp-skirt
            ' Code 10 matches code 9 except that its axis point is LenEnd above the end rather
            ' than at it, so the end face slopes back toward the axis.
            objPathSC.SetStartPoint(0, 0)
            objPathSC.AddLineTo((UIHelper.m_ScrewData.m_Dia * 0.425), 0)
            objPathSC.AddLineTo(((UIHelper.m_ScrewData.m_Dia / 2)), (-(UIHelper.m_ScrewData.m_DiaMid)))
            objPathSC.AddLineTo(UIHelper.m_ScrewData.m_Dia / 2, (-UIHelper.m_ScrewData.m_TotlLen + UIHelper.m_ScrewData.m_LenEnd))
            objPathSC.AddLineTo(UIHelper.m_ScrewData.m_DiaFst / 2, -UIHelper.m_ScrewData.m_TotlLen)
            objPathSC.AddLineTo(0, -UIHelper.m_ScrewData.m_TotlLen + (UIHelper.m_ScrewData.m_LenEnd))
            objPathSC.AddLineTo(0, 0)
        ElseIf (dblThreadLength < dblLengthMinusThreads) And (lngBodyType = 11) Then 'iafbhdcp-skirtgh
            ' Code 11 keeps the full Dia/2 radius down to LenFst + DiaMid, tapers to DiaFst/2 at
            ' LenEnd above the end, and runs straight to the end.
            objPathSC.SetStartPoint(0, 0)
            objPathSC.AddLineTo((UIHelper.m_ScrewData.m_Dia * 0.425), 0)
            objPathSC.AddLineTo(((UIHelper.m_ScrewData.m_Dia / 2)), (-(UIHelper.m_ScrewData.m_DiaMid)))
            objPathSC.AddLineTo(((UIHelper.m_ScrewData.m_Dia / 2)), (-UIHelper.m_ScrewData.m_LenFst - UIHelper.m_ScrewData.m_DiaMid))
            objPathSC.AddLineTo(UIHelper.m_ScrewData.m_DiaFst / 2, (-UIHelper.m_ScrewData.m_TotlLen + (UIHelper.m_ScrewData.m_LenEnd)))
            objPathSC.AddLineTo(UIHelper.m_ScrewData.m_DiaFst / 2, (-UIHelper.m_ScrewData.m_TotlLen))
            objPathSC.AddLineTo(0, (-UIHelper.m_ScrewData.m_TotlLen))
            objPathSC.AddLineTo(0, 0)
        ElseIf (dblThreadLength < dblLengthMinusThreads) And (lngBodyType = 12) Then 'iafbhdcp-skirtgh

        ElseIf (dblThreadLength < dblLengthMinusThreads) And (Not (lngBodyType = 4)) Then
            ' General case: an unthreaded shank at CurrentScrewData's body radius from y 0 down to
            ' dblThreadLength minus the length, e.g. 1.5 - 4 = -2.5. Non-standard bodies then step
            ' out to the nominal radius, where the point section continues.
            objPathSC.SetStartPoint((0), 0)
            objPathSC.AddLineTo(((UIHelper.CurrentScrewData.dblBodyDiameter / 2)), 0)
            objPathSC.AddLineTo(((UIHelper.CurrentScrewData.dblBodyDiameter / 2)), (dblThreadLength - dblLengthMinusThreads))
            If Not (BodyType = Fastener.ScrewBodyTypes.Standard) Then
                objPathSC.AddLineTo((dblNominalSizeInPageUnits / 2), (dblThreadLength - dblLengthMinusThreads))
            End If
        Else
            ' Reached when the thread is not shorter than the screw (any body type) or for code 4:
            ' the profile goes straight out to the nominal radius at y 0, so the thread runs the
            ' whole length.
            objPathSC.SetStartPoint((0), 0)
            objPathSC.AddLineTo((dblNominalSizeInPageUnits / 2), 0)

        End If

        ' Every point case ends on the axis at minus the length and returns to the origin; codes
        ' outside 1 to 5 add nothing here.
        Select Case lngPointType
            Case 1
                ' Flat end: the profile goes straight down at the thread radius to the full
                ' length.
                Call DoCosmeticThreadAdjustment(objPathSC, (dblNominalSizeInPageUnits / 2), (-dblLengthMinusThreads))
                objPathSC.AddLineTo((0), (-dblLengthMinusThreads))
                objPathSC.AddLineTo((0), 0)
            Case 2
                '/* Thread Height / 4 */
                dblChamferLength = dblHalfThreadHeight / 2
                ' A quarter pitch: (1/18) / 4, about 0.0139 inches at 18 threads per inch. The
                ' chamfer begins that far above the tip.
                dblChamferLengthInPageUnits = Utils.InchesToPageUnits(dblChamferLength)
                Call DoCosmeticThreadAdjustment(objPathSC, (dblNominalSizeInPageUnits / 2), dblChamferLengthInPageUnits - dblLengthMinusThreads)
                Call DoCosmeticThreadAdjustment(objPathSC, (dblNominalSizeInPageUnits / 2) - dblChamferLength, (-dblLengthMinusThreads))
                objPathSC.AddLineTo((0), (-dblLengthMinusThreads))
                objPathSC.AddLineTo((0), 0)
            Case 3
                ' Round point: R is 1.25 times the slightly reduced diameter D. With D 1, R is
                ' 1.25, and the arc begins 1.25 - sqrt(1.5625 - 0.25), about 0.104, above the tip.
                dblRadiusFillet = 1.25 * (dblNominalSizeInPageUnits * 0.9995)
                dblThreadBeginning = dblRadiusFillet - ((((dblRadiusFillet ^ 2) - ((dblNominalSizeInPageUnits * 0.9995 / 2) ^ 2))) ^ 0.5)
                ' Heads.GetEllipticalRatio turns that height and the radius into the value stored
                ' in dblPointLength, which AddArcTo takes as its third argument.
                dblPointLength = Heads.GetEllipticalRatio(dblThreadBeginning, dblNominalSizeInPageUnits / 2)

                Call DoCosmeticThreadAdjustment(objPathSC, (dblNominalSizeInPageUnits / 2), dblThreadBeginning - dblLengthMinusThreads)
                objPathSC.AddArcTo(0, -dblLengthMinusThreads, dblPointLength)
                objPathSC.AddLineTo((0), 0)
            Case 4 'iafbhd-head/cone-point/NOCORE
                '/* Radius *0.9995 */
                dblPointWidth = ((dblNominalSizeInPageUnits / 2) * 0.9995)
                ' Cone: the point height is 0.9995 of the radius, so the taper is close to 45
                ' degrees; a 0.125 radius gives a height of about 0.1249.
                Call DoCosmeticThreadAdjustment(objPathSC, dblNominalSizeInPageUnits / 2, dblPointWidth - dblLengthMinusThreads)
                objPathSC.AddLineTo(0, -dblLengthMinusThreads)
                objPathSC.AddLineTo(0, 0)
            Case 5
                ' Tapping point: 40 degrees converted to radians. The height is the radius times
                ' tan(90 - 20 degrees), about 2.747 times the radius, which is 0.3434 inches for a
                ' 0.25 nominal size before conversion.
                dblWaistedShankAngle1 = 40 * 3.14159265358979 / 180
                '/* point height = (bolt dia radius) * Tan (PI/2 - angle/2) */
                dblPointHeight = (dblNominalSize / 2) * Math.Tan(3.14159265358979 / 2 - (dblWaistedShankAngle1 / 2))
                dblPointHeight = Utils.InchesToPageUnits(dblPointHeight)
                Call DoCosmeticThreadAdjustment(objPathSC, (dblNominalSizeInPageUnits / 2), dblPointHeight - dblLengthMinusThreads)
                objPathSC.AddLineTo((0), (-dblLengthMinusThreads))
                objPathSC.AddLineTo((0), 0)
                ' This case applies the texture once here. It samples at the thread radius and at
                ' the average of y (height - length) and y (-length), all converted with
                ' Utils.PageUnitsToCent. The general call after the Select then reuses the same
                ' thread component.
                X = Utils.PageUnitsToCent(dblNominalSizeInPageUnits / 2)
                H = X
                dblDistance = (dblPointHeight - dblLengthMinusThreads - dblLengthMinusThreads) / 2
                dblDistance = Utils.PageUnitsToCent(dblDistance)
                SetSurfaceFinish(objScrewBody, X, H, dblDistance)
        End Select


        ' Texture sample point for all cases: X and H are both the radius in the units
        ' Utils.PageUnitsToCent returns, and the distance is aimed at the middle of the threaded
        ' section.
        X = Utils.PageUnitsToCent(dblNominalSizeInPageUnits / 2)
        H = X
        If Not lngPointType = 5 Then
            ' Midpoint of the threaded part: with thread 1.5 and length 4, 0.75 - 4 = -3.25,
            ' halfway between the thread start at -2.5 and the tip at -4.
            dblDistance = dblThreadLength / 2 - dblLengthMinusThreads
        Else
            ' Point code 5 averages the thread start and the top of the tapping point instead.
            dblDistance = (dblThreadLength - dblLengthMinusThreads + (dblPointHeight - dblLengthMinusThreads)) / 2
        End If

        dblDistance = Utils.PageUnitsToCent(dblDistance)

        ' Outline body types use their own reference y: the head-end length for 5, LenEnd for 6,
        ' and LenFst for 8 to 11.
        If lngBodyType = 5 Then 'iafbsmco ms-phillips 
            dblDistance = Utils.PageUnitsToCent(-dblLengthHead)

        ElseIf lngBodyType = 6 Then 'lghfbssl-slotted 
            dblDistance = Utils.PageUnitsToCent(-UIHelper.m_ScrewData.m_LenEnd)

        ElseIf lngBodyType = 8 Or lngBodyType = 9 Or lngBodyType = 10 Or lngBodyType = 11 Then
            dblDistance = Utils.PageUnitsToCent(-UIHelper.m_ScrewData.m_LenFst)

        End If
        ' The material finish goes on the parent shape, while the thread texture below goes on the
        ' body itself.
        Utils.SetSurfaceFinish(objParent, sSurfaceFinishType)
        SetSurfaceFinish(objScrewBody, X, H, dblDistance)

        ' Update runs after all path and texture edits, and ResetSizeBox is called only once the
        ' body is updated.
        objScrewBody.Update()
        objScrewBody.ResetSizeBox()
    End Sub

    '*************************************************************************************
    '      Name: 	CreateHead
    '
    '      Purpose: This routine create a head of a screw
    '
    '      Parameters: 
    '					objParent 		Parent object
    '        tPosition 	 		orientation typing data
    '
    '      Returns: XRecessData type
    '
    '*************************************************************************************
    Private Function CreateHead( _
        ByVal objParent As Object, _
        ByRef tPosition As Globals_Renamed.typShapeOrientation) As typXRecessData
        '/***** generic head data *****/
        Dim X As typXRecessData
        ' Each head case gathers sizes, names the outer shape through Shapes.SetNamingConvention,
        ' builds the head with a Heads routine and copies that head's top position into X. Sizes
        ' come either from the standards table (GetDimension by index, then
        ' Utils.InchesToPageUnits) or straight from UIHelper.m_ScrewData without conversion. X's
        ' slot sizes carry whichever units their case used.
        Dim XHD As Heads.typHeadData
        Dim dblSlotWidth As Double, dblSlotDepth As Double
        '/***** hexagon head data *****/
        Dim dblHexHeadDiameter As Double, dblHexHeadHeight As Double
        '/***** hexagon flange head data *****/
        Dim dblHexFlangeHeadDiameter As Double, dblHexFlangeHeadHeight As Double
        Dim dblHexFlangeHeadWidthAcrossFlats As Double, dblHexFlangeHeadFlangeDiameter As Double
        Dim dblHexFlangeHeadFlangeHeight As Double
        '/***** hexagon head with washer data *****/
        Dim dblHexHeadWasherHeadDiameter As Double, dblHexHeadWasherHeadHeight As Double
        Dim dblHexHeadWasherHeadWidthAcrossFlats As Double, dblHexHeadWasherHeadWasherDiameter As Double
        '/***** Cheese head data *****/
        Dim dblCheeseHeadDiameter As Double, dblCheeseHeadHeight As Double
        '/***** Filister head data *****/
        Dim dblFilisterHeadDiameter As Double, dblFilisterHeadHeight As Double, dblOvalHeadHoleLength As Double
        '/***** Creating Pan data *****/
        Dim dblPanHeadDiameter As Double, dblPanHeadHeight As Double, dblPanHoleDiameter As Double
        Dim dlbOvalHeadHoleLength As Double
        '/***** round head data *****/
        Dim dblRoundHeadDiameter As Double, dblRoundHeadHeight As Double
        '/***** socketHead Cap data *****/
        Dim dblSCDiameter As Double, dblSCHeadHeight As Double, dblSCHexDiameter As Double
        '/***** countersunk head data *****/
        Const dblOvalHeadCSAngle1 As Double = 82
        Dim dblFlatHeadHeight As Double, dblSkirtDiameter As Double
        '/***** oval head data *****/
        Dim dblOvalHeadDiameter As Double, dblOvalHeadHeight As Double, dblOvalHoleDiameter As Double
        Dim dblOvalHoleLength As Double, dblOvalHeadHoleChamferLength As Double, dblOvalHoleThreadDiameter As Double
        '/***** wing head data *****/
        Dim dblWingHeadA As Double, dblWingHeadB As Double, dblWingHeadC As Double
        Dim dblWingHeadD As Double, dblWingHeadE As Double, dblWingHeadF As Double
        Dim dblWingHeadR As Double
        '/***** thumb head data *****/
        Dim dblThumbHeadA As Double, dblThumbHeadB As Double, dblThumbHeadC As Double
        Dim dblThumbHeadD As Double, dblThumbHeadE As Double
        Dim dlbThumbHeadChamferlength1 As Double, dblHoleLength As Double
        Dim dblThumbHeadChamferlength2 As Double, dblCountersunkdiameter As Double
        '/***** square set head data *****/
        Dim dblSquareheadHeight As Double, dblSquareheadBodydiameter As Double
        Dim dblSquareheadSQlength As Double, dblSquareheadSQdepth As Double


        ' The table object is configured before the Select, and each case that reads it sets
        ' ObjectType and calls SetDimensionsTable before any GetDimension.
        Dim fstfasthead As New ICAOStandard.FastenerStandards

        '/*call fasteners standard*/
        If Not Metric Then
            ' False selects the inch-unit standards and True the ISO tables; the nominal size
            ' passed below is the inch field either way.
            fstfasthead.StandardType = StandardSystem.ICUnitsStandards
        Else
            fstfasthead.StandardType = StandardSystem.ISOStandards
        End If
        fstfasthead.FastenerObject = 6
        fstfasthead.NominalSize = dblNominalSize

        '/*post status */
        Call UIHelper.SetDisplayText(My.Resources.IDS_SB_CREATING_SCREW_HEAD)

        '/* determine the type of head to create */
        Select Case lngHeadType
            ' Hex: the table is prepared, but every size, including the slot, comes from the
            ' fastener data.
            Case 1 'hex
                fstfasthead.ObjectType = 1
                fstfasthead.SetDimensionsTable()
                dblHexHeadDiameter = UIHelper.m_ScrewData.m_HeadDia
                dblHexHeadHeight = UIHelper.m_ScrewData.m_HeadHeight
                dblSlotWidth = UIHelper.m_ScrewData.m_SlotWidth
                dblSlotDepth = UIHelper.m_ScrewData.m_SlotDepth
                X.dblSlotWidth = dblSlotWidth
                X.dblSlotDepth = dblSlotDepth
                Call Shapes.SetNamingConvention(objParent, dblScrewLength, dblNominalSize, My.Resources.IDS_SN_SCREW_HEX, Metric)
                XHD = Heads.CreateHex(objParent, dblHexHeadDiameter, dblHexHeadHeight, tPosition, False)
                ' The recess is later placed at this top-of-head position.
                Shapes.SetPositionsEqual(X.tPosition, XHD.tPositionAtTop)
                X.dblHeadDiameter = XHD.dblHeadDiameter
            Case 2 'hex washer
                fstfasthead.ObjectType = 2
                fstfasthead.SetDimensionsTable()

                ' Hex washer: table indices 1 to 4 give the head sizes, and 24 and 23 give the
                ' slot width and depth.
                dblHexHeadWasherHeadDiameter = fstfasthead.GetDimension(1)
                dblHexHeadWasherHeadHeight = fstfasthead.GetDimension(2)
                dblHexHeadWasherHeadWidthAcrossFlats = fstfasthead.GetDimension(3)
                dblHexHeadWasherHeadWasherDiameter = fstfasthead.GetDimension(4)
                dblSlotWidth = fstfasthead.GetDimension(24)
                dblSlotDepth = fstfasthead.GetDimension(23)

                ' Table values are converted one by one, and so are the slot sizes stored in X,
                ' unlike the fastener-data cases.
                dblHexHeadWasherHeadDiameter = Utils.InchesToPageUnits(dblHexHeadWasherHeadDiameter)
                dblHexHeadWasherHeadHeight = Utils.InchesToPageUnits(dblHexHeadWasherHeadHeight)
                dblHexHeadWasherHeadWidthAcrossFlats = Utils.InchesToPageUnits(dblHexHeadWasherHeadWidthAcrossFlats)
                dblHexHeadWasherHeadWasherDiameter = Utils.InchesToPageUnits(dblHexHeadWasherHeadWasherDiameter)

                X.dblSlotWidth = Utils.InchesToPageUnits(dblSlotWidth)
                X.dblSlotDepth = Utils.InchesToPageUnits(dblSlotDepth)

                Call Shapes.SetNamingConvention(objParent, dblScrewLength, dblNominalSize, My.Resources.IDS_SN_SCREW_HEX_WASHER, Metric)
                XHD = Heads.CreateHexWasher(objParent, dblHexHeadWasherHeadDiameter, dblHexHeadWasherHeadHeight, dblHexHeadWasherHeadWidthAcrossFlats, dblHexHeadWasherHeadWasherDiameter, tPosition)
                Shapes.SetPositionsEqual(X.tPosition, XHD.tPositionAtTop)
                X.dblHeadDiameter = XHD.dblHeadDiameter

            Case 3 'hex flange
                fstfasthead.ObjectType = 3
                fstfasthead.SetDimensionsTable()
                ' Hex flange reads indices 1, 2, 5, 6 and 7, skipping 3 and 4, which the washer
                ' case uses.
                dblHexFlangeHeadDiameter = fstfasthead.GetDimension(1)
                dblHexFlangeHeadHeight = fstfasthead.GetDimension(2)
                dblHexFlangeHeadWidthAcrossFlats = fstfasthead.GetDimension(5)
                dblHexFlangeHeadFlangeDiameter = fstfasthead.GetDimension(6)
                dblHexFlangeHeadFlangeHeight = fstfasthead.GetDimension(7)
                dblSlotWidth = fstfasthead.GetDimension(24)
                dblSlotDepth = fstfasthead.GetDimension(23)

                dblHexFlangeHeadDiameter = Utils.InchesToPageUnits(dblHexFlangeHeadDiameter)
                dblHexFlangeHeadHeight = Utils.InchesToPageUnits(dblHexFlangeHeadHeight)
                dblHexFlangeHeadWidthAcrossFlats = Utils.InchesToPageUnits(dblHexFlangeHeadWidthAcrossFlats)
                dblHexFlangeHeadFlangeDiameter = Utils.InchesToPageUnits(dblHexFlangeHeadFlangeDiameter)
                dblHexFlangeHeadFlangeHeight = Utils.InchesToPageUnits(dblHexFlangeHeadFlangeHeight)

                X.dblSlotWidth = Utils.InchesToPageUnits(dblSlotWidth)
                X.dblSlotDepth = Utils.InchesToPageUnits(dblSlotDepth)
                Call Shapes.SetNamingConvention(objParent, dblScrewLength, dblNominalSize, My.Resources.IDS_SN_SCREW_HEX_FLANGE, Metric)
                XHD = Heads.CreateHexFlange(objParent, dblHexFlangeHeadDiameter, dblHexFlangeHeadHeight, dblHexFlangeHeadWidthAcrossFlats, dblHexFlangeHeadFlangeDiameter, dblHexFlangeHeadFlangeHeight, tPosition)
                Shapes.SetPositionsEqual(X.tPosition, XHD.tPositionAtTop)
                X.dblHeadDiameter = XHD.dblHeadDiameter

            Case 11 'cheese
                fstfasthead.ObjectType = 4
                fstfasthead.SetDimensionsTable()

                ' Cheese: the head and slot sizes come only from the fastener data, although the
                ' table was prepared above.
                dblCheeseHeadDiameter = UIHelper.m_ScrewData.m_HeadDia
                dblCheeseHeadHeight = UIHelper.m_ScrewData.m_HeadHeight
                dblSlotWidth = UIHelper.m_ScrewData.m_SlotWidth
                dblSlotDepth = UIHelper.m_ScrewData.m_SlotDepth
                X.dblSlotWidth = dblSlotWidth
                X.dblSlotDepth = dblSlotDepth
                Call Shapes.SetNamingConvention(objParent, dblScrewLength, dblNominalSize, My.Resources.IDS_SN_SCREW_CHEESE, Metric)
                XHD = Heads.CreateCheese(objParent, dblCheeseHeadDiameter, dblCheeseHeadHeight, tPosition)
                Shapes.SetPositionsEqual(X.tPosition, XHD.tPositionAtTop)
                X.dblHeadDiameter = XHD.dblHeadDiameter

            Case 12 'fillister
                fstfasthead.ObjectType = 5
                fstfasthead.SetDimensionsTable()

                ' Fillister passes the fastener data's hole length as its third size.
                dblFilisterHeadDiameter = UIHelper.m_ScrewData.m_HeadDia
                dblFilisterHeadHeight = UIHelper.m_ScrewData.m_HeadHeight
                dblOvalHeadHoleLength = UIHelper.m_ScrewData.m_HoleLen
                dblSlotWidth = UIHelper.m_ScrewData.m_SlotWidth
                dblSlotDepth = UIHelper.m_ScrewData.m_SlotDepth

                X.dblSlotWidth = UIHelper.m_ScrewData.m_SlotWidth
                X.dblSlotDepth = UIHelper.m_ScrewData.m_SlotDepth
                Call Shapes.SetNamingConvention(objParent, dblScrewLength, dblNominalSize, My.Resources.IDS_SN_SCREW_FILLISTER, Metric)
                XHD = Heads.CreateFillister(objParent, dblFilisterHeadDiameter, dblFilisterHeadHeight, dblOvalHeadHoleLength, tPosition)
                Shapes.SetPositionsEqual(X.tPosition, XHD.tPositionAtTop)
                X.dblHeadDiameter = XHD.dblHeadDiameter

            Case 13 'pan
                fstfasthead.ObjectType = 6
                fstfasthead.SetDimensionsTable()
                dblPanHeadDiameter = UIHelper.m_ScrewData.m_HeadDia
                dblPanHeadHeight = UIHelper.m_ScrewData.m_HeadHeight
                dlbOvalHeadHoleLength = fstfasthead.GetDimension(10)
                ' The hole diameter comes from the fastener data and is passed to Heads.CreatePan.
                dblPanHoleDiameter = UIHelper.m_ScrewData.m_HoleDia

                dblSlotWidth = UIHelper.m_ScrewData.m_SlotWidth
                dblSlotDepth = UIHelper.m_ScrewData.m_SlotDepth
                X.dblSlotWidth = dblSlotWidth
                X.dblSlotDepth = dblSlotDepth

                Call Shapes.SetNamingConvention(objParent, dblScrewLength, dblNominalSize, My.Resources.IDS_SN_SCREW_PAN, Metric)
                XHD = Heads.CreatePan(objParent, dblPanHeadDiameter, dblPanHeadHeight, dblPanHoleDiameter, tPosition)
                Shapes.SetPositionsEqual(X.tPosition, XHD.tPositionAtTop)
                X.dblHeadDiameter = XHD.dblHeadDiameter

            Case 7 'round
                fstfasthead.ObjectType = 7
                fstfasthead.SetDimensionsTable()

                ' Round head: the diameter comes from index 8 and the height from index 2,
                ' converted like the slot sizes.
                dblRoundHeadDiameter = fstfasthead.GetDimension(8)
                dblRoundHeadHeight = fstfasthead.GetDimension(2)

                dblSlotWidth = fstfasthead.GetDimension(24)
                dblSlotDepth = fstfasthead.GetDimension(23)

                dblRoundHeadDiameter = Utils.InchesToPageUnits(dblRoundHeadDiameter)
                dblRoundHeadHeight = Utils.InchesToPageUnits(dblRoundHeadHeight)
                X.dblSlotWidth = Utils.InchesToPageUnits(dblSlotWidth)
                X.dblSlotDepth = Utils.InchesToPageUnits(dblSlotDepth)

                Call Shapes.SetNamingConvention(objParent, dblScrewLength, dblNominalSize, My.Resources.IDS_SN_SCREW_ROUND, Metric)
                XHD = Heads.CreateRound(objParent, dblRoundHeadDiameter, dblRoundHeadHeight, tPosition)
                Shapes.SetPositionsEqual(X.tPosition, XHD.tPositionAtTop)
                X.dblHeadDiameter = XHD.dblHeadDiameter

            Case 14 'socket head cap
                fstfasthead.ObjectType = 8
                fstfasthead.SetDimensionsTable()
                ' Socket head: index 8 gives the diameter, 2 the height, and 11 the socket size
                ' passed as the hex diameter.
                dblSCDiameter = fstfasthead.GetDimension(8)
                dblSCHeadHeight = fstfasthead.GetDimension(2)
                dblSCHexDiameter = fstfasthead.GetDimension(11)
                dblSlotWidth = fstfasthead.GetDimension(24)
                dblSlotDepth = fstfasthead.GetDimension(23)

                dblSCDiameter = Utils.InchesToPageUnits(dblSCDiameter)
                dblSCHeadHeight = Utils.InchesToPageUnits(dblSCHeadHeight)
                dblSCHexDiameter = Utils.InchesToPageUnits(dblSCHexDiameter)

                X.dblSlotWidth = Utils.InchesToPageUnits(dblSlotWidth)
                X.dblSlotDepth = Utils.InchesToPageUnits(dblSlotDepth)

                Call Shapes.SetNamingConvention(objParent, dblScrewLength, dblNominalSize, My.Resources.IDS_SN_SCREW_SOCKET, Metric)
                XHD = Heads.CreateSocket(objParent, dblSCDiameter, dblSCHeadHeight, dblSCHexDiameter, tPosition)
                Shapes.SetPositionsEqual(X.tPosition, XHD.tPositionAtTop)
                X.dblHeadDiameter = XHD.dblHeadDiameter

            Case 9 'countersunk
                fstfasthead.ObjectType = 9
                fstfasthead.SetDimensionsTable()
                dblFlatHeadHeight = UIHelper.m_ScrewData.m_HeadHeight
                dblSlotWidth = UIHelper.m_ScrewData.m_SlotWidth
                dblSlotDepth = UIHelper.m_ScrewData.m_SlotDepth
                ' Countersunk: the body diameter is converted for the skirt and passed with
                ' dblOvalHeadCSAngle1 (82), while the head height is unconverted fastener data.
                dblSkirtDiameter = Utils.InchesToPageUnits(dblBodyDiameter)
                X.dblSlotWidth = UIHelper.m_ScrewData.m_SlotWidth
                X.dblSlotDepth = UIHelper.m_ScrewData.m_SlotDepth
                Call Shapes.SetNamingConvention(objParent, dblScrewLength, dblNominalSize, My.Resources.IDS_SN_SCREW_COUNTERSUNK, Metric)
                XHD = Heads.CreateCountersunk(objParent, dblFlatHeadHeight, dblSkirtDiameter, dblOvalHeadCSAngle1, tPosition)
                Shapes.SetPositionsEqual(X.tPosition, XHD.tPositionAtTop)
                X.dblHeadDiameter = XHD.dblHeadDiameter

            Case 15 'oval
                fstfasthead.ObjectType = 10
                fstfasthead.SetDimensionsTable()
                ' Oval: every size comes from the fastener data, with m_Dia used as the hole
                ' diameter.
                dblOvalHeadDiameter = UIHelper.m_ScrewData.m_HeadDia
                dblOvalHeadHeight = UIHelper.m_ScrewData.m_HeadHeight
                dblOvalHeadHoleLength = UIHelper.m_ScrewData.m_HoleLen
                dblSlotWidth = UIHelper.m_ScrewData.m_SlotWidth
                dblSlotDepth = UIHelper.m_ScrewData.m_SlotDepth
                dblOvalHoleDiameter = UIHelper.m_ScrewData.m_Dia

                X.dblSlotWidth = dblSlotWidth
                X.dblSlotDepth = dblSlotDepth
                Call Shapes.SetNamingConvention(objParent, dblScrewLength, dblNominalSize, My.Resources.IDS_SN_SCREW_OVAL, Metric)
                XHD = Heads.CreateOval(objParent, dblOvalHeadDiameter, dblOvalHeadHeight, dblOvalHeadHoleLength, dblOvalHoleDiameter, tPosition)
                Shapes.SetPositionsEqual(X.tPosition, XHD.tPositionAtTop)
                X.dblHeadDiameter = XHD.dblHeadDiameter

            Case 17 'wing
                fstfasthead.ObjectType = 11
                fstfasthead.SetDimensionsTable()
                ' Wing: six table sizes at indices 12 to 17, all converted. Nothing is stored in
                ' X, which CreateInPart allows for by skipping the recess.
                dblWingHeadA = fstfasthead.GetDimension(12)
                dblWingHeadB = fstfasthead.GetDimension(13)
                dblWingHeadC = fstfasthead.GetDimension(14)
                dblWingHeadD = fstfasthead.GetDimension(15)
                dblWingHeadE = fstfasthead.GetDimension(16)
                dblWingHeadF = fstfasthead.GetDimension(17)

                dblWingHeadA = Utils.InchesToPageUnits(dblWingHeadA)
                dblWingHeadB = Utils.InchesToPageUnits(dblWingHeadB)
                dblWingHeadC = Utils.InchesToPageUnits(dblWingHeadC)
                dblWingHeadD = Utils.InchesToPageUnits(dblWingHeadD)
                dblWingHeadE = Utils.InchesToPageUnits(dblWingHeadE)
                dblWingHeadF = Utils.InchesToPageUnits(dblWingHeadF)

                ' The wing radius argument is the nominal size converted to page units.
                dblWingHeadR = Utils.InchesToPageUnits(dblNominalSize)
                Call Shapes.SetNamingConvention(objParent, dblScrewLength, dblNominalSize, My.Resources.IDS_SN_SCREW_WING, Metric)
                Call Heads.CreateWing(objParent, dblWingHeadA, dblWingHeadB, dblWingHeadC, dblWingHeadD, dblWingHeadE, dblWingHeadF, dblWingHeadR, tPosition)

            Case 16 'thumb
                fstfasthead.ObjectType = 12
                fstfasthead.SetDimensionsTable()
                ' Thumb: indices 18 to 22, each converted below.
                dblThumbHeadA = fstfasthead.GetDimension(18)
                dblThumbHeadB = fstfasthead.GetDimension(19)
                dblThumbHeadC = fstfasthead.GetDimension(20)
                dblThumbHeadD = fstfasthead.GetDimension(21)
                dblThumbHeadE = fstfasthead.GetDimension(22)

                dblThumbHeadA = Utils.InchesToPageUnits(dblThumbHeadA)
                dblThumbHeadB = Utils.InchesToPageUnits(dblThumbHeadB)
                dblThumbHeadC = Utils.InchesToPageUnits(dblThumbHeadC)
                dblThumbHeadD = Utils.InchesToPageUnits(dblThumbHeadD)
                dblThumbHeadE = Utils.InchesToPageUnits(dblThumbHeadE)
                Call Shapes.SetNamingConvention(objParent, dblScrewLength, dblNominalSize, My.Resources.IDS_SN_SCREW_THUMB, Metric)
                ' B is passed before A.
                Call Heads.CreateThumb(objParent, dblThumbHeadB, dblThumbHeadA, dblThumbHeadC, dblThumbHeadD, dblThumbHeadE, tPosition)

            Case 18 'no head
                ' No head: the recess sits at the body's own position, with m_Dia standing in for
                ' the head diameter.
                Call Shapes.SetNamingConvention(objParent, dblScrewLength, dblNominalSize, My.Resources.IDS_SN_SCREW_NO_HEAD, Metric)
                X.dblSlotWidth = UIHelper.m_ScrewData.m_SlotWidth
                X.dblSlotDepth = UIHelper.m_ScrewData.m_SlotDepth
                X.dblHeadDiameter = UIHelper.m_ScrewData.m_Dia
                Shapes.SetPositionsEqual(X.tPosition, tPosition)
            Case 19
                '/*--------------------PLAIN HEAD-----------------*/
                dblOvalHeadHeight = UIHelper.m_ScrewData.m_HeadHeight
                dblSlotWidth = UIHelper.m_ScrewData.m_SlotWidth
                dblSlotDepth = UIHelper.m_ScrewData.m_SlotDepth
                dblCountersunkdiameter = Utils.InchesToPageUnits(dblBodyDiameter)
                X.dblSlotWidth = UIHelper.m_ScrewData.m_SlotWidth
                X.dblSlotDepth = UIHelper.m_ScrewData.m_SlotDepth
                Call Shapes.SetNamingConvention(objParent, dblScrewLength, dblNominalSize, My.Resources.IDS_SN_SCREW_PLAIN, Metric)
                ' Plain head: the converted body diameter, dblOvalHeadCSAngle1 and the
                ' fastener-data head diameter are passed to Heads.CreatePlain.
                XHD = Heads.CreatePlain(objParent, dblOvalHeadHeight, dblCountersunkdiameter, dblOvalHeadCSAngle1, tPosition, UIHelper.m_ScrewData.m_HeadDia)
                Shapes.SetPositionsEqual(X.tPosition, XHD.tPositionAtTop)
                ' Replaces the recess Z with 0.065 rather than adding to the head-top value.
                ' CreateCrossRecess later adds the head height for a slot when
                ' UIHelper.CurrentScrewData reports head code 19 or 20.
                X.tPosition.dblZpos = 0.065
                X.dblHeadDiameter = XHD.dblHeadDiameter
            Case 20
                '/*--------------------GB OVAL HEAD-----------------*/
                fstfasthead.ObjectType = 10
                ' Code 20 sets ObjectType but prepares no table. Every size comes from the
                ' fastener data, with m_Dia as the thread diameter and m_HoleDia as the hole
                ' diameter.
                dblOvalHeadDiameter = UIHelper.m_ScrewData.m_HeadDia
                dblOvalHeadHeight = UIHelper.m_ScrewData.m_HeadHeight
                dblOvalHoleLength = UIHelper.m_ScrewData.m_HoleLen
                dblSlotWidth = UIHelper.m_ScrewData.m_SlotWidth
                dblSlotDepth = UIHelper.m_ScrewData.m_SlotDepth
                dblOvalHoleDiameter = UIHelper.m_ScrewData.m_HoleDia
                dblOvalHeadHoleChamferLength = UIHelper.m_ScrewData.m_ChamferLen1
                dblOvalHoleThreadDiameter = UIHelper.m_ScrewData.m_Dia
                X.dblSlotWidth = dblSlotWidth
                X.dblSlotDepth = dblSlotDepth
                Call Shapes.SetNamingConvention(objParent, dblScrewLength, dblNominalSize, My.Resources.IDS_SN_SCREW_OVAL, Metric)
                XHD = Heads.CreateGBOval(objParent, dblOvalHeadDiameter, dblOvalHeadHeight, dblOvalHoleLength, dblOvalHoleThreadDiameter, dblOvalHoleDiameter, dblOvalHeadHoleChamferLength, tPosition)
                Shapes.SetPositionsEqual(X.tPosition, XHD.tPositionAtTop)
                X.dblHeadDiameter = XHD.dblHeadDiameter
            Case 26
                '/*--------------------PLAIN HEAD WITH SHOULDER-----------------*/
                dblOvalHeadHeight = UIHelper.m_ScrewData.m_HeadHeight
                dblSlotWidth = UIHelper.m_ScrewData.m_SlotWidth
                dblSlotDepth = UIHelper.m_ScrewData.m_SlotDepth
                dblCountersunkdiameter = Utils.InchesToPageUnits(dblBodyDiameter)
                X.dblSlotWidth = UIHelper.m_ScrewData.m_SlotWidth
                X.dblSlotDepth = UIHelper.m_ScrewData.m_SlotDepth
                ' The name gets a literal "str" prefix before the plain-head resource string; code
                ' 29 uses the same prefix.
                Call Shapes.SetNamingConvention(objParent, dblScrewLength, dblNominalSize, "str" + My.Resources.IDS_SN_SCREW_PLAIN, Metric)
                XHD = Heads.CreatePlainWithShoulder(objParent, dblOvalHeadHeight, dblCountersunkdiameter, dblOvalHeadCSAngle1, tPosition, UIHelper.m_ScrewData.m_HeadDia, UIHelper.m_ScrewData.m_ChamferLen1)
                Shapes.SetPositionsEqual(X.tPosition, XHD.tPositionAtTop)
                ' Unlike codes 19 and 29, the 0.065 is added to the head-top Z: a top at 1.2 gives
                ' 1.265, whereas code 19 would give 0.065.
                X.tPosition.dblZpos = X.tPosition.dblZpos + 0.065
                X.dblHeadDiameter = XHD.dblHeadDiameter
            Case 29
                '/*--------------------LARGE PLAIN HEAD-----------------*/
                dblOvalHeadHeight = UIHelper.m_ScrewData.m_HeadHeight
                dblSlotWidth = UIHelper.m_ScrewData.m_SlotWidth
                dblSlotDepth = UIHelper.m_ScrewData.m_SlotDepth
                dblCountersunkdiameter = Utils.InchesToPageUnits(dblBodyDiameter)
                X.dblSlotWidth = UIHelper.m_ScrewData.m_SlotWidth
                X.dblSlotDepth = UIHelper.m_ScrewData.m_SlotDepth
                Call Shapes.SetNamingConvention(objParent, dblScrewLength, dblNominalSize, "str" + My.Resources.IDS_SN_SCREW_PLAIN, Metric)
                XHD = Heads.CreateLargePlain(objParent, dblOvalHeadHeight, dblCountersunkdiameter, dblOvalHeadCSAngle1, tPosition, UIHelper.m_ScrewData.m_HeadDia)
                Shapes.SetPositionsEqual(X.tPosition, XHD.tPositionAtTop)
                ' Absolute Z, as for code 19.
                X.tPosition.dblZpos = 0.065
                X.dblHeadDiameter = XHD.dblHeadDiameter
            Case 33
                '/*--------------------SLOTTED CAPSTAN TYPE B-----------------*/
                dblOvalHeadHeight = UIHelper.m_ScrewData.m_HeadHeight
                dblSlotWidth = UIHelper.m_ScrewData.m_SlotWidth
                dblSlotDepth = UIHelper.m_ScrewData.m_SlotDepth
                dblCountersunkdiameter = Utils.InchesToPageUnits(dblBodyDiameter)
                X.dblSlotWidth = UIHelper.m_ScrewData.m_SlotWidth
                X.dblSlotDepth = UIHelper.m_ScrewData.m_SlotDepth
                Call Shapes.SetNamingConvention(objParent, dblScrewLength, dblNominalSize, My.Resources.IDS_SN_SCREW_SLOTTEDCAPSTAN, Metric)
                ' Codes 33, 34 and 36 share the name resource and the argument pattern (head
                ' height, head diameter, three chamfer lengths) and differ only in the Heads
                ' routine called.
                XHD = Heads.CreateSlottedCapstanTypeB(objParent, dblOvalHeadHeight, UIHelper.m_ScrewData.m_HeadDia, UIHelper.m_ScrewData.m_ChamferLen1, UIHelper.m_ScrewData.m_ChamferLen2, UIHelper.m_ScrewData.m_ChamferLen3, tPosition)
                Shapes.SetPositionsEqual(X.tPosition, XHD.tPositionAtTop)
                X.dblHeadDiameter = XHD.dblHeadDiameter
            Case 34
                '/*--------------------SLOTTED CAPSTAN TYPE C-----------------*/
                dblOvalHeadHeight = UIHelper.m_ScrewData.m_HeadHeight
                dblSlotWidth = UIHelper.m_ScrewData.m_SlotWidth
                dblSlotDepth = UIHelper.m_ScrewData.m_SlotDepth
                dblCountersunkdiameter = Utils.InchesToPageUnits(dblBodyDiameter)
                X.dblSlotWidth = UIHelper.m_ScrewData.m_SlotWidth
                X.dblSlotDepth = UIHelper.m_ScrewData.m_SlotDepth
                Call Shapes.SetNamingConvention(objParent, dblScrewLength, dblNominalSize, My.Resources.IDS_SN_SCREW_SLOTTEDCAPSTAN, Metric)
                XHD = Heads.CreateSlottedCapstanTypeC(objParent, dblOvalHeadHeight, UIHelper.m_ScrewData.m_HeadDia, UIHelper.m_ScrewData.m_ChamferLen1, UIHelper.m_ScrewData.m_ChamferLen2, UIHelper.m_ScrewData.m_ChamferLen3, tPosition)
                Shapes.SetPositionsEqual(X.tPosition, XHD.tPositionAtTop)
                X.dblHeadDiameter = XHD.dblHeadDiameter
            Case 36
                '/*--------------------SLOTTED CAPSTAN-----------------*/
                dblOvalHeadHeight = UIHelper.m_ScrewData.m_HeadHeight
                dblSlotWidth = UIHelper.m_ScrewData.m_SlotWidth
                dblSlotDepth = UIHelper.m_ScrewData.m_SlotDepth
                dblCountersunkdiameter = Utils.InchesToPageUnits(dblBodyDiameter)
                X.dblSlotWidth = UIHelper.m_ScrewData.m_SlotWidth
                X.dblSlotDepth = UIHelper.m_ScrewData.m_SlotDepth
                Call Shapes.SetNamingConvention(objParent, dblScrewLength, dblNominalSize, My.Resources.IDS_SN_SCREW_SLOTTEDCAPSTAN, Metric)
                XHD = Heads.CreateSlottedCapstan(objParent, dblOvalHeadHeight, UIHelper.m_ScrewData.m_HeadDia, UIHelper.m_ScrewData.m_ChamferLen1, UIHelper.m_ScrewData.m_ChamferLen2, UIHelper.m_ScrewData.m_ChamferLen3, tPosition)
                Shapes.SetPositionsEqual(X.tPosition, XHD.tPositionAtTop)
                X.dblHeadDiameter = XHD.dblHeadDiameter
            Case 39 'hexagon socket
                dblOvalHeadHeight = UIHelper.m_ScrewData.m_HeadHeight
                dblSlotWidth = UIHelper.m_ScrewData.m_SlotWidth
                dblSlotDepth = UIHelper.m_ScrewData.m_SlotDepth
                dblCountersunkdiameter = Utils.InchesToPageUnits(dblBodyDiameter)
                X.dblSlotWidth = UIHelper.m_ScrewData.m_SlotWidth
                X.dblSlotDepth = UIHelper.m_ScrewData.m_SlotDepth
                Call Shapes.SetNamingConvention(objParent, dblScrewLength, dblNominalSize, My.Resources.IDS_SN_SCREW_HEXGONSOCKET, Metric)
                ' Hexagon socket passes the fastener data's m_BodyDia as its third size.
                XHD = Heads.CreateHexgon(objParent, dblOvalHeadHeight, UIHelper.m_ScrewData.m_HeadDia, UIHelper.m_ScrewData.m_BodyDia, tPosition)
                Shapes.SetPositionsEqual(X.tPosition, XHD.tPositionAtTop)
                X.dblHeadDiameter = XHD.dblHeadDiameter
            Case 41 'knurled thumb
                dblOvalHeadHeight = UIHelper.m_ScrewData.m_HeadHeight
                dblSlotWidth = UIHelper.m_ScrewData.m_SlotWidth
                dblSlotDepth = UIHelper.m_ScrewData.m_SlotDepth
                dblCountersunkdiameter = Utils.InchesToPageUnits(dblBodyDiameter)
                X.dblSlotWidth = UIHelper.m_ScrewData.m_SlotWidth
                X.dblSlotDepth = UIHelper.m_ScrewData.m_SlotDepth
                Call Shapes.SetNamingConvention(objParent, dblScrewLength, dblNominalSize, My.Resources.IDS_SN_SCREW_KNURLEDTHUMB, Metric)
                dblHoleLength = UIHelper.m_ScrewData.m_HoleLen
                dblOvalHoleDiameter = UIHelper.m_ScrewData.m_HoleDia
                dlbThumbHeadChamferlength1 = UIHelper.m_ScrewData.m_ChamferLen1
                dblThumbHeadChamferlength2 = UIHelper.m_ScrewData.m_ChamferLen2
                ' The chamfer lengths go in the order second, first.
                XHD = Heads.CreateKnurledThumb(objParent, UIHelper.m_ScrewData.m_HeadDia, dblOvalHeadHeight, dblThumbHeadChamferlength2, dlbThumbHeadChamferlength1, dblOvalHoleDiameter, dblHoleLength, tPosition)
                Shapes.SetPositionsEqual(X.tPosition, XHD.tPositionAtTop)
                X.dblHeadDiameter = XHD.dblHeadDiameter
            Case 42 'knurled
                dblOvalHeadHeight = UIHelper.m_ScrewData.m_HeadHeight
                dblCountersunkdiameter = Utils.InchesToPageUnits(dblBodyDiameter)
                dlbThumbHeadChamferlength1 = UIHelper.m_ScrewData.m_ChamferLen1
                Call Shapes.SetNamingConvention(objParent, dblScrewLength, dblNominalSize, My.Resources.IDS_SN_SCREW_KNURLED, Metric)
                ' Knurled: no slot sizes are stored in X, so they stay 0.
                XHD = Heads.CreateKnurled(objParent, UIHelper.m_ScrewData.m_HeadDia, dblOvalHeadHeight, dlbThumbHeadChamferlength1, tPosition)
                Shapes.SetPositionsEqual(X.tPosition, XHD.tPositionAtTop)
                X.dblHeadDiameter = XHD.dblHeadDiameter
            Case 49 'square set
                dblOvalHeadHeight = UIHelper.m_ScrewData.m_HeadHeight
                dblCountersunkdiameter = Utils.InchesToPageUnits(dblBodyDiameter)
                dblSquareheadHeight = UIHelper.m_ScrewData.m_HeadHeight
                dblSquareheadBodydiameter = UIHelper.m_ScrewData.m_HeadDia
                dblSquareheadSQlength = UIHelper.m_ScrewData.m_SlotLength
                dblSquareheadSQdepth = UIHelper.m_ScrewData.m_SlotDepth
                Call Shapes.SetNamingConvention(objParent, dblScrewLength, dblNominalSize, My.Resources.IDS_SN_SCREW_SQUARESET, Metric)
                ' Square set: the fastener data's slot length and depth become the square's length
                ' and depth, and X keeps zero slot sizes.
                XHD = Heads.CreateSquareSet(objParent, dblSquareheadHeight, dblSquareheadSQlength, dblSquareheadBodydiameter, dblSquareheadSQdepth, tPosition)
                Shapes.SetPositionsEqual(X.tPosition, XHD.tPositionAtTop)
                X.dblHeadDiameter = XHD.dblHeadDiameter
        End Select
        fstfasthead = Nothing
        ' A head code that matches no case returns an all-zero X, so any recess is placed at a
        ' zeroed orientation.
        CreateHead = X
    End Function

    Private Sub CreateCrossRecess( _
        ByVal objParent As Object, _
        ByRef tXRecessData As typXRecessData)
        ' Each case first copies X's position into the local tPosition, so the slot's Z adjustment
        ' does not change the caller's structure even though it arrives ByRef. Codes 1, 2 and 4
        ' size the recess from UIHelper.m_ScrewData, while codes 3, 5 and 6 scale X's head and
        ' slot sizes.
        Dim dblRecessLength As Double, dblRecessWidth As Double, dblRecessDepth As Double
        Dim tPosition As Globals_Renamed.typShapeOrientation

        Call UIHelper.SetDisplayText(My.Resources.IDS_SB_CREATING_CROSS_RECESS)
        Select Case lngRecessType
            Case 1 'slot
                dblRecessLength = UIHelper.m_ScrewData.m_SlotLength
                dblRecessWidth = UIHelper.m_ScrewData.m_SlotWidth
                dblRecessDepth = UIHelper.m_ScrewData.m_SlotDepth
                Call Shapes.SetPositionsEqual(tPosition, tXRecessData.tPosition)
                ' Head codes 19 and 20, read from UIHelper.CurrentScrewData rather than this
                ' object's field, lift the slot by the head height: a Z of 0.065 with height 3
                ' becomes 3.065.
                If UIHelper.CurrentScrewData.lngHeadType = 19 Or UIHelper.CurrentScrewData.lngHeadType = 20 Then
                    tPosition.dblZpos = tPosition.dblZpos + UIHelper.m_ScrewData.m_HeadHeight
                End If
                Call Recesses.CreateSlot(objParent, dblRecessWidth, dblRecessDepth, dblRecessLength, tPosition)
            Case 5
                'POZIDRIV Data
                dblRecessLength = (tXRecessData.dblHeadDiameter * 0.7)
                dblRecessWidth = (tXRecessData.dblSlotWidth * 0.75)
                dblRecessDepth = (tXRecessData.dblSlotDepth * 2)
                Call Shapes.SetPositionsEqual(tPosition, tXRecessData.tPosition)
                Call Recesses.CreateTypeII(objParent, dblRecessWidth, dblRecessDepth, dblRecessLength, tPosition)
            Case 6
                'SUPADRIV Data
                dblRecessLength = (tXRecessData.dblHeadDiameter * 0.7)
                dblRecessWidth = (tXRecessData.dblSlotWidth * 0.75)
                dblRecessDepth = (tXRecessData.dblSlotDepth * 2)
                Call Shapes.SetPositionsEqual(tPosition, tXRecessData.tPosition)
                Call Recesses.CreateTypeI(objParent, dblRecessWidth, dblRecessDepth, dblRecessLength, tPosition)
            Case 2
                ' Code 2 uses the fastener-data slot sizes directly.
                dblRecessLength = UIHelper.m_ScrewData.m_SlotLength
                dblRecessWidth = UIHelper.m_ScrewData.m_SlotWidth
                dblRecessDepth = UIHelper.m_ScrewData.m_SlotDepth
                Call Shapes.SetPositionsEqual(tPosition, tXRecessData.tPosition)
                Call Recesses.CreateTypeIA(objParent, dblRecessWidth, dblRecessDepth, dblRecessLength, tPosition)
            Case 3
                'TORNOX Data
                dblRecessWidth = tXRecessData.dblHeadDiameter * 0.45
                dblRecessDepth = tXRecessData.dblSlotDepth * 2
                Call Shapes.SetPositionsEqual(tPosition, tXRecessData.tPosition)
                Call Recesses.CreateTypeIII(objParent, dblRecessWidth, dblRecessDepth, tPosition)
            Case 4
                'HEX Data
                dblRecessWidth = UIHelper.m_ScrewData.m_SlotWidth
                dblRecessDepth = UIHelper.m_ScrewData.m_SlotDepth
                Call Shapes.SetPositionsEqual(tPosition, tXRecessData.tPosition)
                Call Recesses.CreateHex(objParent, dblRecessWidth, dblRecessDepth, tPosition)
        End Select
    End Sub

    '/*-------------------------------------------------------------------------
    '  Name:   Delete
    '
    '  Purpose: This procedure removes the screw shape
    '           from the history of its parent part.
    '
    '-------------------------------------------------------------------------*/
    Public Sub Delete()
        ' Finds the parent of objScrew, then that parent's shape history, and removes objScrew
        ' from it. objScrew has to be set first by CreateInPart, GetScrewData or ICScrew.
        Dim History As Object
        Dim ObjParent As Object
        Dim ObjUnit As New ICAOCommon.SceneUtils
        '/* get parent object */
        ObjParent = ObjUnit.GetShapeParent(objScrew)

        '/* get the part history object */
        History = ObjUnit.GetShapeHistory(ObjParent)

        '/* remove screw from part history */
        History.Shapes.Remove(objScrew)

    End Sub

    ''' <summary>
    ''' The parameter objScrew shadows the field of the same name, so here it is the body passed by
    ''' CreateBody. The three coordinates go to SurfaceFinish as a sample location, and everything
    ''' is skipped when Globals_Renamed.IsThreadTextureThere is False.
    ''' </summary>
    Private Sub SetSurfaceFinish( _
        ByVal objScrew As Object, _
        ByVal dblXPoint As Double, _
        ByVal dblYPoint As Double, _
        ByVal dblZPoint As Double)
        Dim objCustomTexture As Object, objTexture As Object
        Dim dblXNormal As Double, dblYNormal As Double, dblZNormal As Double
        Dim objAppUnit As New ICAOCommon.AppUtils

        If Globals_Renamed.IsThreadTextureThere() Then
            ' Reuses the first thread component, so CreateBody's second call for point code 5
            ' works on the same component.
            If objScrew.Components(EyeShapeComponentTypes.eyeThreadComponent).Count = 0 Then
                objCustomTexture = objScrew.Components(EyeShapeComponentTypes.eyeThreadComponent).Add
            Else
                objCustomTexture = objScrew.Components(EyeShapeComponentTypes.eyeThreadComponent).Item(1)
            End If
            ' The normal is read before Update and later becomes the texture's up direction.
            objScrew.GetNormal(dblXNormal, dblYNormal, dblZNormal)
            objScrew.Update()
            '/* Set texture file information */
            On Error Resume Next
            ' Under On Error Resume Next a failing SurfaceFinish leaves Err set, and the check
            ' below then skips every texture setting.
            objTexture = objCustomTexture.SurfaceFinish(dblXPoint, dblYPoint, dblZPoint, 1, 1, 0)
            If Err.Number = 0 Then
                With objTexture
                    .TextureFile = Globals_Renamed.GetThreadPath() & "\3iaoftt.jpg"
                    .ProjectionType(1) = EyeTextureProjectionTypes.eyeTextureProjectionTypeCylindrical
                    .VerticalRatio(1) = 1
                    .HorizontalRatio(1) = 1
                    ' The width is the circumference, pi times the nominal size (0.785 for 0.25),
                    ' converted to page units.
                    .ProjectionWidth(1) = 3.14159265358979 * Utils.InchesToPageUnits(dblNominalSize)
                    ' The height spans 6.25 pitches: 6.25 / 18, about 0.347, at 18 threads per
                    ' inch.
                    .ProjectionHeight(1) = Utils.InchesToPageUnits(6.25 / dblThreadsPerInch)

                    .SetUpDirection(1, dblXNormal, dblYNormal, dblZNormal)
                    .Flip(1) = True
                End With
            End If
            ' Restores normal error handling so later failures raise again.
            On Error GoTo 0
        End If
    End Sub

    ''' <summary>
    ''' Copies the seven public placement values into tScrewPosition; Create, CreateInPart (when
    ''' asked) and GetScrewData call it.
    ''' </summary>
    Private Sub SetPositionInfo()
        '/* set data */
        tScrewPosition.dblXPos = PosX
        tScrewPosition.dblYPos = PosY
        tScrewPosition.dblZpos = PosZ
        tScrewPosition.dblXRot = RotX
        tScrewPosition.dblYRot = RotY
        tScrewPosition.dblZRot = RotZ
        tScrewPosition.dblRotAngle = RotAngle
    End Sub

    ''' <summary>
    ''' Zeroes every member, rotation angle included, giving no offset or rotation for parts built
    ''' inside an already positioned shape.
    ''' </summary>
    Private Sub ResetPositionInfo()
        '/* set data */
        tScrewPosition.dblXPos = 0
        tScrewPosition.dblYPos = 0
        tScrewPosition.dblZpos = 0
        tScrewPosition.dblXRot = 0
        tScrewPosition.dblYRot = 0
        tScrewPosition.dblZRot = 0
        tScrewPosition.dblRotAngle = 0
    End Sub

    '/*----------------------------------------------------------------- DblClick ----*/
    '/*	This routine will handle double click's for the object				*/
    '/*	CShape - COM Shape object							*/
    '/*	X, Y	 - Pointer location - Zeroed out (no longer used)			*/
    '/*-------------------------------------------------------------------------------*/
    Public Sub DblClick(ByRef CShape As Object, ByRef X As Integer, ByRef Y As Integer)
        '/*-------------------------------------------------------------------------*/
        Initialize.IncrementGlobalObjectCount()
        '/* Set variables */
        Globals_Renamed.objApp = CShape.Application
        ' The application and page come from the clicked shape. The global object count raised
        ' above is lowered again after the edit dispatch returns.
        Globals_Renamed.objPage = CShape.Page

        '/* Resets the diameter conditions of the fastener */
        Globals_Renamed.Diameter = 0

        '/* Dispatch thread edit dialog to determine what to do */
        Edit.DispatchEditProcess(1, CShape)

        '/* perform an uninitialization for this dll
        Initialize.DecrementGlobalObjectCount()

        '/* cleanup the global objects
        objScrew = Nothing
        ' After this, objScrew is Nothing, so Delete or a unit conversion on this object needs
        ' objScrew set again.
        Globals_Renamed.CleanupObjects()
    End Sub

    ''' <summary>
    ''' Writes the screw's parameters into the first generic component of objScrew in a fixed slot
    ''' layout that GetScrewData reads back. Numeric slots use group 1, and the material and callout
    ''' strings use group 2. Slot 0 carries 216, which GetScrewData compares against to decide which
    ''' later slots exist, so a changed layout needs a new number there.
    ''' </summary>
    Private Sub SetScrewData()

        '/* set property on threads - signifies new item */
        Dim bNew As Boolean, objVariables As Object

        ' Used only in the metric test below, where it stands for True.
        bNew = True
        ' Reuses an existing generic component, so recreating the screw overwrites its variables
        ' in place.
        If objScrew.Components(EyeShapeComponentTypes.eyeGenericComponent).Count = 0 Then
            objVariables = objScrew.Components(EyeShapeComponentTypes.eyeGenericComponent).Add
        Else
            objVariables = objScrew.Components(EyeShapeComponentTypes.eyeGenericComponent).Item(1)
        End If

        '/* screw length (in) from the fastener data
        If UIHelper.m_ScrewData.m_HeadType = 26 Then
            ' Fastener lengths are in millimetres: 50.8 / 25.4 = 2.0 inches. Head code 19 adds the
            ' head height (50.8 + 5.08 gives 2.2), and body code 5 adds LenFst and ChamferLen2.
            ' The result also replaces what the Length property returns.
            dblScrewLength = UIHelper.m_ScrewData.m_TotlLen / 25.4
        ElseIf UIHelper.m_ScrewData.m_HeadType = 19 Then
            dblScrewLength = (UIHelper.m_ScrewData.m_TotlLen + UIHelper.m_ScrewData.m_HeadHeight) / 25.4
        ElseIf UIHelper.m_ScrewData.m_HeadType = 20 Then
            dblScrewLength = UIHelper.m_ScrewData.m_TotlLen / 25.4
        ElseIf UIHelper.m_ScrewData.m_BodyType = 5 Then
            dblScrewLength = (UIHelper.m_ScrewData.m_TotlLen + UIHelper.m_ScrewData.m_LenFst + UIHelper.m_ScrewData.m_ChamferLen2) / 25.4
        End If

        '/* object class and version
        objVariables.Variable(1, 0S).Value = 216S
        '/* head type
        objVariables.Variable(1, 1S).Value = lngHeadType
        '/* Body type
        objVariables.Variable(1, 2S).Value = lngBodyType
        '/* Recess type
        objVariables.Variable(1, 3S).Value = lngRecessType
        '/* Point type
        objVariables.Variable(1, 4S).Value = lngPointType
        '/* Body diameter
        objVariables.Variable(1, 5S).Value = dblBodyDiameter
        '/* Nominal Size
        objVariables.Variable(1, 6S).Value = dblNominalSize
        '/* Screw  Length
        objVariables.Variable(1, 7S).Value = dblScrewLength
        '/* Number of threads per inches
        objVariables.Variable(1, 8S).Value = dblThreadsPerInch
        '/* Material
        objVariables.Variable(2, 12S).Value = strMaterialName
        ' Slot 9 gets 1 for inch and 2 for metric; because bNew is True, the ElseIf holds whenever
        ' Metric is True.
        If Not Metric Then
            '/* Specification standard - inch
            objVariables.Variable(1, 9S).Value = 1S
        ElseIf Metric = bNew Then
            '/* Specification standard - metric
            objVariables.Variable(1, 9S).Value = 2S
        End If
        ' Raw transfer flags go in slot 10. Slot 13 below joins the spec name and designation with
        ' no separator, then the flags as CInt (Boolean True gives -1) and the two lengths,
        ' separated by "|": AB and M6x1 give "ABM6x1|1|0|0|10|12".
        objVariables.Variable(1, 10S).Value = m_lDwgTransferFlags
        '/* Thread specification data for the drawing */
        objVariables.Variable(2, 13S).Value = _
            UIHelper.m_ScrewData.m_SpecName & m_szThreadDesignation & "|" & _
        CInt(UIHelper.m_ScrewData.m_Flag1) & "|" & CInt(UIHelper.m_ScrewData.m_Flag2) & "|" & CInt(UIHelper.m_ScrewData.m_Flag3) & "|" & _
        UIHelper.m_ScrewData.m_LenFst & "|" & UIHelper.m_ScrewData.m_LenEnd
        '/* Head Height
        objVariables.Variable(1, 14S).Value = UIHelper.m_ScrewData.m_HeadHeight / 25.4
        ' Slot 14 holds the head height and slot 15 holds m_DiaMid, both divided by 25.4;
        ' GetScrewData loads them into dblHeadHeight and dblChamferOfWaistedShank.
        objVariables.Variable(1, 15S).Value = UIHelper.m_ScrewData.m_DiaMid / 25.4
    End Sub

    Public Function GetScrewData(ByVal objShape As Object) As Boolean

        ' Returns True only when the shape has a generic component whose version in slot 0 is at
        ' least 212. Anything older or absent leaves every field untouched and returns False.
        ' Later slots are read only when the stored version is high enough to have written them.
        Dim objVariables As Object, blnDataRead As Boolean, nVersion As Integer
        Dim sScrewCalloutForDrawing As Object, s As Object, i As Int16, sData As String
        Dim objPositionComponent As Object
        blnDataRead = True
        nVersion = 0

        If objShape.Components(EyeShapeComponentTypes.eyeGenericComponent).Count <> 0 Then
            objVariables = objShape.Components(EyeShapeComponentTypes.eyeGenericComponent).Item(1)
            nVersion = objVariables.Variable(1, 0S).Value

            If Not (nVersion < 212) Then
                ' objScrew is taken over only for readable data, since the unit conversion and
                ' Delete act on it.
                objScrew = objShape
                lngHeadType = objVariables.Variable(1, 1S).Value
                lngBodyType = objVariables.Variable(1, 2S).Value
                lngRecessType = objVariables.Variable(1, 3S).Value
                lngPointType = objVariables.Variable(1, 4S).Value
                dblBodyDiameter = objVariables.Variable(1, 5S).Value
                dblNominalSize = objVariables.Variable(1, 6S).Value
                dblScrewLength = objVariables.Variable(1, 7S).Value
                ' Pushes the total length back into the shared fastener data in millimetres: 2.0
                ' inches becomes 50.8.
                UIHelper.m_ScrewData.m_TotlLen = (dblScrewLength * 25.4)
                ' Older data leaves dblHeadHeight and dblChamferOfWaistedShank at whatever they
                ' already held.
                If Not (nVersion < 216) Then
                    dblHeadHeight = objVariables.Variable(1, 14S).Value
                    dblChamferOfWaistedShank = objVariables.Variable(1, 15S).Value
                End If
                dblThreadsPerInch = objVariables.Variable(1, 8S).Value
                strMaterialName = objVariables.Variable(2, 12S).Value
                ' 2 means metric and 1 means inch; any other value leaves Metric as it was.
                s = objVariables.Variable(1, 9S).Value
                If s = 2S Then
                    Metric = True
                ElseIf s = 1S Then
                    Metric = False
                End If

                ' Placement comes from the shape's first position component, and SetPositionInfo
                ' then mirrors it into tScrewPosition.
                objPositionComponent = objScrew.Components(EyeShapeComponentTypes.eyePositionComponent).Item(1)
                PosX = objPositionComponent.Variable(EyePositionAndAnchorComponentVariables.eyeDblPosX).Value
                PosY = objPositionComponent.Variable(EyePositionAndAnchorComponentVariables.eyeDblPosY).Value
                PosZ = objPositionComponent.Variable(EyePositionAndAnchorComponentVariables.eyeDblPosZ).Value
                RotX = objPositionComponent.Variable(EyePositionAndAnchorComponentVariables.eyeDblAngleX).Value
                RotY = objPositionComponent.Variable(EyePositionAndAnchorComponentVariables.eyeDblAngleY).Value
                RotZ = objPositionComponent.Variable(EyePositionAndAnchorComponentVariables.eyeDblAngleZ).Value
                RotAngle = objPositionComponent.Variable(EyePositionAndAnchorComponentVariables.eyeDblRotAngle).Value
                SetPositionInfo()

            Else
                blnDataRead = False
            End If
            ' Data written before version 213 with the Standard body type is read as Shoulder.
            If blnDataRead And nVersion < 213 Then
                If BodyType = Fastener.ScrewBodyTypes.Standard Then
                    BodyType = Fastener.ScrewBodyTypes.Shoulder
                End If
            End If

            If blnDataRead And nVersion >= 214 Then
                m_lDwgTransferFlags = objVariables.Variable(1, 10S).Value
            End If

            If blnDataRead And nVersion >= 215 Then
                sScrewCalloutForDrawing = objVariables.Variable(2, 13S).Value
                ' Position of the first "M", counted from 1, or 0 if there is none. For
                ' "ABM6x1|1|0|0|10|12" it is 3, and the spec name becomes "AB".
                i = Trim(InStr(CStr(sScrewCalloutForDrawing), "M"))
                UIHelper.m_ScrewData.m_SpecName = Trim(Left(CStr(sScrewCalloutForDrawing), Math.Max(i - 1, 0)))
                If UIHelper.m_ScrewData.m_SpecName <> "" Then
                    ' Continuing the example: sData is "M6x1|1|0|0|10|12" and the designation is
                    ' "M6x1". Each later cut at "|" then yields flags 1, 0 and 0 and LenFst 10.
                    sData = Trim(Right(CStr(sScrewCalloutForDrawing), Len(sScrewCalloutForDrawing) - i + 1))
                    i = InStr(sData, "|")
                    m_szThreadDesignation = Left(sData, i - 1)
                    '/*---------------*\
                    sData = Trim(Right(sData, Len(sData) - i))
                    i = InStr(sData, "|")
                    UIHelper.m_ScrewData.m_Flag1 = Int(Val(Trim(Left(sData, i - 1))))
                    sData = Trim(Right(sData, Len(sData) - i))
                    '/*---------------*\
                    i = InStr(sData, "|")
                    UIHelper.m_ScrewData.m_Flag2 = Int(Val(Trim(Left(sData, i - 1))))
                    sData = Trim(Right(sData, Len(sData) - i))
                    '/*---------------*\
                    i = InStr(sData, "|")
                    UIHelper.m_ScrewData.m_Flag3 = Int(Val(Trim(Left(sData, i - 1))))
                    sData = Trim(Right(sData, Len(sData) - i))
                    '/*---------------*\
                    i = InStr(sData, "|")
                    UIHelper.m_ScrewData.m_LenFst = Val(Trim(Left(sData, i - 1)))
                    sData = Trim(Right(sData, Len(sData) - i))
                    '/*---------------*\
                    i = InStr(sData, "|")
                    ' The last field has no trailing "|", so InStr returns 0 and Right keeps the
                    ' whole remainder, giving LenEnd 12.
                    UIHelper.m_ScrewData.m_LenEnd = Val(Trim(Right(sData, Len(sData) - i)))
                Else
                    ' With an empty spec name the "M" is the first character (i is 1) or there is
                    ' none (i is 0); either way the whole stored text becomes the designation.
                    m_szThreadDesignation = Trim(Right(CStr(sScrewCalloutForDrawing), Len(sScrewCalloutForDrawing) - i + 1))
                End If
                ' The designation is also handed to UIHelper.m_CurFasterThreadSizeInfo, with one
                ' two-character sequence replaced by "x".
                UIHelper.m_CurFasterThreadSizeInfo = m_szThreadDesignation
                UIHelper.m_CurFasterThreadSizeInfo = Replace(UIHelper.m_CurFasterThreadSizeInfo, "¡Á", "x")
            End If
        Else
            ' No generic component means nothing was ever stored on this shape.
            blnDataRead = False
        End If
        GetScrewData = blnDataRead
    End Function

    ''' <summary>
    ''' Converts a millimetre value to the unit system of ICScrew's page, so objScrew must be set
    ''' first.
    ''' </summary>
    Private Function GetValueInSystemUnits(ByVal Value As Double) As Double
        Dim objUnit As New ICAOCommon.UnitUtils
        ' Purpose : Returns a value, in the system Units
        GetValueInSystemUnits = objUnit.ConvertUnits(ICScrew.Page, Value, ICAOCommon.UnitUtils.ICUnit.icMillimeter, ICAOCommon.UnitUtils.ICUnit.ICUnitSystem)
        objUnit = Nothing
    End Function

    Public Overrides Function IC2DProjectedThreads_GetDiameters( _
                ByRef InnerDiameter As Double, ByRef OuterDiameter As Double) As Boolean
        '------------------------------------------------------------
        ' PURPOSE: Gets the Inner and Outer Diameters
        ' INPUT/OUTPUT: Inner Diameter, OuterDiameter
        ' RETURNS: True
        '-------------------------------------------------------------
        OuterDiameter = GetValueInSystemUnits((NominalSize * 25.4))
        ' Inner is 85 percent of the outer value: a 0.25 nominal size gives 6.35 outer and 5.3975
        ' inner before conversion.
        InnerDiameter = GetValueInSystemUnits(NominalSize * 0.85 * 25.4)
        IC2DProjectedThreads_GetDiameters = True
    End Function

    ''' <summary>
    ''' Returns False without assigning any ByRef argument;
    ''' IC2DProjectedThreads_GetProjectedThreadInformation does not call it.
    ''' </summary>
    Public Overrides Function IC2DProjectedThreads_GetHoleInformation( _
                ByVal bWantAnglesInDegrees As Boolean, _
                ByRef bHoleDepthIsFinite As Boolean, _
                ByRef dHoleDepth As Double, _
                ByRef dCounterboreDepth As Double, _
                ByRef dCounterboreDiameter As Double, _
                ByRef dCountersinkDiameter As Double, _
                ByRef dCountersinkAngle As Double, _
                ByRef dBottomAngle As Double) As Boolean
        'NOT REQUIRED FOR THIS LINK
        IC2DProjectedThreads_GetHoleInformation = False
    End Function

    ''' <summary>
    ''' Always reports a post rather than a hole, and always succeeds.
    ''' </summary>
    Public Overrides Function IC2DProjectedThreads_GetIsHole(ByRef IsHole As Boolean) As Boolean
        '------------------------------------------------------------
        ' PURPOSE: Gets whether the object is a hole or not
        ' INPUT/OUTPUT: IsHole - True if the object is a hole
        ' RETURNS: True
        '-------------------------------------------------------------
        '
        'Screws are never holes
        IsHole = False
        IC2DProjectedThreads_GetIsHole = True

    End Function

    ''' <summary>
    ''' Works in millimetres and converts both results at the end. The thread length comes from the
    ''' spec data or Utils.GetThreadLength, less the point's length, and the offset is what the full
    ''' length leaves beyond the threads, adjusted by head and body type. Example: length 2 (50.8
    ''' mm) with 30 mm of thread and a chamfered point at 18 threads per inch removes about 0.353,
    ''' giving 29.647 and an offset of 20.8.
    ''' </summary>
    Public Overrides Function IC2DProjectedThreads_GetPositionInformation( _
                ByRef Length As Double, ByRef OffsetDistance As Double) As Boolean
        '------------------------------------------------------------
        ' PURPOSE: Gets the Length and Offset Distance from the
        '          projection plane
        ' INPUT/OUTPUT: Length, OffsetDistance (ICunits)
        ' RETURNS: True
        '-------------------------------------------------------------
        Dim lngLengthMinusThreads As Double, lngConeLength1 As Double, lngRepresentationLength As Double

        If Not Fastener.ScrewBodyTypes.NoBody = BodyType Then
            'Thread length
            If UIHelper.m_ScrewData.m_SpecName = "" Then
                lngLengthMinusThreads = Utils.GetThreadLength(NominalSize, Me.Length, Metric)
                lngLengthMinusThreads = lngLengthMinusThreads * 25.4
            Else
                Dim Flag1 As Object, Flag2 As Object, Flag3 As Short
                Flag1 = UIHelper.m_ScrewData.m_Flag1
                Flag2 = UIHelper.m_ScrewData.m_Flag2
                Flag3 = UIHelper.m_ScrewData.m_Flag3

                If Flag1 <> -1 And (Flag1 And True) Then
                    lngLengthMinusThreads = UIHelper.m_ScrewData.m_LenFst
                ElseIf Flag2 <> -1 And (Flag2 And True) Then
                    '/* length is greater than 50% but less than 100% of the total arm length */
                    lngLengthMinusThreads = UIHelper.m_ScrewData.m_LenEnd
                ElseIf Flag3 <> -1 And (Flag3 And True) Then
                    lngLengthMinusThreads = UIHelper.m_ScrewData.m_TotlLen - UIHelper.m_ScrewData.m_LenFst - UIHelper.m_ScrewData.m_LenEnd
                Else
                    '/* not specified or configured */
                End If
            End If
        Else
            ' No body: the whole length counts as thread, so the offset starts at 0.
            lngLengthMinusThreads = Me.Length * 25.4
        End If

        lngRepresentationLength = (Me.Length * 25.4) - lngLengthMinusThreads
        If HeadType = Fastener.HeadTypes.Plain Or HeadType = Fastener.HeadTypes.LargePlain Then '/* Screw head */
            ' Plain heads also remove the stored head height: 5.08 mm when dblHeadHeight is 0.2.
            lngRepresentationLength = lngRepresentationLength - (dblHeadHeight * 25.4)
        ElseIf BodyType = Fastener.ScrewBodyTypes.SlotedSetWithConePoint Or _
        BodyType = Fastener.ScrewBodyTypes.SlotedSetWithFlatPoint Or _
        BodyType = Fastener.ScrewBodyTypes.SlotedSetWithCupPoint Or _
        BodyType = Fastener.ScrewBodyTypes.SlotedSetWithLongDogPoint Then
            ' Slotted set bodies replace the offset with the stored slot-15 value in millimetres
            ' rather than adjusting it.
            lngRepresentationLength = (dblChamferOfWaistedShank * 25.4)
        End If

        If Point = Fastener.PointTypes.Chamfered Then '/* if chamfered */
            lngConeLength1 = (ThreadHeight / 4) * 25.4
        ElseIf Point = Fastener.PointTypes.Cone Then '/* Cone */
            ' Cone point: 0.9995 of the radius, so a 0.25 nominal size gives about 3.1734 mm.
            lngConeLength1 = NominalSize / 2 * 0.9995 * 25.4
        ElseIf Point = Fastener.PointTypes.Round Then '/* Spherical cup */
            Dim dblRadiusOfBolt As Double, dblRadiusOfTaperOnPoint As Double, lngThreadBeginning As Double

            dblRadiusOfTaperOnPoint = 1.25 * (NominalSize * 0.9995)
            dblRadiusOfBolt = NominalSize * 0.9995 / 2
            ' Same round-point formula as CreateBody, in inches: a 0.25 nominal size gives about
            ' 0.0261, or 0.662 mm.
            lngThreadBeginning = dblRadiusOfTaperOnPoint - ((dblRadiusOfTaperOnPoint ^ 2 - dblRadiusOfBolt ^ 2) ^ 0.5)
            lngConeLength1 = (lngThreadBeginning) * 25.4
        ElseIf Point = Fastener.PointTypes.SelfTapping Then '/* TAPPING SCREW POINT */
            '/* point length = (bolt radius) * Tan (PI/2 - angle/2) */
            lngConeLength1 = 25.4 * ((NominalSize / 2) * Math.Tan(3.14159265358979 / 2 - (40 * 3.14159265358979 / 180) / 2))
        Else
            lngConeLength1 = 0
        End If
        ' The point length is subtracted from the thread length. Tapping points at a 0.25 nominal
        ' size remove about 8.72 mm, and unlisted point types remove nothing.
        lngLengthMinusThreads = lngLengthMinusThreads - lngConeLength1

        'adjust length for waisted shank type screws
        If BodyType = Fastener.ScrewBodyTypes.WaistedShank Then
            ' Waisted shanks also lose the slot-15 value in millimetres.
            lngLengthMinusThreads = lngLengthMinusThreads - dblChamferOfWaistedShank * 25.4
        End If
        'Set a value for the length
        Length = GetValueInSystemUnits(lngLengthMinusThreads)
        OffsetDistance = GetValueInSystemUnits(lngRepresentationLength)

        IC2DProjectedThreads_GetPositionInformation = True

    End Function

    ''' <summary>
    ''' Fills every output by calling the single-purpose overrides in a fixed order, Initialize
    ''' first so the rest see fields loaded from Shape. Each later call runs only while the running
    ''' result is True, so the first False stops the chain and leaves the remaining outputs
    ''' unassigned. On Error Resume Next lets a run-time error in one line continue with the next.
    ''' </summary>
    Public Overrides Function IC2DProjectedThreads_GetProjectedThreadInformation( _
            ByRef Shape As Object, ByRef InnerDiameter As Double, _
            ByRef OuterDiameter As Double, ByRef TaperAngle As Double, _
            ByRef ThreadLength As Double, ByRef OffsetDistance As Double, _
            ByRef VecX As Double, ByRef VecY As Double, _
            ByRef vecZ As Double, _
            ByRef IsHole As Boolean, _
            ByRef TaperProjection As Boolean) As Boolean
        '------------------------------------------------------------
        ' PURPOSE: Combine all the data in one interface call
        ' INPUT/OUTPUT:  Shape            - Shape object
        '                InnerDiameter    - Inner diameter of threads(ICunits)
        '                OuterDiameter    - Outer diameter of threads(ICunits)
        '                TaperAngle       - Thread taper angle in degrees
        '                ThreadLength     - Length of thread area on object(ICunits)
        '                OffsetDistance   - Offset distance to begin thread(ICunits)
        '                VecX             - X value of normal vector
        '                VecY             - Y value of normal vector
        '                VecZ             - Z value of normal vector
        '                IsHole           - whether object is a hole (otherwise a post)
        '                TaperProjection  - True if thread is tapered
        ' RETURNS:          TRUE - success
        '                   FALSE - failure
        '-------------------------------------------------------------
        On Error Resume Next

        IC2DProjectedThreads_GetProjectedThreadInformation = True

        If IC2DProjectedThreads_GetProjectedThreadInformation Then IC2DProjectedThreads_GetProjectedThreadInformation = Me.IC2DProjectedThreads_Initialize(Shape)
        If IC2DProjectedThreads_GetProjectedThreadInformation Then IC2DProjectedThreads_GetProjectedThreadInformation = Me.IC2DProjectedThreads_GetDiameters(InnerDiameter, OuterDiameter)
        If IC2DProjectedThreads_GetProjectedThreadInformation Then IC2DProjectedThreads_GetProjectedThreadInformation = Me.IC2DProjectedThreads_GetTaperFromMajorDiameter(TaperAngle)
        If IC2DProjectedThreads_GetProjectedThreadInformation Then IC2DProjectedThreads_GetProjectedThreadInformation = Me.IC2DProjectedThreads_GetPositionInformation(ThreadLength, OffsetDistance)
        If IC2DProjectedThreads_GetProjectedThreadInformation Then IC2DProjectedThreads_GetProjectedThreadInformation = Me.IC2DProjectedThreads_GetThreadDirection(VecX, VecY, vecZ)
        If IC2DProjectedThreads_GetProjectedThreadInformation Then IC2DProjectedThreads_GetProjectedThreadInformation = Me.IC2DProjectedThreads_GetIsHole(IsHole)
        If IC2DProjectedThreads_GetProjectedThreadInformation Then IC2DProjectedThreads_GetProjectedThreadInformation = Me.IC2DProjectedThreads_GetTaperProjection(TaperProjection)
    End Function

    ''' <summary>
    ''' Reports a zero taper angle for every screw.
    ''' </summary>
    Public Overrides Function IC2DProjectedThreads_GetTaperFromMajorDiameter(ByRef angle As Double) As Boolean
        '------------------------------------------------------------
        ' PURPOSE: Gets the angle of the thread taper from the major diameter
        ' INPUT/OUTPUT: angle - the angle of the thread taper from the major diameter
        ' RETURNS: True
        '-------------------------------------------------------------
        angle = 0
        IC2DProjectedThreads_GetTaperFromMajorDiameter = True
    End Function

    ''' <summary>
    ''' True only for the Standard body type, the same case in which DoCosmeticThreadAdjustment
    ''' pulls the thread surface in by 0.05 percent.
    ''' </summary>
    Public Overrides Function IC2DProjectedThreads_GetTaperProjection(ByRef TaperProjection As Boolean) As Boolean
        '------------------------------------------------------------
        ' PURPOSE: Gets if there is a difference between the inner and
        '          outer diameters (used to project a thread)
        ' INPUT/OUTPUT: TaperProjection - True if projection is tapered
        ' RETURNS: True
        '-------------------------------------------------------------
        If BodyType = Fastener.ScrewBodyTypes.Standard Then
            TaperProjection = True
        Else
            TaperProjection = False
        End If

        IC2DProjectedThreads_GetTaperProjection = True

    End Function

    ''' <summary>
    ''' Fixed at (0, 0, -1) regardless of the shape's stored rotation.
    ''' </summary>
    Public Overrides Function IC2DProjectedThreads_GetThreadDirection( _
        ByRef VecX As Double, ByRef VecY As Double, ByRef vecZ As Double) As Boolean
        '------------------------------------------------------------
        ' PURPOSE: Gets the thread direction defined in ICunits
        '          NOTE: This is both the start position vector and
        '              the normal vector for the projection plane
        ' RETURNS: True
        '-------------------------------------------------------------
        VecX = 0
        VecY = 0
        vecZ = -1

        IC2DProjectedThreads_GetThreadDirection = True
    End Function

    ''' <summary>
    ''' Delegates to GetScrewData, which sets objScrew and the fields the other overrides read; a
    ''' False here stops IC2DProjectedThreads_GetProjectedThreadInformation.
    ''' </summary>
    Public Overrides Function IC2DProjectedThreads_Initialize(ByRef Shape As Object) As Boolean
        IC2DProjectedThreads_Initialize = GetScrewData(Shape)
    End Function

End Class
