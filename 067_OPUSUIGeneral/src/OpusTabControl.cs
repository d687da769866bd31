/*
 * Provides a plain TabControl subclass and a variant that draws itself. OnPaint fills the client
 * area with BackColor, shades the page area with a vertical gradient and outlines it, then clips
 * to the tab strip and calls DrawTab for each tab. The three static colors are shared by every
 * instance and chain together: selected tab from starting to middle, page from middle to ending,
 * other tabs from ending toward gray.
 */
namespace OPUS.UI.General {
	using System.Windows.Forms;
	using System.Drawing;
	using System.ComponentModel;

	[ToolboxBitmap (typeof(TabControl))]
	public class OpusTabControl : TabControl {
		public OpusTabControl() {
			}
		}
	
	[ToolboxBitmap(typeof(TabControl))]
	public class OpusTabControlTransparent:OpusTabControl {
		private static Color _startingColor = Color.FromArgb(244,244,248);

		private static Color _middleColor = Color.FromArgb(231,223,239);
		private static Color _endingColor = Color.FromArgb(198,197,215);



		private Color _backColor;
		private bool _setTransparent;
		private Color _tabColor = Color.Transparent;
		private Color _selectedTabColor = Color.LightGray;


		public OpusTabControlTransparent() {
			// UserPaint with AllPaintingInWmPaint routes all drawing through OnPaint, double
			// buffering limits flicker, and ResizeRedraw repaints the whole control on every
			// resize.
			this.SetStyle(ControlStyles.UserPaint |
				  ControlStyles.ResizeRedraw |
                  ControlStyles.SupportsTransparentBackColor |
				  ControlStyles.AllPaintingInWmPaint |
				  ControlStyles.OptimizedDoubleBuffer, true);
			}
		[Browsable(true)]
		public override Color BackColor {
			get { return this._backColor; }
			set { this._backColor = value;}
			}
		[Browsable(true)]
		public Color TabColor {
			get { return this._tabColor; }
			set { this._tabColor = value;}
			}
		[Browsable(true)]
		public Color SelectedTabColor{
			get { return this._selectedTabColor; }
			set { this._selectedTabColor = value;}
			}
		[Browsable(true)]
		public bool SetTransparent {
			get { return this._setTransparent; }
			set { this._setTransparent = value;}
			}


