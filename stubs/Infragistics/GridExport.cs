// Stand-in for the grid exporters of Infragistics.Win.UltraWinGrid: the Excel exporter writes an
// .xlsx through the stand-in workbook (ClosedXML), the Word writer a .docx table (Open XML SDK), and
// the document exporter a PDF (PDFsharp) or a plain XPS (fixed pages of glyphs), both in an installed
// monospaced TrueType font. Each writes the visible columns' captions and the text of the rows shown,
// child rows indented under their parent.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Globalization;
using System.IO;
using System.IO.Compression;
using System.Linq;
using System.Security;
using System.Text;
using DocumentFormat.OpenXml.Packaging;
using W = DocumentFormat.OpenXml.Wordprocessing;
using Infragistics.Documents.Excel;
using PdfSharp.Drawing;
using PdfSharp.Fonts;
using PdfSharp.Pdf;

namespace Infragistics.Win.UltraWinGrid
{
    /// <summary>The header row and the rows of a grid as text, as the exporters write them.</summary>
    static class GridText
    {
        internal static List<string[]> Table(UltraGrid grid)
        {
            var lines = new List<string[]>();
            if (grid.DisplayLayout.Bands.Count == 0) return lines;
            lines.Add(grid.DisplayLayout.Bands[0].VisibleColumns.Select(c => c.Header.Caption).ToArray());
            foreach (UltraGridRow row in grid.Rows) Add(row, 0, lines);
            return lines;
        }

        static void Add(UltraGridRow row, int depth, List<string[]> lines)
        {
            if (row.Hidden || row.IsFilteredOut) return;
            var cells = row.Band.VisibleColumns.Select(c => row.Cells[c].Text).ToArray();
            if (depth > 0 && cells.Length > 0) cells[0] = new string(' ', depth * 2) + cells[0];
            lines.Add(cells);
            foreach (var band in row.ChildBands.Where(b => !b.Hidden))
                foreach (UltraGridRow child in row.ChildRows(band)) Add(child, depth + 1, lines);
        }

        /// <summary>The table as lines of fixed-width columns.</summary>
        internal static List<string> Lines(UltraGrid grid)
        {
            var t = Table(grid);
            int n = t.Count == 0 ? 0 : t.Max(r => r.Length);
            var widths = Enumerable.Range(0, n).Select(i => t.Max(r => i < r.Length ? r[i].Length : 0)).ToArray();
            return t.Select(r => string.Join("  ", r.Select((s, i) => s.PadRight(widths[i])))).ToList();
        }
    }
}

namespace Infragistics.Win.UltraWinGrid.ExcelExport
{
    public class UltraGridExcelExporter : Component
    {
        public UltraGridExcelExporter() { }
        public UltraGridExcelExporter(IContainer container) { container?.Add(this); }

        /// <summary>Writes the grid to the first sheet of a new workbook and saves it.</summary>
        public Workbook Export(UltraGrid grid, string fileName)
        {
            var book = new Workbook(WorkbookFormat.Excel2007);
            Export(grid, book);
            book.Save(fileName);
            return book;
        }

        public Workbook Export(UltraGrid grid, Workbook workbook) =>
            Export(grid, workbook.Worksheets.Count > 0 ? workbook.Worksheets[0] : workbook.Worksheets.Add("Sheet1"), workbook);

        /// <summary>Writes the grid to the given sheet of its workbook.</summary>
        public void Export(UltraGrid grid, Worksheet worksheet) => Export(grid, worksheet, null);

        Workbook Export(UltraGrid grid, Worksheet sheet, Workbook workbook)
        {
            var t = GridText.Table(grid);
            for (int r = 0; r < t.Count; r++)
                for (int c = 0; c < t[r].Length; c++)
                    sheet.Rows[r].Cells[c].Value = r > 0 && double.TryParse(t[r][c], NumberStyles.Any, CultureInfo.CurrentCulture, out var d) ? (object)d : t[r][c];
            return workbook;
        }
    }
}

namespace Infragistics.Win.UltraWinGrid
{
    /// <summary>The grid's text as a printed document, one page after another.</summary>
    static class GridPrint
    {
        internal static System.Drawing.Printing.PrintDocument Document(UltraGrid grid)
        {
            var lines = GridText.Lines(grid);
            int next = 0;
            var doc = new System.Drawing.Printing.PrintDocument { DocumentName = grid.Name };
            doc.BeginPrint += (s, e) => next = 0;
            doc.PrintPage += (s, e) =>
            {
                using (var font = new System.Drawing.Font(System.Drawing.FontFamily.GenericMonospace, 8))
                {
                    float y = e.MarginBounds.Top, h = font.GetHeight(e.Graphics);
                    while (next < lines.Count && y + h <= e.MarginBounds.Bottom)
                    { e.Graphics.DrawString(lines[next++], font, System.Drawing.Brushes.Black, e.MarginBounds.Left, y); y += h; }
                }
                e.HasMorePages = next < lines.Count;
            };
            return doc;
        }
    }
}

