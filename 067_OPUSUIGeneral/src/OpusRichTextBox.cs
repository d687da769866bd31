using System.Drawing;
using System.Windows.Forms;

namespace OPUS.UI.General {
	/// <summary>
	/// Rich text box of the OPUS screens (a plain RichTextBox).
	/// </summary>
	[ToolboxBitmap(typeof(RichTextBox))]
	public class OpusRichTextBox : RichTextBox {
		public OpusRichTextBox() {
		}
	}
}
