// Stand-in for the HOOPS 3D toolkit's output options and printing utility, which are not available here:
// TwoPassPrint draws a view's scene into the device context named by a driver segment's "output format"
// option (the printer page's HDC).
using System;
using System.Drawing;

public class HOutputHandlerOptions
{
    public HCamera m_pCamera;
    public HBaseView m_pHBaseView;
    public long m_Key;
    public float m_Paper_Width;
    public float m_Paper_Height;
    public int m_Paper_Dpi;
    internal float m_WindowWidth, m_WindowHeight;
    internal bool m_ForceGrayscale;

    public void WindowWidth(float width) => m_WindowWidth = width;

    public void WindowHeight(float height) => m_WindowHeight = height;

    public void ForceGrayscale(bool grayscale) => m_ForceGrayscale = grayscale;
}

public static class HUtility
{
    /// <summary>
    /// Prints the scene under options.m_Key as options.m_pHBaseView shows it through options.m_pCamera. The
    /// first pass lays the window's proportions out on the paper (m_Paper_Width/Height inches); the second
    /// draws the scene there, on the HDC given as the driver segment's "output format".
    /// </summary>
    public static void TwoPassPrint(string driver, HOutputHandlerOptions options)
    {
        HSegment segment = SceneDb.Find(driver);
        string hdc;
        if (segment == null || !segment.DriverOptions.TryGetValue("output format", out hdc))
            throw new ArgumentException("HOOPS stand-in: " + driver + " is not a driver segment with an output format");
        using (Graphics g = Graphics.FromHdc(new IntPtr(Convert.ToInt64(hdc, 16))))
        {
            float paperWidth = options.m_Paper_Width * g.DpiX, paperHeight = options.m_Paper_Height * g.DpiY;
            float scale = options.m_WindowWidth > 0 && options.m_WindowHeight > 0
                ? Math.Min(paperWidth / options.m_WindowWidth, paperHeight / options.m_WindowHeight) : 1;
            var area = new RectangleF(0, 0, options.m_WindowWidth * scale, options.m_WindowHeight * scale);
            options.m_pHBaseView.Render(g, area, options.m_pCamera, SceneDb.ByKey(options.m_Key), options.m_ForceGrayscale);
        }
    }
}
