/*
 * Crown-surface twin of the amalgam root surface: it fills its own path translucent black at the
 * current alpha, and strokes the outline first when a pen is given.
 */
using System.Drawing;
using System.Drawing.Drawing2D;
using OPUS.BusinessLogic.Enums;

namespace OPUS.UI.Components
{
    public class AmalgamSurface : StartCrownSurface
    {
        public AmalgamSurface()
            : base()
        {
            this._oCode = PaintStyle.oKodeAmalgam;
            this._codeX = 0;
            this._gp = new GraphicsPath();
        }

        public override void DrawSurface(ref Graphics g)
        {
            // At the default alpha of 160, set by the base constructor chain, the black is about
            // 63% opaque (160/255); an alpha outside 0 to 255 makes Color.FromArgb throw.
            _sb = new SolidBrush(Color.FromArgb(_alpha, 0, 0, 0));

            g.FillPath(_sb, this._gp);
            this._sb.Dispose();
        }

        public override void DrawSurface(ref Graphics g, ref Pen p)
        {
            _sb = new SolidBrush(Color.FromArgb(_alpha, 0, 0, 0));

            g.DrawPath(p, this._gp);
            g.FillPath(_sb, this._gp);
            this._sb.Dispose();
        }
    }
}
