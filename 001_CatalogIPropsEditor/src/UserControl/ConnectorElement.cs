/*
 * Represents one connector as a list item. It reads its fields from a JSON element, shows an
 * editable description in the main window's properties panel when clicked, and writes itself back
 * through getJson. Only the description can change; position and transform_matrix are kept as raw
 * JSON and copied through.
 */
using System.Text;
using System.Text.Json;
using System.Text.Json.Nodes;
using System.Windows;
using System.Windows.Automation.Peers;
using System.Windows.Controls;
using System.Windows.Input;

namespace CatalogIPropsEditor.UserControl
{
    internal class ConnectorElement: EditableElement
    {
        public string name;
        public int index;
        public int id;
        public string description;
        public int type;

        /// <summary>
        /// Kept as JsonElement and reparsed in getJson so nested content round-trips untouched.
        /// </summary>
        public JsonElement position;
        public JsonElement transform_matrix;
        public ConnectorElement(JsonElement jsonElement): base(jsonElement)
        {
            index = jsonElement.GetProperty("index").GetInt32();
            id = jsonElement.GetProperty("id").GetInt32();
            description = jsonElement.GetProperty("description").GetString();
            type = jsonElement.GetProperty("type").GetInt32();

            position = jsonElement.GetProperty("position");
            // just stays the same
            transform_matrix = jsonElement.GetProperty("transform_matrix");
            // Content was set by the base constructor from entry_name, or from name if that is
            // absent.
            name = this.Content.ToString();
        }

        protected override void OnMouseLeftButtonDown(MouseButtonEventArgs e)
        {
            base.OnMouseLeftButtonDown(e);

            MainWindow mainWindow = (MainWindow)Application.Current.MainWindow;
            var panel = mainWindow.PropPanel;
            // Removes whatever the previously clicked element showed before this one's controls
            // are added.
            mainWindow.clearProperties();

            var Titlebox = new TextBlock()
            {
                Text = this.name,
                FontSize = 24,
            };

            panel.Children.Add(Titlebox);

            var descriptionBox = new TextBox()
            {
                Text = description,
                AcceptsReturn = true,
                Height = 100,
                TextWrapping = TextWrapping.Wrap
            };
            var descriptionLabel = new TextBlock() { Text = "Description:" };
            panel.Children.Add(descriptionLabel);
            panel.Children.Add(descriptionBox);

            // Each edit goes straight to the field, so getJson sees the latest text without a
            // separate commit step.
            descriptionBox.TextChanged += (s, ev) =>
            {
                this.description = descriptionBox.Text;
            };

        }

        public JsonObject getJson()
        {
            JsonObject entry_json = new JsonObject();
            // Always written under name, even when the label was read from entry_name.
            entry_json["name"] = this.name;
            entry_json["index"] = this.index;
            entry_json["id"] = this.id;
            entry_json["description"] = this.description;
            entry_json["type"] = this.type;
            entry_json["position"] = JsonNode.Parse(this.position.GetRawText());
            entry_json["transform_matrix"] = JsonNode.Parse(this.transform_matrix.GetRawText());

            return entry_json;
        }
    }
}
