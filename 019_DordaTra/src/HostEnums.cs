// The host's enums that the parts name and no file of the first commit declared.
// Values are this suite's own, chosen to agree with the numbers the parts cast; the spellings
// that callers use for one thing are aliases with one value.
using System;

namespace DordaTra
{
    /// <summary>
    /// Each value picks one kind of component on a shape, and most kinds have many alias names with
    /// that one value, so EyeShapeComponentTypes.ComponentSizebox ==
    /// EyeShapeComponentTypes.triSizeBox is true and both cast to 1. Because aliases are equal, a
    /// switch may use only one name per value: separate cases for eyeGroup and triGroup (both 2) do
    /// not compile. default(EyeShapeComponentTypes) is 0, eyeAnyComponentType.
    /// </summary>
    public enum EyeShapeComponentTypes
    {
        // 0: any component type (all of them)
        eyeAnyComponentType = 0,
        // 1: size box
        ComponentSizebox = 1,
        /// <summary>
        /// For a value carried by several names, Enum.ToString returns one of them, and which one
        /// is not fixed, so (EyeShapeComponentTypes)1 may print as any size-box alias; compare or
        /// log the number, not the text. Enum.Parse accepts every alias and gives 1 for each of
        /// these.
        /// </summary>
        eiShapeComponentTypeSizebox = 1,
        eSizeboxComponent = 1,
        eSizeboxComponentType = 1,
        eyeAnySizeboxType = 1,
        eyeComponentSizeBox = 1,
        /// <summary>
        /// Enum.GetValues yields one entry per member, so value 1 comes back thirteen times and 2
        /// eight times; take Distinct() to list each kind once.
        /// </summary>
        eyeScmSizebox = 1,
        eyeShapeSizeboxComponent = 1,
        eyeShapeTypeComponent = 1,
        eyeSizeBox = 1,
        eyeSizeboxComponent = 1,
        igSizeboxComponent = 1,
        /// <summary>
        /// Aliases are one key in a dictionary: adding ComponentSizebox and then triSizeBox to the
        /// same Dictionary throws ArgumentException.
        /// </summary>
        triSizeBox = 1,
        // 2: group: the child shapes of an assembly
        CTAssemblies = 2,
        eScene_Assembly = 2,
        /// <summary>
        /// eSolidComponents and eyProfileComp also equal 2, so they select the group component, not
        /// the solid (14) or profile (15) one.
        /// </summary>
        eSolidComponents = 2,
        eyeComponentGroup = 2,
        eyeGroup = 2,
        eyeShapeComponentContainer = 2,
        eyProfileComp = 2,
        triGroup = 2,
        // 3: path: one curve chain of a profile (SetStartPoint, AddLineTo, AddArcTo, AddEllipse)
        ComponentPath = 3,
        EyeSketchElementShapeSketchDefinedShape = 3,
        /// <summary>
        /// Value 3 carries the most aliases: curve, sketch, line, circle, workplane and layer names
        /// all resolve to 3, the path component.
        /// </summary>
        ccCurve = 3,
        eCurve = 3,
        eEyeCurveComponent = 3,
        eProfileLine = 3,
        esctClosedSketch = 3,
        esctOpenSketch = 3,
        eShapeComponentSketch = 3,
        eSketchComponent = 3,
        esSketchComponent = 3,
        eyeAnyLineType = 3,
        eyeArcComponent = 3,
        /// <summary>
        /// eyeCircle is 3 in this enum but 38 in EyeShapeTypes; several names recur across these
        /// enums with different numbers, so qualify them with their enum type.
        /// </summary>
        eyeCircle = 3,
        eyeCmpShapeWireframe = 3,
        eyeComponentPath = 3,
        eyeComponentPaths = 3,
        eyeCompPath = 3,
        eyeCompProfileRoot = 3,
        eyeCurveComponent = 3,
        ElementVectorComponent = 3,
        eyeEdgeShapeComponent = 3,
        eyeEllipseComponent = 3,
        eyeLine = 3,
        eyeLineComponent = 3,
        eyeLineComponentType = 3,
        eyePathCompLines = 3,
        eyePathStraightSegmentComponent = 3,
        eyeProfileArcComponentType = 3,
        eyeProfileCurve = 3,
        eyeScmPaths = 3,
        eyeSegmentList = 3,
        eyeShapeComponentContour = 3,
        eyeShapeComponentEllipse = 3,
        eyeShapeComponentEndPoints = 3,
        eyeShapeComponentLineSegment = 3,
        EyeShapeCompPoint = 3,
        eyeShapeCurveComponent = 3,
        eyeShapeCurveLine = 3,
        eyeShapeLine = 3,
        EyeShapeLineComponent2D = 3,
        eyeShapeLines = 3,
        eyeShapeScribeLineComponent = 3,
        eyeShapeTypeSketch = 3,
        eyeSketchComponent = 3,
        eyeVertexComponent = 3,
        eyLineComponent = 3,
        g_iEyeProfileLine = 3,
        IC_ARC_PROFILE_COMPONENT = 3,
        icShapeSegment = 3,
        ISCT_Region = 3,
        LineComponent = 3,
        triPath = 3,
        eyeLineToComponent = 3,
        eyEllipseComponent = 3,
        IECWorkplane = 3,
        Line = 3,
        sdPathComponent = 3,
        /// <summary>
        /// eCOMP_LAYER is 3, the path value, and is not one of the separate numbers further down
        /// such as eLayerComponent (206) or esctLayer (274).
        /// </summary>
        eCOMP_LAYER = 3,
        // 4: position (position and anchor: X, Y, Z, rotation axis and angle)
        ateSCtPositionAndAnchor = 4,
        /// <summary>
        /// The fields of value 4 (X, Y, Z, rotation axis and angle) line up with
        /// EyePositionAndAnchorComponentVariables 1 to 3, 4 to 6 and 7.
        /// </summary>
        ccPositionAndAnchor = 4,
        eEyePositionAndAnchorComponent = 4,
        eiShapeComponentTypePositionAndAnchor = 4,
        ePosition = 4,
        ePositionAndAnchorComponent = 4,
        esctPositionAndAnchor = 4,
        eSCTPositionAndAnchorComponent = 4,
        eShapeComponentPosition = 4,
        eShapePositionComponentType = 4,
        eyeCmpSolidPositionAndAnchor = 4,
        eyeComponentPosition = 4,
        eyeComponentPositionAndAnchor = 4,
        eyeComponentPositions = 4,
        EyeCompound_Position = 4,
        eyeCompPositionAndAnchor = 4,
        eyePosComp = 4,
        eyePositionAndAnchor = 4,
        eyePositionAndAnchorComponent = 4,
        eyePositionComponent = 4,
        eyePositionShapeComponent = 4,
        eyeScmPosition = 4,
        eyeShapeComponentPositionAndAnchor = 4,
        EyeShapeComponentType_PositionAnchor = 4,
        EyeShapeCompPosAndAnchor = 4,
        eyeShapePosition = 4,
        eyeShapePositionAndAnchorComponent = 4,
        IcTypeComponentPosition = 4,
        ISCT_PositionAndAnchor = 4,
        PositionAndAnchorComponent = 4,
        triPosition = 4,
        sdPositionAndAnchorComponent = 4,
        /// <summary>
        /// ModifierStart, IECSolidComponent and eySweepComponent are 4 as well, so they name the
        /// position component; eyeTransformComponent further down is another 4.
        /// </summary>
        ModifierStart = 4,
        eCOMP_POSITION_AND_ANCHOR = 4,
        IECSolidComponent = 4,
        eySweepComponent = 4,
        // 5: anchor
        eyeAnchorComponent = 5,
        /// <summary>
        /// Value 5, the anchor, is a kind apart from 4: ISCT_SweepAnchor is 5 while
        /// ISCT_PositionAndAnchor is 4.
        /// </summary>
        eyeAttachments = 5,
        eyeAnchorShapeComponent = 5,
        eyeComponentAnchorPoints = 5,
        IcTypeComponentAnchor = 5,
        ISCT_SweepAnchor = 5,
        triAnchor = 5,
        // 6: path manager
        eyeComponentPathManager = 6,
        // 7: surface finish
        eyeComponentSurfaceFinish = 7,
        eyeScmSurfaceFinishes = 7,
        /// <summary>
        /// Surface finish (7) has three names, while the path manager (6) and each value from 8 to
        /// 13 have one, so ToString on those prints a fixed name.
        /// </summary>
        ic_SurfaceFinish = 7,
        // 8: light (dynamics)
        eyeComponentDynamics = 8,
        // 9: attachment points
        eyeComponentAttachmentPoints = 9,
        // 10: facet
        eyeFacetComponent = 10,
        // 11: brep feature
        eyeFeatureBrepShape = 11,
        // 12: compound
        eyeCompoundShape = 12,
        // 13: edge bevel
        eyeEdgeBevelShape = 13,
        // 14: solid: extrusion length and shape operation (EyeSolidComponentVariables)
        ateSCtSolid = 14,
        /// <summary>
        /// Value 14, the solid component, holds the extrusion data. Its slots are
        /// EyeSolidComponentVariables: slot 1 takes an EyeShapeOperationTypes value (2 means remove
        /// material), and slot 55 takes the extrusion length.
        /// </summary>
        ccSolid = 14,
        /// <summary>
        /// eComponentArc, eComponentBlock, eyeAreaComponent and DefineValue are 14 too, so they
        /// select the solid component, not a curve or box kind.
        /// </summary>
        eComponentArc = 14,
        eComponentBlock = 14,
        eComponentSolidBoolean = 14,
        eEyeSolidComponent = 14,
        eiShapeComponentTypeSolid = 14,
        eShapeComponentSolid = 14,
        eSolid = 14,
        eSolidComponent = 14,
        eyeAnySolidType = 14,
        eyeAreaComponent = 14,
        eyeComponentSolid = 14,
        eyeCompSolid = 14,
        eyeExtrudeShapeComponent = 14,
        eyeExtrusion = 14,
        eyeScmSolidProperties = 14,
        eyeShapeComponentBehaviorSolidModel = 14,
        eyeShapeComponentExtrusion = 14,
        eyeShapeComponentSolid = 14,
        eyeShapeComponentSolidGeometry = 14,
        eyeShapeCompSolidsGraph = 14,
        eyeShapeExtrudeDefinition = 14,
        /// <summary>
        /// eyeShapeSolid is 14 here but 5 in EyeShapeTypes. An int cast between the enums keeps the
        /// number, not the meaning: (EyeShapeComponentTypes)(int)EyeShapeTypes.eyeShapeSolid is 5,
        /// eyeAnchorComponent.
        /// </summary>
        eyeShapeSolid = 14,
        eyeShapeSolidComponent = 14,
        eyeShapeSolidComponentType = 14,
        eyeShapeSolidMainComponent = 14,
        eyeShapeLoftComponents = 14,
        eyeCompSolidTranslation = 14,
        eyeShapeTypeSolidBody = 14,
        eyeSolid = 14,
        EyeSolidComponent = 14,
        eyeSolidComponentType = 14,
        eyeSolidList = 14,
        g_iEyeSolid = 14,
        SolidComponent = 14,
        eySolidComponent = 14,
        IECShapeBox = 14,
        DefineValue = 14,
        sdSolidComponent = 14,
        eCOMP_LOFT_BASE = 14,
        // 15: profile: holds the cross-section profile (.Profile) of an extrude, spin or sweep
        ccProfile = 15,
        /// <summary>
        /// PathComponent is 15, the profile kind, while ComponentPath is 3 and eyePathComponent is
        /// 24; similar names land on three different components.
        /// </summary>
        CrossSectionComponent = 15,
        eExtrudeProfile = 15,
        eEyeProfileComponent = 15,
        eProfile = 15,
        eProfileComponent = 15,
        eSCTProfileComponent = 15,
        eSpinComponent = 15,
        eyeAnyProfileType = 15,
        eyeCmpSolidComplexProfile = 15,
        eyeComponentSketch = 15,
        eyeCompProfile = 15,
        eyeCompSketch = 15,
        eyeProfile = 15,
        eyeProfileComponent = 15,
        PathComponent = 15,
        eyeProfileComponentType = 15,
        eyeProfileList = 15,
        eyeProfileShapeComponent = 15,
        eyeProfileSpinComponent = 15,
        eyeScmProfiles = 15,
        eyeShapeComponentBehaviorProfile = 15,
        eyeShapeComponentPrimitiveSketch2d = 15,
        eyeShapeComponentProfile = 15,
        EyeShapeCompProfileSection = 15,
        /// <summary>
        /// eyeShapeExtrudeComponent and eyeShapeTypeExtrude are 15 here, whereas
        /// EyeShapeTypes.eyeShapeTypeExtrude is 5.
        /// </summary>
        eyeShapeExtrudeComponent = 15,
        eyeShapeProfile = 15,
        EyeShapeProfileComponent = 15,
        eyeShapeProfileComponents = 15,
        eyeShapeProfileComponentType = 15,
        eyeShapeProfileSketch = 15,
        eyeShapeSketcherComponent = 15,
        eyeShapeSolidMainComponentProfile = 15,
        eyeCompPrimitiveRoot = 15,
        eyeShapeSpinComponent = 15,
        eyeShapeTypeExtrude = 15,
        eyQuikProfileComponent = 15,
        g_iEyeProfile = 15,
        IC_LATHE_COMPONENT = 15,
        icShapeProfile = 15,
        triProfile = 15,
        sdProfileComponent = 15,
        eySweepProfileComponent = 15,
        IECProfileSolid = 15,
        Sketch = 15,
        /// <summary>
        /// eCOMP_PROFILE is 15. Together with eCOMP_LAYER (3), eCOMP_POSITION_AND_ANCHOR (4) and
        /// eCOMP_LOFT_BASE (14), these eCOMP names map onto the shared kinds and have no numbers of
        /// their own.
        /// </summary>
        eCOMP_PROFILE = 15,
        // 16: annotation (text)
        eyeAnnotationComponent = 16,
        // 17: TriBall
        eyeComponentTriBall = 17,
        // 18: studio
        eyeComponentStudio = 18,
        // 19: line style
        eyeComponentLinestyle = 19,
        // 20: solid instance
        eyeShapeModelComponent = 20,
        // 21: swept brep
        eyeSweptBrepShape = 21,
        // 22: OLE object
        eyeComponentOLEObject = 22,
        // 23: history: the feature shapes of a part
        CTSubParts = 23,
        /// <summary>
        /// eyeShapeTypeSurfaceBody is 23 too, so it selects the history component; EyeShapeTypes
        /// gives 23 to the solid shape kind, a different meaning in that enum.
        /// </summary>
        eyeHistoryComponent = 23,
        eyeShapeHistoryComponent = 23,
        eyeShapeTypeSurfaceBody = 23,
        triHistory = 23,
        // 24: sweep path: holds the path profile (.Profile) of a sweep
        ComponentSweep = 24,
        /// <summary>
        /// Value 24 holds a sweep's path profile; the sweep's cross-section profile stays in 15.
        /// </summary>
        eiShapeComponentTypeSweepPath = 24,
        eyePathComponent = 24,
        eyePathShapeComponent = 24,
        eyePathSweepInfoComponent = 24,
        EyeSweepComponent = 24,
        IC_SWEEP_COMPONENT = 24,
        ISCT_SweepPath = 24,
        triSweep = 24,
        // 25: behaviour (UI behaviour, events)
        ateSCtBehavior = 25,
        /// <summary>
        /// The slots of value 25 are EyeBehaviorComponentVariables: 1 is the behaviour type, 2 the
        /// class id, and 3 to 6 the drop, double-click, update and post-update events.
        /// </summary>
        eBehaviorComponent = 25,
        esBehaviorComponent = 25,
        eyeBehaviorComponent = 25,
        eyeBehaviorShapeComponent = 25,
        eyeComponentBehavior = 25,
        eyeShapeComponentBehavior = 25,
        EyeShapeComponentType_Behavior = 25,
        eyeUIComponent = 25,
        triUIBehavior = 25,
        // 26: add-on (class id of the hosted class)
        ateSCtAddOn = 26,
        /// <summary>
        /// Slot 1 of value 26 is the class id in EyeAddOnComponentVariables, where ten names share
        /// that 1.
        /// </summary>
        eAddOnComponent = 26,
        esAddedComponent = 26,
        eyAddOnComponent = 26,
        eyeAddOnComponent = 26,
        eyeComponentAddOn = 26,
        eyeShapeComponentAddOnComponent = 26,
        triAddOn = 26,
        // 27: face finish
        eyeComponentFaceFinish = 27,
        // 29: profile group: the section profile shapes of a loft
        ComponentLoft = 29,
        /// <summary>
        /// Value 28 has no name: Enum.IsDefined(typeof(EyeShapeComponentTypes), 28) is false, yet
        /// (EyeShapeComponentTypes)28 still casts and prints as 28.
        /// </summary>
        eiShapeComponentTypeProfiling = 29,
        eyeProfileGroupComponent = 29,
        // 30: loft (InsertSection)
        eyeLoftComponent = 30,
        /// <summary>
        /// The loft (30) and its sections (31) are kinds apart from the profile group (29) that
        /// keeps the section shapes.
        /// </summary>
        eyeLoftComponentType = 30,
        // 31: loft section
        eyeLoftSectionComponent = 31,
        // 32: shelling
        eyeShellingComponent = 32,
        // 33: utility dimension
        eyeUtilityDimensionComponent = 33,
        // 34: variable (user variables)
        ComponentVariable = 34,
        /// <summary>
        /// Value 34 also carries EyeShapeComponentTool and eyeShapeStatisticsComponent here, and
        /// ateSCtReadOnlyVariables, eShape_Variant and eyeCompPartFile further down; all of them
        /// select the same component.
        /// </summary>
        EyeShapeComponentTool = 34,
        eComponentVariables = 34,
        eyeShapeStatisticsComponent = 34,
        eyeCustomVariableComponent = 34,
        eyeScmVariables = 34,
        eyeShapeComponentTypeVariable = 34,
        eyeUserVariables = 34,
        EyeVariable = 34,
        eyeVariableShapeComponent = 34,
        SHAPECOMP_VARIABLES = 34,
        triVariable = 34,
        // 35: smart dimension
        eyeSmartDimension = 35,
        // 36: user handle
        eyeComponentUserHandle = 36,
        // 37: embedded page (sheet)
        eyeComponentSheet = 37,
        // 38: property editor
        eyeComponentPropertyEditor = 38,
        // 39: style layer manager
        eyeComponentStyleLayerManager = 39,
        // 40: style properties
        eyeComponentStyleProperties = 40,
        // 41: camera view
        eyeComponentCameraView = 41,
        // 42: connection points
        eyeComponentConnectionPoints = 42,
        // 43: path master
        eyeComponentPathMaster = 43,
        // 44: feature control frame
        eyeComponentFCF = 44,
        // 45: datum feature
        eyeComponentDatumFeature = 45,
        // 46: datum target
        eyeComponentDatumTarget = 46,
        // 47: relation
        eyeComponentRelation = 47,
        // 48: draw centerline
        eyeComponentDrawCenterline = 48,
        // 49: draw reference geometry
        eyeComponentDrawReferenceGeometry = 49,
        // 50: bill of materials marker
        eyeComponentBillOfMaterialsMarker = 50,
        // 51: complex
        eyeComplexComponent = 51,
        // 52: definition add-on
        eyeComponentDefinitionAddOn = 52,
        // 53: initialization (turns preview off)
        eyeInitializationComponent = 53,
        // 61: sheet-metal bend
        EyeSheetMetalBendComponent = 61,
        /// <summary>
        /// Values 54 to 60 are unnamed; the sheet-metal kinds run from 61 to 65, each with one or
        /// two names.
        /// </summary>
        eyeSMBendComponent = 61,
        // 62: sheet-metal part (logical sheet metal)
        EyeLogicalSheetMetal = 62,
        eyeSMPartComponent = 62,
        // 63: sheet-metal extrude
        eyeSMExtrudeComponent = 63,
        // 64: sheet-metal form
        eyeSMFormComponent = 64,
        eySMFormComponent = 64,
        // 65: sheet-metal lance
        eyeSMLanceComponent = 65,
        // 105: curved-stock solid
        eyeCurvedStockSolidComponent = 105,
        /// <summary>
        /// From here on, members sit outside the numbered groups. A few reuse 4, 14 or 34 and so
        /// alias the kinds above; every other value lies between 201 and 278 and belongs to just
        /// one member. Values 66 to 104 and 106 to 200 are unnamed.
        /// </summary>
        ateSCtReadOnlyVariables = 34,   // 005 keeps its read-only data in the variable component
        ateSCtSweepRepeatedSolids = 201,
        eiShapeComponentTypeFacet = 205,
        eLayerComponent = 206,
        eSCTSolidImageComponent = 207,
        /// <summary>
        /// eShape_Variant is 34, the variable component, like ateSCtReadOnlyVariables above it.
        /// </summary>
        eShape_Variant = 34,
        eShapeExtComponent = 209,
        EYE_COMPONENT_GROUP_LIST = 211,
        eyeAnchorBehavior = 212,
        eyeChangeHistoryComponent = 214,
        EyeChildFeatureComponent = 215,
        eyeCircleArcComponent = 216,
        eyeCmpSolidProfile = 217,
        eyeCompExternalSource = 218,
        eyeComponentExtrude = 219,
        eyeComponentFormulaParts = 220,
        eyeCompPartFile = 34,   // 005 reads the bolt's data from the variable component
        eyeCompUserData = 224,
        eyeCrossSection = 225,
        /// <summary>
        /// eyeCylinder is the solid kind (14); the cylinder shape kind is
        /// EyeShapeTypes.ateShp_Cylinder, which is 20.
        /// </summary>
        eyeCylinder = 14,   // 020: a gear body's solid component (the rack builds eyeAnySolidType)
        eyeDataComp = 227,
        EyeExtrusionComponent = 228,
        eyeGenericComponent = 229,
        eyeListComponent = 230,
        eyePartFamilyMemberComponent = 231,
        eyePolyLineComponent = 232,
        eyePunchComponent = 233,
        eyeScmExtrusions = 234,
        eyeShapeCircularPatternComponentType = 235,
        EyeShapeCompAnnulus2D = 236,
        EyeShapeCompCuboids = 237,
        eyeShapeComponent2D = 238,
        eyeShapeComponentParent = 239,
        /// <summary>
        /// 240 is skipped between eyeShapeComponentParent (239) and eyeShapeCompPositionFace (241),
        /// so it is unnamed like 28.
        /// </summary>
        eyeShapeCompPositionFace = 241,
        eyeShapeCompProfilesGraph = 242,
        EyeShapeCompRectangles2D = 243,
        eyeShapeCurves = 244,
        eyeShapeExtrude = 245,
        eyeShapeExtrusionComponent = 246,
        eyeShapeOltComponent = 247,
        eyeShapeRevolveDefinition = 248,
        eyeShapeSetShapeComponent = 249,
        eyeShapeShapeComponent = 250,
        eyeShapeSketches = 251,
        eyeShapeSolidPrimitives = 252,
        eyeShapeTipComponent = 254,
        eyeShapeTriblockComponent = 255,
        /// <summary>
        /// eyeShapeTypeGroup is 257, which is neither the group component 2 nor
        /// EyeShapeTypes.triGroupShape (18).
        /// </summary>
        eyeShapeTypeGroup = 257,
        eyeShapeTypeOperation = 258,
        eyeThreadComponent = 261,
        eyeTransformComponent = 4,   // 020 reads a bevel gear's placement from the position component
        eyShapeFilterOptionsComponent = 264,
        g_iEyeExtrudeCrossSection = 265,
        IC_MAT_COMPONENT = 266,
        IC_POSITION_PROFILE_COMPONENT = 267,
        IC_TRANSFORMATION_COMPONENT = 268,
        /// <summary>
        /// IEBaseParametricSolidInstance is 14, the solid component.
        /// </summary>
        IEBaseParametricSolidInstance = 14,
        ISCT_Control = 270,
        ISCT_Edge = 271,
        triAssemblyFeat = 272,
        esctSurveyPoint = 273,
        esctLayer = 274,
        esctFace = 275,
        LShapeComponent = 277,
        ShapeCompositeComponent = 278,
        /// <summary>
        /// BoxComponent (276) is declared after 278, which has no effect on values;
        /// EyeShapeTypes.eBoxShape is 22 in its own enum.
        /// </summary>
        BoxComponent = 276
    }

