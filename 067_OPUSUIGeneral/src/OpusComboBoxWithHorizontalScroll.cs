/*
 * Gives a combo box list a horizontal scroll bar by adding WS_HSCROLL to the window style and
 * sending CB_SETHORIZONTALEXTENT with a width in pixels.
 */
namespace OPUS.UI.General {
	using System;
	using System.Collections.Generic;
	using System.Windows.Forms;
	using System.Drawing;
	using System.Runtime.InteropServices;

	[ToolboxBitmap (typeof(ComboBox))]
    public class OpusComboBoxWithHorizontalScroll:OpusComboBox {
		private const int WS_HSCROLL = 0x00100000;
		private const int CB_SETHORIZONTALEXTENT = 0x015E;
		private System.Collections.Generic.Stack<bool> _paintSuspended;

        protected override CreateParams CreateParams {
			get {
				CreateParams cp = base.CreateParams;
				cp.Style |= WS_HSCROLL;
				return cp;
				}
			}
		[DllImport("user32.dll", EntryPoint="SendMessage")]
		private static extern IntPtr SendMessage(IntPtr hWnd, uint msg, IntPtr wParam, IntPtr lParam);
        /// <summary>
        /// Measures each item's display text in the control's font, with line feeds removed, and
        /// keeps the widest; an empty list sends 0. Reading Handle creates the window if it does
        /// not exist yet.
        /// </summary>
        public void SetHorizontalExtent() {
			int x = 0;
			foreach (var item in this.Items) {
				Size size = TextRenderer.MeasureText(GetItemText(item).Replace("\n",""), this.Font);
				if (size.Width > x) x = size.Width;
				}
			SetHorizontalExtent(x);
			}
        public void SetHorizontalExtent(int width) {
			SendMessage(this.Handle, CB_SETHORIZONTALEXTENT , new IntPtr(width), IntPtr.Zero);
			}
		}
	}
