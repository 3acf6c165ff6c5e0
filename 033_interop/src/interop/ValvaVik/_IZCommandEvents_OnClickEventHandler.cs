/*
 * Parameterless handler signature for a command's click event notification.
 */
namespace interop.ValvaVik {
    public delegate void _IZCommandEvents_OnClickEventHandler();
}
