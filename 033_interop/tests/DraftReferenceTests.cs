using System;
using System.IO;
using PELVILIN.Client.CADTools;
using Xunit;

namespace PELVILIN.Client.DALRAREL.Tests
{
    public class DraftReferenceTests
    {
        /// <summary>
        /// A drawing's external references (030, which the add-in's package composer calls for
        /// drafts): an xref block's file is found beside the drawing before its stored path; one
        /// found nowhere is left out.
        /// </summary>
        [Fact]
        public void ADxfDrawingsXrefsAreFoundBesideItOrNotAtAll()
        {
            string dir = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "cxdraft-" + Guid.NewGuid().ToString("N"))).FullName;
            try
            {
                File.WriteAllText(Path.Combine(dir, "frame.dwg"), "");
                string drawing = Path.Combine(dir, "sheet.dxf");
                File.WriteAllText(drawing, string.Join("\n", "0", "SECTION", "2", "BLOCKS",
                    "0", "BLOCK", "2", "FRAME", "70", "4", "1", "/elsewhere/frame.dwg",
                    "0", "BLOCK", "2", "GONE", "70", "4", "1", "/elsewhere/gone.dwg",
                    "0", "BLOCK", "2", "LOCAL", "70", "0", "1", "/elsewhere/local.dwg",
                    "0", "ENDSEC", "0", "EOF"));

                Assert.Equal(new[] { Path.Combine(dir, "frame.dwg") }, CxDraftTool.RetrieveExternalReferences(drawing));
            }
            finally
            {
                Directory.Delete(dir, true);
            }
        }
    }
}
