namespace OPUS.UI.General {
	using System.Windows.Forms;
	using System.Drawing;
	using System.Collections.Generic;

	[ToolboxBitmap (typeof(ListView))]
	public class OpusListView : ListView {
		public delegate void HorizontalScollHandler();
		/// <summary>
		/// Scroll events are raised before the base control handles the message, so handlers run
		/// before the scroll is applied.
		/// </summary>
		public event HorizontalScollHandler HorizontalScroll;

		public delegate void VerticalScrollHandler();
		public event VerticalScrollHandler VertivalScroll;

		/// <summary>
		/// Works as a nesting count: each SuspendPaint must be matched by a ResumePaint.
		/// </summary>
		private Stack<bool> _paintSuspended;

		public OpusListView() {
				_paintSuspended = new Stack<bool>();
			} // constructor
		public bool PaintSuspended {
			get {
				return this._paintSuspended.Count !=0 && this._paintSuspended.Peek();
				}
			}
		protected override void OnPaint(PaintEventArgs paintEventArgs) {
			//skip drawing of control
			}
		/// <summary>
		/// WM_PAINT is dropped while suspended; scroll messages raise their event and then go to
		/// the base control.
		/// </summary>
		protected override void WndProc(ref Message m) {
			//lock any repaint event send by the control while painting is suspended
			switch (m.Msg) {
				case 0x00f: // WM_PAINT
					if (!PaintSuspended) {
						 base.WndProc(ref m);
						}
					break;
                case 0x0114: // WM_HSCROLL
					if (HorizontalScroll!=null) HorizontalScroll();
					base.WndProc(ref m);
					break;
                case 0x0115: // WM_VSCROLL
					if (VertivalScroll!=null) VertivalScroll();
					base.WndProc(ref m);
					break;
				default:
					base.WndProc(ref m);
					break;
				}
			}
		//stop repainting control by locking WndProc invocation
		public virtual void SuspendPaint() {
			this._paintSuspended.Push(true);
			}
		//reset the WndProc invocation lock and request a refresh
		public virtual void ResumePaint() {
			// Extra calls with nothing suspended are ignored. Refresh runs only once no suspension
			// remains.
			if (this._paintSuspended.Count !=0) this._paintSuspended.Pop();
			if (!PaintSuspended) {
				this.Refresh();
				}
			}
		}

	[ToolboxBitmap (typeof(ListViewItem))]	// specifies which bitmap to be used on the toolbox
	public class OpusListViewItem : ListViewItem {
		public OpusListViewItem() {
			}
		}
	}
