/*
 * Merges a newer catalog JSON into a base one, matching items by name, and returns the result as a
 * new root element, or null when either side lacks an entries array. Entries are paired by
 * entry_name and part_name. Within a paired entry, parameters are paired by name and connectors by
 * name and id. Paired items keep the base version, items found only in the newer file are appended
 * after them, and base items absent from the newer file are dropped. Counts are recomputed, and
 * every other top-level field comes from the base.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Text;
using System.Text.Json;
using System.Text.Json.Nodes;
using System.Windows;
using System.Windows.Controls;
using CatalogIPropsEditor.UserControl;

namespace CatalogIPropsEditor.utils
{
    internal class JsonMerger
    {
        public static JsonElement? Merge(JsonElement baseJson, JsonElement newJson)
        {
                // Access the "entries" array in each JSON document
            if (!newJson.TryGetProperty("entries", out JsonElement newEntries))
            {
                Trace.WriteLine("New JSON does not contain entries array");
                // Null tells the caller to load the base file unchanged.
                return null;
            }

            if (!baseJson.TryGetProperty("entries", out JsonElement baseEntries))
            {
                Trace.WriteLine("Base JSON does not contain entries array");
                return null;
            }

            // Process

            List<Tuple<JsonElement, JsonElement>> common_elements = new List<Tuple<JsonElement, JsonElement>>();
            // New entries with no base match; they are appended unchanged after the paired
            // entries.
            List<JsonElement> leftover_elements = new List<JsonElement>();
            foreach (var entry in newEntries.EnumerateArray())
            {
                bool isNew = true;
                // Entries on both sides need string entry_name and part_name; GetProperty throws
                // on a missing key.
                var entry_name = entry.GetProperty("entry_name").GetString();
                var part_name  = entry.GetProperty("part_name").GetString();
                // Only the first matching base entry is used; if two new entries share a key, both
                // pair with it, so that base entry appears twice in the result.
                foreach (var base_entry in baseEntries.EnumerateArray()) 
                {
                    var base_entry_name = base_entry.GetProperty("entry_name").GetString();
                    var base_part_name = base_entry.GetProperty("part_name").GetString();

                    if (base_entry_name == entry_name && base_part_name == part_name) {
                        common_elements.Add(new Tuple<JsonElement, JsonElement>(base_entry, entry));
                        isNew = false;
                        break;
                    }
                }
                if (isNew) { leftover_elements.Add(entry); }
            }

            List<JsonElement> merged_list = new List<JsonElement>();
            // Merge
            foreach (var entry_pair in common_elements)
            {
                JsonElement base_entry = entry_pair.Item1;
                JsonElement new_entry = entry_pair.Item2;

                // Starts from a mutable copy of the base entry, so every field other than
                // parameters, connectors and their counts keeps the base value. When either side
                // lacks parameters or connectors, the matching block below is skipped and the base
                // array and count stay as they were.
                JsonObject merged_entry = JsonNode.Parse(base_entry.GetRawText()).AsObject();
                // Merge parameters based on name, remove any parameter in base that was not in new
                if  (base_entry.TryGetProperty("parameters", out JsonElement baseParameters)
                    && new_entry.TryGetProperty("parameters", out JsonElement newParameters))
                {
                    // Example: base parameters a, b and new parameters b, c give b taken from
                    // base, then c from new, with parameter_count 2.
                    List<JsonElement> common_parameters = new List<JsonElement>();
                    List<JsonElement> leftover_parameters = new List<JsonElement>();

                    foreach (JsonElement new_parameter in newParameters.EnumerateArray())
                    {
                        bool isNew = true;
                        var new_parameter_name = new_parameter.GetProperty("name").GetString();
                        foreach (JsonElement base_parameter in baseParameters.EnumerateArray())
                        {
                            var base_parameter_name = base_parameter.GetProperty("name").GetString();

                            if (new_parameter_name == base_parameter_name)
                            {
                                // Keeps the base parameter, so its description and value survive;
                                // the new file only decides which names exist.
                                common_parameters.Add(base_parameter);
                                isNew = false;
                                break;
                            }
                        }
                        if (isNew) { leftover_parameters.Add(new_parameter); }
                    }

                    List<JsonElement> merged_parameters = new List<JsonElement>();

                    // Paired parameters come first in the new file's order, then new-only ones in
                    // the same order.
                    merged_parameters.AddRange(common_parameters);
                    merged_parameters.AddRange(leftover_parameters);

                    JsonArray merged_array_parameters = new JsonArray();

                    foreach (var element in merged_parameters)
                    {
                        merged_array_parameters.Add(element);
                    }

                    merged_entry["parameters"] = merged_array_parameters;
                    merged_entry["parameter_count"] = merged_parameters.Count;
                }


                // merged connectors logic

                if  (base_entry.TryGetProperty("connectors", out JsonElement baseConnectors)
                    && new_entry.TryGetProperty("connectors", out JsonElement merging_connectors))
                {
                    // Connectors pair only when both name and id match, so a renamed or renumbered
                    // connector counts as new and the base one is dropped. Example: base (A,1),
                    // (B,2) and new (A,1), (B,3) give base (A,1), then new (B,3), with
                    // connector_count 2.
                    List<JsonElement> common_connector_elements = new List<JsonElement>();
                    List<JsonElement> leftover_connector_elements = new List<JsonElement>();

                    foreach (JsonElement merging_connector in merging_connectors.EnumerateArray())
                    {
                        bool isNew = true;
                        var merging_connector_name = merging_connector.GetProperty("name").GetString();
                        // Every connector on both sides needs a string name and an integer id.
                        var merging_connector_id = merging_connector.GetProperty("id").GetInt32();
                        foreach (JsonElement base_connector in baseConnectors.EnumerateArray())
                        {
                            var base_connector_name = base_connector.GetProperty("name").GetString();
                            var base_connector_id = base_connector.GetProperty("id").GetInt32();

                            if (merging_connector_name == base_connector_name && merging_connector_id == base_connector_id)
                            {
                                common_connector_elements.Add(base_connector);
                                isNew = false;
                                break;
                            }
                        }
                        if (isNew) { leftover_connector_elements.Add(merging_connector); }
                    }

                    List<JsonElement> mergedConnectors = new List<JsonElement>();

                    mergedConnectors.AddRange(common_connector_elements);
                    mergedConnectors.AddRange(leftover_connector_elements);

                    JsonArray merged_array_connectors = new JsonArray();

                    foreach (var element in mergedConnectors)
                    {
                        merged_array_connectors.Add(element);
                    }

                    merged_entry["connectors"] = merged_array_connectors;
                    merged_entry["connector_count"] = mergedConnectors.Count;
                }

                // Reparsed into a JsonElement so paired entries and new-only entries can share one
                // list type.
                var jsonString = merged_entry.ToJsonString();
                merged_list.Add(JsonDocument.Parse(jsonString).RootElement);
            }


            //merge final lists

            List<JsonElement> mergedArrayList = new List<JsonElement>();

            // Paired entries come first, in the new file's order, then new-only entries; for base
            // X, Y and new Y, Z, the result is merged Y, then Z, with entry_count 2.
            mergedArrayList.AddRange(merged_list);
            mergedArrayList.AddRange(leftover_elements);

            JsonArray mergedEntries = new JsonArray();

            foreach (var element in mergedArrayList)
            {
                mergedEntries.Add(element);
            }

            // Copy of the whole base root, so catalog_name and any other top-level fields come
            // from the base.
            JsonObject modifiedBaseJson = JsonNode.Parse(baseJson.GetRawText()).AsObject();
            modifiedBaseJson["entries"] = mergedEntries;
            modifiedBaseJson["entry_count"] = mergedArrayList.Count;

            // Serialized and reparsed so the caller gets a JsonElement it can read with
            // GetRawText.
            return JsonDocument.Parse(modifiedBaseJson.ToJsonString()).RootElement;
        }
    }
}