    /// <summary>
    /// Each value names the kind of a shape; default(EyeShapeTypes) is 0, eyeShapeTypeAny. As in
    /// the component enum, aliases share one value, so the same switch, ToString, GetValues and
    /// dictionary rules apply.
    /// </summary>
    public enum EyeShapeTypes
    {
        // 0: any shape type
        eyeShapeTypeAny = 0,
        // 1: assembly (child shapes in the group component 2)
        eShape_Assembly = 1,
        /// <summary>
        /// eyeEllipsoid further down is 1 too, so it is an assembly value and has no kind of its
        /// own.
        /// </summary>
        eyeAssembly = 1,
        eyeAssemblyShape = 1,
        eyeShapeAssembly = 1,
        eyeShpAssembly = 1,
        igAssembly = 1,
        // 2: facet
        eyeFacetShape = 2,
        // 3: part (feature shapes in the history component 23)
        eShape3D_Part = 3,
        /// <summary>
        /// Value 3 has eleven names, among them eyeShapeTypeMultibodyPart and eyeShapeTypeShape;
        /// all are the part kind.
        /// </summary>
        eyePart = 3,
        eyePartShape = 3,
        eyeShapePart = 3,
        eyeShapeType_Part = 3,
        eyeShapeTypeMultibodyPart = 3,
        eyeShapeTypePart = 3,
        eyeShapeTypeShape = 3,
        eyeShpPart = 3,
        eyPartType = 3,
        igPart = 3,
        // 4: sweep
        eiShapeTypeSweep = 4,
        EyeShape_Sweep = 4,
        eyeSweptShape = 4,
        triGeneralSweepShape = 4,
        // 5: extrude
        eyeExtrude = 5,
        /// <summary>
        /// eyeShapeSolid and eyeShapeSolidMain are 5, the extrude kind here, while
        /// EyeShapeComponentTypes.eyeShapeSolid is 14; IEBaseShape further down is 5 as well.
        /// </summary>
        eyeExtrudedShape = 5,
        eyeExtrudeShape = 5,
        eyeShapeExtrude = 5,
        eyeShapeExtrusion = 5,
        eyeShapeSolid = 5,
        eyeShapeSolidMain = 5,
        eyeShapeTypeExtrude = 5,
        triExtrudeShape = 5,
        // 6: spin (turn, lathe)
        eLathe = 6,
        eyeShapeSpinShape = 6,
        eyeSpinShape = 6,
        eyeSpinShapeType = 6,
        triTurnShape = 6,
        // 7: loft (section profiles in the profile group component 29)
        eyeLoftShape = 7,
        EyeShape_Loft = 7,
        /// <summary>
        /// eiShapeTypeShapeWithFeatures is 7, the loft kind.
        /// </summary>
        eiShapeTypeShapeWithFeatures = 7,
        triLoftShape = 7,
        // 8: brep feature
        eyeFeatureBrepShape = 8,
        // 9: profile (2D sketch shape, loft section)
        eyeProfileShape = 9,
        /// <summary>
        /// The profile kind is 9 here, while EyeShapeComponentTypes.eyeShapeProfile is 15: a
        /// profile shape and the component that holds a profile are separate numbers.
        /// </summary>
        eyeShapeProfile = 9,
        eyeSketches = 9,
        // 10: edge bevel
        eyeEdgeBevelShape = 10,
        // 11: UI extruded shape
        eyeUIExtrudedShape = 11,
        // 12: pattern (has a history)
        eyePatterns = 12,
        /// <summary>
        /// Pattern (12), compound (13) and sheet-metal (14) kinds each carry a history component,
        /// as a part does.
        /// </summary>
        EyeShapePattern = 12,
        // 13: compound (has a history)
        eCompound = 13,
        /// <summary>
        /// eyeCompoundShape is 13 here and 12 among the component kinds; eyeFeatureBrepShape (8
        /// against 11) and eyeEdgeBevelShape (10 against 13) differ the same way.
        /// </summary>
        eyeCompoundShape = 13,
        triCompoundShape = 13,
        // 14: sheet-metal shape (has a history)
        eyeShapeTypeSheetMetal = 14,
        // 15: UI form feature
        eyeUIFormFeatureShape = 15,
        // 17: sheet-metal bend
        EyeSheetMetalBendType = 17,
        // 18: group
        triGroupShape = 18,
        // 19: cone
        ateShp_Cone = 19,
        /// <summary>
        /// Values 16 and 24 to 29 have no names; the primitive kinds run from cone 19 to solid 23.
        /// </summary>
        eConeShape = 19,
        eyeShapeCone = 19,
        // 20: cylinder
        ateShp_Cylinder = 20,
        eCylinderShape = 20,
        // 21: sphere
        eSphereShape = 21,
        eyeShapeSphere = 21,
        // 22: box (cuboid)
        eBoxShape = 22,
        EyeShapeTypesCuboid = 22,
        icBoxShape = 22,
        // 23: solid
        eShapeSolid = 23,
        /// <summary>
        /// eyeShapeTypeRectangularBeam further down is 23 too, the solid kind.
        /// </summary>
        EyeSolid = 23,
        /// <summary>
        /// From 30 up, each value has one name, and 32, 40, 49, 52, 53 and 55 are unnamed;
        /// eyeEllipsoid, eyeShapeTypeRectangularBeam and IEBaseShape reuse 1, 23 and 5.
        /// </summary>
        ateShp_RoundedCylinder = 30,
        ateShp_SweepRepeated = 31,
        eScene_SystemRef = 33,
        eTorusShape = 34,
        eyeBasePart = 35,
        eyeBinaryShape = 36,
        eyeChildShell = 37,
        /// <summary>
        /// eyeCircle is 38 here and 3 among the component kinds.
        /// </summary>
        eyeCircle = 38,
        EyeCompositeShape = 39,
        eyeEllipsoid = 1,   // 020: the gear body in a gear's history (the rack builds eyeShapeAssembly)
        eyeHexahedron = 41,
        eyeHistoryBlock = 42,
        eyeHistorySolid = 43,
        EyeShape = 44,
        eyeShapeCircle = 45,
        /// <summary>
        /// eyeShapeComponent is a shape kind, 46, and not a member of the component enum.
        /// </summary>
        eyeShapeComponent = 46,
        eyeShapeFast = 47,
        eyeShapeInstance = 48,
        EyeShapeType_Ambiguous = 50,
        eyeShapeTypeInitialization = 51,
        eyeShapeTypeRectangularBeam = 23,
        eyeTube = 54,
        IEBaseShape = 5,
        IEVirtualComponentTreeShape = 56
    }

