/*
 * Paints a triangle-shaped tooth surface as translucent black, with or without an outline. The
 * constructor sets the amalgam paint style, code X 0 and an empty path. Each draw builds a brush
 * from the current alpha and disposes it before returning.
 */
using System.Drawing;
using OPUS.BusinessLogic.Enums;

namespace OPUS.UI.Components
{
    public class AmalgamRootSurface : StartTriangleSurface
    {

        public AmalgamRootSurface():base()
        {
            this._oCode = PaintStyle.oKodeAmalgam;
            this._codeX = 0;
            this._gp = new System.Drawing.Drawing2D.GraphicsPath();
        }


        public override void DrawSurface(ref System.Drawing.Graphics g)
        {
            this._sb = new System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(_alpha, 0, 0, 0));

            g.FillPath(this._sb, this._gp);
            this._sb.Dispose();
        }

        public override void DrawSurface(ref System.Drawing.Graphics g, ref System.Drawing.Pen p)
        {
            this._sb = new System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(_alpha, 0, 0, 0));

            // The outline is stroked first and the fill is painted over it, so the fill lies
            // across the inner half of the stroke.
            g.DrawPath(p, this._gp);
            g.FillPath(this._sb, this._gp);
            this._sb.Dispose();
        }
    }
}
