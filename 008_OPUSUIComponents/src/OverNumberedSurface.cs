/*
 * Draws an OT label for a tooth. The plain overload builds a rectangle the size of
 * GetRectangleForAgnesia, shifted 20 pixels right and mirrored when needed, then centres OT in
 * 8-point bold inside its bounds. The pen overload instead builds a 13×13 box beside the agnesia
 * rectangle and writes OT in 6-point bold. That box is placed by a vertical offset taken from the
 * tooth number and a horizontal offset looked up per tooth and surface type. Each overload caches
 * its path behind the shared _isConverted flag.
 */
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Enums;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace OPUS.UI.Components
{
    public class OverNumberedSurface : StartCrownSurface 
    {
        protected bool _isConverted;
        protected RectangleF rect;
        protected StringFormat sf;
        protected Font font;
        protected SizeF size;

        public OverNumberedSurface()
            : base()
        {
            // _isConverted starts false, so the first draw replaces the inherited _gp.
            _codeX = 0;
            _oCode = PaintStyle.oKodeOvertallig;
            _isConverted = false;
        }


        public override void DrawSurface(ref Graphics g)
        {
            #region Constant
            // crownIndent moves the label box right of the agnesia rectangle's left edge, before
            // any mirroring is applied.
            const int crownIndent = 20;                
            #endregion Constant

            
            sf = new StringFormat();
            sf.Alignment = StringAlignment.Center;

            font = new Font("Arial", 8f, FontStyle.Bold);

            // The text is measured on each call so the layout box can be widened to fit it.
            size = g.MeasureString("OT", font);
   
            if (!_isConverted)
            {
               
                _gp.Dispose();
                _gp = null;

                _gp = new GraphicsPath();
                // GetRectangleForAgnesia is called twice, once for the location and once for the
                // size, both for the same tooth.
                Point p = GraphicsHelper.GetRectangleForAgnesia(_toothNumber).Location;

                p.X = p.X + crownIndent;
                Rectangle rCrown = new Rectangle(p, GraphicsHelper.GetRectangleForAgnesia(_toothNumber).Size);
                _gp.AddRectangle(rCrown);

                if (GraphicsHelper.DoMirror(_toothNumber))
                {
                    _gp.Transform(GraphicsHelper.GetMirrorMatrix());
                }
                _isConverted = true;
            }

            rect = _gp.GetBounds();

            // If OT is wider than the box, the box grows to the right only and keeps its left
            // edge. For example, a 12-wide box with 15-wide text becomes a 15-wide box.
            if (size.Width > rect.Width)
                rect.Width = size.Width;


            // A fill with the transparent brush paints nothing visible, so only the text shows.
            g.FillPath(Brushes.Transparent, _gp);
            g.DrawString("OT", font, Brushes.Black, rect, sf);
            
            sf.Dispose();
            font.Dispose();
            
        } //---

        

        public override void DrawSurface(ref Graphics g, ref Pen p)
        {


            #region Constant
            int x=0;
            int y=0;
            // Teeth numbered below 30 place the box 21 pixels below the agnesia rectangle's top;
            // all others place it 15 pixels above. For example, tooth 26 gets y = 21 and tooth 36
            // gets y = -15.
            if (_toothNumber < 30)
                y = 21;
            else
                y = -15;
            
            #endregion



            // Each listed tooth has its own horizontal offset for the Ansigt and SårtyggeFlad
            // surface types. Ansigt values are negative and move the box left; SårtyggeFlad values
            // are positive and move it right. Any other tooth number or surface type leaves x at
            // 0.
            switch (_toothNumber)
            {
                // Teeth 18 and 28 have the largest leftward Ansigt shift, -27.
                case 18:
                    if (_surfaceType == SurfaceTypes.Ansigt)
                        x = -27;
                    else if (_surfaceType == SurfaceTypes.SårtyggeFlad)
                        x = 21;
                    break;
                case 17:
                    if (_surfaceType == SurfaceTypes.Ansigt)
                        x = -7;
                    else if (_surfaceType == SurfaceTypes.SårtyggeFlad)
                        x = 22;
                    break;
                // Tooth 16's SårtyggeFlad offset of 26 is the largest among the teeth numbered
                // below 30.
                case 16:
                    if (_surfaceType == SurfaceTypes.Ansigt)
                        x = -7;
                    else if (_surfaceType == SurfaceTypes.SårtyggeFlad)
                        x = 26;
                    break;
                case 15:
                    if (_surfaceType == SurfaceTypes.Ansigt)
                        x = -7;
                    else if (_surfaceType == SurfaceTypes.SårtyggeFlad)
                        x = 16;
                    break;
                case 14:
                    if (_surfaceType == SurfaceTypes.Ansigt)
                        x = -7;
                    else if (_surfaceType == SurfaceTypes.SårtyggeFlad)
                        x = 19;
                    break;
                case 13:
                    if (_surfaceType == SurfaceTypes.Ansigt)
                        x = -7;
                    else if (_surfaceType == SurfaceTypes.SårtyggeFlad)
                        x = 16;
                    break;
                case 12:
                    if (_surfaceType == SurfaceTypes.Ansigt)
                        x = -7;
                    else if (_surfaceType == SurfaceTypes.SårtyggeFlad)
                        x = 13;
                    break;
                case 11:
                    if (_surfaceType == SurfaceTypes.Ansigt)
                        x = -7;
                    else if (_surfaceType == SurfaceTypes.SårtyggeFlad)
                        x = 17;
                    break;
                // From 21 upward the Ansigt shift is -12, except for 23 and 24, which use -7, and
                // 28, which uses -27.
                case 21:
                    if (_surfaceType == SurfaceTypes.Ansigt)
                        x = -12;
                    else if (_surfaceType == SurfaceTypes.SårtyggeFlad)
                        x = 14;
                    break;
                case 22:
                    if (_surfaceType == SurfaceTypes.Ansigt)
                        x = -12;
                    else if (_surfaceType == SurfaceTypes.SårtyggeFlad)
                        x = 10;
                    break;
                case 23:
                    if (_surfaceType == SurfaceTypes.Ansigt)
                        x = -7;
                    else if (_surfaceType == SurfaceTypes.SårtyggeFlad)
                        x = 15;
                    break;
                case 24:
                    if (_surfaceType == SurfaceTypes.Ansigt)
                        x = -7;
                    else if (_surfaceType == SurfaceTypes.SårtyggeFlad)
                        x = 15;
                    break;
                case 25:
                    if (_surfaceType == SurfaceTypes.Ansigt)
                        x = -12;
                    else if (_surfaceType == SurfaceTypes.SårtyggeFlad)
                        x = 10;
                    break;
                case 26:
                    if (_surfaceType == SurfaceTypes.Ansigt)
                        x = -12;
                    else if (_surfaceType == SurfaceTypes.SårtyggeFlad)
                        x = 20;
                    break;
                case 27:
                    if (_surfaceType == SurfaceTypes.Ansigt)
                        x = -12;
                    else if (_surfaceType == SurfaceTypes.SårtyggeFlad)
                        x = 20;
                    break;
                case 28:
                    if (_surfaceType == SurfaceTypes.Ansigt)
                        x = -27;
                    else if (_surfaceType == SurfaceTypes.SårtyggeFlad)
                        x = 17;
                    break;
                // The 40s cases run from 48 down to 41, and their Ansigt shifts range from -13 to
                // -7.
                case 48:
                    if (_surfaceType == SurfaceTypes.Ansigt)
                        x = -13;
                    else if (_surfaceType == SurfaceTypes.SårtyggeFlad)
                        x = 17;
                    break;
                // Teeth 47 and 37 have the largest SårtyggeFlad offset among the teeth numbered
                // above 30, namely 27.
                case 47:
                    if (_surfaceType == SurfaceTypes.Ansigt)
                        x = -8;
                    else if (_surfaceType == SurfaceTypes.SårtyggeFlad)
                        x = 27;
                    break;
                case 46:
                    if (_surfaceType == SurfaceTypes.Ansigt)
                        x = -13;
                    else if (_surfaceType == SurfaceTypes.SårtyggeFlad)
                        x = 25;
                    break;
                case 45:
                    if (_surfaceType == SurfaceTypes.Ansigt)
                        x = -13;
                    else if (_surfaceType == SurfaceTypes.SårtyggeFlad)
                        x = 15;
                    break;
                case 44:
                    if (_surfaceType == SurfaceTypes.Ansigt)
                        x = -8;
                    else if (_surfaceType == SurfaceTypes.SårtyggeFlad)
                        x = 17;
                    break;
                case 43:
                    if (_surfaceType == SurfaceTypes.Ansigt)
                        x = -10;
                    else if (_surfaceType == SurfaceTypes.SårtyggeFlad)
                        x = 15;
                    break;
                case 42:
                    if (_surfaceType == SurfaceTypes.Ansigt)
                        x = -13;
                    else if (_surfaceType == SurfaceTypes.SårtyggeFlad)
                        x = 12;
                    break;
                case 41:
                    if (_surfaceType == SurfaceTypes.Ansigt)
                        x = -7;
                    else if (_surfaceType == SurfaceTypes.SårtyggeFlad)
                        x = 15;
                    break;
                // The 30s cases hold exactly the same pair of offsets as their 40s counterparts,
                // tooth for tooth: 31 matches 41, 38 matches 48, and so on. The two groups stay in
                // step only if both are edited.
                case 31:
                    if (_surfaceType == SurfaceTypes.Ansigt)
                        x = -7;
                    else if (_surfaceType == SurfaceTypes.SårtyggeFlad)
                        x = 15;
                    break;
                case 32:
                    if (_surfaceType == SurfaceTypes.Ansigt)
                        x = -13;
                    else if (_surfaceType == SurfaceTypes.SårtyggeFlad)
                        x = 12;
                    break;
                case 33:
                    if (_surfaceType == SurfaceTypes.Ansigt)
                        x = -10;
                    else if (_surfaceType == SurfaceTypes.SårtyggeFlad)
                        x = 15;
                    break;
                case 34:
                    if (_surfaceType == SurfaceTypes.Ansigt)
                        x = -8;
                    else if (_surfaceType == SurfaceTypes.SårtyggeFlad)
                        x = 17;
                    break;
                case 35:
                    if (_surfaceType == SurfaceTypes.Ansigt)
                        x = -13;
                    else if (_surfaceType == SurfaceTypes.SårtyggeFlad)
                        x = 15;
                    break;
                case 36:
                    if (_surfaceType == SurfaceTypes.Ansigt)
                        x = -13;
                    else if (_surfaceType == SurfaceTypes.SårtyggeFlad)
                        x = 25;
                    break;
                case 37:
                    if (_surfaceType == SurfaceTypes.Ansigt)
                        x = -8;
                    else if (_surfaceType == SurfaceTypes.SårtyggeFlad)
                        x = 27;
                    break;
                case 38:
                    if (_surfaceType == SurfaceTypes.Ansigt)
                        x = -13;
                    else if (_surfaceType == SurfaceTypes.SårtyggeFlad)
                        x = 17;
                    break;
            }//--
            
            sf = new StringFormat();
            sf.Alignment = StringAlignment.Center;

            // The pen overload uses 6-point text, against 8-point in the plain overload, and
            // measures it at that size before the box is sized.
            font = new Font("Arial", 6f, FontStyle.Bold);

            size = g.MeasureString("OT", font);
                
                
                
            // The offsets are applied only when the path is first built. Because _isConverted is
            // shared, whichever overload runs first builds the path that both then reuse.
            if (!_isConverted)
            {
                _gp.Dispose();
                _gp = null;
                _gp = new GraphicsPath();
                Point pt = GraphicsHelper.GetRectangleForAgnesia(_toothNumber).Location;

                pt.X = pt.X + x;
                // A negative X is clamped to 0 before mirroring. For example, an agnesia rectangle
                // at X = 5 with tooth 46's Ansigt offset of -13 gives -8, which is stored as 0.
                if (pt.X < 0)
                    pt.X = 0;

                pt.Y = pt.Y + y;
                // Only the agnesia rectangle's position is used here; its size is read and then
                // overwritten with a fixed 13×13.
                Size s = GraphicsHelper.GetRectangleForAgnesia(_toothNumber).Size;
                s.Width = 13;
                s.Height = 13;
                Rectangle rCrown = new Rectangle(pt, s);
                _gp.AddRectangle(rCrown);

                if (GraphicsHelper.DoMirror(_toothNumber))
                {
                    _gp.Transform(GraphicsHelper.GetMirrorMatrix());
                }
                _isConverted = true;
            }

            rect = _gp.GetBounds();

            // As in the plain overload, the box widens to the right when OT measures wider than
            // the box.
            if (size.Width > rect.Width)
                rect.Width = size.Width;

            // Nothing is filled here, only the text is drawn, so whatever lies under the box stays
            // visible.
            g.DrawString("OT", font, Brushes.Black, rect, sf);
            
            sf.Dispose();
            font.Dispose();
        }//---
    }
}
