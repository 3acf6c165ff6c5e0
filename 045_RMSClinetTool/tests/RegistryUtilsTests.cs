using RMSClinetTool;
using Xunit;

public class RegistryUtilsTests
{
    [Fact]
    public void WritesReadsAndDeletesAValueUnderAKey()
    {
        var key = RegistryUtils.GetRegistryKey(@"SOFTWARE\RMSClinetTool\Tests", true);
        Assert.True(RegistryUtils.SetRegistryValue(key, "Count", 7));
        Assert.Equal(7, RegistryUtils.GetRegistryValueInt(key, "Count"));
        Assert.True(RegistryUtils.DeleteKeyValues(key));
        Assert.Equal(string.Empty, RegistryUtils.GetRegistryValueString(key, "Count"));
    }
}
