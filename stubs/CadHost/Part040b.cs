// stubs/CadHost: a plain stand-in of the CAD host (not the host itself). The configurations of a
// scene as the PRO Active Manager (040) keeps them through the scene's configuration manager: a
// configuration is named and records the suppression of the scene's parts and assemblies (and of
// their features when it stores feature suppression) and, when it stores positions, each shape's
// position; activating one gives the shapes back what it recorded (a shape added since takes its
// default suppression state). A scene with no configuration, or whose active one is named
// "Default", is in its default configuration. Configurations live as long as the page (they are
// not written to the scene file). A part's finish as the typed API gives it (IZPart.SurfaceFinish):
// the finish of its surface finish component (7), whose transparency 040 sets.
using System;
using System.Collections.Generic;
using System.Linq;
using interop.ValvaVik;

namespace CadHost
{
    public partial class Page
    {
        internal readonly List<SceneConfiguration> m_configurations = new List<SceneConfiguration>();
        internal SceneConfiguration m_activeConfiguration;
    }

    public partial class ConfigurationMgr
    {
        private static readonly Configuration s_default = new Configuration();

        /// <summary>The page whose configurations these are.</summary>
        public Page Page { get; set; }

        private ZConfiguration Active => (ZConfiguration)Page?.m_activeConfiguration ?? s_default;

        public int Count => Page.m_configurations.Count;

        /// <summary>A configuration by 1-based index or by name (Nothing when there is none of that name).</summary>
        public ZConfiguration Item(object index)
            => index is string name ? Page.m_configurations.FirstOrDefault(c => c.Name == name) : Page.m_configurations[Keys.Int(index) - 1];

        /// <summary>A new configuration recording the scene as it is now; it becomes the active one.</summary>
        public ZConfiguration CreateConfiguration(string bstrName, bool vbStorePositions, bool vbStoreFeatureSuppression, bool vbDefaultSuppressed)
        {
            if (string.IsNullOrWhiteSpace(bstrName) || Page.m_configurations.Any(c => c.Name == bstrName))
                throw new ArgumentException("A configuration needs a new name: '" + bstrName + "'.");
            var config = new SceneConfiguration(Page, bstrName)
            {
                StorePositions = vbStorePositions,
                StoreFeatureSuppression = vbStoreFeatureSuppression,
                DefaultSuppressed = vbDefaultSuppressed,
            };
            config.Update();
            Page.m_configurations.Add(config);
            Page.m_activeConfiguration = config;
            return config;
        }

        public void DeleteConfiguration(string bstrName)
        {
            var config = Page.m_configurations.FirstOrDefault(c => c.Name == bstrName) ?? throw new ArgumentException("No configuration '" + bstrName + "'.");
            Page.m_configurations.Remove(config);
            if (Page.m_activeConfiguration == config) Page.m_activeConfiguration = null;
        }
    }

    public class SceneConfiguration : ZConfiguration
    {
        private readonly Page m_page;
        private readonly Dictionary<Shape, bool> m_suppressed = new Dictionary<Shape, bool>();
        private readonly Dictionary<Shape, object[]> m_positions = new Dictionary<Shape, object[]>();
        private string m_name;

        internal SceneConfiguration(Page page, string name) { m_page = page; m_name = name; }

        public string Name
        {
            get => m_name;
            set
            {
                if (string.IsNullOrWhiteSpace(value) || m_page.m_configurations.Any(c => c != this && c.Name == value))
                    throw new ArgumentException("A configuration needs a new name: '" + value + "'.");
                m_name = value;
            }
        }

        public bool StorePositions { get; set; }
        public bool StoreFeatureSuppression { get; set; }
        public bool DefaultSuppressed { get; set; }
        public bool IsDefault => string.Equals(m_name, "Default", StringComparison.OrdinalIgnoreCase);

        private bool Records(Shape s) => StoreFeatureSuppression || s.Element is PartElement || s.Element is AssemblyElement;

        /// <summary>Records the scene as it is now.</summary>
        public void Update()
        {
            m_suppressed.Clear();
            m_positions.Clear();
            foreach (var s in m_page.AllShapes().Where(Records))
            {
                m_suppressed[s] = s.Suppressed;
                if (StorePositions)
                {
                    var position = s.Component((int)DordaTra.EyeShapeComponentTypes.eyeComponentPosition, false);
                    if (position != null) m_positions[s] = Enumerable.Range(1, 7).Select(i => position.Variable(i)?.Value).ToArray();
                }
            }
        }

        /// <summary>Gives the shapes what this configuration recorded; it becomes the active one.</summary>
        public void Activate(bool bUpdateAllConfigsFirst)
        {
            if (bUpdateAllConfigsFirst) m_page.m_activeConfiguration?.Update();
            foreach (var s in m_page.AllShapes().Where(Records))
            {
                s.Suppressed = m_suppressed.TryGetValue(s, out var suppressed) ? suppressed : DefaultSuppressed;
                if (m_positions.TryGetValue(s, out var values))
                {
                    var position = s.Component((int)DordaTra.EyeShapeComponentTypes.eyeComponentPosition, true);
                    for (int i = 0; i < values.Length; i++)
                        if (values[i] != null) position.Variable(i + 1).Value = values[i];
                }
            }
            m_page.m_activeConfiguration = this;
        }
    }

    public partial class SurfaceFinish : ZSurfaceFinish
    {
        int IZSurfaceFinish.Color { get => SurfaceColor; set => SurfaceColor = value; }
        ZTexture IZSurfaceFinish.Texture => null;
    }
}
