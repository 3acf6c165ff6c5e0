using System.Windows.Forms;
using WeifenLuo.WinFormsUI.Docking;

namespace JalmeVik.UIForm
{
	/// <summary>
	/// The base of the library's dockable panels: a UserControl that the host window docks.
	/// ShowHint names where the host first shows it.
	/// </summary>
	public class DockingControlBar : UserControl
	{
		public DockState ShowHint { get; set; }
	}
}
