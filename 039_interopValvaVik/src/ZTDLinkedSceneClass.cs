using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;

namespace interop.ValvaVik
{
	/// <summary>
	/// Rappresenta la classe COM ZTDLinkedSceneClass.
	/// </summary>
	/// <remarks>
	/// Classe <see cref="T:interop.ValvaVik.ZTDLinkedSceneClass" /> wrapper per l'oggetto COM ZTDLinkedScene.
	/// </remarks>
	[ComSourceInterfaces("interop.ValvaVik._IZTDLinkedSceneEvents\0\0")]
	[Guid("717CD139-7CE9-4CCD-BDDE-E6EF2727FE69")]
	[ClassInterface(ClassInterfaceType.None)]
	[TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FHidden)]
	[ComImport]
	public class ZTDLinkedSceneClass : IZTDLinkedScene, ZTDLinkedScene, _IZTDLinkedSceneEvents_Event
	{
		/// <summary>Rappresenta il metodo Load.</summary>
		/// <remarks>Il metodo Load è un metodo definito in <see cref="T:interop.ValvaVik.ZTDLinkedSceneClass" />.</remarks>
		[DispId(4)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void Load();

		/// <summary>
		/// Points the linked scene at bstrFullPathName. vbValidateSource is passed with the path so
		/// the source can be checked as part of the switch.
		/// </summary>
		[DispId(5)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void ChangeSource([In][MarshalAs(UnmanagedType.BStr)] string bstrFullPathName, [In] bool vbValidateSource);
	}
}
