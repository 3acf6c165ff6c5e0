// Stand-in for the VB6 compatibility library (Microsoft.VisualBasic.Compatibility.VB6), which is not
// available here: the helpers the parts call (ShowForm, FontChange*), written from their callers.
using System.Drawing;
using System.Windows.Forms;

namespace Microsoft.VisualBasic.Compatibility.VB6
{
    /// <summary>How VB6.ShowForm shows a form: 0 modeless, 1 modal, as VB6's Show method.</summary>
    public enum FormShowConstants
    {
        Modeless = 0,
        Modal = 1
    }

    // A VB standard module, so that VB callers reach its members as VB6.ShowForm and so on.
    [Microsoft.VisualBasic.CompilerServices.StandardModule]
    public static class Support
    {
        /// <summary>VB6 Form.Show: modal shows the form as a dialog owned by OwnerForm and returns when it
        /// closes; modeless shows it owned by OwnerForm and returns at once.</summary>
        public static void ShowForm(Form Form, FormShowConstants Modal = FormShowConstants.Modeless, Form OwnerForm = null)
        {
            if (Modal == FormShowConstants.Modal)
            {
                Form.ShowDialog(OwnerForm);
                // Mono leaves the owner disabled when a modal form ends by being hidden; Windows does not.
                if (OwnerForm != null) OwnerForm.Enabled = true;
            }
            else
                Form.Show(OwnerForm);
        }

        /// <summary>A copy of CurrentFont in Size points.</summary>
        public static Font FontChangeSize(Font CurrentFont, decimal Size)
        {
            return new Font(CurrentFont.FontFamily, (float)Size, CurrentFont.Style, GraphicsUnit.Point, CurrentFont.GdiCharSet, CurrentFont.GdiVerticalFont);
        }

        /// <summary>A copy of CurrentFont with bold set or cleared.</summary>
        public static Font FontChangeBold(Font CurrentFont, bool Bold)
        {
            return ChangeStyle(CurrentFont, FontStyle.Bold, Bold);
        }

        /// <summary>A copy of CurrentFont with italic set or cleared.</summary>
        public static Font FontChangeItalic(Font CurrentFont, bool Italic)
        {
            return ChangeStyle(CurrentFont, FontStyle.Italic, Italic);
        }

        private static Font ChangeStyle(Font font, FontStyle style, bool on)
        {
            var newStyle = on ? font.Style | style : font.Style & ~style;
            return new Font(font, newStyle);
        }
    }
}
