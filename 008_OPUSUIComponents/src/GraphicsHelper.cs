/*
 * Supplies the fixed pixel geometry and the drawing helpers for a chart image of the teeth. Given
 * a two-digit tooth number, the methods return rectangles, points, spline outlines and icons for
 * that tooth's crown, root, label and markers. Most lookups hold coordinates only for 11–18 and
 * 41–48; 21–28 and 31–38 reuse them, and DoMirror tells callers to draw those under
 * GetMirrorMatrix. All state is static: MaskPictureBox must hold an image before the matrices or
 * Insert methods are used, because the matrices are built once from that width. The Insert methods
 * paint into the mask image, update TeethCollection flags and invalidate the picture box.
 */
using System;
using System.Reflection;
using System.Windows.Forms;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.IO;
using OPUS.BusinessLogic.Enums;
using System.Collections.Generic;
using OPUS.UI.Components.Properties;


namespace OPUS.UI.Components
{
  /// <summary>
  /// General graphical functions for the NewJournal.
  /// </summary>
  public class GraphicsHelper
  {
    /// <summary>
    /// GetToothNumberRect passes these two values as the Y coordinate of the 14×11 tooth-number
    /// labels. Upper-jaw labels share the row at 167 and lower-jaw labels the row at 180. Both
    /// fields are public and writable, so assigning either one moves every label computed
    /// afterwards.
    /// </summary>
    public static int TOOTHNUMBER_LOWER_X = 180;
    public static int TOOTHNUMBER_UPPER_X = 167;

    #region private members
    /// <summary>
    /// Lazily built mirror matrices cached by GetMirrorMatrix, GetMirrorMatrix2 and
    /// GetUnscaledMatrix. Each one is created on the first call from the mask image width at that
    /// moment and then reused. A later change of MaskPictureBox, or of its image size, does not
    /// reach a matrix that already exists.
    /// </summary>
    private static Matrix _transformMatrix1;
    private static Matrix _transformMatrix2;
    private static Matrix _unscaledTransformMatrix;
    static int pictureWidth;
    /// <summary>
    /// Its Image is the drawing surface for every Insert method, and its width seeds the mirror
    /// matrices. It must be assigned, with an image, before any of those run, or the first
    /// dereference throws a NullReferenceException.
    /// </summary>
    private static PictureBox _maskPictureBox;
    /// <summary>
    /// Per-tooth state indexed by tooth number. InsertImplant sets ImplantInserted on an entry, and
    /// SetMilkTooth, SetEnabledTooth and RemoveMilkTooth change IsMilkTooth or IsEnabled on the
    /// entry for the number they are given.
    /// </summary>
    private static TeethCollection2 _teethCollection;
    /// <summary>
    /// The collection of currently selected surfaces. RemoveMilkTooth edits it in place and removes
    /// at most one MilkToothSurface per call.
    /// </summary>
    private static SurfaceCollection2 _selectedSurfaceCollection;
    /// <summary>
    /// Mask fill colours. _maskColor2 is used for the eight teeth that IsMask2 accepts (14, 15, 24,
    /// 25, 34, 35, 44, 45), and _maskColor1 for every other tooth number.
    /// </summary>
    private static Color _maskColor1;
    private static Color _maskColor2;
    private static Color _milkTeethColor;
    private static Color _permanentTeethColor;
    private static Color _inactiveTeethColor;
    /// <summary>
    /// Used by GetBackGround only to find the assembly that defines its runtime type. It must be
    /// set before that call.
    /// </summary>
    private static RecordGraphicsUI _recordGraphicsUI;
    public static bool[] ToothIsMissingOrExtracted;

    #endregion

    #region public methods, properties
    
    public static void SetPictureWidthForMatrix(int width)
    {
      pictureWidth = width;
    }
    /// <summary>
    /// The setter only stores the colour. Each Insert call builds a new brush from the stored
    /// value, so a change takes effect at the next drawing and does not alter what is already
    /// painted.
    /// </summary>
    public static Color MaskColor1
    {
      get { return _maskColor1; }
      set { _maskColor1 = value; }
    }
    public static Color MaskColor2
    {
      get { return _maskColor2; }
      set { _maskColor2 = value; }
    }

    public static Color MilkTeethColor
    {
      get { return _milkTeethColor; }
      set { _milkTeethColor = value; }
    }
    public static Color InactiveTeethColor
    {
      get { return _inactiveTeethColor; }
      set { _inactiveTeethColor = value; }
    }
    public static Color PermanentTeethColor
    {
      get { return _permanentTeethColor; }
      set { _permanentTeethColor = value; }
    }

    /// <summary>
    /// Holds the object whose runtime type's assembly GetBackGround searches for the background
    /// resource.
    /// </summary>
    public static RecordGraphicsUI GraphicsUI
    {
      get { return _recordGraphicsUI; }
      set { _recordGraphicsUI = value; }
    }
    /// <summary>
    /// RemoveMilkTooth works directly on whatever collection is assigned here. Replacing it swaps
    /// the whole set that later removals act on.
    /// </summary>
    public static SurfaceCollection2 SelectedSurfaceCollection
    {
      get { return _selectedSurfaceCollection; }
      set { _selectedSurfaceCollection = value; }
    }
    /// <summary>
    /// If a different picture box is assigned after a mirror matrix has been built, the cached
    /// matrix keeps the old image width. Drawing for mirrored teeth then still uses the old
    /// reflection.
    /// </summary>
    public static PictureBox MaskPictureBox
    {
      get { return _maskPictureBox; }
      set { _maskPictureBox = value; }
    }
    /// <summary>
    /// Returns true for exactly eight numbers: those whose tens digit is 1 to 4 and whose unit
    /// digit is 4 or 5. Every other value gives false, including numbers outside the chart. The
    /// Insert methods use it to choose _maskColor2 over _maskColor1, and GetBrushForToothNumber
    /// tests the same set.
    /// </summary>
    public static bool IsMask2 (byte toothNumber)
    {
      if (toothNumber == 15 || toothNumber == 14 ||toothNumber == 25 ||toothNumber == 24 ||toothNumber == 35 ||toothNumber == 34 ||toothNumber == 45 ||toothNumber == 44)
      {
        return true;
      }
      else
      {
        return false;
      }
    }

    /// <summary>
    /// Inserts an implant on the selected position in the graphical view.
    /// </summary>
    /// <param name="toothNumber">Tooth number for the tooth to apply the Unit to.</param>
    public static void InsertImplant(byte toothNumber)
    {
      // rootAdjust makes the default top of the implant image y 230 + 40 = 270 for teeth that are
      // not flipped. imgAdjust moves the image 12 pixels to the right of the inflated cover
      // rectangle's left edge.
      int rootAdjust = 40, imgAdjust = 12;
      // The brush paints the tooth's mask colour over its root area first. Whatever the mask held
      // there is overwritten before the implant image is drawn on top.
      SolidBrush brush;
      if (IsMask2(toothNumber))
      {
        brush = new SolidBrush(_maskColor2);
      }
      else
      {
        brush = new SolidBrush(_maskColor1);
      }
      // The Graphics object draws directly into the picture box's Image, so changes persist in
      // that bitmap. The Graphics object and the brush are disposed at the end of the method, and
      // an exception thrown before then skips those calls.
      Graphics g = Graphics.FromImage(_maskPictureBox.Image);
      g.SmoothingMode = SmoothingMode.HighQuality;
      // GetImplant reads the embedded implant PNG on every call. The stream and the decoded image
      // are created fresh each time, so the RotateFlip below never affects a shared copy.
      Image img = Image.FromStream (GetImplant());
      // Starts from the root rectangle of the tooth, or of its partner for 2x/3x numbers, because
      // GetRootCoverRectangle returns the partner's unmirrored geometry.
      Rectangle rect = GetRootCoverRectangle(toothNumber);
      // Inflate(2, 6) grows every side. X drops by 2 and width grows by 4, while Y drops by 6 and
      // height grows by 12. For tooth 16, the root cover (92,25,47,76) becomes (90,19,51,88).
      rect.Inflate(2, 6);
      int pos = 230 + rootAdjust;

      // DoFlip is true for 11–28. For those teeth the image is rotated 180 degrees and its top
      // moves from 270 to 40. Tooth 16 is therefore drawn at (90 + 12, 40) = (102, 40).
      if ( DoFlip(toothNumber) )
      {
        img.RotateFlip(RotateFlipType.Rotate180FlipNone);
        pos = 40;
      }

      // Teeth 21–28 and 31–38 borrow the coordinates of 11–18 and 41–48. Drawing under the mirror
      // matrix reflects both the fill and the image into the other half. ResetTransform then
      // restores identity so later calls on this Graphics object are not mirrored.
      if ( DoMirror(toothNumber) )
      {
        g.Transform = GetMirrorMatrix();
        g.FillRectangle(brush, rect);
        g.DrawImageUnscaled(img, rect.X + imgAdjust, pos);
        g.ResetTransform();
      }
      else
      {
        // The same fill and draw are done with no transform. For tooth 46, the root cover
        // (93,256,52,78) inflates to (91,250,56,90), and the unflipped image goes to (103, 270).
        g.FillRectangle(brush, rect);
        g.DrawImageUnscaled(img, rect.X + imgAdjust, pos);
      }
      // The tooth is flagged only after drawing. If _teethCollection is null, the picture has
      // already changed when this line throws.
      _teethCollection[toothNumber].ImplantInserted = true;

      GraphicsUnit units = GraphicsUnit.Pixel;
      // Invalidate asks the picture box to repaint the area given by the image's pixel bounds.
      // Without it, the changed bitmap would not show until some other repaint.
      _maskPictureBox.Invalidate(Rectangle.Truncate(img.GetBounds(ref units)));
      
      g.Dispose();
      brush.Dispose();
    }
    /// <summary>
    /// Inserts a surgery icon in the graphical view
    /// </summary>
    /// <param name="toothNumber">Tooth number for the tooth to apply the Unit to.</param>
    /// <param name="diag">Diagnosis surgery</param>
    public static void InsertSurgery(byte toothNumber, bool diag)
     {
       SolidBrush brush;
       // The brush colour follows the same IsMask2 rule as the other Insert methods.
       if (IsMask2(toothNumber))
       {
         brush = new SolidBrush(_maskColor2);
       }
       else
       {
         brush = new SolidBrush(_maskColor1);
       }
       // The icon is drawn straight into the mask image held by MaskPictureBox, so that image must
       // exist before the call.
       Graphics g = Graphics.FromImage(_maskPictureBox.Image);
       g.SmoothingMode = SmoothingMode.HighQuality;
       Image img = null;
       // diag selects which of the two surgery icons from the component's resources is drawn.
       if (diag)
       {
         img = Resources.kirurgi_diag;
       }
       else
       {
         img = Resources.Kirurgi32;
       }
       // The icon's top-left corner comes from GetSurgeryPoint. For tooth 23 that is tooth 13's
       // point (229, 89), which is then drawn through the mirror matrix.
       Point  pt = GetSurgeryPoint(toothNumber);
       // Only 21–28 and 31–38 take the mirrored path. Every other number draws at the looked-up
       // point unchanged, including numbers that GetSurgeryPoint maps to (0,0).
       if (DoMirror(toothNumber))
       {
         g.Transform = GetMirrorMatrix();
         g.DrawImageUnscaled(img, pt);
         g.ResetTransform();
       }
       else
       {
         g.DrawImageUnscaled(img, pt);
       }

       GraphicsUnit units = GraphicsUnit.Pixel;
       _maskPictureBox.Invalidate(Rectangle.Truncate(img.GetBounds(ref units)));

       g.Dispose();
       brush.Dispose();
       // The icon is disposed with the Graphics object and the brush once drawing and invalidation
       // are done.
       img.Dispose();
     }

    /// <summary>
    /// Returnera Kirurginsättningspositionen för respektive tandnummer
    /// </summary>
    /// <param name="toothNumber">Tandnummer som ska få kirurgi insatt</param>
    /// <returns></returns>
     public static Point GetSurgeryPoint(int toothNumber)
     {
       // Only the location of this 32×32 rectangle is returned; its size is never read. A tooth
       // number outside the switch leaves the location at (0, 0).
       Rectangle rect = new Rectangle(0, 0, 32, 32);
       // Upper-jaw icons sit on row y 89 and lower-jaw icons on row y 242. The X tables run from
       // 13 for the 8 tooth up to 304 for 11, and from 13 for 48 to 307 for 41.
       int PosYUpper1 = 89, PosYLower1 = 242;
       int PosXUpper1 = 13, PosXUpper2 = 58, PosXUpper3 = 104, PosXUpper4 = 150;
       int PosXUpper5 = 189, PosXUpper6 = 229, PosXUpper7 = 265, PosXUpper8 = 304;
       int PosXLower1 = 13, PosXLower2 = 58, PosXLower3 = 110, PosXLower4 = 155;
       int PosXLower5 = 192, PosXLower6 = 234, PosXLower7 = 272, PosXLower8 = 307;  
       // Mirrored numbers recurse one level to their partner: the 2x numbers go to 1x and the 3x
       // numbers to 4x. They return unmirrored coordinates, so 35 gives tooth 45's (155, 242), and
       // the caller applies the mirror.
       switch (toothNumber)
       {
         case 18: rect.Location = new Point(PosXUpper1, PosYUpper1); break;
         case 17: rect.Location = new Point(PosXUpper2, PosYUpper1); break;
         case 16: rect.Location = new Point(PosXUpper3, PosYUpper1); break;
         case 15: rect.Location = new Point(PosXUpper4, PosYUpper1); break;
         case 14: rect.Location = new Point(PosXUpper5, PosYUpper1); break;
         case 13: rect.Location = new Point(PosXUpper6, PosYUpper1); break;
         case 12: rect.Location = new Point(PosXUpper7, PosYUpper1); break;
         case 11: rect.Location = new Point(PosXUpper8, PosYUpper1); break;
         case 28: rect.Location = GetSurgeryPoint(18); break;
         case 27: rect.Location = GetSurgeryPoint(17); break;
         case 26: rect.Location = GetSurgeryPoint(16); break;
         case 25: rect.Location = GetSurgeryPoint(15); break;
         case 24: rect.Location = GetSurgeryPoint(14); break;
         case 23: rect.Location = GetSurgeryPoint(13); break;
         case 22: rect.Location = GetSurgeryPoint(12); break;
         case 21: rect.Location = GetSurgeryPoint(11); break;
         case 38: rect.Location = GetSurgeryPoint(48); break;
         case 37: rect.Location = GetSurgeryPoint(47); break;
         case 36: rect.Location = GetSurgeryPoint(46); break;
         case 35: rect.Location = GetSurgeryPoint(45); break;
         case 34: rect.Location = GetSurgeryPoint(44); break;
         case 33: rect.Location = GetSurgeryPoint(43); break;
         case 32: rect.Location = GetSurgeryPoint(42); break;
         case 31: rect.Location = GetSurgeryPoint(41); break;
         case 48: rect.Location = new Point(PosXLower1, PosYLower1); break;
         case 47: rect.Location = new Point(PosXLower2, PosYLower1); break;
         case 46: rect.Location = new Point(PosXLower3, PosYLower1); break;
         case 45: rect.Location = new Point(PosXLower4, PosYLower1); break;
         case 44: rect.Location = new Point(PosXLower5, PosYLower1); break;
         case 43: rect.Location = new Point(PosXLower6, PosYLower1); break;
         case 42: rect.Location = new Point(PosXLower7, PosYLower1); break;
         case 41: rect.Location = new Point(PosXLower8, PosYLower1); break;

       }
       return rect.Location;
     }
     /// <summary>
    /// Gets the correct center color for the unit icon based on the position.
    /// The icon center colors depends on weather they are left or right of the center of the jaw.
    /// </summary>
    /// <param name="toothNumber">The meaning and mapping of toothnumber see the GetUnitResource function.</param>
    /// <returns>The brush with center color</returns>
    public static SolidBrush GetBrushForToothNumber(byte toothNumber)
    {
      // Accepts the same eight teeth as IsMask2 and returns one of two fixed RGB fill colours. A
      // new brush is created on every call, and the caller must dispose it.
      if(toothNumber == 15 || toothNumber == 14 || 
        toothNumber == 25 || toothNumber == 24 ||
        toothNumber == 35 || toothNumber == 34 ||
        toothNumber == 45 || toothNumber == 44)
          return new SolidBrush(Color.FromArgb(241,241,241));

      return new SolidBrush(Color.FromArgb(251,244,222));
    }



