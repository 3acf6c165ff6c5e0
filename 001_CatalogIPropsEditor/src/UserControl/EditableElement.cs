/*
 * Base list item for editable catalog elements; it takes its label from the JSON element it is
 * built from.
 */
using System.Text;
using System.Text.Json;
using System.Text.Json.Nodes;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;

namespace CatalogIPropsEditor.UserControl
{
    internal class EditableElement: ListViewItem
    {

        public EditableElement(JsonElement jsonElement) {
            // entry_name takes precedence over name; when both are missing, Content stays unset.
            if (jsonElement.TryGetProperty("entry_name", out JsonElement propertyName))
            {
                this.Content = propertyName.GetString();
            }
            else if(jsonElement.TryGetProperty("name", out JsonElement name))
            {
                this.Content = name.GetString();
            }
        }

        protected override void OnMouseLeftButtonDown(MouseButtonEventArgs e)
        {
            base.OnMouseLeftButtonDown(e);
        }

        protected override void OnMouseWheel(MouseWheelEventArgs e)
        {
            // Let the event bubble up to the ListView
            base.OnMouseWheel(e);

            // Reset after the base call so the wheel event keeps bubbling to the enclosing scroll
            // containers even if the base marked it handled.
            e.Handled = false; // allow scrolling the entire window
        }
    }
}