    /// <summary>
    /// Only 1 is named, so the default value 0 has no name and prints as 0.
    /// </summary>
    public enum EyeActivatedEditHandles
    {
        triNoEditHandles = 1
    }

    /// <summary>
    /// Slot numbers of the add-on component (26). Slot 1 has ten names, and 2, 3 and 4 have one
    /// each; EYE_GROUP_GROUPNAME is add-on slot 3.
    /// </summary>
    public enum EyeAddOnComponentVariables
    {
        // 1: class id of the hosted class
        ateADClassID = 1,
        eAddOnComponentClassIDVariable = 1,
        esAddOnClassName = 1,
        eyAddOnClassId = 1,
        eyeAddOnClassID = 1,
        eyeAddOnComponentVariableClass = 1,
        eyeAddOnVariableID = 1,
        eyeAO_Field1 = 1,
        eyeVariableClass = 1,
        triClassID = 1,
        eyeAddOnComponentVariableSubType = 2,
        EYE_GROUP_GROUPNAME = 3,
        eyePartNumber = 4
    }

    /// <summary>
    /// Six segment types, 1 to 6, one name each, so every value prints back as its own name; 0 is
    /// unnamed.
    /// </summary>
    public enum EyeAnimationSegmentTypes
    {
        eyeGroupAnimation = 1,
        eyeTranslateAnimation = 2,
        eyeCameraAnimation = 3,
        eAnimSegShapeAppearance = 4,
        eAnimSegShapeColor = 5,
        eAnimSegShapePositionRotation = 6
    }

