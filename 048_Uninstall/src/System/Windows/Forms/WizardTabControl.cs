using System;
using System.Windows.Forms;

namespace System.Windows.Forms {
	public class WizardTabControl : TabControl {
		// Prevents display of tab strip header
		protected override void WndProc(ref Message m) {
			// Skipped in the designer so the tabs stay visible while pages are edited.
			if ((m.Msg == 0x1328) && !this.DesignMode) {
				// TCM_ADJUSTRECT
				m.Result = IntPtr.Zero;
			} else
			base.WndProc(ref m);
		}
	}
}
