/*
 * Paints tooth-state overlays: agenesia markers labelled "AG"/"AP" or "A", and whole-tooth cover
 * rectangles for disabled and inactive teeth. Each class builds its path once, from a
 * GraphicsHelper rectangle for its _toothNumber, into the inherited _gp or its own _gp2. The path
 * is mirrored when GraphicsHelper.DoMirror says so, and a flag makes later paints reuse that
 * geometry. The two DrawSurface overloads of a class share that flag, so whichever runs first does
 * the setup. DisabledToothSurface and InactiveToothSurface also update GraphicsHelper's per-tooth
 * milk-tooth setting when painted with a pen.
 */
namespace OPUS.UI.Components
{

    #region Using Directives

	using System.Drawing;
	using System.Drawing.Drawing2D;
	using OPUS.Global;
	using OPUS.Main;
	using OPUS.BusinessLogic;
	using OPUS.UI.General;

	#endregion

	[System.ComponentModel.ToolboxItem(false)]
	public class AgenesiaSurface : StartCrownSurface
	{

		#region members

		/// <summary>
		/// _isConverted guards the one-time path setup shared by both overloads. _isInserted guards
		/// the label rectangle in the pen overload and is only set false in this class.
		/// </summary>
		protected bool _isConverted, _isInserted;
		private SolidBrush _sb2;
		private GraphicsPath _gp2;
		protected RectangleF rect;
		protected StringFormat sf;
		protected StringFormat _sf;
		protected Font font;
		private string stringToDraw;
		protected SizeF size;

		/// <summary>
		/// One-element buffer, because Matrix.TransformPoints works on arrays and the label
		/// rectangle's corner must pass through it.
		/// </summary>
		protected PointF[] points;

		#endregion


		[System.ComponentModel.ToolboxItem(false)]
		public AgenesiaSurface()
			: base()
		{
			_codeX = 0;
			_oCode = PaintStyle.oKodeAgenesi;
			_isConverted = false;
			points = new PointF[1];
			_isInserted = false;

			// The pen overload writes "AG" in the EPJ build and "AP" in the FMK build; in any
			// other build stringToDraw stays null.
			if (OpusGlobal.Instance().App.Build == OpusBuild.EPJ)
				stringToDraw = "AG";
			else
				if (OpusGlobal.Instance().App.Build == OpusBuild.FMK)
					stringToDraw = "AP";
		}

		public override void DrawSurface(ref Graphics g)
		{
			sf = new StringFormat();
			sf.Alignment = StringAlignment.Center;
			font = new Font("Arial", 8, FontStyle.Bold);
			// Measured with the same text drawn below, only to widen the box when the label is
			// wider than the rectangle.
			size = g.MeasureString("AG", font);

			// On the first call the inherited path is disposed and replaced by this tooth's
			// agenesia rectangle, mirrored when required. Because _isConverted is shared, the pen
			// overload's _gp2 setup runs only if that overload is called before this one.
			if (!_isConverted)
			{
				_gp.Dispose();
				_gp = null;
				_gp = new GraphicsPath();
				_gp.AddRectangle(GraphicsHelper.GetRectangleForAgnesia(_toothNumber));

				if (GraphicsHelper.DoMirror(_toothNumber))
					_gp.Transform(GraphicsHelper.GetMirrorMatrix());

				_isConverted = true;
			}

			rect = _gp.GetBounds();

			// Only the width grows and X is kept, so centred text shifts right. Bounds 10 wide
			// with text 14 wide become a 14-wide box whose centre moves from X+5 to X+7.
			if (size.Width > rect.Width)
				rect.Width = size.Width;

			g.FillPath(System.Drawing.Brushes.White, _gp);
			g.DrawString("AG", font, System.Drawing.Brushes.Black, rect, sf);

			sf.Dispose();
			font.Dispose();
		}

