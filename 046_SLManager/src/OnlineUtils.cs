/*
 * Wraps a native online-license library and a web request helper, plus small formatting and
 * process helpers. The license file is read into and saved from a raw byte buffer through P/Invoke
 * calls, and native return codes are turned into error messages. Registration, updates and
 * per-license operations are passed on to HttpRequestUtils, and each wrapper returns null without
 * calling it when the request is null. The date helpers treat DateTime.MinValue and MaxValue as no
 * date and print an empty string for them.
 */
using System;
using System.Runtime.InteropServices;
using System.Diagnostics;
using System.IO;
using PELVILIN.Core.Objects;
using VELVEVO.Common.Web;

namespace SLManager
{
    internal static class OnlineUtils
    {
        [DllImport("GraphICOnline.dll")]
        private static extern int OnReadOnlineLicenseFile(byte[] auth);
        [DllImport("GraphICOnline.dll")]
        private static extern int OnCreateOnlineLicenseFile(byte[] auth);
        [DllImport("GraphICOnline.dll")]
        private static extern int OnSaveOnlineLicenseFile(byte[] auth);
        [DllImport("GraphICOnline.dll", CharSet = CharSet.Ansi)]
        private static extern int OnSetOnlineLog(int iLog, string szLogName);


        /// <summary>
        /// The native call fills a fixed 9020-byte buffer; return codes 0 and 14 both count as
        /// success and hand back the buffer, while any other code gives null and a message in
        /// error.
        /// </summary>
        internal static byte[] ReadOnlineLicenseFile(out string error)
        {
            error = string.Empty;
            byte[] auth = new byte[9020];
            int nRet = OnReadOnlineLicenseFile(auth);
            if (nRet == 0 || nRet == 14)
            {
                return auth;
            }
            else
            {
                error = SydatoSafeUtils.GetErrorMessage(nRet, string.Empty);
                return null;
            }
        }

        /// <summary>
        /// Only return code 0 counts as success, and the message for any other code comes back
        /// through error.
        /// </summary>
        internal static bool SaveOnlineLicenseFile(byte[] file, out string error)
        {
            error = string.Empty;
            int nRet = OnSaveOnlineLicenseFile(file);
            if (nRet == 0)
            {
                return true;
            }
            else
            {
                error = SydatoSafeUtils.GetErrorMessage(nRet, string.Empty);
                return false;
            }
        }

        internal static void SetOnlineLogOptions(bool bLog, string szLogName)
        {
            // The native side takes the flag as an int, so true is passed as 1 and false as 0.
            OnSetOnlineLog((bLog ? 1 : 0), szLogName);
        }

        internal static APIResult RegisterLicenses(LicenseRequest request)
        {
            if (request != null)
            {
                return HttpRequestUtils.Register(request);
            }
            return null;
        }

        internal static APIResult UpdateLicenses(LicenseRequest request)
        {
            if (request != null)
            {
                return HttpRequestUtils.UpdateLicenseInfos(request);
            }
            return null;
        }

        /// <summary>
        /// Sends the request to the web call that matches its operation type; a null request or a
        /// type outside the four handled cases returns null without sending anything.
        /// </summary>
        internal static APIResult LicenseOperation(LicenseRequest request)
        {
            if (request != null)
            {
                switch (request.OperationType)
                {
                    case LicenseOperationType.CheckInLicense:
                        {
                            return HttpRequestUtils.CheckInLicense(request);
                        }
                    case LicenseOperationType.CheckOutLicense:
                        {
                            return HttpRequestUtils.CheckOutLicense(request);
                        }
                    case LicenseOperationType.CheckLicense:
                        {
                            return HttpRequestUtils.CheckLicense(request);
                        }
                    case LicenseOperationType.ReleaseLicense:
                        {
                            return HttpRequestUtils.ReleaseLicense(request);
                        }
                }
            }
            return null;
        }

        internal static string FormatBoolean(bool value)
        {
            return value ? "Yes" : "No";
        }

        internal static string FormatDate(DateTime date)
        {
            if (IsValidDate(date))
            {
                return string.Format("{0:yyyy-MM-dd}", date);
            }
            return string.Empty;
        }

        internal static string FormatLongDate(DateTime date)
        {
            if (IsValidDate(date))
            {
                return string.Format("{0:yyyy-MM-dd HH:mm:ss}", date);
            }
            return string.Empty;
        }

        /// <summary>
        /// Both bounds are exclusive, so MinValue, which UpdateFromServer stores when there are no
        /// operation days, formats as empty.
        /// </summary>
        internal static bool IsValidDate(DateTime date)
        {
            return ((date > DateTime.MinValue) && (date < DateTime.MaxValue));
        }

        internal static bool IsApplicationRunning(string appName)
        {
            return (GetRunningProcessCount(appName) > 0);                
        }

        /// <summary>
        /// The process lookup needs a bare name, so the directory and extension are stripped first,
        /// turning "Tool.exe" into "Tool"; every running process with that name is counted.
        /// </summary>
        internal static int GetRunningProcessCount(string appName)
        {
            return Process.GetProcessesByName(Path.GetFileNameWithoutExtension(appName)).Length;
        }               
    }
}
