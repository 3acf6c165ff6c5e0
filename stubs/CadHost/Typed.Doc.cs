// stubs/CadHost: a plain stand-in of the CAD host (not the host itself). A page as a typed scene
// document (interop.ValvaVik IZDoc, IZSceneDoc, IZSceneDocUtility) and its selection manager,
// which holds the page's own selection (the late-bound SelectedItems): one scene, two ways in.
// Saving writes the stand-in's scene file; importing a model reads one.
using System;
using System.IO;
using System.Linq;
using interop.ValvaVik;

namespace CadHost
{
    public partial class Page : IZDoc, IZSceneDoc, IZSceneDocUtility
    {
        private SelectionMgr m_selectionMgr;
        private bool m_modified;

        /// <summary>The document's custom properties.</summary>
        public CustomProperties CustomProperties { get; } = new CustomProperties();

        // IZDoc
        string IZDoc.Name => FullName != "" ? FullName : Name;   // a saved document is named by its file
        eZDocType IZDoc.Type => eZDocType.Z_SCENE;
        bool IZDoc.Modified => m_modified;
        void IZDoc.SetModifiedFlag(bool vbModified) { m_modified = vbModified; OnModified(vbModified); }   // Part033b.cs
        IZCustomDocPropertiesMgr IZDoc.CustomDocPropertiesMgr => CustomProperties;

        /// <summary>Writes the scene to its file (FullName).</summary>
        void IZDoc.Save()
        {
            if (FullName == "") throw new InvalidOperationException("The scene has no file yet: use SaveAs.");
            SceneFile.Save(this, FullName);
            m_modified = false;
        }

        void IZDoc.SaveAs(string bstrFileName)
        {
            FullName = Path.GetFullPath(bstrFileName);
            Name = Path.GetFileName(FullName);
            ((IZDoc)this).Save();
        }

        void IZSceneDoc.SaveAs(string bstrFileName, eZLinksSaveOptions eLinksSaveOptions, bool vbForceOverwriteExisting)
        {
            if (File.Exists(bstrFileName) && !vbForceOverwriteExisting) throw new IOException("The file exists: " + bstrFileName);
            ((IZDoc)this).SaveAs(bstrFileName);
        }

        void IZDoc.Close2(bool vbCloseImmediately) => Application.Pages.Remove(this);

        // IZSceneDoc: the top element is the root shape; its children are the top-level elements.
        IZElement IZSceneDoc.GetTopElement() => Shape.Element;
        IZElement IZSceneDoc.GetFirstChild() => Shape.Element.GetFirstChild();
        IZElement IZSceneDoc.GetNextChild() => Shape.Element.GetNextChild();
        object IZSceneDoc.GetChildElements() => Shape.Element.GetChildren();
        int IZSceneDoc.GetChildrenElementsCount() => Shape.m_children.Count;
        ZSelectionMgr IZSceneDoc.SelectionMgr => m_selectionMgr ?? (m_selectionMgr = new SelectionMgr(this));
        ZAttributeMgr IZSceneDoc.AttributeMgr => AttributeMgr;
        void IZSceneDoc.Redraw() => Redraw();
        void IZSceneDoc.Update() => Update();

        /// <summary>Makes piChild a top-level element.</summary>
        void IZSceneDoc.AddChild(IZElement piChild) { Shape.Adopt(ElementTypes.ShapeOf(piChild), null); m_modified = true; }

        IZAssembly IZSceneDoc.CreateAssembly()
        {
            m_modified = true;
            return (IZAssembly)Shape.Shapes().Add((int)DordaTra.EyeShapeTypes.eyeAssembly).Element;
        }

