/*
 * Default crown surface that fills its path with the shared DeepPink brush and can sketch just a
 * blue outline. Only the tooth-number constructor creates a path, so subclasses using the
 * parameterless one must supply _gp. Shared system brushes and pens are used, so nothing is
 * disposed here.
 */
using System;
using System.Drawing;
using System.Drawing.Drawing2D;

namespace OPUS.UI.Components
{
    public class StartCrownSurface : CrownSurface
    {
        public StartCrownSurface(Byte toothNumber)
        {
            _gp = new GraphicsPath();
            _toothNumber = toothNumber;
        }

        public StartCrownSurface()
        {
        }

        public override void DrawSurface(ref Graphics g)
        {
            g.FillPath(Brushes.DeepPink, _gp);
        }

        public override void DrawSurface(ref Graphics g, ref Pen p)
        {
            g.DrawPath(p, this._gp);
            g.FillPath(Brushes.DeepPink, this._gp);
        }

        public void SketchSurface(ref Graphics g)
        {
            g.DrawPath(Pens.Blue, this._gp);
        }

    }
}
