using System;
using System.Linq;
using System.Runtime.InteropServices;

namespace PELVILIN.Client.DALRAREL.Utils
{
    /// <summary>
    /// Creates a host class by its COM class id: a class of that Guid in a loaded assembly (the host
    /// process's own), else through COM.
    /// </summary>
    public static class HostObjectUtil
    {
        public static object CreateByCLSID(Guid clsid)
        {
            Type type = AppDomain.CurrentDomain.GetAssemblies()
                .SelectMany(a => { try { return a.GetTypes(); } catch { return new Type[0]; } })
                .FirstOrDefault(t => t.IsClass && !t.IsAbstract && t.GetCustomAttributes(typeof(GuidAttribute), false)
                    .Cast<GuidAttribute>().Any(g => new Guid(g.Value) == clsid));
            return Activator.CreateInstance(type ?? Marshal.GetTypeFromCLSID(clsid));
        }
    }
}
