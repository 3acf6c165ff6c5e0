/*
 * Declares the enumerations shared across the code for entities, rights, files, views, licenses,
 * notifications, user actions and result states. Most members carry explicit numbers, so their
 * integer values do not depend on member order; CheckOutState, DMState, ICDataType and
 * PartialStringOption have no explicit numbers and count up from 0 by position. Several enums give
 * extra names to an earlier member's value, so those names compare equal, and the [Flags] enums
 * are combined with bitwise OR.
 */
using VELVEVO.Common.Utils;
using System;

namespace PELVILIN.Core.Objects
{
    #region General Enumeration
    /// <summary>
    /// Edit | View gives 3; Unknown (0) means no rights, and HasFlag(Unknown) is true for any
    /// value, so test for it with ==.
    /// </summary>
    [Flags]
    public enum ClassRightType
    {
        Unknown = 0,
        Edit = 1,
        View = 2,
        Use = 4,
    }

    /// <summary>
    /// No member is 0, so default(CompanyType) has no name. CustomerType repeats the same names and
    /// numbers, so a cast between the two keeps its meaning only while both stay identical.
    /// </summary>
    public enum CompanyType
    {
        DalraRel = 1,
        Channel = 2,
        Partner = 3,
        Supported = 4,
        Customer = 5,
        Guest = 6,
        License = 7,
    }

    public enum DocumentCategory
    {
        Unknown = 0,
        SharedFile = 1,
        CatalogFile = 2,
        ManagedFile = 3,
        TempFile = 4,
    }

    /// <summary>
    /// None (0) is the default, and the members run from 0 to 33 without gaps.
    /// </summary>
    public enum EntityClass
    {
        None = 0,
        Company = 1,
        User = 2,
        Role = 3,
        Group = 4,
        Right = 5,
        Vault = 6,
        Folder = 7,
        File = 8,
        CatalogFolder = 9,
        CatalogFile = 10,
        DMFolder = 11,
        Document = 12,
        DMRevision = 13,
        DMFile = 14,
        Service = 15,
        CompanyService = 16,
        License = 17,
        CompanyLicense = 18,
        Recycle = 19,
        CompanyVault = 20,
        Notification = 21,
        NotificationSetting = 22,
        NotificationInstance = 23,
        UserNotification = 24,
        ExternalReference = 25,
        Option = 26,
        CompanyOption = 27,
        UserAction = 28,
        UserActionLog = 29,
        TPFolder = 30,
        TPFile = 31,
        Device = 32,
        LicenseInstance = 33,
    }

    /// <summary>
    /// Unknown (0) is what an unset field holds, so it stays distinct from Active.
    /// </summary>
    public enum EntityStatus
    {
        Unknown = 0,
        Active = 1,
        Inactive = 2,
        Deleted = 3,
    }

    public enum EnumOption
    {
        Unknown = 0,
        FileRecycleBin = 1,
        CatalogRecycleBin = 2,
        DMRecycleBin = 3,
        LogUserAction = 4,
    }

    public enum ExceptionType
    {
        General = 0,
        Security = 1,
        Login = 2,
        Document = 3,
    }

    public enum FileType
    {
        Unknown = 0,
        Scene = 1,      // SF iccsz/pelvilin
        Drawing = 2,    // FF icd
        Catalog = 3,    // CF icc/iccz
        WebCatalog = 4, // WCF iccw
        Configurator = 5,   // CFG iconfig
        Viewable = 6,   // View iccv
        Compose = 7, // Composition icm
        TempView = 8, // Temp iccv, for temp viewable
        Draft = 9, // Scene without component file
        DWG = 10,
        DXF = 11,
    }

    public enum GlobalOption
    {
        Unknown = 0,
        Temp_File_Days = 1,
        Trial_Days = 2,
        Trial_Warning_Days = 3,
        User_Warning_Days = 4,
        User_Remove_Waiting_Days = 5,
        Storage_Warning_Percentage = 6,
        Storage_Clear_Waiting_Days = 7,
        Account_Warning_Days = 8,
        Account_Close_Waiting_Days = 9,
        Company_Storage_Base = 10,
    }

