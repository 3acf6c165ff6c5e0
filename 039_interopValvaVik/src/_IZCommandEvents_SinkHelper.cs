/*
 * Forwards each _IZCommandEvents callback to the matching public delegate field, silently ignoring
 * it when that field is null; only code in this assembly can create an instance.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace interop.ValvaVik
{
	[TypeLibType(TypeLibTypeFlags.FHidden)]
	[ClassInterface(ClassInterfaceType.None)]
	public sealed class _IZCommandEvents_SinkHelper : _IZCommandEvents
	{
		public _IZCommandEvents_OnClickEventHandler m_OnClickDelegate;

		public _IZCommandEvents_OnUpdateEventHandler m_OnUpdateDelegate;

		public _IZCommandEvents_OnComboBoxSelectItemEventHandler m_OnComboBoxSelectItemDelegate;

		public int m_dwCookie;

		public void OnClick()
		{
			if (m_OnClickDelegate != null)
			{
				m_OnClickDelegate();
				return;
			}
		}

		public void OnUpdate()
		{
			if (m_OnUpdateDelegate != null)
			{
				m_OnUpdateDelegate();
				return;
			}
		}

		/// <summary>
		/// The ref flag is passed on as out, so a handler must assign it; with no handler it keeps
		/// the caller's value.
		/// </summary>
		public void OnComboBoxSelectItem(int itemIndex, string itemText, ref bool handled)
		{
			if (m_OnComboBoxSelectItemDelegate != null)
			{
				m_OnComboBoxSelectItemDelegate(itemIndex, itemText, out handled);
				return;
			}
		}

		internal _IZCommandEvents_SinkHelper()
		{
			m_dwCookie = 0;
			m_OnClickDelegate = null;
			m_OnUpdateDelegate = null;
			m_OnComboBoxSelectItemDelegate = null;
		}
	}
}
