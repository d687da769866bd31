/*
 * Default triangle surface that fills its path with the shared DeepPink brush, stroking it first
 * when a pen is given. The tooth-number constructor creates an empty path. The parameterless one,
 * which the amalgam and porcelain root subclasses call, leaves the path for them to supply.
 */
using System;
using OPUS.BusinessLogic.Enums;
using System.Drawing;
using System.Drawing.Drawing2D;

namespace OPUS.UI.Components
{

    public class StartTriangleSurface : TriangleSurface
    {
        public StartTriangleSurface(Byte toothNumber)
        {
            this._gp = new GraphicsPath();
            this._toothNumber = toothNumber;
        }

        public StartTriangleSurface()
        {
        }

        public override void DrawSurface(ref Graphics g)
        {
            g.FillPath(Brushes.DeepPink, this._gp);
        }

        public override void DrawSurface(ref Graphics g, ref Pen p)
        {
            g.DrawPath(p, this._gp);
            g.FillPath(Brushes.DeepPink, this._gp);
        }
    }
}
