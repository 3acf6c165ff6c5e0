namespace interop.ValvaVik
{
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// Each interface below is a COM type: the Guid is the interface ID passed to
    /// QueryInterface, so it must match the host's type library exactly.
    /// </summary>
    [ComImport, Guid("E92CC2A7-0E89-4400-8E15-3EFDFB017A3A")]
    public interface IZAnnotation3DMgr
    {
        /// <summary>
        /// A VARIANT marshalled as Struct comes back as a plain object. Callers have to cast it to
        /// the array or interface they expect and check it for null before indexing.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(3)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object GetAnnotation3Ds();
    }

    [ComImport, Guid("FF7C2F47-F21F-4225-9027-58E66CC01860")]
    public interface IZAssembly
    {
        /// <summary>
        /// AddChild and GetExternallyLinkedInfo come from 033's copy: AddChild makes piChild a child
        /// of the assembly; GetExternallyLinkedInfo describes the files its components link to.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(2)]
        void AddChild([In, MarshalAs(UnmanagedType.Interface)] interop.ValvaVik.IZElement piChild);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(5)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object GetChildren();

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(15)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetExternallyLinkedInfo(out bool pvbLinked);
        /// <summary>
        /// The parts call the members below and no copy declares them, so they carry no DispId.
        /// </summary>
        string BOMPartNumber { get; set; }
        string BOMDescription { get; set; }
        bool IncludedInBOM { get; set; }
        bool UseUserSetBOMQuantity { get; }
        int UserSetBOMQuantity { get; }
        bool GetExpansionStateInBOM(out bool pvbCountParentNotIncluded);
        void GetBOMSetting(out string pbstrPartNumber, out string pbstrDescription, out bool pvbUseUserSetQuantity, out double pdQuantity);
        bool IsHidden { get; set; }
    }

#if false // IZBaseApp is built from 037's fuller copy (interop.ValvaVik project)
    /// <summary>
    /// In a ComImport interface, the order members are declared in fixes their vtable slots.
    /// Reordering or inserting members here makes calls land on the wrong host method, with no
    /// compile-time error.
    /// </summary>
    [ComImport, Guid("A5B9AF7D-228B-4ED1-BA42-D51318F7EA20"), TypeIdentifier]
    public interface IZBaseApp
    {
        /// <summary>
        /// ActiveDoc is typed as the IZDoc interface, while EnvironmentMgr returns the
        /// ZEnvironmentMgr coclass type. Keep each return type as declared so the marshaller casts
        /// to the same interface.
        /// </summary>
        [DispId(5)]
        interop.ValvaVik.IZDoc ActiveDoc
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(5)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(5)]
            [param: In, MarshalAs(UnmanagedType.Interface)]
            set;
        }

        [DispId(12)]
        interop.ValvaVik.ZEnvironmentMgr EnvironmentMgr { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(12)] [return: MarshalAs(UnmanagedType.Interface)] get; }
    }
#endif

    [ComImport, Guid("A22D1C80-96B5-45FD-9748-11B9DF96206D")]
    public interface IZBody
    {
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(2)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object GetFaceIds();
        /// <summary>
        /// The parts call the members below and no copy declares them, so they carry no DispId.
        /// </summary>
        object GetBoundingBox();
    }

    [ComImport, Guid("690AB7C3-C247-4391-BCF9-C04E3B2DCF4B")]
    public interface IZBodyFace
    {
        /// <summary>
        /// CopyPolyMesh and GetPolyMesh take the same face id and share the ZPolyMesh return type.
        /// Only the DispId and vtable slot tell them apart, so don't merge or swap them.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(7)]
        [return: MarshalAs(UnmanagedType.Interface)]
        interop.ValvaVik.ZPolyMesh CopyPolyMesh([In] int lFaceId);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x15)]
        [return: MarshalAs(UnmanagedType.Interface)]
        interop.ValvaVik.ZPolyMesh GetPolyMesh([In] int lFaceId);
    }

