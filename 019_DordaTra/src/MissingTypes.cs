// Types that the declarations of this part name and no file of the first commit declared.
// Values of the enums are this suite's own: no caller reads a member of them.
using System;
using System.Runtime.InteropServices;

namespace DordaTra
{
    /// <summary>
    /// Members are numbered from 0 in declaration order, so the default value of each enum is its
    /// first member.
    /// </summary>
    public enum EBOMEntityType { eBOMEntityPart = 0, eBOMEntityAssembly = 1 }
    public enum EAssemblyState { eAssemblyStateNone = 0, eAssemblyStateExpanded = 1, eAssemblyStateCollapsed = 2 }
    public enum EPropColSetUse { ePropColSetUseBOM = 0 }
    public enum EBOMTableType { eBOMTableTypeTopLevel = 0, eBOMTableTypeIndented = 1, eBOMTableTypePartsOnly = 2 }
    public enum EyeBOMExportFormats { eyeBOMExportText = 0, eyeBOMExportCSV = 1, eyeBOMExportExcel = 2 }
    public enum EyeCTThreadType { eyeCTThreadExternal = 0, eyeCTThreadInternal = 1 }
    public enum EyeStyleEndCondition { eyeStyleEndFlat = 0, eyeStyleEndRound = 1, eyeStyleEndSquare = 2 }
    public enum EyeStyleJoinCondition { eyeStyleJoinMiter = 0, eyeStyleJoinRound = 1, eyeStyleJoinBevel = 2 }
    public enum EyeObjectType { eyeObjectUnknown = 0, eyeObjectLinearStyle = 1 }

    [ComImport()]
    [Guid("3DE1009E-922D-11CF-AC2E-00A024581E5C")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface IXSectionData
    {
        /// <summary>
        /// Late-bound calls go out as dispatch id 15, with the shape passed as an IDispatch
        /// pointer.
        /// </summary>
        [DispId(15)]
        bool ComputeCrossSectionProps([MarshalAs(UnmanagedType.IDispatch)] object SurfaceShape);
    }

    /// <summary>
    /// It shares IXSectionData's GUID, and CoClass lets new CrossSectionData() create a
    /// CrossSectionDataClass.
    /// </summary>
    [ComImport()]
    [Guid("3DE1009E-922D-11CF-AC2E-00A024581E5C")]
    [CoClass(typeof(CrossSectionDataClass))]
    public interface CrossSectionData : IXSectionData { }

    [ComImport()]
    [Guid("3DE05008-922D-11CF-AC2E-00A024581E5C")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface IModelBookDispatch
    {
        /// <summary>
        /// The dispatch ids 6, 7 and 8 pick these methods on the host object, and the file names
        /// are marshalled as BSTRs.
        /// </summary>
        [DispId(6)] void save();
        [DispId(7)] void SaveAs([In()] [MarshalAs(UnmanagedType.BStr)] string szNewFileName);
        [DispId(8)] void Close([In()] bool saveChanges, [In()] [MarshalAs(UnmanagedType.BStr)] string filename);
    }

    /// <summary>
    /// This interface declares no events, so ModelBook exposes none through it, and
    /// ComVisible(false) keeps it off the COM side.
    /// </summary>
    [ComVisible(false)]
    [ComEventInterface(typeof(DModelBookEvents), typeof(DModelBookEvents))]
    public interface DModelBookEvents_Event { }

    /// <summary>
    /// With IModelBookDispatch's GUID and CoClass, new ModelBook() creates a ModelBookClass,
    /// reached through the dispatch methods above.
    /// </summary>
    [ComImport()]
    [Guid("3DE05008-922D-11CF-AC2E-00A024581E5C")]
    [CoClass(typeof(ModelBookClass))]
    public interface ModelBook : IModelBookDispatch, DModelBookEvents_Event { }
}
