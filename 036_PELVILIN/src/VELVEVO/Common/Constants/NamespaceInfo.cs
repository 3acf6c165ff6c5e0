namespace VELVEVO.Common.Constants
{
    /// <summary>
    /// HttpUtil, CFileUtil and IccsFileUtil import this namespace but use none of its names; this
    /// class only declares the namespace so that their using lines resolve.
    /// </summary>
    public static class NamespaceInfo
    {
    }
}
