Option Strict Off
Option Explicit On
#If Not _MyType = "Disabled" Then
Imports VB = Microsoft.VisualBasic
Imports ICAOCommon
Imports FendaLor
Imports ICAOStandard


Module Globals_Renamed

	Public m_PartType As Integer
	Public m_EditISubType As Integer
	Public m_VetNormale As ICVector4d
	Public Const DataNumForBolt As Short = 14
	Public Const DataNumForScrew As Short = 15
	Public Const DataNumForNut As Short = 4
	Public Const DataNumForWasher As Short = 3
	Public Const Max_LinkCol As Short = 5
	Public Const DataNumForRing As Short = 4
	''' <summary>
	''' Apart from NoPitch, which is 0, these are distinct bits, so they combine with Or; HasPitch
	''' Or ChamferOut is 9.
	''' </summary>
	Public Const NoPitch As Short = 0
	Public Const HasPitch As Short = 1
	Public Const NoChamfer As Short = 2
	Public Const ChamferIn As Short = 4
	Public Const ChamferOut As Short = 8
	''' <summary>
	''' Tolerance for treating a computed Double as zero, since an exact comparison with 0 fails on
	''' rounding residue.
	''' </summary>
	Public Const MATH_ZERO As Double = 0.000001

	'Create Patch File References
	Public objLangDLL As Object
	Private lngNumLocks As Integer
	Public g_pDlgInstance As UIForm
	Public GFstDlg As MyFstDlg
	Public GSndDlg As MySndDlg

	Public Const LEN_MAX As Short = 30

	'Global TYPE definitions
	'THIS TYPE DEFINES THE STRUCTURE FOR HOLDING ALL OF THE
	'NECESSARY BOLT DATA BITS IN A MEMBER VARIABLE OF AN INSTANCE
	'THAT IS STORED IN THE IRONCAD DATABASE
	Structure BoltData
		''' <summary>
		''' A Structure copies by value, so changing a field of a copy leaves the original
		''' unchanged.
		''' </summary>
		Dim blnStandard As Boolean

		'GENERAL INFO
		Dim dblNominalSize As Double
		Dim dblThreadsPerInch As Double
		Dim dblLength As Double
		Dim dblBodyDiameter As Double

		'BOLT SPECIFICS
		Dim lngHeadType As Integer
		Dim lngBodyType As Integer

		'SPECIFIC COMPONENTS
		Dim lngNut As Integer
		Dim lngWasher As Integer

		'MATERIAL
		Dim strMaterial As String
		Dim lDwgTransferFlags As Integer
		Dim szCallout As String
		Dim bMetric As Boolean
	End Structure

	'INSTANCE VARIABLE DEFINITIONS
	Structure NutData
		Dim lngNutType As Integer
		Dim lngNutSize As Integer
		Dim dblNominalSize As Double
		Dim dblThreadsPerInch As Double
		Dim strMaterial As String
		Dim lDwgTransferFlags As Integer
		Dim szCallout As String
		Dim bMetric As Boolean
	End Structure

	'THIS TYPE DEFINES THE STRUCTURE FOR HOLDING ALL OF THE
	'NECESSARY PIN DATA BITS IN A MEMBER VARIABLE OF AN INSTANCE
	'THAT IS STORED IN THE IRONCAD DATABASE
	Structure PinData
		'GENERAL INFO
		Dim lngPinType As Integer
		Dim dblNominalSize As Double
		Dim dblLength As Double

		'MATERIAL
		Dim strMaterial As String
		Dim bMetric As Boolean
	End Structure

	'THIS INSTANCE VARIABLE DEFINES THE STRUCTURE FOR HOLDING ALL OF THE
	'NECESSARY RING DATA BITS IN A MEMBER VARIABLE OF AN INSTANCE THAT 
	'IS STORED IN THE IRONCAD DATABASE
	Structure RingData
		Dim lngRingType As Integer
		Dim dblShaftDiameter As Double
		Dim dblHousingDiameter As Double
		Dim strMaterial As String
		Dim bMetric As Boolean
	End Structure

	'THIS TYPE DEFINES THE STRUCTURE FOR HOLDING ALL OF THE
	'NECESSARY BOLT DATA BITS IN A MEMBER VARIABLE OF AN INSTANCE
	'THAT IS STORED IN THE IRONCAD DATABASE
	Structure ScrewData
		'GENERAL INFO
		Dim dblNominalSize As Double
		Dim dblThreadsPerInch As Double

		Dim dblLength As Double
		Dim dblBodyDiameter As Double
		Dim lngHeadType As Integer
		Dim lngBodyType As Integer
		Dim lngRecessType As Integer
		Dim lngPointType As Integer

		'MATERIAL
		Dim strMaterial As String
		Dim lDwgTransferFlags As Integer
		Dim szCallout As String

		''VIRTUAL
		Dim bMetric As Boolean
	End Structure

	Enum SurfaceFinishes
		SF_NONE = 0
		SF_BRASS = 1
		SF_BRONZE = 2
		SF_COPPER = 3
		SF_ALUMINUM = 4
		SF_NYLON = 5
		SF_GOLD = 6
	End Enum

	''' <summary>
	''' Values match the FASTENER_ constants one for one, Bolts 0 through None 6, so change both
	''' lists together.
	''' </summary>
	Enum TabIndices
		Bolts = 0
		Screws = 1
		Nuts = 2
		Washers = 3
		Rings = 4
		Pins = 5
		None = 6
	End Enum

	'THIS INSTANCE VARIABLE DEFINES THE STRUCTURE FOR HOLDING ALL OF THE
	'NECESSARY WASHER/WASHER DATA BITS IN A MEMBER VARIABLE OF AN INSTANCE
	'THAT IS STORED IN THE IRONCAD DATABASE
	Structure WasherData
		Dim lngWasherType As Integer
		Dim lngWasherSize As Integer
		Dim dblNominalSize As Double
		Dim strMaterial As String
		Dim isCompress As Boolean
		Dim bMetric As Boolean
	End Structure

	Structure typGetFastenerData
		Dim blnShapeFound As Boolean
		Dim objShape As Object
	End Structure

	Structure typShapeOrientation
		Dim dblXPos As Double
		Dim dblYPos As Double
		Dim dblZpos As Double
		Dim dblXRot As Double
		Dim dblYRot As Double
		Dim dblZRot As Double
		Dim dblRotAngle As Double
	End Structure

	Enum UIFormModes
		MODE_CREATE
		MODE_EDIT
	End Enum 'MODE_CREATE or MODE_EDIT

	''' <summary>
	''' Left unset this is MODE_CREATE, the enum's 0 value.
	''' </summary>
	Public EditMode As UIFormModes

	'Globals
	Public ShapeOrigin As typShapeOrientation
	''' <summary>
	''' Upper bound 5 gives six entries, indexes 0 to 5.
	''' </summary>
	Public strDirectoryName(5) As String
	Public objApp As Object
	Public objPage As Object
	Public objDropParent As Object
	Public blnEditValid As Boolean
	Public SecLastbtnEdit As Boolean
	Public SecDlgWasherCheck As Boolean
	Public SecDlgAddWasherCurrentM As Double
	Public SecDlgCompressCheck As Boolean
	Public objEditFastener As Object
	Public objEditBolt As Object
	Public objEditWasher As Object
	Public objEditNut As Object
	Public tBoltPosition As typShapeOrientation
	Public tWasherPosition As typShapeOrientation
	Public tNutPosition As typShapeOrientation
	Public blnWasherExists As Boolean
	Public blnNutExists As Boolean
	Public pDragDropHook As Object
	Public Diameter As Double
	Public bOnFastener As Boolean

	Public Const PI As Double = 3.14159265358979
	Public Const REDUCEDIAMETER As Double = 0.85
	Public Const TRANSFER_FLAGS_ALL As Boolean = True

	Public Const THREAD_SURFACE_TAPER As Double = 0.9995
	Public Const FILE_THREAD_TEXTURE As String = "3iaoftt.jpg"

	'object Flag annotaion shared parent bit flags
	Public Const FASTENER_BOLT As Short = 0
	Public Const FASTENER_SCREW As Short = 1
	Public Const FASTENER_NUT As Short = 2
	Public Const FASTENER_WASHER As Short = 3
	Public Const FASTENER_PIN As Short = 4
	Public Const FASTENER_RING As Short = 5
	Public Const FASTENER_NONE As Short = 6

	''  Enhanced Fasteners
	Public Const VAR_UNIQUE_ID As Short = 11
	Public Const VAR_MATERIAL As Short = 12

	'Fastener version history
	'Nuts
	Public Const VERSION_NUT_ORIGINAL As Short = 312
	Public Const VERSION_NUT_COSMETIC_THREAD As Short = 313
	Public Const VERSION_NUT_TRANSFER_BITS As Short = 314
	Public Const VERSION_NUT_CALLOUT As Short = 315
	''' <summary>
	''' CURRENT repeats the newest step's value and must be moved whenever a step is added.
	''' </summary>
	Public Const VERSION_NUT_CURRENT As Short = 315

	' Pins
	Public Const VERSION_PIN_ORIGINAL As Short = 512
	Public Const VERSION_PIN_CURRENT As Short = 512

	'Washers
	Public Const VERSION_WASHER_ORIGINAL As Short = 412
	Public Const VERSION_WASHER_CURRENT As Short = 412

	'Structural Screws
	Public Const VERSION_SCREW_ORIGINAL As Short = 212
	Public Const VERSION_SCREW_COSMETIC_THREAD As Short = 213
	Public Const VERSION_SCREW_TRANSFER_BITS As Short = 214
	Public Const VERSION_SCREW_CALLOUT As Short = 215
	Public Const VERSION_SCREW_ADDDATA As Short = 216
	Public Const VERSION_SCREW_CURRENT As Short = 216

	' Rings
	Public Const VERSION_RING_ORIGINAL As Short = 612
	Public Const VERSION_RING_FOREDIT As Short = 613
	Public Const VERSION_RING_CURRENT As Short = 613

	'Bolt
	Public Const VERSION_BOLT_ORIGINAL As Short = 112
	''' <summary>
	''' Each family numbers its versions within its own hundred: bolts 1xx, screws 2xx, nuts 3xx,
	''' washers 4xx, pins 5xx, rings 6xx. Child bolt values are the bolt value plus 1000, so 115
	''' becomes 1115.
	''' </summary>
	Public Const VERSION_BOLT_PARENT_ORIGINAL As Integer = 1112 ' child bolt
	Public Const VERSION_BOLT_COSMETIC_THREAD As Short = 113
	Public Const VERSION_BOLT_TRANSFER_BITS As Short = 114
	Public Const VERSION_BOLT_CALLOUT As Short = 115
	Public Const VERSION_BOLT_CURRENT As Short = 115
	Public Const VERSION_BOLT_PARENT_CURRENT As Integer = 1115 ' child bolt

	' *********************************  ALL FASTENERS  ********************************
	' Variable indexes for the instance variable data - must be actual object
	' instance variable array indexes. These constants are used for variables
	' that are used in ALL fasteners or are so important they should be
	' referenced by name
	' *********************************  ALL FASTENERS  ********************************

	'------------------------------  NoteType  ---------------------------------
	'There is no notetype on the fastener
	'*******************************************************************
	'*
	'*	CADKEY Instance Variable Data
	'*
	'*	Current version in:
	'*		NutVersionNumber
	'*
	'*******************************************************************


	Public Const VAR_NUT_VERSION As Short = 0
	''' <summary>
	''' Each index is a position in the data saved with a part, so renumbering one makes parts saved
	''' earlier read the wrong value; new entries take an unused number.
	''' </summary>
	Public Const VAR_NUT_TYPE As Short = 1
	Public Const VAR_NUT_SIZE As Short = 2
	Public Const VAR_NUT_NSIZE As Short = 3
	Public Const VAR_NUT_THREADS As Short = 4
	Public Const VAR_NUT_METRIC As Short = 5
	'Transfer to drawing flags added for annotations
	Public Const VAR_NUT_TRANSFER_BITS As Short = 6
	Public Const VAR_NUT_CALLOUT As Short = 7 'PDP 5673 Added Callout

	'*******************************************************************
	'*
	'*	CADKEY Instance Variable Data
	'*
	'*	Current version in:
	'*		Not versioned in the original release
	'*
	'*******************************************************************
	Public Const VAR_PIN_VERSION As Short = 0
	Public Const VAR_PIN_TYPE As Short = 1
	Public Const VAR_PIN_LENGTH As Short = 2
	Public Const VAR_PIN_NSIZE As Short = 3
	Public Const VAR_PIN_METRIC As Short = 4

	'*******************************************************************
	'*
	'*	CADKEY Instance Variable Data
	'*
	'*	Current version in:
	'*		WasherVersionNumber
	'*
	'*******************************************************************
	Public Const VAR_WASHER_VERSION As Short = 0
	Public Const VAR_WASHER_TYPE As Short = 1
	Public Const VAR_WASHER_SIZE As Short = 2
	Public Const VAR_WASHER_NSIZE As Short = 3
	Public Const VAR_WASHER_METRIC As Short = 4
	Public Const VAR_WASHER_COMPRESS As Short = 5
	'Dimension Flag Info
	Public Const VAR_WASHER_DESIGN_INFO As Short = 6

	'*******************************************************************
	'*
	'*	CADKEY Instance Variable Data
	'*
	'*	Current version in:
	'*		ScrewVersionNumber
	'*
	'*******************************************************************
	Public Const VAR_SCREW_VERSION As Short = 0
	Public Const VAR_SCREW_HEADTYPE As Short = 1
	Public Const VAR_SCREW_BODYTYPE As Short = 2
	Public Const VAR_SCREW_RECESSTYPE As Short = 3
	Public Const VAR_SCREW_POINTTYPE As Short = 4
	Public Const VAR_SCREW_BODYDIAMETER As Short = 5
	Public Const VAR_SCREW_NSIZE As Short = 6
	Public Const VAR_SCREW_LENGTH As Short = 7
	Public Const VAR_SCREW_THREADS As Short = 8
	Public Const VAR_SCREW_METRIC As Short = 9
	'Transfer to drawing flags added for annotations
	Public Const VAR_SCREW_TRANSFER_BITS As Short = 10
	''' <summary>
	''' Screw indexes jump from 10 to 13 because 11 and 12 are VAR_UNIQUE_ID and VAR_MATERIAL, which
	''' every fastener shares, so a new screw value must avoid both.
	''' </summary>
	Public Const VAR_SCREW_CALLOUT As Short = 13 'PDP 5673 Added Callout
	Public Const VAR_SCREW_HEADHEIGHT As Short = 14 ' PDP 5953 add head height to screws
	Public Const VAR_SCREW_CHAMFERLENGTH As Short = 15


	'*******************************************************************
	'*
	'*	CADKEY Instance Variable Data
	'*
	'*	Current version in:
	'*		RingVersionNumber
	'*
	'*******************************************************************

	Public Const VAR_RING_VERSION As Short = 0
	Public Const VAR_RING_TYPE As Short = 1
	Public Const VAR_RING_HDIAMETER As Short = 2
	Public Const VAR_RING_SDIAMETER As Short = 3
	Public Const VAR_RING_METRIC As Short = 4

	Public Const VAR_RING_SHAPENAME As Short = 5 'PDP 5573 add design flags for 171 orientation
	Public Const VAR_RING_DESIGN_INFO As Short = 6 'PDP 5573 add design flags for 171 orientation


	'*******************************************************************
	'*	BOLTS
	'*******************************************************************
	'******************************************************************
	'*
	'*	CADKEY Instance Variable Data
	'*
	'*	Current version in:
	'*		BoltVersionNumber
	'*
	'*******************************************************************
	Public Const VAR_BOLT_VERSION As Short = 0
	Public Const VAR_BOLT_HEADTYPE As Short = 1
	Public Const VAR_BOLT_BODYTYPE As Short = 2
	Public Const VAR_BOLT_NUTTYPE As Short = 3
	Public Const VAR_BOLT_WASHERTYPE As Short = 4
	Public Const VAR_BOLT_BODYDIAMETER As Short = 5
	Public Const VAR_BOLT_NSIZE As Short = 6
	Public Const VAR_BOLT_LENGTH As Short = 7
	Public Const VAR_BOLT_THREADS As Short = 8
	Public Const VAR_BOLT_HEAVY As Short = 9
	Public Const VAR_BOLT_METRIC As Short = 10
	'Transfer to drawing flags added for annotations
	Public Const VAR_BOLT_TRANSFER_BITS As Short = 13
	Public Const VAR_BOLT_CALLOUT As Short = 14 'PDP 5673 Added Callout


	Public Const DG_WINDOW_TITLE As Short = 101 'Dialog Box captions

	''' <summary>
	''' Passes through only bits 1 and 2 and drops every other bit, so 7 gives 3 and 4 gives 0.
	''' </summary>
	Public Function MapProjectionFlags(ByVal InternalFlags As Integer) As Integer
		Dim lPresFlags As Integer
		lPresFlags = 0
		If (InternalFlags And 2) <> 0 Then
			lPresFlags = lPresFlags Or 2
		End If

		If (InternalFlags And 1) <> 0 Then
			lPresFlags = lPresFlags Or 1
		End If

		MapProjectionFlags = lPresFlags
	End Function


	Public Function DoesFileExist(ByVal Filename As String) As Boolean
		DoesFileExist = System.IO.File.Exists(Filename)
	End Function


	''' <summary>
	''' Looks for the texture only in the executable's folder. Returns False rather than throwing
	''' when the file is absent.
	''' </summary>
	Public Function IsThreadTextureThere() As Boolean
		Dim szFilename As String
		szFilename = GetThreadPath & "\" & FILE_THREAD_TEXTURE
		IsThreadTextureThere = DoesFileExist(szFilename)
	End Function

	''' <summary>
	''' Reads DefaultTransferFlags from the Annotations preferences. Bit 16 is the cosmetic thread
	''' and bit 32 the callout, so 48 sets both. Returns False with both outputs False when the
	''' section or value can't be read.
	''' </summary>
	Public Function GetAnnotationTransferPreferences(ByRef TransferCosmeticThread As Boolean, ByRef TransferCallout As Boolean) As Boolean
		Dim lDefaultTransferFlags As Integer
		Dim pAppUtils As AppUtils
		pAppUtils = New AppUtils
		GetAnnotationTransferPreferences = False
		TransferCosmeticThread = False
		TransferCallout = False
		If (pAppUtils.RegistryPreferenceBegin("Annotations") = True) Then
			If pAppUtils.GetRegistryPreferenceLong("DefaultTransferFlags", lDefaultTransferFlags) Then
				TransferCosmeticThread = CBool(lDefaultTransferFlags And 16)
				TransferCallout = CBool(lDefaultTransferFlags And 32)
				GetAnnotationTransferPreferences = True
			End If
		End If
		pAppUtils = Nothing
	End Function

	''' <summary>
	''' Turns the preference bits into drawing transfer flags: 16 becomes 1 and 32 becomes 2. So 48
	''' gives 3, and a missing preference gives 0.
	''' </summary>
	Public Function GetDefaultTransferToDrawingFlags() As Integer
		Dim TransferCosmeticThread As Boolean
		Dim TransferCallout As Boolean
		GetDefaultTransferToDrawingFlags = 0
		If GetAnnotationTransferPreferences(TransferCosmeticThread, TransferCallout) = True Then
			If TransferCosmeticThread = True Then
				GetDefaultTransferToDrawingFlags = GetDefaultTransferToDrawingFlags Or 1
			End If
			If TransferCallout = True Then
				GetDefaultTransferToDrawingFlags = GetDefaultTransferToDrawingFlags Or 2
			End If
		End If

	End Function

	''' <summary>
	''' Drops one trailing backslash so callers can append "\" and a file name without doubling it;
	''' "C:\App\" becomes "C:\App". The folder is the running executable's.
	''' </summary>
	Public Function GetThreadPath() As String
		Dim tempString As String

		tempString = CStr(Nothing)
		tempString = System.Windows.Forms.Application.StartupPath

		If VB.Right(tempString, 1) = "\" Then
			GetThreadPath = VB.Left(tempString, Len(tempString) - 1)
		Else
			GetThreadPath = tempString
		End If

	End Function


	''' <summary>
	''' Drops every global object reference, including UIHelper.objItem, before forcing a collection
	''' so the released COM wrappers can be reclaimed. Any object still referenced elsewhere stays
	''' alive.
	''' </summary>
	Public Sub CleanupObjects()
		objApp = Nothing
		objPage = Nothing
		objDropParent = Nothing
		objEditFastener = Nothing
		objEditBolt = Nothing
		objEditWasher = Nothing
		objEditNut = Nothing
		pDragDropHook = Nothing
		UIHelper.objItem = Nothing
		System.GC.Collect()
	End Sub
End Module
#End If
