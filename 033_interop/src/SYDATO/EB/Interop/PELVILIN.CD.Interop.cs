// --------------------------------------------------------------------------------------------------------------------
// <summary>
//   Restates the declaration of ICxAttribute object to support proper masquerading between COM local and remote as we have
//   no IDL file available. In addition, removes a mismatch between the Midl compiler and what the C# 4.0 compiler
//   expects for generating the PIA for the TLB correctly.
// </summary>
// --------------------------------------------------------------------------------------------------------------------

namespace SYDATO.EB.Interop
{
    using System;
    using System.Reflection;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// retstates definition because we lack IDL file for source of this structure. In
    /// addition,corrects mismatch between the MIDL compiler and what the C# 4.0 compiler
    /// expects for generating the PIA for the TLB correctly.
    /// </summary>
    [Guid("79634281-B854-4361-BD35-B7AFDE719383")]
    public enum CX_TRIGGER_TYPE
    {
        /// <summary>
        /// Members take implicit values starting at zero in declaration order. Inserting, removing
        /// or reordering a member shifts every later value and breaks the match with the values the
        /// host expects in GetReactorProxy.
        /// </summary>
        CX_TRIGGER_UNKNOWN,
        CX_TRIGGER_DBOBJECT,
        CX_TRIGGER_DBDATABASE,
        CX_TRIGGER_EDITOR3,
        CX_TRIGGER_APPROFILEMNG,
        CX_TRIGGER_APDOCMNG,
        CX_TRIGGER_EDINPUTCONTEXT,
        CX_TRIGGER_CTLEDITOR,
        CX_TRIGGER_DROPTARGET,
        CX_TRIGGER_BLOCKEDIT
    }