		public override void DrawSurface(ref Graphics g, ref Pen p)
		{
			// Cover colour is (241,241,241) where GraphicsHelper.IsMask2 holds for the tooth and
			// (251,244,222) otherwise. A new brush is made and disposed on every call.
			if (GraphicsHelper.IsMask2(_toothNumber))
				_sb2 = new SolidBrush(Color.FromArgb(241, 241, 241));
			else
				_sb2 = new SolidBrush(Color.FromArgb(251, 244, 222));

			// _gp2 is built once from the tooth's cover rectangle and then filled on every call.
			if (!_isConverted)
			{
				_gp2 = null;
				_gp2 = new GraphicsPath();
				_gp2.AddRectangle(GraphicsHelper.GetCoverRectangle(_toothNumber));

				if (GraphicsHelper.DoMirror(_toothNumber))
					_gp2.Transform(GraphicsHelper.GetMirrorMatrix());

				_isConverted = true;
			}

			g.FillPath(_sb2, _gp2);
			_sb2.Dispose();
		
			_sf = new StringFormat();
			_sf.Alignment = StringAlignment.Center;

			// While _isInserted is false, the label box is recomputed from
			// GraphicsHelper.GetRETRect on each call, and the inherited _gp is disposed first.
			if (!_isInserted)
			{
				_gp.Dispose();
				rect = GraphicsHelper.GetRETRect(_toothNumber);
				points[0] = rect.Location;

				if (GraphicsHelper.DoMirror(_toothNumber))
				{
					// Only the corner goes through the unscaled matrix; X is then moved left by
					// the width so the transformed point becomes the right edge. A corner mapped
					// to X 110 with width 20 gives a box from 90 to 110.
					GraphicsHelper.GetUnscaledMatrix().TransformPoints(points);
					points[0].X = points[0].X - rect.Width;
					rect.X = points[0].X;
				}
			}
	
			// The white box is drawn before the label, so stringToDraw sits centred on a white
			// ground.
			g.FillRectangle(System.Drawing.Brushes.White, rect);
			g.DrawString(stringToDraw, new Font("Arial", 8, FontStyle.Bold), System.Drawing.Brushes.Black, rect, _sf);
			_sf.Dispose();
		}

	}

	[System.ComponentModel.ToolboxItem(false)]
	public class AgenesiaA : StartCrownSurface
	{
		#region members

		protected bool _isConverted;
		protected RectangleF rect;
		protected StringFormat sf;
		protected Font font;
		protected SizeF size;

		#endregion

		#region Constructur
		public AgenesiaA() : base()
		{
			_codeX = 0;
			_oCode = PaintStyle.oKodeOvertallig;
			_isConverted = false;
		}

		#endregion

		#region public methods

		public override void DrawSurface(ref Graphics g)
		{
			// Both overloads draw "A" in a rectangle derived from
			// GraphicsHelper.GetRectangleForAgnesia. This one moves the rectangle a fixed 20 units
			// right and keeps its full size.
			const int shift = 20;
			
			sf = new StringFormat();
			sf.Alignment = StringAlignment.Center;

			font = new Font("Arial", 6, FontStyle.Bold);
			size = g.MeasureString("A", font);

			// _isConverted is shared by the two overloads, so only the first one called builds
			// _gp; later calls of either overload reuse that rectangle.
			if (!_isConverted)
			{
				_gp.Dispose();
				_gp = null;
				_gp = new GraphicsPath();
				Point p2 = GraphicsHelper.GetRectangleForAgnesia(_toothNumber).Location;
				p2.X = p2.X + shift;
				Rectangle tmpRect = new Rectangle(p2, GraphicsHelper.GetRectangleForAgnesia(_toothNumber).Size);
				_gp.AddRectangle(tmpRect);

				if (GraphicsHelper.DoMirror(_toothNumber))
					_gp.Transform(GraphicsHelper.GetMirrorMatrix());

				_isConverted = true;
			}

			rect = _gp.GetBounds();

			// When the measured "A" is wider than the bounds, only the width is raised, so the
			// centred letter moves right by half the difference.
			if (size.Width > rect.Width)
				rect.Width = size.Width;
			
			g.FillPath(Brushes.Transparent, _gp);
			g.DrawString("A", font, System.Drawing.Brushes.Black, rect, sf);

			sf.Dispose();
			font.Dispose();
		}