    public enum LicenseOperationType
    {
        None = 0,
        CheckLicense = 1,
        ReleaseLicense = 2,
        ReserveLicense = 3,
        UnReserveLicense = 4,
        CheckOutLicense = 5,
        CheckInLicense = 6,
    }

    public enum LicenseUseType
    {
        Free = 0,
        Online = 1,
        Checkout = 2,
        Reserve = 3,
    }

    /// <summary>
    /// Email | Internal gives 3, meaning both methods; None (0) means no notification method.
    /// </summary>
    [Flags]
    public enum NotificationMethod
    {
        None = 0,
        Email = 1,
        Internal = 2,
    }

    public enum NotificationRecipientType
    {
        Custom = 0,
        Company = 1,
        AllUsers = 2,
        AllAdmins = 3,
        System = 4,
    }

    /// <summary>
    /// No member is 0, so default(NotificationType) has no name.
    /// </summary>
    public enum NotificationType
    {
        System = 1,
        Admin = 2,
        Company = 3,
        General = 4,
        File = 5,
        Request = 6,
    }

    public enum RecycleStatus
    {
        Normal = 0,
        Empty = 1,
        Restored = 2,
        Error = 3,
    }

    public enum ReferenceType
    {
        Unknown = 0,
        External = 1,
        LightWeight = 2,
        Viewable = 3,
        Image = 4,
        Attachment = 5,
        RELATED = 6,        // a link a user makes between two documents (035 DocumentControl)
        /// <summary>
        /// Normal and External are both 1; for a shared value, which name Enum.ToString returns is
        /// not specified, so compare values rather than names.
        /// </summary>
        Normal = External,  // a link found in a CAD file to the file it loads (033)
    }

    public enum RightItem
    {
        None = 0,
        Admin = 1,
        Auditor = 2,
        UserManager = 3,
        UserViewer = 4,
        RoleManager = 5,
        RoleViewer = 6,
        FolderEditer = 7,
        FolderViewer = 8,
        FileEditer = 9,
        FileViewer = 10,
        CatalogEditer = 11,
        CatalogUser = 12,
        CatalogViewer = 13,
        DMUser = 14,
        DMViewer = 15,
        ServiceManager = 16,
        ServiceUser = 17,
        ServiceViewer = 18,
        LicenseManager = 19,
        LicenseUser = 20,
        LicenseViewer = 21,
        PublicFolderEditer = 22,
        PublicFolderViewer = 23,
    }

    /// <summary>
    /// No member is 0, so default(RightType) has no name.
    /// </summary>
    public enum RightType
    {
        Admin = 1,
        Auditor = 2,
        Security = 3,
        Folder = 4,
        File = 5,
        Catalog = 6,
        DocumentManagement = 7,
        Service = 8,
        License = 9,
    }

    public enum ShareMode
    {
        None = 0,
        Public = 1,
        Company = 2,
        Password = 3,
        Private = 4,
    }

    public enum TempFileType
    {
        Unknown = 0,
        ViewFileScene = 1,
        ViewFileDrawing = 2,
        ViewDMScene = 3,
        ViewDMDrawing = 4,
    }

    public enum TreeNodeType
    {
        NonFolder = 0,
        Folder = 1,
        CatalogFolder = 2,
        TempFolder = 3,
        DMFolder = 4,
    }

