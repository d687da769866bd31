using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using OPUS.BusinessLogic.Enums;

namespace OPUS.UI.Components
{
    #region Temporary filling
    /// <summary>
    /// Required Namespace OPUS.UI.Components
    /// </summary>
    public class TempFillingRootSurface : StartTriangleSurface
    {
        /// <summary>
        /// Opretter Instans af klassen initialiserer og sætter kode og kodeID
        /// </summary>
        public TempFillingRootSurface()
        {
            // The fill colour is fixed per class. The code only tags what this surface stands for.
            _oCode = PaintStyle.oKodePorselen;
            _codeX = 0;
        }
        /// <summary>
        /// Opretter Handler på Graphics objektet, som herefter tegnes på.
        /// Skraverer den den angivet flade, som preassocieret med OPUS Plan kode
        /// </summary>
        /// <param name="g">Opretter handler på Graphics objektet </param>
        public override void DrawSurface(ref Graphics g)
        {
            // The brush is made per draw with the current _alpha and disposed right after, so
            // changes to _alpha take effect on the next paint.
            _sb = new SolidBrush(Color.FromArgb(_alpha, 0, 128, 0));
            g.FillPath(_sb, _gp);
            _sb.Dispose();
        }
        /// <summary>
        /// Opretter Handler på Graphics objektet, som herefter tegnes på.
        /// Skraverer den den angivet flade, som preassocieret med OPUS Plan kode.
        /// Handler bliver også sendt til metoden, herved tegner omridset på den angivet flade automatisk.
        /// </summary>
        /// <param name="g">Opretter handler på Graphics objektet </param>
        /// <param name="p">Opretter Handler på System.Draw.Pen, som bestemmer tykkelsen på omridse for den skraverede flade</param>
        public override void DrawSurface(ref Graphics g, ref Pen p)
        {
            // The outlined variant fills light green, 70,225,28, while the plain variant fills
            // dark green, 0,128,0. The outline is drawn first, so the fill covers its inner half.
            _sb = new SolidBrush(Color.FromArgb(_alpha, 70, 225, 28));
            g.DrawPath(p, _gp);
            g.FillPath(_sb, _gp);
            _sb.Dispose();
        }
    }
    #endregion
    #region Glass Pin
    /// <summary>
    /// Required Namespace OPUS.UI.Components
    /// </summary>
    public class GlassSurface : StartCrownSurface
    {
        /// <summary>
        /// Instantierer Objektet og Initialiserer 
        /// </summary>
        public GlassSurface()
        {
            _oCode = PaintStyle.oKodeGlass;
            _codeX = 0;
        }
        /// <summary>
        /// Opretter Handler på Graphics objektet, som herefter tegnes på.
        /// Skraverer den den angivet flade, som preassocieret med OPUS Plan kode
        /// </summary>
        /// <param name="g">Opretter handler på Graphics objektet </param>
        public override void DrawSurface(ref Graphics g)
        {
            _sb = new SolidBrush(Color.FromArgb(_alpha, 153, 51, 0));
            g.FillPath(_sb, _gp);
            _sb.Dispose();
        }
        /// <summary>
        /// Opretter Handler på Graphics objektet, som herefter tegnes på.
        /// Skraverer den den angivet flade, som preassocieret med OPUS Plan kode.
        /// Handler bliver også sendt til metoden, herved tegner omridset på den angivet flade automatisk.
        /// </summary>
        /// <param name="g">Opretter handler på Graphics objektet </param>
        /// <param name="p">Opretter Handler på System.Draw.Pen, som bestemmer tykkelsen på omridse for den skraverede flade</param>
        public override void DrawSurface(ref Graphics g, ref Pen p)
        {
            // The outline is drawn before the fill, so the semi-transparent fill partly covers the
            // inner side of the pen line.
            _sb = new SolidBrush(Color.FromArgb(_alpha, 153, 51, 0));
            g.DrawPath(p, _gp);
            g.FillPath(_sb, _gp);
            _sb.Dispose();
        }
    }
    #endregion
    public class GlassRootSurface : StartTriangleSurface
    {
        /// <summary>
        /// Opretter Instans af klassen initialiserer og sætter kode og kodeID
        /// </summary>
        public GlassRootSurface()
        {
            _oCode = PaintStyle.oKodeGlass;
            _codeX = 0;
        }
        /// <summary>
        /// Opretter Handler på Graphics objektet, som herefter tegnes på.
        /// Skraverer den den angivet flade, som preassocieret med OPUS Plan kode
        /// </summary>
        /// <param name="g">Opretter handler på Graphics objektet </param>
        public override void DrawSurface(ref Graphics g)
        {
            _sb = new SolidBrush(Color.FromArgb(_alpha, 153, 51, 0));
            g.FillPath(_sb, _gp);
            _sb.Dispose();
        }
        /// <summary>
        /// Opretter Handler på Graphics objektet, som herefter tegnes på.
        /// Skraverer den den angivet flade, som preassocieret med OPUS Plan kode.
        /// Handler bliver også sendt til metoden, herved tegner omridset på den angivet flade automatisk.
        /// </summary>
        /// <param name="g">Opretter handler på Graphics objektet </param>
        /// <param name="p">Opretter Handler på System.Draw.Pen, som bestemmer tykkelsen på omridse for den skraverede flade</param>
        public override void DrawSurface(ref Graphics g, ref Pen p)
        {
            _sb = new SolidBrush(Color.FromArgb(_alpha, 153, 51, 0));
            g.DrawPath(p, _gp);
            g.FillPath(_sb, _gp);
            _sb.Dispose();
        }
    }
    #region Plombe Kompositt
    /// <summary>
    /// Required Namespace OPUS.UI.Components
    /// </summary>
    public class CompositeSurface : StartCrownSurface
    {
        /// <summary>
        /// Opretter Instans af klassen initialiserer og sætter kode og kodeID
        /// </summary>
        public CompositeSurface()
        {
            _oCode = PaintStyle.oKodeKompositt;
            _codeX = 0;
            // _codeY is taken from the CodeY property. Only this class in the file sets it.
            _codeY = CodeY;
        }
        /// <summary>
        /// Opretter Handler på Graphics objektet, som herefter tegnes på.
        /// Skraverer den den angivet flade, som preassocieret med OPUS Plan kode
        /// </summary>
        /// <param name="g">Opretter handler på Graphics objektet </param>
        public override void DrawSurface(ref Graphics g)
        {
            _sb = new SolidBrush(Color.FromArgb(_alpha, 105, 105, 105));
            g.FillPath(_sb, _gp);
            _sb.Dispose();
        }
        /// <summary>
        /// Opretter Handler på Graphics objektet, som herefter tegnes på.
        /// Skraverer den den angivet flade, som preassocieret med OPUS Plan kode.
        /// Handler bliver også sendt til metoden, herved tegner omridset på den angivet flade automatisk.
        /// </summary>
        /// <param name="g">Opretter handler på Graphics objektet </param>
        /// <param name="p">Opretter Handler på System.Draw.Pen, som bestemmer tykkelsen på omridse for den skraverede flade</param>
        public override void DrawSurface(ref Graphics g, ref Pen p)
        {
            _sb = new SolidBrush(Color.FromArgb(_alpha, 105, 105, 105));
            g.DrawPath(p, _gp);
            g.FillPath(_sb, _gp);
            _sb.Dispose();
        }
    }
    /// <summary>
    /// Required Namespace OPUS.UI.Components
    /// </summary>
    public class CompositeRootSurface : StartTriangleSurface
    {
        /// <summary>
        /// Opretter Instans af klassen initialiserer og sætter kode og kodeID
        /// </summary>
        public CompositeRootSurface()
        {
            _oCode = PaintStyle.oKodeKompositt;
            _codeX = 0;
        }

