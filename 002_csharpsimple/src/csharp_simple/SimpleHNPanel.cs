using System;
using hoops_panel;

namespace csharp_simple
{
	/// <summary>
	/// Panel of a SimpleHNForm: holds this sample's model and a view of it drawn on the panel's own window.
	/// </summary>
	public class SimpleHNPanel : HNPanel
	{
		public SimpleHNPanel()
		{
			m_pHModel = new HSimpleModel ();
			m_pHModel.Init ();
			m_pHView = new HSimpleView (m_pHModel, "?Picture", "msw", "", Handle);
			m_pHView.Init ();
		}
	}
}
