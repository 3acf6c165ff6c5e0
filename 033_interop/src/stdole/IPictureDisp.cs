/*
 * Automation picture interface exposing only Handle, where InterfaceIsIDispatch means every call
 * is late-bound through IDispatch.
 */
namespace stdole {
    using System;
    using System.Reflection;
    using System.Runtime.InteropServices;
    using System.Security;
    using System.Security.Permissions;
    
    
    [DefaultMemberAttribute("Handle")]
    [Guid("7BF80981-BF32-101A-8BBB-00AA00300CAB")]
    [InterfaceTypeAttribute(ComInterfaceType.InterfaceIsIDispatch)]
    [ComImport()]
    public interface IPictureDisp {
        
        /// <summary>
        /// DispId 0 makes Handle the default value property, matching DefaultMemberAttribute.
        /// </summary>
        [DispId(0)]
        int Handle {
            [DispId(0)]
            get;
        }
    }
}
