/*
 * Relays begin, move and end drag callbacks for a ZHandle to separate public delegate fields,
 * passing the handle and x, y coordinates through unchanged; a null delegate skips its callback.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace interop.ValvaVik
{
	[TypeLibType(TypeLibTypeFlags.FHidden)]
	[ClassInterface(ClassInterfaceType.None)]
	public sealed class _IZHandleEvents_SinkHelper : _IZHandleEvents
	{
		public _IZHandleEvents_OnBeginDragEventHandler m_OnBeginDragDelegate;

		public _IZHandleEvents_OnDragEventHandler m_OnDragDelegate;

		public _IZHandleEvents_OnEndDragEventHandler m_OnEndDragDelegate;

		public int m_dwCookie;

		public void OnBeginDrag(ZHandle handle, int x, int y)
		{
			if (m_OnBeginDragDelegate != null)
			{
				m_OnBeginDragDelegate(handle, x, y);
				return;
			}
		}

		public void OnDrag(ZHandle handle, int x, int y)
		{
			if (m_OnDragDelegate != null)
			{
				m_OnDragDelegate(handle, x, y);
				return;
			}
		}

		public void OnEndDrag(ZHandle handle, int x, int y)
		{
			if (m_OnEndDragDelegate != null)
			{
				m_OnEndDragDelegate(handle, x, y);
				return;
			}
		}

		/// <summary>
		/// Internal, so only this assembly creates the helper; every delegate starts null and the
		/// cookie 0, so callbacks are ignored until fields are assigned.
		/// </summary>
		internal _IZHandleEvents_SinkHelper()
		{
			m_dwCookie = 0;
			m_OnBeginDragDelegate = null;
			m_OnDragDelegate = null;
			m_OnEndDragDelegate = null;
		}
	}
}
