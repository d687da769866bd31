/*
 * Draws an EX label for a tooth with code 3. The plain overload fills a white rectangle from
 * GetRectangleForAgnesia, mirrored when needed, and centres EX in its bounds. The pen overload
 * first covers the tooth with GetCoverRectangle in one of two IsMask2 colours. It then draws a
 * white box from GetRETRect with EX centred in it. Both overloads set HidePerio on the tooth's
 * entry in GraphicsHelper.TeethCollection.
 */
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Enums;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace OPUS.UI.Components
{
    public class EXCodeX3Surface : StartCrownSurface 
    {
        #region fields

        protected bool _isConverted;
        protected RectangleF rect;
        protected StringFormat sf;
        protected Font font;
        protected SizeF size;


        /// <summary>
        /// _sb2 and _gp2 hold the cover drawn by the pen overload, kept separate from the inherited
        /// _sb and _gp.
        /// </summary>
        private SolidBrush _sb2;
        private GraphicsPath _gp2;
        protected bool _isInserted;
        protected PointF[] points;
        protected StringFormat _sf;

        #endregion fields




        /// <summary>
        /// points holds a single point so that it can be passed to Matrix.TransformPoints.
        /// </summary>
        public EXCodeX3Surface() :
            base()
        {
            _codeX = 3;
            _oCode = PaintStyle.oKodeEx;
            _isConverted = false;
            _isConverted = false;
            points = new PointF[1];
            _isInserted = false;
        }


        public override void DrawSurface(ref Graphics g)
        {
            sf = new StringFormat();
            sf.Alignment = StringAlignment.Center;

            font = new Font("Arial", 8f, FontStyle.Bold);

            size = g.MeasureString("EX", font);


            if (!_isConverted)
            {

                // Reset clears the inherited path in place rather than replacing it. The agnesia
                // rectangle and the mirror are added only on the first draw.
                _gp.Reset();

                _gp.AddRectangle(GraphicsHelper.GetRectangleForAgnesia(_toothNumber));

                if (GraphicsHelper.DoMirror(_toothNumber))
                {
                    _gp.Transform(GraphicsHelper.GetMirrorMatrix());
                }
                _isConverted = true;
            }

            rect = _gp.GetBounds();

            // Widening the layout box to the measured text width keeps EX from wrapping or being
            // clipped when the rectangle is narrower than the label.
            if (size.Width > rect.Width)
                rect.Width = size.Width;


            g.FillPath(Brushes.White, _gp);
            g.DrawString("EX", font, Brushes.Black, rect, sf);

            sf.Dispose();
            font.Dispose();

            GraphicsHelper.TeethCollection[_toothNumber].HidePerio = true;

        } //---



        public override void DrawSurface(ref Graphics g, ref Pen p)
        {
            #region EX Rect

            sf = new StringFormat();
            sf.Alignment = StringAlignment.Center;
            if (GraphicsHelper.IsMask2(_toothNumber))
                _sb2 = new SolidBrush(Color.FromArgb(241, 241, 241));
            else
            _sb2 = new SolidBrush(Color.FromArgb(0xfb, 0xf4, 0xde));


            if (!_isConverted)
            {

                _gp2 = null;

                _gp2 = new GraphicsPath();

                _gp2.AddRectangle(GraphicsHelper.GetCoverRectangle(_toothNumber));

                if (GraphicsHelper.DoMirror(_toothNumber))
                {
                    _gp2.Transform(GraphicsHelper.GetMirrorMatrix());
                }
                _isConverted = true;
            }
            g.FillPath(_sb2, _gp2);
            _sb2.Dispose();
            #endregion EX Rect


            #region ex -

            _sf = new StringFormat();
            _sf.Alignment = StringAlignment.Center;


            // _isInserted is not set anywhere in this class, so the RET rectangle is recomputed on
            // every call. For mirrored teeth, the top-left corner is mapped through
            // GetUnscaledMatrix and then moved left by the width, so the box ends at the mapped
            // point.
            if (!_isInserted)
            {

                _gp.Dispose();

                rect = GraphicsHelper.GetRETRect(_toothNumber);
                points[0] = rect.Location;

                if (GraphicsHelper.DoMirror(_toothNumber))
                {
                    GraphicsHelper.GetUnscaledMatrix().TransformPoints(points);
                    points[0].X = points[0].X - rect.Width;

                    rect.X = points[0].X;
                }
            }


            g.FillRectangle(Brushes.White, rect);
            g.DrawString("EX", new Font("Arial", 8f, FontStyle.Bold), Brushes.Black, rect, _sf);
            

            _sf.Dispose();

            #endregion ex -


            GraphicsHelper.TeethCollection[_toothNumber].HidePerio = true;
        }//---

        public void HidePerio()
        { 

        }

    }
}
