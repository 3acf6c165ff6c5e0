namespace VELVEVO.Common.Message
{
    /// <summary>
    /// The check-in dialog (035) imports this namespace but uses none of its names; this class
    /// only declares the namespace so that its using line resolves.
    /// </summary>
    public static class NamespaceInfo
    {
    }
}
