/*
 * Models one tooth for drawing: its number and optional milk-tooth number, state flags, an implant
 * bitmap, a surface collection, and display objects for the tooth number and the perio readout.
 * Both constructors start with an empty surface collection, Visible, IsUp and IsEnabled true, and
 * perio shown. They place the perio display at the tooth number's rectangle with black text and
 * depth 4. Callers fill StartSurfacesCollection; the class then looks surfaces up by type,
 * hit-tests points against them in list order, and merges crown paths into one GraphicsPath.
 */
using System;
using System.Drawing;
using System.Drawing.Drawing2D;

namespace OPUS.UI.Components
{
    public class Tooth2 : IDisposable
    {
        protected byte _toothNumber;
        protected byte _milkToothNumber;
        /// <summary>
        /// The bitmap is only stored and returned; this class neither creates nor disposes it.
        /// </summary>
        protected Bitmap _implant;
        protected bool _implantInserted;
        protected bool _visible;
        protected bool _isUp;
        protected bool _isMilk;
        /// <summary>
        /// Order matters: indexOf and CheckIfInsideStartSurfaces both return the first match in
        /// this collection's order.
        /// </summary>
        protected SurfaceCollection2 _startCollection;

        protected int _surfaceLength;

        protected ToothNumbersDisplay _toothNumberDisplay;
        protected PerioDisplay _perioDisplay;

        protected bool _HidePerio;
        protected bool _isEnabled;
        protected bool _missingOrExt;

        public Tooth2( Byte toothNumber, int crowns, int roots, int triangles, byte milkToothNumber )
        {
            _toothNumber = toothNumber;
            _milkToothNumber = milkToothNumber;
            _startCollection = new SurfaceCollection2();
            _implantInserted = false;
            _visible = true;
            _isUp = true;
            _HidePerio = false;
            _isEnabled = true;

            // The label rectangle comes from GraphicsHelper.GetToothNumberRect for this tooth
            // number. The perio display receives a copy, because Rectangle is a struct, and its
            // constructor moves that copy to Y = 4, so later changes to one display's rectangle
            // never move the other.
            _toothNumberDisplay = new ToothNumbersDisplay( GraphicsHelper.GetToothNumberRect( toothNumber ) );
            _perioDisplay = new PerioDisplay( _toothNumberDisplay.GetRectangle(), System.Drawing.Color.Black, 4 );
        }
        
        /// <summary>
        /// Leaves MilkToothNumber at 0 and IsMilkTooth false; otherwise it initializes exactly like
        /// the five-argument constructor.
        /// </summary>
        public Tooth2( Byte toothNumber )
        {
            _toothNumber = toothNumber;
            _startCollection = new SurfaceCollection2();
            _implantInserted = false;
            _visible = true;
            _isUp = true;
            _HidePerio = false;
            _isEnabled = true;

            _toothNumberDisplay = new ToothNumbersDisplay( GraphicsHelper.GetToothNumberRect( toothNumber ) );
            _perioDisplay = new PerioDisplay( _toothNumberDisplay.GetRectangle(), System.Drawing.Color.Black, 4 );
        }

        public bool ImplantInserted
        {
            get { return _implantInserted; }
            set { _implantInserted = value; }
        }

        public bool IsMilkTooth
        {
            get { return _isMilk; }
            set { _isMilk = value; }
        }

        public bool IsUp
        {
            get { return _isUp; }
            set { _isUp = value; }
        }
        
        public bool HidePerio
        {
            get { return _HidePerio; }
            set { _HidePerio = value; }
        }

        public bool IsEnabled
        {
            get { return _isEnabled; }
            set { _isEnabled = value; }
        }

        public bool Visible
        {
            get { return _visible; }
            set { _visible = value; }
        }

        public PerioDisplay PerioDisplayer
        {
            get { return _perioDisplay; }
            set { _perioDisplay = value; }
        }

        public ToothNumbersDisplay ToothNumberDisplay
        {
            get { return _toothNumberDisplay; }
            set { _toothNumberDisplay = value; }
        }

        public Bitmap Implant
        {
            get { return _implant; }
            set { _implant = value; }
        }

        public Byte ToothNumber
        {
            get { return _toothNumber; }
            set { _toothNumber = value; }
        }

        public Byte MilkToothNumber
        {
            get { return _milkToothNumber; }
            set { _milkToothNumber = value; }
        }

        /// <summary>
        /// Auto-property kept apart from IsEnabled and Visible; nothing in this class sets or reads
        /// it, so it starts false.
        /// </summary>
        public bool IsInactive { get; set; }

        /// <summary>
        /// Matches by SurfaceType only, not by reference, so a clone or any other surface of the
        /// same type finds the first entry of that type. Example: for [A, B, B] and ts of type B
        /// the result is 1; a type not in the list gives -1.
        /// </summary>
        public int indexOf(ToothSurface ts)
        {
            for (int i = 0; i < StartSurfacesCollection.Count; ++i)
            {
                if (ts.SurfaceType == StartSurfacesCollection[i].SurfaceType)
                    return i;
            }
            return -1;
        }

        /// <summary>
        /// Hit test in collection order: returns the first surface whose path fill area contains
        /// (x, y), so earlier entries win where paths overlap. Returns null when no path contains
        /// the point or the collection is empty. The point is tested in the path's own coordinates,
        /// with no Graphics transform applied.
        /// </summary>
        public ToothSurface CheckIfInsideStartSurfaces(Int32 x, Int32 y)
        {
            int numberOfSurfaces = _startCollection.Count;

            for (sbyte surface = 0; surface < numberOfSurfaces; ++surface)
            {
                if (_startCollection[surface].SurfaceGraphicsPath.IsVisible(x, y)) return _startCollection[surface];
            }
            return null;
        }

        public GraphicsPath GetCrownSurfaces()
        {
            // A new path is built on every call, so the caller owns it and should dispose it. An
            // empty collection, or one without crown surfaces, yields an empty path.
            GraphicsPath retPath = new GraphicsPath();
            int numberOfSurfaces = _startCollection.Count;

            for (byte surface = 0; surface < numberOfSurfaces; ++surface)
            {
                // Only CrownSurface subclasses are merged, such as StartCrownSurface and its
                // amalgam, porcelain and temp-filling subclasses; root and triangle surfaces are
                // skipped.
                if (_startCollection[surface] is CrownSurface)
                {
                    // Passing true makes the first figure of each added path part of the last
                    // figure already in retPath, as GraphicsPath.AddPath defines its connect flag.
                    retPath.AddPath(_startCollection[surface].SurfaceGraphicsPath, true);
                }
            }
            return retPath;
        }

        public SurfaceCollection2 StartSurfacesCollection
        {
            get { return _startCollection; }
            set { _startCollection = value; }
        }

        public bool IsMissingOrExt
        {
            get { return _missingOrExt; }
            set { _missingOrExt = value; }
        }

        #region Dispose
		/// <summary>
		/// Forwards to the virtual overload with disposing set to true, so subclasses can override
		/// it to release their own resources.
		/// </summary>
		public void Dispose()
		{
			Dispose(true);
		}

		protected virtual void Dispose(bool disposing)
		{
            if (disposing) 
            {
                for (byte index = 0; index < _surfaceLength; index++)
                {
                }
            }
		}
		#endregion // Dispose
    }
}
