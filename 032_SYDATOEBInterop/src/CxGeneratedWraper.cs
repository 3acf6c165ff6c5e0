using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using SYDATO.EB.Interop;

namespace SYDATO.EB.Interop
{
    /// <summary>
    /// Member order fixes the vtable slot of each call, so members must not be reordered, inserted
    /// or removed without matching the native interface.
    /// </summary>
    [ComImport]
    [Guid("13da00d8-df71-4385-8c90-2eb35348ae4d")]
    public interface ICxCmdBase
    {
        /// <summary>
        /// MethodImplOptions.InternalCall leaves the body to the runtime's COM dispatch; these
        /// members have no managed implementation.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(2147418113)]
        void SetTransaction([MarshalAs(UnmanagedType.Interface)] ICxTransaction i_pTransaction);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(2147418114)]
        void Start();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(2147418115)]
        void End();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(2147418116)]
        void Active([In] bool i_bActive);

        /// <summary>
        /// The account comes back as a bare IUnknown; it must be cast to the needed interface,
        /// which fails with InvalidCastException if the object does not support it.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(2147418117)]
        [return: MarshalAs(UnmanagedType.IUnknown)]
        object GetCmdAccount();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(2147418118)]
        CXEXESTATE GetExecuteState();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(2147418119)]
        CXMSGSTATE GetMessageState();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(2147418120)]
        CXCMDENDDETAIL GetCmdEndDetail();
    }
    [ComImport]
    [Guid("f99636e5-fba3-44b2-83fa-996d704c96f1")]
    public interface ICxCommand : ICxCmdBase
    {
        /// <summary>
        /// Each inherited member is redeclared with new and the same DispId because a ComImport
        /// interface builds its vtable only from its own declarations; dropping these would shift
        /// Initialize and the rest onto the base slots.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(2147418113)]
        new void SetTransaction([MarshalAs(UnmanagedType.Interface)] ICxTransaction i_pTransaction);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(2147418114)]
        new void Start();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(2147418115)]
        new void End();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(2147418116)]
        new void Active([In] bool i_bActive);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(2147418117)]
        [return: MarshalAs(UnmanagedType.IUnknown)]
        new object GetCmdAccount();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(2147418118)]
        new CXEXESTATE GetExecuteState();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(2147418119)]
        new CXMSGSTATE GetMessageState();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(2147418120)]
        new CXCMDENDDETAIL GetCmdEndDetail();

        /// <summary>
        /// The 0x80020000-range DispIds here continue the command-specific slots after the
        /// inherited 0x8001xxxx ones; reusing an inherited id would bind this call to the wrong
        /// method.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(2147352576)]
        void Initialize([In][MarshalAs(UnmanagedType.Interface)] ICxCmdAccount i_pCmdAccount);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(2147352577)]
        void SetCmdContext([In][MarshalAs(UnmanagedType.Interface)] ICxCmdContext i_pCommandContext);

        /// <summary>
        /// i_wParam and i_lParam are 64-bit here, so a native 32-bit parameter would misalign every
        /// argument after it on the stack.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(2147352578)]
        void SetInitParam([In][MarshalAs(UnmanagedType.BStr)] string i_sParam, [In] ulong i_wParam, [In] long i_lParam, [In][MarshalAs(UnmanagedType.Struct)] object i_varParam);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(2147352579)]
        void Terminate();
    }
    /// <summary>
    /// A command context is itself a command base, so the document is reached through the same
    /// object that reports execution state.
    /// </summary>
    [ComImport]
    [Guid("45b29a02-ffac-41be-a870-a193f8bf8add")]
    public interface ICxCmdContext : ICxCmdBase
    {
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(2147418113)]
        new void SetTransaction([MarshalAs(UnmanagedType.Interface)] ICxTransaction i_pTransaction);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(2147418114)]
        new void Start();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(2147418115)]
        new void End();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(2147418116)]
        new void Active([In] bool i_bActive);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(2147418117)]
        [return: MarshalAs(UnmanagedType.IUnknown)]
        new object GetCmdAccount();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(2147418118)]
        new CXEXESTATE GetExecuteState();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(2147418119)]
        new CXMSGSTATE GetMessageState();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(2147418120)]
        new CXCMDENDDETAIL GetCmdEndDetail();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(2147352580)]
        [return: MarshalAs(UnmanagedType.Interface)]
        ICxDocument GetDocument();
    }

