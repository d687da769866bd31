/*
 * Covers a tooth with a rectangle in GraphicsHelper.MilkTeethColor. The cover path comes from
 * GetCoverRectangle, mirrored when DoMirror holds, and is built only on the first draw, replacing
 * the inherited _gp. The pen overload also records the tooth as a milk tooth through
 * GraphicsHelper.SetMilkTooth on every call; PermanentToothSurface reverses this by passing false.
 */
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Enums;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;


namespace OPUS.UI.Components
{
    public class MilkToothSurface : StartCrownSurface 
    {
        #region fields
        protected bool _isInserted;
        protected RectangleF rect;
        private bool painted;
        #endregion fields


        public MilkToothSurface() :
            base()
        {
            _codeX = 0;
            _oCode = PaintStyle.oKodeMelketann;
            _isInserted = false;
        }


        public override void DrawSurface(ref Graphics g)
        {
            // The brush is made fresh on each call from the current value, so a changed
            // MilkTeethColor shows on the next paint even though the path is cached.
            _sb = new SolidBrush(GraphicsHelper.MilkTeethColor);

            if (!_isInserted)
            {

                _gp.Dispose();
                _gp = null;

                _gp = new GraphicsPath();

                _gp.AddRectangle(GraphicsHelper.GetCoverRectangle(_toothNumber));

                if (GraphicsHelper.DoMirror(_toothNumber))
                {
                    _gp.Transform(GraphicsHelper.GetMirrorMatrix());
                }

                _isInserted = true;
            }

            g.FillPath(_sb, _gp);

            _sb.Dispose();
            
        }

 
        public override void DrawSurface(ref Graphics g, ref Pen p)
        {
            _sb = new SolidBrush(GraphicsHelper.MilkTeethColor);



            if (!_isInserted)
            {

                _gp.Dispose();
                _gp = null;

                _gp = new GraphicsPath();

                _gp.AddRectangle(GraphicsHelper.GetCoverRectangle(_toothNumber));

                if (GraphicsHelper.DoMirror(_toothNumber))                
                {
                    _gp.Transform(GraphicsHelper.GetMirrorMatrix());
                }

                _isInserted = true;
            }

            g.FillPath(_sb, _gp);
            _sb.Dispose();

            painted = true;
            // Only the pen overload sets this flag, so drawing through the plain overload alone
            // leaves the tooth's milk state unchanged.
            GraphicsHelper.SetMilkTooth(this.ToothNumber, true);
            
        }//---
       
    }
}
