/*
 * Declares creatable COM classes for two-dimensional curves, geometric entities and the
 * application's environment. Each class is bound to its CLSID, so `new` on the class asks COM to
 * create the registered object and the runtime wraps it. Every method is extern with InternalCall,
 * so each call goes through the object's COM interfaces, and a failing HRESULT comes back as a
 * managed exception, leaving out parameters unusable. Objects pass between classes as interface
 * pointers: the environment manager hands out environments, which create and fetch control,
 * docking and ribbon bars, and control bars returned by one call feed the menu calls.
 */
namespace interop.ValvaVik
{
	
	
	/// <summary>
	/// ClassInterfaceType.None means no class interface is generated, so the members are reached
	/// only through the listed interfaces. FCanCreate marks the coclass as one a client may
	/// instantiate.
	/// </summary>
	[System.Runtime.InteropServices.ComImport()]
	[System.Runtime.InteropServices.Guid("E15DCFC2-80B5-42ED-A5EB-C40031626110")]
	[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
	[System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
	public class ZEllipse2DClass : IZEllipse2D, ZEllipse2D, IZCurve2D
	{
		
		/// <summary>
		/// The center and major axis come back as VARIANTs, hence UnmanagedType.Struct, so the
		/// caller receives object values whose runtime types must be checked before use. Only the
		/// ratio arrives as a plain double. DispId 1 lets late-bound IDispatch callers reach this
		/// method by number.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispId(1)]
		public virtual extern void GetData(
			[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] out object pvarCenter, 
			[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] out object pvarMajorAxis, 
			out double pdRatio);
		
		/// <summary>
		/// ComAliasName records that the returned enum was declared under the type library's
		/// eZCurve2DType alias; the value still marshals as an ordinary enum.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[return: System.Runtime.InteropServices.ComAliasName("interop.ValvaVik.eZCurve2DType")]
		public virtual extern eZCurve2DType GetCurveType();
		
		/// <summary>
		/// The start position is returned as a VARIANT, the same way GetData returns the center.
		/// The elliptical arc class declares the same start and end pair, so code can read the
		/// endpoints of either class with the same two calls.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)]
		public virtual extern object GetStartPos();
		
		/// <summary>
		/// Like GetStartPos, the end position is the return value rather than an out parameter, so
		/// no call to GetData is needed to read it.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)]
		public virtual extern object GetEndPos();
	}
	
	/// <summary>
	/// Uses the same attribute pattern as the ellipse class with its own CLSID. It also lists
	/// IZCurve2D, so either curve type can be held through that one interface.
	/// </summary>
	[System.Runtime.InteropServices.ComImport()]
	[System.Runtime.InteropServices.Guid("291BD1FE-9A7E-47F6-ADD2-D6534A2090D3")]
	[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
	[System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
	public class ZEllipticalArc2DClass : IZEllipticalArc2D, ZEllipticalArc2D, IZCurve2D
	{
		
		/// <summary>
		/// Compared with the ellipse's GetData, two angles sit between the major axis and the
		/// ratio, so callers pass five out arguments in this order. Swapping the angles or the
		/// ratio would still compile, since all three are doubles, and would silently mix them up.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispId(1)]
		public virtual extern void GetData(
			[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] out object pvarCenter, 
			[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] out object pvarMajorAxis, 
			out double pdStartAngle, 
			out double pdEndAngle, 
			out double pdRatio);
		
		/// <summary>
		/// Returns the same eZCurve2DType enum as the ellipse class, so shared code can branch on
		/// the value before casting to the class whose GetData signature it needs.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[return: System.Runtime.InteropServices.ComAliasName("interop.ValvaVik.eZCurve2DType")]
		public virtual extern eZCurve2DType GetCurveType();
		
		/// <summary>
		/// Declared identically to the ellipse class's GetStartPos, with the position returned as a
		/// VARIANT.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)]
		public virtual extern object GetStartPos();
		
		/// <summary>
		/// Declared identically to the ellipse class's GetEndPos, with the position returned as a
		/// VARIANT.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)]
		public virtual extern object GetEndPos();
	}
	
	/// <summary>
	/// Implements IZEntity, the same interface type that GetProjectedPoint hands back for the
	/// entity it reports.
	/// </summary>
	[System.Runtime.InteropServices.ComImport()]
	[System.Runtime.InteropServices.Guid("A60D219F-8C46-4CB7-817E-4787A222EF28")]
	[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
	[System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
	public class ZEntityClass : IZEntity, ZEntity
	{
		
		/// <summary>
		/// The point and direction go in as interface pointers, and the tolerance and wanted entity
		/// type go in as values. Results come back three ways: the returned ZMathPoint, plus the
		/// entity and vector through out parameters. Because the out entity is typed IZEntity, the
		/// caller must cast it to reach members of any other interface.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispId(3)]
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
		public virtual extern ZMathPoint GetProjectedPoint(
			[System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ZMathPoint piPoint, 
			[System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ZMathVector piProjectDirection, 
			[System.Runtime.InteropServices.In()] double dTolerance, 
			[System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.ComAliasName("interop.ValvaVik.eZEntityType")] eZEntityType WantType, 
			[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] out IZEntity ppiHitEntity, 
			[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] out ZMathVector ppVectorAtHitEntity);
		
		/// <summary>
		/// Takes one point and answers with an eZPointEntityRel enum value, so no out parameters
		/// are involved. DispId 4 follows GetProjectedPoint's 3.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispId(4)]
		[return: System.Runtime.InteropServices.ComAliasName("interop.ValvaVik.eZPointEntityRel")]
		public virtual extern eZPointEntityRel GetPointEntityRelation(
			[System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ZMathPoint piPoint);
	}
	
	/// <summary>
	/// Lists IZEntity besides its own interfaces, so a highlight object can be passed wherever an
	/// IZEntity is expected.
	/// </summary>
	[System.Runtime.InteropServices.ComImport()]
	[System.Runtime.InteropServices.Guid("E59EFB42-4AE3-4F0A-B27B-6EEC908D802C")]
	[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
	[System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
	public class ZEntityHighlightClass : IZEntityHighlight, ZEntityHighlight, IZEntity
	{
		
		/// <summary>
		/// The signature is identical to ZEntityClass.GetProjectedPoint, so the same argument order
		/// and out-parameter handling apply.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
		public virtual extern ZMathPoint GetProjectedPoint(
			[System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ZMathPoint piPoint, 
			[System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ZMathVector piProjectDirection, 
			[System.Runtime.InteropServices.In()] double dTolerance, 
			[System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.ComAliasName("interop.ValvaVik.eZEntityType")] eZEntityType WantType, 
			[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] out IZEntity ppiHitEntity, 
			[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] out ZMathVector ppVectorAtHitEntity);
		
		/// <summary>
		/// Matches ZEntityClass.GetPointEntityRelation: one point in, one enum value out.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[return: System.Runtime.InteropServices.ComAliasName("interop.ValvaVik.eZPointEntityRel")]
		public virtual extern eZPointEntityRel GetPointEntityRelation(
			[System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ZMathPoint piPoint);
	}
	
	/// <summary>
	/// FCanCreate | FHidden combines two bit flags. FCanCreate is 2 and FHidden is 16, so the
	/// attribute carries 18, marking the class as creatable yet hidden from type-library browsers.
	/// </summary>
	[System.Runtime.InteropServices.ComImport()]
	[System.Runtime.InteropServices.Guid("887F4C12-492A-4309-B158-4FD55A01F6CF")]
	[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
	[System.Runtime.InteropServices.TypeLibType(((System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate | System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)))]
	public class ZEnvironmentClass : IZEnvironment, ZEnvironment
	{
		
		/// <summary>
		/// Returns the new control bar as an interface pointer. That object is what AddAsMenu and
		/// AddAsPopupMenu take as piControlBar, so it must exist before either call. The display
		/// name crosses as a BSTR.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispId(4)]
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
		public virtual extern ZControlBar AddControlBar(
			[System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ZAddinSite piAddinSite, 
			[System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string bstrDisplayName);
		
		/// <summary>
		/// Takes an add-in site and a control bar, such as one returned by AddControlBar or
		/// GetStandardToolbar, and returns nothing, so failure shows only as an exception.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispId(5)]
		public virtual extern void AddAsMenu(
			[System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ZAddinSite piAddinSite, 
			[System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ZControlBar piControlBar);
		
		/// <summary>
		/// Selects a ribbon bar by eZRibbonBarType value rather than by name, and takes no add-in
		/// site.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispId(7)]
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
		public virtual extern ZRibbonBar GetRibbonBar(
			[System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.ComAliasName("interop.ValvaVik.eZRibbonBarType")] eZRibbonBarType eRibbonType);
		
		/// <summary>
		/// nGroup is a signed int, but dwAlignment is a uint, so a negative int cannot be passed
		/// for the alignment without an explicit cast. All four arguments travel into the call
		/// only.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispId(8)]
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
		public virtual extern ZDockingBar AddDockingBar(
			[System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ZAddinSite piAddinSite, 
			[System.Runtime.InteropServices.In()] int nGroup, 
			[System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string bsDisplayName, 
			[System.Runtime.InteropServices.In()] uint dwAlignment);
		
		/// <summary>
		/// Takes the same site and display-name pair as AddDockingBar, without the group and
		/// alignment.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispId(9)]
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
		public virtual extern ZDockingBar GetDockingBar(
			[System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ZAddinSite piAddinSite, 
			[System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string bsDisplayName);
		
		/// <summary>
		/// Takes only a file name as a BSTR. Any problem reading the file is reported by the COM
		/// object as a failing HRESULT, which surfaces as an exception.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispId(10)]
		public virtual extern void LoadStateFromFile(
			[System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string bsFileName);
		
		/// <summary>
		/// Mirrors LoadStateFromFile, taking the same single BSTR file name.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispId(11)]
		public virtual extern void SaveStateToFile(
			[System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string bsFileName);
		
		/// <summary>
		/// bstrMenuName and nPos lack the In attribute that the other parameters carry. Still, a
		/// BSTR and an int passed by value only travel into the call, as the two interface pointers
		/// do.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispId(12)]
		public virtual extern void AddAsPopupMenu(
			[System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ZAddinSite piAddinSite, 
			[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string bstrMenuName, 
			[System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ZControlBar piControlBar, 
			int nPos);
		
		/// <summary>
		/// Takes no arguments and returns the standard toolbar as a ZControlBar, the same interface
		/// AddControlBar returns, so the result can go straight to AddAsMenu or AddAsPopupMenu.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispId(13)]
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
		public virtual extern ZControlBar GetStandardToolbar();

		/// <summary>
		/// The environment's type, which the parts read; no copy gives its DispId.
		/// </summary>
		public virtual extern eZEnvType EnvType
		{
			// The getter carries InternalCall because each accessor of an extern property is bound
			// on its own. Its eZEnvType is the same enum that keys ZEnvironmentMgrClass's indexer.
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
			get;
		}
	}
	
	/// <summary>
	/// The manager coclass also uses the flags value 18, creatable but hidden, and hands out
	/// ZEnvironment objects through its property and indexer.
	/// </summary>
	[System.Runtime.InteropServices.ComImport()]
	[System.Runtime.InteropServices.Guid("D2025BA2-B553-4CB0-818C-7EEB29B9FE6E")]
	[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
	[System.Runtime.InteropServices.TypeLibType(((System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate | System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)))]
	public class ZEnvironmentMgrClass : IZEnvironmentMgr, ZEnvironmentMgr
	{
		
		/// <summary>
		/// Takes no arguments and returns nothing, so the only sign of failure is the exception
		/// raised from a failing HRESULT.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispId(4)]
		public virtual extern void ResetCommandBars();

		/// <summary>
		/// The active environment and the environment of a type, which the parts read; no copy
		/// gives their DispIds.
		/// </summary>
		public virtual extern ZEnvironment ActiveEnvironment
		{
			// Returns the active environment as an interface pointer that the runtime wraps before
			// handing it to managed code.
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
			[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
			get;
		}

		/// <summary>
		/// The indexer takes an eZEnvType, so manager[envType] reaches the environment for that
		/// value. It is read-only because only a getter is declared.
		/// </summary>
		public virtual extern ZEnvironment this[eZEnvType eEnvType]
		{
			// Like ActiveEnvironment, the result is marshaled as an interface pointer, so both
			// return the same ZEnvironment interface.
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
			[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
			get;
		}
	}
}