    public enum UserActionEnum
    {
        Unknown = 0,
        Login = 1,
        Logout = 2,
        ManageUser = 3,
        ManageRole = 4,
        ManageOption = 5,
        AddFolder = 6,
        EditFolder = 7,
        DeleteFolder = 8,
        AddFile = 9,
        EditFile = 10,
        DownloadFile = 11,
        DeleteFile = 12,
        AddCatalogFolder = 13,
        EditCatalogFolder = 14,
        DeleteCatalogFolder = 15,
        AddCatalog = 16,
        EditCatalog = 17,
        DownloadCatalog = 18,
        DeleteCatalog = 19,
        AddDMFolder = 20,
        EditDMFolder = 21,
        DeleteDMFolder = 22,
        CheckIn = 23,
        CheckOut = 24,
        UndoCheckOut = 25,
        ViewDocument = 26,
        DeleteDocument = 27,
        UpdateDocument = 28,
        Release = 29,
        NewRelease = 30,
        EmptyRecycleBin = 31,
        RestoreRecycleBin = 32,
        MoveFileFolder = 33,
        MoveDocumentFolder = 34,
        MoveDocumentUnmanaged = 35,
        PurgeDocument = 36,
        InsertDocument = 37,
    }

    public enum UserActionLogLevel
    {
        Unknown = 0,
        Informational = 1,
        Important = 2,
        Critical = 3,
    }

    public enum UserActionType
    {
        Unknown = 0,
        Access = 1,
        Admin = 2,
        File = 3,
        Catalog = 4,
        Document = 5,
        Recycle = 6,
    }

    public enum UserSelectOption
    {
        None = 0,
        User = 1,      // include all users, no matter who they belong to
        CompanyUser = 2,      // include users within sender group user
        CollaborationUser = 3,      // include users out of the sender's group, this will exclude users within the same company
        AllUser = 4,        // super admin get all users
    }

    public enum UserType
    {
        Unknown = 0,
        SysAdmin = 1,
        SiteAdmin = 2,
        Admin = 3,
        CompanyUser = 4,
        Collaborator = 5,
        LicenseUser = 6,
    }

    public enum VaultType
    {
        Unknown = 0,
        FileSystem = 1,
        AWS = 2,
    }

    public enum ViewType
    {
        UnViewable = 0,
        FileViewable = 1,
        FileScene = 2,
        FileDrawing = 3,
        DMViewable = 4,
        DMScene = 5,
        DMDrawing = 6,
        TempViewable = 7,
        TempScene = 8,
        TempDrawing = 9,
    }
    #endregion
}

namespace VELVEVO.Common.Objects
{
    public enum CheckOutState
    {
        /// <summary>
        /// Without explicit numbers the states run from NotInVault 0 to NotInDoc 6 in order, so
        /// inserting a member shifts every later value.
        /// </summary>
        NotInVault,      // this file is not yet been checkIn
        NotCheckedOut,      // this file is been checked in, and not yet been checkOut
        CheckedOut,      // this file is checked out
        CheckedOutByOthers,  // this file is checked out by other users
        Release,    // this file revisions are released
        Obsolete,      // this file revisions has been obsoleted
        NotInDoc,      // the document is in no state to be checked out (released or obsolete)
        // Names the callers (031, 033) use for the states above.
        Unknown = NotInVault,
        /// <summary>
        /// Each alias takes the value of the member it names: ReadyToCheckOut and cosCheckedIn are
        /// both 1, CheckedOutByMe and cosCheckedInSameUser both 2, cosCheckedInDifferentUser 3 and
        /// cosNotInCCP 6, so cosCheckedIn == ReadyToCheckOut is true.
        /// </summary>
        ReadyToCheckOut = NotCheckedOut,
        CheckedOutByMe = CheckedOut,
        cosCheckedIn = NotCheckedOut,
        cosCheckedInSameUser = CheckedOut,
        cosCheckedInDifferentUser = CheckedOutByOthers,
        cosNotInCCP = NotInDoc,
    }

    public enum CustomerType
    {
        DalraRel = 1,
        Channel = 2,
        Partner = 3,
        Supported = 4,
        Customer = 5,
        Guest = 6,
        License = 7,
    }