        /// <summary>
        /// Opretter Handler på Graphics objektet, som herefter tegnes på.
        /// Skraverer den den angivet flade, som preassocieret med OPUS Plan kode
        /// </summary>
        /// <param name="g">Opretter handler på Graphics objektet </param>
        public override void DrawSurface(ref Graphics g)
        {
            _sb = new SolidBrush(Color.FromArgb(_alpha, 105, 105, 105));
            g.FillPath(_sb, _gp);
            _sb.Dispose();
        }
        /// <summary>
        /// Opretter Handler på Graphics objektet, som herefter tegnes på.
        /// Skraverer den den angivet flade, som preassocieret med OPUS Plan kode.
        /// Handler bliver også sendt til metoden, herved tegner omridset på den angivet flade automatisk.
        /// </summary>
        /// <param name="g">Opretter handler på Graphics objektet </param>
        /// <param name="p">Opretter Handler på System.Draw.Pen, som bestemmer tykkelsen på omridse for den skraverede flade</param>
        public override void DrawSurface(ref Graphics g, ref Pen p)
        {
            _sb = new SolidBrush(Color.FromArgb(_alpha, 105, 105, 105));
            g.DrawPath(p, _gp);
            g.FillPath(_sb, _gp);
            _sb.Dispose();
        }
    }
    #endregion
    #region Udtagning Guld
    /// <summary>
    /// Required Namespace OPUS.UI.Components
    /// </summary>
    public class GoldSurface : StartCrownSurface
    {
        /// <summary>
        /// Instantierer Objektet og Initialiserer 
        /// </summary>
        public GoldSurface()
        {
            _oCode = PaintStyle.oKodeGull;
            _codeX = 0;
        }
        /// <summary>
        /// Opretter Handler på Graphics objektet, som herefter tegnes på.
        /// Skraverer den den angivet flade, som preassocieret med OPUS Plan kode
        /// </summary>
        /// <param name="g">Opretter handler på Graphics objektet </param>
        public override void DrawSurface(ref Graphics g)
        {
            _sb = new SolidBrush(Color.FromArgb(_alpha, 255, 215, 0));
            g.FillPath(_sb, _gp);
            _sb.Dispose();
        }
        /// <summary>
        /// Opretter Handler på Graphics objektet, som herefter tegnes på.
        /// Skraverer den den angivet flade, som preassocieret med OPUS Plan kode.
        /// Handler bliver også sendt til metoden, herved tegner omridset på den angivet flade automatisk.
        /// </summary>
        /// <param name="g">Opretter handler på Graphics objektet </param>
        /// <param name="p">Opretter Handler på System.Draw.Pen, som bestemmer tykkelsen på omridse for den skraverede flade</param>
        public override void DrawSurface(ref Graphics g, ref Pen p)
        {
            _sb = new SolidBrush(Color.FromArgb(_alpha, 255, 215, 0));
            g.DrawPath(p, _gp);
            g.FillPath(_sb, _gp);
            _sb.Dispose();
        }
    }
    /// <summary>
    /// Required Namespace OPUS.UI.Components
    /// </summary>
    public class GoldRootSurface : StartTriangleSurface
    {
        /// <summary>
        /// Opretter Instans af klassen initialiserer og sætter kode og kodeID
        /// </summary>
        public GoldRootSurface()
        {
            _oCode = PaintStyle.oKodeGull;
            _codeX = 0;
        }

        /// <summary>
        /// Opretter Handler på Graphics objektet, som herefter tegnes på.
        /// Skraverer den den angivet flade, som preassocieret med OPUS Plan kode
        /// </summary>
        /// <param name="g">Opretter handler på Graphics objektet </param>
        public override void DrawSurface(ref Graphics g)
        {
            _sb = new SolidBrush(Color.FromArgb(_alpha, 255, 215, 0));
            g.FillPath(_sb, _gp);
            _sb.Dispose();
        }
        /// <summary>
        /// Opretter Handler på Graphics objektet, som herefter tegnes på.
        /// Skraverer den den angivet flade, som preassocieret med OPUS Plan kode.
        /// Handler bliver også sendt til metoden, herved tegner omridset på den angivet flade automatisk.
        /// </summary>
        /// <param name="g">Opretter handler på Graphics objektet </param>
        /// <param name="p">Opretter Handler på System.Draw.Pen, som bestemmer tykkelsen på omridse for den skraverede flade</param>
        public override void DrawSurface(ref Graphics g, ref Pen p)
        {
            _sb = new SolidBrush(Color.FromArgb(_alpha, 255, 215, 0));
            g.DrawPath(p, _gp);
            g.FillPath(_sb, _gp);
            _sb.Dispose();
        }
    }
    #endregion
    #region Fissurs targning
    /// <summary>
    /// Required Namespace OPUS.UI.Components
    /// </summary>
    public class FissureSurface : StartCrownSurface
    {
        /// <summary>
        /// Opsætter instans af Fisssurstargning og sætter kode og codeID
        /// </summary>
        public FissureSurface()
        {
            _oCode = PaintStyle.oKodeFissurT;
            _codeX = 0;
        }
        /// <summary>
        /// Opretter Handler på Graphics objektet, som herefter tegnes på.
        /// Skraverer den den angivet flade, som preassocieret med OPUS Plan kode
        /// </summary>
        /// <param name="g">Opretter handler på Graphics objektet </param>
        public override void DrawSurface(ref Graphics g)
        {
            // The colour is the same in both variants.
            _sb = new SolidBrush(Color.FromArgb(_alpha, 255, 127, 80));
            g.FillPath(_sb, _gp);
            _sb.Dispose();
        }
        /// <summary>
        /// Opretter Handler på Graphics objektet, som herefter tegnes på.
        /// Skraverer den den angivet flade, som preassocieret med OPUS Plan kode.
        /// Handler bliver også sendt til metoden, herved tegner omridset på den angivet flade automatisk.
        /// </summary>
        /// <param name="g">Opretter handler på Graphics objektet </param>
        /// <param name="p">Opretter Handler på System.Draw.Pen, som bestemmer tykkelsen på omridse for den skraverede flade</param>
        public override void DrawSurface(ref Graphics g, ref Pen p)
        {
            _sb = new SolidBrush(Color.FromArgb(_alpha, 255, 127, 80));
            g.DrawPath(p, _gp);
            g.FillPath(_sb, _gp);
            _sb.Dispose();
        }
    }

