// Stand-in for the drawing-info COM server's classes EBInfo and DWGInfo (030's IEBInfo/IDWGInfo),
// which is Windows-only and not on these machines. DWGInfo reads the external references of an
// ASCII DXF file (BLOCK entries flagged as xref, group 70 bit 4, path in group 1); a binary DWG
// or an EB draft (.exb), whose formats are the server's own, does not open (OpenFile false).
using System;
using System.Collections.Generic;
using System.IO;

namespace SydatoInfoInterop
{
    public class DWGInfo : IDWGInfo
    {
        private List<string> xrefs;

        public bool OpenFile(string DwgFileName)
        {
            xrefs = null;
            if (!File.Exists(DwgFileName) || !DwgFileName.EndsWith(".dxf", StringComparison.OrdinalIgnoreCase)) return false;
            var lines = File.ReadAllLines(DwgFileName);
            var found = new List<string>();
            bool inBlock = false; int flags = 0; string path = null;
            for (int i = 0; i + 1 < lines.Length; i += 2)
            {
                string code = lines[i].Trim(), value = lines[i + 1].Trim();
                if (code == "0")
                {
                    if (inBlock && (flags & 4) != 0 && !string.IsNullOrEmpty(path)) found.Add(path);
                    inBlock = value == "BLOCK"; flags = 0; path = null;
                }
                else if (inBlock && code == "70") int.TryParse(value, out flags);
                else if (inBlock && code == "1") path = value;
            }
            xrefs = found;
            return true;
        }

        public void CloseFile() { xrefs = null; }

        public string[] GetXrefInfos() { return xrefs == null ? null : xrefs.ToArray(); }
    }

    public class EBInfo : IEBInfo
    {
        public bool OpenFile(string EbFileName) { return false; }

        public void CloseFile() { }

        public string[] GetXrefInfos() { return null; }

        public string[] Get3DFileInfo() { return null; }
    }
}
