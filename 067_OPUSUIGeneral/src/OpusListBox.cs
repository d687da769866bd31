namespace OPUS.UI.General {
	using System.Windows.Forms;
	using System.Drawing;

	[ToolboxBitmap (typeof(ListBox))]	// specifies which bitmap to be used on the toolbox
	public class OpusListBox : ListBox {
        /// <summary>
        /// Adds no behaviour to ListBox; only the toolbox bitmap is set.
        /// </summary>
        public OpusListBox() {
			}
		}
	}
