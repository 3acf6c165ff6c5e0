// Stand-in for Win32HWNDWrapper, which is not available here: wraps a window handle (the host's main
// window) as an IWin32Window, so that a form can be shown owned by that window (Show/ShowDialog(owner)).
// In the global namespace, where the parts find it without an Imports/using line.
using System;
using System.Windows.Forms;

public class Win32HWNDWrapper : IWin32Window
{
    private readonly IntPtr m_hWnd;

    public Win32HWNDWrapper(IntPtr hWnd)
    {
        m_hWnd = hWnd;
    }

    public IntPtr Handle => m_hWnd;
}