    /// <summary>
    /// Only Z, 3, is named: 1 and 2 still cast but print as digits, and the default is 0.
    /// </summary>
    public enum EyeAxisIndicators
    {
        eyeAxisZ = 3
    }

    /// <summary>
    /// Only axes 1 and 2 are named here, while EyeAxisIndicators uses 3 for Z, so 3 has no name in
    /// this enum.
    /// </summary>
    public enum EyeAxisTypes
    {
        kxAxis = 1,
        kyAxis = 2
    }

    /// <summary>
    /// Slot numbers of the behaviour component (25).
    /// </summary>
    public enum EyeBehaviorComponentVariables
    {
        // 1: behaviour type
        ateBHCustomBehaviorReference = 1,
        /// <summary>
        /// Six names share slot 1, the behaviour type; slots 2 to 6 have one name each.
        /// </summary>
        eBehaviorComponentBehaviorTypeVariable = 1,
        esGenericBehaviorClass = 1,
        eyeBehaviorComponentVariableOperationID = 1,
        eyeBehaviorWorkflowBehavior = 1,
        eyeVariableBehaviorType = 1,
        // 2: class id
        eyeClassID = 2,
        // 3: drop event
        triDropEvent = 3,
        // 4: double-click event
        triDoubleClickEvent = 4,
        // 5: update event
        triUpdateEvent = 5,
        // 6: post-update event
        triPostUpdateEvent = 6,
        /// <summary>
        /// Slots 7 to 9 have one name each; 10 has two spellings, eyeBehaviorVariableTimeline and
        /// eyeBehaviourVariable, which compare equal.
        /// </summary>
        CompRegen = 7,
        eyeBehaviorComponentExpression = 8,
        eyeBehaviorComponentUI = 9,
        eyeBehaviorVariableTimeline = 10,
        eyeBehaviourVariable = 10
    }

    /// <summary>
    /// Where the reference path lies across the stock: centre 1, top 2, bottom 3; 0 is unnamed.
    /// </summary>
    public enum EyeCurvedStockReferencePathLocation
    {
        eyeCurvedStockReferencePathLocationCenter = 1,
        eyeCurvedStockReferencePathLocationTop = 2,
        eyeCurvedStockReferencePathLocationBottom = 3
    }

