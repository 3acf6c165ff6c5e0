// Example: writes, reads back and deletes a value under a test key through RegistryUtils.
// Run: mono bin/RegistryExample.exe (Mono keeps the registry in a file).
using System;
using RMSClinetTool;

static class Program
{
    static void Main()
    {
        var key = RegistryUtils.GetRegistryKey(@"SOFTWARE\RMSClinetTool\Example", true);
        RegistryUtils.SetRegistryValue(key, "Count", 42);
        Console.WriteLine("read back: " + RegistryUtils.GetRegistryValueInt(key, "Count"));
        RegistryUtils.DeleteKeyValues(key);
        Console.WriteLine("after delete: '" + RegistryUtils.GetRegistryValueString(key, "Count") + "'");
    }
}
