// The domain up-down of the OPUS screens, on the pattern of OpusNumericUpDown (032 frmUserSettings: the expiry months of
// a strong password).
using System.Drawing;
using System.Windows.Forms;

namespace OPUS.UI.General {
	/// <summary>
	/// Domain up-down of the OPUS screens (a plain DomainUpDown).
	/// </summary>
	[ToolboxBitmap(typeof(DomainUpDown))]
	public class OpusDomainUpDown : DomainUpDown {
		public OpusDomainUpDown() {
		}
	}
}
