/*
 * Builds an expander for one catalog part from its JSON. The header is a PartElement; the body is
 * a list that starts with a description PartElement, then optional Parameters and Connectors
 * headings with their rows. getJson walks that list to rebuild the part's JSON. Wheel events over
 * the list are passed to an outer ScrollViewer.
 */
using System.Text.Json;
using System.Text.Json.Nodes;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Media;

namespace CatalogIPropsEditor.UserControl
{
    internal class PartEntry : Expander
    {
        public ListView PartPropertiesListView = new ListView();
        public PartElement myHeader;
        public int index;

        /// <summary>
        /// Array lengths read at construction; getJson writes them as they are rather than counting
        /// the current rows.
        /// </summary>
        public int num_parameters;
        public int num_connectors;

        public PartEntry(JsonElement jsonelement, int index)
        {
            // Both styles are looked up as application resources, and FindResource throws if a key
            // is missing.
            Style = System.Windows.Application.Current.FindResource("CompactExpander") as Style;
            PartPropertiesListView.Style = System.Windows.Application.Current.FindResource("CompactListView") as Style;

            this.index = index;
            myHeader = new PartElement(jsonelement);
            PartPropertiesListView.Items.Add(new PartElement(jsonelement, "description"));
            // Pointing the header's DataContext at the description row makes clicks on the header
            // edit that row's description, the copy that getJson saves.
            myHeader.DataContext = PartPropertiesListView.Items[0];

            Header = myHeader;

            if (jsonelement.TryGetProperty("parameters", out JsonElement parametersElement))
            {
                int length = parametersElement.GetArrayLength();
                num_parameters = length;

                // The heading is added only for a non-empty array, so a part with zero parameters
                // shows no Parameters label.
                if (length > 0)
                {
                    NonInteractiveListViewItem textBlockItem = new NonInteractiveListViewItem();
                    textBlockItem.Content = new TextBlock { Text = "Parameters", FontSize = 18, FontWeight = FontWeights.Bold };
                    PartPropertiesListView.Items.Add(textBlockItem);
                }

                for (int i = 0; i < length; i++)
                {
                    PartPropertiesListView.Items.Add(new ParameterElement(parametersElement[i]));
                }
            }

            // Access the "connectors" array
            if (jsonelement.TryGetProperty("connectors", out JsonElement connectorsElement))
            {
                int length = connectorsElement.GetArrayLength();
                num_connectors = length;
                if (length > 0)
                {
                    NonInteractiveListViewItem textBlockItem = new NonInteractiveListViewItem();
                    textBlockItem.Content = new TextBlock { Text = "Connectors", FontSize = 18, FontWeight = FontWeights.Bold };
                    PartPropertiesListView.Items.Add(textBlockItem);
                }
                for (int i = 0; i < length; i++)
                {
                    JsonElement connectorElement = connectorsElement[i];
                    PartPropertiesListView.Items.Add(new ConnectorElement(connectorElement));
                }
            }
            Content = PartPropertiesListView;




            PartPropertiesListView.PreviewMouseWheel += ListView_PreviewMouseWheel;
        }

        /// <summary>
        /// Depth-first search of the visual tree for the ContentPresenter showing Header; returns
        /// null when parent is null or nothing matches.
        /// </summary>
        private ContentPresenter FindHeaderContentPresenter(DependencyObject parent)
        {
            if (parent == null) return null;

            int childCount = VisualTreeHelper.GetChildrenCount(parent);
            for (int i = 0; i < childCount; i++)
            {
                DependencyObject child = VisualTreeHelper.GetChild(parent, i);
                if (child is ContentPresenter presenter && presenter.Content == Header)
                {
                    return presenter;
                }

                var found = FindHeaderContentPresenter(child);
                if (found != null) return found;
            }
            return null;
        }

        public JsonObject getJson()
        {
            JsonObject obj;
            // Item 0 is the description PartElement added in the constructor; an empty object is
            // the fallback for any other first item.
            if (PartPropertiesListView.Items[0] is PartElement element)
            {
                obj = element.getJson();
            }
            else
            {
                obj = new JsonObject();
            }
            // JsonObject.Add throws on a duplicate key; PartElement.getJson writes only
            // entry_name, description, part_name and expression, so these keys are new.
            obj.Add("entry_index", index);

            obj.Add("parameter_count", num_parameters);
            obj.Add("connector_count", num_connectors);

            var paramsArray = new JsonArray();
            var connectorsArray = new JsonArray();
            // Heading items are neither type and are skipped, so only data rows reach the arrays,
            // in list order.
            foreach (var item in PartPropertiesListView.Items)
            {
                if (item is ParameterElement param)
                {
                    paramsArray.Add(param.getJson());
                }
                else if (item is ConnectorElement connector)
                {
                    connectorsArray.Add(connector.getJson());
                }
            }
            // Both arrays are written even when empty.
            obj["parameters"] = paramsArray;
            obj["connectors"] = connectorsArray;

            return obj;
        }
        /// <summary>
        /// The ListView's own scrolling would consume wheel events, so an outer ScrollViewer would
        /// not scroll while the pointer is over a part. Marking the preview event handled and
        /// raising a fresh MouseWheelEvent on the nearest ancestor ScrollViewer passes the scroll
        /// outward.
        /// </summary>
        private void ListView_PreviewMouseWheel(object sender, MouseWheelEventArgs e)
        {
            ListView listView = sender as ListView;
            if (!e.Handled)
            {
                ScrollViewer parentScrollViewer = FindParent<ScrollViewer>(listView);
                if (parentScrollViewer != null)
                {
                    e.Handled = true;

                    var args = new MouseWheelEventArgs(e.MouseDevice, e.Timestamp, e.Delta)
                    {
                        RoutedEvent = MouseWheelEvent,
                        Source = sender
                    };
                    parentScrollViewer.RaiseEvent(args);
                }
            }
        }
        /// <summary>
        /// Walks visual parents upward from child and returns the first of type T, or null at the
        /// root; child itself is not tested.
        /// </summary>
        private static T FindParent<T>(DependencyObject child) where T : DependencyObject
        {
            DependencyObject parentObject = VisualTreeHelper.GetParent(child);
            if (parentObject == null) return null;
            if (parentObject is T parent) return parent;
            else return FindParent<T>(parentObject);
        }

    }
}
