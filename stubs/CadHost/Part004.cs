// stubs/CadHost: a plain stand-in of the CAD host (not the host itself). What the custom hole (004)
// asks of a hole shape: a surface finish on the faces that a curve of its profile makes, set and
// taken off by the curve's ID. Each is a surface finish component (7) of the shape with the curve ID
// and the texture's projection as its settings (so the scene file keeps and prints them); the
// texture file is kept by name. The stand-in draws no texture.
using System.Linq;

namespace CadHost
{
    public partial class Shape
    {
        private Component FinishOfCurve(object curveId)
            => Components(DordaTra.EyeShapeComponentTypes.eyeComponentSurfaceFinish).Cast<Component>()
                .FirstOrDefault(c => c.Setting("CurveID") != null && c.CurveID == Keys.Int(curveId));

        /// <summary>The finish of the faces that curve curveId makes; made when there is none.</summary>
        public Component AddSurFinishToShapeByCurveID(object curveId)
        {
            var finish = FinishOfCurve(curveId);
            if (finish == null)
            {
                finish = Components(DordaTra.EyeShapeComponentTypes.eyeComponentSurfaceFinish).Add();
                finish.CurveID = Keys.Int(curveId);
            }
            return finish;
        }

        /// <summary>Takes the finish off the faces that curve curveId makes, if they have one.</summary>
        public void RemoveSurFinishFromShapeByCurveID(object curveId)
        {
            var finish = FinishOfCurve(curveId);
            if (finish != null) m_components.Remove(finish);
        }
    }

    public partial class Component
    {
        /// <summary>Of a finish: the ID of the curve whose faces it covers.</summary>
        internal int CurveID { get => (int)Number("CurveID"); set => Set("CurveID", value); }

        /// <summary>Of a finish: the image file laid on the faces.</summary>
        public string TextureFile { get; set; } = "";

        /// <summary>Of a finish: how the image is laid on (DordaTra.EyeTextureProjectionTypes).</summary>
        public int ProjectionType { get => (int)Number("ProjectionType"); set => Set("ProjectionType", value); }

        /// <summary>Of a finish: the width and height one image covers.</summary>
        public double ProjectionWidth { get => Number("ProjectionWidth"); set => Set("ProjectionWidth", value); }
        public double ProjectionHeight { get => Number("ProjectionHeight"); set => Set("ProjectionHeight", value); }
    }
}
