/*
 * Paints a column marking tagged PaintStyle.oKodePelareT over the inherited path _gp. The
 * single-argument DrawSurface fills the untouched path in opaque red. The pen overload rebuilds
 * the outline instead: each point past a height cut-off moves onto that height and to within 1 or
 * 1.2 units of the shape's horizontal middle, narrowing that end to a stub. The result is stroked
 * with the caller's pen and filled gold. The lower end is narrowed for tooth numbers above 28 and
 * the upper end otherwise.
 */
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;
using OPUS.UI.Components;

namespace OPUS.UI.Components
{
    /// <summary>
    /// Yellow column markings
    /// - Column surface drawing
    /// </summary>
    public class PelareSurfaceT : StartRootSurface
    {
        public PelareSurfaceT()
        {
            _oCode = PaintStyle.oKodePelareT;
            _codeX = 0;
        }

        public override void DrawSurface(ref Graphics g)
        {
            _sb = new SolidBrush(Color.FromArgb(255, 255, 0, 0));
            g.FillPath(_sb, _gp);
            _sb.Dispose();
        }

        public override void DrawSurface(ref Graphics g, ref Pen p)
        {
            _sb = new SolidBrush(Color.FromArgb(255, 255, 215, 0));

            List<PointF> ftPointsList = new List<PointF>();

            float hmY = 0;
            float pkX = 0;
            float pkY = 0;

            float pkXIst = GraphicsHelper.GetXPoint(_gp.PathPoints, true);
            hmY = GraphicsHelper.GetYPoint(_gp.PathPoints, true);
            pkX = GraphicsHelper.GetXPoint(_gp.PathPoints, false);
            pkY = GraphicsHelper.GetYPoint(_gp.PathPoints, false);

            // Horizontal middle of the two x bounds: 20 and 60 give 40.
            float pkXMitte = ((pkXIst - pkX) / 2) + pkX;

            // Used only when _toothNumber is above 28: pkY 0 and hmY 90 give 0 + 30 + 20 = 50.
            float height = (hmY - pkY) / 3 + pkY + 20;

            foreach (PointF f1 in _gp.PathPoints)
            {
                float xKoord = f1.X;
                float yKoord = f1.Y;
                if (_toothNumber > 28)
                {
                    // Points lower on screen than the cut-off collapse onto it: (55, 70) becomes
                    // (41, 50).
                    if (f1.Y > height)
                    {
                        yKoord = height;

                        if (xKoord <= pkXMitte)
                        {
                            xKoord = pkXMitte - 1;
                        }
                        else
                        {
                            xKoord = pkXMitte + 1;
                        }
                    }
                }
                else
                {
                    // For other teeth the cut-off is recomputed for each point as 45 + 0 - 10 = 35
                    // with the same bounds, and points above it move down: (22, 10) becomes (38.8,
                    // 35).
                    height = ((hmY - pkY) / 2) + pkY - 10;

                    if (f1.Y < height)
                    {
                        yKoord = height;

                        if (xKoord <= pkXMitte)
                        {
                            xKoord = pkXMitte - 1.2F;
                        }
                        else
                        {
                            xKoord = pkXMitte + 1.2F;
                        }
                    }
                }
                ftPointsList.Add(new PointF(xKoord, yKoord));
            }

            PointF pLastPoint = _gp.GetLastPoint();
            pLastPoint.Y = ftPointsList[ftPointsList.Count - 1].Y;
            pLastPoint.X = ftPointsList[ftPointsList.Count - 1].X;

            byte[] b1 = new byte[ftPointsList.Count];

            b1[0] = 0;

            for (int i = 1; i < ftPointsList.Count - 1; i++)
            {
                b1[i] = 3;
            }

            b1[ftPointsList.Count - 1] = _gp.PathTypes[_gp.PointCount - 1];


            // Pairs the moved points with the source path's type bytes, which stay valid because
            // the point count is unchanged; DrawPath uses the pen p supplied by the caller.
            GraphicsPath g2Path = new GraphicsPath(ftPointsList.ToArray(), _gp.PathTypes, _gp.FillMode);
            g.DrawPath(p, g2Path);
            g.FillPath(_sb, g2Path);
            _sb.Dispose();
        }
    }
}