#if false // ICxDocument is built from 033's fuller copy (SYDATO/EB/Interop/PELVILIN.CD.Interop.cs)
    [ComImport]
    [Guid("a8536cda-381a-415e-bd34-b5a52cdc4b62")]
    public interface ICxDocument
    {
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(2147418117)]
        [return: MarshalAs(UnmanagedType.Interface)]
        ICxSession GetSession();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(2147418118)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetPathName();
    }
#endif
    [ComImport]
    [Guid("ed02c059-23ec-47ec-b49d-67875fde3794")]
    public interface ICxDraftModuleAPI
    {
        /// <summary>
        /// i_XMLPath is sent as a BSTR path; the menu entries are read from that file by the host.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(3)]
        void ApiUIInsertByXML([In][MarshalAs(UnmanagedType.BStr)] string i_XMLPath);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(5)]
        [return: MarshalAs(UnmanagedType.Interface)]
        ICxServer ApiGetCxServer();

        /// <summary>
        /// i_bsCommandKey names the command to switch; i_vbEnable true enables it, false disables
        /// it.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(11)]
        void ApiEnableCommand([In][MarshalAs(UnmanagedType.BStr)] string i_bsCommandKey, [In] bool i_vbEnable);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(14)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string ApiGetDefautTmpID();
    }
    /// <summary>
    /// The first three members repeat ICxReactorBase with new and identical DispIds so the vtable
    /// starts with the base slots before the document notifications.
    /// </summary>
    [ComImport]
    [Guid("2edb22e5-75e9-4e8c-8308-0e03b694f300")]
    public interface ICxApDocManagerReactor : ICxReactorBase
    {
        /// <summary>
        /// i_pCrxReactor carries a raw pointer value as ulong; it is passed through unchanged and
        /// never treated as a managed object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(536805377)]
        new void PutInnerReactor([In] ulong i_pCrxReactor);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(536805378)]
        new ulong GetInnerReactor();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(536805379)]
        new void RemoveInnerReactor();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(805240833)]
        void documentCreateStarted([In][MarshalAs(UnmanagedType.Interface)] ICxDocument i_pDocCreating);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(805240834)]
        void documentCreated([In][MarshalAs(UnmanagedType.Interface)] ICxDocument i_pDocCreating);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(805240835)]
        void documentToBeDestroyed([In][MarshalAs(UnmanagedType.Interface)] ICxDocument i_pDocToDestroy);

        /// <summary>
        /// By the time of this notification the document is gone, so only its file name is passed
        /// rather than an ICxDocument.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(805240836)]
        void documentDestroyed([In][MarshalAs(UnmanagedType.BStr)] string i_bsFileName);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(805240837)]
        void documentCreateCanceled([In][MarshalAs(UnmanagedType.Interface)] ICxDocument i_pDocCreateCancelled);

        /// <summary>
        /// Both the caller's current and new lock modes are passed along with the document's
        /// current mode, so a handler can compare all three before the change.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(805240838)]
        void documentLockModeWillChange([In][MarshalAs(UnmanagedType.Interface)] ICxDocument i_pDocWillChange, [In] int i_imyCurrentMode, [In] int i_imyNewMode, [In] int i_icurrentMode, [In][MarshalAs(UnmanagedType.BStr)] string i_bsGlobalCmdName);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(805240839)]
        void documentLockModeChangeVetoed([In][MarshalAs(UnmanagedType.Interface)] ICxDocument i_pDocVetoed, [In][MarshalAs(UnmanagedType.BStr)] string i_bsGlobalCmdName);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(805240840)]
        void documentLockModeChanged([In][MarshalAs(UnmanagedType.Interface)] ICxDocument i_pDocChanged, [In] int i_imyCurrentMode, [In] int i_imyNewMode, [In] int i_icurrentMode, [In][MarshalAs(UnmanagedType.BStr)] string i_bsGlobalCmdName);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(805240841)]
        void documentBecameCurrent([In][MarshalAs(UnmanagedType.Interface)] ICxDocument i_pDocBecameCurrent);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(805240842)]
        void documentToBeActivated([In][MarshalAs(UnmanagedType.Interface)] ICxDocument i_pActivatingDoc);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(805240843)]
        void documentToBeDeactivated([In][MarshalAs(UnmanagedType.Interface)] ICxDocument i_pDeActivatedDoc);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(805240844)]
        void documentActivationModified([In] bool i_vbActivation);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(805240845)]
        void documentActivated([In][MarshalAs(UnmanagedType.Interface)] ICxDocument i_pActivatedDoc);
    }

    [ComImport]
    [Guid("6a595e69-9c3b-4770-9f54-0846484a15bc")]
    public interface ICxPathMng
    {
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(17)]
        ushort GetLangID();
    }
    /// <summary>
    /// Reactors passed to ICxTiggerBase.AddCxReactor are typed by this interface;
    /// ICxApDocManagerReactor derives from it so it can be registered that way.
    /// </summary>
    [ComImport]
    [Guid("91725d41-6185-4b20-81e6-e0f4737c7f78")]
    public interface ICxReactorBase
    {
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(536805377)]
        void PutInnerReactor([In] ulong i_pCrxReactor);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(536805378)]
        ulong GetInnerReactor();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(536805379)]
        void RemoveInnerReactor();
    }