    /// <summary>
    /// Shared per-tooth state. SetMilkTooth, SetEnabledTooth and RemoveMilkTooth reach the entries
    /// through this property.
    /// </summary>
    public static TeethCollection2 TeethCollection
    {
      get { return _teethCollection; }
      set { _teethCollection = value; }
    }

    public static PointF TransformPoints(PointF pts)
    {
      // Matrix.TransformPoints only accepts arrays and overwrites them in place, so the point is
      // wrapped in a one-element array and read back. GetMirrorMatrix2 maps x to (width − 17) − x
      // and leaves y unchanged; with a 660-pixel image, x 100 becomes 543.
      PointF[] listOfPoints = new PointF[1];
      listOfPoints[0] = pts;
      GetMirrorMatrix2().TransformPoints(listOfPoints);

      return listOfPoints[0];
    }

    public static void SetMilkTooth( int toothNumber, bool isMilk)
    {
      // Writes the flag directly to the collection entry for this number. Nothing here redraws the
      // chart or touches the surface selection.
      TeethCollection[toothNumber].IsMilkTooth = isMilk;
    }
    public static void SetEnabledTooth(int toothNumber, bool isEnabled)
    {
      TeethCollection[toothNumber].IsEnabled = isEnabled;
    }
    /// <summary>
    /// Clears otherwise active Milk Tooths. 
    /// </summary>
    /// <param name="toothSurface">The surface of the new Milk Tooth</param>
    public static void RemoveMilkTooth(ToothSurface toothSurface)
    {
      // The flag is cleared before the search, so it ends false even when no milk-tooth surface
      // for this number is selected.
      TeethCollection[toothSurface.ToothNumber].IsMilkTooth = false;

      // count is read once before the loop. That is only valid because the loop leaves with break
      // right after its single Remove, before the shortened collection is indexed again.
      int count = _selectedSurfaceCollection.Count;
      for (int i = 0; i < count; i++)
      {
        ToothSurface  temp = _selectedSurfaceCollection[i];
        // Only a MilkToothSurface with the same tooth number qualifies. Other kinds of surface on
        // that tooth stay selected, and if there are several milk surfaces for it, only the first
        // in collection order is removed.
        if ((temp is MilkToothSurface) && temp.ToothNumber == toothSurface.ToothNumber)
        {
          _selectedSurfaceCollection.Remove(temp);
          break;
        }
      }
    }

    
    /// <summary>
    /// Gets the image stream of the Implant
    /// </summary>
    /// <returns></returns>
    public static System.IO.Stream GetImplant()
    {
      // Reads the implant PNG embedded in the assembly that contains this class. The caller owns
      // the returned stream, which is null when no resource has that name.
      Assembly a = Assembly.GetExecutingAssembly();
      
      return a.GetManifestResourceStream("OPUS.UI.Components.Implant.png");
    }
    public static System.IO.Stream GetBackGround()
    {
      // Searches the assembly that defines GraphicsUI's runtime type, which need not be this
      // assembly, so GraphicsUI must be assigned first. The returned stream belongs to the caller
      // and is null if the name is not found.
      Assembly a = Assembly.GetAssembly(_recordGraphicsUI.GetType());
      Stream img = a.GetManifestResourceStream("NewJournalGraphics.Background.png");
      return img;
    }

    public static Rectangle GetToothNumberRect(byte toothNumber)
    {
      // Label rectangles are 14×11. The posY… locals are passed as the X coordinate and the
      // TOOTHNUMBER statics as Y, so all labels of one jaw share a row. For example, tooth 16 gets
      // (110, 167) and tooth 46 gets (110, 180).
      int PosXUpper = GraphicsHelper.TOOTHNUMBER_UPPER_X;
      int PosXLower = GraphicsHelper.TOOTHNUMBER_LOWER_X;
      Rectangle rect = new Rectangle(0, 0, 14, 11);
      int posYUpper = 16, posYLower = 61, posYLowerUpper = 110, posYLowerUpper2 = 155;
       int posYLowerUpper3 = 192, posYLowerUpper4 = 234, posYLowerUpper5 = 272, posYLowerUpper6 = 311;

      // Unlike most lookups here, 21–28 and 31–38 come back already mirrored. For 26, tooth 16's
      // rectangle goes through MirrorRectangle, so callers draw it with no transform. An unknown
      // number returns (0,0,14,11).
      switch(toothNumber)
      {
        case 18: rect.Location = new Point(posYUpper, PosXUpper); break;
        case 17: rect.Location = new Point(posYLower, PosXUpper); break;
        case 16: rect.Location = new Point(posYLowerUpper, PosXUpper); break;
        case 15: rect.Location = new Point(posYLowerUpper2, PosXUpper); break;
        case 14: rect.Location = new Point(posYLowerUpper3, PosXUpper); break;
        case 13: rect.Location = new Point(posYLowerUpper4, PosXUpper); break;
        case 12: rect.Location = new Point(posYLowerUpper5, PosXUpper); break;
        case 11: rect.Location = new Point(posYLowerUpper6, PosXUpper); break;
        case 28: rect = GetToothNumberRect(18);MirrorRectangle(ref rect); break;
        case 27: rect = GetToothNumberRect(17);MirrorRectangle(ref rect); break;
        case 26: rect = GetToothNumberRect(16);MirrorRectangle(ref rect); break;
        case 25: rect = GetToothNumberRect(15);MirrorRectangle(ref rect); break;
        case 24: rect = GetToothNumberRect(14);MirrorRectangle(ref rect); break;
        case 23: rect = GetToothNumberRect(13);MirrorRectangle(ref rect); break;
        case 22: rect = GetToothNumberRect(12);MirrorRectangle(ref rect); break;
        case 21: rect = GetToothNumberRect(11);MirrorRectangle(ref rect); break;
        case 38: rect = GetToothNumberRect(48);MirrorRectangle(ref rect); break;
        case 37: rect = GetToothNumberRect(47);MirrorRectangle(ref rect); break;
        case 36: rect = GetToothNumberRect(46);MirrorRectangle(ref rect); break;
        case 35: rect = GetToothNumberRect(45);MirrorRectangle(ref rect); break;
        case 34: rect = GetToothNumberRect(44);MirrorRectangle(ref rect); break;
        case 33: rect = GetToothNumberRect(43);MirrorRectangle(ref rect); break;
        case 32: rect = GetToothNumberRect(42);MirrorRectangle(ref rect); break;
        case 31: rect = GetToothNumberRect(41);MirrorRectangle(ref rect); break;

        case 48: rect.Location = new Point(posYUpper, PosXLower); break;
        case 47: rect.Location = new Point(posYLower, PosXLower); break;
        case 46: rect.Location = new Point(posYLowerUpper, PosXLower); break;
        case 45: rect.Location = new Point(posYLowerUpper2, PosXLower); break;
        case 44: rect.Location = new Point(posYLowerUpper3, PosXLower); break;
        case 43: rect.Location = new Point(posYLowerUpper4, PosXLower); break;
        case 42: rect.Location = new Point(posYLowerUpper5, PosXLower); break;
        case 41: rect.Location = new Point(posYLowerUpper6, PosXLower); break;
      }
      return rect;
    }

    public static void MirrorRectangle(ref Rectangle rectangle)
		{
      // Only the top-left corner passes through GetMirrorMatrix, which maps x to width − 5 − x.
      Point[] points = new Point[1];
      points[0] = rectangle.Location;
      
      GetMirrorMatrix().TransformPoints(points);
      
      // Reflection turns the old left edge into the new right edge, so the width is subtracted to
      // get the new left. With a 650-pixel image, label 16 at x 110 moves to 650 − 5 − 110 − 14 =
      // 521, while y and size stay the same.
      rectangle.X = points[0].X - rectangle.Width;
      rectangle.Y = points[0].Y;
    }

    public static Matrix GetMirrorMatrix()
    {
      // The matrix is created on the first call and cached. Translate and Scale both prepend, so a
      // point is first negated in x and then shifted right by width − 5. MaskPictureBox.Image must
      // exist at that first call, and later changes in size are ignored.
      if (_transformMatrix1 == null)
			{
				_transformMatrix1 = new Matrix();
				_transformMatrix1.Translate(_maskPictureBox.Image.Width - 5, 0);
				_transformMatrix1.Scale(-1, 1);
			}
      return _transformMatrix1; 
    }
    public static Matrix GetMirrorMatrix2()
    {
      // Uses the same lazy pattern as GetMirrorMatrix but a 17-pixel offset, giving x → (width −
      // 17) − x. In this class, TransformPoints is what reads it.
      if (_transformMatrix2 == null)
      {
        _transformMatrix2 = new Matrix();
        _transformMatrix2.Translate(_maskPictureBox.Image.Width - 17, 0);
        _transformMatrix2.Scale(-1, 1);
      }
      return _transformMatrix2;
    }


    public static Matrix GetUnscaledMatrix()
    {
      // Reflects about the full image width with no offset, x → width − x. Like the other two
      // matrices, it is fixed by the image width at its first call.
      if (_unscaledTransformMatrix == null)
      {
          _unscaledTransformMatrix = new Matrix();
          _unscaledTransformMatrix.Translate(_maskPictureBox.Image.Width, 0);
          _unscaledTransformMatrix.Scale(-1, 1);
      }
      return _unscaledTransformMatrix;
    }

    public static bool DoMirror(byte toothNumber)
    {
      // Returns true for 21–28 and 31–38, the numbers whose geometry the lookups borrow from 11–18
      // and 41–48. Callers then draw under GetMirrorMatrix. Any other value, valid or not, returns
      // false.
      bool retVal = false;
      switch (toothNumber)
      {
        case 38: retVal = true; break;
        case 37: retVal = true; break;
        case 36: retVal = true; break;
        case 35: retVal = true; break;
        case 34: retVal = true; break;
        case 33: retVal = true; break;
        case 32: retVal = true; break;
        case 31: retVal = true; break;
        case 28: retVal = true; break;
        case 27: retVal = true; break;
        case 26: retVal = true; break;
        case 25: retVal = true; break;
        case 24: retVal = true; break;
        case 23: retVal = true; break;
        case 22: retVal = true; break;
        case 21: retVal = true; break;
      }
      return retVal;
    }

    public static bool DoFlip(byte toothNumber)
    {
      // Returns true for 11–28. Combined with DoMirror, teeth 11–18 are only flipped, 21–28 are
      // flipped and mirrored, 31–38 are only mirrored, and 41–48 get neither. InsertImplant uses
      // the flag to rotate its image and move it to y 40.
      bool retVal = false;
      switch(toothNumber)
      {
        case 18: retVal = true; break;
        case 17: retVal = true; break;
        case 16: retVal = true; break;
        case 15: retVal = true; break;
        case 14: retVal = true; break;
        case 13: retVal = true; break;
        case 12: retVal = true; break;
        case 11: retVal = true; break;
        case 28: retVal = true; break;
        case 27: retVal = true; break;
        case 26: retVal = true; break;
        case 25: retVal = true; break;
        case 24: retVal = true; break;
        case 23: retVal = true; break;
        case 22: retVal = true; break;
        case 21: retVal = true; break;
      }
      return retVal;
    }
        #endregion
    
    #region private methods

    /// <summary>
    /// CoverRectangles are used by the MilkToothSurface class for both Mask and View.
    /// </summary>
    /// <param name="toothNumber">The meaning and mapping of toothnumber see the GetUnitResource function.</param>
    /// <returns>The Rectangle that defines the area of the MilkToothCover.</returns>
    public static Rectangle GetCoverRectangle(byte toothNumber)
    {
      // Lower-jaw rectangles are moved down by oldImageAdjust (25), so tooth 45's (143,174)
      // becomes (143,199). Upper-jaw rectangles use their coordinates unchanged.
      int oldImageAdjust = 25;
      //Because of GraphicsCoverRectangles mapped to upper jaw and thous on
      //the image higher up then GraphicsCoverRectangle, there are two sets of
      //Rectangles.

      Rectangle rect = Rectangle.Empty;
      
      // An unknown number returns Rectangle.Empty. Mirrored numbers return their partner's
      // unmirrored rectangle, so 35 gives (143,199,38,136), and the caller mirrors it.
      switch(toothNumber)
      {
        // Upper widths run from 36 to 47 and heights from 115 to 138. Neighbours leave gaps of 0
        // to 4 pixels: 18 ends at x 40 and 17 starts at 44, while 14 ends at 218, exactly where 13
        // starts.
        case 18: 
          rect.Location = new Point(0, 46);
          rect.Width = 40;
          rect.Height = 115;
          break;
        case 17: 
          rect.Location = new Point(44, 40); 
          rect.Width = 46; 
          rect.Height = 115; 
          break;
        case 16:
          rect.Location = new Point(92, 25);
          rect.Width = 47;
          rect.Height = 135;
          break;
        case 15:
          rect.Location = new Point(143, 25);
          rect.Width = 36;
          rect.Height = 130;
          break;
        case 14:
          rect.Location = new Point(180, 25);
          rect.Width = 38; 
          rect.Height = 130; 
          break;
        case 13:
          rect.Location = new Point(218, 17);
          rect.Width = 40; 
          rect.Height = 138; 
          break;
        case 12:
          rect.Location = new Point(258, 20);
          rect.Width = 36; 
          rect.Height = 134; 
          break;
        case 11:
          rect.Location = new Point(295, 20);
          rect.Width = 42;
          rect.Height = 134;
          break;
        case 28: rect = GetCoverRectangle(18); break;
        case 27: rect = GetCoverRectangle(17); break;
        case 26: rect = GetCoverRectangle(16); break;
        case 25: rect = GetCoverRectangle(15); break;
        case 24: rect = GetCoverRectangle(14); break;
        case 23: rect = GetCoverRectangle(13); break;
        case 22: rect = GetCoverRectangle(12); break;
        case 21: rect = GetCoverRectangle(11); break;
        case 38: rect = GetCoverRectangle(48); break;
        case 37: rect = GetCoverRectangle(47); break;
        case 36: rect = GetCoverRectangle(46); break;
        case 35: rect = GetCoverRectangle(45); break;
        case 34: rect = GetCoverRectangle(44); break;
        case 33: rect = GetCoverRectangle(43); break;
        case 32: rect = GetCoverRectangle(42); break;
        case 31: rect = GetCoverRectangle(41); break;
          
        // Lower rectangles run from x 0 to 338 in step with the upper ones and are 122 to 144
        // high. After the shift, 48 starts at y 193 and 41 at y 201.
        case 48: rect.Location = new Point(0, 168 + oldImageAdjust);
          rect.Width = 44;
          rect.Height = 122;
          break;
        case 47: rect.Location = new Point(44, 168 + oldImageAdjust);
          rect.Width = 48;
          rect.Height = 128;
          break;
        case 46: rect.Location = new Point(93, 168 + oldImageAdjust);
          rect.Width = 50;
          rect.Height = 136;
          break;
        case 45: rect.Location = new Point(143, 174 + oldImageAdjust);
          rect.Width = 38;
          rect.Height = 136;
          break;
        case 44: rect.Location = new Point(182,174 + oldImageAdjust);
          rect.Width = 38;
          rect.Height = 136;
          break;
        case 43: rect.Location = new Point(222, 174 + oldImageAdjust);
          rect.Width = 40;
          rect.Height = 144;
          break;
        case 42: rect.Location = new Point(264, 176 + oldImageAdjust);
          rect.Width = 36;
          rect.Height = 144;
          break;
        case 41: rect.Location = new Point(300, 176 + oldImageAdjust);
          rect.Width = 38;
          rect.Height = 144;
          break;

      }
      
      return rect;
    }

