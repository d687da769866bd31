/*
 * Covers a tooth with a rectangle in GraphicsHelper.PermanentTeethColor and marks the tooth as
 * permanent. The cover path comes from GetCoverRectangle, mirrored when DoMirror holds, and
 * replaces the inherited _gp on the first fill. The pen overload fills only when _codeX is 0, but
 * it always calls SetPermanentFlag, which clears the tooth's milk flag that MilkToothSurface sets.
 */
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Enums;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace OPUS.UI.Components
{
    public class PermanentToothSurface : StartCrownSurface 
    {
        # region Fields
      
        protected bool _isInserted;     
        protected RectangleF rect;
        private bool painted;
        #endregion fields


        #region .ctor
        public PermanentToothSurface()
            : base()
        {
            // _codeX takes its value from the inherited CodeX member rather than from a constant.
            _codeX = CodeX;
            _oCode = PaintStyle.oKodePermanentTann;
            _isInserted = false;
        }

        

        /// <summary>
        /// Clears the milk flag for this tooth by passing false to SetMilkTooth; it draws nothing.
        /// </summary>
        public void SetPermanentFlag()
        {
            GraphicsHelper.SetMilkTooth(this.ToothNumber, false);
        }

        #endregion .ctor


        public override void DrawSurface(ref Graphics g)
        {
            _sb = new SolidBrush(GraphicsHelper.PermanentTeethColor);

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

            // With a non-zero code nothing is painted, yet the tooth is still flagged as permanent
            // below. For example, _codeX 2 skips the fill and only calls SetPermanentFlag.
            if (_codeX == 0)
            {
                _sb = new SolidBrush(GraphicsHelper.PermanentTeethColor);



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
            painted = true;
            this.SetPermanentFlag();
            
        }//---
   
    }
}
