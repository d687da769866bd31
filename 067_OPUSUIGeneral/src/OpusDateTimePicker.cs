using System.Drawing;
using System.Windows.Forms;

namespace OPUS.UI.General {
	/// <summary>
	/// Date picker of the OPUS screens (a plain DateTimePicker).
	/// </summary>
	[ToolboxBitmap(typeof(DateTimePicker))]
	public class OpusDateTimePicker : DateTimePicker {
		public OpusDateTimePicker() {
		}
	}
}