    #endregion
    #region Endodonti
    /// <summary>
    /// Required Namespace OPUS.UI.Components
    /// </summary>
    public class EndoDCodeX4Surface:StartRootSurface
    {
        /// <summary>
        /// Instantierer Objektet og Initialiserer 
        /// </summary>
        public EndoDCodeX4Surface()
        {
            // Each EndoD class differs only in codeX and in the colour or part of the root it
            // fills.
            _oCode = PaintStyle.oKodeEndoD;
            _codeX = 4;
        }
        /// <summary>
        /// Opretter Handler på Graphics objektet, som herefter tegnes på.
        /// Skraverer den den angivet flade, som preassocieret med OPUS Plan kode
        /// </summary>
        /// <param name="g">Opretter handler på Graphics objektet </param>
        public override void DrawSurface(ref Graphics g) 
        {
             _sb = new SolidBrush(Color.FromArgb(_alpha, 255, 0, 0));
             g.FillPath(_sb, _gp);
             _sb.Dispose();
        }
        /// <summary>
        /// Opretter Handler på Graphics objektet, som herefter tegnes på.
        /// Skraverer den den angivet flade, som preassocieret med OPUS Plan kode.
        /// Handler bliver også sendt til metoden, herved tegner omridset på den angivet flade automatisk.
        /// </summary>
        /// <param name="g">Opretter handler på Graphics objektet </param>
        /// <param name="p">Opretter Handler på System.Draw.Pen, som bestemmer tykkelsen på omridse for den skraverede flade</param>
        public override void DrawSurface(ref Graphics g, ref Pen p) 
        {
            _sb = new SolidBrush(Color.FromArgb(_alpha, 255, 0, 0));
            g.DrawPath(p, _gp);
            g.FillPath(_sb, _gp);
            _sb.Dispose();
        }
    }
    /// <summary>
    /// Required Namespace OPUS.UI.Components
    /// </summary>
    public class EndoDCodeX5Surface : StartRootSurface
    {
        /// <summary>
        /// _doMirror is never read here; the mirror choice comes from GraphicsHelper.DoMirror each
        /// time.
        /// </summary>
        protected Boolean _isDrawn, _doMirror;
        /// <summary>
        /// Instantierer Objektet og Initialiserer 
        /// </summary>
        public EndoDCodeX5Surface()
        {
            _oCode = PaintStyle.oKodeEndoD;
            _codeX = 5;
            _isDrawn = false;
        }
        /// <summary>
        /// Opretter Handler på Graphics objektet, som herefter tegnes på.
        /// Skraverer den den angivet flade, som preassocieret med OPUS Plan kode
        /// </summary>
        /// <param name="g">Opretter handler på Graphics objektet </param>
        public override void DrawSurface(ref Graphics g) 
        {
            // The plain variant fills with opaque stock red and ignores _alpha. The stock brush is
            // shared and must not be disposed.
            g.FillPath(Brushes.Red, _gp);
        }
        /// <summary>
        /// Opretter Handler på Graphics objektet, som herefter tegnes på.
        /// Skraverer den den angivet flade, som preassocieret med OPUS Plan kode.
        /// Handler bliver også sendt til metoden, herved tegner omridset på den angivet flade automatisk.
        /// </summary>
        /// <param name="g">Opretter handler på Graphics objektet </param>
        /// <param name="p">Opretter Handler på System.Draw.Pen, som bestemmer tykkelsen på omridse for den skraverede flade</param>
        public override void DrawSurface(ref Graphics g, ref Pen p) 
        {
            // The root-tip ellipse is drawn onto the shared mask image, not onto g, so it persists
            // in that image between repaints. _isDrawn makes sure it is painted only once per
            // instance, so repeated paints do not stack alpha or outlines.
            Graphics tmpGraphics = Graphics.FromImage(GraphicsHelper.MaskPictureBox.Image);
            tmpGraphics.SmoothingMode = SmoothingMode.HighQuality;
            // The rectangle is taken in unmirrored coordinates. For teeth on the mirrored side,
            // the transform on tmpGraphics moves it to the correct position.
            Rectangle rec = GraphicsHelper.GetRootTipRect(_toothNumber, _surfaceType);

            if (GraphicsHelper.DoMirror(_toothNumber))
            {
                // The mirror matrix applies only to drawing on the mask image; _gp drawn on g is
                // used as it stands.
                tmpGraphics.Transform = GraphicsHelper.GetMirrorMatrix();
                _sb = new SolidBrush(Color.FromArgb(_alpha, 255, 0, 0));
                g.DrawPath(p, _gp);
                g.FillPath(_sb, _gp);
                // ResetTransform runs only inside this block, but tmpGraphics is disposed at the
                // end, so the transform goes with it either way.
                if (!_isDrawn)
                {
                    tmpGraphics.FillEllipse(Brushes.Red, rec);
                    tmpGraphics.DrawEllipse(p, rec);
                    tmpGraphics.ResetTransform();
                }
            }
            else
            {
                _sb = new SolidBrush(Color.FromArgb(_alpha, 255, 0, 0));
                g.DrawPath(p, _gp);
                g.FillPath(_sb, _gp);
                if (!_isDrawn)
                {
                    tmpGraphics.FillEllipse(Brushes.Red, rec);
                    tmpGraphics.DrawEllipse(p, rec);
                }
            
            }
            // This is set after the first outlined draw on either path, so a later outlined draw
            // never paints the tip ellipse again. The plain overload does not touch _isDrawn.
            _isDrawn = true;
            tmpGraphics.Dispose();
        }
    }
    /// <summary>
    /// Required Namespace OPUS.UI.Components
    /// </summary>
    public class EndoDCodeX6Surface : StartRootSurface
    {
        /// <summary>
        /// Instantierer Objektet og Initialiserer 
        /// </summary>
        public EndoDCodeX6Surface()
        {
            _oCode = PaintStyle.oKodeEndoD;
            _codeX = 6;
        }
        /// <summary>
        /// Instantierer Objektet og Initialiserer med codeX overlæst
        /// </summary>
        /// <param name="codeX">Kode X værdien der sættes på objektet</param>
        public EndoDCodeX6Surface(Byte codeX)
        {
            _oCode = PaintStyle.oKodeEndoD;
            _codeX = codeX;
        }
        /// <summary>
        /// Opretter Handler på Graphics objektet, som herefter tegnes på.
        /// Skraverer den den angivet flade, som preassocieret med OPUS Plan kode
        /// </summary>
        /// <param name="g">Opretter handler på Graphics objektet </param>
        public override void DrawSurface(ref Graphics g)
        {
            // The outlined variant below uses a different colour, 70,255,28, while this one uses
            // olive.
            _sb = new SolidBrush(Color.FromArgb(_alpha,128,128,0));
            g.FillPath(_sb,_gp);
            _sb.Dispose();
        }
        /// <summary>
        /// Opretter Handler på Graphics objektet, som herefter tegnes på.
        /// Skraverer den den angivet flade, som preassocieret med OPUS Plan kode.
        /// Handler bliver også sendt til metoden, herved tegner omridset på den angivet flade automatisk.
        /// </summary>
        /// <param name="g">Opretter handler på Graphics objektet </param>
        /// <param name="p">Opretter Handler på System.Draw.Pen, som bestemmer tykkelsen på omridse for den skraverede flade</param>
        public override void DrawSurface(ref Graphics g, ref Pen p) 
        {
            _sb = new SolidBrush(Color.FromArgb(_alpha, 70, 255, 28));
            g.DrawPath(p, _gp);
            g.FillPath(_sb, _gp);
            _sb.Dispose();
        }
    }
    /// <summary>
    /// Required Namespace OPUS.UI.Components
    /// </summary>
    public class EndoDCodeX7Surface : StartRootSurface
    {
        /// <summary>
        /// Instantierer Objektet og Initialiserer 
        /// </summary>
        public EndoDCodeX7Surface()
        {
            _oCode = PaintStyle.oKodeEndoD;
            _codeX = 7;
        }
        /// <summary>
        /// Opretter Handler på Graphics objektet, som herefter tegnes på.
        /// Skraverer den den angivet flade, som preassocieret med OPUS Plan kode
        /// </summary>
        /// <param name="g">Opretter handler på Graphics objektet </param>
        public override void DrawSurface(ref Graphics g)
        {
            _sb = new SolidBrush(Color.FromArgb(_alpha, 128, 128, 0));
            // The plain variant fills only _shortPath, so a part of the root stays unfilled.
            g.FillPath(_sb,_shortPath);
            _sb.Dispose();
        }
        /// <summary>
        /// Opretter Handler på Graphics objektet, som herefter tegnes på.
        /// Skraverer den den angivet flade, som preassocieret med OPUS Plan kode.
        /// Handler bliver også sendt til metoden, herved tegner omridset på den angivet flade automatisk.
        /// </summary>
        /// <param name="g">Opretter handler på Graphics objektet </param>
        /// <param name="p">Opretter Handler på System.Draw.Pen, som bestemmer tykkelsen på omridse for den skraverede flade</param>
        public override void DrawSurface(ref Graphics g, ref Pen p)
        {
            _sb = new SolidBrush(Color.FromArgb(_alpha, 128,128,0));
            // The outline goes around the full root path while the fill covers only the short
            // part, so the unfilled remainder still shows its border.
            g.DrawPath(p, _gp);
            g.FillPath(_sb,_shortPath);
            _sb.Dispose();
        }
    }
    /// <summary>
    /// Required Namespace OPUS.UI.Components
    /// </summary>
    public class EndoDCodeX8Surface : StartRootSurface
    {
        /// <summary>
        /// Instantierer Objektet og Initialiserer 
        /// </summary>
        public EndoDCodeX8Surface()
        {
            _oCode = PaintStyle.oKodeEndoD;
            _codeX = 8;
        }
        /// <summary>
        /// Opretter Handler på Graphics objektet, som herefter tegnes på.
        /// Skraverer den den angivet flade, som preassocieret med OPUS Plan kode
        /// </summary>
        /// <param name="g">Opretter handler på Graphics objektet </param>
        public override void DrawSurface(ref Graphics g) 
        {
            // The colour is the same in both variants.
            _sb = new SolidBrush(Color.FromArgb(_alpha, 0, 128, 0));
            g.FillPath(_sb, _gp);
            _sb.Dispose();
        }
        /// <summary>
        /// Opretter Handler på Graphics objektet, som herefter tegnes på.
        /// Skraverer den den angivet flade, som preassocieret med OPUS Plan kode.
        /// Handler bliver også sendt til metoden, herved tegner omridset på den angivet flade automatisk.
        /// </summary>
        /// <param name="g">Opretter handler på Graphics objektet </param>
        /// <param name="p">Opretter Handler på System.Draw.Pen, som bestemmer tykkelsen på omridse for den skraverede flade</param>
        public override void DrawSurface(ref Graphics g, ref Pen p)
        {
            _sb = new SolidBrush(Color.FromArgb(_alpha, 0, 128, 0));
            g.DrawPath(p, _gp);
            g.FillPath(_sb, _gp);
            _sb.Dispose();
        }
    }
    #endregion Endodonti
    #region Rodrest
    /// <summary>
    /// Required Namespace OPUS.UI.Components
    /// </summary>
    public class RootRestSurface : StartRootSurface
    {
        /// <summary>
        /// The flag is false by default, so the cover path is built on the first outlined draw.
        /// </summary>
        protected bool _isConverted;
        private System.Drawing.SolidBrush sb2;
        private System.Drawing.Drawing2D.GraphicsPath gp2;
        /// <summary>
        /// Opsætter instans af Rodrest
        /// </summary>
        public RootRestSurface()
        {
            _oCode = PaintStyle.oKodeRotrest;
            _codeX = 0;
        }
        /// <summary>
        /// Opretter Handler på Graphics objektet, som herefter tegnes på.
        /// Skraverer den den angivet flade, som preassocieret med OPUS Plan kode
        /// </summary>
        /// <param name="g">Opretter handler på Graphics objektet </param>
        public override void DrawSurface(ref Graphics g)
        {
            // The plain variant fills only the root; the crown cover is added only when outlined.
            _sb = new SolidBrush(Color.FromArgb(_alpha, 105, 105, 105));
            g.FillPath(_sb, _gp);
            _sb.Dispose();
        }
        /// <summary>
        /// Opretter Handler på Graphics objektet, som herefter tegnes på.
        /// Skraverer den den angivet flade, som preassocieret med OPUS Plan kode.
        /// Handler bliver også sendt til metoden, herved tegner omridset på den angivet flade automatisk.
        /// </summary>
        /// <param name="g">Opretter handler på Graphics objektet </param>
        /// <param name="p">Opretter Handler på System.Draw.Pen, som bestemmer tykkelsen på omridse for den skraverede flade</param>
        public override void DrawSurface(ref Graphics g, ref Pen p)
        {
            _sb = new SolidBrush(Color.FromArgb(_alpha, 105, 105, 105));
            g.DrawPath(p, _gp);
            g.FillPath(_sb, _gp);
            _sb.Dispose();

            // The cover colour depends on the mask: 241,241,241 for one mask and 251,244,222 for
            // the other. It is meant to paint over the crown in the background colour so that only
            // the root remainder shows.
            if (GraphicsHelper.IsMask2(_toothNumber))
            {
                sb2 = new SolidBrush(Color.FromArgb(241,241,241));
            }
            else
            {
                sb2 = new SolidBrush(Color.FromArgb(251, 244, 222));
            }
            // The cover rectangle is computed and mirrored once, then cached in gp2. The plain
            // overload draws no cover at all.
            if (!_isConverted)
            {
                gp2 = null;
                gp2 = new GraphicsPath();
                gp2.AddRectangle(GraphicsHelper.GetCrownCoverRectangle2(_toothNumber));
                if (GraphicsHelper.DoMirror(_toothNumber))
                {
                    gp2.Transform(GraphicsHelper.GetMirrorMatrix());
                }
                
                _isConverted = true;
            }
            

            // The cover is filled after the root, so it lies over whatever the crown rectangle
            // overlaps. Drawing it first would let the root colour show through.
            g.FillPath(sb2, gp2);
            sb2.Dispose();
     
        }
    }
    #endregion Rodrest
    #region Obs
    /// <summary>
    /// Required Namespace OPUS.UI.Components
    /// </summary>
    public class ObsCodeX0Surface : StartCrownSurface  
    {
        Font font;
        protected Boolean _isConverted;
        /// <summary>
        /// Opsætter instans af Obs_X0
        /// </summary>
        public ObsCodeX0Surface() 
        {
            _oCode = PaintStyle.oKodeObs;
            // With codeX 0 this draws an observation marker as a "+" glyph rather than as a filled
            // surface.
            _codeX = 0;
            _isConverted = false;
        }
        /// <summary>
        /// Opretter Handler på Graphics objektet, som herefter tegnes på.
        /// Skraverer den den angivet flade, som preassocieret med OPUS Plan kode
        /// </summary>
        /// <param name="g">Opretter handler på Graphics objektet </param>
        public override void DrawSurface(ref Graphics g)
        {
             // A font is made and disposed on every paint. The field keeps a disposed font between
             // calls.
             font = new Font("Arial", 12, FontStyle.Bold);
             g.DrawString("+", font, Brushes.Red, _surfacePoint, StringFormat.GenericDefault);
             font.Dispose();
           
        }
        
