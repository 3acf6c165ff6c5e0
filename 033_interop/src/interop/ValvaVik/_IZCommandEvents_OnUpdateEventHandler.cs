/*
 * Parameterless handler signature for a command's update event notification.
 */
namespace interop.ValvaVik {
    public delegate void _IZCommandEvents_OnUpdateEventHandler();
}
