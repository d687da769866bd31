/*
 * Draws a caries code digit (the byte _codeX) as text at the tooth surface's anchor point. The
 * plain overload writes the digit in red, 2 pixels below the anchor. The pen overload first shifts
 * the anchor once, by an offset chosen from the tooth number. It then traces the digit's outline
 * with a 3-wide white pen through GraphicsHelper.GetStringPath, giving it a halo. Finally it
 * writes the digit on top in green or red.
 */
using System;
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Enums;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace OPUS.UI.Components
{
    public class CariesCodeX1To5Surface : StartCrownSurface
    {
        protected Font font;
        protected bool _isConverted;

        /// <summary>
        /// Stores the digit that both overloads print. _isConverted starts false, so the first pen
        /// draw applies the tooth offset.
        /// </summary>
        public CariesCodeX1To5Surface(byte codeX) : 
            base()
        {
            _codeX = codeX;
            _oCode = PaintStyle.oKodeKaries;
            _isConverted = false;
        }


        /// <summary>
        /// Sets neither code nor style, so whatever the base constructor leaves in _codeX is what
        /// gets drawn.
        /// </summary>
        public CariesCodeX1To5Surface()
        {
            ;
        }

        public override void DrawSurface(ref Graphics g)
        {

            font = new Font("Arial", 9f, FontStyle.Bold); 
            g.DrawString(System.Convert.ToString(_codeX), font, Brushes.Red, new PointF(_surfacePoint.X, _surfacePoint.Y + 2), StringFormat.GenericDefault);
            

            font.Dispose();
        }

        public override void DrawSurface(ref Graphics g, ref Pen p)
        {

            Int32 x=0;
            Int32 y=0;
            // The offset is chosen and applied only once. After _isConverted is set, x and y stay
            // 0, so later draws add nothing and the anchor does not keep drifting. Tooth numbers
            // 19, 30 and 40 match no branch and get a zero offset. For example, tooth 34 gives x =
            // -1 and y = 3.
            if (!_isConverted)
            {
                //'General Graphics Rules:
                //'   1: All last digit comes +2 Y
                //'   2: 11-18 comes X-0
                //'   3: 21-28 comes X-2
                //'   4: 31-38 comes X-1 &+3Y
                //'   5: 41-48 comes X and +3 Y

                if (_toothNumber < 19)
                {
                    x = 0;
                    y = 2;
                }
                else if (_toothNumber < 30 && _toothNumber > 19)
                {
                    x = -2;
                    y = 0;
                }
                else if (_toothNumber > 30 && _toothNumber < 40)
                {
                    x = -1;
                    y = 3;
                }
                else if (_toothNumber > 40)
                {
                    x = 0;
                    y = 3;
                }

                _isConverted = true;
            }

            // This moves the stored anchor itself, so the shift persists for anything that later
            // reads _surfacePoint.
            _surfacePoint.X += x;
            _surfacePoint.Y += y;

            Brush b = null;
            font = new Font("Arial", 9f, FontStyle.Bold);

            // The halo is laid out in a 20×20 box that starts 1 pixel right of and half a pixel
            // below the shifted anchor.
            RectangleF r = new RectangleF(_surfacePoint.X + 1, _surfacePoint.Y + 0.5f, 20, 20);                        
            float dpiY = g.DpiY;
            using (GraphicsPath gp = GraphicsHelper.GetStringPath(_codeX.ToString(), dpiY, r, font, StringFormat.GenericTypographic))
            {
                Pen pen = new Pen(Brushes.White, 3);
                g.DrawPath(pen, gp);
            }
            
            
            font = new Font("Arial", 9f, FontStyle.Bold);

            // Codes below 3 print green, and so does any code when _codeY is 1. For example, code
            // 4 with _codeY 0 prints red.
            if (_codeY == 1 || _codeX < 3)
                b = Brushes.Green;
            else
                b = Brushes.Red;

            g.DrawString(System.Convert.ToString(_codeX), font, b, new PointF(_surfacePoint.X, _surfacePoint.Y), StringFormat.GenericDefault);
            
            font.Dispose();
            
        } //---



        


    }
}