    public static Rectangle GetCrownCoverRectangle2(byte toothNumber)
    {
      // The same 25-pixel shift as GetCoverRectangle applies to the lower rectangles here.
      int oldImageAdjust = 25;
      //Because of GraphicsCoverRectangles mapped to upper jaw and thous on
      //the image higher up then GraphicsCoverRectangle, there are two sets of
      //Rectangles.

      Rectangle rect = Rectangle.Empty;
      
      // Upper crowns all start at y 108 and are 42 to 47 high, which is the band GetEdgePath uses
      // for upper surfaces (y 108–158). Unknown numbers return Rectangle.Empty.
      switch(toothNumber)
      {
        // The x positions and widths of 11–18 repeat GetCoverRectangle's values; only the top and
        // height differ. Tooth 18, for example, is (0,108,40,45) here against (0,46,40,115) there.
        case 18: 
          rect.Location = new Point(0, 108);
          rect.Width = 40;
          rect.Height = 45;
          break;
        case 17: 
          rect.Location = new Point(44, 108); 
          rect.Width = 46; 
          rect.Height = 46; 
          break;
        case 16:
          rect.Location = new Point(92, 108);
          rect.Width = 47;
          rect.Height = 47;
          break;
        case 15:
          rect.Location = new Point(143, 108);
          rect.Width = 36;
          rect.Height = 46;
          break;
        case 14:
          rect.Location = new Point(180, 108);
          rect.Width = 38; 
          rect.Height = 46; 
          break;
        case 13:
          rect.Location = new Point(218, 108);
          rect.Width = 40; 
          rect.Height = 46; 
          break;
        case 12:
          rect.Location = new Point(258, 108);
          rect.Width = 36; 
          rect.Height = 42; 
          break;
        case 11:
          rect.Location = new Point(295, 108);
          rect.Width = 42;
          rect.Height = 46;
          break;
        case 28: rect = GetCrownCoverRectangle2(18); break;
        case 27: rect = GetCrownCoverRectangle2(17); break;
        case 26: rect = GetCrownCoverRectangle2(16); break;
        case 25: rect = GetCrownCoverRectangle2(15); break;
        case 24: rect = GetCrownCoverRectangle2(14); break;
        case 23: rect = GetCrownCoverRectangle2(13); break;
        case 22: rect = GetCrownCoverRectangle2(12); break;
        case 21: rect = GetCrownCoverRectangle2(11); break;
        case 38: rect = GetCrownCoverRectangle2(48); break;
        case 37: rect = GetCrownCoverRectangle2(47); break;
        case 36: rect = GetCrownCoverRectangle2(46); break;
        case 35: rect = GetCrownCoverRectangle2(45); break;
        case 34: rect = GetCrownCoverRectangle2(44); break;
        case 33: rect = GetCrownCoverRectangle2(43); break;
        case 32: rect = GetCrownCoverRectangle2(42); break;
        case 31: rect = GetCrownCoverRectangle2(41); break;
          
        // Lower crowns reuse GetCoverRectangle's top-left corners, shift included, but are only 42
        // to 53 high. Tooth 42 gives (264,201,36,42).
        case 48: rect.Location = new Point(0, 168 + oldImageAdjust);
          rect.Width = 44;
          rect.Height = 48;
          break;
        case 47: rect.Location = new Point(44, 168 + oldImageAdjust);
          rect.Width = 48;
          rect.Height = 50;
          break;
        case 46: rect.Location = new Point(93, 168 + oldImageAdjust);
          rect.Width = 50;
          rect.Height = 53;
          break;
        case 45: rect.Location = new Point(143, 174 + oldImageAdjust);
          rect.Width = 38;
          rect.Height = 42;
          break;
        case 44: rect.Location = new Point(182,174 + oldImageAdjust);
          rect.Width = 38;
          rect.Height = 42;
          break;
        case 43: rect.Location = new Point(222, 174 + oldImageAdjust);
          rect.Width = 40;
          rect.Height = 42;
          break;
        case 42: rect.Location = new Point(264, 176 + oldImageAdjust);
          rect.Width = 36;
          rect.Height = 42;
          break;
        case 41: rect.Location = new Point(300, 176 + oldImageAdjust);
          rect.Width = 38;
          rect.Height = 42;
          break;

      }
      
      return rect;
    }

    public static Rectangle GetCrownCoverRectangle(byte toothNumber)
    {
      // Starts empty, so a number not covered below returns Rectangle.Empty.
      Rectangle rect = Rectangle.Empty;
      
      // Tooth 18 has its own rectangle (0,105,40,59). Teeth 17 to 11 repeat GetCoverRectangle's
      // values exactly.
      switch(toothNumber)
      {
        case 18: 
          rect.Location = new Point(0, 105);
          rect.Width = 40;
          rect.Height = 59;
          break;
        case 17: 
          rect.Location = new Point(44, 40); 
          rect.Width = 46; 
          rect.Height = 115; 
          break;
        case 16:
          rect.Location = new Point(92, 25);
          rect.Width = 47;
          rect.Height = 135;
          break;
        case 15:
          rect.Location = new Point(143, 25);
          rect.Width = 36;
          rect.Height = 130;
          break;
        case 14:
          rect.Location = new Point(180, 25);
          rect.Width = 38; 
          rect.Height = 130; 
          break;
        case 13:
          rect.Location = new Point(218, 17);
          rect.Width = 40; 
          rect.Height = 138; 
          break;
        case 12:
          rect.Location = new Point(258, 20);
          rect.Width = 36; 
          rect.Height = 134; 
          break;
        case 11:
          rect.Location = new Point(295, 20);
          rect.Width = 42;
          rect.Height = 134;
          break;
        case 28: rect = GetCoverRectangle(18); break;
        case 27: rect = GetCoverRectangle(17); break;
        case 26: rect = GetCoverRectangle(16); break;
        case 25: rect = GetCoverRectangle(15); break;
        case 24: rect = GetCoverRectangle(14); break;
        case 23: rect = GetCoverRectangle(13); break;
        case 22: rect = GetCoverRectangle(12); break;
        case 21: rect = GetCoverRectangle(11); break;
        case 38: rect = GetCoverRectangle(48); break;
        case 37: rect = GetCoverRectangle(47); break;
        case 36: rect = GetCoverRectangle(46); break;
        case 35: rect = GetCoverRectangle(45); break;
        case 34: rect = GetCoverRectangle(44); break;
        case 33: rect = GetCoverRectangle(43); break;
        case 32: rect = GetCoverRectangle(42); break;
        case 31: rect = GetCoverRectangle(41); break;
          
        // Lower values match GetCoverRectangle's but without the 25-pixel shift, so 45 starts at
        // (143,174) here against (143,199) there.
        case 48: rect.Location = new Point(0, 168);
          rect.Width = 44;
          rect.Height = 122;
          break;
        case 47: rect.Location = new Point(44, 168);
          rect.Width = 48;
          rect.Height = 128;
          break;
        case 46: rect.Location = new Point(93, 168);
          rect.Width = 50;
          rect.Height = 136;
          break;
        case 45: rect.Location = new Point(143, 174);
          rect.Width = 38;
          rect.Height = 136;
          break;
        case 44: rect.Location = new Point(182,174);
          rect.Width = 38;
          rect.Height = 136;
          break;
        case 43: rect.Location = new Point(222, 174);
          rect.Width = 40;
          rect.Height = 144;
          break;
        case 42: rect.Location = new Point(264, 176);
          rect.Width = 36;
          rect.Height = 144;
          break;
        case 41: rect.Location = new Point(300, 176);
          rect.Width = 38;
          rect.Height = 144;
          break;

      }
      
      return rect;
    }
    
