/*
 * Declares three dual COM interfaces over server objects: elements that report their kind and
 * parent, an environment that adds control bars and fetches ribbon bars, and parts that report
 * external link information. Each GetParent result is itself an IZElement, so calls can be chained
 * to move up the hierarchy.
 */
namespace interop.ValvaVik {
    using System;
    using System.Runtime.InteropServices;
    using System.Security;
    using System.Security.Permissions;
    
    
    [Guid("69EF5583-A26D-4913-A2F6-DBFF73E1B8A3")]
    [InterfaceTypeAttribute(ComInterfaceType.InterfaceIsDual)]
    [ComImport()]
    public interface IZElement {
        
        [DispId(1)]
        eZElementType Type {
            [DispId(1)]
            get;
        }
        
        [DispId(5)]
        [return: MarshalAs(UnmanagedType.Interface)]
        IZElement GetParent();
    }
    
    [Guid("31338B10-1103-4248-91F1-2577BA5C37C5")]
    [InterfaceTypeAttribute(ComInterfaceType.InterfaceIsDual)]
    [ComImport()]
    public interface IZEnvironment {
        
        [DispId(4)]
        [return: MarshalAs(UnmanagedType.Interface)]
        ZControlBar AddControlBar([In()] [MarshalAs(UnmanagedType.Interface)] ZAddinSite piAddinSite, [In()] [MarshalAs(UnmanagedType.BStr)] string bstrDisplayName);
        
        [DispId(7)]
        [return: MarshalAs(UnmanagedType.Interface)]
        ZRibbonBar GetRibbonBar([In()] eZRibbonBarType eRibbonType);
    }
    
    [Guid("F20F2411-05C4-4CA6-B2B4-5DB29531EDD7")]
    [InterfaceTypeAttribute(ComInterfaceType.InterfaceIsDual)]
    [ComImport()]
    public interface IZPart {
        
        [DispId(10)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetExternallyLinkedInfo(out bool pvbLinked);
    }
}