		public override void DrawSurface(ref Graphics g, ref Pen p)
		{
			int shift = 0, shift2 = 0;

			// Vertical shift: teeth numbered below 30 get +80 on Y, and all others get -70.
			if (ToothNumber < 30)
				shift2 = 80;
			else
				shift2 = -70;

			// Per-tooth horizontal shift; a tooth number not listed keeps shift 0.
			switch (ToothNumber)
			{
				case 18: shift = -6; break;
				case 17: shift = 0; break;
				case 16: shift = -4; break;
				case 15: shift = -8; break;
				case 14: shift = -5; break;
				case 13: shift = -2; break;
				case 12: shift = -5; break;
				case 11: shift = -4; break;
				case 21: shift = -4; break;
				case 22: shift = -6; break;
				case 23: shift = -2; break;
				case 24: shift = -5; break;
				case 25: shift = -7; break;
				case 26: shift = -1; break;
				case 27: shift = -4; break;
				case 28: shift = -6; break;
				case 48: shift = -6; break;
				case 47: shift = 0; break;
				case 46: shift = -4; break;
				case 45: shift = -8; break;
				case 44: shift = -8; break;
				case 43: shift = -10; break;
				case 42: shift = -15; break;
				case 41: shift = -8; break;
				case 31: shift = -9; break;
				case 32: shift = -16; break;
				case 33: shift = -11; break;
				case 34: shift = -9; break;
				case 35: shift = -8; break;
				case 36: shift = -3; break;
				case 37: shift = 0; break;
				case 38: shift = -6; break;
			}


			sf = new StringFormat();
			sf.Alignment = StringAlignment.Center;
			
			font = new Font("Arial", 6, FontStyle.Bold);
			size = g.MeasureString("A", font);

			if (!_isConverted)
			{
				_gp.Dispose();
				_gp = null;			
				_gp = new GraphicsPath();
				
				Point p2 = GraphicsHelper.GetRectangleForAgnesia(_toothNumber).Location;
				p2.X = p2.X + shift;

				// X is clamped to 0 after the shift, before Y moves and before mirroring. For
				// tooth 42 with the rectangle at X 10, 10 - 15 = -5, which is clamped to 0.
				if (p2.X < 0)
					p2.X = 0;

				p2.Y = p2.Y + shift2;

				Size sz = GraphicsHelper.GetRectangleForAgnesia(_toothNumber).Size;
				// The helper rectangle supplies only the location; the size is fixed at 8 by 8.
				sz.Width = 8;
				sz.Height = 8;

				Rectangle tmpRect = new Rectangle(p2, sz);
				_gp.AddRectangle(tmpRect);

				if (GraphicsHelper.DoMirror(_toothNumber))
					_gp.Transform(GraphicsHelper.GetMirrorMatrix());

				_isConverted = true;
			}

			rect = _gp.GetBounds();

			if (size.Width > rect.Width)
				rect.Width = size.Width;
		
			// Unlike the other overload, nothing is filled; only the letter is drawn.
			g.DrawString("A", font, System.Drawing.Brushes.Black, rect, sf);
				
			sf.Dispose();
			font.Dispose();
		}
		#endregion

	}
	
	public class DisabledToothSurface : StartCrownSurface
	{
		#region members

		protected bool _isInserted;
		protected RectangleF rect;
		private bool painted;

		#endregion


		#region Constructur
		public DisabledToothSurface() : base()
		{
			_codeX = 0;
			_oCode = PaintStyle.oKodeMelketann;
			_isInserted = false;
		}
		#endregion

