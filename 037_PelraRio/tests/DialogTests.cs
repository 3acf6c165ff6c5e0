using System;
using System.Windows.Forms;
using PelraRio.RenroDor;
using Xunit;

// The two dialogs of 037, filled and confirmed as a person would: a WinForms timer started before
// ShowDialog sets the fields and presses the button inside the modal loop.
public class DialogTests
{
    static T Find<T>(Form form, string name) where T : Control
    {
        return (T)form.Controls.Find(name, true)[0];
    }

    static DialogResult Show(Form form, Action fill)
    {
        var timer = new Timer { Interval = 200 };
        timer.Tick += (s, e) => { timer.Stop(); fill(); };
        timer.Start();
        return form.ShowDialog();
    }

    // The project settings (internal to 037) as the form binds them.
    static System.Configuration.ApplicationSettingsBase Settings()
    {
        var type = typeof(ProjectSettingsForm).Assembly.GetType("PelraRio.RenroDor.Properties.Settings");
        return (System.Configuration.ApplicationSettingsBase)type.GetProperty("Default").GetValue(null);
    }

    [Fact]
    public void ProjectSettingsShowSpacingsInTheUnitAndStoreThemInMillimetres()
    {
        var settings = Settings();
        settings["PartSpacing"] = 25.4;
        settings["SheetSpacing"] = 127.0;
        decimal shownPart = 0, shownSheet = 0;
        using (var form = new ProjectSettingsForm { UnitsToUse = "in" })
        {
            var result = Show(form, () =>
            {
                shownPart = Find<NumericUpDown>(form, "partSpacingInput").Value;
                shownSheet = Find<NumericUpDown>(form, "sheetSpacingInput").Value;
                Find<NumericUpDown>(form, "partSpacingInput").Value = 2;
                Find<Button>(form, "btnOK").PerformClick();
            });
            Assert.Equal(DialogResult.OK, result);
        }
        Assert.Equal(1.0, (double)shownPart, 6);
        Assert.Equal(5.0, (double)shownSheet, 6);
        Assert.Equal(50.8, (double)settings["PartSpacing"], 6);
        Assert.Equal(127.0, (double)settings["SheetSpacing"], 6);

        // Cancel keeps the stored millimetres, though the dialog showed them in inches.
        using (var form = new ProjectSettingsForm { UnitsToUse = "in" })
        {
            Show(form, () => Find<Button>(form, "cancelBtn").PerformClick());
        }
        Assert.Equal(50.8, (double)settings["PartSpacing"], 6);
    }

    [Fact]
    public void NewSheetGivesTheSizeEnteredAndUnlimitedDisablesTheQuantity()
    {
        bool quantityEnabled = true;
        using (var form = new NewSheetForm())
        {
            var result = Show(form, () =>
            {
                Find<NumericUpDown>(form, "widthInput").Value = 1500;
                Find<NumericUpDown>(form, "heightInput").Value = 3000;
                Find<CheckBox>(form, "freeUseChk").Checked = true;
                quantityEnabled = Find<NumericUpDown>(form, "quantityInput").Enabled;
                Find<Button>(form, "createBtn").PerformClick();
            });
            Assert.Equal(DialogResult.OK, result);
            Assert.Equal(1500, form.SheetWidth);
            Assert.Equal(3000, form.SheetHeight);
            Assert.True(form.FreeUse);
        }
        Assert.False(quantityEnabled);
    }
}
