/*
 * Paints a triangle-shaped surface in RGB 70,130,180 at the current alpha, stroking the outline
 * first when a pen is passed. Its constructor creates no path, so SurfaceGraphicsPath must be
 * assigned before drawing or FillPath receives a null path.
 */
using OPUS.BusinessLogic.Enums;
using System.Drawing;

namespace OPUS.UI.Components
{
    public class PorclainRootSurface : StartTriangleSurface
    {
        public PorclainRootSurface() : base()
        {
            this._oCode = PaintStyle.oKodePorselen;
            this._codeX = 0;
        }

        public override void DrawSurface(ref Graphics g)
        {
            this._sb = new SolidBrush(Color.FromArgb(_alpha, 70, 130, 180));
            g.FillPath(this._sb, this._gp);
            this._sb.Dispose();
        }

        public override void DrawSurface(ref Graphics g, ref Pen p)
        {
            this._sb = new SolidBrush(Color.FromArgb(_alpha, 70, 130, 180));
            g.DrawPath(p, this._gp);
            g.FillPath(this._sb, this._gp);

            this._sb.Dispose();
        }   
    }
}
