/*
 * Draws a code-0 caries marker for one tooth surface: a red 8×8 square placed 3 pixels right and 4
 * pixels down from the surface's anchor point. The pen overload also outlines that same square
 * with the caller's pen.
 */
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Enums;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace OPUS.UI.Components
{
    public class CariesCodeX0Surface : StartCrownSurface 
    {
        protected RectangleF rect;

        public CariesCodeX0Surface() :
            base()
        {
            _codeX = 0;
            _oCode = PaintStyle.oKodeKaries;
        }

        public override void DrawSurface(ref Graphics g)
        {          
                        
            g.FillRectangle(Brushes.Red, _surfacePoint.X + 3, _surfacePoint.Y + 4, 8, 8);
         
        }

        public override void DrawSurface(ref Graphics g, ref Pen p)
        {
            g.FillRectangle(Brushes.Red, _surfacePoint.X + 3, _surfacePoint.Y + 4, 8, 8);
            g.DrawRectangle(p, _surfacePoint.X + 3, _surfacePoint.Y + 4, 8, 8);
        }
    }
}
