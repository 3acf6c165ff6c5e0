using System;

namespace PELVILIN.Client.WinUI
{
    /// <summary>
    /// Event data of the controls' events: the object the event is about (a folder, document,
    /// version, tree node, folder item or option pair), or null.
    /// </summary>
    public class ICEventArgs : EventArgs
    {
        public ICEventArgs(object eventObject)
        {
            EventObject = eventObject;
        }

        public object EventObject { get; }
    }
}
