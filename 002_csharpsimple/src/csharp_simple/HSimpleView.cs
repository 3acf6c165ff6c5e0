/*
 * A view subclass that only forwards construction and Init to HBaseView.
 */
using System;

namespace csharp_simple
{
	public class HSimpleView : HBaseView
	{
		public HSimpleView(HBaseModel model, string alias, string driver_type, string instance_name, IntPtr window_handle, IntPtr colormap, IntPtr clip_override, IntPtr window_handle_2) : base(model, alias, driver_type, instance_name, window_handle, colormap, clip_override, window_handle_2)
		{
			
		}
		
		/// <summary>
		/// Takes only a single window handle; the other constructor also passes a colormap, a clip
		/// override and a second window handle.
		/// </summary>
		public HSimpleView(HBaseModel model, string alias, string driver_type, string instance_name, IntPtr window_handle) : base(model, alias, driver_type, instance_name, window_handle)
		{
		}
		public override void Init()
		{
			base.Init ();
		}
	}
}
