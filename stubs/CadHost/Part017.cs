// stubs/CadHost: a plain stand-in of the CAD host (not the host itself). What the BOM and
// properties editor (017) calls through the older late-bound API: the host's release number, a
// shape as its own tree shape (InstanceShape, ChildShapes, DisplayFlag), the page of a linked
// shape's file, a page's document properties, and the shape data objects of the host's property
// library (PPropCOMInterop): the BOM master (a view of the shape's BOM fields, which the typed API
// and the scene file keep) and the custom-data collection (a view of the shape's custom
// properties).
using System;
using System.Collections.Generic;
using System.IO;
using System.Runtime.CompilerServices;
using interop.ValvaVik;
using PPropCOMInterop;

namespace CadHost
{
    public partial class Application
    {
        /// <summary>The host's release ("major.minor"), as the late-bound API reports it; the
        /// stand-in answers as a release after 4 does (tree shapes' DisplayFlag, SelectItem).</summary>
        public string Version { get; set; } = "14.0";
    }

    public partial class Page
    {
        /// <summary>The document properties: the page's custom properties by name.</summary>
        public DocumentPropertyManager DocumentPropertyManager => new DocumentPropertyManager(CustomProperties);

        /// <summary>Writes the page to its file (FullName).</summary>
        public void Save() => ((IZDoc)this).Save();
    }

    public partial class Shape : DordaTra._IEyeTreeShapeDisp
    {
        internal const string BOMDataGuid = "{3DE1004A-922D-11CF-AC2E-00A024581E5C}";
        internal const string CustomDataGuid = "{3DE10049-922D-11CF-AC2E-00A024581E5C}";

        private CPPropCollectionClass m_customData;
        private Page m_linkedPage;
        private readonly Dictionary<string, object> m_dataObjects = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);

        /// <summary>The stand-in keeps no instances: a shape is its own tree shape.</summary>
        public Shape InstanceShape => this;
        public ShapeList ChildShapes => Shapes();

        /// <summary>Whether the shape is shown: the inverse of Suppressed.</summary>
        public bool DisplayFlag
        {
            get => !Suppressed;
            set => Suppressed = !value;
        }

        /// <summary>The BOM data of the shape (each shape has its own).</summary>
        public CBOMMasterClass BOMPropertiesObject(object isMaster = null) => new CBOMMasterClass(this);

        /// <summary>A data object of the shape by its class id: the BOM master, the custom data, or
        /// one set before (Nothing when none). Setting the BOM master or the custom data copies
        /// the object's values into the shape, and the object goes on writing to the shape.</summary>
        [IndexerName("DataObject")]
        public object this[string guid, bool flag]
        {
            get
            {
                if (string.Equals(guid, BOMDataGuid, StringComparison.OrdinalIgnoreCase)) return new CBOMMasterClass(this);
                if (string.Equals(guid, CustomDataGuid, StringComparison.OrdinalIgnoreCase))
                    return m_customData ?? (m_customData = new CPPropCollectionClass(CustomProperties));
                return m_dataObjects.TryGetValue(guid, out var data) ? data : null;
            }
            set
            {
                if (value is CBOMMasterClass bom && string.Equals(guid, BOMDataGuid, StringComparison.OrdinalIgnoreCase)) bom.AttachTo(this);
                else if (value is CPPropCollectionClass custom && string.Equals(guid, CustomDataGuid, StringComparison.OrdinalIgnoreCase))
                    m_customData = custom.AttachTo(CustomProperties);
                else m_dataObjects[guid] = value;
            }
        }

        /// <summary>The page of the file a linked shape links to (read on first use; its
        /// FullName is that file); Nothing for a shape that links to none.</summary>
        public Page ExternallyLinkedPage
        {
            get
            {
                if (!ExternallyLinked) return null;
                if (m_linkedPage == null)
                {
                    var active = Application.ActivePage;
                    m_linkedPage = SceneFile.Load(Application, ExternalLink);
                    Application.Pages.Remove(m_linkedPage);
                    Application.ActivePage = active;
                    m_linkedPage.FullName = Path.GetFullPath(ExternalLink);
                }
                return m_linkedPage;
            }
        }
    }

    /// <summary>A document's properties by name; indexes are 1-based.</summary>
    public class DocumentPropertyManager
    {
        private readonly CustomProperties m_props;

        internal DocumentPropertyManager(CustomProperties props) { m_props = props; }

        public int Count => m_props.Count;
        public string PropertyNameByIndex(object index) => m_props.m_items[Keys.Int(index) - 1].Name;
        public bool PropertyExists(string name) => m_props.m_items.Exists(p => p.Name == name);
        public void AddProperty(string name, object value) => m_props.AddCustomProp(name, value, true);

        [IndexerName("Property")]
        public object this[string name]
        {
            get => m_props.GetValueByName(name);
            set => m_props.SetValueByName(name, value);
        }
    }
}

