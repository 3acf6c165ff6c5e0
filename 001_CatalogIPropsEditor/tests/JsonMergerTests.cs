/*
 * Checks JsonMerger.Merge, which folds a new catalog export into an earlier, hand-edited catalog.
 * The first test shows several things: the base's catalog_name survives, and an entry keeps its
 * base edits only when both entry_name and part_name match. Inside a kept entry, parameters found
 * in both keep the base version, base-only ones are dropped, export-only ones are added, and the
 * counts are recomputed. The second test expects null when the export has no entries.
 */
using System.Linq;
using System.Text.Json;
using CatalogIPropsEditor.utils;
using Xunit;

namespace CatalogIPropsEditor.Tests
{
    public class JsonMergerTests
    {
        /// <summary>
        /// Every single quote becomes a double quote, so JSON can be written in verbatim strings
        /// without escaping; no test value may therefore contain an apostrophe.
        /// </summary>
        private static JsonElement Parse(string json) => JsonDocument.Parse(json.Replace('\'', '"')).RootElement;

        /// <summary>
        /// Fields shared by every connector, spliced into each one so connectors differ only in
        /// name, id and description.
        /// </summary>
        private const string Connector = "'index':0,'type':1,'position':[1,2,3],'transform_matrix':[1,0,0,1]";

        [Fact]
        public void Merge_KeepsBaseEditsOfMatchedItems_DropsUnmatched_AddsNew_AndRecounts()
        {
            // Base catalog: entry A carries edited descriptions and an edited value for h; entry B
            // belongs to part p1.
            JsonElement baseJson = Parse(@"{'catalog_name':'Pipes','entry_count':2,'entries':[
                {'entry_name':'A','part_name':'p1','description':'edited A','parameter_count':2,'connector_count':2,
                 'parameters':[{'name':'w','description':'','type':'len','value':1},
                               {'name':'h','description':'edited h','type':'len','value':5}],
                 'connectors':[{'name':'c1','id':1,'description':'edited c1'," + Connector + @"},
                               {'name':'c2','id':2,'description':''," + Connector + @"}]},
                {'entry_name':'B','part_name':'p1','description':'dropped'}]}");
            // Export: A keeps part p1 but changes h to 9, drops w, adds d and gives c2 a new id; B
            // moves to part p2.
            JsonElement newJson = Parse(@"{'catalog_name':'Export','entry_count':2,'entries':[
                {'entry_name':'A','part_name':'p1','description':'A',
                 'parameters':[{'name':'h','description':'h','type':'len','value':9},
                               {'name':'d','description':'d','type':'len','value':3}],
                 'connectors':[{'name':'c1','id':1,'description':'c1'," + Connector + @"},
                               {'name':'c2','id':3,'description':'c2 new id'," + Connector + @"}]},
                {'entry_name':'B','part_name':'p2','description':'other part'}]}");

            // .Value throws if Merge returns null, as it does for the input of the second test.
            JsonElement merged = JsonMerger.Merge(baseJson, newJson).Value;

            Assert.Equal("Pipes", merged.GetProperty("catalog_name").GetString());
            Assert.Equal(2, merged.GetProperty("entry_count").GetInt32());
            JsonElement[] entries = merged.GetProperty("entries").EnumerateArray().ToArray();
            // A matches on entry_name and part_name, so "edited A" stays; B's part_name changed
            // from p1 to p2, so the export's B replaces the base one.
            Assert.Equal(new[] { "edited A", "other part" }, entries.Select(e => e.GetProperty("description").GetString()));

            JsonElement a = entries[0];
            // Order follows the export (h, then d): h exists in both and keeps its base
            // description, w existed only in the base and is gone, d comes from the export.
            Assert.Equal(new[] { "edited h", "d" }, a.GetProperty("parameters").EnumerateArray().Select(p => p.GetProperty("description").GetString()));
            // The base value 5 wins over the export's 9.
            Assert.Equal(5, a.GetProperty("parameters")[0].GetProperty("value").GetDouble());
            // Recounted from the merged list (h and d), since the export gave no count.
            Assert.Equal(2, a.GetProperty("parameter_count").GetInt32());
            // c1 keeps its base edit; c2's id changed from 2 to 3, so the export's connector is
            // taken.
            Assert.Equal(new[] { "edited c1", "c2 new id" }, a.GetProperty("connectors").EnumerateArray().Select(c => c.GetProperty("description").GetString()));
            Assert.Equal(2, a.GetProperty("connector_count").GetInt32());
        }

        [Fact]
        public void Merge_ReturnsNull_WhenAnExportHasNoEntries()
        {
            // The export has no entries property at all; Merge gives null instead of a catalog.
            Assert.Null(JsonMerger.Merge(Parse("{'catalog_name':'Pipes','entries':[]}"), Parse("{'catalog_name':'Export'}")));
        }
    }
}