        /// <summary>
        /// Opretter Handler på Graphics objektet, som herefter tegnes på.
        /// Skraverer den den angivet flade, som preassocieret med OPUS Plan kode.
        /// Handler bliver også sendt til metoden, herved tegner omridset på den angivet flade automatisk.
        /// </summary>
        /// <param name="g">Opretter handler på Graphics objektet </param>
        /// <param name="p">Opretter Handler på System.Draw.Pen, som bestemmer tykkelsen på omridse for den skraverede flade</param>
        public override void DrawSurface(ref Graphics g, ref Pen p)
        {
            // The horizontal nudge for the "+" depends on the tooth quadrant by number: under 19
            // it is 0, 20–29 it is −4, 31–39 it is −3, and over 40 it is 0. The numbers 19, 30 and
            // 40 themselves match no branch and get 0.
            Int32 width = 0;
            if (!_isConverted)
            {
                // Only the outlined variant shifts the point; the plain variant draws the "+" at
                // the unshifted _surfacePoint.
                if (ToothNumber < 19)
                {
                    width = 0;
                }
                else if (ToothNumber < 30  && ToothNumber > 19)
                {
                    width = -4;
                }
                else if (ToothNumber > 30 && ToothNumber < 40)
                {
                    width = -3;
                }
                else if (ToothNumber > 40)
                {
                    width = 0;
                }
                _isConverted = true;
                

            }
            // This runs on every outlined draw, not just the first. After the first draw width
            // stays 0, so the point moves only once. For example, tooth 25 moves _surfacePoint.X
            // by −4 one time.
            _surfacePoint.X += width;
           
            font = new Font("Arial", 12, FontStyle.Bold);

            // A white disc 10×10 is placed 2.3 to the right and 3.2 below the text origin, behind
            // the "+" glyph, so the cross stays readable over coloured fills.
            RectangleF r = new RectangleF(_surfacePoint.X + 2.3F, _surfacePoint.Y + 3.2F, 10F, 10F);

            g.FillEllipse(Brushes.White, r);
            g.DrawString("+", font, Brushes.Red, _surfacePoint, StringFormat.GenericDefault);
            font.Dispose();
        }
    }
    /// <summary>
    /// Required Namespace OPUS.UI.Components
    /// </summary>
    public class ObsCodeX1Surface : StartCrownSurface
    {
        private Boolean _isConverted;