		#region public methods
		public override void DrawSurface(ref Graphics g)
		{
			// A fresh brush in GraphicsHelper.MaskColor1 is stored in the inherited _sb and
			// disposed after the fill.
			_sb = new SolidBrush(GraphicsHelper.MaskColor1);
			// On the first call of either overload, the tooth's cover rectangle replaces the
			// inherited path; _isInserted is shared between the two overloads.
			if (!_isInserted)
			{
				_gp.Dispose();
				_gp = null;
				_gp = new GraphicsPath();
				_gp.AddRectangle(GraphicsHelper.GetCoverRectangle(_toothNumber));

				if (GraphicsHelper.DoMirror(_toothNumber))
					_gp.Transform(GraphicsHelper.GetMirrorMatrix());

				_isInserted = true;
			}

			g.FillPath(_sb , _gp);
			_sb.Dispose();
		}

		public override void DrawSurface(ref Graphics g, ref Pen p)
		{
			_sb = new SolidBrush(GraphicsHelper.MaskColor1);
			if (!_isInserted)
			{
				_gp.Dispose();
				_gp = null;
				_gp = new GraphicsPath();
				_gp.AddRectangle(GraphicsHelper.GetCoverRectangle(_toothNumber));

				if (GraphicsHelper.DoMirror(_toothNumber))
					_gp.Transform(GraphicsHelper.GetMirrorMatrix());

				_isInserted = true;
			}

			g.FillPath(_sb , _gp);
			_sb.Dispose();

			painted = true;
			// Marks this tooth as a milk tooth in GraphicsHelper each time the pen overload paints
			// it; the single-argument overload does not.
			GraphicsHelper.SetMilkTooth(ToothNumber, true);
		}

		#endregion
	}

	public class InactiveToothSurface : StartCrownSurface
	{
		#region members

		protected bool _isInserted;
		protected RectangleF rect;
		private bool painted;

		#endregion

		#region Constructur
		public InactiveToothSurface() : base()
		{
			_codeX = 0;
			_oCode = PaintStyle.oKodeMelketann;
			_isInserted = false;
		}
		#endregion

		#region public methods

		/// <summary>
		/// Sets GraphicsHelper's milk-tooth value for this tooth to false, the opposite of what
		/// DisabledToothSurface's pen overload sets.
		/// </summary>
		public void SetPermanentFlag()
		{
			GraphicsHelper.SetMilkTooth(ToothNumber, false);
		}

		public override void DrawSurface(ref Graphics g)
		{
			// Same one-time cover-rectangle path as DisabledToothSurface, filled in
			// GraphicsHelper.InactiveTeethColor.
			_sb = new SolidBrush(GraphicsHelper.InactiveTeethColor);
			if (!_isInserted)
			{
				_gp.Dispose();
				_gp = null;
				_gp = new GraphicsPath();
				_gp.AddRectangle(GraphicsHelper.GetCoverRectangle(_toothNumber));

				if (GraphicsHelper.DoMirror(_toothNumber))
					_gp.Transform(GraphicsHelper.GetMirrorMatrix());

				_isInserted = true;
			}

			g.FillPath(_sb , _gp);
			_sb.Dispose();
		}

		public override void DrawSurface(ref Graphics g, ref Pen p)
		{
			_sb = new SolidBrush(GraphicsHelper.InactiveTeethColor);
			if (!_isInserted)
			{
				_gp.Dispose();
				_gp = null;
				_gp = new GraphicsPath();
				_gp.AddRectangle(GraphicsHelper.GetCoverRectangle(_toothNumber));

				if (GraphicsHelper.DoMirror(_toothNumber))
					_gp.Transform(GraphicsHelper.GetMirrorMatrix());

				_isInserted = true;
			}

			g.FillPath(_sb , _gp);
			_sb.Dispose();
			painted = true;
			// Called on every pen-overload paint, so the tooth is marked non-milk each time this
			// surface is drawn that way.
			SetPermanentFlag();
		}

		#endregion
	}
}
