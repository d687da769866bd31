namespace OPUS.UI.General {
	using System.Windows.Forms;
	using System.Drawing;

	[ToolboxBitmap (typeof(PictureBox))]	// specifies which bitmap to be used on the toolbox
	public class OpusPictureBox : PictureBox {
		/// <summary>
		/// Adds no behaviour to PictureBox; only the toolbox bitmap is set.
		/// </summary>
		public OpusPictureBox() {
			}
		}
	}
