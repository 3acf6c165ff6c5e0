/*
 * Represents one parameter as a list item. The constructor reads name, description, type and a
 * value whose JSON kind decides whether it is edited as text or as a number. Clicking the item
 * fills the main window's properties panel with a title, a description box and a default-value
 * box, and their change handlers write back into the fields. getJson serializes those fields in
 * the same shape.
 */
using System;
using System.Text;
using System.Text.Json;
using System.Text.Json.Nodes;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;

namespace CatalogIPropsEditor.UserControl
{
    internal class ParameterElement: EditableElement
    {
        public string description;
        public string name;
        public string? defaultValueString;
        public double defaultValueNumber;
        public bool ai_accessable;
        /// <summary>
        /// Raw type string from JSON, written back unchanged; it does not choose the editor.
        /// </summary>
        public string paramtype;
        /// <summary>
        /// Derived from the JSON kind of value, not from paramtype.
        /// </summary>
        public ParameterType parameterType;

        public ParameterElement(JsonElement propertyName): base(propertyName)
        { 
            description = propertyName.GetProperty("description").GetString();
            name = propertyName.GetProperty("name").GetString();
            paramtype = propertyName.GetProperty("type").GetString();

            // Any non-string value is read with GetDouble, so it must be a JSON number or the
            // constructor throws; for example, 3 becomes NUMBER with 3.0, while "3" becomes
            // STRING.
            if (propertyName.GetProperty("value").ValueKind == JsonValueKind.String)
            {
                defaultValueString = propertyName.GetProperty("value").GetString();
                parameterType = ParameterType.STRING;

            }
            else
            {
                defaultValueNumber = propertyName.GetProperty("value").GetDouble();
                parameterType = ParameterType.NUMBER;
            }

        }

        public enum ParameterType
        {
            STRING,
            NUMBER
        }

        protected override void OnMouseLeftButtonDown(MouseButtonEventArgs e)
        {

            base.OnMouseLeftButtonDown(e);

            MainWindow mainWindow = (MainWindow)Application.Current.MainWindow;
            var panel = mainWindow.PropPanel;
            // Clears the panel first so it shows only this parameter's controls.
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
                TextWrapping = TextWrapping.WrapWithOverflow
            };
            var descriptionLabel = new TextBlock() { Text = "Description:" };
            panel.Children.Add(descriptionLabel);
            panel.Children.Add(descriptionBox);

            descriptionBox.TextChanged += (s, ev) =>
            {
                this.description = descriptionBox.Text;
                
            };


            // NUMBER gets a NumberOnlyTextBox; STRING gets a plain TextBox.
            if (this.parameterType == ParameterType.NUMBER)
            {
                var defaultValueBox = new NumberOnlyTextBox()
                {
                    Text = defaultValueNumber.ToString()
                };
                var defaultValueLabel = new TextBlock() { Text = "Default Value:"};

                panel.Children.Add(defaultValueLabel);
                panel.Children.Add(defaultValueBox);
                defaultValueBox.TextChanged += (s, ev) =>
                {
                    // Only parseable text is stored; partial input such as - or 1.2.3 fails
                    // TryParse and leaves the last valid number in place.
                    if(double.TryParse(defaultValueBox.Text, out double val))
                    {
                        this.defaultValueNumber = val;
                    }
                };
            }
            else
            {
                var defaultValueBox = new TextBox()
                {
                    Text = defaultValueString ?? ""
                };
                var defaultValueLabel = new TextBlock() { Text = "Default Value:" };


                panel.Children.Add(defaultValueLabel);
                panel.Children.Add(defaultValueBox);

                defaultValueBox.TextChanged += (s, ev) =>
                {
                    {
                        this.defaultValueString = defaultValueBox.Text;
                    }
                };
            }
        }

        public JsonObject getJson()
        {
            JsonObject entry_json = new JsonObject();
            entry_json["name"] = this.name;
            entry_json["description"] = this.description;
            entry_json["type"] = this.paramtype;

            // The parameterType chosen at load decides the JSON kind of value, so a string
            // parameter stays a string even if its text looks numeric.
            if (this.parameterType == ParameterType.STRING)
            {
                entry_json["value"] = this.defaultValueString;
            }
            else
            {
                entry_json["value"] = this.defaultValueNumber;
            }

            return entry_json;
        }
    }
}
