/*
 * Runs the editor window. At startup it loads an .iprops JSON file, or merges a base file with a
 * newer one through JsonMerger, and adds one PartEntry to PartsPanel per entry. Editable elements
 * fill PropertiesPanel through PropPanel after calling clearProperties. Saving walks PartsPanel,
 * asks each PartEntry for its JSON, and writes catalog_name, entry_count and entries to filepath,
 * asking for a path first when none is set.
 */
using System;
using System.Data;
using System.IO;
using System.Text;
using System.Text.Json;
using System.Text.Json.Nodes;
using System.Windows;
using System.Windows.Controls;
using CatalogIPropsEditor.UserControl;
using Microsoft.Win32;
using CatalogIPropsEditor.utils;

namespace CatalogIPropsEditor
{
    /// <summary>
    /// Interaction logic for MainWindow.xaml
    /// </summary>
    public partial class MainWindow : Window
    {
        /// <summary>
        /// Entry count captured at load time; BuildJson writes this value back as entry_count.
        /// </summary>
        private int entrycount;
        private string catalog_name = "";
        /// <summary>
        /// Target of Save; null until a file is loaded or a save path is chosen.
        /// </summary>
        private string?  filepath;

        /// <summary>
        /// Exposes the properties panel so element click handlers can fill it.
        /// </summary>
        public StackPanel PropPanel { get => this.PropertiesPanel; }
        public MainWindow()
        {
            try
            {
                InitializeComponent();
                headerbar.Visibility = Visibility.Collapsed;

                App app = (App)Application.Current;

                // Both paths are set only in the --local_changes form, so the merge path takes
                // priority over a plain load.
                if (!string.IsNullOrWhiteSpace(app.currentFilePath) && !string.IsNullOrWhiteSpace(app.newFilePath))
                {
                    load_iprops_with_new(app.currentFilePath, app.newFilePath);
                }
                else if (!string.IsNullOrWhiteSpace(app.currentFilePath))
                {
                    load_iprops(app.currentFilePath);
                }
            }
            catch (Exception ex)
            {
                // Handle exceptions that occur during application startup
                MessageBox.Show($"An error occurred while starting the application:\n\n{ex.Message}" +
                                $"{(ex.InnerException != null ? $"\n\nDetails:\n{ex.InnerException.Message}" : "")}",
                                "Application Error", MessageBoxButton.OK, MessageBoxImage.Error);

                // Rethrown after the message so startup still fails instead of showing a
                // half-built window.
                throw;
            }

        }

        /// <summary>
        /// Appends one PartEntry per array item, passing its index, and does not clear PartsPanel
        /// first; the root must have catalog_name and entries or GetProperty throws.
        /// </summary>
        public void LoadJson(string jsonString)
        {
            JsonDocument document = JsonDocument.Parse(jsonString);

            JsonElement root = document.RootElement;

            JsonElement entriesArray = root.GetProperty("entries");
            this.catalog_name = root.GetProperty("catalog_name").GetString()!;
            int lenght = entriesArray.GetArrayLength();
            entrycount = lenght;

            for (int i = 0; i < lenght; ++i)
            {
                PartEntry entry = new(entriesArray[i], i);
                this.PartsPanel.Children.Add(entry);
            }

        }

        /// <summary>
        /// Save will target the base file, so the merged content overwrites it. When JsonMerger
        /// returns null because either file lacks an entries array, the base text is loaded
        /// unchanged.
        /// </summary>
        public void load_iprops_with_new(string baseFilePath, string newFilePath)
        {
            filepath = baseFilePath;
            var base_jsonString = File.ReadAllText(baseFilePath);
            var diff_jsonString = File.ReadAllText(newFilePath);

            var baseJson = JsonDocument.Parse(base_jsonString).RootElement;
            var newJson = JsonDocument.Parse(diff_jsonString).RootElement;
            var result = JsonMerger.Merge(baseJson, newJson);
            if (result != null) {
                LoadJson(result.Value.GetRawText());
                return;
            }
            LoadJson(base_jsonString);
        }

        private void Open_Click(object sender, RoutedEventArgs e)
        {
            // Cleared first because LoadJson appends to the panels rather than replacing their
            // contents.
            clearParts();
            clearProperties();

            Microsoft.Win32.OpenFileDialog dlg = new Microsoft.Win32.OpenFileDialog();
            dlg.DefaultExt = ".iprops"; // Default file extension
            dlg.Filter = "iProps Files (*.iprops)|*.iprops|All Files (*.*)|*.*"; // Filter files by extension 
           
            if (dlg.ShowDialog() == true)
            {
                string filename = dlg.FileName;
                load_iprops(filename);
            }
        }



        public void load_iprops(string filename)
        {
            // filepath is set only after LoadJson returns, so a read or parse error keeps the
            // earlier save target.
            var jsonString = File.ReadAllText(filename);
            LoadJson(jsonString);
            filepath = filename;
        }

        public void clearProperties()
        {
            PropertiesPanel.Children.Clear();
        }

        public void clearParts()
        {
            PartsPanel.Children.Clear();
        }

        /// <summary>
        /// Rebuilds the document from the current UI state; every child of PartsPanel is cast to
        /// PartEntry.
        /// </summary>
        public JsonDocument BuildJson()
        {
            var jsonObject = new JsonObject
            {
                ["catalog_name"] = this.catalog_name,
                ["entry_count"] = this.entrycount
            };
            var entries = new JsonArray();
            foreach (PartEntry entry in PartsPanel.Children)
            {
                entries.Add(entry.getJson());
            }

            jsonObject["entries"] = entries;
            // The JsonObject is serialized and reparsed to return a read-only JsonDocument.
            return JsonDocument.Parse(jsonObject.ToJsonString());
        }
        public void Save_Click(object? sender, RoutedEventArgs? e)
        {
            // With no file yet, ask for a path; cancelling leaves filepath null, which leads to
            // the error message below.
            if (filepath == null)
            {
                Microsoft.Win32.SaveFileDialog dlg = new Microsoft.Win32.SaveFileDialog();
                dlg.DefaultExt = ".iprops"; // Default file extension
                dlg.Filter = "iProps Files (*.iprops)|*.iprops|All Files (*.*)|*.*"; // Filter files by extension 
                if (dlg.ShowDialog() == true)
                {
                    // Save document
                    filepath = dlg.FileName;
                }
            }
            if (filepath != null)
            {
                JsonDocument newJson = BuildJson();
                // For an object element, ToString gives its raw JSON text.
                File.WriteAllText(filepath, newJson.RootElement.ToString());

                MessageBox.Show("Metadata saved successfully", "Success", MessageBoxButton.OK, MessageBoxImage.Information);
            }
            else 
            {
                MessageBox.Show("Error saving metadata.", "Error", MessageBoxButton.OK, MessageBoxImage.Error);
            }
        }
        public void Save_Close_Click(object? sender, RoutedEventArgs? e)
        {
            // Close runs once Save_Click returns, even after a cancelled dialog; an exception from
            // writing skips it.
            Save_Click(sender,e);
            this.Close();
        }
    }
}