    public static GraphicsPath GetEdgePath(byte toothNumber, SurfaceTypes surfaceType)
    {
      // Lower outlines are written in unshifted coordinates and moved down by topMargin (25), the
      // same shift GetCoverRectangle applies. Their band of about 165–219 therefore lands at about
      // 190–244 on the image.
      int topMargin = 25;
      // Each branch adds straight segments along the tooth's box edges and then a cardinal spline
      // through the inner points. Consecutive Add calls join into one open figure, and filling the
      // path closes it implicitly. The caller owns the returned path.
      GraphicsPath path = new GraphicsPath();
      #region case 18
      // Teeth 18, 17 and 16 each have eight surface regions. A surfaceType not listed for the
      // tooth leaves the path empty. Neighbouring regions share spline endpoints, so the pieces
      // meet without gaps; for example, 18's left strip ends at (12,125), where its MesialCorner
      // spline starts.
      if (toothNumber == 18)
      {
        // For 18, the MesialOcclusialDistalCorner region is a thin strip down the left edge, about
        // x 3–12 and y 108–146, bounded on the right by a spline through (10,131).
        if (surfaceType == SurfaceTypes.MesialOcclusialDistalCorner)
        {
          path.AddLine(12, 125, 3, 108);
          path.AddLine(3, 108, 3, 146);
          path.AddLine(3, 146, 11, 139);
          path.AddCurve(new Point[] { new Point(11, 139), new Point(10, 131), new Point(12, 125) });
        }
        else if (surfaceType == SurfaceTypes.MesialOcclusialCorner)
        {
          path.AddLine(10, 140, 3, 147);
          path.AddLine(3, 147, 3, 158);
          path.AddLine(3, 158, 21, 158);
          path.AddLine(21, 158, 21, 149);
          path.AddCurve(new Point[] { new Point(21, 149), new Point(14, 148), new Point(10, 140) });
        }
        else if (surfaceType == SurfaceTypes.DistalOcclusialCorner)
        {
          path.AddLine(21, 149, 21, 158);
          path.AddLine(21, 158, 41, 158);
          path.AddLine(41, 158, 41, 151);
          path.AddLine(41, 151, 30, 138);
          path.AddCurve(new Point[] { new Point(30, 138), new Point(27, 147), new Point(21, 149) });
        }
        else if (surfaceType == SurfaceTypes.OcclusalEdge)
        {
          // OcclusalEdge is the union of MesialOcclusialCorner and DistalOcclusialCorner. It
          // follows the outer lines of both and uses one spline through all five inner points,
          // from (30,138) back to (10,140).
          path.AddLine(10, 140, 3, 147);
          path.AddLine(3, 147, 3, 158);
          path.AddLine(3, 158, 41, 158);
          path.AddLine(41, 158, 41, 151);
          path.AddLine(41, 151, 30, 138);
          path.AddCurve(new Point[] { new Point(30, 138), new Point(27, 147), new Point(21, 149), new Point(14, 148), new Point(10, 140) });
        }
        else if (surfaceType == SurfaceTypes.DistalCorners)
        {
          // DistalCorners mirrors the left strip on the right edge (x 30–42), with its inner
          // spline passing through (33,130).
          path.AddLine(30, 138, 42, 151);
          path.AddLine(42, 151, 42, 110);
          path.AddLine(42, 110, 33, 122);
          path.AddCurve(new Point[] { new Point(33, 122), new Point(33, 130), new Point(30, 138) });
        }
        else if (surfaceType == SurfaceTypes.DistalCorner)
        {
          path.AddLine(33, 122, 42, 108);
          path.AddLine(42, 108, 21, 108);
          path.AddLine(21, 108, 21, 120);
          path.AddCurve(new Point[] { new Point(21, 120), new Point(28, 118), new Point(33, 122) });
        }
        else if (surfaceType == SurfaceTypes.MesialCorner)
        {
          path.AddLine(21, 120, 21, 108);
          path.AddLine(21, 108, 3, 108);
          path.AddLine(3, 108, 12, 125);
          path.AddCurve(new Point[] { new Point(12, 125), new Point(16, 120), new Point(21, 120) });
        }
        else if (surfaceType == SurfaceTypes.MesialDistalCorners)
        {
          // MesialDistalCorners joins MesialCorner and DistalCorner along the top edge at y 108,
          // using a single spline from (12,125) to (33,122).
          path.AddLine(33, 122, 42, 108);
          path.AddLine(42, 108, 3, 108);
          path.AddLine(3, 108, 12, 125);
          path.AddCurve(new Point[] { new Point(12, 125), new Point(16, 120), new Point(21, 120), new Point(28, 118), new Point(33, 122) });
        }
      }
      #endregion
      #region case 17
      else if (toothNumber == 17)
      {
        // Tooth 17 repeats 18's eight-region layout between x 45 and 89. Its left strip runs from
        // y 108 to 148 and meets MesialOcclusialCorner at (52,143).
        if (surfaceType == SurfaceTypes.MesialOcclusialDistalCorner)
        {
          path.AddLine(55, 124, 45, 108);
          path.AddLine(45, 108, 45, 148);
          path.AddLine(45, 148, 52, 143);
          path.AddCurve(new Point[] { new Point(52, 143), new Point(52, 132), new Point(55, 124) });
        }
        else if (surfaceType == SurfaceTypes.MesialOcclusialCorner)
        {
          path.AddLine(52, 143, 45, 148);
          path.AddLine(45, 148, 45, 158);
          path.AddLine(45, 158, 67, 158);
          path.AddLine(67, 158, 67, 148);
          path.AddCurve(new Point[] { new Point(67, 148), new Point(60, 148), new Point(52, 143) });
        }
        else if (surfaceType == SurfaceTypes.DistalOcclusialCorner)
        {
          path.AddLine(67, 148, 67, 158);
          path.AddLine(67, 158, 89, 158);
          path.AddLine(89, 158, 78, 143);
          path.AddCurve(new Point[] { new Point(78, 143), new Point(73, 149), new Point(67, 148) });
        }
        else if (surfaceType == SurfaceTypes.OcclusalEdge)
        {
          path.AddLine(52, 143, 45, 148);
          path.AddLine(45, 148, 45, 158);
          path.AddLine(45, 158, 89, 158);
          path.AddLine(89, 158, 78, 143);
          path.AddCurve(new Point[] { new Point(78, 143), new Point(73, 149), new Point(67, 148), new Point(60, 148), new Point(52, 143) });
        }
        else if (surfaceType == SurfaceTypes.DistalCorners)
        {
          path.AddLine(78, 143, 89, 158);
          path.AddLine(89, 158, 89, 114);
          path.AddLine(89, 114, 83, 121);
          path.AddCurve(new Point[] { new Point(83, 121), new Point(82, 130), new Point(78, 143) });
        }
        else if (surfaceType == SurfaceTypes.DistalCorner)
        {
          path.AddLine(83, 121, 89, 114);
          path.AddLine(89, 114, 89, 108);
          path.AddLine(89, 108, 67, 108);
          path.AddLine(67, 108, 67, 117);
          path.AddCurve(new Point[] { new Point(67, 117), new Point(77, 116), new Point(83, 121) });
        }
        else if (surfaceType == SurfaceTypes.MesialCorner)
        {
          path.AddLine(67, 117, 67, 108);
          path.AddLine(67, 108, 45, 108);
          path.AddLine(45, 108, 54, 123);
          path.AddCurve(new Point[] { new Point(54, 123), new Point(60, 117), new Point(67, 117) });
        }
        else if (surfaceType == SurfaceTypes.MesialDistalCorners)
        {
          path.AddLine(83, 121, 89, 114);
          path.AddLine(89, 114, 89, 108);
          path.AddLine(89, 108, 45, 108);
          path.AddLine(45, 108, 54, 123);
          path.AddCurve(new Point[] { new Point(54, 123), new Point(60, 117), new Point(67, 117), new Point(77, 116), new Point(83, 121) });
        }
      }
      #endregion
      #region case 16
      else if (toothNumber == 16)
      {
        // Tooth 16 spans x 94–141. Its MesialCorner adds a short vertical segment from (94,108) to
        // (94,116) before the diagonal, so the region keeps a straight left side.
        if (surfaceType == SurfaceTypes.MesialOcclusialDistalCorner)
        {
          path.AddLine(100, 122, 94, 116);
          path.AddLine(94, 116, 94, 145);
          path.AddLine(94, 145, 100, 141);
          path.AddCurve(new Point[] { new Point(100, 141), new Point(99, 131), new Point(100, 122) });
        }
        else if (surfaceType == SurfaceTypes.MesialOcclusialCorner)
        {
          path.AddLine(100, 141, 94, 145);
          path.AddLine(94, 145, 94, 158);
          path.AddLine(94, 158, 115, 158);
          path.AddLine(115, 158, 115, 149);
          path.AddCurve(new Point[] { new Point(115, 149), new Point(104, 148), new Point(100, 141) });
        }
        else if (surfaceType == SurfaceTypes.DistalOcclusialCorner)
        {
          path.AddLine(115, 149, 115, 158);
          path.AddLine(115, 158, 141, 158);
          path.AddLine(141, 158, 141, 151);
          path.AddLine(141, 151, 129, 140);
          path.AddCurve(new Point[] { new Point(129, 140), new Point(124, 148), new Point(115, 149) });
        }
        else if (surfaceType == SurfaceTypes.OcclusalEdge)
        {
          path.AddLine(100, 141, 94, 145);
          path.AddLine(94, 145, 94, 158);
          path.AddLine(94, 158, 141, 158);
          path.AddLine(141, 158, 141, 151);
          path.AddLine(141, 151, 129, 140);
          path.AddCurve(new Point[] { new Point(129, 140), new Point(124, 148), new Point(115, 149), new Point(104, 148), new Point(100, 141) });
        }
        else if (surfaceType == SurfaceTypes.DistalCorners)
        {
          path.AddLine(129, 140, 141, 151);
          path.AddLine(141, 151, 141, 110);
          path.AddLine(141, 110, 131, 119);
          path.AddCurve(new Point[] { new Point(131, 119), new Point(132, 129), new Point(129, 140) });
        }
        else if (surfaceType == SurfaceTypes.DistalCorner)
        {
          path.AddLine(131, 119, 141, 110);
          path.AddLine(141, 110, 141, 108);
          path.AddLine(141, 108, 115, 108);
          path.AddLine(115, 108, 115, 116);
          path.AddCurve(new Point[] { new Point(115, 116), new Point(124, 113), new Point(131, 119) });
        }
        else if (surfaceType == SurfaceTypes.MesialCorner)
        {
          path.AddLine(115, 116, 115, 108);
          path.AddLine(115, 108, 94, 108);
          path.AddLine(94, 108, 94, 116);
          path.AddLine(94, 116, 100, 121);
          path.AddCurve(new Point[] { new Point(100, 121), new Point(106, 115), new Point(115, 116) });
        }
        else if (surfaceType == SurfaceTypes.MesialDistalCorners)
        {
          path.AddLine(131, 119, 141, 110);
          path.AddLine(141, 110, 141, 108);
          path.AddLine(141, 108, 94, 108);
          path.AddLine(94, 108, 94, 116);
          path.AddLine(94, 116, 100, 121);
          path.AddCurve(new Point[] { new Point(100, 121), new Point(106, 115), new Point(115, 116), new Point(124, 113), new Point(131, 119) });
        }
      }
      #endregion
      #region case 15
      else if (toothNumber == 15)
      {
        // Teeth 15 to 11 support only four types: MesialOcclusialDistalCorner, OcclusalEdge,
        // DistalCorners and MesialDistalCorners. For any other type, such as MesialCorner, the
        // path stays empty.
        if (surfaceType == SurfaceTypes.MesialOcclusialDistalCorner)
        {
          path.AddLine(152, 125, 144, 119);
          path.AddLine(144, 119, 144, 147);
          path.AddLine(144, 147, 151, 142);
          path.AddCurve(new Point[] { new Point(151, 142), new Point(150, 132), new Point(152, 125) });
        }
        else if (surfaceType == SurfaceTypes.OcclusalEdge)
        {
          path.AddLine(151, 142, 144, 147);
          path.AddLine(144, 147, 144, 158);
          path.AddLine(144, 158, 178, 158);
          path.AddLine(178, 158, 171, 143);
          path.AddLine(171, 143, 168, 140);
          path.AddCurve(new Point[] { new Point(168, 140), new Point(160, 151), new Point(151, 142) });
        }
        else if (surfaceType == SurfaceTypes.DistalCorners)
        {
          path.AddLine(168, 140, 171, 143);
          path.AddLine(171, 143, 178, 158);
          path.AddLine(178, 158, 178, 117);
          path.AddLine(178, 117, 170, 124);
          path.AddCurve(new Point[] { new Point(170, 124), new Point(172, 129), new Point(168, 140) });
        }
        else if (surfaceType == SurfaceTypes.MesialDistalCorners)
        {
          path.AddLine(170, 124, 178, 116);
          path.AddLine(178, 116, 178, 108);
          path.AddLine(178, 108, 144, 108);
          path.AddLine(144, 108, 144, 119);
          path.AddLine(144, 119, 151, 125);
          path.AddCurve(new Point[] { new Point(151, 125), new Point(160, 117), new Point(170, 124) });
        }
      }
      #endregion
      #region case 14
      else if (toothNumber == 14)
      {
        // Tooth 14 spans x 181–217. As with 15, its OcclusalEdge spline dips to y 151 between
        // (208,141) and (188,142).
        if (surfaceType == SurfaceTypes.MesialOcclusialDistalCorner)
        {
          path.AddLine(189, 125, 181, 118);
          path.AddLine(181, 118, 181, 148);
          path.AddLine(181, 148, 188, 142);
          path.AddCurve(new Point[] { new Point(188, 142), new Point(187, 132), new Point(189, 125) });
        }
        else if (surfaceType == SurfaceTypes.OcclusalEdge)
        {
          path.AddLine(188, 142, 181, 148);
          path.AddLine(181, 148, 181, 158);
          path.AddLine(181, 158, 217, 158);
          path.AddLine(217, 158, 217, 149);
          path.AddLine(217, 149, 208, 141);
          path.AddCurve(new Point[] { new Point(208, 141), new Point(198, 151), new Point(188, 142) });
        }
          else if (surfaceType == SurfaceTypes.DistalCorners)
        {
          path.AddLine(208, 141, 217, 149);
          path.AddLine(217, 149, 217, 118);
          path.AddLine(217, 118, 210, 124);
          path.AddCurve(new Point[] { new Point(210, 124), new Point(212, 129), new Point(208, 141) });
        }
          else if (surfaceType == SurfaceTypes.MesialDistalCorners)
        {
          path.AddLine(210, 124, 217, 118);
          path.AddLine(217, 118, 217, 118);
          path.AddLine(217, 118, 181, 108);
          path.AddLine(181, 108, 181, 118);
          path.AddLine(181, 118, 187, 124);
          path.AddCurve(new Point[] { new Point(210, 124), new Point(198, 117), new Point(187, 124) });
        }
      }
      #endregion
      #region case 13
      else if (toothNumber == 13)
      {
        // Tooth 13 spans x 219–258. Its OcclusalEdge region covers the bottom band from about y
        // 140 to 158, with the spline dipping to 150 at x 239.
        if (surfaceType == SurfaceTypes.MesialOcclusialDistalCorner)
        {
          path.AddLine(227, 126, 219, 122);
          path.AddLine(219, 122, 219, 143);
          path.AddLine(219, 143, 230, 140);
          path.AddCurve(new Point[] { new Point(230, 140), new Point(225, 130), new Point(227, 126) });
        }
        else if (surfaceType == SurfaceTypes.OcclusalEdge)
        {
          path.AddLine(230, 140, 219, 143);
          path.AddLine(219, 143, 219, 158);
          path.AddLine(219, 158, 258, 158);
          path.AddLine(258, 158, 258, 145);
          path.AddLine(258, 145, 248, 141);
          path.AddCurve(new Point[] { new Point(248, 141), new Point(239, 150), new Point(230, 140) });
        }
        else if (surfaceType == SurfaceTypes.DistalCorners)
        {
          path.AddLine(247, 140, 258, 145);
          path.AddLine(258, 145, 258, 122);
          path.AddLine(258, 122, 252, 126);
            path.AddCurve(new Point[] { new Point(252, 126), new Point(252, 129), new Point(247, 140) });
        }
        else if (surfaceType == SurfaceTypes.MesialDistalCorners)
        {
          path.AddLine(252, 126, 258, 122);
          path.AddLine(258, 122, 258, 108);
          path.AddLine(258, 108, 219, 108);
          path.AddLine(219, 108, 219, 122);
          path.AddLine(219, 122, 227, 127);
          path.AddCurve(new Point[] { new Point(227, 127), new Point(241, 118), new Point(252, 126) });
        }
      }
      #endregion
      #region case 12
      else if (toothNumber == 12)
      {
        // Tooth 12 spans x 260–293. Its DistalCorners strip runs down the right edge between y 120
        // and 142.
        if (surfaceType == SurfaceTypes.MesialOcclusialDistalCorner)
        {
          path.AddLine(265, 125, 260, 121);
          path.AddLine(260, 121, 260, 142);
          path.AddLine(260, 142, 269, 137);
          path.AddCurve(new Point[] { new Point(269, 137), new Point(265, 128), new Point(265, 125) });
        }
        else if (surfaceType == SurfaceTypes.OcclusalEdge)
        {
          path.AddLine(269, 137, 260, 142);
          path.AddLine(260, 142, 260, 158);
          path.AddLine(260, 158, 293, 158);
          path.AddLine(293, 158, 293, 142);
          path.AddLine(293, 142, 283, 137);
            path.AddCurve(new Point[] { new Point(269, 137), new Point(277, 147), new Point(283, 137) });
        }
        else if (surfaceType == SurfaceTypes.DistalCorners)
        {
          path.AddLine(283, 137, 293, 142);
          path.AddLine(293, 142, 293, 120);
          path.AddLine(293, 120, 287, 124);
            path.AddCurve(new Point[] { new Point(287, 124), new Point(286, 129), new Point(283, 137) });
        }
        else if (surfaceType == SurfaceTypes.MesialDistalCorners)
        {
          path.AddLine(287, 124, 293, 120);
          path.AddLine(293, 120, 293, 108);
          path.AddLine(293, 108, 260, 108);
          path.AddLine(260, 108, 260, 121);
          path.AddLine(260, 121, 265, 126);
            path.AddCurve(new Point[] { new Point(265, 126), new Point(274, 118), new Point(287, 124) });
        }
      }
      #endregion
      #region case 11
      else if (toothNumber == 11)
      {
        // Tooth 11 spans x 295–335, the right-most upper coordinates. Tooth 21 reaches the other
        // half of the image only through the caller's mirror transform.
        if (surfaceType == SurfaceTypes.MesialOcclusialDistalCorner)
        {
          path.AddLine(300, 123, 295, 112);
          path.AddLine(295, 112, 295, 143);
          path.AddLine(295, 143, 307, 136);
            path.AddCurve(new Point[] { new Point(307, 136), new Point(301, 127), new Point(301, 123) });
        }
        else if (surfaceType == SurfaceTypes.OcclusalEdge)
        {
          path.AddLine(307, 136, 295, 143);
          path.AddLine(295, 143, 295, 158);
          path.AddLine(295, 158, 335, 158);
          path.AddLine(335, 158, 335, 143);
          path.AddLine(335, 143, 326, 137);
            path.AddCurve(new Point[] { new Point(326,137),new Point(317,147), new Point(307, 136) });
        }
        else if (surfaceType == SurfaceTypes.DistalCorners)
        {
          path.AddLine(325, 137, 335, 143);
          path.AddLine(335, 143, 335, 112);
          path.AddLine(335, 112, 329, 121);
            path.AddCurve(new Point[] { new Point(329, 121), new Point(329, 125), new Point(325,137) });
        }
        else if (surfaceType == SurfaceTypes.MesialDistalCorners)
        {
          path.AddLine(329, 121, 335, 112);
          path.AddLine(335, 112, 335, 108);
          path.AddLine(335, 108, 295, 108);
          path.AddLine(295, 108, 295, 112);
          path.AddLine(295, 112, 300, 123);
            path.AddCurve(new Point[] { new Point(300, 123), new Point(316, 117), new Point(329, 121) });
        }
      }
      #endregion
      #region case 21,22,23,24,25,26,27,28,31,32,33,34,35,36,37,38
      else if (toothNumber == 21) { path = GetEdgePath(11, surfaceType); }
      else if (toothNumber == 22) { path = GetEdgePath(12, surfaceType); }
      else if (toothNumber == 23) { path = GetEdgePath(13, surfaceType); }
      else if (toothNumber == 24) { path = GetEdgePath(14, surfaceType); }
      else if (toothNumber == 25) { path = GetEdgePath(15, surfaceType); }
      else if (toothNumber == 26) { path = GetEdgePath(16, surfaceType); }
      else if (toothNumber == 27) { path = GetEdgePath(17, surfaceType); }
      else if (toothNumber == 28) { path = GetEdgePath(18, surfaceType); }
      else if (toothNumber == 31) { path = GetEdgePath(41, surfaceType); }
      else if (toothNumber == 32) { path = GetEdgePath(42, surfaceType); }
      else if (toothNumber == 33) { path = GetEdgePath(43, surfaceType); }
      else if (toothNumber == 34) { path = GetEdgePath(44, surfaceType); }
      else if (toothNumber == 35) { path = GetEdgePath(45, surfaceType); }
      else if (toothNumber == 36) { path = GetEdgePath(46, surfaceType); }
      else if (toothNumber == 37) { path = GetEdgePath(47, surfaceType); }
      else if (toothNumber == 38) { path = GetEdgePath(48, surfaceType); }
      #endregion 
      #region case 48
      else if (toothNumber == 48)
      {
        // Teeth 48, 47 and 46 use a different set of eight types. It includes the lingual regions
        // LingualCorner, MesialLingualCorner and LingualMesialCorners, and it has no OcclusalEdge
        // or one-sided occlusal corners.
        if (surfaceType == SurfaceTypes.MesialOcclusialDistalCorner)
        {
          path.AddLine(8, 181 + topMargin, 2, 176 + topMargin);
          path.AddLine(2, 176 + topMargin, 2, 199 + topMargin);
          path.AddLine(2, 199 + topMargin, 7, 196 + topMargin);
            path.AddCurve(new Point[] { new Point(7, 196 + topMargin), new Point(7, 186 + topMargin), new Point(8, 181 + topMargin) });
        }
        else if (surfaceType == SurfaceTypes.MesialCorner)
        {
          path.AddLine(7, 196 + topMargin, 2, 199 + topMargin);
          path.AddLine(2, 199 + topMargin, 2, 218 + topMargin);
          path.AddLine(2, 218 + topMargin, 22, 218 + topMargin);
          path.AddLine(22, 218 + topMargin, 22, 211 + topMargin);
            path.AddCurve(new Point[] { new Point(22, 211 + topMargin), new Point(13, 207 + topMargin), new Point(7, 196 + topMargin) });
        }
        else if (surfaceType == SurfaceTypes.DistalCorner)
        {
          path.AddLine(22, 211 + topMargin, 22, 218 + topMargin);
          path.AddLine(22, 218 + topMargin, 44, 218 + topMargin);
          path.AddLine(44, 218 + topMargin, 44, 203 + topMargin);
          path.AddLine(44, 203 + topMargin, 38, 197 + topMargin);
            path.AddCurve(new Point[] { new Point(39, 198 + topMargin), new Point(33, 207 + topMargin), new Point(22, 211 + topMargin) });
        }
        else if (surfaceType == SurfaceTypes.MesialDistalCorners)
        {
          path.AddLine(7, 196 + topMargin, 2, 199 + topMargin);
          path.AddLine(2, 199 + topMargin, 2, 218 + topMargin);
          path.AddLine(2, 218 + topMargin, 44, 218 + topMargin);
          path.AddLine(44, 218 + topMargin, 44, 203 + topMargin);
          path.AddLine(44, 203 + topMargin, 38, 197 + topMargin);
            path.AddCurve(new Point[] { new Point(39, 198 + topMargin), new Point(33, 207 + topMargin), new Point(22, 211 + topMargin), new Point(13, 207 + topMargin), new Point(7, 196 + topMargin) });
        }
        else if (surfaceType == SurfaceTypes.DistalCorners)
        {
          path.AddLine(38, 197 + topMargin, 44, 203 + topMargin);
          path.AddLine(44, 203 + topMargin, 44, 176 + topMargin);
          path.AddLine(44, 176 + topMargin, 35, 182 + topMargin);
            path.AddCurve(new Point[] { new Point(35, 182 + topMargin), new Point(36, 189 + topMargin), new Point(38, 197 + topMargin) });
        }
        else if (surfaceType == SurfaceTypes.LingualCorner)
        {
          // The lingual regions fill the top band of a lower tooth, from y 166 (191 after the
          // shift) down to the inner spline. LingualMesialCorners is the union of LingualCorner
          // and MesialLingualCorner.
          path.AddLine(35, 182 + topMargin, 44, 176 + topMargin);
          path.AddLine(44, 176 + topMargin, 44, 166 + topMargin);
          path.AddLine(44, 166 + topMargin, 21, 166 + topMargin);
          path.AddLine(21, 166 + topMargin, 21, 179 + topMargin);
            path.AddCurve(new Point[] { new Point(21, 179 + topMargin), new Point(30, 177 + topMargin), new Point(35, 182 + topMargin) });
        }
        else if (surfaceType == SurfaceTypes.MesialLingualCorner)
        {
          path.AddLine(21, 179 + topMargin, 21, 166 + topMargin);
          path.AddLine(21, 166 + topMargin, 2, 166 + topMargin);
          path.AddLine(2, 166 + topMargin, 2, 176 + topMargin);
          path.AddLine(2, 176 + topMargin, 8, 181 + topMargin);
            path.AddCurve(new Point[] { new Point(8, 181 + topMargin), new Point(14, 178 + topMargin), new Point(21, 179 + topMargin) });
        }
        else if (surfaceType == SurfaceTypes.LingualMesialCorners)
        {
          path.AddLine(35, 182 + topMargin, 44, 176 + topMargin);
          path.AddLine(44, 176 + topMargin, 44, 166 + topMargin);
          path.AddLine(44, 166 + topMargin, 2, 166 + topMargin);
          path.AddLine(2, 166 + topMargin, 2, 176 + topMargin);
          path.AddLine(2, 176 + topMargin, 8, 181 + topMargin);
            path.AddCurve(new Point[] { new Point(8, 181 + topMargin), new Point(14, 178 + topMargin), new Point(21, 179 + topMargin), new Point(30, 177 + topMargin), new Point(35, 182 + topMargin) });
        }
      }
      #endregion
      #region case 47
      else if (toothNumber == 47)
      {
        // Tooth 47 spans x 45–92. Its MesialCorner and DistalCorner meet at x 68 on the bottom
        // edge, y 218 + 25.
        if (surfaceType == SurfaceTypes.MesialOcclusialDistalCorner)
        {
          path.AddLine(52, 181 + topMargin, 45, 176 + topMargin);
          path.AddLine(45, 176 + topMargin, 45, 206 + topMargin);
          path.AddLine(45, 206 + topMargin, 50, 198 + topMargin);
            path.AddCurve(new Point[] { new Point(50, 198 + topMargin), new Point(50, 190 + topMargin), new Point(52, 181 + topMargin) });
        }
        else if (surfaceType == SurfaceTypes.MesialCorner)
        {
          path.AddLine(50, 198 + topMargin, 45, 206 + topMargin);
          path.AddLine(45, 206 + topMargin, 45, 218 + topMargin);
          path.AddLine(45, 218 + topMargin, 68, 218 + topMargin);
          path.AddLine(68, 218 + topMargin, 68, 212 + topMargin);
            path.AddCurve(new Point[] { new Point(68, 212 + topMargin), new Point(57, 209 + topMargin), new Point(50, 198 + topMargin) });
        }
        else if (surfaceType == SurfaceTypes.DistalCorner)
        {
          path.AddLine(68, 212 + topMargin, 68, 218 + topMargin);
          path.AddLine(68, 218 + topMargin, 92, 218 + topMargin);
          path.AddLine(92, 218 + topMargin, 92, 206 + topMargin);
          path.AddLine(92, 206 + topMargin, 87, 201 + topMargin);
            path.AddCurve(new Point[] { new Point(87, 201 + topMargin), new Point(79, 210 + topMargin), new Point(68, 212 + topMargin) });
        }
        else if (surfaceType == SurfaceTypes.MesialDistalCorners)
        {
          path.AddLine(50, 198 + topMargin, 45, 206 + topMargin);
          path.AddLine(45, 206 + topMargin, 45, 218 + topMargin);
          path.AddLine(92, 218 + topMargin, 92, 206 + topMargin);
          path.AddLine(92, 206 + topMargin, 87, 201 + topMargin);
            path.AddCurve(new Point[] { new Point(87, 201 + topMargin), new Point(79, 210 + topMargin), new Point(68, 212 + topMargin), new Point(57, 209 + topMargin), new Point(50, 198 + topMargin) });
        }
        else if (surfaceType == SurfaceTypes.DistalCorners)
        {
          path.AddLine(86, 200 + topMargin, 92, 206 + topMargin);
          path.AddLine(92, 206 + topMargin, 92, 176 + topMargin);
          path.AddLine(92, 176 + topMargin, 84, 181 + topMargin);
            path.AddCurve(new Point[] { new Point(86, 200 + topMargin), new Point(87, 189 + topMargin), new Point(84, 181 + topMargin) });
        }
        else if (surfaceType == SurfaceTypes.LingualCorner)
        {
          path.AddLine(84, 181 + topMargin, 92, 176 + topMargin);
          path.AddLine(92, 176 + topMargin, 92, 166 + topMargin);
          path.AddLine(92, 166 + topMargin, 68, 166 + topMargin);
          path.AddLine(68, 166 + topMargin, 68, 178 + topMargin);
            path.AddCurve(new Point[] { new Point(68, 178 + topMargin), new Point(77, 177 + topMargin), new Point(84, 181 + topMargin) });
        }
        else if (surfaceType == SurfaceTypes.MesialLingualCorner)
        {
          path.AddLine(68, 178 + topMargin, 68, 166 + topMargin);
          path.AddLine(68, 166 + topMargin, 45, 166 + topMargin);
          path.AddLine(45, 166 + topMargin, 45, 176 + topMargin);
          path.AddLine(45, 176 + topMargin, 52, 181 + topMargin);
            path.AddCurve(new Point[] { new Point(68, 178 + topMargin), new Point(60, 177 + topMargin), new Point(52, 181 + topMargin) });
        }
        else if (surfaceType == SurfaceTypes.LingualMesialCorners)
        {
          path.AddLine(84, 181 + topMargin, 92, 176 + topMargin);
          path.AddLine(92, 176 + topMargin, 92, 166 + topMargin);
          path.AddLine(92, 166 + topMargin, 45, 166 + topMargin);
          path.AddLine(45, 166 + topMargin, 45, 176 + topMargin);
          path.AddLine(45, 176 + topMargin, 52, 181 + topMargin);
            path.AddCurve(new Point[] { new Point(52, 181 + topMargin), new Point(60, 177 + topMargin), new Point(68, 178 + topMargin), new Point(77, 177 + topMargin), new Point(84, 181 + topMargin) });
        }
      }
      #endregion
      #region case 46
      else if (toothNumber == 46)
      {
        // Tooth 46 spans x 94–143. Its lingual band starts at 165 before the shift, one pixel
        // higher than for 48 and 47.
        if (surfaceType == SurfaceTypes.MesialOcclusialDistalCorner)
        {
          path.AddLine(102, 181 + topMargin, 94, 176 + topMargin);
          path.AddLine(94, 176 + topMargin, 94, 204 + topMargin);
          path.AddLine(94, 204 + topMargin, 99, 201 + topMargin);
            path.AddCurve(new Point[] { new Point(99, 201 + topMargin), new Point(99, 189 + topMargin), new Point(102, 181 + topMargin) });
        }
        else if (surfaceType == SurfaceTypes.MesialCorner)
        {
          path.AddLine(99, 201 + topMargin, 94, 204 + topMargin);
          path.AddLine(94, 204 + topMargin, 94, 218 + topMargin);
          path.AddLine(94, 218 + topMargin, 118, 218 + topMargin);
          path.AddLine(118, 218 + topMargin, 118, 212 + topMargin);
            path.AddCurve(new Point[] { new Point(118, 212 + topMargin), new Point(106, 211 + topMargin), new Point(99, 201 + topMargin) });
        }
        else if (surfaceType == SurfaceTypes.DistalCorner)
        {
          path.AddLine(118, 212 + topMargin, 118, 218 + topMargin);
          path.AddLine(118, 218 + topMargin, 143, 218 + topMargin);
          path.AddLine(143, 218 + topMargin, 143, 204 + topMargin);
          path.AddLine(143, 204 + topMargin, 138, 201 + topMargin);
            path.AddCurve(new Point[] { new Point(137, 200 + topMargin), new Point(131, 210 + topMargin), new Point(118, 212 + topMargin) });
        }
        else if (surfaceType == SurfaceTypes.MesialDistalCorners)
        {
          path.AddLine(99, 201 + topMargin, 94, 204 + topMargin);
          path.AddLine(94, 204 + topMargin, 94, 218 + topMargin);
          path.AddLine(94, 218 + topMargin, 143, 218 + topMargin);
          path.AddLine(143, 218 + topMargin, 143, 204 + topMargin);
          path.AddLine(143, 204 + topMargin, 138, 201 + topMargin);
            path.AddCurve(new Point[] { new Point(137, 200 + topMargin), new Point(131, 210 + topMargin), new Point(118, 212 + topMargin), new Point(106, 211 + topMargin), new Point(99, 201 + topMargin) });
        }
        else if (surfaceType == SurfaceTypes.DistalCorners)
        {
          path.AddLine(138, 201 + topMargin, 143, 204 + topMargin);
          path.AddLine(143, 204 + topMargin, 143, 176 + topMargin);
          path.AddLine(143, 176 + topMargin, 135, 181 + topMargin);
            path.AddCurve(new Point[] { new Point(135, 181 + topMargin), new Point(138, 192 + topMargin), new Point(138, 201 + topMargin) });
        }
        else if (surfaceType == SurfaceTypes.LingualCorner)
        {
          path.AddLine(135, 181 + topMargin, 143, 176 + topMargin);
          path.AddLine(143, 176 + topMargin, 143, 165 + topMargin);
          path.AddLine(143, 165 + topMargin, 118, 165 + topMargin);
          path.AddLine(118, 165 + topMargin, 118, 178 + topMargin);
            path.AddCurve(new Point[] { new Point(118, 178 + topMargin), new Point(126, 177 + topMargin), new Point(135, 181 + topMargin) });
        }
        else if (surfaceType == SurfaceTypes.MesialLingualCorner)
        {
          path.AddLine(118, 178 + topMargin, 118, 165 + topMargin);
          path.AddLine(118, 165 + topMargin, 94, 165 + topMargin);
          path.AddLine(94, 165 + topMargin, 94, 176 + topMargin);
          path.AddLine(94, 176 + topMargin, 102, 181 + topMargin);
            path.AddCurve(new Point[] { new Point(118, 178 + topMargin), new Point(109, 177 + topMargin), new Point(102, 181 + topMargin) });
        }
        else if (surfaceType == SurfaceTypes.LingualMesialCorners)
        {
          path.AddLine(135, 181 + topMargin, 143, 176 + topMargin);
          path.AddLine(143, 176 + topMargin, 143, 165 + topMargin);
          path.AddLine(143, 165 + topMargin, 94, 165 + topMargin);
          path.AddLine(94, 165 + topMargin, 94, 176 + topMargin);
          path.AddLine(94, 176 + topMargin, 102, 181 + topMargin);
            path.AddCurve(new Point[] { new Point(135, 181 + topMargin), new Point(126, 177 + topMargin), new Point(118, 178 + topMargin), new Point(109, 177 + topMargin), new Point(102, 181 + topMargin) });
        }
      }
      #endregion
      #region case 45
      else if (toothNumber == 45)
      {
        // Teeth 45 to 41 support four types: MesialOcclusialDistalCorner, MesialDistalCorners,
        // DistalCorners and LingualMesialCorners.
        if (surfaceType == SurfaceTypes.MesialOcclusialDistalCorner)
        {
          path.AddLine(151, 187 + topMargin, 145, 184 + topMargin);
          path.AddLine(145, 184 + topMargin, 145, 203 + topMargin);
          path.AddLine(145, 203 + topMargin, 150, 200 + topMargin);
            path.AddCurve(new Point[] { new Point(150, 200 + topMargin), new Point(149, 193 + topMargin), new Point(151, 187 + topMargin) });
        }
        else if (surfaceType == SurfaceTypes.MesialDistalCorners)
        {
          path.AddLine(150, 200 + topMargin, 145, 203 + topMargin);
          path.AddLine(145, 203 + topMargin, 145, 218 + topMargin);
          path.AddLine(145, 218 + topMargin, 181, 218 + topMargin);
          path.AddLine(181, 218 + topMargin, 181, 205 + topMargin);
          path.AddLine(181, 205 + topMargin, 174, 200 + topMargin);
            path.AddCurve(new Point[] { new Point(150, 200 + topMargin), new Point(156, 208 + topMargin), new Point(168, 208 + topMargin), new Point(174, 200 + topMargin) });
        }
        else if (surfaceType == SurfaceTypes.DistalCorners)
        {
          path.AddLine(174, 200 + topMargin, 181, 205 + topMargin);
          path.AddLine(181, 205 + topMargin, 181, 173 + topMargin);
          path.AddLine(181, 173 + topMargin, 169, 186 + topMargin);
            path.AddCurve(new Point[] { new Point(169, 186 + topMargin), new Point(173, 193 + topMargin), new Point(174, 200 + topMargin) });
        }
        else if (surfaceType == SurfaceTypes.LingualMesialCorners)
        {
          path.AddLine(169, 186 + topMargin, 181, 173 + topMargin);
          path.AddLine(181, 173 + topMargin, 181, 165 + topMargin);
          path.AddLine(181, 165 + topMargin, 145, 165 + topMargin);
          path.AddLine(145, 165 + topMargin, 145, 184 + topMargin);
          path.AddLine(145, 184 + topMargin, 152, 188 + topMargin);
            path.AddCurve(new Point[] { new Point(169, 186 + topMargin), new Point(161, 183 + topMargin), new Point(152, 188 + topMargin) });
        }
      }
      #endregion
      #region case 44
      else if (toothNumber == 44)
      {
        // Tooth 44 spans x 183–220 and y 165–218 before the 25-pixel shift.
        if (surfaceType == SurfaceTypes.MesialOcclusialDistalCorner)
        {
          path.AddLine(190, 189 + topMargin, 183, 185 + topMargin);
          path.AddLine(183, 185 + topMargin, 183, 205 + topMargin);
          path.AddLine(183, 205 + topMargin, 189, 201 + topMargin);
            path.AddCurve(new Point[] { new Point(189, 201 + topMargin), new Point(188, 194 + topMargin), new Point(190, 189 + topMargin) });
        }
        else if (surfaceType == SurfaceTypes.MesialDistalCorners)
        {
          path.AddLine(189, 201 + topMargin, 183, 205 + topMargin);
          path.AddLine(183, 205 + topMargin, 183, 218 + topMargin);
          path.AddLine(183, 218 + topMargin, 220, 218 + topMargin);
          path.AddLine(220, 218 + topMargin, 220, 208 + topMargin);
          path.AddLine(220, 208 + topMargin, 211, 201 + topMargin);
            path.AddCurve(new Point[] { new Point(189, 201 + topMargin), new Point(195, 208 + topMargin), new Point(206, 211 + topMargin), new Point(211, 201 + topMargin) });
        }
        else if (surfaceType == SurfaceTypes.DistalCorners)
        {
          path.AddLine(211, 201 + topMargin, 220, 208 + topMargin);
          path.AddLine(220, 208 + topMargin, 220, 180 + topMargin);
          path.AddLine(220, 180 + topMargin, 208, 189 + topMargin);
            path.AddCurve(new Point[] { new Point(211, 201 + topMargin), new Point(214, 196 + topMargin), new Point(208, 189 + topMargin) });
        }
        else if (surfaceType == SurfaceTypes.LingualMesialCorners)
        {
          path.AddLine(208, 189 + topMargin, 220, 180 + topMargin);
          path.AddLine(220, 180 + topMargin, 220, 165 + topMargin);
          path.AddLine(220, 165 + topMargin, 183, 165 + topMargin);
          path.AddLine(183, 165 + topMargin, 183, 185 + topMargin);
          path.AddLine(183, 185 + topMargin, 190, 189 + topMargin);
            path.AddCurve(new Point[] { new Point(190, 189 + topMargin), new Point(198, 184 + topMargin), new Point(208, 189 + topMargin) });
        }
      }
      #endregion
      #region case 43
      else if (toothNumber == 43)
      {
        // For tooth 43, the MesialOcclusialDistalCorner runs the full left edge from (222,174) to
        // (222,218), so on the image it covers y 199–243.
        if (surfaceType == SurfaceTypes.MesialOcclusialDistalCorner)
        {
          path.AddLine(234, 189 + topMargin, 222, 174 + topMargin);
          path.AddLine(222, 174 + topMargin, 222, 218 + topMargin);
          path.AddLine(222, 218 + topMargin, 231, 203 + topMargin);
            path.AddCurve(new Point[] { new Point(231, 203 + topMargin), new Point(228, 198 + topMargin), new Point(234, 189 + topMargin) });
        }
        else if (surfaceType == SurfaceTypes.MesialDistalCorners)
        {
          path.AddLine(231, 203 + topMargin, 222, 218 + topMargin);
          path.AddLine(222, 218 + topMargin, 262, 218 + topMargin);
          path.AddLine(262, 218 + topMargin, 254, 207 + topMargin);
            path.AddCurve(new Point[] { new Point(231, 203 + topMargin), new Point(239, 209 + topMargin), new Point(247, 210 + topMargin), new Point(254, 207 + topMargin) });
        }
        else if (surfaceType == SurfaceTypes.DistalCorners)
        {
          path.AddLine(254, 207 + topMargin, 262, 218 + topMargin);
          path.AddLine(262, 218 + topMargin, 262, 178 + topMargin);
          path.AddLine(262, 178 + topMargin, 248, 189 + topMargin);
            path.AddCurve(new Point[] { new Point(248, 189 + topMargin), new Point(253, 201 + topMargin), new Point(254, 207 + topMargin) });
        }
        else if (surfaceType == SurfaceTypes.LingualMesialCorners)
        {
          path.AddLine(248, 189 + topMargin, 262, 178 + topMargin);
          path.AddLine(262, 178 + topMargin, 262, 166 + topMargin);
          path.AddLine(262, 166 + topMargin, 222, 166 + topMargin);
          path.AddLine(222, 166 + topMargin, 222, 174 + topMargin);
          path.AddLine(222, 174 + topMargin, 234, 189 + topMargin);
            path.AddCurve(new Point[] { new Point(248, 189 + topMargin), new Point(242, 180 + topMargin), new Point(234, 189 + topMargin) });
        }
      }
      #endregion
      #region case 42
      else if (toothNumber == 42)
      {
        // Tooth 42 spans x 264–301. Its DistalCorners strip on the right edge runs from y 180 to
        // 218 before the shift.
        if (surfaceType == SurfaceTypes.MesialOcclusialDistalCorner)
        {
          path.AddLine(277, 195 + topMargin, 264, 180 + topMargin);
          path.AddLine(264, 180 + topMargin, 264, 218 + topMargin);
          path.AddLine(264, 218 + topMargin, 274, 207 + topMargin);
            path.AddCurve(new Point[] { new Point(274, 207 + topMargin), new Point(271, 204 + topMargin), new Point(277, 195 + topMargin) });
        }
        else if (surfaceType == SurfaceTypes.MesialDistalCorners)
        {
          path.AddLine(274, 207 + topMargin, 264, 218 + topMargin);
          path.AddLine(264, 218 + topMargin, 301, 218 + topMargin);
          path.AddLine(301, 218 + topMargin, 291, 207 + topMargin);
            path.AddCurve(new Point[] { new Point(274, 207 + topMargin), new Point(284, 211 + topMargin), new Point(291, 207 + topMargin) });
        }
        else if (surfaceType == SurfaceTypes.DistalCorners)
        {
          path.AddLine(291, 207 + topMargin, 301, 218 + topMargin);
          path.AddLine(301, 218 + topMargin, 301, 180 + topMargin);
          path.AddLine(301, 180 + topMargin, 288, 196 + topMargin);
            path.AddCurve(new Point[] { new Point(288, 196 + topMargin), new Point(292, 204 + topMargin), new Point(291, 207 + topMargin) });
        }
        else if (surfaceType == SurfaceTypes.LingualMesialCorners)
        {
          path.AddLine(288, 196 + topMargin, 301, 180 + topMargin);
          path.AddLine(301, 180 + topMargin, 301, 166 + topMargin);
          path.AddLine(301, 166 + topMargin, 265, 166 + topMargin);
          path.AddLine(265, 166 + topMargin, 265, 180 + topMargin);
          path.AddLine(265, 180 + topMargin, 277, 195 + topMargin);
            path.AddCurve(new Point[] { new Point(288, 196 + topMargin), new Point(281, 189 + topMargin), new Point(277, 195 + topMargin) });
        }
      }
      #endregion
      #region case 41
      else if (toothNumber == 41)
      {
        // Tooth 41 reaches x 340, and its bottom edge slopes from y 218 to 219, so its shifted
        // outline ends at y 244.
        if (surfaceType == SurfaceTypes.MesialOcclusialDistalCorner)
        {
          path.AddLine(312, 194 + topMargin, 303, 180 + topMargin);
          path.AddLine(303, 180 + topMargin, 303, 218 + topMargin);
          path.AddLine(303, 218 + topMargin, 311, 207 + topMargin);
            path.AddCurve(new Point[] { new Point(311, 207 + topMargin), new Point(308, 201 + topMargin), new Point(312, 194 + topMargin) });
        }
        else if (surfaceType == SurfaceTypes.MesialDistalCorners)
        {
          path.AddLine(311, 207 + topMargin, 303, 218 + topMargin);
          path.AddLine(303, 218 + topMargin, 340, 219 + topMargin);
          path.AddLine(340, 219 + topMargin, 326, 207 + topMargin);
            path.AddCurve(new Point[] { new Point(311, 207 + topMargin), new Point(319, 212 + topMargin), new Point(326, 207 + topMargin) });
        }
        else if (surfaceType == SurfaceTypes.DistalCorners)
        {
          path.AddLine(326, 207 + topMargin, 340, 219 + topMargin);
          path.AddLine(340, 219 + topMargin, 340, 180 + topMargin);
          path.AddLine(340, 180 + topMargin, 324, 196 + topMargin);
            path.AddCurve(new Point[] { new Point(324, 196 + topMargin), new Point(330, 202 + topMargin), new Point(326, 207 + topMargin) });
        }
        else if (surfaceType == SurfaceTypes.LingualMesialCorners)
        {
          path.AddLine(324, 196 + topMargin, 340, 180 + topMargin);
          path.AddLine(340, 180 + topMargin, 340, 166 + topMargin);
          path.AddLine(340, 166 + topMargin, 303, 166 + topMargin);
          path.AddLine(303, 166 + topMargin, 303, 180 + topMargin);
          path.AddLine(303, 180 + topMargin, 312, 194 + topMargin);
            path.AddCurve(new Point[] { new Point(324, 196 + topMargin), new Point(317, 188 + topMargin), new Point(312, 194 + topMargin) });
        }
      }
      #endregion 
      // Every branch falls through to here. A tooth number outside 11–18, 21–28, 31–38 and 41–48
      // returns the empty path created at the top.
      return path;
    }

