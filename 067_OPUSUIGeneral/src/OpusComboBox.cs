namespace OPUS.UI.General {
	using System.Windows.Forms;
	using System.Drawing;

	[ToolboxBitmap (typeof(ComboBox))]	
	public class OpusComboBox : ComboBox {

		/// <summary>
		/// Works as a nesting count: every SuspendPaint needs a matching ResumePaint before
		/// painting starts again.
		/// </summary>
		private System.Collections.Generic.Stack<bool> _paintSuspended;
			
		public OpusComboBox(){
			this._paintSuspended = new System.Collections.Generic.Stack<bool>();
			this.SetDropDownSize();
			}

		public bool PaintSuspended {
			get {
				return this._paintSuspended.Count != 0 && this._paintSuspended.Peek();
				}
			}
		protected override void OnPaint(PaintEventArgs paintEventArgs) {
			//skip drawing of control
			}

		private void SetDropDownSize() {
			this.DropDownHeight = this.DropDownHeight;


			}
		/// <summary>
		/// Only WM_PAINT is dropped while suspended; every other message reaches the base control.
		/// </summary>
		protected override void WndProc(ref Message m) {
			//lock any repaint event send by the control while painting is suspended
			if (m.Msg == 0x000F) { // Windows message WM_PAINT
				if (!PaintSuspended) {
					base.WndProc(ref m);
					}
				}
			else {
				base.WndProc(ref m);
				}
			}
        //stop repainting control by locking WndProc invocation
        public virtual void SuspendPaint() {
			this._paintSuspended.Push(true);
			}
		//reset the WndProc invocation lock and request a refresh
        public virtual void ResumePaint() {
			// A ResumePaint with nothing suspended is ignored. Refresh runs only when the last
			// suspension is released.
			if (this._paintSuspended.Count !=0) this._paintSuspended.Pop();
			if (!PaintSuspended) this.Refresh();
			}
		}
	}
