/*
 * Paints a half-section marking for one tooth by filling the inherited path _gp. The
 * single-argument DrawSurface lays white at alpha 100 over the path. The pen overload uses light
 * grey when GraphicsHelper.IsMask2(_toothNumber) is true and cream otherwise. It strokes the
 * outline 12 units wide in that colour and then fills the inside, so the marking shows slightly
 * larger than the path itself.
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
    /// Yellow brush marks
    /// - Half-section surface drawing
    /// </summary>
    public class HemiSectSurface: StartRootSurface
    {
        /// <summary>
        /// Tags the surface with the half-section paint code and sets _codeX to zero.
        /// </summary>
        public HemiSectSurface()
        {
            _oCode = PaintStyle.oKodeHemiSekt;
            _codeX = 0;
        }

        public override void DrawSurface(ref Graphics g)
        {
            _sb = new SolidBrush(Color.FromArgb(100, 255, 255, 255));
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

            // This choice sets the colour of both the wide stroke and the fill below, replacing
            // the brush chosen earlier.
            if (GraphicsHelper.IsMask2(_toothNumber))
            {

                _sb = new SolidBrush(Color.FromArgb(241, 241, 241));
            }
            else
            {
                _sb = new SolidBrush(Color.FromArgb(251, 244, 222));
	        }

            Pen lpen = new Pen(_sb, 12);
            // The 12-unit stroke reaches 6 units outside the outline on every side, and the fill
            // after it covers the interior in the same colour.
            g.DrawPath(lpen, _gp);

            g.FillPath(_sb, _gp);
            _sb.Dispose();
        }
    }
}
