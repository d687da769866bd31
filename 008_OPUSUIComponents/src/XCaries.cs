/*
 * Draws caries code marks on a tooth chart. CariesCodeX6Surface writes an outlined digit of its
 * code and a red "S" at _surfacePoint, and nudges that point once per instance according to the
 * tooth number. CariesCodeX7Surface fills the surface path green or red from its code values. Both
 * set _codeX and _oCode in their constructors and paint through DrawSurface overloads that
 * override those of their bases.
 */
namespace OPUS.UI.Components
{
	#region Using Directives

	using System.Drawing;
	using System.Drawing.Drawing2D;

	#endregion

	[System.ComponentModel.ToolboxItem(false)]
	public class CariesCodeX6Surface : StartCrownSurface
	{
		#region members

		protected Font font;
		/// <summary>
		/// Set by the first pen-overload call once _surfacePoint has been shifted, so each instance
		/// applies the tooth offset a single time.
		/// </summary>
		protected bool _isConverted;

		#endregion

		#region Constructur
		public CariesCodeX6Surface()
			: base()
		{
			_codeX = 6;
			_oCode = PaintStyle.oKodeKaries;
			_isConverted = false;
		}
		#endregion

		#region public methods

		public override void DrawSurface(ref Graphics g)
		{
			font = new Font("Arial", 9, FontStyle.Bold);
			g.DrawString("S", font, System.Drawing.Brushes.Red, _surfacePoint, StringFormat.GenericDefault);

			font.Dispose();
		}

		public override void DrawSurface(ref Graphics g, ref Pen p)
		{
			int offsetX = 0, offsetY = 0;

			if (!_isConverted)
			{
				// Offsets by tooth number: 25 gives (-2, 1), 35 gives (-4, 1) and 45 gives (0, 3).
				// Tooth numbers 19, 30 and 40 match no branch and keep (0, 0).
				if (ToothNumber < 19)
				{
					offsetX = 0;
					offsetY = 1;
				}
				else if (ToothNumber < 30 && ToothNumber > 19)
				{
					offsetX = -2;
					offsetY = 1;
				}
				else if (ToothNumber > 30 && ToothNumber < 40)
				{
					offsetX = -4;
					offsetY = 1;
				}
				else if (ToothNumber > 40)
				{
					offsetX = 0;
					offsetY = 3;
				}

				_isConverted = true;
			}

			// After the first call the locals stay 0, so these additions leave the point
			// unchanged.
			_surfacePoint.X += offsetX;
			_surfacePoint.Y += offsetY;

			font = new System.Drawing.Font("Arial", 9, System.Drawing.FontStyle.Bold);
			// Text box for the digit, placed 1.5 right and 0.5 down from the shifted point and
			// sized 20 by 20.
			RectangleF tmpRect = new RectangleF(_surfacePoint.X + 1.5f, _surfacePoint.Y + .5f, 20.0f, 20.0f);
			
			float dpi = g.DpiY;
			using (GraphicsPath p1 = GraphicsHelper.GetStringPath(_codeX.ToString(), dpi, tmpRect, font, StringFormat.GenericTypographic))
			{
				// Draw path
				Pen p2 = new Pen(Brushes.White, 3.0f);
				// Only the outline of the digit's path is stroked, with a 3-pixel white pen; the
				// red "S" is then drawn at the same point.
				g.DrawPath(p2, p1);
			}
			font = new Font("Arial", 9, FontStyle.Bold);
			g.DrawString("S", font, System.Drawing.Brushes.Red, _surfacePoint, StringFormat.GenericDefault);
			font.Dispose();
		}		
		#endregion
	}

	public class CariesCodeX7Surface : StartTriangleSurface
	{

		#region members

		int baseCodeX;

		protected Font font;

		#endregion

		#region Constructur
		public CariesCodeX7Surface()
			: base()
		{

			// baseCodeX keeps whatever _codeX the base constructor set, before it is replaced by 7.
			baseCodeX = _codeX;
			_codeX = 7;
			_oCode = PaintStyle.oKodeKaries;
		}
		#endregion

		#region public methods

		public override void DrawSurface(ref Graphics g)
		{
			font = new System.Drawing.Font("Arial", 9, System.Drawing.FontStyle.Bold);

			// Dark green when _codeX is 2 or less, otherwise red unless _codeY is 1. With the
			// constructor's _codeX of 7, the colour depends on _codeY alone.
			if (_codeX <= 2)
				g.FillPath(System.Drawing.Brushes.DarkGreen, _gp);
			else
			{
				if (_codeY != 1)
					g.FillPath(System.Drawing.Brushes.Red, _gp);
				else
					g.FillPath(System.Drawing.Brushes.DarkGreen, _gp);
			}

			font.Dispose();
		}

		public override void DrawSurface(ref Graphics g, ref Pen p)
		{
			font = new System.Drawing.Font("Arial", 9, System.Drawing.FontStyle.Bold);

			// Same colour rule as the single-argument overload; the pen is not used.
			if (_codeX <= 2)
				g.FillPath(System.Drawing.Brushes.DarkGreen, _gp);
			else
			{
				if (_codeY != 1)
					g.FillPath(System.Drawing.Brushes.Red, _gp);
				else
					g.FillPath(System.Drawing.Brushes.DarkGreen, _gp);

			}

			font.Dispose();
		}

		#endregion
	}
}
