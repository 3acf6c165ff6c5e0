/*
 * Holds process-wide session state in static members: the logged-in user, server URL, options, the
 * cached document list and vault information. Setting LoginUser wraps the user in an ICUserWrapper
 * that computes edit and view rights once at that moment. CanEdit and CanView therefore reflect
 * the rights present when the user was set, and the user must be set again to refresh them. Every
 * user-derived property returns false or 0 when no user is logged in. The constants name the
 * application data folder and the files kept in it, in current and older forms.
 */
using PELVILIN.Common.DF.Objects;
using PELVILIN.Common.DM.Objects;
using VELVEVO.Common.Utils;

namespace PELVILIN.Client.Common.Objects
{  
    public static class ICServerInfo
    {
        /// <summary>
        /// Null while no user is logged in; the rights checks test this first.
        /// </summary>
        private static ICUserWrapper m_userWrapper;

        public static DocUser LoginUser
        {
            get
            {
                if (m_userWrapper != null)
                    return m_userWrapper.InnerUser;
                return null;
            }
            // Assigning null logs the user out by discarding the wrapper.
            set
            {
                if (value != null)
                    m_userWrapper = new ICUserWrapper(value);
                else
                    m_userWrapper = null;
            }
        }

        public static string ServerURL { get; set; }
        public static ICOptions Options { get; set; }
        public static ICSimpleDocList DocumentList { get; set; }
        public static CFileVault VaultInfo { get; set; }

        /// <summary>
        /// A value of 0 stands for no logged-in user.
        /// </summary>
        public static long LoginUserId
        {
            get
            {
                if (LoginUser != null)
                    return LoginUser.UserId.ToLong();
                return 0;
            }
        }

        public static long CompanyId
        {
            get
            {
                if (LoginUser != null)
                    return LoginUser.GetCompanyId().ToLong();
                return 0;
            }
        }

        public static bool UseTimeZone
        {
            get { return LoginUser != null && LoginUser.UseTimeZone; }
        }

        public static bool AllowDirectVault
        {
            get { return LoginUser != null && LoginUser.AllowDirectVault; }
        }

        public static bool CanView
        {
            get { return m_userWrapper != null && m_userWrapper.CanView; }
        }

        public static bool CollaborationUser
        {
            //Collaboration allows user right to be more flexible within folder context.
            get { return LoginUser != null && LoginUser.Collaboration; }
        }

        public static bool CanEdit
        {
            get { return m_userWrapper != null && m_userWrapper.CanEdit; }
        }

        public const string APPDATA_FOLDER_NAME_OLD = "DALRARELCLOUD";
        public const string OPTION_FILE_NAME_OLD = "ICCOptions.dat";
        public const string APPDATA_FOLDER_NAME = "DALRARELSYNERGY";
        public const string OPTION_FILE_NAME = "SynergyOptions.dat";

        public const string DOC_LIST_FILE_NAME = "FileList.json";

        public const string WEB_HELP_URL = "https://help.example/";
    }
}
