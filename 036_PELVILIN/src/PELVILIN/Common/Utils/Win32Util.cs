/*
 * Declares user32 calls for window messages and window activation through P/Invoke, a formatting
 * overload for registering named messages, a helper that brings a window to the front, and a
 * helper that writes to the Windows event log. A registered message id can be posted with
 * PostMessage, including to HWND_BROADCAST.
 */
using System;
using System.Runtime.InteropServices;
using System.Diagnostics;
using System.Security.Principal;
using System.Security.AccessControl;

namespace PELVILIN.Common.Utils
{
    public class Win32Util
    {
        //The user-defined message.
        //Messages allow actions of different applications to be syncronized.
        public const int HWND_BROADCAST =   0xffff;

        /// <summary>
        /// Passed to ShowWindow, this shows and activates the window, restoring it if it is
        /// minimized or maximized.
        /// </summary>
        public const int SW_SHOWNORMAL =            1;

        //---------------------------------------------------------------------
        // 在文件之开始处找出下列常数的字串，可看到更多信息：
        //   BaseTsd.h
        // 可到达下列线上文件：
        //  http://msdn.microsoft.com/library/default.asp?url=/library/en-us/winprog/winprog/windows_data_types.asp
        //      Integer       _W64     Pointer precision. In C code, int becomes int_ptr,
        //                     long becomes long_ptr, and so on.
        //
        //   Int_Ptr转換,具体参照https://docs.microsoft.com/en-us/cpp/cpp/int-ptr-uptr
        //---------------------------------------------------------------------
        [System.Runtime.InteropServices.DllImport("user32", EntryPoint = "RegisterWindowMessage")]
        public static extern int RegisterWindowMessage(string message);
        
        /// <summary>
        /// PostMessage queues the message and returns without waiting for it to be handled.
        /// </summary>
        [System.Runtime.InteropServices.DllImport("user32", EntryPoint = "PostMessage")]
        public static extern bool PostMessage(IntPtr hwnd, int msg, IntPtr wparam, IntPtr lparam);
        
        [DllImport("user32.dll")]
        public static extern bool ShowWindow(IntPtr hWnd, Int32 nCmdShow);

        [DllImport("user32.dll")]
        public static extern bool SetForegroundWindow(IntPtr hWnd);

        //---------------------------------------------------------------------
        public static int RegisterWindowMessage(string format, params object[] args)
        {
            // A call with one string and no further arguments binds to the extern overload, not
            // this one, so no formatting is applied then. The same formatted name gives the same
            // message id in every process.
            string message = String.Format(format, args);
            return Win32Util.RegisterWindowMessage(message);
        }

        //---------------------------------------------------------------------
        public static void ShowToFront(IntPtr window)
        {
            // The window is shown first so it is not still minimized when SetForegroundWindow
            // runs; both return values are ignored, and Windows may refuse the foreground change.
            ShowWindow(window, SW_SHOWNORMAL);
            SetForegroundWindow(window);
        }
        //---------------------------------------------------------------------
        // Configuration Variables
        //----------
        private const string EVENT_LOG_DEFAULT = "Application";

        //---------------------------------------------------------------------
        public static void WriteAppEventLog(string sEvent, string sSource = null, bool bError = true)
        {
            // Any failure, such as creating an event source without administrative rights, is
            // swallowed by the empty catch, so nothing is logged and no error reaches the caller.
            try
            {
                string sLogType = Win32Util.EVENT_LOG_DEFAULT;
                if (String.IsNullOrEmpty(sSource)) sSource = Win32Util.EVENT_LOG_DEFAULT;
                // The default Application serves as both the source name and the log name.
                if (!EventLog.SourceExists(sSource)) EventLog.CreateEventSource(sSource, sLogType);

                EventLogEntryType type = EventLogEntryType.Warning;
                if (bError) type = EventLogEntryType.Error;

                // Every entry gets event id 8888, and bError false writes a Warning instead of an
                // Error.
                EventLog.WriteEntry(sSource, sEvent, type, 8888);
            }
            catch { }
        }
    }
}
