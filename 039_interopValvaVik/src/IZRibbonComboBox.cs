namespace interop.ValvaVik
{
	using System.Runtime.InteropServices;
	using System.Runtime.CompilerServices;
	
	
	/// <summary>
	///IZRibbonComboBox Interface
	///</summary>
	[GuidAttribute("98A2892F-85B1-4572-9D6C-E8C2596E312F")]
	[TypeLibTypeAttribute(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
	[ComImport()]
	public interface IZRibbonComboBox
	{
		
		/// <summary>
		///InsertItem Method
		///</summary>
		[DispIdAttribute(1)]
		[MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void InsertItem([InAttribute()] [MarshalAs(UnmanagedType.I4)] int pos, [MarshalAs(UnmanagedType.BStr)] string bstrItem);
		
		/// <summary>
		///DeleteItemByPosition Method
		///</summary>
		[DispIdAttribute(2)]
		[MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void DeleteItemByPosition([InAttribute()] [MarshalAs(UnmanagedType.I4)] int pos);
		
		/// <summary>
		///GetItem Method
		///</summary>
		[DispIdAttribute(5)]
		[MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string GetItem([InAttribute()] [MarshalAs(UnmanagedType.I4)] int pos);
	}
}