    /// <summary>
    /// Gets the cover rectangle for the attached root GradientBrush
    /// </summary>
    /// <param name="toothNumber"></param>  
    /// <returns></returns>
    public static Rectangle GetRootCoverRectangle(byte toothNumber)
    {
      // Lower roots are moved down by 28 pixels, not the 25 used for cover and crown rectangles.
      // Tooth 43 gives (222, 256, 40, 88).
      int oldImageAdjust = 28;
      //Because of GraphicsCoverRectangles mapped to upper jaw and thous on
      //the image higher up then GraphicsCoverRectangle, there are two sets of
      //Rectangles.

      Rectangle rect = Rectangle.Empty;
      
      switch(toothNumber)
      {
        // Upper roots share GetCoverRectangle's top-left corner and width, except that 18 starts 2
        // pixels further right. They are shorter, covering only the upper part: tooth 16 is
        // (92,25,47,76) against a cover height of 135.
        case 18: 
          rect.Location = new Point(2, 46);
          rect.Width = 40;
          rect.Height = 53;
          break;
        case 17: 
          rect.Location = new Point(44, 40); 
          rect.Width = 46; 
          rect.Height = 62; 
          break;
        case 16:
          rect.Location = new Point(92, 25);
          rect.Width = 47;
          rect.Height = 76;
          break;
        case 15:
          rect.Location = new Point(143, 25);
          rect.Width = 36;
          rect.Height = 78;
          break;
        case 14:
          rect.Location = new Point(180, 25);
          rect.Width = 38; 
          rect.Height = 76; 
          break;
        case 13:
          rect.Location = new Point(218, 17);
          rect.Width = 40; 
          rect.Height = 85; 
          break;
        case 12:
          rect.Location = new Point(258, 20);
          rect.Width = 36; 
          rect.Height = 80; 
          break;
        case 11:
          rect.Location = new Point(295, 20);
          rect.Width = 42;
          rect.Height = 80;
          break;
        // Mirrored numbers return their partner's rectangle unchanged. InsertImplant applies the
        // reflection itself through the Graphics transform.
        case 28: rect = GetRootCoverRectangle(18); break;
        case 27: rect = GetRootCoverRectangle(17); break;
        case 26: rect = GetRootCoverRectangle(16); break;
        case 25: rect = GetRootCoverRectangle(15); break;
        case 24: rect = GetRootCoverRectangle(14); break;
        case 23: rect = GetRootCoverRectangle(13); break;
        case 22: rect = GetRootCoverRectangle(12); break;
        case 21: rect = GetRootCoverRectangle(11); break;
        case 38: rect = GetRootCoverRectangle(48); break;
        case 37: rect = GetRootCoverRectangle(47); break;
        case 36: rect = GetRootCoverRectangle(46); break;
        case 35: rect = GetRootCoverRectangle(45); break;
        case 34: rect = GetRootCoverRectangle(44); break;
        case 33: rect = GetRootCoverRectangle(43); break;
        case 32: rect = GetRootCoverRectangle(42); break;
        case 31: rect = GetRootCoverRectangle(41); break;
          
        // Lower roots start at y 256 to 258 after the shift and are 60 to 88 high. Tooth 48 is
        // (2,258,40,60).
        case 48: rect.Location = new Point(2, 230 + oldImageAdjust);
          rect.Width = 40;
          rect.Height = 60;
          break;
        case 47: rect.Location = new Point(44, 228 + oldImageAdjust);
          rect.Width = 48;
          rect.Height = 76;
          break;
        case 46: rect.Location = new Point(93,  228 + oldImageAdjust);
          rect.Width = 52;
          rect.Height = 78;
          break;
        case 45: rect.Location = new Point(145, 228 + oldImageAdjust);
          rect.Width = 36;
          rect.Height = 82;
          break;
        case 44: rect.Location = new Point(182, 228 + oldImageAdjust);
          rect.Width = 38;
          rect.Height = 80;
          break;
        case 43: rect.Location = new Point(222, 228 + oldImageAdjust);
          rect.Width = 40;
          rect.Height = 88;
          break;
        case 42: rect.Location = new Point(264, 228 + oldImageAdjust);
          rect.Width = 36;
          rect.Height = 80;
          break;
        case 41: rect.Location = new Point(300, 228 + oldImageAdjust);
          rect.Width = 38;
          rect.Height = 84;
          break;

      }
      
      return rect;
    }
    public static Rectangle GetRootCoverHemiSektRectangle(byte toothNumber, PointF[] points)
    {
      int oldImageAdjust = 28;
      //Because of GraphicsCoverRectangles mapped to upper jaw and thous on
      //the image higher up then GraphicsCoverRectangle, there are two sets of
      //Rectangles.

      Rectangle rect = Rectangle.Empty;
      // The extremes come from GetXPoint and GetYPoint. Each of those sorts the caller's points
      // array in place, so the array's order changes after this call. Only xMax influences the
      // result, and an empty array throws at points[0].
      float xMax = 0; float yMax = 0; float xMin = 0; float yMin = 0;
      xMax =GetXPoint(points,true);
      yMax = GetYPoint(points, true);
      xMin = GetXPoint(points, false);
      yMin = GetYPoint(points, false);
      float xMidMin = (xMax - xMin)/2;
      // Only 17, 16, 47 and 46, plus 27, 26, 37 and 36 through them, produce a rectangle. Any
      // other number returns Rectangle.Empty.
      switch (toothNumber)
      {
        // For 17, xMax below 70 or above 619 gives (40,40) with width 24. Values strictly between
        // 70 and 80, or between 602 and 620, give (64,40) with width 14. Other values above 70 and
        // below 555, or above 600, give (70,40) with width 24. xMax of exactly 70, or from 555 to
        // 600, matches no branch and leaves location (0,0) with width 0 and height 62.
        case 17:
          if (xMax < 555 && xMax < 70 || xMax > 619)
          {
            rect.Location = new Point(40, 40);
            rect.Width = 24;
          }
          else if (xMax > 70 && xMax < 80||xMax > 602 &&  xMax <620)
          {
            rect.Location = new Point(64, 40);
            rect.Width = 14;
          }
          else if (xMax > 70 && xMax < 555||xMax >600)
          {
            rect.Location = new Point(70, 40);
            rect.Width = 24;
          }
          rect.Height = 62;
          break;
        // For 16, xMax below 109 or above 578 gives (88,25) with width 20. Values strictly between
        // 116 and 120, or between 565 and 578, give (106,25) with width 14. Other values above 70
        // and below 555, or above 560, give (118,25) with width 30. So 112 gives (118,25,30,76),
        // 570 gives (106,25,14,76), and 557 matches nothing, giving width 0.
        case 16:
          if ((xMax < 555 && xMax < 109)||xMax >578)
          {
            rect.Location = new Point(88, 25);
            rect.Width = 20;
          }
          else if (xMax > 116 && xMax < 120 ||xMax >565 && xMax<578)
          {
            rect.Location = new Point(106, 25);
            rect.Width = 14;
          }
          else if (xMax > 70 && xMax < 555 || xMax > 560)
          {
            rect.Location = new Point(118, 25);
            rect.Width = 30;
          }
          rect.Height = 76;
          break;
        // The 2x and 3x numbers pass the same points array to their partner and return its
        // rectangle unmirrored. The array is sorted again on the way.
        case 27: rect = GetRootCoverHemiSektRectangle(17,points); break;
        case 26: rect = GetRootCoverHemiSektRectangle(16, points); break;
        case 37: rect = GetRootCoverHemiSektRectangle(47,points); break;
        case 36: rect = GetRootCoverHemiSektRectangle(46,points); break;

        // For 47, xMax above 65 and below 100, or above 500 and below 610, puts the rectangle at x
        // 65. Any other value puts it at x 44. Both are 24 wide and 76 high at y 228 + 28 = 256.
        case 47:
          if ((xMax < 610 && xMax > 500)||(xMax>65 && xMax < 100))
          {
            rect.Location = new Point(65, 228 + oldImageAdjust);
          }
          else
          {
            rect.Location = new Point(44, 228 + oldImageAdjust);
          }
          rect.Width = 24;
          rect.Height = 76;
          break;
        // For 46, xMax strictly between 130 and 555 gives x 120, and any other value gives x 93.
        // Both are 27 wide and 78 high at y 256.
        case 46:
          if ((xMax < 555 && xMax > 130))
          {
            rect.Location = new Point(120, 228 + oldImageAdjust);
          }
          else
          {
            rect.Location = new Point(93, 228 + oldImageAdjust);
          }
          
          rect.Width = 27;
          rect.Height = 78;
          break;

      }

      return rect;
    }
    public static float GetXPoint(PointF[] points, bool max)
    {
       // Sorts the array by X in descending order, in place, then returns the first (largest) or
       // last (smallest) X. For {(5,1),(9,2),(3,3)}, max gives 9 and min gives 3, and the caller's
       // array is left as (9,2),(5,1),(3,3).
       Array.Sort(points, delegate(PointF a, PointF b) { return b.X.CompareTo(a.X); });
       if (max)
       {
         return points[0].X;
       }
       return points[points.Length - 1].X;
    }
    public static float  GetYPoint(PointF[] points, bool max)
    {
       // Uses the same in-place descending sort on Y. Calling it after GetXPoint reorders the
       // array again, but the X values already returned are unaffected.
       Array.Sort(points, delegate(PointF a, PointF b) { return b.Y.CompareTo(a.Y); });
       if (max)
       {
         return points[0].Y;
       }
       return points[points.Length-1].Y;
    }
    /// <summary>
    /// Gets the cover rectangle for the attached root GradientBrush
    /// </summary>
    /// <param name="toothNumber"></param>  
    /// <returns></returns>
    public static Rectangle GeridgePillarRectRectangle(byte toothNumber)
    {

      // Starts empty, so a number outside the switch returns Rectangle.Empty.
      Rectangle rect = Rectangle.Empty;

      switch (toothNumber)
      {
        // The values for 11–18 repeat GetRootCoverRectangle's exactly, including 18's x of 2.
        case 18:
          rect.Location = new Point(2, 46);
          rect.Width = 40;
          rect.Height = 53;
          break;
        case 17:
          rect.Location = new Point(44, 40);
          rect.Width = 46;
          rect.Height = 62;
          break;
        case 16:
          rect.Location = new Point(92, 25);
          rect.Width = 47;
          rect.Height = 76;
          break;
        case 15:
          rect.Location = new Point(143, 25);
          rect.Width = 36;
          rect.Height = 78;
          break;
        case 14:
          rect.Location = new Point(180, 25);
          rect.Width = 38;
          rect.Height = 76;
          break;
        case 13:
          rect.Location = new Point(218, 17);
          rect.Width = 40;
          rect.Height = 85;
          break;
        case 12:
          rect.Location = new Point(258, 20);
          rect.Width = 36;
          rect.Height = 80;
          break;
        case 11:
          rect.Location = new Point(295, 20);
          rect.Width = 42;
          rect.Height = 80;
          break;
        case 28: rect = GetRootCoverRectangle(18); break;
        case 27: rect = GetRootCoverRectangle(17); break;
        case 26: rect = GetRootCoverRectangle(16); break;
        case 25: rect = GetRootCoverRectangle(15); break;
        case 24: rect = GetRootCoverRectangle(14); break;
        case 23: rect = GetRootCoverRectangle(13); break;
        case 22: rect = GetRootCoverRectangle(12); break;
        case 21: rect = GetRootCoverRectangle(11); break;
        case 38: rect = GetRootCoverRectangle(48); break;
        case 37: rect = GetRootCoverRectangle(47); break;
        case 36: rect = GetRootCoverRectangle(46); break;
        case 35: rect = GetRootCoverRectangle(45); break;
        case 34: rect = GetRootCoverRectangle(44); break;
        case 33: rect = GetRootCoverRectangle(43); break;
        case 32: rect = GetRootCoverRectangle(42); break;
        case 31: rect = GetRootCoverRectangle(41); break;

        // Lower values equal GetRootCoverRectangle's minus its 28-pixel shift, so 43 is
        // (222,228,40,88) here against (222,256,40,88) there.
        case 48:
          rect.Location = new Point(2, 230);
          rect.Width = 40;
          rect.Height = 60;
          break;
        case 47:
          rect.Location = new Point(44, 228);
          rect.Width = 48;
          rect.Height = 76;
          break;
        case 46:
          rect.Location = new Point(93, 228);
          rect.Width = 52;
          rect.Height = 78;
          break;
        case 45:
          rect.Location = new Point(145, 228);
          rect.Width = 36;
          rect.Height = 82;
          break;
        case 44:
          rect.Location = new Point(182, 228);
          rect.Width = 38;
          rect.Height = 80;
          break;
        case 43:
          rect.Location = new Point(222, 228);
          rect.Width = 40;
          rect.Height = 88;
          break;
        case 42:
          rect.Location = new Point(264, 228);
          rect.Width = 36;
          rect.Height = 80;
          break;
        case 41:
          rect.Location = new Point(300, 228);
          rect.Width = 38;
          rect.Height = 84;
          break;

      }

      return rect;
    }
    /// <summary>
    /// Gets the points for the FiberStrela visual indication.
    /// </summary>
    /// <param name="toothNumber">The meaning and mapping of toothnumber see the GetUnitResource function.</param>
    /// <returns></returns>
    public static Point [] GetLinePointForBridgePillar (byte toothNumber)
    {
      // Returns the two endpoints of a near-horizontal line across the tooth, with lower teeth
      // moved down by 25. The points lie on GetEdgePath's inner splines: 18's (10,131) and
      // (33,130) are the middle points of its left-strip and DistalCorners curves.
      var oldImageAdjust = 25;
      // A fresh two-element array is returned on each call. For an unknown number both elements
      // stay at (0,0).
      Point [] arrPoints = new Point[2];

		  switch(toothNumber)
      {
        case 18: 
          arrPoints[0] = new Point(10, 131); 
          arrPoints[1] = new Point(33, 130); 
          break;
        case 17: 
          arrPoints[0] = new Point(52, 132); 
          arrPoints[1] = new Point(82, 130); 
          break;
        case 16:
          arrPoints[0] = new Point(99, 131);
          arrPoints[1] = new Point(132, 129);
          break;
        case 15:
          arrPoints[0] = new Point(150, 132);
          arrPoints[1] = new Point(172, 129);
          break;
        case 14:
          arrPoints[0] = new Point(187, 132);
          arrPoints[1] = new Point(212, 129);
          break;
        case 13:
          arrPoints[0] = new Point(225, 130);
          arrPoints[1] = new Point(252, 130);
          break;
        case 12:
          arrPoints[0] = new Point(265, 128);
          arrPoints[1] = new Point(286, 129);
          break;
        case 11:
          arrPoints[0] = new Point(301, 127);
          arrPoints[1] = new Point(329, 125);
          break;
        // Mirrored numbers take their partner's array unmirrored. The array allocated above is
        // discarded in favour of the one returned by the recursive call.
        case 28: arrPoints = GetLinePointForBridgePillar(18); break;
        case 27: arrPoints = GetLinePointForBridgePillar(17); break;
        case 26: arrPoints = GetLinePointForBridgePillar(16); break;
        case 25: arrPoints = GetLinePointForBridgePillar(15); break;
        case 24: arrPoints = GetLinePointForBridgePillar(14); break;
        case 23: arrPoints = GetLinePointForBridgePillar(13); break;
        case 22: arrPoints = GetLinePointForBridgePillar(12); break;
        case 21: arrPoints = GetLinePointForBridgePillar(11); break;
        case 38: arrPoints = GetLinePointForBridgePillar(48); break;
        case 37: arrPoints = GetLinePointForBridgePillar(47); break;
        case 36: arrPoints = GetLinePointForBridgePillar(46); break;
        case 35: arrPoints = GetLinePointForBridgePillar(45); break;
        case 34: arrPoints = GetLinePointForBridgePillar(44); break;
        case 33: arrPoints = GetLinePointForBridgePillar(43); break;
        case 32: arrPoints = GetLinePointForBridgePillar(42); break;
        case 31: arrPoints = GetLinePointForBridgePillar(41); break;

        // The lower endpoints also sit on GetEdgePath's lower splines. Tooth 46 gives (99,214) and
        // (138,217), and tooth 48's (7,211) matches its left-strip curve point (7,186 + 25).
        case 48:
          arrPoints[0] = new Point(7, 186 + oldImageAdjust);
          arrPoints[1] = new Point(36, 189 + oldImageAdjust);
          break;
        case 47:
          arrPoints[0] = new Point(50, 189 + oldImageAdjust);
          arrPoints[1] = new Point(87, 192 + oldImageAdjust);
          break;
        case 46:
          arrPoints[0] = new Point(99, 189 + oldImageAdjust);
          arrPoints[1] = new Point(138, 192 + oldImageAdjust);
          break;
        case 45:
          arrPoints[0] = new Point(149, 193 + oldImageAdjust);
          arrPoints[1] = new Point(173, 193 + oldImageAdjust);
          break;
        case 44:
          arrPoints[0] = new Point(188, 194 + oldImageAdjust);
          arrPoints[1] = new Point(214, 196 + oldImageAdjust);
          break;
        case 43:
          arrPoints[0] = new Point(228, 198 + oldImageAdjust);
          arrPoints[1] = new Point(253, 201 + oldImageAdjust);
          break;
        case 42:
          arrPoints[0] = new Point(271, 204 + oldImageAdjust);
          arrPoints[1] = new Point(292, 204 + oldImageAdjust);
          break;
        case 41:
          arrPoints[0] = new Point(308, 201 + oldImageAdjust);
          arrPoints[1] = new Point(330, 202 + oldImageAdjust);
          break;
      }
      return arrPoints;
    }
    /// <summary>
    /// Gets the points for the RET visual indication.
    /// </summary>
    /// <param name="toothNumber">The meaning and mapping of toothnumber see the GetUnitResource function.</param>
    /// <returns></returns>
    public static RectangleF GetRETRect(byte toothNumber)
    {
      // Lower rectangles are moved down by 28 pixels; the upper ones stay on row y 125.
      var oldImageAdjust = 28;
      // Starts at (0,125) and 30×11, so upper cases only move it along row y 125, with 11 widening
      // it to 32. An unknown number returns this starting rectangle.
      RectangleF rect = new RectangleF(0, 125, 30, 11);

      switch (toothNumber)
      {
        case 18:
          // Point converts implicitly to PointF when it is assigned to a RectangleF's Location.
          rect.Location = new Point(10, 125);
          break;
        case 17:
          rect.Location = new Point(54, 125);
          break;
        case 16:
          rect.Location = new Point(103, 125);
          break;
        case 15:
          rect.Location = new Point(147, 125);
          rect.Width = 30;
          break;
        case 14:
          rect.Location = new Point(185, 125);
          rect.Width = 30;
          break;
        case 13:
          rect.Location = new Point(226, 125);
          rect.Width = 30;
          break;
        case 12:
          rect.Location = new Point(263, 125);
          rect.Width = 30;
          break;
        case 11:
          rect.Location = new Point(303, 125);
          rect.Width = 32;
          break;
        // Mirrored numbers recurse to their partner and return its rectangle unmirrored, like the
        // other lookups.
        case 28 : rect = GetRETRect(18); break;
        case 27 : rect = GetRETRect(17); break;
        case 26 : rect = GetRETRect(16); break;
        case 25 : rect = GetRETRect(15); break;
        case 24 : rect = GetRETRect(14); break;
        case 23 : rect = GetRETRect(13); break;
        case 22 : rect = GetRETRect(12); break;
        case 21 : rect = GetRETRect(11); break;
        case 38 : rect = GetRETRect(48); break;
        case 37 : rect = GetRETRect(47); break;
        case 36 : rect = GetRETRect(46); break;
        case 35 : rect = GetRETRect(45); break;
        case 34 : rect = GetRETRect(44); break;
        case 33 : rect = GetRETRect(43); break;
        case 32 : rect = GetRETRect(42); break;
        case 31 : rect = GetRETRect(41); break;

        // Lower widths run from 28 to 34. Tooth 46 gives (103, 215, 34, 11), and 41 gives (305,
        // 222, 30, 11).
        case 48:
          rect.Location = new Point(6, 187 + oldImageAdjust);
          rect.Width = 34;
          break;
        case 47:
          rect.Location = new Point(52, 187 + oldImageAdjust);
          rect.Width = 34;
          break;
        case 46:
          rect.Location = new Point(103, 187 + oldImageAdjust);
          rect.Width = 34;
          break;
        case 45:
          rect.Location = new Point(149, 190 + oldImageAdjust);
          rect.Width = 28;
          break;
        case 44:
          rect.Location = new Point(187, 190 + oldImageAdjust);
          rect.Width = 30;
          break;
        case 43:
          rect.Location = new Point(228, 192 + oldImageAdjust);
          rect.Width = 30;
          break;
        case 42:
          rect.Location = new Point(270, 194 + oldImageAdjust);
          rect.Width = 28;
          break;
        case 41:
          rect.Location = new Point(305, 194 + oldImageAdjust);
          rect.Width = 30;
          break;
      }
      return rect;
    }