        /// <summary>
        /// Instantierer Objektet og Initialiserer 
        /// </summary>
        public ObsCodeX1Surface()
        {
            _oCode = PaintStyle.oKodeObs;
            // codeX 1 marks an edge or side observation drawn in solid red.
            _codeX = 1;
            _isConverted = false;
        }
        /// <summary>
        /// Opretter Handler på Graphics objektet, som herefter tegnes på.
        /// Skraverer den den angivet flade, som preassocieret med OPUS Plan kode
        /// </summary>
        /// <param name="g">Opretter handler på Graphics objektet </param>
        public override void DrawSurface(ref Graphics g)
        {
            // Mesial and distal surfaces are only outlined, in red with a 2 px pen. All other
            // surfaces get their path replaced once by the edge path, mirrored if needed, and
            // filled solid red.
            if (_surfaceType == SurfaceTypes.Distal || _surfaceType  ==  SurfaceTypes.Mesial)
            {
                Pen pen = new Pen(Brushes.Red, 2F);
                g.DrawPath(pen,_gp);
                pen.Dispose();
            }
            else
            {
                if (!_isConverted)
                {
                    // After this swap, _gp is the edge path for good, because _isConverted is
                    // shared by both overloads.
                    _gp = null;
                    _gp = GraphicsHelper.GetEdgePath(_toothNumber, _surfaceType);
                    if (GraphicsHelper.DoMirror(_toothNumber))
                    {
                        _gp.Transform(GraphicsHelper.GetMirrorMatrix());
                    }
                    _isConverted = true;
                }
            
                g.FillPath(Brushes.Red, _gp);
            }
        }
        /// <summary>
        /// Opretter Handler på Graphics objektet, som herefter tegnes på.
        /// Skraverer den den angivet flade, som preassocieret med OPUS Plan kode.
        /// Handler bliver også sendt til metoden, herved tegner omridset på den angivet flade automatisk.
        /// </summary>
        /// <param name="g">Opretter handler på Graphics objektet </param>
        /// <param name="p">Opretter Handler på System.Draw.Pen, som bestemmer tykkelsen på omridse for den skraverede flade</param>
        public override void DrawSurface(ref Graphics g, ref Pen p) 
        {
            if (_surfaceType == SurfaceTypes.Distal || _surfaceType == SurfaceTypes.Mesial)
            {
                // The caller's pen is changed for this draw and then set to 1 px white. Callers
                // see those values afterwards, whatever the pen held before.
                p.Width = 2F;
                p.Color = Color.Red;
                g.DrawPath(p, _gp);
                p.Width = 1F;
                p.Color = Color.White;
            }
            else
            {
                if (!_isConverted)
                {
                    _gp = null;
                    _gp = GraphicsHelper.GetEdgePath(_toothNumber, _surfaceType);
                    if (GraphicsHelper.DoMirror(_toothNumber))
                    {
                        _gp.Transform(GraphicsHelper.GetMirrorMatrix());
                    }
                    _isConverted = true;
                }
                g.FillPath(Brushes.Red, _gp);
            }
        }

    }
    /// <summary>
    /// Required Namespace OPUS.UI.Components
    /// </summary>
    public class ObsCodeX3Surface : StartCrownSurface  
    {
        /// <summary>
        /// Instantierer Objektet og Initialiserer 
        /// </summary>
        public ObsCodeX3Surface()
        {
            _oCode = PaintStyle.oKodeObs;
            // This class sets _codeX to 2 although its name ends in X3. ObsCodeX2Surface sets 3.
            // The value in _codeX is what the code uses.
            _codeX = 2;
        }
        /// <summary>
        /// Opretter Handler på Graphics objektet, som herefter tegnes på.
        /// Skraverer den den angivet flade, som preassocieret med OPUS Plan kode
        /// </summary>
        /// <param name="g">Opretter handler på Graphics objektet </param>
        public override void DrawSurface(ref Graphics g)
        {
            HatchBrush hb = new HatchBrush(HatchStyle.DarkUpwardDiagonal, Color.Red, Color.Transparent);
            g.FillPath(hb, _gp);
            hb.Dispose();
        }

        /// <summary>
        /// Opretter Handler på Graphics objektet, som herefter tegnes på.
        /// Skraverer den den angivet flade, som preassocieret med OPUS Plan kode.
        /// Handler bliver også sendt til metoden, herved tegner omridset på den angivet flade automatisk.
        /// </summary>
        /// <param name="g">Opretter handler på Graphics objektet </param>
        /// <param name="p">Opretter Handler på System.Draw.Pen, som bestemmer tykkelsen på omridse for den skraverede flade</param>
        public override void DrawSurface(ref Graphics g, ref Pen p)
        {
            HatchBrush hb = new HatchBrush(HatchStyle.DarkUpwardDiagonal, Color.Red, Color.Transparent);
            // The caller's pen is left white after this call.
            p.Color = Color.White;
            g.DrawPath(p, _gp);
            g.FillPath(hb, _gp);
            hb.Dispose();
        }
    }
    /// <summary>
    /// Required Namespace OPUS.UI.Components
    /// </summary>
    public class ObsCodeX3RootSurface : StartTriangleSurface
    {
        /// <summary>
        /// Instantierer Objektet og Initialiserer 
        /// </summary>
        public ObsCodeX3RootSurface()
        {
            _oCode = PaintStyle.oKodeObs;
            _codeX = 2;
        }
        /// <summary>
        /// Opretter Handler på Graphics objektet, som herefter tegnes på.
        /// Skraverer den den angivet flade, som preassocieret med OPUS Plan kode
        /// </summary>
        /// <param name="g">Opretter handler på Graphics objektet </param>
        public override void DrawSurface(ref Graphics g)
        {
            // The hatch foreground is red on a transparent background, so the surface underneath
            // shows between the diagonal lines.
            using (HatchBrush hb = new HatchBrush(HatchStyle.DarkUpwardDiagonal, Color.Red, Color.Transparent))
            {
                g.FillPath(hb, _gp);
            }
        }

