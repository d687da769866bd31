/*
 * Registers a surgery on a tooth through GraphicsHelper.InsertSurgery with false, the same call
 * that SurgeryDiagSurface makes with true. Only the pen overload acts, and only once per instance,
 * because painted is set before the call. The plain overload is empty.
 */
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Enums;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace OPUS.UI.Components
{
    public class SurgerySurface : StartCrownSurface 
    {
        protected bool _isConverted;
        protected RectangleF rect;
        protected StringFormat sf;
        protected Font font;
        protected SizeF size;
        private bool painted;

        public SurgerySurface()
            : base()
        {
            _codeX = 0;
            _oCode = PaintStyle.oKodeKirurgi;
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
                GraphicsHelper.InsertSurgery(_toothNumber, false);
            }
        }//---

    
    }
}
