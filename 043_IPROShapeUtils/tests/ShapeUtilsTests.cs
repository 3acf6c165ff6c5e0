/*
 * Drives the private update and counting methods of the object the host creates by ProgId, on the
 * scene loaded in the constructor, and checks the customs each element ends up with. Calls go
 * through reflection, since the object is typed only as object here. xUnit builds this class anew
 * for each test, so each test starts from a freshly loaded scene and a new object.
 */
using System;
using System.Collections;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using interop.ValvaVik;
using Xunit;

namespace IPROShapeUtils.Tests
{
    /// <summary>
    /// The jobs of the drag-drop hooks on data/frame.scene (parts, a sheet-metal part, a facet part,
    /// a feature, a sub-assembly with two linked copies). The licence stand-in refuses, so the hooks
    /// stop at the check; the tests run the code behind it as the hooks do, on the class the host
    /// creates by its ProgId.
    /// </summary>
    public class ShapeUtilsTests
    {
        private readonly CadHost.Application m_app = new CadHost.Application();
        private readonly object m_utils;
        private readonly IZSceneDoc m_doc;

        public ShapeUtilsTests()
        {
            CadHost.SceneFile.Load(m_app, Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "frame.scene"));
            m_utils = CadHost.Hosted.CreateObject("IPROShapeUtils.ShapeUtils");
            m_doc = (IZSceneDoc)((IZBaseApp)m_app).ActiveDoc;
        }

        private object Call(string method, params object[] args)
            => m_utils.GetType().GetMethod(method, BindingFlags.NonPublic | BindingFlags.Instance).Invoke(m_utils, args);

        /// <summary>
        /// Sets the three private title lists directly, each as a new ArrayList, in place of what
        /// the hook would load from the Prefs title files.
        /// </summary>
        private void SetTitles(string[] all, string[] parts, string[] assemblies)
        {
            foreach (var (field, titles) in new[] { ("m_cDefaultTitles", all), ("m_cDefaultPartTitles", parts), ("m_cDefaultAssemblyTitles", assemblies) })
                m_utils.GetType().GetField(field, BindingFlags.NonPublic | BindingFlags.Instance).SetValue(m_utils, new ArrayList(titles));
        }

        private string Customs(string path)
        {
            // A null manager is taken as no customs at all, so an element never given any reads as
            // the empty string.
            var mgr = ((IZElement)m_app.ActivePage.FindShape(path).Element).CustomPropertiesMgr(false);
            if (mgr == null) return "";
            // Lists name=value pairs in index order, such as "Material=S235;Designer=;Weight=" for
            // an existing Material followed by two added titles.
            return string.Join(";", Enumerable.Range(0, mgr.Count).Select(i => { mgr.GetAt(i, out var n, out var v); return n + "=" + v; }));
        }

        /// <summary>Runs UpdateAllIPROParts on each element under the progress dialog, as the hook does;
        /// returns the count and the progress reached.</summary>
        private (int count, int progress) UpdateAll(IZElement[] elements, bool rightButton)
        {
            // With these tables a part is given Designer, Material and Weight, and an assembly
            // Designer, Material and Revision.
            SetTitles(new[] { "Designer", "Material" }, new[] { "Weight" }, new[] { "Revision" });
            using (var form = new dlgUpdateParts())
            {
                form.Show();
                // The maximum equals the element count and the bar's Step is 1, so the progress
                // reached equals the number of calls, counted or not.
                form.ProgressBar.Maximum = elements.Length;
                // Slot 2 is the ref count, and Invoke writes it back into this array; reusing the
                // array makes it add up: for Base, Drive and Slot it goes from 0 to 1, then 2, and
                // stays 2.
                var args = new object[] { m_app, null, 0, form, rightButton };
                foreach (var e in elements) { args[1] = e; Call("UpdateAllIPROParts", args); }
                return ((int)args[2], form.ProgressBar.Value);
            }
        }

        [Fact]
        public void CountParts_CountsParts_SheetMetal_AndFacetParts_InSubAssemblies()
        {
            // The second slot is the ref count that each CountParts call updates in place.
            var args = new object[] { null, 0 };
            for (var e = m_doc.GetFirstChild(); e != null; e = m_doc.GetNextChild()) { args[0] = e; Call("CountParts", args); }

            // Base, Cover, Casting, Shaft and both Bolts; not the feature Slot nor the assembly Drive.
            Assert.Equal(6, args[1]);
        }

