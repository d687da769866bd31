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

		// Written from 032's designers (CalendarDimensions = new Size(3, 2)): how many months (columns, rows) the
		// drop-down calendar is asked to show; the native drop-down of DateTimePicker shows one, so the value is held.
		public Size CalendarDimensions { get; set; } = new Size(1, 1);
	}
}
