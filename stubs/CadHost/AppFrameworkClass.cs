// Stand-in of the CAD host: the host's application-framework class (the parts create it with New).
// It answers from this machine: data folders under the user's profile, English as the language.
// Compiled into 019_DordaTra (DordaTra.csproj), beside the interfaces it implements.
using System;
using System.IO;
using System.Runtime.InteropServices;

namespace DordaTra
{
    [ClassInterface(ClassInterfaceType.None)]
    public class AppFrameworkClass : AppFramework
    {
        public string ProductName => "CadHost";

        public string HumanRedableVersion => "1.0";

        // Shared data of the host: the local application-data folder.
        public string SysAppDataDir =>
            Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), ProductName);

        // The user's own data: the roaming application-data folder (the host makes it, 004 writes there).
        public string UserAppDataDir =>
            Directory.CreateDirectory(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), ProductName)).FullName;

        public string CurrentLangName => "en-US";

        // The host's language index; 0 is English (010 picks the English standard on 0).
        public int CurrentLangID => 0;
    }
}