#if false // IZDoc and IZElement are built from 037's copies (interop.ValvaVik project)
    [ComImport, Guid("408F2326-F171-443B-A9EF-4AB250A2B1A8"), TypeIdentifier]
    public interface IZDoc
    {
        [DispId(5)]
        string Name { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(5)] [return: MarshalAs(UnmanagedType.BStr)] get; }
    }

    [ComImport, Guid("69EF5583-A26D-4913-A2F6-DBFF73E1B8A3"), TypeIdentifier]
    public interface IZElement
    {
        [DispId(1)]
        interop.ValvaVik.eZElementType Type { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1)] get; }
        [DispId(2)]
        int Id { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(2)] get; }
        [DispId(3)]
        string Name { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(3)] [return: MarshalAs(UnmanagedType.BStr)] get; [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(3)] [param: In, MarshalAs(UnmanagedType.BStr)] set; }

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(5)]
        [return: MarshalAs(UnmanagedType.Interface)]
        interop.ValvaVik.IZElement GetParent();

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(10)]
        bool GetStateStatus([In] eZElementState eStateType);
    }
#endif

    [ComImport, Guid("B604109B-7DEF-4C4C-8BFE-9DAA9F23C3C9")]
    public interface IZFacetPart
    {
        [DispId(1)]
        interop.ValvaVik.ZSurfaceFinish SurfaceFinish { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1)] [return: MarshalAs(UnmanagedType.Interface)] get; }

        /// <summary>
        /// The mesh collection comes back through an out VARIANT rather than as a return value. It
        /// may be null or empty when the part has no meshes.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(2)]
        void GetPolyMeshes([MarshalAs(UnmanagedType.Struct)] out object pvarZPolyMeshes);
    }

    [ComImport, Guid("32AA2619-B7F7-45F1-A1A4-5AC23097E522")]
    public interface IZLight
    {
        [DispId(3)]
        bool On { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(3)] get; [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(3)] [param: In] set; }
        [DispId(13)]
        interop.ValvaVik.eZLightType Type { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(13)] get; [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(13)] [param: In] set; }
    }

    [ComImport, Guid("9D5DF22D-5A92-4E39-9868-3A09838E976B")]
    public interface IZLightMgr
    {
        [DispId(1)]
        int Count { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1)] get; }
        /// <summary>
        /// IndexerName exposes this indexer to COM as "Light" while C# callers still use
        /// this[index]. The valid index range is bounded by Count above.
        /// </summary>
        [IndexerName("Light"), DispId(2)]
        interop.ValvaVik.ZLight this[[In] int lIndex] { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(2)] [return: MarshalAs(UnmanagedType.Interface)] get; }
    }

    /// <summary>
    /// The members are declared in the order Y, Z, X, following DispIds 1, 2, 3. Putting them in
    /// alphabetical or X, Y, Z order would shift the vtable slots and swap coordinates at runtime.
    /// </summary>
    [ComImport, Guid("40BC3948-C4AE-4869-95DB-84317E862681")]
    public interface IZMathPoint
    {
        [DispId(1)]
        double Y {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1)]
            [param: In]
            set;
        }
        [DispId(2)]
        double Z {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(2)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(2)]
            [param: In]
            set;
        }
        [DispId(3)]
        double X {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(3)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(3)]
            [param: In]
            set;
        }
        /// <summary>
        /// The parts call the members below and no copy declares them, so they carry no DispId.
        /// </summary>
        interop.ValvaVik.ZMathPoint Copy();
        void TransformBy(interop.ValvaVik.IZMathMatrix piMatrix);
    }

    [ComImport, Guid("F20F2411-05C4-4CA6-B2B4-5DB29531EDD7")]
    public interface IZPart
    {
        [DispId(3)]
        interop.ValvaVik.ZSurfaceFinish SurfaceFinish { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(3)] [return: MarshalAs(UnmanagedType.Interface)] get; }

        /// <summary>
        /// From 033's copy: the return string is read together with pvbLinked.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(10)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetExternallyLinkedInfo(out bool pvbLinked);

        [DispId(0x1c)]
        bool IsHidden { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x1c)] get; [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x1c)] [param: In] set; }
        /// <summary>
        /// vbForceLoad is passed straight to the host. The bodies come back in an out VARIANT, so
        /// callers must handle a null or empty result.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x1f)]
        void GetActiveBodies([In] bool vbForceLoad, [MarshalAs(UnmanagedType.Struct)] out object pvarZBodies);
        /// <summary>
        /// The parts call the members below and no copy declares them, so they carry no DispId.
        /// </summary>
        string BOMPartNumber { get; set; }
        string BOMDescription { get; set; }
        bool IncludedInBOM { get; set; }
        bool UseUserSetBOMQuantity { get; }
        int UserSetBOMQuantity { get; }
        double UserSetBOMQuantityDbl { get; }
        interop.ValvaVik.IZBody GetBody(bool vbForceLoad);
        interop.ValvaVik.eZKernelType KernelType { get; }
        void Update();
    }

    [ComImport, Guid("DD4B60D8-4B01-4CEE-BD18-7F91DB0E8760")]
    public interface IZPolyMesh
    {
        [DispId(0x11)]
        interop.ValvaVik.ZSurfaceFinish SurfaceFinish { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x11)] [return: MarshalAs(UnmanagedType.Interface)] get; }

        /// <summary>
        /// The vertex index is unsigned here, while face and curve ids elsewhere are signed int.
        /// Casting a negative int to uint gives a very large index rather than an error.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x19)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object GetVertex([In] uint lIndex);
        /// <summary>
        /// All six outputs come from one host call. plVerts is the vertex count. The coordinate and
        /// normal VARIANTs carry XYZ triples, so a mesh with 4 vertices gives 12 coordinate values.
        /// Colour, UV and UVW arrays may be null when the mesh has no such data.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x29)]
        void GetAllVertexData(out uint plVerts, [MarshalAs(UnmanagedType.Struct)] out object vCoordsXYZ, [MarshalAs(UnmanagedType.Struct)] out object vNormalsXYZ, [MarshalAs(UnmanagedType.Struct)] out object vColorsRGB, [MarshalAs(UnmanagedType.Struct)] out object vUV, [MarshalAs(UnmanagedType.Struct)] out object vUVW);
        /// <summary>
        /// plTriCount counts triangles, not indices. If TriFacets holds three vertex indices per
        /// triangle, 2 triangles give 6 entries.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x2a)]
        void GetAllTriangulatedFacetData(out uint plTriCount, [MarshalAs(UnmanagedType.Struct)] out object TriFacets);
        /// <summary>
        /// Unlike the getters above, the output comes before the input parameter. The argument
        /// order must stay as declared to match the host signature.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x2c)]
        void ComputeTextureCoordinates([MarshalAs(UnmanagedType.Struct)] out object UVCoords, [In] uint indNum);
    }

    [ComImport, Guid("3B871882-DD19-48EE-93EA-5945381B3D5F")]
    public interface IZProfile
    {
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(3)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object GetCurveIds();
        /// <summary>
        /// The curve id passed in is expected to come from GetCurveIds on the same profile.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x2d)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object GetLinearApproximation([In] int lCrvId);
    }

    [ComImport, Guid("3845C6DA-89D6-43F7-8B10-4BE36E0E758B")]
    public interface IZSceneDoc
    {
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object GetChildElements();
        /// <summary>
        /// ImportModel and SaveAs come from 033's copy, GetFirstChild, SelectionMgr and
        /// ConfigurationMgr from 037's.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(5)]
        [return: MarshalAs(UnmanagedType.Interface)]
        interop.ValvaVik.IZElement ImportModel([In, MarshalAs(UnmanagedType.BStr)] string bstrModelFileName, [In] bool vbAsLinked);
        /// <summary>
        /// The count comes from a separate call from GetChildElements. Size buffers from the array
        /// actually returned, not only from this count.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(13)]
        int GetChildrenElementsCount();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(20)]
        [return: MarshalAs(UnmanagedType.Interface)]
        interop.ValvaVik.IZElement GetFirstChild();
        [DispId(23)]
        interop.ValvaVik.ZSelectionMgr SelectionMgr { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(23)] [return: MarshalAs(UnmanagedType.Interface)] get; }
        [DispId(0x1d)]
        interop.ValvaVik.ZLightMgr LightMgr { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x1d)] [return: MarshalAs(UnmanagedType.Interface)] get; }
        [DispId(36)]
        interop.ValvaVik.ZConfigurationMgr ConfigurationMgr { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(36)] [return: MarshalAs(UnmanagedType.Interface)] get; }
        /// <summary>
        /// The links option decides how externally linked files are treated when the scene is
        /// written.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(39)]
        void SaveAs([In, MarshalAs(UnmanagedType.BStr)] string bstrFileName, [In] interop.ValvaVik.eZLinksSaveOptions eLinksSaveOptions, [In] bool vbForceOverwriteExisting);
        [DispId(0x5e)]
        interop.ValvaVik.ZAnnotation3DMgr Annotation3DMgr { [DispId(0x5e), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] [return: MarshalAs(UnmanagedType.Interface)] get; }
        /// <summary>
        /// The parts call the members below and no copy declares them, so they carry no DispId.
        /// </summary>
        interop.ValvaVik.IZElement GetTopElement();
        interop.ValvaVik.IZElement GetNextChild();
        void AddChild(interop.ValvaVik.IZElement piChild);
        interop.ValvaVik.IZAssembly CreateAssembly();
        interop.ValvaVik.ZAttributeMgr AttributeMgr { get; }
        object CameraMgr { get; }
        void ActivateTriball(bool vbActivate);
        void Redraw();
        void Update();
    }

    [ComImport, Guid("75DCDA23-5D9E-4D01-8049-2CFC7A1D40F9")]
    public interface IZSceneElement
    {
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1)]
        [return: MarshalAs(UnmanagedType.Interface)]
        interop.ValvaVik.ZMathMatrix GetTransformToParent();
        /// <summary>
        /// GetTransformToParent gives a matrix relative to the parent element only, while
        /// GetTransformToGlobal gives one relative to the scene. Mixing them places nested parts
        /// wrongly.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(2)]
        [return: MarshalAs(UnmanagedType.Interface)]
        interop.ValvaVik.ZMathMatrix GetTransformToGlobal();
        /// <summary>
        /// GetInternallyLinkedElementsCount, Unlink and ExportSelfBOM come from 037's copy.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(5)]
        int GetInternallyLinkedElementsCount();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(6)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object GetInternallyLinkedElements();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(15)]
        void Unlink();
        /// <summary>
        /// The result comes back through an out bool rather than as a return value, matching the
        /// host signature.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x10)]
        void HasInternalLinks(out bool pvbisLinked);
        /// <summary>
        /// The four out arrays run in parallel: entry i of label, value, type and unit all describe
        /// the same BOM row, and plCount gives the row count.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(30)]
        void ExportSelfBOM(out int plCount, [MarshalAs(UnmanagedType.Struct)] out object pvarArrLabel, [MarshalAs(UnmanagedType.Struct)] out object pvarArrValue, [MarshalAs(UnmanagedType.Struct)] out object pvarArrType, [MarshalAs(UnmanagedType.Struct)] out object pvarArrUnit);
        /// <summary>
        /// The parts call the members below and no copy declares them, so they carry no DispId.
        /// </summary>
        interop.ValvaVik.IZParameterMgr ParameterMgr { get; }
        interop.ValvaVik.ZMathMatrix GetAnchorTransform();
        interop.ValvaVik.ZMathMatrix GetPositionTransform();
        void SetPositionTransform(interop.ValvaVik.IZMathMatrix piMatrix);
        void SetTransformToParent(interop.ValvaVik.IZMathMatrix piMatrix);
        object CreateCopies(int lCount, interop.ValvaVik.IZMathMatrix piTransform);
        object CreateLinks(int lCount, interop.ValvaVik.IZMathMatrix piTransform);
    }

    [ComImport, Guid("E258FB21-820E-4499-875F-5DC7E207CF06")]
    public interface IZSurfaceFinish
    {
        /// <summary>
        /// Color is a packed int. Its channel order is defined by the host, not by this
        /// declaration.
        /// </summary>
        [DispId(1)]
        int Color { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1)] get; [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1)] [param: In] set; }
        [DispId(7)]
        bool Metallic { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(7)] get; [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(7)] [param: In] set; }
        /// <summary>
        /// Transparency is a double with a setter. Writing it changes the part's finish in the open
        /// host document, not only the exported copy.
        /// </summary>
        [DispId(8)]
        double Transparency { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(8)] get; [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(8)] [param: In] set; }
        [DispId(0x0f)]
        interop.ValvaVik.ZTexture Texture { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x0f)] [return: MarshalAs(UnmanagedType.Interface)] get; }
    }

    [ComImport, Guid("7B110B60-AC46-420E-BC02-76C5D9F2E793")]
    public interface IZTextAnnotation3D
    {
        [DispId(1)]
        string Text { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1)] [return: MarshalAs(UnmanagedType.BStr)] get; [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1)] [param: In, MarshalAs(UnmanagedType.BStr)] set; }

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(2)]
        [return: MarshalAs(UnmanagedType.Interface)]
        interop.ValvaVik.ZMathPoint GetTextPosition();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(3)]
        [return: MarshalAs(UnmanagedType.Interface)]
        interop.ValvaVik.ZMathPoint GetLeaderHeadPosition();
    }

    [ComImport, Guid("B8AE1CB5-8092-4E63-A209-5C6181D99CEC")]
    public interface IZTexture
    {
        /// <summary>
        /// ImageFile is read-only here. To get the pixels, SaveTextureImageToFile writes the image
        /// to a path the caller chooses.
        /// </summary>
        [DispId(1)]
        string ImageFile { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1)] [return: MarshalAs(UnmanagedType.BStr)] get; }

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(5)]
        void SaveTextureImageToFile([MarshalAs(UnmanagedType.BStr), In] string bstrNewFile);
    }

    [ComImport, Guid("ADD0908F-0660-4798-ABCC-DD2E7C0884D0")]
    public interface IZWire
    {
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(5)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object GetCurveIds();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x1c)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object GetLinearApproximation([In] int lCrvId);
        /// <summary>
        /// The parts call the members below and no copy declares them, so they carry no DispId.
        /// </summary>
        interop.ValvaVik.eZCurve3DType GetCurveType(int lCrvId);
        void GetLineData(int lCrvId, out object pvarStartPoint, out object pvarEndPoint);
        void GetEllipticalArcData(int lCrvId, out double pdStartX, out double pdStartY, out double pdRadius, out double pdOrientation, out double pdElevation, out double pdStartAngle, out double pdEndAngle);
    }

    /// <summary>
    /// The host's command event delegates. Renaming one breaks event hookup.
    /// </summary>
    public delegate void _IZCommandEvents_OnClickEventHandler();

    public delegate void _IZCommandEvents_OnUpdateEventHandler();

    /// <summary>
    /// The numeric values must match the host's enumeration, because they are sent to
    /// GetStateStatus unchanged.
    /// </summary>
    public enum eZElementState
    {
        Z_SUPPRESSED = 0,
        Z_INVALID = 1,
        Z_HIDDEN = 2,
        Z_NOFACE = 3,
        Z_VALID = 4,
        /// <summary>
        /// Z_LINKED is a single high bit, far from the 0 to 4 range above. The enum has no [Flags]
        /// attribute, so combined values print as plain numbers.
        /// </summary>
        Z_LINKED = 0x10000000
    }
}