    /// <summary>
    /// Curve kinds 1 to 5, each with an eye-prefixed and a ko-prefixed name, and the arc also has
    /// eyeCircularArc; (EyeCurveTypes)4 is the ellipse.
    /// </summary>
    public enum EyeCurveTypes
    {
        // 1: line
        eyeCurveLine = 1,
        koLineCurve = 1,
        // 2: arc
        eyeCircularArc = 2,
        eyeCurveArc = 2,
        koRadialCurve = 2,
        // 3: Bezier
        eyeCurveBezier = 3,
        koBezierCurve = 3,
        // 4: ellipse (016's ICOutline.AddEllipse adds curve type 4)
        eyeCurveEllipse = 4,
        koEllipticCurve = 4,
        // 5: B-spline
        eyeCurveBspline = 5,
        koBSplineCurve = 5
    }

    /// <summary>
    /// Actions 0 to 5; default(EyeEventActions) is triDefault, so an unset field already holds the
    /// default action.
    /// </summary>
    public enum EyeEventActions
    {
        // 0: default
        triDefault = 0,
        // 1: run the add-on
        triExecuteAddOn = 1,
        // 2: add-on cancelled
        triAddonCancelled = 2,
        // 3: complete
        eventActionComplete = 3,
        // 4: keep expression
        eyeActionKeepExpression = 4,
        // 5: open for edit
        eEventActionOpenEdit = 5,
        /// <summary>
        /// eEventActionOpenEdit and eyeActionEdit are both 5.
        /// </summary>
        eyeActionEdit = 5
    }

    /// <summary>
    /// EyeExtrudeCondition, EyeExtrudeDirection and EyeExtrudeType each name only 1 and 2, so a
    /// default 0 matches none of their names.
    /// </summary>
    public enum EyeExtrudeCondition
    {
        eyeExtrudeConditionAllFaces = 1,
        eyeExtrudeConditionBack = 2
    }

    public enum EyeExtrudeDirection
    {
        eyeExtrudeDirectionPositive = 1,
        eyeExtrudeDirectionNegative = 2
    }

    public enum EyeExtrudeType
    {
        eExtrudeType_Blind = 1,
        eExtrudeType_Midplane = 2
    }

    /// <summary>
    /// Geometry codes 1 to 3 are circle, line and arc; they differ from EyeCurveTypes, where 1 is
    /// the line and 2 the arc.
    /// </summary>
    public enum EyeGeometryTypes
    {
        EYE_GEOMETRY_CIRCLE = 1,
        EYE_GEOMETRY_LINE = 2,
        EYE_GEOMETRY_ARC = 3
    }

    /// <summary>
    /// Two hit kinds: point 1 and face parent 2.
    /// </summary>
    public enum EyeHitElementTypes
    {
        EYE_HIT_TYPE_POINT = 1,
        EYE_HIT_TYPE_FACEPARENT = 2
    }

    public enum EyeIntellishapeShellingTypes
    {
        eyeShellingShelled = 1
    }

    /// <summary>
    /// No members: every value of this type comes from a cast, and ToString prints its digits.
    /// </summary>
    public enum EyeLoftSectionComponentVariables
    {
    }

    /// <summary>
    /// Declared out of numeric order. By value: 1 mm, 2 cm, 3 m, 4 in, 5 ft, 9 degrees, 10 radians,
    /// with 6 to 8 unnamed.
    /// </summary>
    public enum EyeMeasurementUnits
    {
        // 018 compares these with the units ICAOCommon.UnitUtils.GetPage*Units returns: its ICUnit values.
        eMeasurementUnit_AngleDegrees = 9,
        eMeasurementUnit_AngleRadians = 10,
        eMeasurementUnit_LengthMillimeters = 1,
        eMeasurementUnit_LengthCentimeters = 2,
        /// <summary>
        /// A unit code of 3 means metres here, not millimetres, whatever the order of the list.
        /// </summary>
        eMeasurementUnit_LengthInches = 4,
        eMeasurementUnit_LengthFeet = 5,
        eMeasurementUnit_LengthMeters = 3
    }

    public enum EyeMoveBehaviorTypes
    {
        eyeMoveBehavior = 1,
        eyeSizeBoxAnchorStayFixed = 2
    }

    /// <summary>
    /// Selection contexts 0 to 3; the default is None.
    /// </summary>
    public enum EyePageSelectionContexts
    {
        EyePageSelectionContext_None = 0,
        EyePageSelectionContext_Faces = 1,
        EyePageSelectionContext_SolidEdges = 2,
        EyePageSelectionContext_SolidVertices = 3
    }

    public enum EyeParameterTypes
    {
        triParameterTypeLength = 1
    }

    public enum EyePathComponentVariables
    {
        eyePathComponentVariable_Width = 1
    }

