/*
 * Shows message boxes titled with ICConstants.g_msgTitle; ShowQuestion returns true only when the
 * user picks Yes.
 */
using System.Windows.Forms;
using Uninstall.Objects;
using Uninstall.Properties;

namespace Uninstall.Utilities
{
    internal static class UIUtils
    {
        internal static void ShowMessage(string msg)
        {
            MessageBox.Show(msg, ICConstants.g_msgTitle);
        }

        internal static bool ShowQuestion(string msg)
        {
            if (MessageBox.Show(msg, ICConstants.g_msgTitle, MessageBoxButtons.YesNo) == DialogResult.Yes)
            {
                return true;
            }

            return false;
        }
    }
}
