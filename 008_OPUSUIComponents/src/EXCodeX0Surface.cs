/*
 * Paints a code-0 cover over a tooth drawn with the oKodeManglende style. The cover is a rectangle
 * from GraphicsHelper.GetCoverRectangle, mirrored when DoMirror says so, and filled in one of two
 * fixed colours picked by IsMask2. Both overloads do the same work and ignore the pen. The path is
 * built only on the first draw and reused afterwards, while a brush is created and disposed on
 * every call.
 */
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Enums;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace OPUS.UI.Components
{
    public class EXCodeX0Surface : StartCrownSurface 
    {
        protected bool _isConverted;

        /// <summary>
        /// _isConverted starts false, so the first draw replaces the inherited _gp with the cover
        /// path.
        /// </summary>
        public EXCodeX0Surface() :
            base()
        {
            _codeX = 0;
            _oCode = PaintStyle.oKodeManglende;
            _isConverted = false;
        }


        public override void DrawSurface(ref Graphics g)
        {
            if(GraphicsHelper.IsMask2(_toothNumber))
                _sb = new SolidBrush(Color.FromArgb(0xf1, 0xf1, 0xf1));
            else
                _sb = new SolidBrush(Color.FromArgb(0xfb, 0xf4, 0xde));
            

            // The inherited path is disposed before it is replaced. The mirror transform runs only
            // here, so later draws never apply it again to a path that is already mirrored.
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
            
        } //---

        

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
        }//---

        

    }
}
