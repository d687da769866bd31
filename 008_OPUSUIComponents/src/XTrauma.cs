/*
 * Paints trauma markers as a letter "T" inside a small box tied to the tooth. TraumaSurface and
 * TraumaDiagnosisSurface reset the inherited _gp to the rectangle from
 * GraphicsHelper.GetRectangleForAgnesia, fill it white and centre the letter; their pen overloads
 * also outline the box. TraumaTSurfaceD and TraumaTSurfaceU replace _gp with a shifted rectangle
 * and draw only the letter, red in TraumaTSurfaceD and black in TraumaTSurfaceU. In every class
 * the geometry is built on the first DrawSurface call, whichever overload that is, mirrored when
 * GraphicsHelper.DoMirror says so, and reused afterwards.
 */
namespace OPUS.UI.Components
{

    #region Using Directives

	using System.Drawing;
	using System.Drawing.Drawing2D;

	#endregion

	[System.ComponentModel.ToolboxItem(false)]
	public class TraumaSurface : StartCrownSurface
	{
		#region members

		/// <summary>
		/// Set once the path has been rebuilt. It is shared by both overloads, so the first call of
		/// either builds the rectangle and every later call only measures and draws.
		/// </summary>
		protected bool _isConverted;
		protected RectangleF rect;
		protected StringFormat sf;
		protected Font font;
		protected SizeF size;

		#endregion

		#region Constructur
		public TraumaSurface() : base()
		{
			_codeX = 3;
			_oCode = PaintStyle.oKodeEx;
			_isConverted = false;
		}

		#endregion

		#region public methods

		public override void DrawSurface(ref Graphics g)
		{
			sf = new StringFormat();
			sf.Alignment = StringAlignment.Center;

			font = new Font("Arial", 8, FontStyle.Bold);
			// Measured only to widen the box when "T" at 8 pt is wider than the rectangle.
			size = g.MeasureString("T", font);

			if (!_isConverted)
			{
				// Reset empties the existing path object in place, unlike the dispose-and-replace
				// used by the shifted classes below.
				_gp.Reset();
				_gp.AddRectangle(GraphicsHelper.GetRectangleForAgnesia(_toothNumber));

				if (GraphicsHelper.DoMirror(_toothNumber))
					_gp.Transform(GraphicsHelper.GetMirrorMatrix());

				_isConverted = true;
			}

			rect = _gp.GetBounds();
			// Only the width changes: bounds 9 wide with a measured "T" 11 wide become an 11-wide
			// box. Since X stays put, the centred letter moves right by 1.
			if (size.Width > rect.Width)
				rect.Width = size.Width;

			g.FillPath(System.Drawing.Brushes.White, _gp);
			g.DrawString("T", font, System.Drawing.Brushes.Black, rect, sf);

			sf.Dispose();
			font.Dispose();
		}

		public override void DrawSurface(ref Graphics g, ref Pen p)
		{
			sf = new StringFormat();
			sf.Alignment = StringAlignment.Center;

			font = new Font("Arial", 8, FontStyle.Bold);
			size = g.MeasureString("T", font);

			if (!_isConverted)
			{
				_gp.Reset();
				_gp.AddRectangle(GraphicsHelper.GetRectangleForAgnesia(_toothNumber));

				if (GraphicsHelper.DoMirror(_toothNumber))
					_gp.Transform(GraphicsHelper.GetMirrorMatrix());

				_isConverted = true;
			}

			rect = _gp.GetBounds();
			if (size.Width > rect.Width)
				rect.Width = size.Width;

			g.FillPath(System.Drawing.Brushes.White, _gp);
			// The pen overload adds the caller's pen outline around the white box before drawing
			// the letter.
			g.DrawPath(p, _gp);
			g.DrawString("T", font, System.Drawing.Brushes.Black, rect, sf);

			sf.Dispose();
			font.Dispose();
		}
		#endregion

	}
	
	[System.ComponentModel.ToolboxItem(false)]
	public class TraumaDiagnosisSurface : StartCrownSurface
	{
		#region members

		protected bool _isConverted;
		protected RectangleF rect;
		protected StringFormat sf;
		protected Font font;
		protected SizeF size;

		#endregion