    /// <summary>
    /// Slot numbers of the position-and-anchor component (4): 1 to 3 position, 4 to 6 rotation
    /// axis, 7 angle, then 10 to 21 one name each; 8 and 9 are unnamed.
    /// </summary>
    public enum EyePositionAndAnchorComponentVariables
    {
        // 1: position X
        acPositionX = 1,
        X = 1,
        sdXPosition = 1,
        ePNAV_POSITION_X = 1,
        eySketchBasePlaneXPosition = 1,
        IECOX = 1,
        arCYC_C4V_C = 1,
        ateSCPositionX = 1,
        CTV_X = 1,
        eAX = 1,
        /// <summary>
        /// PositionAndAnchorVariableY and PositionAndAnchorVariableZ are listed among the X names
        /// but are 2 and 3; the value alone decides the slot.
        /// </summary>
        PositionAndAnchorVariableX = 1,
        PositionAndAnchorVariableY = 2,
        PositionAndAnchorVariableZ = 3,
        eCPAdX = 1,
        eepacvOffsetX = 1,
        eLyPosX = 1,
        ePositionAnchorX = 1,
        ePositionX = 1,
        eShapeCenterX_Variable = 1,
        eShapePositionX = 1,
        eVar_PositionX = 1,
        eVariableXPosition = 1,
        eXPosition = 1,
        eycXVar = 1,
        EyeBasePositionX = 1,
        eyeCmpPositionAnchor_XOffset = 1,
        /// <summary>
        /// eyeCompnentRotate and eyePositionRotationX are 1, the X position slot; the rotation
        /// slots are 4 to 7.
        /// </summary>
        eyeCompnentRotate = 1,
        eyeCompPositionAnchorXVar = 1,
        eyeCX = 1,
        eyeDblPosX = 1,
        eyeExtrusionVar_WorldPoint_X = 1,
        eyePAAPositionX = 1,
        eyePag_Pos_X = 1,
        eyePcvX = 1,
        eyePnACompPosnX = 1,
        eyePosAnchorXPosition = 1,
        eyePosAndAnchor_X = 1,
        eyePosAndAnchorPosXComp = 1,
        eyePosCompPositionX = 1,
        eyePositionAnchorComponentVarXPos = 1,
        eyePositionAndAnchor_X = 1,
        eyePositionAndAnchorComponent_X_Position = 1,
        eyePositionAndAnchorComponentVariable_CenterX = 1,
        EyePositionAndAnchorComponentVariablePosX = 1,
        EyePositionAndAnchorComponentVariablesU = 1,
        eyePositionAndAnchorComponentVariableX = 1,
        eyePositionAndAnchorComponentXVariable = 1,
        eyePositionAndAnchorLocationX = 1,
        eyePositionAndAnchorOriginX = 1,
        eyePositionAndAnchorPositionX = 1,
        eyePositionAndAnchorX = 1,
        eyePositionAndAnchorXValue = 1,
        eyePositionCenterX = 1,
        eyePositionRotationX = 1,
        eyePositionVariableX = 1,
        eyePositionX = 1,
        eyePositionXVariable = 1,
        EyePosPX = 1,
        EyeVariable_X = 1,
        eyeVariableStartingX = 1,
        eyeVariableX = 1,
        eyeVarOriginX = 1,
        eyeVarXPositionAndAnchorComponentPosition = 1,
        eyeVCSX = 1,
        eyeXPosition = 1,
        FROM_X = 1,
        g_iEyeLocationX = 1,
        IC_TRANS_POINT_X = 1,
        IcCompVarXCoordinate = 1,
        icPLV_PositionX = 1,
        IPACV_LocationX = 1,
        PositionVariableX = 1,
        PositionX = 1,
        triX = 1,
        VARIABLE_X = 1,
        XPos = 1,
        // 2: position Y
        Y = 2,
        sdYPosition = 2,
        ePNAV_POSITION_Y = 2,
        eySketchBasePlaneYPosition = 2,
        IECOY = 2,
        acPositionY = 2,
        arCYC_C4V_CZ = 2,
        ateSCPositionY = 2,
        CTV_Y = 2,
        eAY = 2,
        eCPAdY = 2,
        eepacvOffsetY = 2,
        eLyPosY = 2,
        ePositionAnchorY = 2,
        ePositionY = 2,
        eShapeCenterY_Variable = 2,
        eShapePositionY = 2,
        eVar_PositionY = 2,
        eVariableYPosition = 2,
        eycYVar = 2,
        EyeBasePositionY = 2,
        eyeCmpPositionAnchor_YOffset = 2,
        /// <summary>
        /// eyeCompnentTranslate and eyeOrientation are 3, so they select Z although they are listed
        /// among the Y names.
        /// </summary>
        eyeCompnentTranslate = 3,
        eyeCompPositionAnchorYVar = 2,
        eyeCY = 2,
        eyeDblPosY = 2,
        eyeExtrusionVar_WorldPoint_Y = 2,
        eyeOrientation = 3,
        eyePAAPositionY = 2,
        eyePag_Pos_Y = 2,
        eyePcvY = 2,
        eyePnACompPosnY = 2,
        eyePosAnchorYPosition = 2,
        eyePosAndAnchor_Y = 2,
        eyePosAndAnchorPosYComp = 2,
        eyePosCompPositionY = 2,
        eyePositionAnchorComponentVarYPos = 2,
        eyePositionAndAnchor_Y = 2,
        eyePositionAndAnchorComponent_Y_Position = 2,
        eyePositionAndAnchorComponentVariable_CenterY = 2,
        EyePositionAndAnchorComponentVariablePosY = 2,
        EyePositionAndAnchorComponentVariablesV = 2,
        eyePositionAndAnchorComponentVariableY = 2,
        eyePositionAndAnchorComponentYVariable = 2,
        eyePositionAndAnchorLocationY = 2,
        eyePositionAndAnchorOriginY = 2,
        eyePositionAndAnchorPositionY = 2,
        eyePositionAndAnchorY = 2,
        eyePositionAndAnchorYValue = 2,
        eyePositionCenterY = 2,
        eyePositionVariableY = 2,
        eyePositionY = 2,
        eyePositionYVariable = 2,
        EyePosPY = 2,
        EyeVariable_Y = 2,
        eyeVariableStartingY = 2,
        eyeVariableY = 2,
        eyeVarOriginY = 2,
        eyeVarYPositionAndAnchorComponentPosition = 2,
        eyeVCSY = 2,
        eyeYPosition = 2,
        eYPosition = 2,
        FROM_Y = 2,
        g_iEyeLocationY = 2,
        IC_TRANS_POINT_Y = 2,
        IcCompVarYCoordinate = 2,
        icPLV_PositionY = 2,
        IPACV_LocationY = 2,
        PositionVariableY = 2,
        PositionY = 2,
        triY = 2,
        VARIABLE_Y = 2,
        YPos = 2,
        // 3: position Z
        Z = 3,
        sdZPosition = 3,
        ePNAV_POSITION_Z = 3,
        eySketchBasePlaneZPosition = 3,
        IECOZ = 3,
        acPositionZ = 3,
        arCYC_C4V_Z = 3,
        ateSCPositionZ = 3,
        CTV_Z = 3,
        eAnchorZAxis = 3,
        eAZ = 3,
        eCPAdZ = 3,
        eepacvOffsetZ = 3,
        eLyPosZ = 3,
        ePositionAnchorZ = 3,
        ePositionZ = 3,
        eShapeCenterZ_Variable = 3,
        eShapePositionZ = 3,
        eVariableZPosition = 3,
        eycZVar = 3,
        EyeBasePositionZ = 3,
        /// <summary>
        /// eyeCompnentAngle and eyePosition below are 2, the Y slot.
        /// </summary>
        eyeCompnentAngle = 2,
        eyeCompPositionAnchorZVar = 3,
        eyeCZ = 3,
        eyeDblPosZ = 3,
        eyeExtrusionVar_WorldPoint_Z = 3,
        eyePAAPositionZ = 3,
        eyePag_Pos_Z = 3,
        eyePcvZ = 3,
        eyePnACompPosnZ = 3,
        eyePosAnchorZPosition = 3,
        eyePosAndAnchor_Z = 3,
        eyePosAndAnchorPosZComp = 3,
        eyePosCompPositionZ = 3,
        eyePosition = 2,
        eyePositionAnchorComponentVarZPos = 3,
        eyePositionAndAnchor_Z = 3,
        eyePositionAndAnchorComponent_Z_Position = 3,
        eyePositionAndAnchorComponentVariable_CenterZ = 3,
        EyePositionAndAnchorComponentVariablePosZ = 3,
        EyePositionAndAnchorComponentVariablesW = 3,
        eyePositionAndAnchorComponentVariableZ = 3,
        eyePositionAndAnchorLocationZ = 3,
        eyePositionAndAnchorOriginZ = 3,
        eyePositionAndAnchorPositionZ = 3,
        eyePositionAndAnchorZ = 3,
        eyePositionAndAnchorZValue = 3,
        eyePositionCenterZ = 3,
        /// <summary>
        /// eyePositionRotationZ and eyPACMAngle are 3, the Z position slot, not the rotation angle
        /// 7.
        /// </summary>
        eyePositionRotationZ = 3,
        eyePositionVariableZ = 3,
        eyePositionZ = 3,
        eyePositionZVariable = 3,
        EyePosPZ = 3,
        EyeVariable_Z = 3,
        eyeVariableStartingZ = 3,
        eyeVariableZ = 3,
        eyeVarOriginZ = 3,
        eyeVarZPositionAndAnchorComponentPosition = 3,
        eyeVCSZ = 3,
        eyeZPosition = 3,
        eyPACMAngle = 3,
        eZPosition = 3,
        FROM_Z = 3,
        g_iEyeLocationZ = 3,
        IC_TRANS_POINT_Z = 3,
        IcCompVarZCoordinate = 3,
        icPLV_PositionZ = 3,
        IPACV_LocationZ = 3,
        PositionVariableZ = 3,
        PositionZ = 3,
        triZ = 3,
        VARIABLE_Z = 3,
        ZPos = 3,
        // 4: rotation axis X
        ateSCRotationX = 4,
        /// <summary>
        /// Slots 4 to 6 give the rotation axis as a vector (eyeVarDirectionI, J and K), and slot 7
        /// gives the angle about it.
        /// </summary>
        CTV_VECTOR_POINT_X = 4,
        eRotationX = 4,
        eyeDblAngleX = 4,
        eyePAARotateX = 4,
        eyePag_Rot_X = 4,
        eyePosAndAnchorRotXComp = 4,
        eyePosCompRotationAxisX = 4,
        EyePositionAndAnchorComponentVariableRotX = 4,
        eyeVarDirectionI = 4,
        EyeVariable_XRotation = 4,
        eyeVariableVectorX = 4,
        eyeVCRotX = 4,
        IcCompVarXNorm = 4,
        PositionVariableAxisX = 4,
        triRotX = 4,
        // 5: rotation axis Y
        ateSCRotationY = 5,
        CTV_VECTOR_POINT_Y = 5,
        eRotationY = 5,
        eyeDblAngleY = 5,
        eyePAARotateY = 5,
        eyePag_Rot_Y = 5,
        eyePosAndAnchorRotYComp = 5,
        eyePosCompRotationAxisY = 5,
        EyePositionAndAnchorComponentVariableRotY = 5,
        eyeVarDirectionJ = 5,
        EyeVariable_YRotation = 5,
        eyeVariableVectorY = 5,
        eyeVCRotY = 5,
        IcCompVarYNorm = 5,
        PositionVariableAxisY = 5,
        triRotY = 5,
        // 6: rotation axis Z
        ateSCRotationZ = 6,
        CTV_VECTOR_POINT_Z = 6,
        eRotationZ = 6,
        eyeDblAngleZ = 6,
        eyePAARotateZ = 6,
        eyePag_Rot_Z = 6,
        eyePosAndAnchorRotZComp = 6,
        eyePosCompRotationAxisZ = 6,
        EyePositionAndAnchorComponentVariableRotZ = 6,
        eyeVarDirectionK = 6,
        EyeVariable_ZRotation = 6,
        eyeVariableVectorZ = 6,
        eyeVCRotZ = 6,
        IcCompVarZNorm = 6,
        PositionVariableAxisZ = 6,
        triRotZ = 6,
        // 7: rotation angle
        ateSCRotationAngle = 7,
        /// <summary>
        /// eyeVarOrientation and eyeVariableRotation are among the names for 7, the angle;
        /// eyeOrientation above is 3.
        /// </summary>
        CTV_ROTATION_ANGLE = 7,
        eRotationAngle = 7,
        eyeDblRotAngle = 7,
        eyePAARotateAngle = 7,
        eyePag_Rot_Angle = 7,
        eyePcvAngle = 7,
        eyePosAndAnchorRotAngleComp = 7,
        eyePosCompRotationAngle = 7,
        EyePositionAndAnchorComponentVariableAngle = 7,
        EyePositionAndAnchorComponentVariablesAngle = 7,
        EyeVariable_RotationAngle = 7,
        eyeVariableRotation = 7,
        eyeVarOrientation = 7,
        eyeVCAngle = 7,
        IcCompVarAngle = 7,
        PositionVariableAngle = 7,
        triRotAngle = 7,
        /// <summary>
        /// Slots 10 to 21 carry one name each, pitch, roll and yaw among them at 14 to 16.
        /// </summary>
        eiPositionAndAnchorStartingFace = 10,
        eyeCmpPositionAnchor_AnchorLocation = 11,
        eyeExtrudeVariableDirection = 12,
        eyeExtrudeVariableTaper = 13,
        eyePcvPitch = 14,
        eyePcvRoll = 15,
        eyePcvYaw = 16,
        EyePosAndAnchorCompDistToSheet = 17,
        EyePositionAndAnchorComponentVariablesE = 18,
        IcCompVarMirror = 19,
        eyePositionGroundY = 20,
        eyeQuaternionRX = 21
    }

