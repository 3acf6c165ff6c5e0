namespace SelroRo
{
    /// <summary>
    /// Return codes of the ISMForm and ISMExtrude callbacks; ISMReturnOK is the default a tool
    /// returns when it has nothing to report.
    /// </summary>
    public enum ISMReturn
    {
        ISMReturnOK = 0
    }
}