		#region Constructur
		public TraumaDiagnosisSurface() : base()
		{
			// Carries _codeX 0 and oKodeTraumeD instead of TraumaSurface's 3 and oKodeEx. Its
			// drawing differs only in the pen overload's red letter.
			_codeX = 0;
			_oCode = PaintStyle.oKodeTraumeD;
			_isConverted = false;
		}

		#endregion

		#region public methods

		public override void DrawSurface(ref Graphics g)
		{
			sf = new StringFormat();
			sf.Alignment = StringAlignment.Center;

			font = new Font("Arial", 8, FontStyle.Bold);
			size = g.MeasureString("T", font);

			if (!_isConverted)
			{
				// Same one-time reset as TraumaSurface: the path is emptied, refilled with the
				// tooth's agenesia rectangle, then mirrored if required.
				_gp.Reset();
				_gp.AddRectangle(GraphicsHelper.GetRectangleForAgnesia(_toothNumber));

				if (GraphicsHelper.DoMirror(_toothNumber))
					_gp.Transform(GraphicsHelper.GetMirrorMatrix());

				_isConverted = true;
			}

			rect = _gp.GetBounds();
			if (size.Width > rect.Width)
				rect.Width = size.Width;

			g.FillPath(System.Drawing.Brushes.White, _gp);
			g.DrawString("T", font, System.Drawing.Brushes.Black, rect, sf);

			sf.Dispose();
			font.Dispose();
		}

		public override void DrawSurface(ref Graphics g, ref Pen p)
		{
			sf = new StringFormat();
			sf.Alignment = StringAlignment.Center;

			font = new Font("Arial", 8, FontStyle.Bold);
			size = g.MeasureString("T", font);

			if (!_isConverted)
			{
				_gp.Reset();
				_gp.AddRectangle(GraphicsHelper.GetRectangleForAgnesia(_toothNumber));

				if (GraphicsHelper.DoMirror(_toothNumber))
					_gp.Transform(GraphicsHelper.GetMirrorMatrix());

				_isConverted = true;
			}

			rect = _gp.GetBounds();
			if (size.Width > rect.Width)
				rect.Width = size.Width;

			g.FillPath(System.Drawing.Brushes.White, _gp);
			g.DrawPath(p, _gp);
			// The letter is red here and black in the single-argument overload.
			g.DrawString("T", font, System.Drawing.Brushes.Red, rect, sf);

			sf.Dispose();
			font.Dispose();
		}

		#endregion
	}

	[System.ComponentModel.ToolboxItem(false)]
	public class TraumaTSurfaceD : StartCrownSurface
	{
		#region members

		protected bool _isConverted;
		protected RectangleF rect;
		protected StringFormat sf;
		protected Font font;
		protected SizeF size;

		#endregion

		#region Constructur
		public TraumaTSurfaceD() : base()
		{
			_codeX = 0;
			_oCode = PaintStyle.oKodeOvertallig;
			_isConverted = false;
		}

		#endregion

		#region public methods

		public override void DrawSurface(ref Graphics g)
		{
			// This overload moves the helper rectangle a fixed 20 units right and keeps its size.
			// The pen overload instead uses per-tooth shifts and a 13 by 13 box.
			const int shift = 20;

			sf = new StringFormat();
			sf.Alignment = StringAlignment.Center;

			font = new Font("Arial", 8, FontStyle.Bold);
			size = g.MeasureString("T", font);

			// Whichever overload runs first decides the geometry, since _isConverted is shared.
			// Calling this one first keeps the full-size rectangle shifted by 20 for the life of
			// the instance.
			if (!_isConverted)
			{
				_gp.Dispose();
				_gp = null;
				_gp = new GraphicsPath();

				Point p1 = GraphicsHelper.GetRectangleForAgnesia(_toothNumber).Location;
				p1.X = p1.X + shift;

				Rectangle tmpRect = new Rectangle(p1, GraphicsHelper.GetRectangleForAgnesia(_toothNumber).Size);
				_gp.AddRectangle(tmpRect);

				if (GraphicsHelper.DoMirror(_toothNumber))
					_gp.Transform(GraphicsHelper.GetMirrorMatrix());

				_isConverted = true;
			}

			rect = _gp.GetBounds();
			// If the 8 pt "T" is wider than the box, only the width is raised, which moves the
			// centred letter right by half the difference.
			if (size.Width > rect.Width)
				rect.Width = size.Width;

			g.FillPath(Brushes.Transparent, _gp);
			g.DrawString("T", font, System.Drawing.Brushes.Red, rect, sf);

			sf.Dispose();
			font.Dispose();
		}

