/*
 * Marks a tooth as an implant. On the first draw through either overload, it disposes and drops
 * the inherited path and calls GraphicsHelper.InsertImplant for the tooth number; later draws do
 * nothing. The graphics and pen arguments are never used.
 */
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Enums;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;


namespace OPUS.UI.Components
{
    public class ImplantSurface : StartCrownSurface 
    {
        #region fields
        protected bool _isInserted;
        #endregion fields


        public ImplantSurface() :
            base()
        {
            _codeX = 0;
            _oCode = PaintStyle.oKodeImplantat;
            _isInserted = false;
        }


        public override void DrawSurface(ref Graphics g)
        {
            // _isInserted stops InsertImplant from being called again on repaints.
            if (!_isInserted)
            {
                _gp.Dispose();
                _gp = null;
                GraphicsHelper.InsertImplant(_toothNumber);
                _isInserted = true;
            }

           
        }


        public override void DrawSurface(ref Graphics g, ref Pen p)
        {
            if (!_isInserted)
            {
                _gp.Dispose();
                _gp = null;
                GraphicsHelper.InsertImplant(_toothNumber);
                _isInserted = true;
            }
           
        }//---
    }
}
