// Stand-in for the host's open-dialog query (IPROGetICOpenDialogs), which is not available here. The host
// stand-in shows its dialogs as WinForms windows in its own process, so the query looks at the open forms of
// this process: a dialog is open while a form is shown modally.
using System.Diagnostics;
using System.Linq;
using System.Windows.Forms;

namespace IPROGetICOpenDialogs
{
    public class GetICOpenWindows
    {
        /// <summary>
        /// True when process ProcessID shows no dialog. Only this process's windows are visible here, so
        /// for any other process no open dialog is found.
        /// </summary>
        public bool AreAllDialogsClosed(int ProcessID)
        {
            if (ProcessID != Process.GetCurrentProcess().Id)
                return true;
            return !Application.OpenForms.Cast<Form>().Any(form => form.Visible && form.Modal);
        }
    }
}