    /// <summary>
    /// ICxAttribute interface definition.   restates the declaration of ICxAttribute object to support
    /// proper masquerading between COM local and remote as we have no IDL file available.
    /// In addition, removes a mismatch between the Midl compiler and what the C# 4.0 compiler
    /// expects for generating the PIA for the TLB correctly.
    /// </summary>
    [Guid("5C87E563-A82D-4873-B3C0-D20999E3EDE9")]
    [ComImport]
    public interface ICxAttribute
    {
        /// <summary>
        /// ICxAttribute.GetTag
        /// </summary>
        /// <returns>
        /// BSTR
        /// </returns>
        [DispId(1875902465)]
        [return: MarshalAs(UnmanagedType.BStr)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        string GetTag();

        /// <summary>
        /// ICxAttribute.GetValue
        /// </summary>
        /// <returns>
        /// BSTR
        /// </returns>
        [DispId(1875902467)]
        [return: MarshalAs(UnmanagedType.BStr)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        string GetValue();
    }

    /// <summary>
    /// Retstates definition because we lack IDL file for source of this structure. In
    /// addition,corrects mismatch between the MIDL compiler and what the C# 4.0 compiler
    /// expects for generating the PIA for the TLB correctly.
    /// </summary>
    [Guid("5DC1CDCC-0AD6-4580-A87E-1001B93CD907")]
    [ComImport]
    public interface ICxDataBase
    {
        /// <summary>
        /// ICxDataBase.ModifyFlag property. When set to true, will notify subsystems that they need to save because
        /// something in the database layer has changed.
        /// </summary>
        [DispId(1878786069)]
        bool ModifyFlag
        {
            // The getter and setter repeat the property's DispId. A mismatch would bind late-bound
            // calls to a different member.
            [DispId(1878786069)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            get;
            // Setting the flag to true tells the host's subsystems that the database changed and
            // needs saving, so it also affects the host's own save state, not just this add-in.
            [DispId(1878786069)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            [param: In]
            set;
        }
    }



    /// <summary>
    /// Defines the specification object for ICxDbBlkReference.
    /// </summary>
    [Guid("7403580E-CB2F-4A11-B3F6-F649F277562E")]
    [ComImport]
    public interface ICxDbBlkReference
    {
        /// <summary>
        /// Use this for query of an enumeration of the external items in the blockreference
        /// This method is discouraged for use because it obscures the separate attributes     ///
        /// intentionally available on a BlockReference. Those attributes are defined by their   ///
        /// tag which is otherwise extractable from a typical ICxDbObjColl owing to GetNext     ///
        /// The list returned is not a copy so this interface must not be released
        /// which would break this references embedded entities .
        /// </summary>
        /// <returns>
        /// Pointer to a collection of unique ICxDbObject items, which are the external attribute collection.
        /// </returns>
        [DispId(1878261780)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        ICxDbObjColl GetAttributes();
    }

    /// <summary>
    /// Definition for ICxDbDictItem.
    /// </summary>
    [Guid("3868D900-6105-4471-899E-5A6080A83C6F")]
    [ComImport]
    [DefaultMember("Name")]
    public interface ICxDbDictItem
    {
        /// <summary>
        /// The Name property.
        /// </summary>
        [DispId(0)]
        string Name
        {
            // DispId zero makes Name the default member, matching the DefaultMember attribute on
            // the interface. Both must stay in step.
            [DispId(0)]
            [return: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            get;
            // The value is marshalled as a BSTR, like the getter's return value, so both
            // directions use the same string type across COM.
            [DispId(0)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            [param: In]
            [param: MarshalAs(UnmanagedType.BStr)]
            set;
        }
    }

    /// <summary>
    /// Definition for the ICxDbDictionary interface.
    /// </summary>
    [Guid("51E07381-B6E6-4BA2-9885-72F1A447C992")]
    [ComImport]
    public interface ICxDbDictionary
    {
        /// <summary>
        /// Provides a pointer to an ICxDbDictItem. This call creates a new item if not preset,
        /// unless this dictionary represents a constant as used in the printable area dictionary
        /// for a "paper" see ICxPaperInfo.
        /// </summary>
        /// <param name="i_bsVal">
        /// The item name for whose value you're querying.
        /// </param>
        /// <returns>
        /// Pointer to the item matching name passed in.
        /// </returns>
        [DispId(2)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        ICxDbDictItem GetItem([MarshalAs(UnmanagedType.BStr), In] string i_bsVal);
    }

    /// <summary>
    /// Defines the specification object for ICxDbDraft.
    /// </summary>
    [Guid("2FBCDF75-3CFD-4D41-B424-111E41BDD3A2")]
    [ComImport]
    public interface ICxDbDraft : ICxDataBase
    {
        [DispId(1878786069)]
        new bool ModifyFlag
        {
            [DispId(1878786069)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            get;
            [DispId(1878786069)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            [param: In]
            set;
        }

        /// <summary>
        /// Get the current paper Get the pointer to the Paper object
        /// </summary>
        /// <returns>
        /// Node ICxDbSurveyor::AppendIntermediateTextNode(), the ICxDbEntityText presenting the current paper's isoname, for its textstyle.
        /// </returns>
        [DispId(1878654994)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        ICxDbPaper GetCurPaper();
    }

    /// <summary>
    /// Definition for the ICxDbObjColl interface.
    /// </summary>
    [Guid("6D06D42B-0B15-4A9B-A960-E3FD6EC554D3")]
    [ComImport]
    public interface ICxDbObjColl
    {
        /// <summary>
        /// Count the quantity of objects in the list, which are tombstoned but count is maintained logically on an invariant level with this method.
        /// The details of tombstoning are hidden from C# API.
        /// </summary>
        /// <returns>
        /// The quantity.
        /// </returns>
        [DispId(1)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        ulong GetCount();

        /// <summary>
        /// Get a reference to the first object in the collection, or 0 if the collection is empty.
        /// </summary>
        /// <returns>
        /// The position.
        /// </returns>
        [DispId(15)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        long GetHeadPosition();

        /// <summary>
        /// Get a reference to the next object in the collection, and return a pointer to that next object.
        /// </summary>
        /// <param name="io_pPos">
        /// The position of the object from which we wish to find the next object.
        /// On successful completion of the operation, this parameter will refer to the "next position".
        /// </param>
        /// <returns>
        /// The object.
        /// </returns>
        [DispId(17)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        ICxDbObject GetNext([In][Out]ref long io_pPos);
    }

    /// <summary>
    /// Defines the specification for ICxDbPaper.
    /// </summary>
    [Guid("35F0DC00-3C1A-4522-852F-75E6D22533C8")]
    [ComImport]
    public interface ICxDbPaper
    {
        /// <summary>
        /// Get a pointer to the dictionary.
        /// </summary>
        /// <returns>
        /// The dictionary corresponding to this object.
        /// </returns>
        [DispId(1878458392)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        ICxDbDictionary GetDictionary();
    }

    /// <summary>
    /// Defines the specification object for ICxDocument.
    /// </summary>
    [Guid("A8536CDA-381A-415E-BD34-B5A52CDC4B62")]
    [ComImport]
    public interface ICxDocument
    {
        /// <summary>
        /// Sets a DataBase for this document.
        /// </summary>
        /// <returns>
        /// A pointer to database information.
        /// </returns>
        [DispId(2147418116)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        ICxDataBase GetDataBase();

        [DispId(2147418117)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        ICxSession GetSession();

        /// <summary>
        /// Gets the full path and file name of the document, if saved previously to disk.
        /// If this document is not associated with disk then this string is empty.
        /// </summary>
        /// <returns>
        /// The path name.
        /// </returns>
        [DispId(2147418118)]
        [return: MarshalAs(UnmanagedType.BStr)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        string GetPathName();

        /// <summary>
        /// Gets and sets the current document. This indicates a "special" version of new that remains hooked to the disk even though it presents "new" content.
        ///  If true then treated as new and immediately after New has been invoked this is the appearance you get.
        /// If false then it presents its notion of Currentness of whatever is on or came off the disk.
        /// </summary>
        /// <value>The is new.</value>
        [DispId(2147418133)]
        bool IsNew
        {
            // True means the document is handled as new content even though it remains tied to a
            // file on disk; false means it reflects what came from disk.
            [DispId(2147418133)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            get;
            // Setting this changes how the host treats the document's content. The DispId must
            // stay the same as the getter's.
            [DispId(2147418133)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            [param: In]
            set;
        }

        /// <summary>
        /// Gets the opened file version.
        /// </summary>
        /// <returns>The opened file version.</returns>
        [DispId(2147418137)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        int GetOpenedFileVersion();
    }

    /// <summary>
    /// Defines the specification for the ICxDocumentColl interface.
    /// </summary>
    [Guid("0E4D6EAA-6491-4495-8EE8-D46576719288")]
    [ComImport]
    public interface ICxDocumentColl
    {
        /// <summary>
        /// Create the beginning state for a walk of the collection.
        /// </summary>
        /// <returns>
        /// Contiguous positive numeric denoting an object position, or 0 if none exist.
        /// </returns>
        [DispId(15)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        long GetHeadPosition();

        /// <summary>
        /// Obtain a pointer to the next object.
        /// </summary>
        /// <param name="io_pPos">
        /// The next position to be used with same signature.
        /// </param>
        /// <returns>
        /// Pointer to ICxDocument for use on the other sub-system calls.
        /// </returns>
        [DispId(17)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        ICxDocument GetNext([In][Out]ref long io_pPos);
    }

    /// <summary>
    /// Retstates definition because we lack IDL file for source of this structure.
    /// In addition, corrects mismatch between the MIDL compiler and what the C# 4.0 compiler
    /// expects for generating the PIA for the TLB correctly.
    /// </summary>
    [Guid("527A43B4-D01F-4DB2-AB16-7D5717AE1862")]
    [ComImport]
    public interface ICxPaperInfo
    {
        /// <summary>
        /// :"implicit" The paper (with title) associated with a drawing. This purely is a coupling relationship.
        /// </summary>
        [DispId(4)]
        object ReltnCurTitle
        {
            // Passed as a raw IUnknown rather than a typed interface, so callers must query for
            // the interface they need themselves.
            [DispId(4)]
            [return: MarshalAs(UnmanagedType.IUnknown)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            get;
            // The setter uses the same IUnknown marshalling as the getter, so whatever object is
            // assigned arrives on the host side untyped.
            [DispId(4)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
            [param: In]
            [param: MarshalAs(UnmanagedType.IUnknown)]
            set;
        }
    }

    /// <summary>
    /// Defines the specification for ICxReactorManager
    /// </summary>
    [Guid("84BAF036-6971-4616-9AE4-4B103D38033E")]
    [ComImport]
    public interface ICxReactorManager
    {
        /// <summary>
        /// Returns an ICxTriggerBase interface pointers based off of the passed in type.
        /// </summary>
        /// <param name="i_eEnum">
        /// The e enumeration.
        /// </param>
        /// <returns>
        /// The reactor proxy.
        /// </returns>
        [DispId(268435457)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        ICxTiggerBase GetReactorProxy([In] CX_TRIGGER_TYPE i_eEnum);
    }

    /// <summary>
    /// Provides access to the specific attributes of the main program. Access to documents,
    /// documentCollection, and the currently ActiveDocument is provided.
    /// </summary>
    [Guid("4E35FC5E-7273-4DE7-A271-A765E3B575F6")]
    [ComImport]
    public interface ICxServer
    {
        /// <summary>
        /// ICxServer.GetExternalApp
        /// </summary>
        [DispId(2147418115)]
        [return: MarshalAs(UnmanagedType.IUnknown)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        object GetExternalApp();

        /// <summary>
        /// An interface for the currently active document.
        /// </summary>
        /// <returns>
        /// Interface pointer to the active document.
        /// </returns>
        [DispId(2147418118)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        ICxDocument GetActiveDocument();

        /// <summary>
        /// An interface for the collection of documents.
        /// </summary>
        /// <returns>
        /// Interface pointer to the collection of documents.
        /// </returns>
        [DispId(2147418129)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        ICxDocumentColl GetDocumentColl();

        [DispId(2147418131)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        ICxPathMng GetPathMng();

        /// <summary>
        /// An interface for the Reactor manager.
        /// </summary>
        /// <returns>
        /// Interface pointer to the reactor manager.
        /// </returns>
        [DispId(2147418136)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        ICxReactorManager GetReactorMng();
    }
}
