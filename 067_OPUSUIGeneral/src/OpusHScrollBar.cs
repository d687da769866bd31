// The library's horizontal scroll bar, in the same form as its other Opus controls (007's Reseptutskrift designer and
// code: Minimum, Maximum, LargeChange, Value, Enabled, Visible, Scroll).
namespace OPUS.UI.General {
	using System.Windows.Forms;
	using System.Drawing;

	[ToolboxBitmap (typeof(HScrollBar))]
	public class OpusHScrollBar : HScrollBar {
		public OpusHScrollBar() {
			}
		}
	}