    /// <summary>
    /// Gets the Rectangle for the missing/agnesia.
    /// </summary>
    /// <param name="toothNumber">The meaning and mapping of toothnumber see the GetUnitResource function.</param>
    /// <returns></returns>
    public static Rectangle GetRectangleForAgnesia (byte toothNumber)
    {
      // Lower rectangles are moved down by 25, so they sit at y 232 + 25 = 257.
      var oldImageAdjust = 25;

      // The height is fixed at 14 here, and each case sets X, Y and width. An unknown number keeps
      // width 0, a zero-area rectangle at (0,0).
      Rectangle rect = new Rectangle(0,0,0,14);

		  switch(toothNumber)
      {
        // Upper rectangles share row y 82 and are 17 to 31 wide; tooth 17 is the widest at
        // (54,82,31,14).
        case 18: 
          rect.X = 11; 
          rect.Y = 82;
          rect.Width = 23;
          break;
        case 17: 
          rect.X = 54; 
          rect.Y = 82; 
          rect.Width = 31;
          break;
        case 16:
          rect.X = 100;
          rect.Y = 82;
          rect.Width = 28;
          break;
        case 15:
          rect.X = 151;
          rect.Y = 82;
          rect.Width = 19;
          break;
        case 14:
          rect.X = 186;
          rect.Y = 82;
          rect.Width = 27;
          break;
        case 13:
          rect.X = 225;
          rect.Y = 82;
          rect.Width = 23;
          break;
        case 12:
          rect.X = 267;
          rect.Y = 82;
          rect.Width = 17;
          break;
        case 11:
          rect.X = 304;
          rect.Y = 82;
          rect.Width = 26;
          break;
        case 28: rect = GetRectangleForAgnesia(18); break;
        case 27: rect = GetRectangleForAgnesia(17); break;
        case 26: rect = GetRectangleForAgnesia(16); break;
        case 25: rect = GetRectangleForAgnesia(15); break;
        case 24: rect = GetRectangleForAgnesia(14); break;
        case 23: rect = GetRectangleForAgnesia(13); break;
        case 22: rect = GetRectangleForAgnesia(12); break;
        case 21: rect = GetRectangleForAgnesia(11); break;
        case 38: rect = GetRectangleForAgnesia(48); break;
        case 37: rect = GetRectangleForAgnesia(47); break;
        case 36: rect = GetRectangleForAgnesia(46); break;
        case 35: rect = GetRectangleForAgnesia(45); break;
        case 34: rect = GetRectangleForAgnesia(44); break;
        case 33: rect = GetRectangleForAgnesia(43); break;
        case 32: rect = GetRectangleForAgnesia(42); break;
        case 31: rect = GetRectangleForAgnesia(41); break;

        case 48:
          // This case builds a whole new rectangle instead of setting fields. The result follows
          // the same pattern, with height 14 and y 257.
          rect = new Rectangle(11, 232 + oldImageAdjust, 27, 14);
          break;
        case 47:
          rect.X = 50;
          rect.Y = 232 + oldImageAdjust;
          rect.Width = 37;
          break;
        case 46:
          rect.X = 102;
          rect.Y = 232 + oldImageAdjust;
          rect.Width = 36;
          break;
        case 45:
          rect.X = 153;
          rect.Y = 232 + oldImageAdjust;
          rect.Width = 24;
          break;
        case 44:
          rect.X = 190;
          rect.Y = 232 + oldImageAdjust;
          rect.Width = 22;
          break;
        case 43:
          rect.X = 234;
          rect.Y = 232 + oldImageAdjust;
          rect.Width = 21;
          break;
        case 42:
          rect.X = 277;
          rect.Y = 232 + oldImageAdjust;
          rect.Width = 17;
          break;
        case 41:
          rect.X = 309;
          rect.Y = 232 + oldImageAdjust;
          rect.Width = 17;
          break;
      }
      return rect;
    }
    /// <summary>
    /// Get the RootTipRectangle
    /// </summary>
    /// <param name="toothNumber"></param>
    /// <param name="surfaceType"></param>
    /// <returns></returns>
    public static Rectangle GetRootTipRect (byte toothNumber, SurfaceTypes surfaceType)
    {
      // Lower tips are moved down by 25.
      var oldImageAdjust = 25;
      // Returns an 8×8 marker at a root tip. Teeth 18–16 accept ApexMesial, ApexMiddle and
      // ApexDistal; 15, 14 and 48–46 accept ApexMesial and ApexDistal; 13–11 and 45–41 accept only
      // Apex. Any other combination leaves the rectangle at (0,0).
      Rectangle rect = new Rectangle(0,0,8,8);

		  if(toothNumber == 18)
      {
        if (surfaceType == SurfaceTypes.ApexMesial)
        {
          rect.X = 12; 
          rect.Y = 46; 
        }
        else if (surfaceType == SurfaceTypes.ApexMiddle)
        {
          rect.X = 22; 
          rect.Y = 42; 
        }
        else if (surfaceType == SurfaceTypes.ApexDistal)
        {
          rect.X = 32; 
          rect.Y = 46; 
        }
      }
      else if(toothNumber == 17)
      {
        if (surfaceType == SurfaceTypes.ApexMesial)
        {
          rect.X = 64; 
          rect.Y = 36;
        }
        else if (surfaceType == SurfaceTypes.ApexMiddle)
        {
          rect.X = 53; 
          rect.Y = 38;
        }
        else if (surfaceType == SurfaceTypes.ApexDistal)
        {
          rect.X = 73; 
          rect.Y = 36;
        }
      }
      else if(toothNumber == 16)
      {
        if (surfaceType == SurfaceTypes.ApexMesial)
        {
          rect.X = 97; 
          rect.Y = 25;
        }
        else if (surfaceType == SurfaceTypes.ApexMiddle)
        {
          rect.X = 108; 
          rect.Y = 20;
        }
        else if (surfaceType == SurfaceTypes.ApexDistal)
        {
          rect.X = 118; 
          rect.Y = 25;
        }
      }
      else if(toothNumber == 15)
      {
        // Tooth 15's two tips are only 8 pixels apart, at x 158 and 166 on row 21, so the markers
        // touch edge to edge.
        if (surfaceType == SurfaceTypes.ApexMesial)
        {
          rect.X = 158; 
          rect.Y = 21;
        }
        else if (surfaceType == SurfaceTypes.ApexDistal)
        {
          rect.X = 166; 
          rect.Y = 21;
        }
      }
      else if(toothNumber == 14)
      {
        if (surfaceType == SurfaceTypes.ApexMesial)
        {
          rect.X = 186; 
          rect.Y = 25;
        }
        else if (surfaceType == SurfaceTypes.ApexDistal)
        {
          rect.X = 195; 
          rect.Y = 25;
        }
      }
      else if (toothNumber == 13)
      {
        if (surfaceType == SurfaceTypes.Apex)
        {
          rect.X = 218; 
          rect.Y = 14;
        }
      }
       else if (toothNumber == 12)
      {
        if (surfaceType == SurfaceTypes.Apex)
        {
          rect.X = 264; 
          rect.Y = 22;
        }
      }
      else if (toothNumber == 11)
       {
         if (surfaceType == SurfaceTypes.Apex)
         {
           rect.X = 316; 
           rect.Y = 22;
         }
       }
      else if (toothNumber == 28)
      {
        // Mirrored numbers pass the same surfaceType to their partner and return its coordinates
        // unmirrored. A type the partner does not accept still gives (0,0).
        rect = GetRootTipRect(18, surfaceType);
      }
      else if (toothNumber == 27)
      {
        rect = GetRootTipRect(17, surfaceType);
      }
      else if (toothNumber == 26)
       {
         rect = GetRootTipRect(16, surfaceType);
       }
      else if (toothNumber == 25)
       {
         rect = GetRootTipRect(15, surfaceType);
       }
      else if (toothNumber == 24)
       {
         rect = GetRootTipRect(14, surfaceType);
       }
      else if (toothNumber == 23)
       {
         rect = GetRootTipRect(13, surfaceType);
       }
      else if (toothNumber == 22)
       {
         rect = GetRootTipRect(12, surfaceType);
       }
      else if (toothNumber == 21)
       {
         rect = GetRootTipRect(11, surfaceType);
       }
      else if (toothNumber == 38)
       {
         rect = GetRootTipRect(48, surfaceType);
       }
      else if (toothNumber == 37)
       {
         rect = GetRootTipRect(47, surfaceType);
       }
      else if (toothNumber == 36)
       {
         rect = GetRootTipRect(46, surfaceType);
       }
      else if (toothNumber == 35)
       {
         rect = GetRootTipRect(45, surfaceType);
       }
      else if (toothNumber == 34)
      {
        rect = GetRootTipRect(44, surfaceType);
      }
      else if (toothNumber == 33)
       {
         rect = GetRootTipRect(43, surfaceType);
       }
      else if (toothNumber == 32)
       {
         rect = GetRootTipRect(42, surfaceType);
       }
      else if (toothNumber == 31)
       {
         rect = GetRootTipRect(41, surfaceType);
       }
      else if(toothNumber == 48)
      {
        // Lower tips are moved down by 25. Tooth 46 with ApexDistal gives (122, 327, 8, 8).
        if (surfaceType == SurfaceTypes.ApexMesial)
        {
          rect.X = 7; 
          rect.Y = 282 + oldImageAdjust;
        }
        else if (surfaceType == SurfaceTypes.ApexDistal)
        {
          rect.X = 16; 
          rect.Y = 285 + oldImageAdjust;
        }
      }
      else if(toothNumber == 47)
      {
        if (surfaceType == SurfaceTypes.ApexMesial)
        {
          rect.X = 47; 
          rect.Y = 291 + oldImageAdjust;
        }
        else if (surfaceType == SurfaceTypes.ApexDistal)
        {
          rect.X = 67; 
          rect.Y = 292 + oldImageAdjust;
        }
      }
      else if(toothNumber == 46)
      {
        if (surfaceType == SurfaceTypes.ApexMesial)
        {
          rect.X = 96; 
          rect.Y = 300 + oldImageAdjust;
        }
        else if (surfaceType == SurfaceTypes.ApexDistal)
        {
          rect.X = 122; 
          rect.Y = 302 + oldImageAdjust;
        }
      }
      else if(toothNumber == 45)
      {
        // Single-root lower teeth accept only Apex. 43's tip is the lowest, at y 313 + 25 = 338.
        if (surfaceType == SurfaceTypes.Apex)
        {
          rect.X = 160; 
          rect.Y = 305 + oldImageAdjust;
        }
      }
      else if (toothNumber == 44)
      {
        if (surfaceType ==  SurfaceTypes.Apex)
        {
          rect.X = 202; 
          rect.Y = 305 + oldImageAdjust;
        }
      }
      else if (toothNumber == 43)
      {
        if (surfaceType == SurfaceTypes.Apex)
        {
          rect.X = 253; 
          rect.Y = 313 + oldImageAdjust;
        }
      }
      else if (toothNumber == 42)
      {
        if ( surfaceType == SurfaceTypes.Apex)
        {
          rect.X = 288; 
          rect.Y = 304 + oldImageAdjust;
        }
      }
      else if (toothNumber==41)
      {
        if (surfaceType == SurfaceTypes.Apex)
        {
          rect.X = 306; 
          rect.Y = 308 + oldImageAdjust;
        }
      }
      return rect;
    }