		public override void DrawSurface(ref Graphics g, ref Pen p)
		{
			// Vertical offset: tooth numbers under 30 add 80 to Y, and the rest subtract 70.
			int shift = 0, shift2 = 0;

			if (ToothNumber < 30)
				shift2 = 80;
			else
				shift2 = -70;

			// Horizontal offsets per tooth, all positive here. Numbers not listed keep 0, so their
			// box stays at the helper's X.
			switch (ToothNumber)
			{
				case 18: shift = 18; break;
				case 17: shift = 20; break;
				case 16: shift = 23; break;
				case 15: shift = 18; break;
				case 14: shift = 19; break;
				case 13: shift = 22; break;
				case 12: shift = 19; break;
				case 11: shift = 20; break;
				case 21: shift = 19; break;
				case 22: shift = 17; break;
				case 23: shift = 21; break;
				case 24: shift = 19; break;
				case 25: shift = 16; break;
				case 26: shift = 22; break;
				case 27: shift = 19; break;
				case 28: shift = 18; break;
				case 48: shift = 18; break;
				case 47: shift = 24; break;
				case 46: shift = 21; break;
				case 45: shift = 16; break;
				case 44: shift = 15; break;
				case 43: shift = 14; break;
				case 42: shift = 9; break;
				case 41: shift = 15; break;
				case 31: shift = 14; break;
				case 32: shift = 7; break;
				case 33: shift = 12; break;
				case 34: shift = 14; break;
				case 35: shift = 14; break;
				case 36: shift = 20; break;
				case 37: shift = 23; break;
				case 38: shift = 18; break;
			}

			sf = new StringFormat();
			sf.Alignment = StringAlignment.Center;

			// 6 pt here against 8 pt in the other overload, so the measured width and the widening
			// check differ between them.
			font = new Font("Arial", 6, FontStyle.Bold);
			size = g.MeasureString("T", font);

			if (!_isConverted)
			{
				_gp.Dispose();
				_gp = null;
				_gp = new GraphicsPath();

				Point p1 = GraphicsHelper.GetRectangleForAgnesia(_toothNumber).Location;
				p1.X = p1.X + shift;

				// Clamped before the Y shift and before mirroring. With these positive shifts it
				// matters only when the helper X is far enough left: X -20 plus 9 for tooth 42
				// gives -11, which is clamped to 0.
				if (p1.X < 0)
					p1.X = 0;

				p1.Y = p1.Y + shift2;

				Size s1 = GraphicsHelper.GetRectangleForAgnesia(_toothNumber).Size;
				// The location comes from the helper, but the size is forced to 13 by 13 whatever
				// the helper's size is.
				s1.Width = 13;
				s1.Height = 13;

				Rectangle tmpRect = new Rectangle(p1, s1);
				_gp.AddRectangle(tmpRect);

				// Mirroring applies to the already shifted and clamped box, so the offsets are
				// given in unmirrored coordinates.
				if (GraphicsHelper.DoMirror(_toothNumber))
					_gp.Transform(GraphicsHelper.GetMirrorMatrix());

				_isConverted = true;
			}

			rect = _gp.GetBounds();
			if (size.Width > rect.Width)
				rect.Width = size.Width;

			// No fill and no outline; the pen argument is unused and only the red letter is drawn.
			g.DrawString("T", font, System.Drawing.Brushes.Red, rect, sf);

			sf.Dispose();
			font.Dispose();
		}

		#endregion

	}

	/// <summary>
	/// Same fields, offsets and geometry rules as TraumaTSurfaceD; in both overloads the only
	/// drawing difference is a black letter instead of red.
	/// </summary>
	[System.ComponentModel.ToolboxItem(false)]
	public class TraumaTSurfaceU : StartCrownSurface
	{
		#region members

		protected bool _isConverted;
		protected RectangleF rect;
		protected StringFormat sf;
		protected Font font;
		protected SizeF size;

		#endregion
	
		#region Constructur
		public TraumaTSurfaceU() : base()
		{
			_codeX = 0;
			_oCode = PaintStyle.oKodeOvertallig;
			_isConverted = false;
		}

		#endregion

		#region public methods