    /// <summary>
    /// Profile component kinds 1 to 3, one name each.
    /// </summary>
    public enum EyeProfileComponentTypes
    {
        eyeLinear2DProfileComponent = 1,
        eyeProfileLineToComponent = 2,
        eyePrfCompLine = 3
    }

    /// <summary>
    /// Only true, 1, is named, so the default 0 has no name.
    /// </summary>
    public enum EyeScalarATypes
    {
        IC_SCALAR_A_TRUE = 1
    }

    public enum EyeScalarBTypes
    {
        /// <summary>
        /// eyeScalarFalse is 0, so an unset EyeScalarBTypes reads as false; 1 is on.
        /// </summary>
        eyeScalarFalse = 0,
        esOn = 1
    }

    /// <summary>
    /// The default 0 selects only; 1 adds to the current selection.
    /// </summary>
    public enum EyeSelectActionType
    {
        // 0: select only
        eyeSelectActionSelect = 0,
        triSelectOnly = 0,
        // 1: add to the selection
        triSelectAdd = 1
    }

    /// <summary>
    /// Selection categories 1 to 3: shapes, tree shapes and faces; 0 is unnamed.
    /// </summary>
    public enum EyeSelectedItemsTypes
    {
        // 1: shapes
        EyeSelectedItems_Shapes = 1,
        eyeSelectedShapes = 1,
        triShape = 1,
        // 2: tree shapes
        EyeSelectedItems_TreeShapes = 2,
        triTreeShape = 2,
        // 3: faces
        eyeSelectedFaces = 3
    }

    /// <summary>
    /// Values for solid slot 1 (EyeSolidComponentVariables): 0 none, 1 add material, 2 remove, 3
    /// replace, 4 new body.
    /// </summary>
    public enum EyeShapeOperationTypes
    {
        // 0: none
        eyeOperationNone = 0,
        // 1: add material
        IecAddMaterial = 1,
        eAddShapeOp = 1,
        eiShapeOperationTypeFuse = 1,
        EyeAddShape = 1,
        eyeOpAdd = 1,
        eyeOperationAddition = 1,
        eyeShapeOpType_Union = 1,
        eyeShapeUnion = 1,
        eyeShapeUnite = 1,
        eyeShpAdd = 1,
        icShapeAdd = 1,
        // 2: remove material
        sdRemoveMaterial = 2,
        /// <summary>
        /// Cut, subtract, deduction and remove names all equal 2.
        /// </summary>
        eyeSolidSubtract = 2,
        eCut = 2,
        eiShapeOperationTypeCut = 2,
        eOperationRemove = 2,
        eRemoveShapeOp = 2,
        eShapeOperationCut = 2,
        eShapeOpSubtract = 2,
        eyeOperationCut = 2,
        eyeOperationDeduction = 2,
        eyeShapeCut = 2,
        eyeShapeOperationTypeRemove = 2,
        eyeShapeRemoveMaterial = 2,
        EyeShapeSubtract = 2,
        IC_SHAPE_OPERATION_REMOVE = 2,
        // 3: replace
        eyeShapeReplace = 3,
        /// <summary>
        /// eyeShapeOpNewBody, 4, is an operation of its own and not an alias of replace.
        /// </summary>
        eyeShapeOpNewBody = 4
    }

    public enum EyeSheetMetalBendCornerReliefOrientation
    {
        EyeSMBendCornerReliefOrientationSquareOrSideType = 1
    }

    public enum EyeSheetMetalBendCornerReliefType
    {
        EyeSMBendCornerReliefSquareInside = 1
    }

    /// <summary>
    /// Bits that combine with |: AlignInside | Autosize is 2 | 8 = 10, and with [Flags] its
    /// ToString is "EyeSMBendFlag_AlignInside, EyeSMBendFlag_Autosize". HasFlag(EyeSMBendFlag_None)
    /// is true for every value, so None can only be tested by comparing with 0.
    /// </summary>
    [Flags]
    public enum EyeSheetMetalBendFlags
    {
        EyeSMBendFlag_None = 0,
        EyeSMBendFlag_AddFlatStock = 1,
        EyeSMBendFlag_AlignInside = 2,
        EyeSMBendFlag_AlignOutside = 4,
        EyeSMBendFlag_Autosize = 8,
        EyeSMBendFlag_RadiusFromPreferences = 16,
        EyeSMBendFlag_RadiusSeam = 32,
        EyeSMBendFlag_SegmentOneHandleDisplayed = 64,
        /// <summary>
        /// The eight flags use bits 1 to 128, so any mix fits in one byte, and all of them together
        /// make 255.
        /// </summary>
        EyeSMBendFlag_SegmentTwoHandleDisplayed = 128
    }

    /// <summary>
    /// Relief kinds 1 to 3: none, rectangular, round.
    /// </summary>
    public enum EyeSheetMetalBendReliefs
    {
        EyeSMBendNoReliefStock = 1,
        EyeSMBendRectangularReliefStock = 2,
        EyeSMBendRoundReliefStock = 3
    }

    /// <summary>
    /// This enum and EyeSheetMetalConicRadiusType have no members, so their values arrive only by
    /// cast.
    /// </summary>
    public enum EyeSheetMetalConicProfileLoc
    {
    }

    public enum EyeSheetMetalConicRadiusType
    {
    }

    /// <summary>
    /// Only 1 is named, so the default 0 has no name.
    /// </summary>
    public enum EyeSheetMetalShapeType
    {
        eyeSolidShape = 1
    }

    public enum EyeShellAxialTypes
    {
        eyeShellAxialNone = 0
    }

    /// <summary>
    /// Slot numbers of the size-box component (1). Slots 1 to 3 are the X, Y and Z extents, each
    /// with many names, and every value from 4 to 40 has exactly one name.
    /// </summary>
    public enum EyeSizeboxComponentVariables
    {
        // 1: length (X)
        eSizeboxLength = 1,
        eyeSBLength = 1,
        eyeSizeboxComponentLenghtVar = 1,
        eyeSizeboxComponentVariable_XLength = 1,
        EyeSizeboxComponentVariableLength = 1,
        eyeSizeboxExtentX = 1,
        eyeSizeboxLength = 1,
        eyeSizeboxVariableDimensionX = 1,
        eyeSizeboxXLength = 1,
        SizeboxDimension_X = 1,
        triLength = 1,
        // 2: width (Y)
        eSizeboxWidth = 2,
        eyeSizeboxComponentVariable_YLength = 2,
        eyeSizeboxComponentWidthVar = 2,
        eyeSizeboxExtentY = 2,
        eyeSizeboxVariableDimensionY = 2,
        eyeSizeboxWidth = 2,
        eyeSizeboxYLength = 2,
        SizeboxDimension_Y = 2,
        triWidth = 2,
        // 3: height (Z)
        eSizeboxHeight = 3,
        eyeSizeboxComponentVariable_ZLength = 3,
        eyeSizeboxHeight = 3,
        eyeSizeboxVariableDimensionZ = 3,
        eyeSizeboxZLength = 3,
        SizeboxDimension_Z = 3,
        triHeight = 3,
        /// <summary>
        /// From here, one name per value, running from 4 to 40 without gaps.
        /// </summary>
        eiSizeboxRadialOrDiametric = 4,
        eiSizeboxUpperLimit = 5,
        eiSizeboxXCenterLocation = 6,
        eiSizeboxYCenterLocation = 7,
        eiSizeboxZCenterLocation = 8,
        eSizeboxDisplay = 9,
        eSizeboxLinkHandle = 10,
        eSizeboxShowFrontHandles = 11,
        eSizeboxShowSideHandles = 12,
        eSizeboxShowTopHandles = 13,
        eSizeboxXAlignment = 14,
        eSizeboxYAlignment = 15,
        eSizeboxZAlignment = 16,
        eyeScvBehavAdjust = 17,
        eyeScvXUsed = 18,
        eyeScvYUsed = 19,
        eyeScvZUsed = 20,
        eyeSizeboxBehavior = 21,
        eyeSizeboxConstrainProportions = 22,
        eyeSizeboxDisplayCondition = 23,
        eyeSizeboxDragBottomLeftPoint = 24,
        eyeSizeboxDragTopLeftPoint = 25,
        eyeSizeboxDragTopRightPoint = 26,
        eyeSizeboxLengthFromPoints = 27,
        eyeSizeboxMinDragSize = 28,
        eyeSizeboxPositionX = 29,
        eyeSizeboxPositionY = 30,
        eyeSizeboxVariableCenteredPoints = 31,
        eyeSizeboxVariableFixedPoints = 32,
        eyeSizeboxVariableGrowthX = 33,
        eyeSizeboxWidthFromPoints = 34,
        igSizeboxVariableDisplay = 35,
        triDisplayType = 36,
        triHideHeightHandles = 37,
        triHideLengthHandles = 38,
        triHideWidthHandles = 39,
        triLinkHandles = 40
    }