        /// <summary>
        /// Opretter Handler på Graphics objektet, som herefter tegnes på.
        /// Skraverer den den angivet flade, som preassocieret med OPUS Plan kode.
        /// Handler bliver også sendt til metoden, herved tegner omridset på den angivet flade automatisk.
        /// </summary>
        /// <param name="g">Opretter handler på Graphics objektet </param>
        /// <param name="p">Opretter Handler på System.Draw.Pen, som bestemmer tykkelsen på omridse for den skraverede flade</param>
        public override void DrawSurface(ref Graphics g, ref Pen p)
        {
            using (HatchBrush hb = new HatchBrush(HatchStyle.DarkUpwardDiagonal, Color.Red, Color.Transparent))
            {
                p.Color = Color.White;
                g.DrawPath(p, _gp);
                g.FillPath(hb, _gp);
            }
        }
    }
    /// <summary>
    /// Required Namespace OPUS.UI.Components
    /// </summary>
    public class ObsCodeX2Surface : StartCrownSurface
    {
        /// <summary>
        /// Instantierer Objektet og Initialiserer 
        /// </summary>
        public ObsCodeX2Surface()
        {
            _oCode = PaintStyle.oKodeObs;
            _codeX = 3;
        }
        /// <summary>
        /// Opretter Handler på Graphics objektet, som herefter tegnes på.
        /// Skraverer den den angivet flade, som preassocieret med OPUS Plan kode
        /// </summary>
        /// <param name="g">Opretter handler på Graphics objektet </param>
        public override void DrawSurface(ref Graphics g)
        {
            g.FillPath(System.Drawing.Brushes.Red, _gp);
        }
        /// <summary>
        /// Opretter Handler på Graphics objektet, som herefter tegnes på.
        /// Skraverer den den angivet flade, som preassocieret med OPUS Plan kode.
        /// Handler bliver også sendt til metoden, herved tegner omridset på den angivet flade automatisk.
        /// </summary>
        /// <param name="g">Opretter handler på Graphics objektet </param>
        /// <param name="p">Opretter Handler på System.Draw.Pen, som bestemmer tykkelsen på omridse for den skraverede flade</param>
        public override void DrawSurface(ref Graphics g, ref Pen p) 
        {
            // The caller's pen colour is left white after this call.
            p.Color = Color.White;
            g.DrawPath(p, _gp);
            g.FillPath(System.Drawing.Brushes.Red, _gp);
        }
    }
    /// <summary>
    /// Required Namespace OPUS.UI.Components
    /// </summary>
    public class Retinated : StartCrownSurface  
    {
        Font font;

        /// <summary>
        /// This draws the same red "+" as ObsCodeX0Surface's plain variant, in both overloads, with
        /// no nudge and no backing disc.
        /// </summary>
        public Retinated() 
        {
            _oCode = PaintStyle.oKodeObs;
            _codeX = 0;
        }
        
        /// <summary>
        /// Opretter Handler på Graphics objektet, som herefter tegnes på.
        /// Skraverer den den angivet flade, som preassocieret med OPUS Plan kode
        /// </summary>
        /// <param name="g">Opretter handler på Graphics objektet </param>
        public override void DrawSurface(ref Graphics g)
        {
            font = new Font("Arial", 12, FontStyle.Bold);
            g.DrawString("+", font, Brushes.Red, _surfacePoint, StringFormat.GenericDefault);
            font.Dispose();
        }

        /// <summary>
        /// Opretter Handler på Graphics objektet, som herefter tegnes på.
        /// Skraverer den den angivet flade, som preassocieret med OPUS Plan kode.
        /// Handler bliver også sendt til metoden, herved tegner omridset på den angivet flade automatisk.
        /// </summary>
        /// <param name="g">Opretter handler på Graphics objektet </param>
        /// <param name="p">Opretter Handler på System.Draw.Pen, som bestemmer tykkelsen på omridse for den skraverede flade</param>
        public override void DrawSurface(ref Graphics g, ref Pen p) 
        {
            font = new Font("Arial", 12, FontStyle.Bold);
            g.DrawString("+", font, Brushes.Red, _surfacePoint, StringFormat.GenericDefault);
            font.Dispose();
        }
    }
    #endregion Obs
    #region Fascade

    /// <summary>
    /// Required Namespace OPUS.UI.Components
    /// </summary>
    public class FascadeSurface : StartCrownSurface  
    {
        protected Boolean _isConverted;
        /// <summary>
        /// Instantierer Objektet og Initialiserer 
        /// </summary>
        public FascadeSurface()
        {
            _oCode = PaintStyle.oKodeFasade;
            _codeX = 0;
            _isConverted = false;
        }
        /// <summary>
        /// Opretter Handler på Graphics objektet, som herefter tegnes på.
        /// Skraverer den den angivet flade, som preassocieret med OPUS Plan kode
        /// </summary>
        /// <param name="g">Opretter handler på Graphics objektet </param>
        public override void DrawSurface(ref Graphics g) 
        {
            _sb = new SolidBrush(Color.FromArgb(_alpha, 190, 190, 190));
            g.FillPath(_sb, _gp);
            _sb.Dispose();
            // _sb is set to null after disposing, so a later use of the disposed brush fails with
            // a null reference instead.
            _sb = null;
        }
        /// <summary>
        /// Opretter Handler på Graphics objektet, som herefter tegnes på.
        /// Skraverer den den angivet flade, som preassocieret med OPUS Plan kode.
        /// Handler bliver også sendt til metoden, herved tegner omridset på den angivet flade automatisk.
        /// </summary>
        /// <param name="g">Opretter handler på Graphics objektet </param>
        /// <param name="p">Opretter Handler på System.Draw.Pen, som bestemmer tykkelsen på omridse for den skraverede flade</param>
        public override void DrawSurface(ref Graphics g, ref Pen p)
        {
            // The outlined variant fills blue, 0,75,255, while the plain variant fills grey,
            // 190,190,190. The fill comes before the outline, so the outline lies on top.
            _sb = new SolidBrush(Color.FromArgb(_alpha, 0, 75, 255));
            g.FillPath(_sb,_gp);
            g.DrawPath(p, _gp);
            _sb.Dispose();
            _sb = null;
        }
    }
    #endregion Fascade
    #region Protese og Broer
    /// <summary>
    /// Required Namespace OPUS.UI.Components
    /// </summary>
    public class ProsthesisSurface : StartCrownSurface  
    {
        protected Boolean _isConverted;
        /// <summary>
        /// Instantierer Objektet og Initialiserer 
        /// </summary>
        public ProsthesisSurface()
        {
            // _codeX is set before _oCode here; the order has no effect, as both are plain field
            // assignments.
            _codeX = 0;
            _oCode = PaintStyle.oKodeProteseT;
            _isConverted = false;
        }
        /// <summary>
        /// Opretter Handler på Graphics objektet, som herefter tegnes på.
        /// Skraverer den den angivet flade, som preassocieret med OPUS Plan kode
        /// </summary>
        /// <param name="g">Opretter handler på Graphics objektet </param>
        public override void DrawSurface(ref Graphics g)
        {
            _sb = new SolidBrush(Color.FromArgb(_alpha, 0, 0, 225));
            if (!_isConverted)
            {
                // The surface's own path is disposed and replaced by the whole crown outline of
                // the tooth, so the prosthesis covers the full crown. _gp must not be null on the
                // first draw, or Dispose throws.
                _gp.Dispose();
                _gp = null;
                // No mirror transform is applied to the crown outline here, unlike the bridge
                // classes. This assumes GetCrownSurfaces already returns coordinates for the right
                // side.
                _gp = GraphicsHelper.TeethCollection[_toothNumber].GetCrownSurfaces();
                _isConverted = true;
            }
            g.FillPath(_sb,_gp);
            _sb.Dispose();
        }
        /// <summary>
        /// Opretter Handler på Graphics objektet, som herefter tegnes på.
        /// Skraverer den den angivet flade, som preassocieret med OPUS Plan kode.
        /// Handler bliver også sendt til metoden, herved tegner omridset på den angivet flade automatisk.
        /// </summary>
        /// <param name="g">Opretter handler på Graphics objektet </param>
        /// <param name="p">Opretter Handler på System.Draw.Pen, som bestemmer tykkelsen på omridse for den skraverede flade</param>
        public override void DrawSurface(ref Graphics g, ref Pen p) 
        {
            _sb = new SolidBrush(Color.FromArgb(_alpha, 0, 0, 225));
            if (!_isConverted)
            {
                _gp.Dispose();
                _gp = null;
                _gp = GraphicsHelper.TeethCollection[_toothNumber].GetCrownSurfaces();
                _isConverted = true;
            }
            // The fill comes before the outline so the pen line stays visible on top. This is the
            // reverse of the fill-over-outline order used by most classes in this file.
            g.FillPath(_sb, _gp);
            g.DrawPath(p, _gp);
            _sb.Dispose();
        }
    }
    /// <summary>
    /// Required Namespace OPUS.UI.Components
    /// </summary>

