/*
 * Declares a dispatch-only COM interface, bound by its GUID, that exposes one read-only integer
 * Handle.
 */
namespace stdole
{
	[global::System.Reflection.DefaultMember("Handle")]
[global::System.Runtime.InteropServices.ComImport]
[global::System.Runtime.InteropServices.Guid("7BF80981-BF32-101A-8BBB-00AA00300CAB")]
[global::System.Runtime.InteropServices.InterfaceType(2)]
[global::System.Runtime.InteropServices.TypeIdentifier]
public interface IPictureDisp
{
	/// <summary>
	/// DispId 0 makes Handle the default value of the dispatch object.
	/// </summary>
	[global::System.Runtime.InteropServices.DispId(0)]
	int Handle
	{
		[global::System.Runtime.InteropServices.DispId(0)]
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		get;
	}
}
}
