// The host's application-framework interfaces and type-library arrays that the parts name and no
// file of the first commit declared. AppFrameworkClass is the host's class: the plain stand-in in
// stubs/CadHost/AppFrameworkClass.cs is compiled into this library.
using System.Runtime.InteropServices;

namespace DordaTra
{
    [ComImport]
    [Guid("6B1C2E3A-4F5D-4A7B-9C8D-0E1F2A3B4C5D")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface IAppFrameworkDisp
    {
        string SysAppDataDir { get; }
        string UserAppDataDir { get; }
        string CurrentLangName { get; }
        int CurrentLangID { get; }
        string ProductName { get; }
        string HumanRedableVersion { get; }
    }

    [ComImport]
    [Guid("6B1C2E3A-4F5D-4A7B-9C8D-0E1F2A3B4C5E")]
    [CoClass(typeof(AppFrameworkClass))]
    public interface AppFramework : IAppFrameworkDisp { }

    // Names of the type library's array types; 005 imports them and reads no member.
    public static class SysEyeShapeComponentArray { }

    public static class SysEyeShapeVariableArray { }
}