namespace Infragistics.Win.UltraWinGrid.WordWriter
{
    public class UltraGridWordWriter : Component
    {
        public UltraGridWordWriter() { }
        public UltraGridWordWriter(IContainer container) { container?.Add(this); }

        /// <summary>Writes the grid as a table in a new Word document.</summary>
        public void Export(UltraGrid grid, string fileName)
        {
            using (var doc = WordprocessingDocument.Create(fileName, DocumentFormat.OpenXml.WordprocessingDocumentType.Document))
            {
                var main = doc.AddMainDocumentPart();
                var table = new W.Table(new W.TableProperties(new W.TableBorders(
                    new W.TopBorder { Val = W.BorderValues.Single, Size = 4 }, new W.BottomBorder { Val = W.BorderValues.Single, Size = 4 },
                    new W.LeftBorder { Val = W.BorderValues.Single, Size = 4 }, new W.RightBorder { Val = W.BorderValues.Single, Size = 4 },
                    new W.InsideHorizontalBorder { Val = W.BorderValues.Single, Size = 4 }, new W.InsideVerticalBorder { Val = W.BorderValues.Single, Size = 4 })));
                // Each row goes in as plain text cells under single borders, child rows marked
                // only by leading spaces in their first cell; the Infragistics writer also carries
                // the grid's appearance into the table, which this stub does not.
                foreach (var r in GridText.Table(grid))
                    table.Append(new W.TableRow(r.Select(s => new W.TableCell(new W.Paragraph(new W.Run(new W.Text(s) { Space = DocumentFormat.OpenXml.SpaceProcessingModeValues.Preserve }))))));
                main.Document = new W.Document(new W.Body(table));
                main.Document.Save();
            }
        }
    }
}

namespace Infragistics.Win.UltraWinGrid.DocumentExport
{
    public enum GridExportFileFormat { PDF, XPS }

    public class UltraGridDocumentExporter : Component
    {
        const int LinesPerPage = 50;

        public UltraGridDocumentExporter() { }
        public UltraGridDocumentExporter(IContainer container) { container?.Add(this); }

        public void Export(UltraGrid grid, string fileName, GridExportFileFormat format)
        {
            var lines = GridText.Lines(grid);
            var pages = new List<List<string>>();
            // Pages are cut at a fixed fifty lines of padded text, and an empty grid still gives
            // one empty page; the Infragistics exporter lays out the grid's cells with their
            // appearance and borders rather than text lines.
            for (int i = 0; i < Math.Max(lines.Count, 1); i += LinesPerPage) pages.Add(lines.Skip(i).Take(LinesPerPage).ToList());
            if (format == GridExportFileFormat.PDF) WritePdf(fileName, pages); else WriteXps(fileName, pages);
        }

        // A landscape A4 PDF written with PDFsharp, in the machine's monospaced TrueType font.
        static void WritePdf(string fileName, List<List<string>> pages)
        {
            if (GlobalFontSettings.FontResolver == null) GlobalFontSettings.FontResolver = new MonospacedFontResolver();
            int width = pages.SelectMany(p => p).Select(l => l.Length).DefaultIfEmpty(0).Max();
            // The font shrinks so the widest line fits the page, for example 130 characters give
            // about 10 points and 260 give 5, while the XPS pages keep one fixed size whatever the
            // width.
            double size = Math.Min(10, 780.0 / Math.Max(width, 1) / 0.6);
            var font = new XFont("Monospaced", size);
            using (var doc = new PdfDocument())
            {
                doc.Options.NoCompression = true;   // PDFsharp's deflate streams fail their checksum under Mono
                doc.Options.CompressContentStreams = false;
                foreach (var lines in pages)
                {
                    var page = doc.AddPage();
                    page.Size = PdfSharp.PageSize.A4;
                    page.Orientation = PdfSharp.PageOrientation.Landscape;
                    using (var g = XGraphics.FromPdfPage(page))
                        for (int l = 0; l < lines.Count; l++) g.DrawString(lines[l], font, XBrushes.Black, 30, 35 + l * size * 1.2);
                }
                doc.Save(fileName);
            }
        }

        /// <summary>Gives PDFsharp the installed monospaced font for every typeface it is asked for.</summary>
        sealed class MonospacedFontResolver : IFontResolver
        {
            public FontResolverInfo ResolveTypeface(string familyName, bool bold, bool italic) => new FontResolverInfo("Monospaced");
            public byte[] GetFont(string faceName) =>
                File.ReadAllBytes(FindMonospacedFont() ?? throw new FileNotFoundException("No TrueType font found to embed in the PDF document."));
        }