    /// <summary>
    /// Gets the perso cover rectangle for the attached root.
    /// </summary>
    /// <param name="toothNumber">The meaning and mapping of toothnumber see the GetUnitResource function.</param>
    /// <returns></returns>
    public static Rectangle GetCoverPerioRectangle(byte toothNumber)
    {
      // Lower boxes use the same 25-pixel shift as GetCoverRectangle.
      var oldImageAdjust = 25;
      Rectangle rect = Rectangle.Empty;
      // The size is set before the switch, so every result is 14×11, the same size as the
      // tooth-number labels. An unknown number gives (0,0,14,11).
      rect.Width = 14; 
      rect.Height = 11;
		  switch(toothNumber)
      {
        // Each box sits at the top-left corner of the tooth's GetCoverRectangle. Tooth 18 is at
        // (0,46), and 45 gives (143,199,14,11).
        case 18:	
            rect.Location = new Point(0, 46);
            break;
        case 17: 
          rect.Location = new Point(44, 40); 
          break;
        case 16:
          rect.Location = new Point(92, 25);
          break;
        case 15:
          rect.Location = new Point(143, 25);
          break;
        case 14:
          rect.Location = new Point(180, 25);
          break;
        case 13:
          rect.Location = new Point(218, 17);
          break;
        case 12:
          rect.Location = new Point(258, 20);
          break;
        case 11:
          rect.Location = new Point(295, 20);
          break;
        // Mirrored numbers recurse and return the partner's box unmirrored.
        case 28: rect = GetCoverPerioRectangle(18); break;
        case 27: rect = GetCoverPerioRectangle(17); break;
        case 26: rect = GetCoverPerioRectangle(16); break;
        case 25: rect = GetCoverPerioRectangle(15); break;
        case 24: rect = GetCoverPerioRectangle(14); break;
        case 23: rect = GetCoverPerioRectangle(13); break;
        case 22: rect = GetCoverPerioRectangle(12); break;
        case 21: rect = GetCoverPerioRectangle(11); break;
        case 38: rect = GetCoverPerioRectangle(48); break;
        case 37: rect = GetCoverPerioRectangle(47); break;
        case 36: rect = GetCoverPerioRectangle(46); break;
        case 35: rect = GetCoverPerioRectangle(45); break;
        case 34: rect = GetCoverPerioRectangle(44); break;
        case 33: rect = GetCoverPerioRectangle(43); break;
        case 32: rect = GetCoverPerioRectangle(42); break;
        case 31: rect = GetCoverPerioRectangle(41); break;

        case 48:
          rect.Location = new Point(0, 168 + oldImageAdjust);
          break;
        case 47:
          rect.Location = new Point(44, 168 + oldImageAdjust);
          break;
        case 46:
          rect.Location = new Point(93, 168 + oldImageAdjust);
          break;
        case 45:
          rect.Location = new Point(143, 174 + oldImageAdjust);
          break;
        case 44:
          rect.Location = new Point(182, 174 + oldImageAdjust);
          break;
        case 43:
          rect.Location = new Point(222, 174 + oldImageAdjust);
          break;
        case 42:
          rect.Location = new Point(264, 176 + oldImageAdjust);
          break;
        case 41:
          rect.Location = new Point(300, 176 + oldImageAdjust);
          break;

      }
      return rect;
    }
    /// <summary>
    /// Inserts a Hemi Sect in the graphical view.
    /// </summary>
    /// <param name="toothNumber">The meaning and mapping of toothnumber see the GetUnitResource function.</param>
    /// <param name="diag"></param>
    public static void InsertHemiSect(byte toothNumber, bool diag)
    {
      // The mask brush is chosen by the same IsMask2 rule as in InsertImplant.
      SolidBrush brush;
      if (IsMask2(toothNumber))
      {
        brush = new SolidBrush(_maskColor2);
      }
      else
      {
        brush = new SolidBrush(_maskColor1);
      }
      Graphics g = Graphics.FromImage(_maskPictureBox.Image);
      g.SmoothingMode = SmoothingMode.HighQuality;
      Image img = null;
      // Uses the same anchor as the surgery icon: GetSurgeryPoint's location, drawn under the
      // mirror matrix for 21–28 and 31–38.
      Point pt = GetSurgeryPoint(toothNumber);
      if (DoMirror(toothNumber))
      {
        g.Transform = GetMirrorMatrix();
        g.DrawImageUnscaled(img, pt);
        g.ResetTransform();
      }
      else
      {
        g.DrawImageUnscaled(img, pt);
      }

      GraphicsUnit units = GraphicsUnit.Pixel;
      _maskPictureBox.Invalidate(Rectangle.Truncate(img.GetBounds(ref units)));

      g.Dispose();
      brush.Dispose();
      img.Dispose();
    }

