/*
 * Wraps a COM class for .NET; its methods are extern with InternalCall, so calls go to the
 * underlying COM object instead of managed code, and each DispId fixes that member's dispatch id.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace interop.ValvaVik
{
    /// <summary>
    /// ComImport with this Guid lets `new` create the COM object; ComSourceInterfaces lets .NET
    /// handlers subscribe to the named event interface.
    /// </summary>
    [ComImport]
    [ComSourceInterfaces("interop.ValvaVik._IZPartProjGeomCollectionEvents\0\0")]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [Guid("EEC1F56B-4525-4372-96B3-660C250BF7E9")]
    [ClassInterface(ClassInterfaceType.None)]
    public class ZPartProjGeomCollectionClass : IZPartProjGeomCollection, ZPartProjGeomCollection, _IZPartProjGeomCollectionEvents_Event
    {
        /// <summary>
        /// ppiCurve is passed by ref, so a caller's interface pointer goes in and the COM side may
        /// replace it.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(3)]
        public virtual extern void Get(int nIndex, [MarshalAs(UnmanagedType.Interface)] ref IZCurve2D ppiCurve);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(4)]
        [return: ComAliasName("interop.ValvaVik.LONG_PTR")]
        public virtual extern long GetCurveSourceId([In] int nIndex, [ComAliasName("interop.ValvaVik.eZEntityType")] out eZEntityType peEntType);

        /// <summary>
        /// The result arrives as a VARIANT and is marshaled to a boxed object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(5)]
        [return: MarshalAs(UnmanagedType.Struct)]
        public virtual extern object GetCurveCountOfSectionLoops();

        /// <summary>
        /// Returns three values through out parameters alongside the int result.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(6)]
        public virtual extern int GetCurveSourceIdEx([In] int nIndex, [ComAliasName("interop.ValvaVik.eZEntityType")] out eZEntityType peEntType, out int pSectionIndex, out int pSilhIndex);
    }
}
