/*
 * Text box that blocks typed characters other than digits, '.' and '-'.
 */
using System.Linq;
using System.Windows.Controls;
using System.Windows.Input;

namespace CatalogIPropsEditor.UserControl
{
    internal class NumberOnlyTextBox: TextBox
    {
        protected override void OnPreviewTextInput(TextCompositionEventArgs e)
        {
            base.OnPreviewTextInput(e);

            string input = e.Text;

            // Each character is checked on its own, not its position, so 1-2. still gets through;
            // TextChanged handlers parse the result.
            if (input.Any(ch => !char.IsDigit(ch) && ch != '.' && ch != '-')) 
            {
                e.Handled = true; // reject non-digit input
            }
        }
    }
}
