/*
 * A DateTimePicker fixed to time format that uses a drop-down, not up-down buttons, by default.
 */
namespace OPUS.UI.General {
	using System.Windows.Forms;
	using System.Drawing;
	using System.ComponentModel;

	[ToolboxBitmap (typeof(DateTimePicker))]	// specifies which bitmap to be used on the toolbox
	public class OpusOnlyTimePicker : DateTimePicker {
		public OpusOnlyTimePicker() {
			this.Format = DateTimePickerFormat.Time;
			base.ShowUpDown = false;
			}
		[DefaultValue(false)]
		public bool ShowUpDown {
			get {
				return base.ShowUpDown;
				}
			set {
				base.ShowUpDown = value;
				}
			}

		/// <summary>
		/// Wheel down sends a Down key press and wheel up sends Up, which steps the selected time
		/// part; SendKeys errors are ignored.
		/// </summary>
		protected override void OnMouseWheel(MouseEventArgs e) {
			try {
				if (e.Delta < 0) SendKeys.Send("{DOWN}");
				else SendKeys.Send("{UP}");
				}
			catch { }
			base.OnMouseWheel(e);
			}

		}
	}