		public override void DrawSurface(ref Graphics g)
		{
			// A fixed 20-unit shift with the helper's full size, used only if this overload runs
			// before the pen overload.
			const int shift = 20;

			sf = new StringFormat();
			sf.Alignment = StringAlignment.Center;

			font = new Font("Arial", 8, FontStyle.Bold);
			size = g.MeasureString("T", font);

			if (!_isConverted)
			{
				_gp.Dispose();
				_gp = null;
				_gp = new GraphicsPath();
				Point p1 = GraphicsHelper.GetRectangleForAgnesia(_toothNumber).Location;
				p1.X = p1.X + shift;

				Rectangle tmpRect = new Rectangle(p1, GraphicsHelper.GetRectangleForAgnesia(_toothNumber).Size);
				_gp.AddRectangle(tmpRect);

				if (GraphicsHelper.DoMirror(_toothNumber))
					_gp.Transform(GraphicsHelper.GetMirrorMatrix());

				_isConverted = true;
			}

			// Bounds are read from the path after any mirroring, so the widening check works in
			// mirrored coordinates.
			rect = _gp.GetBounds();
			if (size.Width > rect.Width)
				rect.Width = size.Width;

			g.FillPath(Brushes.Transparent, _gp);
			g.DrawString("T", font, System.Drawing.Brushes.Black, rect, sf);

			sf.Dispose();
			font.Dispose();
		}

		public override void DrawSurface(ref Graphics g, ref Pen p)
		{
			// Same Y rule as TraumaTSurfaceD. For example, tooth 46 gets X +21 and Y -70 before
			// mirroring.
			int shift = 0, shift2 = 0;

			if (ToothNumber < 30)
				shift2 = 80;
			else
				shift2 = -70;

			// This offset table matches TraumaTSurfaceD entry for entry.
			switch (ToothNumber)
			{
				case 18: shift = 18; break;
				case 17: shift = 20; break;
				case 16: shift = 23; break;
				case 15: shift = 18; break;
				case 14: shift = 19; break;
				case 13: shift = 22; break;
				case 12: shift = 19; break;
				case 11: shift = 20; break;
				case 21: shift = 19; break;
				case 22: shift = 17; break;
				case 23: shift = 21; break;
				case 24: shift = 19; break;
				case 25: shift = 16; break;
				case 26: shift = 22; break;
				case 27: shift = 19; break;
				case 28: shift = 18; break;
				case 48: shift = 18; break;
				case 47: shift = 24; break;
				case 46: shift = 21; break;
				case 45: shift = 16; break;
				case 44: shift = 15; break;
				case 43: shift = 14; break;
				case 42: shift = 9; break;
				case 41: shift = 15; break;
				case 31: shift = 14; break;
				case 32: shift = 7; break;
				case 33: shift = 12; break;
				case 34: shift = 14; break;
				case 35: shift = 14; break;
				case 36: shift = 20; break;
				case 37: shift = 23; break;
				case 38: shift = 18; break;
			}

			sf = new StringFormat();
			sf.Alignment = StringAlignment.Center;

			font = new Font("Arial", 6, FontStyle.Bold);
			size = g.MeasureString("T", font);

			if (!_isConverted)
			{
				_gp.Dispose();
				_gp = null;
				_gp = new GraphicsPath();

				Point p1 = GraphicsHelper.GetRectangleForAgnesia(_toothNumber).Location;
				p1.X = p1.X + shift;

				// A negative X after the shift is clamped to 0 before Y moves.
				if (p1.X < 0)
					p1.X = 0;

				p1.Y = p1.Y + shift2;

				Size s1 = GraphicsHelper.GetRectangleForAgnesia(_toothNumber).Size;
				// Fixed 13 by 13 box regardless of the helper rectangle's size.
				s1.Width = 13;
				s1.Height = 13;
				
				Rectangle tmpRect = new Rectangle(p1, s1);
				_gp.AddRectangle(tmpRect);

				if (GraphicsHelper.DoMirror(_toothNumber))
					_gp.Transform(GraphicsHelper.GetMirrorMatrix());

				_isConverted = true;
			}

			rect = _gp.GetBounds();
			if (size.Width > rect.Width)
				rect.Width = size.Width;

			// Black "T" only; nothing is filled or outlined, and the pen is not used.
			g.DrawString("T", font, System.Drawing.Brushes.Black, rect, sf);

			sf.Dispose();
			font.Dispose();
		}
		#endregion
	}
}
