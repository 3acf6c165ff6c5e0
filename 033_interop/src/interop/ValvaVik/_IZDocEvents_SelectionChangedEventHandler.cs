/*
 * Parameterless handler signature raised when a document's selection changes.
 */
namespace interop.ValvaVik {
    public delegate void _IZDocEvents_SelectionChangedEventHandler();
}
