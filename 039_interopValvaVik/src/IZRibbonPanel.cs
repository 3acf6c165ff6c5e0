namespace interop.ValvaVik
{
	using System.Runtime.InteropServices;
	using System.Runtime.CompilerServices;
	
	
	/// <summary>
	///IZRibbonPanel Interface
	///</summary>
	[GuidAttribute("30DBFEE0-7B68-410F-826B-3C22406499EB")]
	[TypeLibTypeAttribute(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
	[ComImport()]
	public interface IZRibbonPanel
	{
		
		/// <summary>
		///AddButton Method
		///</summary>
		[DispIdAttribute(1)]
		[MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void AddButton([MarshalAs(UnmanagedType.IUnknown)] object piDesc);
	}
}
