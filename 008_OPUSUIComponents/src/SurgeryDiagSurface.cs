/*
 * Registers a diagnosed surgery on a tooth by calling GraphicsHelper.InsertSurgery with true for
 * the tooth number. Only the pen overload does this, on its first call; the painted flag stops
 * repaints from repeating it. The plain overload is empty, and nothing is drawn directly on the
 * graphics.
 */
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Enums;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace OPUS.UI.Components
{
    public class SurgeryDiagSurface : StartCrownSurface
    {
        protected bool _isConverted;
        protected RectangleF rect;
        protected StringFormat sf;
        protected Font font;
        protected SizeF size;
        private bool painted;

        public SurgeryDiagSurface()
            : base()
        {
            _codeX = 0;
            _oCode = PaintStyle.oKodeKirurgiD;
            _isConverted = false;
        }


        public override void DrawSurface(ref Graphics g)
        {

        }

        public override void DrawSurface(ref Graphics g, ref Pen p)
        {
            if (!painted)
            {
                painted = true;
                GraphicsHelper.InsertSurgery(_toothNumber, true);
            }
        }//---
    }
}
