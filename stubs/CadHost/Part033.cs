// The host's utility class (its COM class id as 033 creates it): finds the files a scene file on
// disk links to, from the file's own `link "..."` lines, without opening it as a document.
using System;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using interop.ValvaVik;

namespace CadHost
{
    [Guid("4120EDCC-793E-4315-AE83-27E6083EC282")]
    public class HostUtility : ZUtility
    {
        /// <summary>The linked files that exist: as stored, else of that name beside the scene or in
        /// the working folder.</summary>
        public object FindLinkedFilesOfHardDriveFile(string bstrFileName, bool vbOption, string bstrWorkingFolder, out object pvarFileName)
        {
            pvarFileName = bstrFileName;
            if (!File.Exists(bstrFileName)) return null;
            string folder = Path.GetDirectoryName(Path.GetFullPath(bstrFileName));
            return File.ReadAllLines(bstrFileName)
                .Select(l => l.Trim())
                .Where(l => l.StartsWith("link "))
                .Select(l => l.Substring(5).Trim().Trim('"').Replace("\\\\", "\\"))
                .Select(p => File.Exists(p) ? Path.GetFullPath(p)
                    : new[] { folder, bstrWorkingFolder ?? "" }.Select(f => Path.Combine(f, Path.GetFileName(p.Replace('\\', '/')))).FirstOrDefault(File.Exists))
                .Where(p => p != null).Distinct().ToArray();
        }
    }
}
