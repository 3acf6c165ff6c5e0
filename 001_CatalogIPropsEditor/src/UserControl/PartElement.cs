/*
 * Holds one catalog part entry read from JSON as an editable list element. The constructor copies
 * its description, entry name, part name and optional expression into fields. A left click fills
 * the main window's property panel with a description editor that writes into the DataContext
 * element. getJson turns those fields back into a JSON object.
 */
using System.Text.Json;
using System.Text.Json.Nodes;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Media.Animation;

namespace CatalogIPropsEditor.UserControl
{
    internal class PartElement : EditableElement
    {
        public string description;
        public string name;
        public string part_name;
        public string expression;

        private string uiname;
        public string UIName
        {
            get { return uiname; }
            set { uiname = value; }
        }

        /// <summary>
        /// GetProperty throws if description, entry_name or part_name is missing; only expression
        /// may be absent, and then it stays null. A non-null name sets both the shown Content and
        /// UIName (the description row passes "description"), while entry_name is still kept in
        /// this.name.
        /// </summary>
        public PartElement(JsonElement jsonElement, string name = null) : base(jsonElement)
        {
            DataContext = this;
            description = jsonElement.GetProperty("description").GetString();
            this.name = jsonElement.GetProperty("entry_name").GetString();
            part_name = jsonElement.GetProperty("part_name").GetString();
            expression = jsonElement.TryGetProperty("expression", out JsonElement expressionElement) ? expressionElement.GetString() : null;
            if (name != null)
            {
                uiname = name;
                Content = name;
            }
            else
            {
                uiname = this.name;
            }
        }
        protected override void OnMouseLeftButtonDown(MouseButtonEventArgs e)
        {
            base.OnMouseLeftButtonDown(e);

            MainWindow mainWindow = (MainWindow)System.Windows.Application.Current.MainWindow;
            StackPanel panel = mainWindow.PropPanel;

            mainWindow.clearProperties();
            // DataContext is this element, or for a row's header its description row, the one that is saved.
            PartElement data = (PartElement)DataContext;

            // The title uses this element's own entry name, while the text box below edits data,
            // which can be a different element.
            panel.Children.Add(new TextBlock() { Text = name, FontSize = 24 });


            //Description
            TextBox descriptionBox = new TextBox()
            {
                Text = data.description,
                AcceptsReturn = true,
                Height = 100,
                TextWrapping = TextWrapping.Wrap
            };
            panel.Children.Add(new TextBlock() { Text = "Description:" });
            panel.Children.Add(descriptionBox);
            descriptionBox.TextChanged += (s, ev) =>
            {
                data.description = descriptionBox.Text;
            };
        }

        public JsonObject getJson()
        {
            var obj = new JsonObject();
            obj["entry_name"] = name;
            obj["description"] = description;
            obj["part_name"] = part_name;
            // Leaving out the key when null keeps entries with no expression from gaining one on
            // save.
            if (expression != null)
            {
                obj["expression"] = expression;
            }
            return obj;
        }

        /// <summary>
        /// Exposes the protected OnMouseDoubleClick so other code can run this element's
        /// double-click handling.
        /// </summary>
        public void triggerDoubleClick(MouseButtonEventArgs e)
        {
            this.OnMouseDoubleClick(e);
        }


    }
}