    public class BridgePillarTSurface : StartCrownSurface  
    {
        protected Boolean _isConverted;
        protected System.Drawing.Drawing2D.GraphicsPath _edgePath;
        /// <summary>
        /// Instantierer Objektet og Initialiserer 
        /// </summary>
        public BridgePillarTSurface() 
        {
            // No _codeX is set here, so it keeps whatever value it already has.
            _oCode = PaintStyle.oKodeBropilarT;
            _isConverted = false;
            // The edge path is created empty and filled on the first draw.
            _edgePath = new System.Drawing.Drawing2D.GraphicsPath();
        }
        /// <summary>
        /// Opretter Handler på Graphics objektet, som herefter tegnes på.
        /// Skraverer den den angivet flade, som preassocieret med OPUS Plan kode
        /// </summary>
        /// <param name="g">Opretter handler på Graphics objektet </param>
        public override void DrawSurface(ref Graphics g) 
        {
            // The alpha is fixed at 160 here, not _alpha, so bridge fills keep the same
            // transparency whatever _alpha is set to.
            _sb = new SolidBrush(Color.FromArgb(160, 64, 224, 208));
            // The paths are built once and cached behind _isConverted. A later change to
            // _toothNumber or the mirror state is not picked up, since the cached paths are reused
            // from then on.
            if (!_isConverted)
            {
                _gp.Dispose();
                _gp = null;
                _gp = GraphicsHelper.TeethCollection[_toothNumber].GetCrownSurfaces();
                _edgePath.AddPath(GraphicsHelper.GetEdgePath(_toothNumber, SurfaceTypes.Mesial),true);
                _edgePath.AddPath(GraphicsHelper.GetEdgePath(_toothNumber, SurfaceTypes.Incisal),true);
                if (GraphicsHelper.DoMirror(_toothNumber))
                {
                    _gp.Transform(GraphicsHelper.GetMirrorMatrix());
                    _edgePath.Transform(GraphicsHelper.GetMirrorMatrix());
                }
                _isConverted = true;
            }
            // This fills with the stock turquoise brush, not with _sb, so the plain and outlined
            // variants can look different. _sb is created and disposed without being drawn with.
            g.FillPath(Brushes.Turquoise,_gp);
            // The edges are filled in black after the crown, so they lie on top of it. Filling
            // them first would hide them under the crown fill.
            g.FillPath(Brushes.Black, _edgePath);
            _sb.Dispose();
        }
        /// <summary>
        /// Opretter Handler på Graphics objektet, som herefter tegnes på.
        /// Skraverer den den angivet flade, som preassocieret med OPUS Plan kode.
        /// Handler bliver også sendt til metoden, herved tegner omridset på den angivet flade automatisk.
        /// </summary>
        /// <param name="g">Opretter handler på Graphics objektet </param>
        /// <param name="p">Opretter Handler på System.Draw.Pen, som bestemmer tykkelsen på omridse for den skraverede flade</param>
        public override void DrawSurface(ref Graphics g, ref Pen p)
        {
            _sb = new SolidBrush(Color.FromArgb(160, 64, 224, 208));
            if (!_isConverted)
            {
                _gp.Dispose();
                _gp = null;
                _gp = GraphicsHelper.TeethCollection[_toothNumber].GetCrownSurfaces();
                _edgePath.AddPath(GraphicsHelper.GetEdgePath(_toothNumber, SurfaceTypes.Mesial), true);
                // Only the mesial edge starts a new figure here; the incisal edge joins the open
                // figure, unlike the plain overload, which starts a new figure for both edges.
                _edgePath.AddPath(GraphicsHelper.GetEdgePath(_toothNumber, SurfaceTypes.Incisal), false);
                // Only the edge path is mirrored here, while the plain overload mirrors the crown
                // path too. Whichever overload runs first fixes the shapes for every later draw,
                // because _isConverted is then set.
                if (GraphicsHelper.DoMirror(_toothNumber))
                {
                    _edgePath.Transform(GraphicsHelper.GetMirrorMatrix());
                }
                _isConverted = true;
            }
            g.FillPath(_sb, _gp);
            g.FillPath(Brushes.Black, _edgePath);

            g.DrawPath(p, _gp);
            _sb.Dispose();
        }
    }
    /// <summary>
    /// Required Namespace OPUS.UI.Components
    /// </summary>
    public class BridgeLinkTSurface : StartCrownSurface  
    {
        protected Boolean _isConverted;
        protected System.Drawing.Drawing2D.GraphicsPath _edgePath;
        /// <summary>
        /// Instantierer Objektet og Initialiserer 
        /// </summary>
        public BridgeLinkTSurface() 
        {
            // No _codeX is set here, so it keeps whatever value it already has.
            _oCode = PaintStyle.oKodeBroleddT;
            _isConverted = false;
            // The edge path is created empty and filled on the first draw.
            _edgePath = new System.Drawing.Drawing2D.GraphicsPath();
           
        }
        /// <summary>
        /// Opretter Handler på Graphics objektet, som herefter tegnes på.
        /// Skraverer den den angivet flade, som preassocieret med OPUS Plan kode
        /// </summary>
        /// <param name="g">Opretter handler på Graphics objektet </param>
        public override void DrawSurface(ref Graphics g)
        {
            // The alpha is fixed at 160, ignoring _alpha.
            _sb = new SolidBrush(Color.FromArgb(160, 64, 224, 208));
            if (!_isConverted)
            {
                _gp.Dispose();
                _gp = null;
                _gp = GraphicsHelper.TeethCollection[_toothNumber].GetCrownSurfaces();
                // Both edges join the current figure here (startFigure false), so the mesial and
                // incisal edges can run into one figure. The outlined overload starts a new figure
                // for the mesial edge instead.
                _edgePath.AddPath(GraphicsHelper.GetEdgePath(_toothNumber, SurfaceTypes.Mesial), false);
                _edgePath.AddPath(GraphicsHelper.GetEdgePath(_toothNumber, SurfaceTypes.Incisal), false);
                // The bridge bar is a rectangle 4 pixels high centred on the line from p[0] to
                // p[1]. For example, with p[0] = (10, 50) and p[1] = (40, 50) it is x = 10, y =
                // 48, width 30, height 4. If p[1].X is less than p[0].X the width is negative.
                Point[] p = GraphicsHelper.GetLinePointForBridgePillar(_toothNumber);
                _edgePath.AddRectangle(new Rectangle(p[0].X, p[0].Y - 2, p[1].X - p[0].X, 4));
                if (GraphicsHelper.DoMirror(_toothNumber))
                {
                    _edgePath.Transform(GraphicsHelper.GetMirrorMatrix());
                }
                _isConverted = true;
            }
            // _gp is never mirrored in this class, only _edgePath is.
            g.FillPath(_sb, _gp);
            g.FillPath(Brushes.Black, _edgePath);
            _sb.Dispose();
        }
        /// <summary>
        /// Opretter Handler på Graphics objektet, som herefter tegnes på.
        /// Skraverer den den angivet flade, som preassocieret med OPUS Plan kode.
        /// Handler bliver også sendt til metoden, herved tegner omridset på den angivet flade automatisk.
        /// </summary>
        /// <param name="g">Opretter handler på Graphics objektet </param>
        /// <param name="p">Opretter Handler på System.Draw.Pen, som bestemmer tykkelsen på omridse for den skraverede flade</param>
        public override void DrawSurface(ref Graphics g, ref Pen p)
        {
            _sb = new SolidBrush(Color.FromArgb(160, 64, 224, 208));
            if (!_isConverted)
            {
                _gp.Dispose();
                _gp = null;
                _gp = GraphicsHelper.TeethCollection[_toothNumber].GetCrownSurfaces();
                // This differs from the plain overload: the mesial edge starts a new figure
                // (true). Whichever overload runs first decides the cached shape.
                _edgePath.AddPath(GraphicsHelper.GetEdgePath(_toothNumber, SurfaceTypes.Mesial), true);
                _edgePath.AddPath(GraphicsHelper.GetEdgePath(_toothNumber, SurfaceTypes.Incisal), false);
                Point[] points = GraphicsHelper.GetLinePointForBridgePillar(_toothNumber);
                _edgePath.AddRectangle(new Rectangle(points[0].X, points[0].Y - 2, points[1].X - points[0].X, 4));
                if (GraphicsHelper.DoMirror(_toothNumber))
                {
                    _edgePath.Transform(GraphicsHelper.GetMirrorMatrix());
                }
                 _isConverted = true;
            }
            g.FillPath(_sb, _gp);
            g.FillPath(Brushes.Black, _edgePath);
            g.DrawPath(p, _gp);
            _sb.Dispose();
        }
    }
    /// <summary>
    /// Required Namespace OPUS.UI.Components
    /// </summary>
    public class CrownCodeX1Surface : StartCrownSurface  
    {
        protected Boolean _isConverted;
        /// <summary>
        /// Instantierer Objektet og Initialiserer 
        /// </summary>
        public CrownCodeX1Surface()
        {
            // codeX 1 crowns fill green.
            _codeX = 1;
            _oCode = PaintStyle.oKodeKrone;
            _isConverted = false;
        }
        /// <summary>
        /// Opretter Handler på Graphics objektet, som herefter tegnes på.
        /// Skraverer den den angivet flade, som preassocieret med OPUS Plan kode
        /// </summary>
        /// <param name="g">Opretter handler på Graphics objektet </param>
        public override void DrawSurface(ref Graphics g)
        {
            _sb = new SolidBrush(Color.FromArgb(_alpha, 0, 128, 0));
            if (!_isConverted)
            {
                // The first draw swaps the surface path for the whole crown outline and caches it.
                // A crown marks the tooth as a whole, whichever surface the code was set on.
                _gp.Dispose();
                _gp = null;
                _gp = GraphicsHelper.TeethCollection[_toothNumber].GetCrownSurfaces();
                _isConverted = true;
            }
            g.FillPath(_sb, _gp);
            _sb.Dispose();           
        }
        /// <summary>
        /// Opretter Handler på Graphics objektet, som herefter tegnes på.
        /// Skraverer den den angivet flade, som preassocieret med OPUS Plan kode.
        /// Handler bliver også sendt til metoden, herved tegner omridset på den angivet flade automatisk.
        /// </summary>
        /// <param name="g">Opretter handler på Graphics objektet </param>
        /// <param name="p">Opretter Handler på System.Draw.Pen, som bestemmer tykkelsen på omridse for den skraverede flade</param>
        public override void DrawSurface(ref Graphics g, ref Pen p)
        {
            // The outlined variant uses a different green from the plain variant, 70,255,28
            // against 0,128,0.
            _sb = new SolidBrush(Color.FromArgb(_alpha, 70, 255, 28));
            if (!_isConverted)
            {
                _gp.Dispose();
                _gp = null;
                _gp = GraphicsHelper.TeethCollection[_toothNumber].GetCrownSurfaces();
                _isConverted = true;
            }
            g.FillPath(_sb, _gp);
            g.DrawPath(p, _gp);
            _sb.Dispose();
        }
    }
    /// <summary>
    /// Required Namespace OPUS.UI.Components
    /// </summary>
    public class CrownCodeX4Surface : StartCrownSurface  
    {
        protected Boolean _isConverted;
        /// <summary>
        /// Instantierer Objektet og Initialiserer 
        /// </summary>
        public CrownCodeX4Surface()
        {
            // codeX 4 crowns fill cyan.
            _codeX = 4;
            _oCode = PaintStyle.oKodeKrone;
            _isConverted = false;
        }
        /// <summary>
        /// Opretter Handler på Graphics objektet, som herefter tegnes på.
        /// Skraverer den den angivet flade, som preassocieret med OPUS Plan kode
        /// </summary>
        /// <param name="g">Opretter handler på Graphics objektet </param>
        public override void DrawSurface(ref Graphics g)
        {
            // Both variants use the same cyan, unlike CrownCodeX1Surface, whose variants use
            // different greens.
            _sb = new SolidBrush(Color.FromArgb(_alpha, 0, 255, 255));
            if (!_isConverted)
            {
                _gp.Dispose();
                _gp = null;
                _gp = GraphicsHelper.TeethCollection[_toothNumber].GetCrownSurfaces();
                _isConverted = true;
            }
            g.FillPath(_sb, _gp);
            _sb.Dispose();
        }
        /// <summary>
        /// Opretter Handler på Graphics objektet, som herefter tegnes på.
        /// Skraverer den den angivet flade, som preassocieret med OPUS Plan kode.
        /// Handler bliver også sendt til metoden, herved tegner omridset på den angivet flade automatisk.
        /// </summary>
        /// <param name="g">Opretter handler på Graphics objektet </param>
        /// <param name="p">Opretter Handler på System.Draw.Pen, som bestemmer tykkelsen på omridse for den skraverede flade</param>
        public override void DrawSurface(ref Graphics g, ref Pen p)
        {
            _sb = new SolidBrush(Color.FromArgb(_alpha, 0, 255, 255));
            if (!_isConverted)
            {
                _gp.Dispose();
                _gp = null;
                _gp = GraphicsHelper.TeethCollection[_toothNumber].GetCrownSurfaces();
                _isConverted = true;
            }
            g.FillPath(_sb, _gp);
            g.DrawPath(p, _gp);
            _sb.Dispose();
        }
    }
    
    #endregion
}
