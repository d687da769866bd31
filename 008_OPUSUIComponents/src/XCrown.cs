/*
 * Defines crown-based surface types. Three of them, and the single-argument overload of the
 * fourth, hand all drawing straight to StartCrownSurface. WornToothSurfaceTreated's pen overload
 * instead fills the surface path in sienna and writes a white "B" on it.
 */
namespace OPUS.UI.Components
{

    #region Using Directives

	using System.Drawing;
	using System.Drawing.Drawing2D;

	#endregion

	[System.ComponentModel.ToolboxItem(false)]
	public class OverHangTreatedSurface : StartCrownSurface
	{
		#region Constructur
		public OverHangTreatedSurface()
			: base()
		{

		}

		#endregion

		#region public methods
		/// <summary>
		/// Adds no drawing of its own; both overloads defer to StartCrownSurface, as do those of
		/// WornToothSurface2 and WornToothSurface3.
		/// </summary>
		public override void DrawSurface(ref Graphics g)
		{
			base.DrawSurface (ref g);
		}

		public override void DrawSurface(ref Graphics g, ref Pen p)
		{
			base.DrawSurface (ref g, ref p);
		}

		#endregion

	}
	
	[System.ComponentModel.ToolboxItem(false)]
	public class WornToothSurface2 : StartCrownSurface
	{
		#region Constructur
		public WornToothSurface2() : base()
		{
		}

		#endregion

		#region public methods
		public override void DrawSurface(ref Graphics g)
		{
		
			base.DrawSurface (ref g);
		}

		public override void DrawSurface(ref Graphics g, ref Pen p)
		{
			base.DrawSurface (ref g, ref p);
		}
		#endregion

	}

	public class WornToothSurface3 : StartCrownSurface
	{
		#region Constructur
		public WornToothSurface3() : base()
		{
		}

		#endregion

		#region public methods

		public override void DrawSurface(ref Graphics g)
		{
			base.DrawSurface (ref g);
		}

		public override void DrawSurface(ref Graphics g, ref Pen p)
		{
			base.DrawSurface (ref g, ref p);
		}

		#endregion

	}
	
	public class WornToothSurfaceTreated : StartCrownSurface 
	{
		#region members

		private Font font;

		#endregion

		#region Constructur
		public WornToothSurfaceTreated() : base()
		{
		}

		#endregion

		#region public methods
		public override void DrawSurface(ref Graphics g)
		{
			base.DrawSurface (ref g);
		}

		/// <summary>
		/// The pen is ignored. The whole _gp is filled first, so the letter is drawn over the fill.
		/// </summary>
		public override void DrawSurface(ref Graphics g, ref Pen p)
		{
			g.FillPath(System.Drawing.Brushes.Sienna, _gp);
			// 7 pt for eFlerflade and eTyggefladningerFlerflade surfaces, 9 pt for every other
			// surface type.
			if(_surfaceType == OPUS.BusinessLogic.Enums.SurfaceTypes.eFlerflade || _surfaceType == OPUS.BusinessLogic.Enums.SurfaceTypes.eTyggefladningerFlerflade)
			{
				font = new Font("Arial", 7f, FontStyle.Regular);
			}
			else
			{
				font = new Font("Arial", 9f, FontStyle.Regular);
			}
		
			// The letter sits 3 units below _surfacePoint, and a new font is created and disposed
			// on each call.
			g.DrawString("B", font, System.Drawing.Brushes.White, _surfacePoint.X, _surfacePoint.Y + 3, StringFormat.GenericDefault);
			font.Dispose();
		}
		#endregion

	}
}
