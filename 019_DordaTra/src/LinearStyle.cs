/*
 * Declares a late-bound COM view of one linear style object held by an external server. Each
 * member is resolved at run time through IDispatch by its DispId, so the DispId values, not the
 * order of the members, decide which server property or method a call reaches. Strings cross as
 * BSTRs. Related objects come back as bare IDispatch references that callers must cast to a
 * matching interface or use late-bound. Gaps are read and written either one at a time or as a
 * whole SAFEARRAY of doubles, and the runtime supplies every body.
 */
using System;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;
namespace DordaTra
{
	/// <summary>
	/// ComImport with this Guid binds the interface to the server's interface identifier.
	/// InterfaceIsIDispatch routes every call through IDispatch::Invoke rather than through a
	/// vtable slot.
	/// </summary>
	[ComImport()]
	[Guid("3DE2D027-922D-11CF-AC2E-00A024581E5C")]
	[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	[TypeLibType(TypeLibTypeFlags.FDispatchable)]
	public interface LinearStyle
	{
		[DispId(1)]
		object Application
		{
			// Returned as a bare IDispatch object; to reach its members, cast it to the matching
			// interface or use it through dynamic.
			[return: MarshalAs(UnmanagedType.IDispatch)]
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
			[DispId(1)]
			get;
		}

		[DispId(2)]
		int Index
		{
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
			[DispId(2)]
			get;
		}

		[DispId(3)]
		string Name
		{
			// Name crosses as a BSTR both ways; the setter is marked In, so the string is only
			// sent to the server and never copied back.
			[return: MarshalAs(UnmanagedType.BStr)]
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
			[DispId(3)]
			get;
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
			[DispId(3)]
			[param: In()]
			[param: MarshalAs(UnmanagedType.BStr)]
			set;
		}

		[DispId(4)]
		object Parent
		{
			[return: MarshalAs(UnmanagedType.IDispatch)]
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
			[DispId(4)]
			get;
		}

		[DispId(5)]
		EyeObjectType Type
		{
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
			[DispId(5)]
			get;
		}

		/// <summary>
		/// ID is marked restricted in the type library, so macro and script hosts that honour that
		/// flag do not list it; C# code can still get and set it.
		/// </summary>
		[DispId(7)]
		int ID
		{
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
			[DispId(7)]
			[TypeLibFunc(TypeLibFuncFlags.FRestricted)]
			get;
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
			[DispId(7)]
			[TypeLibFunc(TypeLibFuncFlags.FRestricted)]
			[param: In()]
			set;
		}

		[DispId(10)]
		object Owner
		{
			// Owner is exchanged as a plain IUnknown rather than IDispatch, so the returned object
			// offers no late-bound members until it is queried for another interface.
			[return: MarshalAs(UnmanagedType.IUnknown)]
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
			[DispId(10)]
			[TypeLibFunc(TypeLibFuncFlags.FRestricted)]
			get;
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
			[DispId(10)]
			[TypeLibFunc(TypeLibFuncFlags.FRestricted)]
			[param: In()]
			[param: MarshalAs(UnmanagedType.IUnknown)]
			set;
		}

		[DispId(101)]
		bool IsUsed
		{
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
			[DispId(101)]
			get;
		}

		[DispId(102)]
		bool IsOverride
		{
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
			[DispId(102)]
			get;
		}

		[DispId(103)]
		string Description
		{
			[return: MarshalAs(UnmanagedType.BStr)]
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
			[DispId(103)]
			get;
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
			[DispId(103)]
			[param: In()]
			[param: MarshalAs(UnmanagedType.BStr)]
			set;
		}

		/// <summary>
		/// The interface gives Color no unit or range; any int is passed to the server unchanged.
		/// </summary>
		[DispId(201)]
		int Color
		{
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
			[DispId(201)]
			get;
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
			[DispId(201)]
			[param: In()]
			set;
		}

		[DispId(202)]
		double Width
		{
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
			[DispId(202)]
			get;
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
			[DispId(202)]
			[param: In()]
			set;
		}

		/// <summary>
		/// GapCount is read-only; gap values change only through SetGap or SetGaps.
		/// </summary>
		[DispId(203)]
		int GapCount
		{
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
			[DispId(203)]
			get;
		}

		[DispId(204)]
		EyeStyleEndCondition EndCondition
		{
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
			[DispId(204)]
			get;
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
			[DispId(204)]
			[param: In()]
			set;
		}

		[DispId(205)]
		EyeStyleJoinCondition JoinCondition
		{
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
			[DispId(205)]
			get;
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
			[DispId(205)]
			[param: In()]
			set;
		}

		[DispId(206)]
		bool TidyCorners
		{
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
			[DispId(206)]
			get;
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
			[DispId(206)]
			[param: In()]
			set;
		}

		/// <summary>
		/// GetGap and SetGap address one gap by Index; nothing here fixes an index base or bound,
		/// so valid indexes are whatever the server accepts, with GapCount as the count it reports.
		/// </summary>
		[DispId(250)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		double GetGap([In()] int Index);

		[DispId(251)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void SetGap([In()] int Index, [In()] double gapValue);

		/// <summary>
		/// Count is sent separately from Gaps, which is marshalled as a SAFEARRAY of VT_R8 doubles;
		/// nothing in this declaration ties Count to Gaps.Length, so callers keep the two
		/// consistent themselves.
		/// </summary>
		[DispId(252)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void SetGaps([In()] int Count, [In()] [MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_R8)] double[] Gaps);

		/// <summary>
		/// Both results are out parameters filled by the call: Count, and a new managed double
		/// array built from the returned SAFEARRAY.
		/// </summary>
		[DispId(253)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void GetGaps(out int Count, [MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_R8)] out double[] Gaps);

		/// <summary>
		/// StartSymbol and EndSymbol declare only getters and return IDispatch references, so they
		/// must be cast or used late-bound.
		/// </summary>
		[DispId(207)]
		object StartSymbol
		{
			[return: MarshalAs(UnmanagedType.IDispatch)]
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
			[DispId(207)]
			get;
		}

		[DispId(208)]
		object EndSymbol
		{
			[return: MarshalAs(UnmanagedType.IDispatch)]
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
			[DispId(208)]
			get;
		}
	}
}
