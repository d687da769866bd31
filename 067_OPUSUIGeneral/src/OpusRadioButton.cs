namespace OPUS.UI.General {
	using System.Windows.Forms;
	using System.Drawing;

	[ToolboxBitmap (typeof(RadioButton))]	// specifies which bitmap to be used on the toolbox
	public class OpusRadioButton : RadioButton {
		/// <summary>
		/// Adds no behaviour to RadioButton; only the toolbox bitmap is set.
		/// </summary>
		public OpusRadioButton() {
			}
		}
	}
