// stubs/CadHost: a plain stand-in of the CAD host (not the host itself). What the image capture
// (029) asks of a scene: a picture of it, or of its selected elements, written to a file. The host
// renders the 3D view; the stand-in renders nothing and draws a plain picture instead: on white, a
// top view (X to the right, Y up) of the size boxes of the shapes, each filled light blue, outlined
// in dark gray and named, fitted to the picture.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.Linq;
using interop.ValvaVik;

namespace CadHost
{
    public partial class Page
    {
        /// <summary>The fill of a shape's box in ExportImage's picture.</summary>
        public static readonly Color ExportImageFill = Color.FromArgb(176, 196, 222);

        /// <summary>Writes a picture of lWidth x lHeight pixels of the scene's visible top-level
        /// shapes (with vbSelectedOnly, of the selected shapes) to the file, in the format given.</summary>
        public void ExportImage(string bstrFileName, eZImageFormat eFormat, int lWidth, int lHeight, bool vbSelectedOnly)
        {
            IEnumerable<Shape> shapes = vbSelectedOnly ? m_selection.OfType<Shape>() : Shape.m_children.Where(s => !s.IsHidden);
            // Each box in the scene's frame: moved by the origins of the shapes above it.
            var boxes = shapes.Select(s =>
            {
                var b = s.BoundingBox;
                double dx = 0, dy = 0;
                for (var p = s.Parent; p != null; p = p.Parent) { dx += p.BoundingBox.MinX; dy += p.BoundingBox.MinY; }
                return (s.Name, Rect: new RectangleF((float)(b.MinX + dx), (float)(b.MinY + dy), (float)(b.MaxX - b.MinX), (float)(b.MaxY - b.MinY)));
            }).ToList();

            using (var bitmap = new Bitmap(lWidth, lHeight))
            {
                using (var g = Graphics.FromImage(bitmap))
                {
                    g.Clear(Color.White);
                    if (boxes.Count > 0)
                    {
                        var all = boxes.Select(b => b.Rect).Aggregate(RectangleF.Union);
                        float scale = Math.Min(lWidth * 0.8f / Math.Max(all.Width, 1e-6f), lHeight * 0.8f / Math.Max(all.Height, 1e-6f));
                        using (var fill = new SolidBrush(ExportImageFill))
                            foreach (var (name, r) in boxes)
                            {
                                // Y up: the picture's rows run down.
                                var px = new RectangleF(lWidth / 2f + (r.X - all.X - all.Width / 2) * scale,
                                                        lHeight / 2f - (r.Bottom - all.Y - all.Height / 2) * scale,
                                                        Math.Max(r.Width * scale, 1), Math.Max(r.Height * scale, 1));
                                g.FillRectangle(fill, px);
                                g.DrawRectangle(Pens.DimGray, px.X, px.Y, px.Width, px.Height);
                                g.DrawString(name, SystemFonts.DefaultFont, Brushes.Black, px.X + 2, px.Y + 2);
                            }
                    }
                }
                var format = eFormat == eZImageFormat.Z_IMAGE_JPG ? ImageFormat.Jpeg : eFormat == eZImageFormat.Z_IMAGE_TIF ? ImageFormat.Tiff
                    : eFormat == eZImageFormat.Z_IMAGE_GIF ? ImageFormat.Gif : ImageFormat.Bmp;
                bitmap.Save(bstrFileName, format);
            }
        }
    }
}
