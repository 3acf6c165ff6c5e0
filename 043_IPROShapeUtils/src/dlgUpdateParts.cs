using System.Windows.Forms;
namespace IPROShapeUtils
{
	/// <summary>The progress of the update of the parts: one step per element.</summary>
	public partial class dlgUpdateParts : Form
	{
		public dlgUpdateParts()
		{
			InitializeComponent();
		}
	}
}