        // An XPS package: one fixed page per page of lines, drawn with an installed monospaced font.
        static void WriteXps(string fileName, List<List<string>> pages)
        {
            string font = FindMonospacedFont() ?? throw new FileNotFoundException("No TrueType font found to embed in the XPS document.");
            using (var zip = new ZipArchive(new FileStream(fileName, FileMode.Create), ZipArchiveMode.Create))
            {
                void Part(string name, string text) { using (var w = new StreamWriter(zip.CreateEntry(name).Open(), new UTF8Encoding(false))) w.Write(text); }
                Part("[Content_Types].xml", "<Types xmlns=\"http://schemas.openxmlformats.org/package/2006/content-types\">" +
                    "<Default Extension=\"rels\" ContentType=\"application/vnd.openxmlformats-package.relationships+xml\"/>" +
                    "<Default Extension=\"fdseq\" ContentType=\"application/vnd.ms-package.xps-fixeddocumentsequence+xml\"/>" +
                    "<Default Extension=\"fdoc\" ContentType=\"application/vnd.ms-package.xps-fixeddocument+xml\"/>" +
                    "<Default Extension=\"fpage\" ContentType=\"application/vnd.ms-package.xps-fixedpage+xml\"/>" +
                    "<Default Extension=\"ttf\" ContentType=\"application/vnd.ms-opentype\"/></Types>");
                Part("_rels/.rels", "<Relationships xmlns=\"http://schemas.openxmlformats.org/package/2006/relationships\">" +
                    "<Relationship Id=\"R0\" Type=\"http://schemas.microsoft.com/xps/2005/06/fixedrepresentation\" Target=\"/FixedDocSeq.fdseq\"/></Relationships>");
                Part("FixedDocSeq.fdseq", "<FixedDocumentSequence xmlns=\"http://schemas.microsoft.com/xps/2005/06\"><DocumentReference Source=\"/Documents/1/FixedDoc.fdoc\"/></FixedDocumentSequence>");
                Part("Documents/1/FixedDoc.fdoc", "<FixedDocument xmlns=\"http://schemas.microsoft.com/xps/2005/06\">" +
                    string.Concat(pages.Select((p, i) => $"<PageContent Source=\"/Documents/1/Pages/{i + 1}.fpage\"/>")) + "</FixedDocument>");
                zip.CreateEntryFromFile(font, "Resources/Font.ttf");
                for (int i = 0; i < pages.Count; i++)
                {
                    var sb = new StringBuilder("<FixedPage xmlns=\"http://schemas.microsoft.com/xps/2005/06\" Width=\"1122.5\" Height=\"793.7\" xml:lang=\"und\">");
                    for (int l = 0; l < pages[i].Count; l++)
                        if (pages[i][l].Trim().Length > 0)
                            sb.Append($"<Glyphs Fill=\"#FF000000\" FontUri=\"/Resources/Font.ttf\" FontRenderingEmSize=\"11\" OriginX=\"40\" OriginY=\"{50 + l * 14}\" UnicodeString=\"{SecurityElement.Escape(pages[i][l].TrimEnd())}\"/>");
                    Part($"Documents/1/Pages/{i + 1}.fpage", sb.Append("</FixedPage>").ToString());
                    Part($"Documents/1/Pages/_rels/{i + 1}.fpage.rels", "<Relationships xmlns=\"http://schemas.openxmlformats.org/package/2006/relationships\">" +
                        "<Relationship Id=\"F0\" Type=\"http://schemas.microsoft.com/xps/2005/06/required-resource\" Target=\"/Resources/Font.ttf\"/></Relationships>");
                }
            }
        }

        static string FindMonospacedFont()
        {
            foreach (var dir in new[] { Environment.GetFolderPath(Environment.SpecialFolder.Fonts), "/usr/share/fonts", "/usr/local/share/fonts" })
            {
                if (string.IsNullOrEmpty(dir) || !Directory.Exists(dir)) continue;
                var fonts = Directory.GetFiles(dir, "*.ttf", SearchOption.AllDirectories);
                var mono = fonts.Where(f => Path.GetFileName(f).IndexOf("mono", StringComparison.OrdinalIgnoreCase) >= 0 || Path.GetFileName(f).StartsWith("cour", StringComparison.OrdinalIgnoreCase))
                    .OrderBy(f => Path.GetFileName(f).Length).FirstOrDefault();   // the regular face: "DejaVuSansMono.ttf" before "-Bold"
                if (mono != null || fonts.Length > 0) return mono ?? fonts[0];
            }
            return null;
        }
    }
}
