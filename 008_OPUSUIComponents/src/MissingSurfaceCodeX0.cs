/*
 * Paints a code-0 cover for a tooth drawn with the oKodeManglende style. The cover is a rectangle
 * from GetCoverRectangle, mirrored for teeth where DoMirror is true, and filled in one of two
 * fixed colours chosen by IsMask2. Both overloads behave the same and ignore the pen. The cover
 * path replaces the inherited one on the first draw and is reused afterwards, while a new brush is
 * created and disposed on every call.
 */
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Enums;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace OPUS.UI.Components
{
    public class MissingSurfaceCodeX0 : StartCrownSurface 
    {
        protected bool _isConverted;

        public MissingSurfaceCodeX0() :
            base()
        {
            _codeX = 0;
            _oCode = PaintStyle.oKodeManglende;
            _isConverted = false;
        }

        public override void DrawSurface(ref Graphics g)
        {
            // IsMask2 is checked on every call, so the fill colour follows its current answer even
            // after the path has been cached.
            if(GraphicsHelper.IsMask2(_toothNumber))
                   _sb = new SolidBrush(Color.FromArgb(0xf1, 0xf1, 0xf1));
            else
                   _sb = new SolidBrush(Color.FromArgb(0xfb, 0xf4, 0xde));


            if (!_isConverted)
            {

                // The inherited path is disposed before it is replaced, so its native handle is
                // released.
                _gp.Dispose();
                _gp = null;

                _gp = new GraphicsPath();

                _gp.AddRectangle(GraphicsHelper.GetCoverRectangle(_toothNumber));

                if (GraphicsHelper.DoMirror(_toothNumber))
                {
                    _gp.Transform(GraphicsHelper.GetMirrorMatrix());
                }
                _isConverted = true;
            }
            g.FillPath(_sb, _gp);
            _sb.Dispose();
        }


        public override void DrawSurface(ref Graphics g, ref Pen p)
        {

            if (GraphicsHelper.IsMask2(_toothNumber))
                _sb = new SolidBrush(Color.FromArgb(0xf1, 0xf1, 0xf1));
            else
                _sb = new SolidBrush(Color.FromArgb(0xfb, 0xf4, 0xde));


            if (!_isConverted)
            {
                _gp.Dispose();
                _gp = null;

                _gp = new GraphicsPath();

                _gp.AddRectangle(GraphicsHelper.GetCoverRectangle(_toothNumber));

                if (GraphicsHelper.DoMirror(_toothNumber))
                {
                    _gp.Transform(GraphicsHelper.GetMirrorMatrix());
                }
                _isConverted = true;
            }
            g.FillPath(_sb, _gp);
            _sb.Dispose();
        }
    }
}