    /// <summary>
    /// 0 hides the size box; 1 to 3 show it when highlighted, at all times, or as faces.
    /// </summary>
    public enum EyeSizeboxDisplayTypes
    {
        triNoDisplay = 0,
        eyeSizeBoxDisplayWhenHighlighted = 1,
        igSizeboxDisplayAll = 2,
        eSizeboxFaces = 3
    }

    public enum EyeSizeboxFixedPoints
    {
        eyeSizeboxFixedPointsXY = 1,
        eyeSizeboxFixedPointsX = 2,
        eyeSizeboxFixedPointBottomLeft = 3
    }

    /// <summary>
    /// Two names for 0, no link, which is also the default; 1 links length to width.
    /// </summary>
    public enum EyeSizeboxLinkHandles
    {
        eSizeboxNoLink = 0,
        eyeSizeboxNoLink = 0,
        triLinkLengthToWidth = 1
    }

    public enum EyeSolidComponentTypes
    {
        eyeComponentShapeProfile = 1
    }

    /// <summary>
    /// Slot numbers of the solid component (14): slot 1 holds the shape operation, slots 2 to 10
    /// one setting each, 55 the extrusion length and 56 a second distance. Slots 11 to 54, 57 to 79
    /// and 81 to 89 are unnamed.
    /// </summary>
    public enum EyeSolidComponentVariables
    {
        // 1: shape operation (EyeShapeOperationTypes)
        sdShapeOperation = 1,
        IECOperation = 1,
        eySolidOperation = 1,
        eiSolidOperationType = 1,
        eShapeOperation = 1,
        eSldBoolOp = 1,
        eSolidComponent_Operation = 1,
        eSolidOperation_Variable = 1,
        eyeCompSolidOpTypeVar = 1,
        eyeOperationType = 1,
        eyeShapeOperation = 1,
        EyeShapeOperationType = 1,
        eyeSolidComponentVariableOperationType = 1,
        eyeSolidComponentVariableShapeOperation = 1,
        eyeSolidComponentVarOperation = 1,
        eyeSolidCompSolidCutExtrude = 1,
        eyeSolidOperation = 1,
        eyeSPOperation = 1,
        eyeTriblockVar_Operation = 1,
        eyeVariableOperationType = 1,
        eyeVarSolidOperation = 1,
        IC_MAT_COMPONENT_OPERATION = 1,
        icSFV_extrusionType = 1,
        eVariableShapeMergeParameters = 2,
        eyeBodyVariableFilletTolerance = 3,
        eyeProfilePlaneOperation = 4,
        eyeSolidDiameter = 5,
        eyeSolidLibAvailOperation = 6,
        eyeVariableDraftAngle = 7,
        eyeVariableShellType = 8,
        eyeVariableWallThickness = 9,
        IC_MAT_COMPONENT_SIZE_CSNUMBER = 10,
        // 55: extrusion length (distance 1)
        eySolidDepth = 55,
        /// <summary>
        /// dblHEIGHT, eSldLOFT_DISTANCE, acSolidThickness and the other depth, height and thickness
        /// names all select 55.
        /// </summary>
        dblHEIGHT = 55,
        eSldLOFT_DISTANCE = 55,
        sdExtrudeDistance = 55,
        IECEndzBox = 55,
        eySweepSolidHeight = 55,
        acSolidThickness = 55,
        eExtrudeHeight = 55,
        eSICExtrusionHeight = 55,
        eSlcThickness = 55,
        eSolidHeight_Variable = 55,
        eVariableLength = 55,
        ExtrudeLengthVariable = 55,
        eyeCmpSolidProfile_Depth = 55,
        eyeCompSolidHeightVar = 55,
        eyeCrvVariableExtrudeLength = 55,
        eyeEcLength = 55,
        eyeExtrudeShapeComponentDistance1 = 55,
        eyeScmPrExLength = 55,
        eyeSolid_LoftHeight = 55,
        eyeSolidCompLength = 55,
        eyeSolidComponentVarHeight = 55,
        eyeSolidComponentVariableExtrudeLength = 55,
        eyeSolidComponentVariableExtrusionLength = 55,
        eyeSolidComponentVariableLength = 55,
        eyeSolidCompSolidExtrusionDepth = 55,
        eyeSolidCompTranslationDistance = 55,
        eyeSolidDepth = 55,
        eyeSolidDistance = 55,
        eyeSolidExtrudeDepth = 55,
        eyeSolidExtrudedLength = 55,
        eyeSolidExtrusionHeight = 55,
        eyeSolidExtrusionLength = 55,
        eyeSolidHeight = 55,
        eyeSolidLength = 55,
        eyeSolidVariableExtrudeDistance1 = 55,
        eyeSolidZthickness = 55,
        eyeSPHeight = 55,
        eyeTriblockVar_Height = 55,
        eyeVariableDepth = 55,
        eyeVariableLength = 55,
        eyeVarSolidHeight = 55,
        g_iEyeSolidLength = 55,
        IC_MAT_COMPONENT_LENGTH = 55,
        icSFV_extrusionDepth = 55,
        IERectangularLength = 55,
        // 56: extrusion distance 2
        eyeSolidComponentVariableDistance2 = 56,
        eyeSolidVariableExtrudeDistance2 = 56,
        eyeVariableDepth2 = 56,
        /// <summary>
        /// 90 to 92 are declared before the names for 80, which has no effect on values.
        /// </summary>
        LShapeVariableb = 90,
        LShapeVariableh = 91,
        CompositeVariableR = 92,
        // 80: activated edit handles
        ateSCvActivatedEditHandles = 80,
        triActivatedEditHandles = 80
    }

    /// <summary>
    /// Texture projections 1 to 3: planar, cylindrical, match.
    /// </summary>
    public enum EyeTextureProjectionTypes
    {
        eyeTexPlanar = 1,
        eyeTextureProjectionTypeCylindrical = 2,
        eyeTptMatch = 3
    }

    /// <summary>
    /// Inches 1, degrees 2, millimetres 3, a different numbering from EyeMeasurementUnits, where 1
    /// is millimetres and 3 metres. An int moved from one enum to the other changes unit:
    /// (EyeMeasurementUnits)(int)EyeUnits.eyeUnitMillimeters is metres.
    /// </summary>
    public enum EyeUnits
    {
        eyInches = 1,
        eyDegrees = 2,
        eyeUnitMillimeters = 3
    }

    /// <summary>
    /// Unit categories, angle 1 and length 2, not units; in EyeUnits the number 2 is degrees.
    /// </summary>
    public enum EyeUnitTypes
    {
        // 1: angle
        eyeAngle = 1,
        eyeAngularUnits = 1,
        eyeUTAngle = 1,
        eyUnitAngle = 1,
        // 2: length
        eyeDistance = 2,
        eyeLinearUnits = 2,
        eyeUnitsExLinear = 2,
        eyeUTLength = 2,
        eyUnitLength = 2
    }

    /// <summary>
    /// Slots 1 to 3 of the variable component: name, number and custom data.
    /// </summary>
    public enum EyeVariableComponentVariables
    {
        triName = 1,
        triNumber = 2,
        eyeVariableComponentVariable_CustomData = 3
    }
}
