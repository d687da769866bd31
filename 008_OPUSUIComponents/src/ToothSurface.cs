/*
 * Abstract base for every drawable tooth surface. It holds the outline path, paint-style code, two
 * code bytes, tooth number, a point, a surface type, an alpha for translucent fills, and a brush
 * slot that subclasses create and dispose within each draw. Subclasses implement both DrawSurface
 * overloads: one only fills, the other also strokes with the caller's pen.
 */
using System;
using OPUS.BusinessLogic.Enums;
using System.Drawing;
using System.Drawing.Drawing2D;

namespace OPUS.UI.Components
{
    public abstract class ToothSurface : ICloneable
    {
        protected GraphicsPath _gp;
        protected PaintStyle _oCode;
        protected byte _codeX;
        protected byte _codeY;
        protected byte _toothNumber;
        protected PointF _surfacePoint;
        protected SurfaceTypes _surfaceType;
        protected SolidBrush _sb;

        /// <summary>
        /// Only the parameterless constructor sets this, to 160. The other two constructors leave
        /// it 0, which makes fully transparent fills in subclasses that build their brush from it.
        /// </summary>
        protected int _alpha;

        public abstract void DrawSurface(ref Graphics g);
        public abstract void DrawSurface(ref Graphics g, ref Pen p);

        /// <summary>
        /// Stores the caller's path reference, so later edits to gp also change this surface.
        /// </summary>
        public ToothSurface(GraphicsPath gp, PaintStyle ps,
            byte codeX, byte toothNumber)
        {
            _gp = gp;
            _oCode = ps;
            _codeX = codeX;
            _toothNumber = toothNumber;

        }

        public ToothSurface()
        {
            _alpha = 160;
        }

        public ToothSurface(PaintStyle ps, byte codeX, byte toothNumber)
        {
            _oCode = ps;
            _codeX = codeX;
            _toothNumber = toothNumber;

        }

        public Byte CodeY
        {
            get { return _codeY; }
            set { _codeY = value; }
        }

        public SurfaceTypes SurfaceType
        {
            get { return _surfaceType; }
            set { _surfaceType = value; }
        }

        public PointF SurfacePoint
        {
            get { return _surfacePoint; }
            set { _surfacePoint = value; }
        }

        public GraphicsPath SurfaceGraphicsPath
        {
            get { return _gp; }
            set { _gp = value; }
        }

        public PaintStyle OCode
        {
            get { return _oCode; }
            set { _oCode = value; }
        }

        public int AlphaValue
        {
            get { return _alpha; }
            set { _alpha = value; }
        }

        public Byte CodeX
        {
            get { return _codeX; }
            set { _codeX = value; }
        }

        public Byte ToothNumber
        {
            get { return _toothNumber; }
            set { _toothNumber = value; }
        }

        /// <summary>
        /// MemberwiseClone is shallow. The clone shares the same GraphicsPath and brush objects,
        /// while value fields such as the point and codes are copied, so editing the clone's path
        /// changes the original too.
        /// </summary>
        public object Clone()
        {
            return this.MemberwiseClone();
        }
    }
}