        /// <summary>Reads a scene file (the stand-in's model format) into this scene: its one
        /// top-level shape, or an assembly holding its top-level shapes, named after the file. A
        /// linked import remembers the file (GetExternallyLinkedInfo).</summary>
        IZElement IZSceneDoc.ImportModel(string bstrModelFileName, bool vbAsLinked)
        {
            var active = Application.ActivePage;
            Page read;
            using (var r = new StreamReader(bstrModelFileName)) read = SceneFile.Read(Application, r);
            Application.Pages.Remove(read);
            Application.ActivePage = active;
            var tops = read.Shape.m_children.ToList();
            Shape result;
            if (tops.Count == 1)
                Shape.Adopt(result = tops[0], null);
            else
            {
                result = Shape.Shapes().Add((int)DordaTra.EyeShapeTypes.eyeAssembly);
                foreach (var t in tops) result.Adopt(t, (int)DordaTra.EyeShapeComponentTypes.eyeComponentGroup);
            }
            foreach (var s in result.Descendants()) s.Page = this;
            foreach (var s in tops.SelectMany(t => t.Descendants().Prepend(t))) s.KeptSystemID = 0;   // new ids in this scene, as the host gives an import
            result.Name = Path.GetFileNameWithoutExtension(bstrModelFileName);
            if (vbAsLinked) result.ExternalLink = Path.GetFullPath(bstrModelFileName);
            m_modified = true;
            return result.Element;
        }

        /// <summary>The stand-in has no triball, lights or annotations, and one configuration (Part041.cs); the camera is plain values.</summary>
        void IZSceneDoc.ActivateTriball(bool vbActivate) { }
        object IZSceneDoc.CameraMgr => CameraMgr; // Part014.cs
        ZLightMgr IZSceneDoc.LightMgr => throw new NotSupportedException("LightMgr: the stand-in has no lights");
        ZConfigurationMgr IZSceneDoc.ConfigurationMgr => new ConfigurationMgr { Page = this }; // Part041.cs, Part040b.cs
        ZAnnotation3DMgr IZSceneDoc.Annotation3DMgr => throw new NotSupportedException("Annotation3DMgr: the stand-in keeps no annotations");

        // IZSceneDocUtility
        IZElement IZSceneDocUtility.GetElementById(int lId)
            => (Shape.SystemID == lId ? Shape : AllShapes().FirstOrDefault(s => s.SystemID == lId))?.Element;

        IZArray IZSceneDocUtility.RayTest(ZRayTestContext piContext) => RayTests.Run(this, piContext); // Part042.cs

        /// <summary>Parameters whose expressions name a workbook cell read it again (Part041.cs).</summary>
        void IZSceneDocUtility.UpdateExcel() => UpdateExcelParameters();
    }

    /// <summary>The typed selection of a page: the same list as the page's SelectedItems.</summary>
    public class SelectionMgr : ZSelectionMgr
    {
        private readonly Page m_page;

        internal SelectionMgr(Page page) { m_page = page; }

        private IZElement[] Selected => m_page.m_selection.OfType<Shape>().Select(s => (IZElement)s.Element).ToArray();

        public object GetSelectedElements() => Selected;
        public IZArray GetSelectedElementsZArray() => new ElementArray(Selected);
        public bool SelectionsAvailable => m_page.m_selection.Count > 0;

        /// <summary>Selects the element; without vbAppend it replaces the selection.</summary>
        public void AddElementToSelection(IZElement piElement, bool vbAppend = false)
        {
            var shape = ElementTypes.ShapeOf(piElement);
            if (!vbAppend) m_page.m_selection.Clear();
            if (!m_page.m_selection.Contains(shape)) m_page.m_selection.Add(shape);
            m_page.OnSelectionChanged();   // Part033b.cs
        }

        public void RemoveElementFromSelection(IZElement piElement) => m_page.m_selection.Remove(ElementTypes.ShapeOf(piElement));
        public void RemoveAllFromSelection() { m_page.m_selection.Clear(); m_page.OnSelectionChanged(); }   // Part033b.cs

        public void SelectAllTopLevelElements()
        {
            m_page.m_selection.Clear();
            m_page.m_selection.AddRange(m_page.Shape.m_children);
        }

        public void HideSelectedElements() { foreach (var s in m_page.m_selection.OfType<Shape>()) s.IsHidden = true; }
        public void UnhideAllElements() { foreach (var s in m_page.AllShapes()) s.IsHidden = false; }

        /// <summary>An interactor of the view; the stand-in has no interactive view, so starting and
        /// stopping one (as 042 does to end the triball) changes nothing.</summary>
        public CZInteractor CreateInteractor() => new Interactor();
    }

    public class Interactor : CZInteractor
    {
        public void Start() { }
        public void Stop() { }
    }
}
