/*
 * Same shape as StartRootSurface but derived from ShortRootSurface. It has a main path plus a
 * second path reachable through ShortRootPath; both are created empty by the tooth-number
 * constructor and left null by the parameterless one. Only the main path is filled in DeepPink,
 * after the optional outline.
 */
using System;
using System.Drawing;
using System.Drawing.Drawing2D;

namespace OPUS.UI.Components
{
    public class StartShortRootSurface : ShortRootSurface
    {
        protected GraphicsPath _shortPath;

        public StartShortRootSurface(Byte toothNumber)
        {
            this._gp = new GraphicsPath();
            this._shortPath = new GraphicsPath();
            this._toothNumber = toothNumber;
        }

        public StartShortRootSurface()
        {
        }

        public GraphicsPath ShortRootPath
        {
            get { return _shortPath; }
            set { this._shortPath = value; }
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