#if false // ICxServer is built from 033's fuller copy (SYDATO/EB/Interop/PELVILIN.CD.Interop.cs)
    [ComImport]
    [Guid("4e35fc5e-7273-4de7-a271-a765e3b575f6")]
    public interface ICxServer
    {
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(2147418131)]
        [return: MarshalAs(UnmanagedType.Interface)]
        ICxPathMng GetPathMng();
    }
#endif
    /// <summary>
    /// Targets form a tree through Parent and Register/UnregisterChild; a child should be
    /// unregistered from the same parent it was registered with.
    /// </summary>
    [ComImport]
    [Guid("78714576-fc2f-4873-b7f2-b7941af6cef2")]
    public interface ICxTarget
    {
        /// <summary>
        /// The getter and setter share DispId 1, since a COM property exposes get and put under one
        /// id.
        /// </summary>
        [DispId(1)]
        ICxTarget Parent
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [DispId(1)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall)]
            [DispId(1)]
            [param: In]
            [param: MarshalAs(UnmanagedType.Interface)]
            set;
        }

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(2)]
        void RegisterChild([In][MarshalAs(UnmanagedType.Interface)] ICxTarget i_ipChildTarget);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(3)]
        void UnregisterChild([In][MarshalAs(UnmanagedType.Interface)] ICxTarget i_ipChildTarget);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(4)]
        void DisableTarget();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(5)]
        void EnableTarget();

        /// <summary>
        /// o_peResult is passed by reference in both directions, so the caller's initial value
        /// reaches the target and the target's result comes back in it.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(6)]
        void RespondMessage([In][MarshalAs(UnmanagedType.Interface)] ICxMessage i_pMessage, [In][MarshalAs(UnmanagedType.Interface)] ICxTarget i_pMessageSource, [In][Out] ref CXMSGRET o_peResult);
    }
    [ComImport]
    [Guid("442e4563-b298-4f22-bfc3-5d3a391a473a")]
    public interface ICxTiggerBase
    {
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(536805377)]
        void AddCxReactor([In][MarshalAs(UnmanagedType.Interface)] ICxReactorBase i_pCxReactor);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(536805378)]
        void RemoveCxReactor([In][MarshalAs(UnmanagedType.Interface)] ICxReactorBase i_pCxReactor);
    }
}
