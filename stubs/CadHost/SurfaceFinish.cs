// stubs/CadHost: a plain stand-in of the CAD host (not the host itself). The finish that a surface
// finish component (7) holds: the light and colour values a part writes and reads back.
namespace CadHost
{
    public partial class Component
    {
        private SurfaceFinish m_surfaceFinish;

        public SurfaceFinish SurfaceFinish
        {
            get => m_surfaceFinish ?? (m_surfaceFinish = new SurfaceFinish());
            set => m_surfaceFinish = value;
        }
    }

    public partial class SurfaceFinish
    {
        public double AmbientIntensity { get; set; }
        public double EdgeTransparency { get; set; }
        public bool EdgeTransparencyOn { get; set; }
        public double EmissionIntensity { get; set; }
        public int HighlightsColor { get; set; }
        public double HighlightsIntensity { get; set; }
        public double HighlightsShininess { get; set; }
        public double IndexOfRefraction { get; set; }
        public bool Metallic { get; set; }
        public int SurfaceColor { get; set; }
        public double SurfaceColorIntensity { get; set; }
        public double Transparency { get; set; }
    }
}
