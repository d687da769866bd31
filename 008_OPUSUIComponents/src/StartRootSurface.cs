/*
 * Root surface that carries a second path, exposed as ShortRootPath, next to its main path. The
 * tooth-number constructor creates both paths empty, and the parameterless one leaves both null.
 * Drawing fills only the main path in DeepPink, stroking it first when a pen is given; the second
 * path is never drawn here.
 */
using System;
using OPUS.BusinessLogic.Enums;
using System.Drawing;
using System.Drawing.Drawing2D;

namespace OPUS.UI.Components
{
    public class StartRootSurface : RootSurface
    {
        protected GraphicsPath _shortPath;

        public StartRootSurface(Byte toothNumber)
        {
            this._gp = new GraphicsPath();
            this._shortPath = new GraphicsPath();
            this._toothNumber = toothNumber;
        }

        public StartRootSurface()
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
