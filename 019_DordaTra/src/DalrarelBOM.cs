/*
 * Declares the dispatch-only COM interfaces for building, reading and exporting a BOM table: a
 * generator yields rows, the table exposes rows and columns of cells, and row, node and
 * property-set interfaces describe entries. Every call is late-bound through IDispatch by DispId,
 * with each interface found by its Guid, so those values must match the server while member order
 * is free. Related objects come back as untyped dispatch wrappers that a caller casts to one of
 * these interfaces, so the types are linked at run time rather than through C# signatures.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace DordaTra
{
    /// <summary>
    /// The table object: Rows and Columns give its size, and the Get and Add methods take an int
    /// index and hand back untyped dispatch wrappers that the caller must cast before use.
    /// </summary>
    [ComImport, Guid("00028F49-0000-0000-C000-000000000046")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    public interface BOMTable
    {
        [DispId(1)] int Rows { [MethodImpl(MethodImplOptions.InternalCall)][DispId(1)] get; }
        [DispId(2)] int Columns { [MethodImpl(MethodImplOptions.InternalCall)][DispId(2)] get; }
        [DispId(3)][MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.IDispatch)] object GetRow([In] int Index);
        [DispId(4)][MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.IDispatch)] object GetColumn([In] int Index);
        [DispId(5)][MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.IDispatch)] object AddRow([In] int Index);
        [DispId(6)][MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.IDispatch)] object AddColumn([In] int Index);
        [DispId(7)] object Parent { [MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.IDispatch)][DispId(7)] get; }
        /// <summary>
        /// Both arguments are marshaled as VARIANTs, so the runtime accepts any boxed value or
        /// managed array and converts it for the call.
        /// </summary>
        [DispId(8)][MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] void SetShapesForNextRow([In, MarshalAs(UnmanagedType.Struct)] object Shapes, [In, MarshalAs(UnmanagedType.Struct)] object Row);
        [DispId(9)] bool UsingDefaultItemNumbers { [MethodImpl(MethodImplOptions.InternalCall)][DispId(9)] get; }
        [DispId(10)] string ItemNumberProperty { [return: MarshalAs(UnmanagedType.BStr)][DispId(10)][MethodImpl(MethodImplOptions.InternalCall)] get; }
        /// <summary>
        /// Unlike on BOMComponent, Application is settable here, and the setter passes the new
        /// object as a raw IDispatch pointer.
        /// </summary>
        [DispId(11)] object Application { [MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.IDispatch)][DispId(11)] get; [param: MarshalAs(UnmanagedType.IDispatch)][MethodImpl(MethodImplOptions.InternalCall)][DispId(11)] set; }
        /// <summary>
        /// The format enum is marshaled as a 4-byte integer and the file name as a BSTR, so the
        /// enum's underlying values must match the codes the server expects.
        /// </summary>
        [DispId(12)][MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] void Export([In, MarshalAs(UnmanagedType.BStr)] string filename, [In, MarshalAs(UnmanagedType.I4)] EyeBOMExportFormats format);
        [DispId(13)][MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] void Update();
        [DispId(14)] bool BottomUp { [MethodImpl(MethodImplOptions.InternalCall)][DispId(14)] get; [MethodImpl(MethodImplOptions.InternalCall)][DispId(14)] set; }
    }

    /// <summary>
    /// A single column: Cells gives its length, GetCell returns one untyped cell wrapper by int
    /// index, and HeaderCell is a separate property.
    /// </summary>
    [ComImport, Guid("00028F4F-0000-0000-C000-000000000046")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    public interface BOMTableColumn
    {
        [DispId(1)] int Cells { [MethodImpl(MethodImplOptions.InternalCall)][DispId(1)] get; }
        [DispId(2)][MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.IDispatch)] object GetCell([In] int Index);
        [DispId(3)] object HeaderCell { [DispId(3)][MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.IDispatch)] get; }
        [DispId(4)] object Application { [DispId(4)][MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.IDispatch)] get; [param: MarshalAs(UnmanagedType.IDispatch)][DispId(4)][MethodImpl(MethodImplOptions.InternalCall)] set; }
    }

    /// <summary>
    /// A single table cell whose position, font, text and colors are read and written through
    /// dispatch properties and methods.
    /// </summary>
    [ComImport, Guid("00028F50-0000-0000-C000-000000000046")]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface BOMTableCell
    {
        [DispId(1)] int Row { [MethodImpl(MethodImplOptions.InternalCall)][DispId(1)] get; }
        [DispId(2)] int Column { [MethodImpl(MethodImplOptions.InternalCall)][DispId(2)] get; }
        [DispId(3)] double FontSize { [MethodImpl(MethodImplOptions.InternalCall)][DispId(3)] get; [MethodImpl(MethodImplOptions.InternalCall)][DispId(3)] set; }
        [DispId(4)] string FontName { [return: MarshalAs(UnmanagedType.BStr)][DispId(4)][MethodImpl(MethodImplOptions.InternalCall)] get; [param: MarshalAs(UnmanagedType.BStr)][DispId(4)][MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(5)] int FontFormat { [MethodImpl(MethodImplOptions.InternalCall)][DispId(5)] get; [MethodImpl(MethodImplOptions.InternalCall)][DispId(5)] set; }
        [DispId(6)] string Value { [return: MarshalAs(UnmanagedType.BStr)][MethodImpl(MethodImplOptions.InternalCall)][DispId(6)] get; [param: MarshalAs(UnmanagedType.BStr)][DispId(6)][MethodImpl(MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// Color is passed as three separate int channels rather than one packed value.
        /// </summary>
        [DispId(7)][MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] void SetBackgroundColor([In] int Red, [In] int Green, [In] int Blue);
        /// <summary>
        /// The getter writes the three channels back through by-reference arguments, so the caller
        /// must pass assigned int variables and read them after the call returns.
        /// </summary>
        [DispId(8)][MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] void GetBackgroundColor(ref int Red, ref int Green, ref int Blue);
        [DispId(9)][MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] void SetTextColor([In] int Red, [In] int Green, [In] int Blue);
        [DispId(10)][MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] void GetTextColor(ref int Red, ref int Green, ref int Blue);
        [DispId(11)] object Application { [return: MarshalAs(UnmanagedType.IDispatch)][MethodImpl(MethodImplOptions.InternalCall)][DispId(11)] get; [param: MarshalAs(UnmanagedType.IDispatch)][MethodImpl(MethodImplOptions.InternalCall)][DispId(11)] set; }
    }

    /// <summary>
    /// Describes one row entry: its indent depth, its two property collections, its shapes, and a
    /// quantity with its own flag.
    /// </summary>
    [ComImport, Guid("3DE04008-922D-11CF-AC2E-00A024581E5C")]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface BOMRowInfo
    {
        [DispId(1)] int IndentLevel { [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)][DispId(1)] get; }
        [DispId(2)] object BOMPropCollection { [return: MarshalAs(UnmanagedType.IDispatch)][DispId(2)][MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] get; }
        [DispId(3)] object CustomPropCollection { [return: MarshalAs(UnmanagedType.IDispatch)][MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)][DispId(3)] get; }
        [DispId(4)] object Shapes { [return: MarshalAs(UnmanagedType.IDispatch)][MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)][DispId(4)] get; }
        [DispId(5)] bool UserSetQty { [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)][DispId(5)] get; [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)][param: In][DispId(5)] set; }
        [DispId(6)] double UserQty { [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)][DispId(6)] get; [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)][param: In][DispId(6)] set; }
    }

    /// <summary>
    /// A set of property columns that can be reached either by position or by key.
    /// </summary>
    [ComImport, Guid("3DE04037-922D-11CF-AC2E-00A024581E5C")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    public interface BOMPropColSet
    {
        [DispId(1)] int NumProperties { [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)][DispId(1)] get; }
        /// <summary>
        /// Returns the column at nIndex as an untyped dispatch wrapper and writes its key to pKey;
        /// the key is a uint, the same type get_PropColItemByKey takes, so a key read here can be
        /// passed straight to it.
        /// </summary>
        [DispId(3)][MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), SpecialName][return: MarshalAs(UnmanagedType.IDispatch)] object get_PropColAt([In] int nIndex, out uint pKey);
        [DispId(4)][MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), SpecialName][return: MarshalAs(UnmanagedType.IDispatch)] object get_PropColItemByKey([In] uint ulKey);
        /// <summary>
        /// UseType is declared after the methods but keeps DispId 2; under dispatch binding the ID,
        /// not the position, selects the member.
        /// </summary>
        [DispId(2)] EPropColSetUse UseType { [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)][DispId(2)] get; [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)][param: In][DispId(2)] set; }
    }

    /// <summary>
    /// Exposes only the per-shape entity type, using the same DispId 2 get and set method pair as
    /// BOMSlaveNode, both taking the tree shape as an IDispatch pointer.
    /// </summary>
    [ComImport, Guid("3DE0400A-922D-11CF-AC2E-00A024581E5C")]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface BOMMasterNode
    {
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), SpecialName]
        [DispId(2)]
        EBOMEntityType get_BOMEntityType([In, MarshalAs(UnmanagedType.IDispatch)] object pTreeShapeDisp);
        [DispId(2)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), SpecialName]
        void set_BOMEntityType([In, MarshalAs(UnmanagedType.IDispatch)] object pTreeShapeDisp, [In] EBOMEntityType p1);
    }

    /// <summary>
    /// Exposes Initialize, which takes a tree group as a dispatch pointer, and GenerateBOM, which
    /// returns rows for a chosen table type.
    /// </summary>
    [ComImport, Guid("3DE0400E-922D-11CF-AC2E-00A024581E5C")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    public interface BOMGenerator
    {
        [DispId(10)][MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] void Initialize([In, MarshalAs(UnmanagedType.IDispatch)] object pTreeGroupDisp);
        /// <summary>
        /// Rows come back in an out SAFEARRAY of dispatch pointers mapped to object[], so each
        /// element is an untyped wrapper to cast; the columns of interest go in as a by-reference
        /// SAFEARRAY of BSTRs mapped to string[], so the server may hand back a changed array;
        /// flags is a plain int with no named values here.
        /// </summary>
        [DispId(11)][MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] void GenerateBOM([In] EBOMTableType EBOMTableType, [MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_DISPATCH)] out object[] IBOMRowDispatch, [In, MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_BSTR)] ref string[] pColumnsOfInterest, [In] int flags);
    }
}