    public enum DMState
    {
        Design,
        Release,
        Obsolete,
        // Names the callers (031, 033, 036) use for Design; a checked-out document is Design with
        // a lock user.
        InWork = Design,
        /// <summary>
        /// Design is 0 and every alias here equals it, so a switch cannot hold case labels for both
        /// Design and any of its aliases.
        /// </summary>
        Standard = Design,
        Inital = Design,
        Normal = Design,
        NORMAL = Design,
        ACTIVE = Design,
        CheckedOut = Design,
    }

    public enum ICDataType
    {
        /// <summary>
        /// Integer is 0 and the rest count up by position to Boolean at 5.
        /// </summary>
        Integer,
        Double, 
        String,
        DateTime,
        Date,
        Boolean,
    }
    
    public enum PartialStringOption
    {
        /// <summary>
        /// Any (0) is the default option.
        /// </summary>
        Any,
        Begin,
        End,
    }

    [Flags]
    public enum PasswordRules
    {
        None = 0,
        Digit = 1,
        UpperCase = 2,
        LowerCase = 4,
        /// <summary>
        /// The composite values: MixedCase 6 is UpperCase | LowerCase, Alphanumeric 7 adds Digit,
        /// and All 15 adds SpecialChar.
        /// </summary>
        MixedCase = 6,
        Alphanumeric = 7,
        SpecialChar = 8,
        All = 15,
        /// <summary>
        /// AnyTwo and AnyThree are bits outside All, so All | AnyTwo is 31; for example Digit |
        /// LowerCase gives 5.
        /// </summary>
        AnyTwo = 16,
        AnyThree = 32,
    }

    public enum ResultStatus
    {
        /// <summary>
        /// S_OK is 0, so an unset ResultStatus reads as success.
        /// </summary>
        S_OK = 0,
        E_FAIL = 1,
        E_PART_FAIL = 2,
        E_CANCEL = 3,
        E_NO_RESULT = 4,
        // Names the callers (031, 033, 035) use for the values above.
        GOOD = S_OK,
        S = S_OK,
        Success = S_OK,
        FAILURE = E_FAIL,
        Failure = E_FAIL,
        FAIL = E_FAIL,
        E = E_FAIL,
        ERROR = E_FAIL,
        Error = E_FAIL,
        /// <summary>
        /// Partial through Info all equal E_PART_FAIL (2), so status == Warning is also true for a
        /// partial failure; HttpUtil.GetProcessResult yields only S_OK or E_FAIL.
        /// </summary>
        Partial = E_PART_FAIL,
        TOLERATE = E_PART_FAIL,
        SUCCESS_EXCEPTION = E_PART_FAIL,
        Warning = E_PART_FAIL,
        Info = E_PART_FAIL,
        CANCEL = E_CANCEL,
        Unknown = E_NO_RESULT,
    }

    public enum TriSelect
    {
        False = 0,
        True = 1,
        Both = 2,
    }

    public enum TriState
    {
        /// <summary>
        /// Error is -1, so the default 0 reads as False rather than Error.
        /// </summary>
        Error = -1,
        False = 0,
        True = 1,
    }
}

namespace VELVEVO.Common.Web
{
    /// <summary>
    /// Holds fixed service addresses, protocol names, default ports (80 for http, 443 for https)
    /// and loopback addresses for IPv6 and IPv4.
    /// </summary>
    public static class WebConstants
    {
        public const string WEB_URL_SERVICE_WEAPI_CUSTMER_QUERY = @"https://services.vendor.example/WebAPI/CustomerQuery.aspx";
        public const string WEB_URL_SERVICE_WEAPI_CUSTMER_PRODUCTS_QUERY = @"https://services.vendor.example/WebAPI/CustomerProductQuery.aspx";

        // Website Protocols
        public const string WEB_URL_HTTP = "http";
        public const string WEB_URL_HTTPS = "https";

        public const int WEB_URL_PORT = 80;
        public const int WEB_URL_SECURE_PORT = 443;

        // LocalHost Presets
        public const string WEB_IP_IPV6_LOCAL = "::1";
        public const string WEB_IP_IPV4_LOCAL = "127.0.0.1";
    }
}
