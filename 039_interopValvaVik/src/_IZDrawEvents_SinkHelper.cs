/*
 * Forwards the pre-draw and post-draw callbacks, with their CZRender argument, to whichever public
 * delegate field is set; a null field makes the callback a no-op.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace interop.ValvaVik
{
	[TypeLibType(TypeLibTypeFlags.FHidden)]
	[ClassInterface(ClassInterfaceType.None)]
	public sealed class _IZDrawEvents_SinkHelper : _IZDrawEvents
	{
		public _IZDrawEvents_OnPreDrawEventHandler m_OnPreDrawDelegate;

		public _IZDrawEvents_OnPostDrawEventHandler m_OnPostDrawDelegate;

		/// <summary>
		/// Starts at 0 in the constructor and is never read or changed by this class.
		/// </summary>
		public int m_dwCookie;

		public void OnPreDraw(CZRender render)
		{
			if (m_OnPreDrawDelegate != null)
			{
				m_OnPreDrawDelegate(render);
				return;
			}
		}

		public void OnPostDraw(CZRender render)
		{
			if (m_OnPostDrawDelegate != null)
			{
				m_OnPostDrawDelegate(render);
				return;
			}
		}

		internal _IZDrawEvents_SinkHelper()
		{
			m_dwCookie = 0;
			m_OnPreDrawDelegate = null;
			m_OnPostDrawDelegate = null;
		}
	}
}
