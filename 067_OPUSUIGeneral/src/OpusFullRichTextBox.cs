using System.Drawing;
using System.Windows.Forms;

namespace OPUS.UI.General {
	/// <summary>
	/// Rich text box of the communication editor's sections (header, address, content, footer); its callers use
	/// only RichTextBox members (Rtf with \trowd tables, GetCharIndexFromPosition, Tag, ContextMenu).
	/// </summary>
	[ToolboxBitmap(typeof(RichTextBox))]
	public class OpusFullRichTextBox : RichTextBox {
	}
}
