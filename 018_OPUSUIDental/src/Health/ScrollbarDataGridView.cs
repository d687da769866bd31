/*
 * Grid that keeps its vertical scrollbar shown: whenever the bar is hidden, the handler puts it
 * back on the right edge.
 */
using System;
using System.Windows.Forms;
using System.Drawing;

namespace OPUS.UI.Dental.Health 
{
	public class ScrollbarDataGridView : System.Windows.Forms.DataGridView {
		private int BORDERWIDTH = 2;
		
		public ScrollbarDataGridView() {
			base.VerticalScrollBar.Visible = true;			
			base.VerticalScrollBar.VisibleChanged += new EventHandler(ShowScrollBars);
		}
		
		private void ShowScrollBars(object sender, EventArgs e) {
			if (!base.VerticalScrollBar.Visible) {
				int scrollBarWidth = base.VerticalScrollBar.Width;
				
				// E.g. client width 300 and bar width 17 gives x = 300 - 17 - 2 = 281.
				VerticalScrollBar.Location = new Point(base.ClientRectangle.Width - scrollBarWidth - BORDERWIDTH, 1);
				VerticalScrollBar.Size = new Size(scrollBarWidth, base.ClientRectangle.Height - BORDERWIDTH);
				
				VerticalScrollBar.Show();
			}
		}
	}
}
