/*
 * ContextMenu subclass that adds no behaviour and uses the standard ContextMenu toolbox bitmap in
 * the designer.
 */
using System.Windows.Forms;
using System.Drawing;

namespace OPUS.UI.General {
	[ToolboxBitmap(typeof(System.Windows.Forms.ContextMenu))]
	public class OpusContextMenu : System.Windows.Forms.ContextMenu {
		#region Constructors (1) 

		public OpusContextMenu() {		}
		#endregion Constructors
	}
}
