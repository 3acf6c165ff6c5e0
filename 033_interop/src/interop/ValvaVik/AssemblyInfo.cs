namespace interop.ValvaVik
{
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    ///<summary>
    ///The IZAddinServer interface provides the means to implement an add-in that can be
    ///loaded by the host application.
    ///</summary>
    [ComImport()]
    [InterfaceTypeAttribute(ComInterfaceType.InterfaceIsIUnknown)]
    [GuidAttribute("2C08D687-3532-4F9B-812D-A381306D53A1")]
    [TypeIdentifierAttribute()]
    public interface IZAddinServer {
        [MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void InitSelf([InAttribute()] [MarshalAsAttribute(UnmanagedType.Interface)] ZAddinSite piAddinSite);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void DeInitSelf();
    }

    ///<summary>
    ///The IZAssembly interface provides assembly - specific operations.
    ///</summary>
    [ComImport()]
    [GuidAttribute("FF7C2F47-F21F-4225-9027-58E66CC01860")]
    [TypeIdentifierAttribute()]
    public interface IZAssembly {

        ///<summary>
        ///The AddChild method adds the specified element as a child of the assembly.
        ///</summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispIdAttribute(2)]
        void AddChild([InAttribute()] [MarshalAsAttribute(UnmanagedType.Interface)] IZElement piChild);

        ///<summary>
        ///The GetExternallyLinkedInfo method describes the files the assembly's inserted
        ///components are linked to, and reports through pvbLinked whether any are linked.
        ///</summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispIdAttribute(15)]
        [return : MarshalAsAttribute(UnmanagedType.BStr)]
        string GetExternallyLinkedInfo(out bool pvbLinked);
    }

    ///<summary>
    ///The IZBaseApp interface provides access to the host application and its documents.
    ///</summary>
    [ComImport()]
    [GuidAttribute("A5B9AF7D-228B-4ED1-BA42-D51318F7EA20")]
    [TypeIdentifierAttribute()]
    public interface IZBaseApp {
        
        ///<summary>
        ///The GetOpenDocByName method returns the open document with the matching name.
        ///</summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispIdAttribute(3)]
        [return : MarshalAsAttribute(UnmanagedType.Interface)]
        IZDoc GetOpenDocByName(
            [InAttribute()] [MarshalAsAttribute(UnmanagedType.BStr)] string bstrName);
        
        ///<summary>
        ///The active document.
        ///</summary>
        [DispIdAttribute(5)]
        IZDoc ActiveDoc {
            [MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispIdAttribute(5)]
            [return : MarshalAsAttribute(UnmanagedType.Interface)]
            get;
            [MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispIdAttribute(5)]
            [param: In()]
            [param: MarshalAsAttribute(UnmanagedType.Interface)]
            set;
        }
        
        ///<summary>
        ///The environment manager.
        ///</summary>
        [DispIdAttribute(12)]
        ZEnvironmentMgr EnvironmentMgr {
            [MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [DispIdAttribute(12)]
            [return : MarshalAsAttribute(UnmanagedType.Interface)]
            get;
        }
        
        ///<summary>
        ///The OpenFile2 method opens the file with the specified name and returns the
        ///document. When pbAlreadyOpen yields true then the return is the existing document
        ///instead of a new document instance.
        ///</summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispIdAttribute(23)]
        [return : MarshalAsAttribute(UnmanagedType.Interface)]
        IZDoc OpenFile2(
            [InAttribute()] [MarshalAsAttribute(UnmanagedType.BStr)] string bstrFileName, 
            [InAttribute()] bool vbAsReadOnly, 
            [InAttribute()] bool vbVisible, 
            out bool pbAlreadyOpen);
        
        ///<summary>
        ///The GetAllOpenDocs method returns a collection of all open documents.
        ///</summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispIdAttribute(38)]
        [return : MarshalAsAttribute(UnmanagedType.Struct)]
        object GetAllOpenDocs();
    }

}
