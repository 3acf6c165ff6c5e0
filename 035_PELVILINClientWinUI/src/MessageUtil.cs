/*
 * Wraps MessageBox.Show so that each message first passes through StringUtil.FixStringWithNewLine
 * and uses a shared default title unless one is given. The title starts from the IDS_UI_MSG_TITLE
 * resource and can be replaced for the whole application through MessageTitle.
 * UseFileInWorkingFolder adds a yes/no prompt for when a file cannot be moved into a working
 * folder.
 */
using System;
using System.Windows.Forms;
using VELVEVO.Common.Utils;
using PELVILIN.Client.Common.Utils;

namespace PELVILIN.Client.WinUI
{
    public static class MessageUtil
    {
        /// <summary>
        /// Static, so a value set through MessageTitle applies to every later call in the process.
        /// </summary>
        private static string m_msgTitle = Properties.Resources.IDS_UI_MSG_TITLE;
        public static string MessageTitle
        {
            set { m_msgTitle = value; }
        }

        public static DialogResult ShowMessage(string msg, string title)
        {
            msg = StringUtil.FixStringWithNewLine(msg);
            return MessageBox.Show(msg, title);
        }

        public static DialogResult ShowMessage(string msg)
        {
            return ShowMessage(msg, m_msgTitle);
        }

        /// <summary>
        /// With no parameters, msg skips String.Format, so braces in it are shown as written
        /// instead of throwing FormatException. Example: ("{0} saved", "a.txt") shows "a.txt
        /// saved".
        /// </summary>
        public static DialogResult ShowFormatedMessage(String msg, params object[] parameters)
        {
            if (parameters.Length > 0)
            {
                return ShowMessage(String.Format(msg, parameters));
            }
            else
            {
                return ShowMessage(msg, m_msgTitle);
            }
        }

        public static DialogResult ShowMessage(string msg, string title, MessageBoxButtons buttons)
        {
            msg = StringUtil.FixStringWithNewLine(msg);
            return MessageBox.Show(msg, title, buttons);
        }

        public static DialogResult ShowMessage(string msg, MessageBoxButtons buttons)
        {
            return ShowMessage(msg, m_msgTitle, buttons);
        }

        /// <summary>
        /// True only when the user answers Yes.
        /// </summary>
        public static bool AskConfirmation(string msg)
        {
            return (ShowMessage(msg, MessageBoxButtons.YesNo) == DialogResult.Yes);
        }

        /// <summary>
        /// When DocumentUtil.CanMoveToWorkingFolder refuses, asks the user, naming the file; on
        /// Yes, filePath is rewritten to that name inside folderPath and true is returned, on No
        /// filePath is left unchanged and false is returned. When the move is allowed, returns true
        /// without touching filePath.
        /// </summary>
        public static bool UseFileInWorkingFolder(string folderPath, ref string filePath)
        {
            if (!DocumentUtil.CanMoveToWorkingFolder(filePath, folderPath))
            {
                string name = FileUtil.GetFileName(filePath, false);
                if (AskConfirmation(String.Format(Properties.Resources.IDS_MSG_DOC_NAME_EXISTS_WORKING_FOLDER, name)))
                {
                    filePath = DocumentUtil.GetFilePath(folderPath, name);
                    return true;
                }

                return false;
            }

            return true;
        }
    }
}
