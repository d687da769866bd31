/*
 * Crown surface drawn in green: RGB 0,128,0 for a plain fill and RGB 70,255,28 when a pen outline
 * is drawn too, both at the current alpha. Its constructor sets the same porcelain paint-style
 * code as the porcelain surfaces and, like them, creates no path.
 */
using OPUS.BusinessLogic.Enums;
using System.Drawing;

namespace OPUS.UI.Components
{
    public class TempFillingSurface : StartCrownSurface
    {

        public TempFillingSurface()
            : base()
        {
            this._oCode = PaintStyle.oKodePorselen;
            this._codeX = 0;
        }

        public override void DrawSurface(ref Graphics g)
        {
            this._sb = new SolidBrush(Color.FromArgb(_alpha, 0, 128, 0));
            g.FillPath(this._sb, this._gp);
            this._sb.Dispose();
        }

        public override void DrawSurface(ref Graphics g, ref Pen p)
        {
            this._sb = new SolidBrush(Color.FromArgb(_alpha, 70, 255, 28));
            g.DrawPath(p, this._gp);
            g.FillPath(this._sb, this._gp);
            this._sb.Dispose();
        }
    }
}