namespace DordaTra
{
    /// <summary>The host's tree-shape dispatch interface, as far as the parts call it.</summary>
    public interface _IEyeTreeShapeDisp
    {
        [IndexerName("DataObject")]
        object this[string guid, bool flag] { get; set; }
    }
}

namespace PPropCOMInterop
{
    using CadHost;

    /// <summary>The BOM data of a shape: part number, description, included, user quantity and
    /// assembly state (1 expanded, 2 treated as a part). A new one keeps its own values until it
    /// is set as a shape's data object.</summary>
    public class CBOMMasterClass
    {
        private Shape m_shape;

        public CBOMMasterClass() : this(new Shape(null, 0, "")) { }
        internal CBOMMasterClass(Shape shape) { m_shape = shape; }

        internal void AttachTo(Shape shape)
        {
            shape.BOMPartNo = m_shape.BOMPartNo;
            shape.BOMDescription = m_shape.BOMDescription;
            shape.IncludedInBOM = m_shape.IncludedInBOM;
            shape.UseUserSetBOMQuantity = m_shape.UseUserSetBOMQuantity;
            shape.UserSetBOMQuantity = m_shape.UserSetBOMQuantity;
            shape.ExpandedInBOM = m_shape.ExpandedInBOM;
            m_shape = shape;
        }

        public string partNumber { get => m_shape.BOMPartNo; set => m_shape.BOMPartNo = value ?? ""; }
        public string Description { get => m_shape.BOMDescription; set => m_shape.BOMDescription = value ?? ""; }

        /// <summary>The quantity the user set; 0: the quantity is counted.</summary>
        public double UserQty
        {
            get => m_shape.UseUserSetBOMQuantity ? m_shape.UserSetBOMQuantity : 0;
            set
            {
                m_shape.UseUserSetBOMQuantity = value > 0;
                if (value > 0) m_shape.UserSetBOMQuantity = value;
            }
        }

        public int AssemblyState
        {
            get => m_shape.ExpandedInBOM ? 1 : 2;
            set => m_shape.ExpandedInBOM = value != 2;
        }

        /// <summary>Whether the tree shape is included in the BOM.</summary>
        [IndexerName("IncludeInBOM")]
        public bool this[object treeShape]
        {
            get => (treeShape as Shape ?? m_shape).IncludedInBOM;
            set => (treeShape as Shape ?? m_shape).IncludedInBOM = value;
        }
    }

    /// <summary>The custom data of a shape: named values with an id, 1-based. A new one keeps its
    /// own values until it is set as a shape's data object.</summary>
    public class CPPropCollectionClass
    {
        private CustomProperties m_props;
        private readonly Dictionary<CustomProperty, CPPropObjClass> m_views = new Dictionary<CustomProperty, CPPropObjClass>();

        public CPPropCollectionClass() : this(new CustomProperties()) { }
        internal CPPropCollectionClass(CustomProperties props) { m_props = props; }

        internal CPPropCollectionClass AttachTo(CustomProperties props)
        {
            props.m_items.Clear();
            props.m_items.AddRange(m_props.m_items);
            m_props = props;
            return this;
        }

        public int Count => m_props.Count;

        public CPPropObjClass Item(object index)
        {
            var item = m_props.m_items[Keys.Int(index) - 1];
            if (!m_views.TryGetValue(item, out var view))
                m_views[item] = view = new CPPropObjClass { m_item = item, ID = Keys.Int(index) };
            return view;
        }

        public void Add(object prop)
        {
            var view = (CPPropObjClass)prop;
            m_props.m_items.Add(view.m_item);
            m_views[view.m_item] = view;
        }

        public void Delete(object prop)
        {
            var view = (CPPropObjClass)prop;
            m_props.m_items.Remove(view.m_item);
            m_views.Remove(view.m_item);
        }
    }

    /// <summary>One named value of the custom data.</summary>
    public class CPPropObjClass
    {
        internal CustomProperty m_item = new CustomProperty { Name = "", Value = "" };

        public string name { get => m_item.Name; set => m_item.Name = value ?? ""; }
        public object Value { get => m_item.Value; set => m_item.Value = value; }
        public int ID { get; set; }
        public int permission { get; set; }
    }
}
