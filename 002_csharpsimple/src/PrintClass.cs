/*
 * Prints a view's scene through the PrintDocument page event. OnPrintPage reads the view window's
 * size in pixels, then fills HOutputHandlerOptions with that size, the view's camera, its model
 * key and the page size in inches. It then opens a temporary printer driver segment tied to the
 * printer's device context and hands it to HUtility.TwoPassPrint. Afterwards it deletes that
 * segment and releases the device context. The view segment must be open while its size is queried
 * and closed before the driver segment is opened.
 */
using System;
using System.Runtime.InteropServices;
using System.Drawing;
using System.Drawing.Printing;

public class PrintClass:PrintDocument
{
	public HBaseView m_pView;

	[DllImport("user32.dll")] public static extern IntPtr GetDesktopWindow();
	public IntPtr window_id;
	public IntPtr window_id2;
	public IntPtr hDC;
			
	public PrintClass (HBaseView view)
	{
		m_pView = view;
	}

	protected override void OnPrintPage (PrintPageEventArgs e)
	{
		base.OnPrintPage (e);
		
		HOutputHandlerOptions options = new HOutputHandlerOptions ();
		
		string segment = "/driver/msw/printer"; 
		
		HCS.Open_Segment_By_Key (m_pView.GetViewKey());
		
		// calculate the size of the output
		System.Text.StringBuilder sb = new System.Text.StringBuilder (500);
		// With the view segment open, "." refers to it, so the reply describes the view's window;
		// only the first two comma-separated fields are used, and a reply with fewer fields makes
		// the index or parse throw.
		HCS.Show_Device_Info (".", "pixels", sb);
		string s = sb.ToString();
		string [] actual_size = s.Split(',');
		
		float width = 0;
		float height = 0;
		
		// A reply such as "800,600" gives width 800 and height 600.
		width =   float.Parse(actual_size[0]);
		height =  float.Parse(actual_size[1]);
		
		options.WindowHeight (height);
		options.WindowWidth (width);
		options.ForceGrayscale (false);
		options.m_pCamera = new HCamera ();
		m_pView.GetCamera (options.m_pCamera);
		options.m_pHBaseView = m_pView;
		options.m_Key = m_pView.GetModelKey();
		
		// PageBounds is in hundredths of an inch, so a width of 850 becomes 8.5.
		options.m_Paper_Width = e.PageBounds.Width  / 100.0f;  // in inches
		options.m_Paper_Height = e.PageBounds.Height / 100.0f;  // in inches
		options.m_Paper_Dpi = 300;
		
		// GetHdc must be paired with the ReleaseHdc at the end of this method; the same handle is
		// passed both as the second window ID and as the output format.
		window_id2 = hDC = e.Graphics.GetHdc();
		window_id = GetDesktopWindow();
		
		HCS.Close_Segment ();
		HCS.Open_Segment (segment);
		{
			long driver_debug_flags = 0;
			// The flags are ORed into one number that is written into the driver options string
			// below.
			driver_debug_flags |= 262144;
			driver_debug_flags |= 131072;
			driver_debug_flags |= 2097152;
			driver_debug_flags |= 32;
			HCS.Set_Driver_Options ("debug = " + driver_debug_flags + ","
			                        + "special events, "
			                        + "disable input = all,"
			                        + "subscreen stretching, "
			                        + "isolated,"
			                        + "use window ID = 0x" + window_id.ToString("X") + ","
			                        + "use window ID2 = 0x" + window_id2.ToString("X") + ","
			                        + "output format = 0x" + hDC.ToString("X"));
			HCS.Control_Update_By_Key (m_pView.GetViewKey(), "unset redraw");
			
			// The driver segment is closed before TwoPassPrint, which receives it by name.
			HCS.Close_Segment ();
			HUtility.TwoPassPrint (segment, options);
			
			// The segment is deleted after each page, so every call to OnPrintPage builds a fresh
			// one.
			HCS.Delete_Segment (segment);
			e.Graphics.ReleaseHdc ();
		}
	}
	
}
