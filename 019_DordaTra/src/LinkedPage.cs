/*
 * Gives late-bound access to one linked page. FullName and Loaded are read-only state, and Page
 * returns the page as an IDispatch reference. LoadPage and ChangeSource act through the server and
 * hand back its bool result.
 */
using System;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;
namespace DordaTra
{
	[ComImport()]
	[Guid("3DE05030-922D-11CF-AC2E-00A024581E5C")]
	[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	[TypeLibType(TypeLibTypeFlags.FDispatchable)]
	public interface LinkedPage
	{
		[DispId(1)]
		object Application
		{
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
			[return: MarshalAs(UnmanagedType.IDispatch)]
			[DispId(1)]
			get;
		}

		[DispId(2)]
		string FullName
		{
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
			[return: MarshalAs(UnmanagedType.BStr)]
			[DispId(2)]
			get;
		}

		[DispId(3)]
		bool Loaded
		{
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
			[DispId(3)]
			get;
		}

		[DispId(4)]
		object Page
		{
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
			[return: MarshalAs(UnmanagedType.IDispatch)]
			[DispId(4)]
			get;
		}

		[DispId(5)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		bool LoadPage();

		/// <summary>
		/// ChangeSource sends the new FullName as a BSTR together with the ValidateSource flag; the
		/// interface only forwards the flag and its result.
		/// </summary>
		[DispId(6)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		bool ChangeSource([In()] [MarshalAs(UnmanagedType.BStr)] string FullName, [In()] bool ValidateSource);
	}
}
