/*
 * Declares a COM-imported dual interface whose single read-only property reports an element's kind
 * as an eZRibbonElementType, reachable by vtable or by dispatch ID 1.
 */
namespace interop.ValvaVik
{
	using System;
	using System.Runtime.InteropServices;
	using System.Runtime.CompilerServices;
	
	
	/// <summary>
	///IZRibbonElementBase Interface
	///</summary>
	[GuidAttribute("94A0CE82-6F72-494E-8555-ED792D182A2B")]
	[TypeLibTypeAttribute(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
	[ComImport()]
	public interface IZRibbonElementBase
	{
		
		/// <summary>
		///Type Property
		///</summary>
		[ComAliasName("interop.ValvaVik.eZRibbonElementType")]
		[DispIdAttribute(1)]
		eZRibbonElementType Type
		{
			// The runtime forwards this getter to the underlying COM object, so no managed body
			// exists.
			[MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
			[return: ComAliasName("interop.ValvaVik.eZRibbonElementType")]
			[DispIdAttribute(1)]
			get;
		}
	}
}
