using System.Drawing;
using System.Windows.Forms;

namespace OPUS.UI.General {
	/// <summary>
	/// Numeric up-down of the OPUS screens (a plain NumericUpDown).
	/// </summary>
	[ToolboxBitmap(typeof(NumericUpDown))]
	public class OpusNumericUpDown : NumericUpDown {
		public OpusNumericUpDown() {
		}
	}
}
