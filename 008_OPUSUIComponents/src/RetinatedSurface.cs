/*
 * Draws a RET label box for a tooth, placed by GraphicsHelper.GetRETRect. For teeth where DoMirror
 * holds, the box's top-left corner is mapped through GetUnscaledMatrix and shifted left by the box
 * width. The plain overload fills the box olive and writes RET starting at the mapped point. The
 * pen overload moves the rectangle to the mapped X, fills it white and centres RET inside it.
 */
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Enums;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;


namespace OPUS.UI.Components
{
    public class RetinatedSurface : StartCrownSurface 
    {

        #region fields
        protected bool _isInserted;
        protected RectangleF rect;
        protected PointF[] points;
        protected StringFormat _sf;
        #endregion fields



        #region .ctor

        public RetinatedSurface() :
            base()
        {
            _codeX = 0;
            _oCode = PaintStyle.oKodeRetinert;
            // A one-element array, so the corner can be passed to Matrix.TransformPoints.
            points = new PointF[1];
            _isInserted = false;
        }

        #endregion .ctor


        public override void DrawSurface(ref Graphics g)
        {
            _sf = new StringFormat();
            _sf.Alignment = StringAlignment.Center;
            
            // _isInserted is never set to true, so the rectangle and the mirrored point are
            // recomputed on every call.
            if (!_isInserted)
            {                
                _gp.Dispose();

                rect = GraphicsHelper.GetRETRect(_toothNumber);
                points[0] = rect.Location;

                if (GraphicsHelper.DoMirror(_toothNumber))
                {
                    GraphicsHelper.GetUnscaledMatrix().TransformPoints(points);
                    // Subtracting the width turns the mapped point into the left edge of the
                    // mirrored box. For example, a corner mapped to X = 300 with a width of 30
                    // gives X = 270.
                    points[0].X = points[0].X - rect.Width;
                }
            }


            g.FillRectangle(Brushes.Olive, points[0].X, points[0].Y, rect.Width, rect.Height);
            g.DrawString("RET", new Font("Arial", 8f, FontStyle.Bold), Brushes.Black, points[0].X, points[0].Y, _sf);
            

            _sf.Dispose();
        }


        public override void DrawSurface(ref Graphics g, ref Pen p)
        {
            _sf = new StringFormat();
            _sf.Alignment = StringAlignment.Center;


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
            g.DrawString("RET", new Font("Arial", 8f, FontStyle.Bold), Brushes.Black, rect, _sf);



            _sf.Dispose();



           
        }//---

       
    }
}