		protected override void OnPaint(PaintEventArgs e) {
			base.OnPaint(e);
			if (!this.Visible)return;

			Rectangle cRect = this.ClientRectangle;
			Rectangle dRect = this.DisplayRectangle;
			Brush brush = new SolidBrush(this.BackColor);
			e.Graphics.FillRectangle(brush, cRect);
			brush.Dispose();
			brush = new System.Drawing.Drawing2D.LinearGradientBrush(new Point(dRect.Left,dRect.Top), new Point(dRect.Left,dRect.Bottom), _middleColor, _endingColor);
			e.Graphics.FillRectangle(brush, dRect);
			brush.Dispose();
			int iBorderSize = SystemInformation.Border3DSize.Width;
			Pen p = new Pen(SystemColors.ControlDark);
			// The border sits outside the page area, widened by the 3D border size; this inflated
			// dRect is reused below for the clip and the inner outline.
			dRect.Inflate(iBorderSize, iBorderSize);
			e.Graphics.DrawRectangle(p, dRect);
			p.Dispose();

			
			Region rSave = e.Graphics.Clip;
			Rectangle rRegion;
			// Calculate tab strip rectangle
			int iTabStripWidth = dRect.Width + 2;
			// The +2 and -2 cancel, so the clip width equals the inflated page width: a 380-pixel
			// page with 2-pixel borders gives 384, over the full client height.
			rRegion = new Rectangle(dRect.Left, cRect.Top, iTabStripWidth - 2, cRect.Height);
			e.Graphics.SetClip(rRegion);
			for (int i = 0; i < this.TabCount; i++)
				DrawTab(e.Graphics, this.TabPages[i], i);
			e.Graphics.Clip = rSave;
			if (this.SelectedTab != null) {
				p = new Pen(this.SelectedTab.BackColor);
				// Two rectangles in the selected page's BackColor, one and two pixels in, paint
				// over the band just inside the border.
				dRect.Offset(1, 1);
				dRect.Width -= 2;
				dRect.Height -= 2;
				e.Graphics.DrawRectangle(p, dRect);
				dRect.Width -= 1;
				dRect.Height -= 1;
				e.Graphics.DrawRectangle(p, dRect);
				p.Dispose();
				}
			}
		/// <summary>
		/// Builds a seven-point outline with 2-pixel cut corners at the tab's outer edge: the top
		/// edge for Top alignment, the bottom edge for any other alignment. It then fills, outlines
		/// and labels it.
		/// </summary>
		internal void DrawTab(Graphics g, TabPage tabPage, int nIndex) {
			Rectangle recBounds = this.GetTabRect(nIndex);
			RectangleF tabTextArea = (RectangleF)this.GetTabRect(nIndex);
			bool bSelected = (this.SelectedIndex == nIndex);
			Point[] pt = new Point[7];
			if (this.Alignment == TabAlignment.Top) {
				pt[0] = new Point(recBounds.Left, recBounds.Bottom);
				pt[1] = new Point(recBounds.Left, recBounds.Top + 2);
				pt[2] = new Point(recBounds.Left + 2, recBounds.Top);
				pt[3] = new Point(recBounds.Right - 2, recBounds.Top);
				pt[4] = new Point(recBounds.Right, recBounds.Top + 2);
				pt[5] = new Point(recBounds.Right, recBounds.Bottom);
				pt[6] = new Point(recBounds.Left, recBounds.Bottom);
				}
			else {
				pt[0] = new Point(recBounds.Left, recBounds.Top);
				pt[1] = new Point(recBounds.Right, recBounds.Top);
				pt[2] = new Point(recBounds.Right, recBounds.Bottom - 2);
				pt[3] = new Point(recBounds.Right - 2, recBounds.Bottom);
				pt[4] = new Point(recBounds.Left + 2, recBounds.Bottom);
				pt[5] = new Point(recBounds.Left, recBounds.Bottom - 2);
				pt[6] = new Point(recBounds.Left, recBounds.Top);
				}
	
			Brush bTab;
			// The selected tab ends in the middle color where the page gradient begins, so the two
			// join. Unselected tabs stretch their gradient 10 pixels past the bottom, so the fill
			// never reaches full gray.
			if (bSelected)
				bTab = new System.Drawing.Drawing2D.LinearGradientBrush(new Point(recBounds.Left,recBounds.Top), new Point(recBounds.Left,recBounds.Bottom), _startingColor, _middleColor);
			else
				bTab = new System.Drawing.Drawing2D.LinearGradientBrush(new Point(recBounds.Left,recBounds.Top), new Point(recBounds.Left,recBounds.Bottom+10), _endingColor,Color.Gray);

			g.FillPolygon(bTab, pt);
			bTab.Dispose();
			Pen p = new Pen(SystemColors.ControlDark);
			g.DrawPolygon(p, pt);
			p.Dispose();
	
			StringFormat stringFormat;
			// Lines in the middle color hide the border between the selected tab and its page: two
			// rows at and below a Top tab, three rows at and above a Bottom tab, none for Left or
			// Right.
			if (bSelected) {
				Pen pen = new Pen(_middleColor);
				switch (this.Alignment) {
					case TabAlignment.Top:
						g.DrawLine(pen, recBounds.Left + 1, recBounds.Bottom, recBounds.Right - 1, recBounds.Bottom);
						g.DrawLine(pen, recBounds.Left + 1, recBounds.Bottom + 1, recBounds.Right - 1, recBounds.Bottom + 1);
						break;
					case TabAlignment.Bottom:
						g.DrawLine(pen, recBounds.Left + 1, recBounds.Top, recBounds.Right - 1, recBounds.Top);
						g.DrawLine(pen, recBounds.Left + 1, recBounds.Top - 1, recBounds.Right - 1, recBounds.Top - 1);
						g.DrawLine(pen, recBounds.Left + 1, recBounds.Top - 2, recBounds.Right - 1, recBounds.Top - 2);
						break;
					}
				pen.Dispose();
				}
			// The icon sits 8 pixels in and is centered vertically below a 1-pixel offset. The
			// text area then starts 8 + icon width + 2 pixels further right, e.g. 26 for a
			// 16-pixel icon, and narrows by the same amount.
			if (tabPage.ImageIndex >= 0 && this.ImageList != null && this.ImageList.Images[tabPage.ImageIndex] != null) {
				int nLeftMargin=8;
				int nPadding=2;
				Image icon = this.ImageList.Images[tabPage.ImageIndex];
				Rectangle rImage = new Rectangle(recBounds.X + nLeftMargin, recBounds.Y + 1, icon.Width, icon.Height);
				float fStringMargin = nLeftMargin + icon.Width + nPadding;
				rImage.Y += (recBounds.Height - icon.Height) / 2;
				tabTextArea.X += fStringMargin;
				tabTextArea.Width -= fStringMargin;
				g.DrawImage(icon, rImage);
				}
			stringFormat = new StringFormat();
			stringFormat.Alignment = StringAlignment.Center;
			stringFormat.LineAlignment = StringAlignment.Center;

			bTab = new SolidBrush(tabPage.ForeColor);
			
			// Text is centered both ways in what remains of the tab, in the page's ForeColor.
			g.DrawString(tabPage.Text, Font, bTab, tabTextArea, stringFormat);
			}
		}
	}
