using System;
using System.Configuration;
using System.Windows.Forms;
using PelraRio.RenroDor;

namespace PelraRioExample
{
    /// <summary>
    /// Opens 037's two dialogs one after the other, in the unit given as the first argument
    /// (mm when none), and prints what each returns: the new sheet's size and quantity, then the
    /// project settings as stored (spacings in millimetres).
    /// </summary>
    static class Program
    {
        [STAThread]
        static void Main(string[] args)
        {
            string unit = args.Length > 0 ? args[0] : "mm";
            Application.EnableVisualStyles();

            using (var sheet = new NewSheetForm { UnitsToUse = unit })
            {
                DialogResult result = sheet.ShowDialog();
                Console.WriteLine("New Sheet: " + result);
                if (result == DialogResult.OK)
                {
                    Console.WriteLine("  width " + sheet.SheetWidth + " " + unit + ", height " + sheet.SheetHeight + " " + unit
                        + ", quantity " + (sheet.FreeUse ? "unlimited" : sheet.Quantity.ToString()));
                }
            }

            // The settings form refuses a unit it cannot convert by throwing in its Load, which leaves the
            // dialog disposed under Mono: ask its own conversion first and print the refusal instead.
            try { ProjectSettingsForm.Convert(0, "mm", unit); }
            catch (ArgumentException ex)
            {
                Console.WriteLine("Project Settings: " + ex.Message);
                return;
            }

            using (var settings = new ProjectSettingsForm { UnitsToUse = unit })
            {
                DialogResult result = settings.ShowDialog();
                Console.WriteLine("Project Settings: " + result);
                if (result == DialogResult.OK)
                {
                    // The settings class is internal to 037; the form binds its Default instance.
                    var stored = (ApplicationSettingsBase)typeof(ProjectSettingsForm).Assembly
                        .GetType("PelraRio.RenroDor.Properties.Settings").GetProperty("Default").GetValue(null);
                    Console.WriteLine("  nesting in holes " + stored["AllowNestingInHoles"] + ", part spacing " + stored["PartSpacing"]
                        + " mm, sheet spacing " + stored["SheetSpacing"] + " mm, algorithm time " + stored["NestingAlgorithmTime"] + " sec");
                }
            }
        }
    }
}
