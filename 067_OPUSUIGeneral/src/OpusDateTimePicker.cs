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

		private Size _calendarDimensions = new Size(1, 1);

		/// <summary>
		/// Columns and rows of months the designers give the drop-down calendar. The WinForms drop-down
		/// shows one month, so the value is kept only.
		/// </summary>
		public Size CalendarDimensions {
			get { return _calendarDimensions; }
			set { _calendarDimensions = value; }
		}
	}
}
