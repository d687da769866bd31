/*
 * Paints a half-section marking, tagged PaintStyle.oKodeHemiSektT, over the inherited path _gp.
 * The single-argument DrawSurface fills the path in red, with its opacity taken from the inherited
 * _alpha. The pen overload uses light grey when GraphicsHelper.IsMask2(_toothNumber) is true and
 * cream otherwise. It draws a 12-unit stroke and then a fill in that colour, so the marking
 * extends a little past the outline.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;
using OPUS.UI.Components;

namespace OPUS.UI.Components
{
    /// <summary>
    /// Yellow brush markings
    /// - Half-section surface drawing
    /// </summary>
    public class HemiSectSurfaceT : StartRootSurface
    {
        public HemiSectSurfaceT()
        {
            _oCode = PaintStyle.oKodeHemiSektT;
            _codeX = 0;
        }

        public override void DrawSurface(ref Graphics g)
        {
            // _alpha runs from 0 (invisible) to 255 (opaque); a value outside that range makes
            // Color.FromArgb throw.
            _sb = new SolidBrush(Color.FromArgb(_alpha, 255, 0, 0));
            g.FillPath(_sb, _gp);
            _sb.Dispose();
        }

        public override void DrawSurface(ref Graphics g, ref Pen p)
        {
            _sb = new SolidBrush(Color.FromArgb(255, 251, 244, 222));
            if (GraphicsHelper.IsMask2(_toothNumber))
            {
                _sb = new SolidBrush(Color.FromArgb(241, 241, 241));
            }
            else
            {
                _sb = new SolidBrush(Color.FromArgb(251, 244, 222));
	        }

            List<PointF> ftPointsList = new List<PointF>();

            float hmY = 0;
            float pkX = 0;
            float pkY = 0;

            float pkXIst = GraphicsHelper.GetXPoint(_gp.PathPoints, true);
            hmY = GraphicsHelper.GetYPoint(_gp.PathPoints, true);
            pkX = GraphicsHelper.GetXPoint(_gp.PathPoints, false);
            pkY = GraphicsHelper.GetYPoint(_gp.PathPoints, false);

            float width = (pkXIst - pkX) / 2;
            float height = (hmY - pkY) / 3;

            // This choice sets the colour of both the stroke and the fill below, replacing the
            // brush chosen at the top of the method.
            if (GraphicsHelper.IsMask2(_toothNumber))
            {

                _sb = new SolidBrush(Color.FromArgb(241, 241, 241));
            }
            else
            {
                _sb = new SolidBrush(Color.FromArgb(251, 244, 222));
	        }

            // A 12-unit pen spreads 6 units to each side of the outline, widening the visible
            // shape.
            Pen lpen = new Pen(_sb, 12);
            g.DrawPath(lpen, _gp);

            g.FillPath(_sb, _gp);
            _sb.Dispose();
        }
    }
}
