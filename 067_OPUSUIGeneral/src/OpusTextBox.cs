using System.Drawing;
using System.Windows.Forms;

namespace OPUS.UI.General {
	/// <summary>
	/// Text box of the OPUS screens, with nestable paint suspension like OpusComboBox. What a
	/// field accepts (numbers, dates, lengths) is checked by the form's OPUSErrorProvider.
	/// </summary>
	[ToolboxBitmap(typeof(TextBox))]
	public class OpusTextBox : TextBox {

		private System.Collections.Generic.Stack<bool> _paintSuspended;

		public OpusTextBox() {
			this._paintSuspended = new System.Collections.Generic.Stack<bool>();
		}

		public bool PaintSuspended {
			get { return this._paintSuspended.Count != 0 && this._paintSuspended.Peek(); }
		}

		protected override void WndProc(ref Message m) {
			// WM_PAINT is dropped while painting is suspended.
			if (m.Msg == 0x000F && PaintSuspended)
				return;
			base.WndProc(ref m);
		}

		public virtual void SuspendPaint() {
			this._paintSuspended.Push(true);
		}

		public virtual void ResumePaint() {
			if (this._paintSuspended.Count != 0) this._paintSuspended.Pop();
			if (!PaintSuspended) this.Refresh();
		}
	}
}
