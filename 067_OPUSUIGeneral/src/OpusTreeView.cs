/*
 * TreeView subclass that only sets its toolbox icon to the TreeView's.
 */
namespace OPUS.UI.General {
	using System.Windows.Forms;
	using System.Drawing;

	[ToolboxBitmap (typeof(TreeView))]
	public class OpusTreeView : TreeView {
		public OpusTreeView() {
			}
		}
	}
