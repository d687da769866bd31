/*
 * Panel subclass that only sets its toolbox icon to the Panel's.
 */
namespace OPUS.UI.General {
	using System.Windows.Forms;
	using System.Drawing;

	[ToolboxBitmap (typeof(Panel))]
	public class OpusPanel:Panel {
		public OpusPanel() {
			}
		}
	}
