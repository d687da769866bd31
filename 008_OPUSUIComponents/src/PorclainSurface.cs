/*
 * Crown surface filled with RGB 70,130,180 at the current alpha when drawn without a pen. With a
 * pen it outlines and then fills with the fixed ARGB 120,160,100,200, so AlphaValue has no effect
 * there. The constructor creates no path.
 */
using OPUS.BusinessLogic.Enums;
using System.Drawing;

namespace OPUS.UI.Components 
{
    public class PorclainSurface : StartCrownSurface
    {
        public PorclainSurface(): base()
        {
            this._oCode = PaintStyle.oKodePorselen;
            this._codeX = 0;
        }

        public override void DrawSurface(ref Graphics g)
        {
            this._sb = new SolidBrush(Color.FromArgb(_alpha,70,130,180));
            g.FillPath(this._sb, this._gp);
            this._sb.Dispose();
        }

        public override void DrawSurface(ref Graphics g, ref Pen p)
        {
            this._sb = new SolidBrush(Color.FromArgb(120,160,100,200));
            g.DrawPath(p, this._gp);
            g.FillPath(this._sb, this._gp);
            this._sb.Dispose();
        }   
    
    }
}