        [Fact]
        public void UpdateSelection_AddsMissingDefaultCustoms_ToSelectedPartsAndAssemblies_Only()
        {
            foreach (var name in new[] { "Base", "Drive", "Base\\Slot" }) m_app.ActivePage.SelectItem(m_app.ActivePage.FindShape(name));
            var selected = (IZElement[])m_doc.SelectionMgr.GetSelectedElements();

            var (count, progress) = UpdateAll(selected, false);

            // Three steps but only two counts: the feature Slot steps the bar without being a part
            // or an assembly.
            Assert.Equal((2, 3), (count, progress));
            // With the right button up, Material keeps its value S235 and its place; only Designer
            // and Weight are appended.
            Assert.Equal("Material=S235;Designer=;Weight=", Customs("Base"));
            Assert.Equal("Designer=;Material=;Revision=", Customs("Drive"));
            Assert.Equal("", Customs("Base\\Slot"));
            // Shaft stays bare because only the selected elements are visited, not their children.
            Assert.Equal("", Customs("Drive\\Shaft"));
        }

        [Fact]
        public void UpdateTree_SkipsLinkedCopies_AndWithTheRightButtonEmptiesExistingCustoms()
        {
            var list = (ArrayList)Call("GetAllAssemblyElements", m_doc.GetTopElement());

            var (count, _) = UpdateAll(list.Cast<IZElement>().ToArray(), true);

            // Frame, Base, Cover, Casting, Drive, Shaft and the first Bolt.
            Assert.Equal(7, count);
            // With the right button down, the existing Material is emptied too.
            Assert.Equal("Material=;Designer=;Weight=", Customs("Base"));
            var bolts = m_app.ActivePage.FindShape("Drive").Shapes().Cast<CadHost.Shape>().Where(s => s.Name == "Bolt").ToList();
            // Only one of the two linked Bolt copies under Drive received a custom manager.
            Assert.Equal(1, bolts.Count(b => ((IZElement)b.Element).CustomPropertiesMgr(false) != null));
        }

        [Fact]
        public void UpdateSelection_WithShift_UpdatesOnlyTheCodeGeneratedPart()
        {
            foreach (var name in new[] { "Base", "Cover" }) m_app.ActivePage.SelectItem(m_app.ActivePage.FindShape(name));
            var selected = (IZElement[])m_doc.SelectionMgr.GetSelectedElements();
            using (var form = new dlgUpdateParts())
            {
                form.Show();
                form.ProgressBar.Maximum = selected.Length;
                var args = new object[] { m_app, null, 0, form };
                foreach (var e in selected) { args[1] = e; Call("UpdateOnlyIPROCodeGenElements", args); }

                // One count for two steps: of Base and Cover, only Cover carries the IPROCodeGen
                // extension object.
                Assert.Equal((1, 2), ((int)args[2], form.ProgressBar.Value));
            }
            // The check asks without creation; had the update created the object on Base, it would
            // show up here.
            Assert.Null(((IZExtensibility)m_app.ActivePage.FindShape("Base").Element).GetExtensionObject("IPROCodeGen.IPROCodeGenEDO", false));
        }

        [Fact]
        public void UpdateHook_StopsAtTheLicenceRefusal()
        {
            var seen = new System.Collections.Generic.List<string>();
            // Every 100 ms, records the title of each visible form and closes it, so a dialog
            // opened by the hook cannot block the test.
            var timer = new Timer { Interval = 100 };
            timer.Tick += (s, e) =>
            {
                foreach (var f in Application.OpenForms.Cast<Form>().Where(f => f.Visible).ToList()) { seen.Add(f.Text); f.Close(); }
            };
            timer.Start();
            m_app.ActivePage.SelectItem(m_app.ActivePage.FindShape("Base"));

            // Invoked with an event context, as the host calls it, rather than through the
            // reflection helper.
            CadHost.Hosted.Call(m_utils, "OnDragDropUpdateIPROCodegenParts", new CadHost.EventContext(m_app));
            timer.Stop();

            // Only the refusal was shown: no progress dialog, no count of updated parts.
            Assert.Single(seen);
            // Base's customs are as loaded, so no update ran.
            Assert.Equal("Material=S235", Customs("Base"));
        }
    }
}