    /// <summary>
    /// Inserts a Pelare in the graphical view.
    /// </summary>
    /// <param name="toothNumber">The meaning and mapping of toothnumber see the GetUnitResource function.</param>
    public static void InsertPelare(byte toothNumber)
    {
      // imgAdjust shifts the unmirrored drawing 12 pixels right of the cover rectangle's left
      // edge, as in InsertImplant.
      int imgAdjust = 12;
      SolidBrush brush;
      if (IsMask2(toothNumber))
      {
        brush = new SolidBrush(_maskColor2);
      }
      else
      {
        brush = new SolidBrush(_maskColor1);
      }
      Graphics g = Graphics.FromImage(_maskPictureBox.Image);
      g.SmoothingMode = SmoothingMode.HighQuality;
      Image img = null;
      Rectangle rect = GetRootCoverRectangle(toothNumber);
      // Inflate(0, 6) grows the rectangle vertically only. Tooth 46's (93,256,52,78) becomes
      // (93,250,52,90).
      rect.Inflate(0, 6);
      if (DoFlip(toothNumber))
      {
        img.RotateFlip(RotateFlipType.Rotate180FlipNone);
      }

      // Mirrored teeth draw into a 10×10 box at the rectangle's top-left corner. Other teeth draw
      // at full image size, 12 pixels right of the left edge, from the inflated top.
      if (DoMirror(toothNumber))
      {
        g.Transform = GetMirrorMatrix();
        g.DrawImage(img, new Rectangle(rect.X, rect.Y, 10, 10));
        g.ResetTransform();
      }
      else
      {
        g.DrawImage(img, new Rectangle(rect.X + imgAdjust, rect.Y, img.Width, img.Height));
      }
      GraphicsUnit units = GraphicsUnit.Pixel;
      _maskPictureBox.Invalidate(Rectangle.Truncate(img.GetBounds(ref units)));

      g.Dispose();
      brush.Dispose();
    }
    #endregion                
    #region Text Path
		/// <summary>
		/// Gets the path from string to be used in the Graphical Report
		/// </summary>
		/// <param name="s">String</param>
		/// <param name="dpi">PointSpring</param>
		/// <param name="rect">Rectangle</param>
		/// <param name="font">Font</param>
		/// <param name="format">StringFormat</param>
		/// <returns></returns>
		public static GraphicsPath GetStringPath(string s,float dpi, RectangleF rect,Font font,StringFormat format)
		{
			// Convert font size into appropriate coordinates
			GraphicsPath path = new GraphicsPath();
			// AddString takes the em size in the path's units, so points are converted at dpi /
			// 72. A 12-point font at 96 dpi becomes 12 × 96 / 72 = 16.
			float emSize = dpi * font.SizeInPoints / 72;

			// The font style enum is cast to int because AddString takes the style as an integer.
			// The caller owns the returned path and should dispose it.
			path.AddString(
				s,                  // text to draw
				font.FontFamily,    // or any other font family
				(int) font.Style,   // font style (bold, italic, etc.)
				emSize,             // em size
				rect,				// location where to draw text
				format);			// set options here (e.g. center alignment)
			
			return path;
		}
    #endregion
  }
}
