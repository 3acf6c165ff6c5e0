/*
 * Late-bound COM interface for a loft component. Application, Shape and Type are read-only.
 * InsertSection(int) returns an IDispatch object. A two-key indexer reads or replaces one
 * IDispatch value per key pair.
 */
using System;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;
using System.Security.Permissions;
namespace DordaTra
{
	[ComImport()]
	[Guid("00028F61-0000-0000-C000-000000000146")]
	[TypeLibType(TypeLibTypeFlags.FDispatchable)]
	[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	public interface LoftComponent
	{
		[DispId(131073)]
		object Application
		{
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
			[return: MarshalAs(UnmanagedType.IDispatch)]
			[DispId(131073)]
			get;
		}

		[DispId(131074)]
		object Shape
		{
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
			[return: MarshalAs(UnmanagedType.IDispatch)]
			[DispId(131074)]
			get;
		}

		/// <summary>
		/// Type is declared as a plain int here rather than as an enum, so callers compare raw
		/// values.
		/// </summary>
		[DispId(131075)]
		int Type
		{
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
			[DispId(131075)]
			get;
		}

		[DispId(1)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.IDispatch)]
		object InsertSection(int Index);

		/// <summary>
		/// IndexerName("Variable") exposes this C# indexer as Variable to languages without
		/// indexers. Both keys cross as VARIANTs and the setter sends the value as IDispatch, so C#
		/// writes component[type, index] = obj.
		/// </summary>
		[DispId(131076)]
		[IndexerName("Variable")]
		object this[[MarshalAs(UnmanagedType.Struct)] object Type, [MarshalAs(UnmanagedType.Struct)] object Index]
		{
			[return: MarshalAs(UnmanagedType.IDispatch)]
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
			[DispId(131076)]
			get;
			[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
			[DispId(131076)]
			[param: MarshalAs(UnmanagedType.IDispatch)]
			set;
		}
	}
}
