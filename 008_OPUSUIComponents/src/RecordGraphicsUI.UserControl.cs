/*
 * Builds the whole tooth chart geometry for the form and connects the form's controls to their
 * handlers. Init2 draws every surface of teeth 18–11 and 48–41 by hand as GraphicsPath outlines in
 * picture pixel coordinates, and groups each tooth's crown pieces, four flat triangles and roots
 * into a Tooth2. Teeth 28–21 and 38–31 are then made by cloning those shapes and flipping them
 * horizontally across the picture width. The finished collection, the selection collection, the
 * mask picture box and the colours are stored on GraphicsHelper, which this method never reads
 * back.
 */
#region
using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;
using System.Windows.Forms;
using System.Drawing.Printing;
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Enums;

#endregion

namespace OPUS.UI.Components
{
    public partial class RecordGraphicsUI : IDisposable
    {
        #region "Init"

        /// <summary>
        /// Rebuilds all tooth geometry from scratch on each call. _graphicsForm and the image in
        /// its PictureBox1 must already exist, because both are dereferenced and the image width
        /// sets the mirror axis. graphicsviewstyle only decides whether the milk bitmap is loaded
        /// into PictureBox2. The shapes themselves come from _visibleAreas, _simpleMolars,
        /// _splitOcclusal and _extraHeight, so those fields must hold their final values before
        /// Init2 runs. The fields are read while the teeth are built, so changing them afterwards
        /// has no effect until the next call.
        /// </summary>
        private void Init2(GraphicsViewStyle graphicsviewstyle)
        {
            #region "Events"

            // Each handler is removed before it is added again. Removing a delegate that was never
            // attached does nothing on a standard .NET event, so the first call is unaffected. A
            // second call to Init2 still leaves exactly one subscription per event, and one click
            // runs its handler once rather than once per call.
            _graphicsForm.PictureBox2.MouseDown -= PictureBox1_MouseDown;
            // PictureBox2 is the control whose mouse-down reaches PictureBox1_MouseDown. The same
            // box is given to GraphicsHelper as MaskPictureBox further down, and in milk view it
            // also receives the milk bitmap.
            _graphicsForm.PictureBox2.MouseDown += PictureBox1_MouseDown;

            // Each of the two picture boxes gets its own Paint handler: PictureBox1 through
            // PictureBox1_Paint2 and PictureBox2 through PictureBox2_Paint. Each box therefore
            // repaints through its own code whenever it is invalidated.
            _graphicsForm.PictureBox1.Paint -= PictureBox1_Paint2;
            _graphicsForm.PictureBox1.Paint += PictureBox1_Paint2;

            _graphicsForm.PictureBox2.Paint -= PictureBox2_Paint;
            _graphicsForm.PictureBox2.Paint += PictureBox2_Paint;

            // The remaining subscriptions repeat the same remove-then-add pairing for the click
            // events of the buttons and labels on the form. Keeping each pair together matters: if
            // only the += line were kept, every extra call to Init2 would attach one more copy of
            // the handler.
            _graphicsForm.PerioValue.Click -= PerioValue_Click;
            _graphicsForm.PerioValue.Click += PerioValue_Click;

            _graphicsForm.Perio.Click -= Perio_Click;
            _graphicsForm.Perio.Click += Perio_Click;

            _graphicsForm.TeethNumbers.Click -= TeethNumbers_Click;
            _graphicsForm.TeethNumbers.Click += TeethNumbers_Click;

            _graphicsForm.CmdClear.Click -= cmdClear_Click;
            _graphicsForm.CmdClear.Click += cmdClear_Click;

            _graphicsForm.Permanent.Click -= Permanent_Click;
            _graphicsForm.Permanent.Click += Permanent_Click;

            // The two perio pictures react to MouseDown rather than Click. Their handlers can
            // therefore use the mouse button and position carried by MouseEventArgs, which Click
            // does not supply.
            _graphicsForm.PicPerioDown.MouseDown -= PicPerioDown_MouseDown;
            _graphicsForm.PicPerioDown.MouseDown += PicPerioDown_MouseDown;

            _graphicsForm.PicPerioUP.MouseDown -= PicPerioUP_MouseDown;
            _graphicsForm.PicPerioUP.MouseDown += PicPerioUP_MouseDown;

            _graphicsForm.MelkeTannsett.Click -= MelkeTannsett_Click;
            _graphicsForm.MelkeTannsett.Click += MelkeTannsett_Click;
            #endregion

            // _hasTeethNumbers is set back to false on every rebuild. State from an earlier chart
            // therefore never carries over to the new teeth collection made below.
            _hasTeethNumbers = false;

            // Reads the width of the image currently shown in PictureBox1, so an image must
            // already be loaded or this line throws. The same width drives the two local mirror
            // matrices near the end of this method. GraphicsHelper and Init2 therefore flip shapes
            // about the same horizontal extent.
            GraphicsHelper.SetPictureWidthForMatrix(_graphicsForm.PictureBox1.Image.Width);

            // Show32 keeps the permanent-teeth view and leaves PictureBox2's image as it was. Any
            // other style replaces that image with the bitmap read from GetMilkBitmap and sets
            // _isMilkTeeth. The surfaces built below are identical in both cases; only the picture
            // and the flag differ.
            if (graphicsviewstyle == GraphicsViewStyle.Show32)
            {
                _isMilkTeeth = false;
            }
            else
            {
                // GDI+ may keep reading from the source stream after Image.FromStream returns. The
                // stream returned by GetMilkBitmap therefore has to stay open for as long as this
                // image is displayed or saved.
                _graphicsForm.PictureBox2.Image = Image.FromStream(GetMilkBitmap());
                _isMilkTeeth = true;
            }

            // Both selection collections are created only when they are still null. Surfaces
            // already selected or marked therefore survive a repeated Init2 call. The teeth
            // collection, by contrast, is always replaced a few lines below.
            if (_selectedSurfaceCollection2 == null)
            {
                _selectedSurfaceCollection2 = new SurfaceCollection2();
            }

            if (_selectedMarkedCollection == null)
            {
                _selectedMarkedCollection = new SurfaceCollection2();
            }

            // A new collection is made on every call. The sixteen hand-built teeth and the sixteen
            // mirrored teeth added below are therefore never stored next to entries left over from
            // an earlier call under the same tooth number.
            _teethCollection2 = new TeethCollection2();

            // GraphicsHelper receives the same SurfaceCollection2 instance that
            // _selectedSurfaceCollection2 holds, not a copy. A surface added or removed through
            // either reference is seen through the other.
            GraphicsHelper.MaskPictureBox = _graphicsForm.PictureBox2;
            GraphicsHelper.SelectedSurfaceCollection = _selectedSurfaceCollection2;
            // The two mask colours are opaque RGB values. MaskColor1 has the same red, green and
            // blue as InactiveTeethColor below; the two differ only in InactiveTeethColor's alpha
            // of 180.
            GraphicsHelper.MaskColor1 = Color.FromArgb(251, 244, 222);
            GraphicsHelper.MaskColor2 = Color.FromArgb(241, 241, 241);

            // These use the four-argument FromArgb, whose first value is alpha: 120, 180 and 35
            // out of 255. All three are partly transparent wherever they are painted, and the
            // permanent-teeth tint is the faintest.
            GraphicsHelper.MilkTeethColor = Color.FromArgb(120, 60, 100, 205);
            GraphicsHelper.InactiveTeethColor = Color.FromArgb(180, 251, 244, 222);
            GraphicsHelper.PermanentTeethColor = Color.FromArgb(35, 80, 155, 100);

            // Both mirror matrices are requested only after SetPictureWidthForMatrix has received
            // the image width above. The order of these calls within Init2 is kept as it stands.
            GraphicsHelper.GetMirrorMatrix();
            GraphicsHelper.GetMirrorMatrix2();

            #region "18"

            // Tooth 18 is the leftmost upper tooth and the model for the other upper teeth. Its
            // crown fills the box x 3–42, y 108–158 around a central occlusal rectangle x 14–28, y
            // 129–136. Its flat triangles fill x 11–34, y 82–96, and its three roots rise from y
            // 96 to about y 50. Teeth 17 to 11 repeat this vertical layout, each one box further
            // to the right.
            Tooth2 tooth18 = new Tooth2(OpusBitConverter.ToByte(18));

            // Crown Distal
            if ((_visibleAreas & RecordGraphicAreas.CROWNS) != 0)
            {
                // Crown surfaces are built only when the CROWNS bit is set in _visibleAreas. The
                // triangles and roots further down are added either way, so a chart without crowns
                // still has those shapes and the mirror loops still copy them. This distal piece
                // is the quadrilateral (14,129), (3,108), (3,146), (14,136). It joins the crown's
                // left edge to the left side of the occlusal rectangle.
                StartCrownSurface startcrown2 = new StartCrownSurface(OpusBitConverter.ToByte(18));
                startcrown2.SurfaceGraphicsPath.AddLine(14, 129, 3, 108);
                startcrown2.SurfaceGraphicsPath.AddLine(3, 108, 3, 146);
                startcrown2.SurfaceGraphicsPath.AddLine(3, 146, 14, 136);
                startcrown2.SurfaceGraphicsPath.CloseFigure();
                // SurfacePoint is an anchor kept apart from the outline; (4,124) lies just inside
                // the crown's left edge. The mirror loops move these points with their own matrix,
                // which is offset from the one used for outlines.
                startcrown2.SurfacePoint = new PointF(4, 124);
                startcrown2.SurfaceType = SurfaceTypes.SCDStart;

                // StartSurfacesCollection keeps surfaces in the order they are added. Every tooth
                // adds crowns first, then the four triangles, then roots. The mirror loops at the
                // end depend on roots coming last.
                tooth18.StartSurfacesCollection.Add(startcrown2);

                // _simpleMolars chooses between one mesial surface covering the crown's whole
                // lower band and two halves split at x = 21. Only teeth 16–18 and 46–48 consult
                // this flag; teeth 11–15 and 41–45 always get single surfaces.
                if (_simpleMolars)
                {
                    StartCrownSurface startcrownm18 = new StartCrownSurface(OpusBitConverter.ToByte(18));
                    // The simple mesial shape is a five-point outline. It runs from the occlusal
                    // rectangle's bottom-left corner (14,136) out to the bottom corners (3,158)
                    // and (41,158), then up the slant to (28,136).
                    startcrownm18.SurfaceGraphicsPath.AddLine(14, 136, 3, 151);
                    startcrownm18.SurfaceGraphicsPath.AddLine(3, 151, 3, 158);
                    startcrownm18.SurfaceGraphicsPath.AddLine(3, 158, 41, 158);
                    startcrownm18.SurfaceGraphicsPath.AddLine(41, 158, 41, 151);
                    startcrownm18.SurfaceGraphicsPath.AddLine(41, 151, 28, 136);
                    startcrownm18.SurfaceGraphicsPath.CloseFigure();
                    startcrownm18.SurfacePoint = new PointF(16, 136);
                    startcrownm18.SurfaceType = SurfaceTypes.SCMStart;

                    tooth18.StartSurfacesCollection.Add(startcrownm18);
                }
                else
                {
                    // In the split form, SCM1 covers the band from the left edge to x = 21 and
                    // SCM2 covers it from x = 21 to the right corner. Together they span roughly
                    // the same area as the single SCM shape. Their shared edge at x = 21 lines up
                    // with the occlusal split used when _splitOcclusal is set.
                    StartCrownSurface startcrownm18a = new StartCrownSurface(OpusBitConverter.ToByte(18));
                    startcrownm18a.SurfaceGraphicsPath.AddLine(14, 136, 3, 147);
                    startcrownm18a.SurfaceGraphicsPath.AddLine(3, 147, 3, 158);
                    startcrownm18a.SurfaceGraphicsPath.AddLine(3, 158, 21, 158);
                    startcrownm18a.SurfaceGraphicsPath.AddLine(21, 158, 21, 136);
                    startcrownm18a.SurfaceGraphicsPath.CloseFigure();
                    startcrownm18a.SurfacePoint = new PointF(8, 136);
                    startcrownm18a.SurfaceType = SurfaceTypes.SCM1Start;

                    tooth18.StartSurfacesCollection.Add(startcrownm18a);

                    // SCM2 takes over the simple shape's right-hand end, the corner (28,136) and
                    // the slant down from (41,151). Its right boundary therefore follows the
                    // lingual piece built next.
                    StartCrownSurface startcrownm18b = new StartCrownSurface(OpusBitConverter.ToByte(18));
                    startcrownm18b.SurfaceGraphicsPath.AddLine(21, 136, 21, 158);
                    startcrownm18b.SurfaceGraphicsPath.AddLine(21, 158, 41, 158);
                    startcrownm18b.SurfaceGraphicsPath.AddLine(41, 158, 41, 151);
                    startcrownm18b.SurfaceGraphicsPath.AddLine(41, 151, 28, 136);
                    startcrownm18b.SurfaceGraphicsPath.CloseFigure();
                    startcrownm18b.SurfacePoint = new PointF(19, 136);
                    startcrownm18b.SurfaceType = SurfaceTypes.SCM2Start;

                    tooth18.StartSurfacesCollection.Add(startcrownm18b);
                }

                // Crown Lingual
                StartCrownSurface startcrown3 = new StartCrownSurface(OpusBitConverter.ToByte(18));
                // The lingual piece repeats the distal piece on the right: from (28,136) out to
                // the right edge at x = 42 and back in to (29,130). The occlusal rectangle is left
                // between the two side pieces.
                startcrown3.SurfaceGraphicsPath.AddLine(28, 136, 42, 151);
                startcrown3.SurfaceGraphicsPath.AddLine(42, 151, 42, 110);
                startcrown3.SurfaceGraphicsPath.AddLine(42, 110, 29, 130);
                startcrown3.SurfaceGraphicsPath.CloseFigure();
                startcrown3.SurfacePoint = new PointF(26, 122);
                startcrown3.SurfaceType = SurfaceTypes.SCLStart;

                tooth18.StartSurfacesCollection.Add(startcrown3);

                // The top band follows the same choice as the bottom band. It is either one SCB
                // surface or SCB1 to the left of x = 21 and SCB2 to the right of it.
                if (_simpleMolars)
                {
                    StartCrownSurface startcrownb18 = new StartCrownSurface(OpusBitConverter.ToByte(18));
                    // The simple buccal outline starts at (29,129), the top-right corner of the
                    // occlusal rectangle. It runs along that rectangle's top edge to (14,129)
                    // before it climbs to the crown's top-left corner at (3,108).
                    startcrownb18.SurfaceGraphicsPath.AddLine(29, 129, 14, 129);
                    startcrownb18.SurfaceGraphicsPath.AddLine(14, 129, 3, 108);
                    startcrownb18.SurfaceGraphicsPath.AddLine(3, 108, 41, 108);
                    startcrownb18.SurfaceGraphicsPath.AddLine(3, 108, 41, 108);
                    startcrownb18.SurfaceGraphicsPath.CloseFigure();
                    startcrownb18.SurfaceType = SurfaceTypes.SCBStart;
                    startcrownb18.SurfacePoint = new PointF(15, 112);

                    tooth18.StartSurfacesCollection.Add(startcrownb18);
                }
                else
                {
                    // SCB2 is added before SCB1 here, the opposite of the mesial halves. The
                    // mirror loop copies surfaces in collection order, so tooth 28 gets the same
                    // sequence.
                    StartCrownSurface startcrownb18b = new StartCrownSurface(OpusBitConverter.ToByte(18));
                    startcrownb18b.SurfaceGraphicsPath.AddLine(29, 129, 21, 129);
                    startcrownb18b.SurfaceGraphicsPath.AddLine(21, 129, 21, 108);
                    startcrownb18b.SurfaceGraphicsPath.AddLine(21, 108, 42, 108);
                    startcrownb18b.SurfaceGraphicsPath.CloseFigure();
                    startcrownb18b.SurfacePoint = new PointF(20, 112);
                    startcrownb18b.SurfaceType = SurfaceTypes.SCB2Start;

                    tooth18.StartSurfacesCollection.Add(startcrownb18b);

                    StartCrownSurface startcrownb18a = new StartCrownSurface(OpusBitConverter.ToByte(18));
                    startcrownb18a.SurfaceGraphicsPath.AddLine(21, 129, 14, 129);
                    startcrownb18a.SurfaceGraphicsPath.AddLine(14, 129, 3, 108);
                    startcrownb18a.SurfaceGraphicsPath.AddLine(3, 108, 21, 108);
                    startcrownb18a.SurfaceGraphicsPath.CloseFigure();
                    startcrownb18a.SurfacePoint = new PointF(10, 114);
                    startcrownb18a.SurfaceType = SurfaceTypes.SCB1Start;

                    tooth18.StartSurfacesCollection.Add(startcrownb18a);
                }

                // _splitOcclusal divides the central rectangle x 14–28, y 129–136 at x = 21 into
                // SCO1 on the left and SCO2 on the right. Without the flag a single SCO rectangle
                // covers the whole of it. Both label points sit at y 124, above the rectangle's
                // top edge at y 129.
                if (_splitOcclusal)
                {
                    StartCrownSurface startcrowno18a = new StartCrownSurface(OpusBitConverter.ToByte(18));
                    startcrowno18a.SurfaceGraphicsPath.AddLine(14, 129, 14, 136);
                    startcrowno18a.SurfaceGraphicsPath.AddLine(14, 136, 21, 136);
                    startcrowno18a.SurfaceGraphicsPath.AddLine(21, 136, 21, 129);
                    startcrowno18a.SurfaceGraphicsPath.CloseFigure();
                    startcrowno18a.SurfacePoint = new PointF(14, 124);
                    startcrowno18a.SurfaceType = SurfaceTypes.SCO1Start;

                    StartCrownSurface startcrowno18b = new StartCrownSurface(OpusBitConverter.ToByte(18));
                    startcrowno18b.SurfaceGraphicsPath.AddLine(21, 129, 21, 136);
                    startcrowno18b.SurfaceGraphicsPath.AddLine(21, 136, 28, 136);
                    startcrowno18b.SurfaceGraphicsPath.AddLine(28, 136, 28, 129);
                    startcrowno18b.SurfaceGraphicsPath.CloseFigure();
                    startcrowno18b.SurfacePoint = new PointF(21, 124);
                    startcrowno18b.SurfaceType = SurfaceTypes.SCO2Start;

                    tooth18.StartSurfacesCollection.Add(startcrowno18a);
                    tooth18.StartSurfacesCollection.Add(startcrowno18b);
                }
                else
                {
                    StartCrownSurface startcrowno18 = new StartCrownSurface(OpusBitConverter.ToByte(18));
                    startcrowno18.SurfaceGraphicsPath.AddLine(14, 129, 14, 136);
                    startcrowno18.SurfaceGraphicsPath.AddLine(14, 136, 28, 136);
                    startcrowno18.SurfaceGraphicsPath.AddLine(28, 136, 28, 129);
                    startcrowno18.SurfaceGraphicsPath.CloseFigure();
                    startcrowno18.SurfacePoint = new PointF(14, 124);
                    startcrowno18.SurfaceType = SurfaceTypes.SCOStart;

                    tooth18.StartSurfacesCollection.Add(startcrowno18);
                }
            }

            // The four flat triangles share the apex (22,89), the centre of the rectangle x 11–34,
            // y 82–96. Each triangle takes one side of that rectangle: top at y 82, bottom at y
            // 96, left at x 11, right at x 34. AddPolygon adds a closed figure, so no CloseFigure
            // is needed. No SurfacePoint is assigned to these shapes.
            StartTriangleSurface startflattop4 = new StartTriangleSurface(OpusBitConverter.ToByte(18));
            startflattop4.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(11, 82), new System.Drawing.Point(34, 82), new System.Drawing.Point(22, 89) });
            startflattop4.SurfaceType = SurfaceTypes.FlatTop;

            tooth18.StartSurfacesCollection.Add(startflattop4);

            StartTriangleSurface startflatbottom4 = new StartTriangleSurface(OpusBitConverter.ToByte(18));
            startflatbottom4.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(22, 89), new System.Drawing.Point(11, 96), new System.Drawing.Point(34, 96) });
            startflatbottom4.SurfaceType = SurfaceTypes.FlatBottom;

            tooth18.StartSurfacesCollection.Add(startflatbottom4);


            StartTriangleSurface startflatleft4 = new StartTriangleSurface(OpusBitConverter.ToByte(18));
            startflatleft4.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(11, 96), new System.Drawing.Point(11, 82), new System.Drawing.Point(22, 89) });
            startflatleft4.SurfaceType = SurfaceTypes.FlatLeft;

            tooth18.StartSurfacesCollection.Add(startflatleft4);


            StartTriangleSurface startflatright4 = new StartTriangleSurface(OpusBitConverter.ToByte(18));
            startflatright4.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(34, 82), new System.Drawing.Point(34, 96), new System.Drawing.Point(22, 89) });
            startflatright4.SurfaceType = SurfaceTypes.FlatRight;

            tooth18.StartSurfacesCollection.Add(startflatright4);


            // Root Buccal
            StartRootSurface startroot1 = new StartRootSurface(OpusBitConverter.ToByte(18));
            // Each root outline climbs one side as a straight line from the crown base at y 96 to
            // y 82. AddCurve then runs a cardinal spline through the listed points up to the tip
            // near y 54 and back down. A straight line returns to y 96 on the other side, and
            // CloseFigure joins the two ends along the base.
            startroot1.SurfaceGraphicsPath.AddLine(19, 96, 19, 82);
            startroot1.SurfaceGraphicsPath.AddCurve(new Point[] { new Point(19, 82), new Point(18, 71), new Point(21, 61), new Point(23, 54), new Point(20, 54), new Point(16, 61), new Point(13, 71), new Point(14, 82) });
            startroot1.SurfaceGraphicsPath.AddLine(14, 82, 14, 96);
            startroot1.SurfaceGraphicsPath.CloseFigure();
            startroot1.SurfaceType = SurfaceTypes.RBStart;

            // ShortRootPath is a second, shorter outline of the same root; its spline tops out at
            // y 61 instead of y 54. Here the first line stops at y 92 while the curve starts at
            // (19,82). GraphicsPath links the two inside the same figure with a straight segment.
            startroot1.ShortRootPath.AddLine(19, 96, 19, 92);
            startroot1.ShortRootPath.AddCurve(new Point[] { new Point(19, 82), new Point(18, 71), new Point(21, 61), new Point(16, 61), new Point(13, 71), new Point(14, 82) });
            startroot1.ShortRootPath.AddLine(14, 82, 14, 96);
            startroot1.ShortRootPath.CloseFigure();


            tooth18.StartSurfacesCollection.Add(startroot1);

            // Root Mesial Buccal
            StartRootSurface startroot2 = new StartRootSurface(OpusBitConverter.ToByte(18));
            // The middle root is the simplest of the three. Its spline has only four points, going
            // from (25,82) up to y 50 and back to (20,82), which gives a plain arch.
            startroot2.SurfaceGraphicsPath.AddLine(25, 96, 25, 82);
            startroot2.SurfaceGraphicsPath.AddCurve(new Point[] { new Point(25, 82), new Point(25, 50), new Point(21, 50), new Point(20, 82) });
            startroot2.SurfaceGraphicsPath.AddLine(20, 82, 20, 96);
            startroot2.SurfaceGraphicsPath.CloseFigure();
            startroot2.SurfaceType = SurfaceTypes.RBMStart;

            startroot2.ShortRootPath.AddLine(25, 96, 25, 82);
            startroot2.ShortRootPath.AddCurve(new Point[] { new Point(25, 82), new Point(25, 61), new Point(21, 61), new Point(20, 82) });
            startroot2.ShortRootPath.AddLine(20, 82, 20, 96);
            startroot2.ShortRootPath.CloseFigure();


            tooth18.StartSurfacesCollection.Add(startroot2);

            // Root Mesial Palatinal
            StartRootSurface startroot3 = new StartRootSurface(OpusBitConverter.ToByte(18));
            // The third root of tooth 18 bows out to x 35 before it turns back toward its base,
            // which runs from x 31 to x 26.
            startroot3.SurfaceGraphicsPath.AddLine(31, 96, 31, 82);
            startroot3.SurfaceGraphicsPath.AddCurve(new Point[] { new Point(31, 82), new Point(35, 71), new Point(35, 61), new Point(30, 54), new Point(26, 54), new Point(29, 61), new Point(30, 71), new Point(26, 82) });
            startroot3.SurfaceGraphicsPath.AddLine(26, 82, 26, 96);
            startroot3.SurfaceGraphicsPath.CloseFigure();
            startroot3.SurfaceType = SurfaceTypes.RPMStart;

            // ShortRootPath is replaced with a new, empty GraphicsPath before this root's lines
            // are added. The first two roots instead append to the path the object already had.
            // This short outline therefore starts empty whatever the constructor supplied.
            startroot3.ShortRootPath = new GraphicsPath();
            startroot3.ShortRootPath.AddLine(31, 96, 31, 82);
            startroot3.ShortRootPath.AddCurve(new Point[] { new Point(31, 82), new Point(35, 71), new Point(35, 61), new Point(30, 61), new Point(30, 71), new Point(26, 82) });
            startroot3.ShortRootPath.AddLine(26, 82, 26, 96);
            startroot3.ShortRootPath.CloseFigure();

            tooth18.StartSurfacesCollection.Add(startroot3);

            #endregion "18"

            #region "17"

            // Tooth 17 repeats tooth 18's structure in the crown box x 45–89. Its occlusal
            // rectangle is x 58–75, y 127–138. Its mesial and buccal halves split at x = 67, and
            // its occlusal halves split at x 66–67.
            Tooth2 tooth17 = new Tooth2(OpusBitConverter.ToByte(17));

            if ((_visibleAreas & RecordGraphicAreas.CROWNS) != 0)
            {
                StartCrownSurface startcrown4 = new StartCrownSurface(OpusBitConverter.ToByte(17));
                // The distal piece of 17 is (58,127), (45,108), (45,148), (58,138). Its right edge
                // is the left side of the occlusal rectangle, x 58 from y 127 to 138.
                startcrown4.SurfaceGraphicsPath.AddLine(58, 127, 45, 108);
                startcrown4.SurfaceGraphicsPath.AddLine(45, 108, 45, 148);
                startcrown4.SurfaceGraphicsPath.AddLine(45, 148, 58, 138);
                startcrown4.SurfaceGraphicsPath.CloseFigure();
                startcrown4.SurfacePoint = new PointF(46, 124);
                startcrown4.SurfaceType = SurfaceTypes.SCDStart;

                tooth17.StartSurfacesCollection.Add(startcrown4);

                if (_simpleMolars)
                {
                    // The simple mesial band of 17 runs from (58,138) down the crown's left side
                    // to the bottom corners (45,158) and (89,158), then up the slant to (75,138).
                    StartCrownSurface startcrownm17 = new StartCrownSurface(OpusBitConverter.ToByte(17));
                    startcrownm17.SurfaceGraphicsPath.AddLine(58, 138, 45, 148);
                    startcrownm17.SurfaceGraphicsPath.AddLine(45, 148, 45, 158);
                    startcrownm17.SurfaceGraphicsPath.AddLine(45, 158, 89, 158);
                    startcrownm17.SurfaceGraphicsPath.AddLine(89, 158, 75, 138);
                    startcrownm17.SurfaceGraphicsPath.CloseFigure();
                    startcrownm17.SurfacePoint = new PointF(59, 136);
                    startcrownm17.SurfaceType = SurfaceTypes.SCMStart;

                    tooth17.StartSurfacesCollection.Add(startcrownm17);
                }
                else
                {
                    // SCM1 spans x 45–67 and SCM2 spans x 67–89 along the bottom edge y 158. Both
                    // meet the occlusal band at y 138, so no part of the lower band is left out.
                    StartCrownSurface startcrownm17a = new StartCrownSurface(OpusBitConverter.ToByte(17));
                    startcrownm17a.SurfaceGraphicsPath.AddLine(58, 138, 45, 148);
                    startcrownm17a.SurfaceGraphicsPath.AddLine(45, 148, 45, 158);
                    startcrownm17a.SurfaceGraphicsPath.AddLine(45, 158, 67, 158);
                    startcrownm17a.SurfaceGraphicsPath.AddLine(67, 158, 67, 138);
                    startcrownm17a.SurfaceGraphicsPath.CloseFigure();
                    startcrownm17a.SurfacePoint = new PointF(52, 136);
                    startcrownm17a.SurfaceType = SurfaceTypes.SCM1Start;

                    tooth17.StartSurfacesCollection.Add(startcrownm17a);

                    StartCrownSurface startcrownm17b = new StartCrownSurface(OpusBitConverter.ToByte(17));
                    startcrownm17b.SurfaceGraphicsPath.AddLine(67, 138, 67, 158);
                    startcrownm17b.SurfaceGraphicsPath.AddLine(67, 158, 89, 158);
                    startcrownm17b.SurfaceGraphicsPath.AddLine(89, 158, 75, 138);
                    startcrownm17b.SurfaceGraphicsPath.CloseFigure();
                    startcrownm17b.SurfacePoint = new PointF(66, 136);
                    startcrownm17b.SurfaceType = SurfaceTypes.SCM2Start;

                    tooth17.StartSurfacesCollection.Add(startcrownm17b);
                }

                // The lingual piece of 17 is (75,138), (89,158), (89,114), (75,127). It is the
                // right-hand strip between the occlusal rectangle and the crown's right edge at x
                // 89.
                StartCrownSurface startcrown7 = new StartCrownSurface(OpusBitConverter.ToByte(17));
                startcrown7.SurfaceGraphicsPath.AddLine(75, 138, 89, 158);
                startcrown7.SurfaceGraphicsPath.AddLine(89, 158, 89, 114);
                startcrown7.SurfaceGraphicsPath.AddLine(89, 114, 75, 127);
                startcrown7.SurfaceGraphicsPath.CloseFigure();
                startcrown7.SurfacePoint = new PointF(73, 124);
                startcrown7.SurfaceType = SurfaceTypes.SCLStart;

                tooth17.StartSurfacesCollection.Add(startcrown7);

                if (_simpleMolars)
                {
                    // The simple buccal shape of 17 closes from (58,127) back to its start at
                    // (75,127). Its lower edge therefore runs along the top of the occlusal
                    // rectangle.
                    StartCrownSurface startcrownb17 = new StartCrownSurface(OpusBitConverter.ToByte(17));
                    startcrownb17.SurfaceGraphicsPath.AddLine(75, 127, 89, 114);
                    startcrownb17.SurfaceGraphicsPath.AddLine(89, 114, 89, 108);
                    startcrownb17.SurfaceGraphicsPath.AddLine(89, 108, 45, 108);
                    startcrownb17.SurfaceGraphicsPath.AddLine(45, 108, 58, 127);
                    startcrownb17.SurfaceGraphicsPath.CloseFigure();
                    startcrownb17.SurfacePoint = new PointF(61, 111);
                    startcrownb17.SurfaceType = SurfaceTypes.SCBStart;

                    tooth17.StartSurfacesCollection.Add(startcrownb17);
                }
                else
                {
                    // SCB2 covers x 67–89 and SCB1 covers x 45–67 above y 127. The right half also
                    // carries the slanted corner from (75,127) to (89,114) that the lingual piece
                    // meets.
                    StartCrownSurface startcrownb17b = new StartCrownSurface(OpusBitConverter.ToByte(17));
                    startcrownb17b.SurfaceGraphicsPath.AddLine(75, 127, 89, 114);
                    startcrownb17b.SurfaceGraphicsPath.AddLine(89, 114, 89, 108);
                    startcrownb17b.SurfaceGraphicsPath.AddLine(89, 108, 67, 108);
                    startcrownb17b.SurfaceGraphicsPath.AddLine(67, 108, 67, 127);
                    startcrownb17b.SurfaceGraphicsPath.CloseFigure();
                    startcrownb17b.SurfacePoint = new PointF(67, 111);
                    startcrownb17b.SurfaceType = SurfaceTypes.SCB2Start;

                    tooth17.StartSurfacesCollection.Add(startcrownb17b);

                    StartCrownSurface startcrownb17a = new StartCrownSurface(OpusBitConverter.ToByte(17));
                    startcrownb17a.SurfaceGraphicsPath.AddLine(67, 127, 67, 108);
                    startcrownb17a.SurfaceGraphicsPath.AddLine(67, 108, 45, 108);
                    startcrownb17a.SurfaceGraphicsPath.AddLine(45, 108, 58, 127);
                    startcrownb17a.SurfaceGraphicsPath.CloseFigure();
                    startcrownb17a.SurfacePoint = new PointF(54, 111);
                    startcrownb17a.SurfaceType = SurfaceTypes.SCB1Start;

                    tooth17.StartSurfacesCollection.Add(startcrownb17a);
                }

                // The split occlusal halves of 17 are SCO1 at x 58–66 and SCO2 at x 67–75, both
                // spanning y 127–138. Their label points sit at x 58 and 66 on y 124.
                if (_splitOcclusal)
                {
                    StartCrownSurface startcrowno17a = new StartCrownSurface(OpusBitConverter.ToByte(17));
                    startcrowno17a.SurfaceGraphicsPath.AddLine(58, 127, 58, 138);
                    startcrowno17a.SurfaceGraphicsPath.AddLine(58, 138, 66, 138);
                    startcrowno17a.SurfaceGraphicsPath.AddLine(66, 138, 66, 127);
                    startcrowno17a.SurfaceGraphicsPath.CloseFigure();
                    startcrowno17a.SurfacePoint = new PointF(58, 124);
                    startcrowno17a.SurfaceType = SurfaceTypes.SCO1Start;

                    StartCrownSurface startcrowno17b = new StartCrownSurface(OpusBitConverter.ToByte(17));
                    startcrowno17b.SurfaceGraphicsPath.AddLine(67, 127, 67, 138);
                    startcrowno17b.SurfaceGraphicsPath.AddLine(67, 138, 75, 138);
                    startcrowno17b.SurfaceGraphicsPath.AddLine(75, 138, 75, 127);
                    startcrowno17b.SurfaceGraphicsPath.CloseFigure();
                    startcrowno17b.SurfacePoint = new PointF(66, 124);
                    startcrowno17b.SurfaceType = SurfaceTypes.SCO2Start;

                    tooth17.StartSurfacesCollection.Add(startcrowno17a);
                    tooth17.StartSurfacesCollection.Add(startcrowno17b);
                }
                else
                {
                    // The unsplit occlusal rectangle of 17 is x 58–75, y 127–138. Its label point
                    // (60,124) lies just above the top edge.
                    StartCrownSurface startcrowno17 = new StartCrownSurface(OpusBitConverter.ToByte(17));
                    startcrowno17.SurfaceGraphicsPath.AddLine(58, 127, 58, 138);
                    startcrowno17.SurfaceGraphicsPath.AddLine(58, 138, 75, 138);
                    startcrowno17.SurfaceGraphicsPath.AddLine(75, 138, 75, 127);
                    startcrowno17.SurfaceGraphicsPath.CloseFigure();
                    startcrowno17.SurfacePoint = new PointF(60, 124);
                    startcrowno17.SurfaceType = SurfaceTypes.SCOStart;

                    tooth17.StartSurfacesCollection.Add(startcrowno17);
                }
            }

            // The constant 17 is passed directly instead of through OpusBitConverter.ToByte. C#
            // converts a constant int that fits into a byte implicitly, so the constructor
            // receives the byte 17.
            StartTriangleSurface startflattop5 = new StartTriangleSurface(17);
            // The triangle rectangle of 17 is x 54–85, y 82–96, with its apex at (69,89). The
            // point order differs from tooth 18, but each polygon still closes into the same
            // triangle.
            startflattop5.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(85, 82), new System.Drawing.Point(54, 82), new System.Drawing.Point(69, 89) });
            startflattop5.SurfaceType = SurfaceTypes.FlatTop;

            tooth17.StartSurfacesCollection.Add(startflattop5);

            StartTriangleSurface startflatbottom5 = new StartTriangleSurface(OpusBitConverter.ToByte(17));
            startflatbottom5.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(69, 89), new System.Drawing.Point(54, 96), new System.Drawing.Point(85, 96) });
            startflatbottom5.SurfaceType = SurfaceTypes.FlatBottom;

            tooth17.StartSurfacesCollection.Add(startflatbottom5);


            StartTriangleSurface startflatleft5 = new StartTriangleSurface(OpusBitConverter.ToByte(17));
            startflatleft5.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(54, 82), new System.Drawing.Point(54, 96), new System.Drawing.Point(69, 89) });
            startflatleft5.SurfaceType = SurfaceTypes.FlatLeft;

            tooth17.StartSurfacesCollection.Add(startflatleft5);


            StartTriangleSurface startflatright5 = new StartTriangleSurface(OpusBitConverter.ToByte(17));
            startflatright5.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(69, 89), new System.Drawing.Point(85, 96), new System.Drawing.Point(85, 82) });
            startflatright5.SurfaceType = SurfaceTypes.FlatRight;

            tooth17.StartSurfacesCollection.Add(startflatright5);

            // Root Buccal
            StartRootSurface startroot4 = new StartRootSurface(OpusBitConverter.ToByte(17));
            // The buccal root of 17 has straight sides from y 96 up to y 71, higher than tooth
            // 18's y 82, before its spline peaks near y 45. SurfaceType is assigned only after
            // both outlines are built, which makes no difference to the stored result.
            startroot4.SurfaceGraphicsPath.AddLine(63, 96, 63, 71);
            startroot4.SurfaceGraphicsPath.AddCurve(new Point[] { new Point(63, 71), new Point(68, 47), new Point(67, 45), new Point(66, 46), new Point(58, 71) });
            startroot4.SurfaceGraphicsPath.AddLine(58, 71, 58, 96);
            startroot4.SurfaceGraphicsPath.CloseFigure();

            // The short outline of this root has a four-point spline that rises only to y 61
            // between x 58 and 63.
            startroot4.ShortRootPath.AddLine(63, 96, 63, 71);
            startroot4.ShortRootPath.AddCurve(new Point[] { new Point(63, 71), new Point(64, 61), new Point(60, 61), new Point(58, 71) });
            startroot4.ShortRootPath.AddLine(58, 71, 58, 96);
            startroot4.ShortRootPath.CloseFigure();

            startroot4.SurfaceType = SurfaceTypes.RBStart;
            tooth17.StartSurfacesCollection.Add(startroot4);

            StartRootSurface startroot5 = new StartRootSurface(OpusBitConverter.ToByte(17));
            // The middle root of 17 curves left to a tip near (60,48). Its short outline instead
            // starts its curve at y 82 and bulges right to x 74 before closing at x 67.
            startroot5.SurfaceGraphicsPath.AddLine(72, 96, 72, 71);
            startroot5.SurfaceGraphicsPath.AddCurve(new Point[] { new Point(72, 71), new Point(68, 54), new Point(61, 48), new Point(60, 48), new Point(60, 49), new Point(66, 58), new Point(67, 71) });
            startroot5.SurfaceGraphicsPath.AddLine(67, 71, 67, 96);
            startroot5.SurfaceGraphicsPath.CloseFigure();
            startroot5.SurfaceType = SurfaceTypes.RBMStart;

            startroot5.ShortRootPath.AddLine(72, 96, 72, 82);
            startroot5.ShortRootPath.AddCurve(new Point[] { new Point(72, 82), new Point(74, 71), new Point(71, 61), new Point(67, 61), new Point(70, 71), new Point(67, 82) });
            startroot5.ShortRootPath.AddLine(67, 82, 67, 96);
            startroot5.ShortRootPath.CloseFigure();

            tooth17.StartSurfacesCollection.Add(startroot5);

            StartRootSurface startroot6 = new StartRootSurface(OpusBitConverter.ToByte(17));
            // The third root of 17 is x 76–81 at the base, with its tip near (77,46). As with
            // tooth 18's third root, its ShortRootPath is first replaced by a new path.
            startroot6.SurfaceGraphicsPath.AddLine(81, 96, 81, 82);
            startroot6.SurfaceGraphicsPath.AddCurve(new Point[] { new Point(81, 82), new Point(83, 60), new Point(82, 53), new Point(79, 47), new Point(77, 46), new Point(77, 49), new Point(78, 53), new Point(78, 60), new Point(76, 82) });
            startroot6.SurfaceGraphicsPath.AddLine(76, 82, 76, 96);
            startroot6.SurfaceGraphicsPath.CloseFigure();
            startroot6.SurfaceType = SurfaceTypes.RPMStart;

            startroot6.ShortRootPath = new GraphicsPath();
            startroot6.ShortRootPath.AddLine(81, 96, 81, 82);
            startroot6.ShortRootPath.AddCurve(new Point[] { new Point(81, 82), new Point(83, 71), new Point(83, 61), new Point(79, 61), new Point(79, 71), new Point(76, 82) });
            startroot6.ShortRootPath.AddLine(76, 82, 76, 96);
            startroot6.ShortRootPath.CloseFigure();


            tooth17.StartSurfacesCollection.Add(startroot6);



            #endregion "17"

            #region "16"

            // Tooth 16 uses the crown box x 94–141 around an occlusal rectangle x 106–126, y
            // 126–137. The mesial and buccal halves split at x = 115 and the occlusal halves split
            // at x = 116.
            Tooth2 tooth16 = new Tooth2(OpusBitConverter.ToByte(16));

            if ((_visibleAreas & RecordGraphicAreas.CROWNS) != 0)
            {
                StartCrownSurface startcrown8 = new StartCrownSurface(OpusBitConverter.ToByte(16));
                // The distal piece of 16 is traced from the occlusal corner (106,126) down, out to
                // (94,145) and up to (94,116). CloseFigure returns to the start, giving the same
                // kind of quadrilateral as on 18 and 17.
                startcrown8.SurfaceGraphicsPath.AddLine(106, 126, 106, 137);
                startcrown8.SurfaceGraphicsPath.AddLine(106, 137, 94, 145);
                startcrown8.SurfaceGraphicsPath.AddLine(94, 145, 94, 116);
                startcrown8.SurfaceGraphicsPath.CloseFigure();
                startcrown8.SurfacePoint = new PointF(93, 124);
                startcrown8.SurfaceType = SurfaceTypes.SCDStart;

                tooth16.StartSurfacesCollection.Add(startcrown8);

                if (_simpleMolars)
                {
                    // The simple mesial outline of 16 has six corners. It goes from (106,137) out
                    // to the bottom corners (94,158) and (141,158) and back up the slant from
                    // (141,151) to (126,137).
                    StartCrownSurface startcrownm16 = new StartCrownSurface(OpusBitConverter.ToByte(16));
                    startcrownm16.SurfaceGraphicsPath.AddLine(106, 137, 94, 145);
                    startcrownm16.SurfaceGraphicsPath.AddLine(94, 145, 94, 158);
                    startcrownm16.SurfaceGraphicsPath.AddLine(94, 158, 141, 158);
                    startcrownm16.SurfaceGraphicsPath.AddLine(141, 158, 141, 151);
                    startcrownm16.SurfaceGraphicsPath.AddLine(141, 151, 126, 137);
                    startcrownm16.SurfaceGraphicsPath.CloseFigure();
                    startcrownm16.SurfacePoint = new PointF(108, 136);
                    startcrownm16.SurfaceType = SurfaceTypes.SCMStart;

                    tooth16.StartSurfacesCollection.Add(startcrownm16);
                }
                else
                {
                    // The mesial halves of 16 meet at x = 115: SCM1 covers x 94–115 and SCM2
                    // covers x 115–141 along y 158.
                    StartCrownSurface startcrownm16a = new StartCrownSurface(OpusBitConverter.ToByte(16));
                    startcrownm16a.SurfaceGraphicsPath.AddLine(106, 137, 94, 145);
                    startcrownm16a.SurfaceGraphicsPath.AddLine(94, 145, 94, 158);
                    startcrownm16a.SurfaceGraphicsPath.AddLine(94, 158, 115, 158);
                    startcrownm16a.SurfaceGraphicsPath.AddLine(115, 158, 115, 137);
                    startcrownm16a.SurfaceGraphicsPath.CloseFigure();
                    startcrownm16a.SurfacePoint = new PointF(99, 136);
                    startcrownm16a.SurfaceType = SurfaceTypes.SCM1Start;

                    tooth16.StartSurfacesCollection.Add(startcrownm16a);

                    StartCrownSurface startcrownm16b = new StartCrownSurface(OpusBitConverter.ToByte(16));
                    startcrownm16b.SurfaceGraphicsPath.AddLine(115, 137, 115, 158);
                    startcrownm16b.SurfaceGraphicsPath.AddLine(115, 158, 141, 158);
                    startcrownm16b.SurfaceGraphicsPath.AddLine(141, 158, 141, 151);
                    startcrownm16b.SurfaceGraphicsPath.AddLine(141, 151, 126, 137);
                    startcrownm16b.SurfaceGraphicsPath.CloseFigure();
                    startcrownm16b.SurfacePoint = new PointF(115, 136);
                    startcrownm16b.SurfaceType = SurfaceTypes.SCM2Start;

                    tooth16.StartSurfacesCollection.Add(startcrownm16b);
                }

                // The lingual piece of 16 is (126,137), (141,151), (141,110), (126,126), the strip
                // right of the occlusal rectangle.
                StartCrownSurface startcrown11 = new StartCrownSurface(OpusBitConverter.ToByte(16));
                startcrown11.SurfaceGraphicsPath.AddLine(126, 137, 141, 151);
                startcrown11.SurfaceGraphicsPath.AddLine(141, 151, 141, 110);
                startcrown11.SurfaceGraphicsPath.AddLine(141, 110, 126, 126);
                startcrown11.SurfaceGraphicsPath.CloseFigure();
                startcrown11.SurfacePoint = new PointF(124, 124);
                startcrown11.SurfaceType = SurfaceTypes.SCLStart;

                tooth16.StartSurfacesCollection.Add(startcrown11);

                if (_simpleMolars)
                {
                    // The simple buccal outline of 16 has six corners, including (94,116), where
                    // it meets the top of the distal piece. Its lower edge follows the slant from
                    // (126,126) to (141,110).
                    StartCrownSurface startcrownb16 = new StartCrownSurface(OpusBitConverter.ToByte(16));
                    startcrownb16.SurfaceGraphicsPath.AddLine(126, 126, 141, 110);
                    startcrownb16.SurfaceGraphicsPath.AddLine(141, 110, 141, 108);
                    startcrownb16.SurfaceGraphicsPath.AddLine(141, 108, 94, 108);
                    startcrownb16.SurfaceGraphicsPath.AddLine(94, 108, 94, 116);
                    startcrownb16.SurfaceGraphicsPath.AddLine(94, 116, 106, 126);
                    startcrownb16.SurfaceGraphicsPath.CloseFigure();
                    startcrownb16.SurfacePoint = new PointF(110, 111);
                    startcrownb16.SurfaceType = SurfaceTypes.SCBStart;

                    tooth16.StartSurfacesCollection.Add(startcrownb16);
                }
                else
                {
                    // The buccal halves of 16 split at x = 115, and SCB2 is again added before
                    // SCB1, matching teeth 17 and 18.
                    StartCrownSurface startcrownb16b = new StartCrownSurface(OpusBitConverter.ToByte(16));
                    startcrownb16b.SurfaceGraphicsPath.AddLine(126, 126, 141, 110);
                    startcrownb16b.SurfaceGraphicsPath.AddLine(141, 110, 141, 108);
                    startcrownb16b.SurfaceGraphicsPath.AddLine(141, 108, 115, 108);
                    startcrownb16b.SurfaceGraphicsPath.AddLine(115, 108, 115, 126);
                    startcrownb16b.SurfaceGraphicsPath.CloseFigure();
                    startcrownb16b.SurfacePoint = new PointF(118, 111);
                    startcrownb16b.SurfaceType = SurfaceTypes.SCB2Start;

                    tooth16.StartSurfacesCollection.Add(startcrownb16b);

                    StartCrownSurface startcrownb16a = new StartCrownSurface(OpusBitConverter.ToByte(16));
                    startcrownb16a.SurfaceGraphicsPath.AddLine(115, 126, 115, 108);
                    startcrownb16a.SurfaceGraphicsPath.AddLine(115, 108, 94, 108);
                    startcrownb16a.SurfaceGraphicsPath.AddLine(94, 108, 94, 116);
                    startcrownb16a.SurfaceGraphicsPath.AddLine(94, 116, 106, 126);
                    startcrownb16a.SurfaceGraphicsPath.CloseFigure();
                    startcrownb16a.SurfacePoint = new PointF(100, 111);
                    startcrownb16a.SurfaceType = SurfaceTypes.SCB1Start;

                    tooth16.StartSurfacesCollection.Add(startcrownb16a);
                }

                if (_splitOcclusal)
                {
                    // The occlusal halves of 16 are SCO1 at x 106–116 and SCO2 at x 116–126, y
                    // 126–137. They share the edge at x 116 exactly.
                    StartCrownSurface startcrowno16a = new StartCrownSurface(OpusBitConverter.ToByte(16));
                    startcrowno16a.SurfaceGraphicsPath.AddLine(106, 126, 106, 137);
                    startcrowno16a.SurfaceGraphicsPath.AddLine(106, 137, 116, 137);
                    startcrowno16a.SurfaceGraphicsPath.AddLine(116, 137, 116, 126);
                    startcrowno16a.SurfaceGraphicsPath.CloseFigure();
                    startcrowno16a.SurfacePoint = new PointF(106, 123);
                    startcrowno16a.SurfaceType = SurfaceTypes.SCO1Start;

                    StartCrownSurface startcrowno16b = new StartCrownSurface(OpusBitConverter.ToByte(16));
                    startcrowno16b.SurfaceGraphicsPath.AddLine(116, 126, 116, 137);
                    startcrowno16b.SurfaceGraphicsPath.AddLine(116, 137, 126, 137);
                    startcrowno16b.SurfaceGraphicsPath.AddLine(126, 137, 126, 126);
                    startcrowno16b.SurfaceGraphicsPath.CloseFigure();
                    startcrowno16b.SurfacePoint = new PointF(116, 123);
                    startcrowno16b.SurfaceType = SurfaceTypes.SCO2Start;

                    tooth16.StartSurfacesCollection.Add(startcrowno16a);
                    tooth16.StartSurfacesCollection.Add(startcrowno16b);
                }
                else
                {
                    StartCrownSurface startcrowno16 = new StartCrownSurface(OpusBitConverter.ToByte(16));
                    startcrowno16.SurfaceGraphicsPath.AddLine(106, 126, 106, 137);
                    startcrowno16.SurfaceGraphicsPath.AddLine(106, 137, 126, 137);
                    startcrowno16.SurfaceGraphicsPath.AddLine(126, 137, 126, 126);
                    startcrowno16.SurfaceGraphicsPath.CloseFigure();
                    startcrowno16.SurfacePoint = new PointF(110, 123);
                    startcrowno16.SurfaceType = SurfaceTypes.SCOStart;

                    tooth16.StartSurfacesCollection.Add(startcrowno16);
                }
            }

            // The triangle rectangle of 16 is x 100–128, y 82–96, with its apex at (114,89).
            StartTriangleSurface startflattop6 = new StartTriangleSurface(OpusBitConverter.ToByte(16));
            startflattop6.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(100, 82), new System.Drawing.Point(128, 82), new System.Drawing.Point(114, 89) });
            startflattop6.SurfaceType = SurfaceTypes.FlatTop;

            tooth16.StartSurfacesCollection.Add(startflattop6);

            StartTriangleSurface startflatbottom6 = new StartTriangleSurface(OpusBitConverter.ToByte(16));
            startflatbottom6.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(100, 96), new System.Drawing.Point(128, 96), new System.Drawing.Point(114, 89) });
            startflatbottom6.SurfaceType = SurfaceTypes.FlatBottom;

            tooth16.StartSurfacesCollection.Add(startflatbottom6);


            StartTriangleSurface startflatleft6 = new StartTriangleSurface(OpusBitConverter.ToByte(16));
            startflatleft6.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(100, 82), new System.Drawing.Point(100, 96), new System.Drawing.Point(114, 89) });
            startflatleft6.SurfaceType = SurfaceTypes.FlatLeft;

            tooth16.StartSurfacesCollection.Add(startflatleft6);


            StartTriangleSurface startflatright6 = new StartTriangleSurface(OpusBitConverter.ToByte(16));
            startflatright6.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(114, 89), new System.Drawing.Point(128, 82), new System.Drawing.Point(128, 96) });
            startflatright6.SurfaceType = SurfaceTypes.FlatRight;

            tooth16.StartSurfacesCollection.Add(startflatright6);


            // Root Buccal
            StartRootSurface startroot7 = new StartRootSurface(OpusBitConverter.ToByte(16));
            // The roots of 16 are the tallest of the upper molars, reaching y 30–36. Their short
            // outlines still stop at y 61 like those of the other upper teeth.
            startroot7.SurfaceGraphicsPath.AddLine(108, 96, 108, 82);
            startroot7.SurfaceGraphicsPath.AddCurve(new Point[] { new Point(108, 82), new Point(106, 67), new Point(104, 53), new Point(105, 36), new Point(104, 34), new Point(101, 36), new Point(99, 53), new Point(101, 67), new Point(103, 82) });
            startroot7.SurfaceGraphicsPath.AddLine(103, 82, 103, 96);
            startroot7.SurfaceGraphicsPath.CloseFigure();
            startroot7.SurfaceType = SurfaceTypes.RBStart;

            startroot7.ShortRootPath.AddLine(108, 96, 108, 82);
            startroot7.ShortRootPath.AddCurve(new Point[] { new Point(108, 82), new Point(104, 61), new Point(100, 61), new Point(103, 82) });
            startroot7.ShortRootPath.AddLine(103, 82, 103, 96);
            startroot7.ShortRootPath.CloseFigure();


            tooth16.StartSurfacesCollection.Add(startroot7);

            // Root Mesial Buccal
            StartRootSurface startroot8 = new StartRootSurface(OpusBitConverter.ToByte(16));
            // The mesial buccal root of 16 runs from x 112–117 at the base to a tip near (112,30).
            startroot8.SurfaceGraphicsPath.AddLine(117, 96, 117, 82);
            startroot8.SurfaceGraphicsPath.AddCurve(new Point[] { new Point(117, 82), new Point(114, 64), new Point(114, 33), new Point(112, 30), new Point(110, 33), new Point(109, 62), new Point(112, 82) });
            startroot8.SurfaceGraphicsPath.AddLine(112, 82, 112, 96);
            startroot8.SurfaceGraphicsPath.CloseFigure();
            startroot8.SurfaceType = SurfaceTypes.RBMStart;

            startroot8.ShortRootPath.AddLine(117, 96, 117, 82);
            startroot8.ShortRootPath.AddCurve(new Point[] { new Point(117, 82), new Point(114, 61), new Point(110, 61), new Point(112, 82) });
            startroot8.ShortRootPath.AddLine(112, 82, 112, 96);
            startroot8.ShortRootPath.CloseFigure();


            tooth16.StartSurfacesCollection.Add(startroot8);

            // Root Mesial Palatinal
            StartRootSurface startroot9 = new StartRootSurface(OpusBitConverter.ToByte(16));
            // The mesial palatinal root of 16 runs from x 121–126 at the base and curves left to a
            // tip near (118,34).
            startroot9.SurfaceGraphicsPath.AddLine(126, 96, 126, 82);
            startroot9.SurfaceGraphicsPath.AddCurve(new Point[] { new Point(126, 82), new Point(126, 63), new Point(124, 50), new Point(120, 36), new Point(118, 34), new Point(116, 36), new Point(119, 50), new Point(121, 63), new Point(121, 82) });
            startroot9.SurfaceGraphicsPath.AddLine(121, 82, 121, 96);
            startroot9.SurfaceGraphicsPath.CloseFigure();
            startroot9.SurfaceType = SurfaceTypes.RPMStart;

            startroot9.ShortRootPath.AddLine(126, 96, 126, 82);
            startroot9.ShortRootPath.AddCurve(new Point[] { new Point(126, 82), new Point(126, 61), new Point(122, 61), new Point(121, 82) });
            startroot9.ShortRootPath.AddLine(121, 82, 121, 96);
            startroot9.ShortRootPath.CloseFigure();

            tooth16.StartSurfacesCollection.Add(startroot9);


            #endregion "16"

            #region "48"

            // Tooth 48 starts the lower jaw, and its layout is the reverse of the upper teeth:
            // crowns on top, triangles below them, roots hanging down. Every lower y value has
            // _extraHeight added, so the whole lower half moves down together. With _extraHeight =
            // 20, the crown box y 166–218 becomes 186–238 and the triangles y 231–245 become
            // 251–265.
            Tooth2 tooth48 = new Tooth2(OpusBitConverter.ToByte(48));

            if ((_visibleAreas & RecordGraphicAreas.CROWNS) != 0)
            {
                StartCrownSurface startcrown14 = new StartCrownSurface(OpusBitConverter.ToByte(48));
                // IsUp = false marks 48 as a lower tooth. The mirror loop later copies IsUp from
                // 48 to 38.
                tooth48.IsUp = false;
                // The distal piece of 48 is (13,185), (13,192), (2,199), (2,176), each y plus
                // _extraHeight. The occlusal rectangle it borders is x 13–31, y 185–192.
                startcrown14.SurfaceGraphicsPath.AddLine(13, 185 + _extraHeight, 13, 192 + _extraHeight);
                startcrown14.SurfaceGraphicsPath.AddLine(13, 192 + _extraHeight, 2, 199 + _extraHeight);
                startcrown14.SurfaceGraphicsPath.AddLine(2, 199 + _extraHeight, 2, 176 + _extraHeight);
                startcrown14.SurfaceGraphicsPath.CloseFigure();
                startcrown14.SurfacePoint = new PointF(2, 180 + _extraHeight);
                startcrown14.SurfaceType = SurfaceTypes.SCDStart;

                tooth48.StartSurfacesCollection.Add(startcrown14);

                // On lower molars the bottom band is buccal (SCB) and the top band is palatal
                // (SCP). On upper molars the bottom band is mesial and the top band is buccal.
                // _simpleMolars again chooses one shape per band or two halves, split here at x =
                // 22 for buccal and x = 21 for palatal.
                if (_simpleMolars)
                {
                    StartCrownSurface startcrownb48 = new StartCrownSurface(OpusBitConverter.ToByte(48));
                    startcrownb48.SurfaceGraphicsPath.AddLine(13, 192 + _extraHeight, 2, 199 + _extraHeight);
                    startcrownb48.SurfaceGraphicsPath.AddLine(2, 199 + _extraHeight, 2, 218 + _extraHeight);
                    startcrownb48.SurfaceGraphicsPath.AddLine(2, 218 + _extraHeight, 44, 218 + _extraHeight);
                    startcrownb48.SurfaceGraphicsPath.AddLine(44, 218 + _extraHeight, 44, 203 + _extraHeight);
                    startcrownb48.SurfaceGraphicsPath.AddLine(44, 203 + _extraHeight, 31, 192 + _extraHeight);
                    startcrownb48.SurfaceGraphicsPath.CloseFigure();
                    startcrownb48.SurfacePoint = new PointF(16, 194 + _extraHeight);
                    startcrownb48.SurfaceType = SurfaceTypes.SCBStart;

                    tooth48.StartSurfacesCollection.Add(startcrownb48);
                }
                else
                {
                    // SCB1 spans x 2–22 and SCB2 spans x 22–44 below y 192. SCB2 also takes the
                    // slanted corner from (44,203) to (31,192).
                    StartCrownSurface startcrownb48a = new StartCrownSurface(OpusBitConverter.ToByte(48));
                    startcrownb48a.SurfaceGraphicsPath.AddLine(13, 192 + _extraHeight, 2, 199 + _extraHeight);
                    startcrownb48a.SurfaceGraphicsPath.AddLine(2, 199 + _extraHeight, 2, 218 + _extraHeight);
                    startcrownb48a.SurfaceGraphicsPath.AddLine(2, 218 + _extraHeight, 22, 218 + _extraHeight);
                    startcrownb48a.SurfaceGraphicsPath.AddLine(22, 218 + _extraHeight, 22, 192 + _extraHeight);
                    startcrownb48a.SurfaceGraphicsPath.CloseFigure();
                    startcrownb48a.SurfacePoint = new PointF(8, 194 + _extraHeight);
                    startcrownb48a.SurfaceType = SurfaceTypes.SCB1Start;

                    tooth48.StartSurfacesCollection.Add(startcrownb48a);

                    StartCrownSurface startcrownb48b = new StartCrownSurface(OpusBitConverter.ToByte(48));
                    startcrownb48b.SurfaceGraphicsPath.AddLine(22, 192 + _extraHeight, 22, 218 + _extraHeight);
                    startcrownb48b.SurfaceGraphicsPath.AddLine(22, 218 + _extraHeight, 44, 218 + _extraHeight);
                    startcrownb48b.SurfaceGraphicsPath.AddLine(44, 218 + _extraHeight, 44, 203 + _extraHeight);
                    startcrownb48b.SurfaceGraphicsPath.AddLine(44, 203 + _extraHeight, 31, 192 + _extraHeight);
                    startcrownb48b.SurfaceGraphicsPath.CloseFigure();
                    startcrownb48b.SurfacePoint = new PointF(24, 194 + _extraHeight);
                    startcrownb48b.SurfaceType = SurfaceTypes.SCB2Start;

                    tooth48.StartSurfacesCollection.Add(startcrownb48b);
                }

                // The lingual piece of 48 fills the right strip between the occlusal edge x 31 and
                // the crown edge x 44, from y 176 to y 203.
                StartCrownSurface startcrown16 = new StartCrownSurface(OpusBitConverter.ToByte(48));
                startcrown16.SurfaceGraphicsPath.AddLine(31, 192 + _extraHeight, 44, 203 + _extraHeight);
                startcrown16.SurfaceGraphicsPath.AddLine(44, 203 + _extraHeight, 44, 176 + _extraHeight);
                startcrown16.SurfaceGraphicsPath.AddLine(44, 176 + _extraHeight, 31, 185 + _extraHeight);
                startcrown16.SurfaceGraphicsPath.CloseFigure();
                startcrown16.SurfacePoint = new PointF(28, 180 + _extraHeight);
                startcrown16.SurfaceType = SurfaceTypes.SCLStart;

                tooth48.StartSurfacesCollection.Add(startcrown16);

                if (_simpleMolars)
                {
                    // The simple palatal shape of 48 covers the top band from y 166 down to the
                    // occlusal top at y 185, running along the slants to both side pieces.
                    StartCrownSurface startcrownp48 = new StartCrownSurface(OpusBitConverter.ToByte(48));
                    startcrownp48.SurfaceGraphicsPath.AddLine(31, 185 + _extraHeight, 44, 176 + _extraHeight);
                    startcrownp48.SurfaceGraphicsPath.AddLine(44, 176 + _extraHeight, 44, 166 + _extraHeight);
                    startcrownp48.SurfaceGraphicsPath.AddLine(44, 166 + _extraHeight, 2, 166 + _extraHeight);
                    startcrownp48.SurfaceGraphicsPath.AddLine(2, 166 + _extraHeight, 2, 176 + _extraHeight);
                    startcrownp48.SurfaceGraphicsPath.AddLine(2, 176 + _extraHeight, 13, 185 + _extraHeight);
                    startcrownp48.SurfaceGraphicsPath.CloseFigure();
                    startcrownp48.SurfacePoint = new PointF(15, 171 + _extraHeight);
                    startcrownp48.SurfaceType = SurfaceTypes.SCPStart;

                    tooth48.StartSurfacesCollection.Add(startcrownp48);
                }
                else
                {
                    // The palatal halves of 48 meet at x = 21, and the right half SCP2 is added
                    // first. The right half is traced from the slant at (31,185) up to the top
                    // edge.
                    StartCrownSurface startcrownp48b = new StartCrownSurface(OpusBitConverter.ToByte(48));
                    startcrownp48b.SurfaceGraphicsPath.AddLine(31, 185 + _extraHeight, 44, 176 + _extraHeight);
                    startcrownp48b.SurfaceGraphicsPath.AddLine(44, 176 + _extraHeight, 44, 166 + _extraHeight);
                    startcrownp48b.SurfaceGraphicsPath.AddLine(44, 166 + _extraHeight, 21, 166 + _extraHeight);
                    startcrownp48b.SurfaceGraphicsPath.AddLine(21, 166 + _extraHeight, 21, 185 + _extraHeight);
                    startcrownp48b.SurfaceGraphicsPath.CloseFigure();
                    startcrownp48b.SurfacePoint = new PointF(22, 171 + _extraHeight);
                    startcrownp48b.SurfaceType = SurfaceTypes.SCP2Start;

                    tooth48.StartSurfacesCollection.Add(startcrownp48b);

                    StartCrownSurface startcrownp48a = new StartCrownSurface(OpusBitConverter.ToByte(48));
                    startcrownp48a.SurfaceGraphicsPath.AddLine(21, 185 + _extraHeight, 21, 166 + _extraHeight);
                    startcrownp48a.SurfaceGraphicsPath.AddLine(21, 166 + _extraHeight, 2, 166 + _extraHeight);
                    startcrownp48a.SurfaceGraphicsPath.AddLine(2, 166 + _extraHeight, 2, 176 + _extraHeight);
                    startcrownp48a.SurfaceGraphicsPath.AddLine(2, 176 + _extraHeight, 13, 185 + _extraHeight);
                    startcrownp48a.SurfaceGraphicsPath.CloseFigure();
                    startcrownp48a.SurfacePoint = new PointF(9, 171 + _extraHeight);
                    startcrownp48a.SurfaceType = SurfaceTypes.SCP1Start;

                    tooth48.StartSurfacesCollection.Add(startcrownp48a);
                }

                // The split occlusal halves of 48 are x 13–22 and x 22–31, y 185–192. Unlike the
                // upper molars, each half is added right after it is built; the resulting order is
                // the same.
                if (_splitOcclusal)
                {
                    StartCrownSurface startcrowno48a = new StartCrownSurface(OpusBitConverter.ToByte(48));
                    startcrowno48a.SurfaceGraphicsPath.AddLine(13, 185 + _extraHeight, 13, 192 + _extraHeight);
                    startcrowno48a.SurfaceGraphicsPath.AddLine(13, 192 + _extraHeight, 22, 192 + _extraHeight);
                    startcrowno48a.SurfaceGraphicsPath.AddLine(22, 192 + _extraHeight, 22, 185 + _extraHeight);
                    startcrowno48a.SurfaceGraphicsPath.CloseFigure();
                    startcrowno48a.SurfacePoint = new PointF(13, 180 + _extraHeight);
                    startcrowno48a.SurfaceType = SurfaceTypes.SCO1Start;

                    tooth48.StartSurfacesCollection.Add(startcrowno48a);

                    StartCrownSurface startcrowno48b = new StartCrownSurface(OpusBitConverter.ToByte(48));
                    startcrowno48b.SurfaceGraphicsPath.AddLine(22, 185 + _extraHeight, 22, 192 + _extraHeight);
                    startcrowno48b.SurfaceGraphicsPath.AddLine(22, 192 + _extraHeight, 31, 192 + _extraHeight);
                    startcrowno48b.SurfaceGraphicsPath.AddLine(31, 192 + _extraHeight, 31, 185 + _extraHeight);
                    startcrowno48b.SurfaceGraphicsPath.CloseFigure();
                    startcrowno48b.SurfacePoint = new PointF(22, 180 + _extraHeight);
                    startcrowno48b.SurfaceType = SurfaceTypes.SCO2Start;

                    tooth48.StartSurfacesCollection.Add(startcrowno48b);
                }
                else
                {
                    StartCrownSurface startcrowno48 = new StartCrownSurface(OpusBitConverter.ToByte(48));
                    startcrowno48.SurfaceGraphicsPath.AddLine(13, 185 + _extraHeight, 13, 192 + _extraHeight);
                    startcrowno48.SurfaceGraphicsPath.AddLine(13, 192 + _extraHeight, 31, 192 + _extraHeight);
                    startcrowno48.SurfaceGraphicsPath.AddLine(31, 192 + _extraHeight, 31, 185 + _extraHeight);
                    startcrowno48.SurfaceGraphicsPath.CloseFigure();
                    startcrowno48.SurfacePoint = new PointF(16, 180 + _extraHeight);
                    startcrowno48.SurfaceType = SurfaceTypes.SCOStart;

                    tooth48.StartSurfacesCollection.Add(startcrowno48);
                }
            }

            // The triangle rectangle of 48 is x 11–38, y 231–245 plus _extraHeight, with its apex
            // at (25,238).
            StartTriangleSurface startflattop7 = new StartTriangleSurface(OpusBitConverter.ToByte(48));
            startflattop7.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(11, 231 + _extraHeight), new System.Drawing.Point(25, 238 + _extraHeight), new System.Drawing.Point(38, 231 + _extraHeight) });
            startflattop7.SurfaceType = SurfaceTypes.FlatTop;

            tooth48.StartSurfacesCollection.Add(startflattop7);

            StartTriangleSurface startflatbottom7 = new StartTriangleSurface(OpusBitConverter.ToByte(48));
            startflatbottom7.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(11, 245 + _extraHeight), new System.Drawing.Point(25, 238 + _extraHeight), new System.Drawing.Point(38, 245 + _extraHeight) });
            startflatbottom7.SurfaceType = SurfaceTypes.FlatBottom;

            tooth48.StartSurfacesCollection.Add(startflatbottom7);


            StartTriangleSurface startflatleft7 = new StartTriangleSurface(OpusBitConverter.ToByte(48));
            startflatleft7.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(25, 238 + _extraHeight), new System.Drawing.Point(11, 231 + _extraHeight), new System.Drawing.Point(11, 245 + _extraHeight) });
            startflatleft7.SurfaceType = SurfaceTypes.FlatLeft;

            tooth48.StartSurfacesCollection.Add(startflatleft7);


            StartTriangleSurface startflatright7 = new StartTriangleSurface(OpusBitConverter.ToByte(48));
            startflatright7.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(25, 238 + _extraHeight), new System.Drawing.Point(38, 231 + _extraHeight), new System.Drawing.Point(38, 245 + _extraHeight) });
            startflatright7.SurfaceType = SurfaceTypes.FlatRight;

            tooth48.StartSurfacesCollection.Add(startflatright7);

            StartRootSurface startroot10 = new StartRootSurface(OpusBitConverter.ToByte(48));
            // Lower roots start at y 231 and run downward. This buccal root of 48 follows the same
            // line-spline-line pattern as the upper roots, with its tip at (14,282).
            startroot10.SurfaceGraphicsPath.AddLine(14, 231 + _extraHeight, 14, 246 + _extraHeight);
            startroot10.SurfaceGraphicsPath.AddCurve(new Point[] { new Point(14, 246 + _extraHeight), new Point(11, 258 + _extraHeight), new Point(11, 275 + _extraHeight), new Point(14, 282 + _extraHeight), new Point(16, 275 + _extraHeight), new Point(17, 258 + _extraHeight), new Point(21, 246 + _extraHeight) });
            startroot10.SurfaceGraphicsPath.AddLine(21, 246 + _extraHeight, 21, 231 + _extraHeight);
            startroot10.SurfaceGraphicsPath.CloseFigure();
            startroot10.SurfaceType = SurfaceTypes.RBStart;

            // The short outline starts at y 232, one pixel below the full outline's start, and its
            // spline bottoms out at y 267.
            startroot10.ShortRootPath.AddLine(14, 232 + _extraHeight, 14, 246 + _extraHeight);
            startroot10.ShortRootPath.AddCurve(new Point[] { new Point(14, 246 + _extraHeight), new Point(11, 267 + _extraHeight), new Point(15, 267 + _extraHeight), new Point(21, 246 + _extraHeight) });
            startroot10.ShortRootPath.AddLine(21, 246 + _extraHeight, 21, 232 + _extraHeight);
            startroot10.ShortRootPath.CloseFigure();


            tooth48.StartSurfacesCollection.Add(startroot10);

            StartRootSurface startroot11 = new StartRootSurface(OpusBitConverter.ToByte(48));
            // The second root of 48 is typed RPMStart. It is x 29–36 at the base and curves left
            // to a tip at (23,282).
            startroot11.SurfaceGraphicsPath.AddLine(29, 231 + _extraHeight, 29, 246 + _extraHeight);
            startroot11.SurfaceGraphicsPath.AddCurve(new Point[] { new Point(29, 246 + _extraHeight), new Point(27, 268 + _extraHeight), new Point(24, 275 + _extraHeight), new Point(23, 282 + _extraHeight), new Point(29, 277 + _extraHeight), new Point(34, 267 + _extraHeight), new Point(36, 246 + _extraHeight) });
            startroot11.SurfaceGraphicsPath.AddLine(36, 246 + _extraHeight, 36, 231 + _extraHeight);
            startroot11.SurfaceGraphicsPath.CloseFigure();
            startroot11.SurfaceType = SurfaceTypes.RPMStart;

            startroot11.ShortRootPath = new GraphicsPath();
            startroot11.ShortRootPath.AddLine(29, 232 + _extraHeight, 29, 246 + _extraHeight);
            startroot11.ShortRootPath.AddCurve(new Point[] { new Point(29, 246 + _extraHeight), new Point(26, 267 + _extraHeight), new Point(30, 267 + _extraHeight), new Point(36, 246 + _extraHeight) });
            startroot11.ShortRootPath.AddLine(36, 246 + _extraHeight, 36, 232 + _extraHeight);
            startroot11.ShortRootPath.CloseFigure();


            tooth48.StartSurfacesCollection.Add(startroot11);


            #endregion "48"

            #region "47"

            // Tooth 47 uses the crown box x 45–92, y 166–218, with the occlusal rectangle x 58–78,
            // y 184–195. Its buccal, palatal and occlusal halves all split at x = 68.
            Tooth2 tooth47 = new Tooth2(OpusBitConverter.ToByte(47));
            tooth47.IsUp = false;
            if ((_visibleAreas & RecordGraphicAreas.CROWNS) != 0)
            {
                StartCrownSurface startcrown17 = new StartCrownSurface(OpusBitConverter.ToByte(47));
                // The distal piece of 47 is (58,184), (45,176), (45,206), (58,195). Its label
                // point is (46,182) plus _extraHeight.
                startcrown17.SurfaceGraphicsPath.AddLine(58, 184 + _extraHeight, 45, 176 + _extraHeight);
                startcrown17.SurfaceGraphicsPath.AddLine(45, 176 + _extraHeight, 45, 206 + _extraHeight);
                startcrown17.SurfaceGraphicsPath.AddLine(45, 206 + _extraHeight, 58, 195 + _extraHeight);
                startcrown17.SurfaceGraphicsPath.CloseFigure();
                startcrown17.SurfacePoint = new PointF(46, 182 + _extraHeight);
                startcrown17.SurfaceType = SurfaceTypes.SCDStart;

                tooth47.StartSurfacesCollection.Add(startcrown17);

                if (_simpleMolars)
                {
                    StartCrownSurface startcrownb47 = new StartCrownSurface(OpusBitConverter.ToByte(47));
                    // The simple buccal outline of 47 runs from the occlusal corner (58,195) to
                    // the bottom corners (45,218) and (92,218) and back up the slant to (78,195).
                    startcrownb47.SurfaceGraphicsPath.AddLine(58, 195 + _extraHeight, 45, 206 + _extraHeight);
                    startcrownb47.SurfaceGraphicsPath.AddLine(45, 206 + _extraHeight, 45, 218 + _extraHeight);
                    startcrownb47.SurfaceGraphicsPath.AddLine(45, 218 + _extraHeight, 92, 218 + _extraHeight);
                    startcrownb47.SurfaceGraphicsPath.AddLine(92, 218 + _extraHeight, 92, 206 + _extraHeight);
                    startcrownb47.SurfaceGraphicsPath.AddLine(92, 206 + _extraHeight, 78, 195 + _extraHeight);
                    startcrownb47.SurfaceGraphicsPath.CloseFigure();
                    startcrownb47.SurfacePoint = new PointF(61, 196 + _extraHeight);
                    startcrownb47.SurfaceType = SurfaceTypes.SCBStart;

                    tooth47.StartSurfacesCollection.Add(startcrownb47);
                }
                else
                {
                    StartCrownSurface startcrownb47a = new StartCrownSurface(OpusBitConverter.ToByte(47));
                    startcrownb47a.SurfaceGraphicsPath.AddLine(58, 195 + _extraHeight, 45, 206 + _extraHeight);
                    startcrownb47a.SurfaceGraphicsPath.AddLine(45, 206 + _extraHeight, 45, 218 + _extraHeight);
                    startcrownb47a.SurfaceGraphicsPath.AddLine(45, 218 + _extraHeight, 68, 218 + _extraHeight);
                    startcrownb47a.SurfaceGraphicsPath.AddLine(68, 218 + _extraHeight, 68, 195 + _extraHeight);
                    startcrownb47a.SurfaceGraphicsPath.CloseFigure();
                    startcrownb47a.SurfacePoint = new PointF(53, 196 + _extraHeight);
                    startcrownb47a.SurfaceType = SurfaceTypes.SCB1Start;

                    tooth47.StartSurfacesCollection.Add(startcrownb47a);

                    StartCrownSurface startcrownb47b = new StartCrownSurface(OpusBitConverter.ToByte(47));
                    startcrownb47b.SurfaceGraphicsPath.AddLine(68, 195 + _extraHeight, 68, 218 + _extraHeight);
                    startcrownb47b.SurfaceGraphicsPath.AddLine(68, 218 + _extraHeight, 92, 218 + _extraHeight);
                    startcrownb47b.SurfaceGraphicsPath.AddLine(92, 218 + _extraHeight, 92, 206 + _extraHeight);
                    startcrownb47b.SurfaceGraphicsPath.AddLine(92, 206 + _extraHeight, 78, 195 + _extraHeight);
                    startcrownb47b.SurfaceGraphicsPath.CloseFigure();
                    startcrownb47b.SurfacePoint = new PointF(70, 196 + _extraHeight);
                    startcrownb47b.SurfaceType = SurfaceTypes.SCB2Start;

                    tooth47.StartSurfacesCollection.Add(startcrownb47b);
                }

                StartCrownSurface startcrown19 = new StartCrownSurface(OpusBitConverter.ToByte(47));
                // The lingual piece of 47 is traced from the outer corner (92,206) inward to the
                // occlusal side x 78, between y 176 and y 206.
                startcrown19.SurfaceGraphicsPath.AddLine(92, 206 + _extraHeight, 78, 195 + _extraHeight);
                startcrown19.SurfaceGraphicsPath.AddLine(78, 195 + _extraHeight, 78, 184 + _extraHeight);
                startcrown19.SurfaceGraphicsPath.AddLine(78, 184 + _extraHeight, 92, 176 + _extraHeight);
                startcrown19.SurfaceGraphicsPath.CloseFigure();
                startcrown19.SurfacePoint = new PointF(78, 182 + _extraHeight);
                startcrown19.SurfaceType = SurfaceTypes.SCLStart;

                tooth47.StartSurfacesCollection.Add(startcrown19);

                if (_simpleMolars)
                {
                    StartCrownSurface startcrownp47 = new StartCrownSurface(OpusBitConverter.ToByte(47));
                    // The simple palatal shape of 47 starts along the occlusal top edge, from
                    // (58,184) to (78,184), then climbs to the top band y 166. CloseFigure brings
                    // it back to the start.
                    startcrownp47.SurfaceGraphicsPath.AddLine(58, 184 + _extraHeight, 78, 184 + _extraHeight);
                    startcrownp47.SurfaceGraphicsPath.AddLine(78, 184 + _extraHeight, 92, 176 + _extraHeight);
                    startcrownp47.SurfaceGraphicsPath.AddLine(92, 176 + _extraHeight, 92, 166 + _extraHeight);
                    startcrownp47.SurfaceGraphicsPath.AddLine(92, 166 + _extraHeight, 45, 166 + _extraHeight);
                    startcrownp47.SurfaceGraphicsPath.AddLine(45, 166 + _extraHeight, 45, 176 + _extraHeight);
                    startcrownp47.SurfaceGraphicsPath.CloseFigure();
                    startcrownp47.SurfacePoint = new PointF(61, 170 + _extraHeight);
                    startcrownp47.SurfaceType = SurfaceTypes.SCPStart;

                    tooth47.StartSurfacesCollection.Add(startcrownp47);
                }
                else
                {
                    StartCrownSurface startcrownp47b = new StartCrownSurface(OpusBitConverter.ToByte(47));
                    // The palatal halves of 47 split at x = 68. SCP2 covers x 68–92 and SCP1
                    // covers x 45–68, with SCP2 added first.
                    startcrownp47b.SurfaceGraphicsPath.AddLine(68, 184 + _extraHeight, 78, 184 + _extraHeight);
                    startcrownp47b.SurfaceGraphicsPath.AddLine(78, 184 + _extraHeight, 92, 176 + _extraHeight);
                    startcrownp47b.SurfaceGraphicsPath.AddLine(92, 176 + _extraHeight, 92, 166 + _extraHeight);
                    startcrownp47b.SurfaceGraphicsPath.AddLine(92, 166 + _extraHeight, 68, 166 + _extraHeight);
                    startcrownp47b.SurfaceGraphicsPath.CloseFigure();
                    startcrownp47b.SurfacePoint = new PointF(69, 170 + _extraHeight);
                    startcrownp47b.SurfaceType = SurfaceTypes.SCP2Start;

                    tooth47.StartSurfacesCollection.Add(startcrownp47b);

                    StartCrownSurface startcrownp47a = new StartCrownSurface(OpusBitConverter.ToByte(47));
                    startcrownp47a.SurfaceGraphicsPath.AddLine(68, 184 + _extraHeight, 68, 166 + _extraHeight);
                    startcrownp47a.SurfaceGraphicsPath.AddLine(68, 166 + _extraHeight, 45, 166 + _extraHeight);
                    startcrownp47a.SurfaceGraphicsPath.AddLine(45, 166 + _extraHeight, 45, 176 + _extraHeight);
                    startcrownp47a.SurfaceGraphicsPath.AddLine(45, 176 + _extraHeight, 58, 184 + _extraHeight);
                    startcrownp47a.SurfaceGraphicsPath.CloseFigure();
                    startcrownp47a.SurfacePoint = new PointF(54, 170 + _extraHeight);
                    startcrownp47a.SurfaceType = SurfaceTypes.SCP1Start;

                    tooth47.StartSurfacesCollection.Add(startcrownp47a);
                }

                if (_splitOcclusal)
                {
                    StartCrownSurface startcrowno47a = new StartCrownSurface(OpusBitConverter.ToByte(47));
                    // The occlusal halves of 47 are x 58–68 and x 68–78, y 184–195, and they share
                    // the edge at x 68.
                    startcrowno47a.SurfaceGraphicsPath.AddLine(58, 184 + _extraHeight, 58, 195 + _extraHeight);
                    startcrowno47a.SurfaceGraphicsPath.AddLine(58, 195 + _extraHeight, 68, 195 + _extraHeight);
                    startcrowno47a.SurfaceGraphicsPath.AddLine(68, 195 + _extraHeight, 68, 184 + _extraHeight);
                    startcrowno47a.SurfaceGraphicsPath.CloseFigure();
                    startcrowno47a.SurfacePoint = new PointF(58, 182 + _extraHeight);
                    startcrowno47a.SurfaceType = SurfaceTypes.SCO1Start;

                    tooth47.StartSurfacesCollection.Add(startcrowno47a);

                    StartCrownSurface startcrowno47b = new StartCrownSurface(OpusBitConverter.ToByte(47));
                    startcrowno47b.SurfaceGraphicsPath.AddLine(68, 184 + _extraHeight, 68, 195 + _extraHeight);
                    startcrowno47b.SurfaceGraphicsPath.AddLine(68, 195 + _extraHeight, 78, 195 + _extraHeight);
                    startcrowno47b.SurfaceGraphicsPath.AddLine(78, 195 + _extraHeight, 78, 184 + _extraHeight);
                    startcrowno47b.SurfaceGraphicsPath.CloseFigure();
                    startcrowno47b.SurfacePoint = new PointF(68, 182 + _extraHeight);
                    startcrowno47b.SurfaceType = SurfaceTypes.SCO2Start;

                    tooth47.StartSurfacesCollection.Add(startcrowno47b);
                }
                else
                {
                    StartCrownSurface startcrowno47 = new StartCrownSurface(OpusBitConverter.ToByte(47));
                    startcrowno47.SurfaceGraphicsPath.AddLine(58, 184 + _extraHeight, 58, 195 + _extraHeight);
                    startcrowno47.SurfaceGraphicsPath.AddLine(58, 195 + _extraHeight, 78, 195 + _extraHeight);
                    startcrowno47.SurfaceGraphicsPath.AddLine(78, 195 + _extraHeight, 78, 184 + _extraHeight);
                    startcrowno47.SurfaceGraphicsPath.CloseFigure();
                    startcrowno47.SurfacePoint = new PointF(62, 182 + _extraHeight);
                    startcrowno47.SurfaceType = SurfaceTypes.SCOStart;

                    tooth47.StartSurfacesCollection.Add(startcrowno47);
                }
            }

            // As with tooth 17, the constant 47 is passed directly and converts implicitly to the
            // byte 47. The triangle rectangle is x 50–87, y 231–246, with its apex at (68,239).
            StartTriangleSurface startflattop8 = new StartTriangleSurface(47);
            startflattop8.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(50, 231 + _extraHeight), new System.Drawing.Point(68, 239 + _extraHeight), new System.Drawing.Point(87, 231 + _extraHeight) });
            startflattop8.SurfaceType = SurfaceTypes.FlatTop;

            tooth47.StartSurfacesCollection.Add(startflattop8);

            // FlatBottom
            StartTriangleSurface startflatbottom8 = new StartTriangleSurface(OpusBitConverter.ToByte(47));
            startflatbottom8.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(50, 246 + _extraHeight), new System.Drawing.Point(87, 246 + _extraHeight), new System.Drawing.Point(68, 239 + _extraHeight) });
            startflatbottom8.SurfaceType = SurfaceTypes.FlatBottom;

            tooth47.StartSurfacesCollection.Add(startflatbottom8);

            // FlatLeft 
            StartTriangleSurface startflatleft8 = new StartTriangleSurface(OpusBitConverter.ToByte(47));
            startflatleft8.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(68, 239 + _extraHeight), new System.Drawing.Point(50, 231 + _extraHeight), new System.Drawing.Point(50, 246 + _extraHeight) });
            startflatleft8.SurfaceType = SurfaceTypes.FlatLeft;

            tooth47.StartSurfacesCollection.Add(startflatleft8);

            // FlatRight 
            StartTriangleSurface startflatright8 = new StartTriangleSurface(OpusBitConverter.ToByte(47));
            startflatright8.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(68, 239 + _extraHeight), new System.Drawing.Point(87, 231 + _extraHeight), new System.Drawing.Point(87, 246 + _extraHeight) });
            startflatright8.SurfaceType = SurfaceTypes.FlatRight;

            tooth47.StartSurfacesCollection.Add(startflatright8);

            StartRootSurface startroot12 = new StartRootSurface(OpusBitConverter.ToByte(47));
            // The buccal root of 47 reaches y 288, with its tip at (53,288). Its short outline
            // ends its spline at y 267, like those of the other lower roots.
            startroot12.SurfaceGraphicsPath.AddLine(54, 232 + _extraHeight, 54, 246 + _extraHeight);
            startroot12.SurfaceGraphicsPath.AddCurve(new Point[] { new Point(54, 246 + _extraHeight), new Point(50, 264 + _extraHeight), new Point(50, 280 + _extraHeight), new Point(53, 288 + _extraHeight), new Point(55, 280 + _extraHeight), new Point(57, 264 + _extraHeight), new Point(63, 246 + _extraHeight) });
            startroot12.SurfaceGraphicsPath.AddLine(63, 246 + _extraHeight, 63, 232 + _extraHeight);
            startroot12.SurfaceGraphicsPath.CloseFigure();
            startroot12.SurfaceType = SurfaceTypes.RBStart;

            startroot12.ShortRootPath.AddLine(54, 232 + _extraHeight, 54, 246 + _extraHeight);
            startroot12.ShortRootPath.AddCurve(new Point[] { new Point(54, 246 + _extraHeight), new Point(50, 267 + _extraHeight), new Point(54, 267 + _extraHeight), new Point(63, 246 + _extraHeight) });
            startroot12.ShortRootPath.AddLine(63, 246 + _extraHeight, 63, 232 + _extraHeight);
            startroot12.ShortRootPath.CloseFigure();

            tooth47.StartSurfacesCollection.Add(startroot12);

            StartRootSurface startroot13 = new StartRootSurface(OpusBitConverter.ToByte(47));
            // The RPM root of 47 is x 74–83 at the base, with its tip at (73,288).
            startroot13.SurfaceGraphicsPath.AddLine(74, 232 + _extraHeight, 74, 246 + _extraHeight);
            startroot13.SurfaceGraphicsPath.AddCurve(new Point[] { new Point(74, 246 + _extraHeight), new Point(77, 264 + _extraHeight), new Point(73, 281 + _extraHeight), new Point(73, 288 + _extraHeight), new Point(78, 281 + _extraHeight), new Point(84, 264 + _extraHeight), new Point(83, 246 + _extraHeight) });
            startroot13.SurfaceGraphicsPath.AddLine(83, 246 + _extraHeight, 83, 232 + _extraHeight);
            startroot13.SurfaceGraphicsPath.CloseFigure();
            startroot13.SurfaceType = SurfaceTypes.RPMStart;

            startroot13.ShortRootPath.AddLine(74, 232 + _extraHeight, 74, 246 + _extraHeight);
            startroot13.ShortRootPath.AddCurve(new Point[] { new Point(74, 246 + _extraHeight), new Point(77, 267 + _extraHeight), new Point(81, 267 + _extraHeight), new Point(83, 246 + _extraHeight) });
            startroot13.ShortRootPath.AddLine(83, 246 + _extraHeight, 83, 232 + _extraHeight);
            startroot13.ShortRootPath.CloseFigure();

            tooth47.StartSurfacesCollection.Add(startroot13);


            #endregion

            #region "46"
            // Tooth 46 uses the crown box x 94–143, y 165–218, with the occlusal rectangle x
            // 106–129, y 185–197. The buccal and palatal halves split at x = 118; the occlusal
            // halves split at x 117–118.
            Tooth2 tooth46 = new Tooth2(OpusBitConverter.ToByte(46));
            tooth46.IsUp = false;
            if ((_visibleAreas & RecordGraphicAreas.CROWNS) != 0)
            {
                StartCrownSurface startcrown20 = new StartCrownSurface(OpusBitConverter.ToByte(46));
                // The distal piece of 46 starts at the occlusal corner (106,185) and runs down to
                // (106,197), out to (94,204) and up to (94,176).
                startcrown20.SurfaceGraphicsPath.AddLine(106, 185 + _extraHeight, 106, 197 + _extraHeight);
                startcrown20.SurfaceGraphicsPath.AddLine(106, 197 + _extraHeight, 94, 204 + _extraHeight);
                startcrown20.SurfaceGraphicsPath.AddLine(94, 204 + _extraHeight, 94, 176 + _extraHeight);
                startcrown20.SurfaceGraphicsPath.CloseFigure();
                startcrown20.SurfacePoint = new PointF(95, 182 + _extraHeight);
                startcrown20.SurfaceType = SurfaceTypes.SCDStart;

                tooth46.StartSurfacesCollection.Add(startcrown20);

                if (_simpleMolars)
                {
                    StartCrownSurface startcrownb46 = new StartCrownSurface(OpusBitConverter.ToByte(46));
                    // The simple buccal outline of 46 has six corners, spanning the bottom edge
                    // from x 94 to x 143 at y 218.
                    startcrownb46.SurfaceGraphicsPath.AddLine(106, 197 + _extraHeight, 94, 204 + _extraHeight);
                    startcrownb46.SurfaceGraphicsPath.AddLine(94, 204 + _extraHeight, 94, 218 + _extraHeight);
                    startcrownb46.SurfaceGraphicsPath.AddLine(94, 218 + _extraHeight, 143, 218 + _extraHeight);
                    startcrownb46.SurfaceGraphicsPath.AddLine(143, 218 + _extraHeight, 143, 204 + _extraHeight);
                    startcrownb46.SurfaceGraphicsPath.AddLine(143, 204 + _extraHeight, 129, 197 + _extraHeight);
                    startcrownb46.SurfaceGraphicsPath.CloseFigure();
                    startcrownb46.SurfacePoint = new PointF(111, 196 + _extraHeight);
                    startcrownb46.SurfaceType = SurfaceTypes.SCBStart;

                    tooth46.StartSurfacesCollection.Add(startcrownb46);
                }
                else
                {
                    StartCrownSurface startcrownb46a = new StartCrownSurface(OpusBitConverter.ToByte(46));
                    startcrownb46a.SurfaceGraphicsPath.AddLine(106, 197 + _extraHeight, 94, 204 + _extraHeight);
                    startcrownb46a.SurfaceGraphicsPath.AddLine(94, 204 + _extraHeight, 94, 218 + _extraHeight);
                    startcrownb46a.SurfaceGraphicsPath.AddLine(94, 218 + _extraHeight, 118, 218 + _extraHeight);
                    startcrownb46a.SurfaceGraphicsPath.AddLine(118, 218 + _extraHeight, 118, 197 + _extraHeight);
                    startcrownb46a.SurfaceGraphicsPath.CloseFigure();
                    startcrownb46a.SurfacePoint = new PointF(102, 196 + _extraHeight);
                    startcrownb46a.SurfaceType = SurfaceTypes.SCB1Start;

                    tooth46.StartSurfacesCollection.Add(startcrownb46a);

                    StartCrownSurface startcrownb46b = new StartCrownSurface(OpusBitConverter.ToByte(46));
                    startcrownb46b.SurfaceGraphicsPath.AddLine(118, 197 + _extraHeight, 118, 218 + _extraHeight);
                    startcrownb46b.SurfaceGraphicsPath.AddLine(118, 218 + _extraHeight, 143, 218 + _extraHeight);
                    startcrownb46b.SurfaceGraphicsPath.AddLine(143, 218 + _extraHeight, 143, 204 + _extraHeight);
                    startcrownb46b.SurfaceGraphicsPath.AddLine(143, 204 + _extraHeight, 129, 197 + _extraHeight);
                    startcrownb46b.SurfaceGraphicsPath.CloseFigure();
                    startcrownb46b.SurfacePoint = new PointF(120, 196 + _extraHeight);
                    startcrownb46b.SurfaceType = SurfaceTypes.SCB2Start;

                    tooth46.StartSurfacesCollection.Add(startcrownb46b);
                }

                // The lingual piece of 46 is traced from the outer edge inward: up from (143,204)
                // to (143,176), across to (129,185), then down the occlusal side to (129,197).
                StartCrownSurface startcrown22 = new StartCrownSurface(OpusBitConverter.ToByte(46));
                startcrown22.SurfaceGraphicsPath.AddLine(143, 204 + _extraHeight, 143, 176 + _extraHeight);
                startcrown22.SurfaceGraphicsPath.AddLine(143, 176 + _extraHeight, 129, 185 + _extraHeight);
                startcrown22.SurfaceGraphicsPath.AddLine(129, 185 + _extraHeight, 129, 197 + _extraHeight);
                startcrown22.SurfaceGraphicsPath.CloseFigure();
                startcrown22.SurfacePoint = new PointF(128, 182 + _extraHeight);
                startcrown22.SurfaceType = SurfaceTypes.SCLStart;

                tooth46.StartSurfacesCollection.Add(startcrown22);

                if (_simpleMolars)
                {
                    StartCrownSurface startcrownp46 = new StartCrownSurface(OpusBitConverter.ToByte(46));
                    // The simple palatal shape of 46 spans the top band y 165 from x 94 to x 143
                    // and closes along the slants at both ends.
                    startcrownp46.SurfaceGraphicsPath.AddLine(129, 185 + _extraHeight, 143, 176 + _extraHeight);
                    startcrownp46.SurfaceGraphicsPath.AddLine(143, 176 + _extraHeight, 143, 165 + _extraHeight);
                    startcrownp46.SurfaceGraphicsPath.AddLine(143, 165 + _extraHeight, 94, 165 + _extraHeight);
                    startcrownp46.SurfaceGraphicsPath.AddLine(94, 165 + _extraHeight, 94, 176 + _extraHeight);
                    startcrownp46.SurfaceGraphicsPath.AddLine(94, 176 + _extraHeight, 106, 185 + _extraHeight);
                    startcrownp46.SurfaceGraphicsPath.CloseFigure();
                    startcrownp46.SurfacePoint = new PointF(111, 170 + _extraHeight);
                    startcrownp46.SurfaceType = SurfaceTypes.SCPStart;

                    tooth46.StartSurfacesCollection.Add(startcrownp46);
                }
                else
                {
                    StartCrownSurface startcrownp46b = new StartCrownSurface(OpusBitConverter.ToByte(46));
                    // The palatal halves of 46 split at x = 118. SCP1 is traced starting at the
                    // split line and SCP2 at the lingual slant. Direction does not change which
                    // pixels a closed figure fills.
                    startcrownp46b.SurfaceGraphicsPath.AddLine(129, 185 + _extraHeight, 143, 176 + _extraHeight);
                    startcrownp46b.SurfaceGraphicsPath.AddLine(143, 176 + _extraHeight, 143, 165 + _extraHeight);
                    startcrownp46b.SurfaceGraphicsPath.AddLine(143, 165 + _extraHeight, 118, 165 + _extraHeight);
                    startcrownp46b.SurfaceGraphicsPath.AddLine(118, 165 + _extraHeight, 118, 185 + _extraHeight);
                    startcrownp46b.SurfaceGraphicsPath.CloseFigure();
                    startcrownp46b.SurfacePoint = new PointF(120, 170 + _extraHeight);
                    startcrownp46b.SurfaceType = SurfaceTypes.SCP2Start;

                    tooth46.StartSurfacesCollection.Add(startcrownp46b);

                    StartCrownSurface startcrownp46a = new StartCrownSurface(OpusBitConverter.ToByte(46));
                    startcrownp46a.SurfaceGraphicsPath.AddLine(118, 185 + _extraHeight, 106, 185 + _extraHeight);
                    startcrownp46a.SurfaceGraphicsPath.AddLine(106, 185 + _extraHeight, 94, 176 + _extraHeight);
                    startcrownp46a.SurfaceGraphicsPath.AddLine(94, 176 + _extraHeight, 94, 165 + _extraHeight);
                    startcrownp46a.SurfaceGraphicsPath.AddLine(94, 165 + _extraHeight, 118, 165 + _extraHeight);
                    startcrownp46a.SurfaceGraphicsPath.CloseFigure();
                    startcrownp46a.SurfacePoint = new PointF(102, 170 + _extraHeight);
                    startcrownp46a.SurfaceType = SurfaceTypes.SCP1Start;

                    tooth46.StartSurfacesCollection.Add(startcrownp46a);
                }

                if (_splitOcclusal)
                {
                    StartCrownSurface startcrowno46a = new StartCrownSurface(OpusBitConverter.ToByte(46));
                    // The split occlusal halves of 46 are x 106–117 and x 118–129, y 185–197. Each
                    // is traced as a rectangle starting from its top-left corner.
                    startcrowno46a.SurfaceGraphicsPath.AddLine(106, 185 + _extraHeight, 117, 185 + _extraHeight);
                    startcrowno46a.SurfaceGraphicsPath.AddLine(117, 185 + _extraHeight, 117, 197 + _extraHeight);
                    startcrowno46a.SurfaceGraphicsPath.AddLine(117, 197 + _extraHeight, 106, 197 + _extraHeight);
                    startcrowno46a.SurfaceGraphicsPath.CloseFigure();
                    startcrowno46a.SurfacePoint = new PointF(106, 182 + _extraHeight);
                    startcrowno46a.SurfaceType = SurfaceTypes.SCO1Start;

                    tooth46.StartSurfacesCollection.Add(startcrowno46a);

                    StartCrownSurface startcrowno46b = new StartCrownSurface(OpusBitConverter.ToByte(46));
                    startcrowno46b.SurfaceGraphicsPath.AddLine(118, 185 + _extraHeight, 129, 185 + _extraHeight);
                    startcrowno46b.SurfaceGraphicsPath.AddLine(129, 185 + _extraHeight, 129, 197 + _extraHeight);
                    startcrowno46b.SurfaceGraphicsPath.AddLine(129, 197 + _extraHeight, 118, 197 + _extraHeight);
                    startcrowno46b.SurfaceGraphicsPath.CloseFigure();
                    startcrowno46b.SurfacePoint = new PointF(118, 182 + _extraHeight);
                    startcrowno46b.SurfaceType = SurfaceTypes.SCO2Start;

                    tooth46.StartSurfacesCollection.Add(startcrowno46b);
                }
                else
                {
                    StartCrownSurface startcrowno46 = new StartCrownSurface(OpusBitConverter.ToByte(46));
                    startcrowno46.SurfaceGraphicsPath.AddLine(106, 185 + _extraHeight, 129, 185 + _extraHeight);
                    startcrowno46.SurfaceGraphicsPath.AddLine(129, 185 + _extraHeight, 129, 197 + _extraHeight);
                    startcrowno46.SurfaceGraphicsPath.AddLine(129, 197 + _extraHeight, 106, 197 + _extraHeight);
                    startcrowno46.SurfaceGraphicsPath.CloseFigure();
                    startcrowno46.SurfacePoint = new PointF(112, 182 + _extraHeight);
                    startcrowno46.SurfaceType = SurfaceTypes.SCOStart;

                    tooth46.StartSurfacesCollection.Add(startcrowno46);
                }
            }

            // The constant 46 is passed directly and converts implicitly to the byte 46. The
            // triangle rectangle is x 102–138, y 232–246, with its apex at (120,239).
            StartTriangleSurface startflattop9 = new StartTriangleSurface(46);
            startflattop9.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(102, 232 + _extraHeight), new System.Drawing.Point(120, 239 + _extraHeight), new System.Drawing.Point(138, 232 + _extraHeight) });
            startflattop9.SurfaceType = SurfaceTypes.FlatTop;

            tooth46.StartSurfacesCollection.Add(startflattop9);

            StartTriangleSurface startflatbottom9 = new StartTriangleSurface(OpusBitConverter.ToByte(46));
            startflatbottom9.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(120, 239 + _extraHeight), new System.Drawing.Point(102, 246 + _extraHeight), new System.Drawing.Point(138, 246 + _extraHeight) });
            startflatbottom9.SurfaceType = SurfaceTypes.FlatBottom;

            tooth46.StartSurfacesCollection.Add(startflatbottom9);


            StartTriangleSurface startflatleft9 = new StartTriangleSurface(OpusBitConverter.ToByte(46));
            startflatleft9.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(120, 239 + _extraHeight), new System.Drawing.Point(102, 246 + _extraHeight), new System.Drawing.Point(102, 232 + _extraHeight) });
            startflatleft9.SurfaceType = SurfaceTypes.FlatLeft;

            tooth46.StartSurfacesCollection.Add(startflatleft9);


            StartTriangleSurface startflatright9 = new StartTriangleSurface(OpusBitConverter.ToByte(46));
            startflatright9.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(120, 239 + _extraHeight), new System.Drawing.Point(138, 232 + _extraHeight), new System.Drawing.Point(138, 246 + _extraHeight) });
            startflatright9.SurfaceType = SurfaceTypes.FlatRight;

            tooth46.StartSurfacesCollection.Add(startflatright9);

            StartRootSurface startroot14 = new StartRootSurface(OpusBitConverter.ToByte(46));
            // The buccal root of 46 has a five-point spline reaching y 300 at (103,300).
            startroot14.SurfaceGraphicsPath.AddLine(107, 232 + _extraHeight, 107, 246 + _extraHeight);
            startroot14.SurfaceGraphicsPath.AddCurve(new Point[] { new Point(107, 246 + _extraHeight), new Point(105, 288 + _extraHeight), new Point(103, 300 + _extraHeight), new Point(112, 288 + _extraHeight), new Point(116, 246 + _extraHeight) });
            startroot14.SurfaceGraphicsPath.AddLine(116, 246 + _extraHeight, 116, 232 + _extraHeight);
            startroot14.SurfaceGraphicsPath.CloseFigure();
            startroot14.SurfaceType = SurfaceTypes.RBStart;

            startroot14.ShortRootPath.AddLine(107, 232 + _extraHeight, 107, 246 + _extraHeight);
            startroot14.ShortRootPath.AddCurve(new Point[] { new Point(107, 246 + _extraHeight), new Point(107, 267 + _extraHeight), new Point(111, 267 + _extraHeight), new Point(116, 246 + _extraHeight) });
            startroot14.ShortRootPath.AddLine(116, 246 + _extraHeight, 116, 232 + _extraHeight);
            startroot14.ShortRootPath.CloseFigure();

            tooth46.StartSurfacesCollection.Add(startroot14);

            StartRootSurface startroot15 = new StartRootSurface(OpusBitConverter.ToByte(46));
            // The RPM root of 46 uses a nine-point spline with its tip at (129,300). Its short
            // outline drops only to y 267.
            startroot15.SurfaceGraphicsPath.AddLine(125, 232 + _extraHeight, 125, 246 + _extraHeight);
            startroot15.SurfaceGraphicsPath.AddCurve(new Point[] { new Point(125, 246 + _extraHeight), new Point(127, 260 + _extraHeight), new Point(130, 279 + _extraHeight), new Point(129, 289 + _extraHeight), new Point(129, 300 + _extraHeight), new Point(135, 289 + _extraHeight), new Point(137, 279 + _extraHeight), new Point(136, 260 + _extraHeight), new Point(134, 246 + _extraHeight) });
            startroot15.SurfaceGraphicsPath.AddLine(134, 246 + _extraHeight, 134, 232 + _extraHeight);
            startroot15.SurfaceGraphicsPath.CloseFigure();
            startroot15.SurfaceType = SurfaceTypes.RPMStart;

            startroot15.ShortRootPath.AddLine(125, 232 + _extraHeight, 125, 246 + _extraHeight);
            startroot15.ShortRootPath.AddCurve(new Point[] { new Point(125, 246 + _extraHeight), new Point(129, 267 + _extraHeight), new Point(133, 267 + _extraHeight), new Point(134, 246 + _extraHeight) });
            startroot15.ShortRootPath.AddLine(134, 246 + _extraHeight, 134, 232 + _extraHeight);
            startroot15.ShortRootPath.CloseFigure();



            tooth46.StartSurfacesCollection.Add(startroot15);



            #endregion "46"

            #region "15"

            // Tooth 15 is the first tooth whose crown pieces ignore _simpleMolars and
            // _splitOcclusal. It always gets exactly one each of SCD, SCM, SCL, SCB and SCO when
            // crowns are visible. Its crown box is x 144–178, y 108–158, and its occlusal
            // rectangle is x 155–165, y 129–138.
            Tooth2 tooth15 = new Tooth2(OpusBitConverter.ToByte(15));

            // Crown Distal
            if ((_visibleAreas & RecordGraphicAreas.CROWNS) != 0)
            {
                StartCrownSurface startcrown23 = new StartCrownSurface(OpusBitConverter.ToByte(15));
                // The distal piece of 15 is (155,129), (144,119), (144,147), (155,138), with its
                // label point at (145,124).
                startcrown23.SurfaceGraphicsPath.AddLine(155, 129, 144, 119);
                startcrown23.SurfaceGraphicsPath.AddLine(144, 119, 144, 147);
                startcrown23.SurfaceGraphicsPath.AddLine(144, 147, 155, 138);
                startcrown23.SurfaceGraphicsPath.CloseFigure();
                startcrown23.SurfacePoint = new PointF(145, 124);
                startcrown23.SurfaceType = SurfaceTypes.SCDStart;

                tooth15.StartSurfacesCollection.Add(startcrown23);


                // Crown Mesial
                StartCrownSurface startcrown24 = new StartCrownSurface(OpusBitConverter.ToByte(15));
                // The mesial piece of 15 has a bend at (171,143) on its way up from (178,158) to
                // the occlusal corner (166,138), so its right side is two segments.
                startcrown24.SurfaceGraphicsPath.AddLine(155, 138, 144, 147);
                startcrown24.SurfaceGraphicsPath.AddLine(144, 147, 144, 158);
                startcrown24.SurfaceGraphicsPath.AddLine(144, 158, 178, 158);
                startcrown24.SurfaceGraphicsPath.AddLine(178, 158, 171, 143);
                startcrown24.SurfaceGraphicsPath.AddLine(171, 143, 166, 138);
                startcrown24.SurfaceGraphicsPath.CloseFigure();
                startcrown24.SurfacePoint = new PointF(153, 138);
                startcrown24.SurfaceType = SurfaceTypes.SCMStart;

                tooth15.StartSurfacesCollection.Add(startcrown24);


                // Crown Lingual
                StartCrownSurface startcrown25 = new StartCrownSurface(OpusBitConverter.ToByte(15));
                // The lingual piece of 15 uses the same bend at (171,143). The two pieces
                // therefore share that broken edge rather than a single straight one.
                startcrown25.SurfaceGraphicsPath.AddLine(166, 138, 171, 143);
                startcrown25.SurfaceGraphicsPath.AddLine(171, 143, 178, 158);
                startcrown25.SurfaceGraphicsPath.AddLine(178, 158, 178, 117);
                startcrown25.SurfaceGraphicsPath.AddLine(178, 117, 165, 129);
                startcrown25.SurfaceGraphicsPath.CloseFigure();
                startcrown25.SurfacePoint = new PointF(162, 124);
                startcrown25.SurfaceType = SurfaceTypes.SCLStart;

                tooth15.StartSurfacesCollection.Add(startcrown25);

                StartCrownSurface startcrown26 = new StartCrownSurface(OpusBitConverter.ToByte(15));
                // The buccal piece of 15 runs along the occlusal top edge from (165,129) to
                // (155,129). It climbs to the top band and closes from (178,116) back to its
                // start.
                startcrown26.SurfaceGraphicsPath.AddLine(165, 129, 155, 129);
                startcrown26.SurfaceGraphicsPath.AddLine(155, 129, 144, 119);
                startcrown26.SurfaceGraphicsPath.AddLine(144, 119, 144, 108);
                startcrown26.SurfaceGraphicsPath.AddLine(144, 108, 178, 108);
                startcrown26.SurfaceGraphicsPath.AddLine(178, 108, 178, 116);
                startcrown26.SurfaceGraphicsPath.CloseFigure();
                startcrown26.SurfacePoint = new PointF(153, 114);
                startcrown26.SurfaceType = SurfaceTypes.SCBStart;

                tooth15.StartSurfacesCollection.Add(startcrown26);

                StartCrownSurface startcrown27 = new StartCrownSurface(OpusBitConverter.ToByte(15));
                // The occlusal rectangle of 15 is x 155–165, y 129–138, with its label point at
                // (153,124).
                startcrown27.SurfaceGraphicsPath.AddLine(155, 129, 155, 138);
                startcrown27.SurfaceGraphicsPath.AddLine(155, 138, 165, 138);
                startcrown27.SurfaceGraphicsPath.AddLine(165, 138, 165, 129);
                startcrown27.SurfaceGraphicsPath.CloseFigure();
                startcrown27.SurfacePoint = new PointF(153, 124);
                startcrown27.SurfaceType = SurfaceTypes.SCOStart;

                tooth15.StartSurfacesCollection.Add(startcrown27);

            }

            // The triangle rectangle of 15 is x 151–170, y 82–96, with its apex at (160,89).
            StartTriangleSurface startflattop10 = new StartTriangleSurface(OpusBitConverter.ToByte(15));
            startflattop10.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(170, 82), new System.Drawing.Point(151, 82), new System.Drawing.Point(160, 89) });
            startflattop10.SurfaceType = SurfaceTypes.FlatTop;

            tooth15.StartSurfacesCollection.Add(startflattop10);

            StartTriangleSurface startflatbottom10 = new StartTriangleSurface(OpusBitConverter.ToByte(15));
            startflatbottom10.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(170, 96), new System.Drawing.Point(151, 96), new System.Drawing.Point(160, 89) });
            startflatbottom10.SurfaceType = SurfaceTypes.FlatBottom;

            tooth15.StartSurfacesCollection.Add(startflatbottom10);


            StartTriangleSurface startflatleft10 = new StartTriangleSurface(OpusBitConverter.ToByte(15));
            startflatleft10.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(160, 89), new System.Drawing.Point(151, 82), new System.Drawing.Point(151, 96)});
            startflatleft10.SurfaceType = SurfaceTypes.FlatLeft;

            tooth15.StartSurfacesCollection.Add(startflatleft10);


            StartTriangleSurface startflatright10 = new StartTriangleSurface(OpusBitConverter.ToByte(15));
            startflatright10.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(160, 89), new System.Drawing.Point(170, 82), new System.Drawing.Point(170, 96) });
            startflatright10.SurfaceType = SurfaceTypes.FlatRight;

            tooth15.StartSurfacesCollection.Add(startflatright10);

            StartRootSurface startroot16 = new StartRootSurface(OpusBitConverter.ToByte(15));
            // Tooth 15 has two roots: RB at x 155–160 and RPM at x 163–168, both with tips near y
            // 34.
            startroot16.SurfaceGraphicsPath.AddLine(160, 96, 160, 82);
            startroot16.SurfaceGraphicsPath.AddCurve(new Point[] { new Point(160, 82), new Point(160, 61), new Point(164, 34), new Point(160, 34), new Point(155, 61), new Point(155, 82) });
            startroot16.SurfaceGraphicsPath.AddLine(155, 82, 155, 96);
            startroot16.SurfaceGraphicsPath.CloseFigure();
            startroot16.SurfaceType = SurfaceTypes.RBStart;

            StartRootSurface startroot17 = new StartRootSurface(OpusBitConverter.ToByte(15));
            startroot17.SurfaceGraphicsPath.AddLine(168, 96, 168, 82);
            startroot17.SurfaceGraphicsPath.AddCurve(new Point[] { new Point(168, 82), new Point(168, 61), new Point(170, 34), new Point(166, 34), new Point(163, 61), new Point(163, 82) });
            startroot17.SurfaceGraphicsPath.AddLine(163, 82, 163, 96);
            startroot17.SurfaceGraphicsPath.CloseFigure();
            startroot17.SurfaceType = SurfaceTypes.RPMStart;

            // The short outline for the buccal root is added after both full outlines have been
            // built. It spans x 157–164 from the base up to y 61.
            startroot16.ShortRootPath.AddLine(164, 96, 164, 82);
            startroot16.ShortRootPath.AddCurve(new Point[] { new Point(164, 82), new Point(164, 61), new Point(160, 61), new Point(157, 82) });
            startroot16.ShortRootPath.AddLine(157, 82, 157, 96);
            startroot16.ShortRootPath.CloseFigure();

            // Both roots are added only after the triangles, which keeps the roots-last order that
            // the mirror loops depend on.
            tooth15.StartSurfacesCollection.Add(startroot16);
            tooth15.StartSurfacesCollection.Add(startroot17);



            #endregion "15"

            #region "14"

            // Tooth 14 uses the crown box x 181–217, y 108–158, with the occlusal rectangle x
            // 193–205, y 129–138. Like 15, it always gets five single crown pieces.
            Tooth2 tooth14 = new Tooth2(OpusBitConverter.ToByte(14));

            if ((_visibleAreas & RecordGraphicAreas.CROWNS) != 0)
            {
                StartCrownSurface startcrown28 = new StartCrownSurface(OpusBitConverter.ToByte(14));
                // The distal piece of 14 starts at the occlusal corner (193,129), goes down to
                // (193,138), out to (181,148) and up to (181,118).
                startcrown28.SurfaceGraphicsPath.AddLine(193, 129, 193, 138);
                startcrown28.SurfaceGraphicsPath.AddLine(193, 138, 181, 148);
                startcrown28.SurfaceGraphicsPath.AddLine(181, 148, 181, 118);
                startcrown28.SurfaceGraphicsPath.CloseFigure();
                startcrown28.SurfacePoint = new PointF(182, 124);
                startcrown28.SurfaceType = SurfaceTypes.SCDStart;

                tooth14.StartSurfacesCollection.Add(startcrown28);

                StartCrownSurface startcrown29 = new StartCrownSurface(OpusBitConverter.ToByte(14));
                // The mesial piece of 14 spans the bottom edge from x 181 to x 217 at y 158 and
                // climbs the slants to the occlusal corners.
                startcrown29.SurfaceGraphicsPath.AddLine(193, 138, 181, 148);
                startcrown29.SurfaceGraphicsPath.AddLine(181, 148, 181, 158);
                startcrown29.SurfaceGraphicsPath.AddLine(181, 158, 217, 158);
                startcrown29.SurfaceGraphicsPath.AddLine(217, 158, 217, 149);
                startcrown29.SurfaceGraphicsPath.AddLine(217, 149, 205, 138);
                startcrown29.SurfaceGraphicsPath.CloseFigure();
                startcrown29.SurfacePoint = new PointF(192, 138);
                startcrown29.SurfaceType = SurfaceTypes.SCMStart;

                tooth14.StartSurfacesCollection.Add(startcrown29);

                StartCrownSurface startcrown30 = new StartCrownSurface(OpusBitConverter.ToByte(14));
                // The lingual piece of 14 is (205,138), (217,149), (217,118), (205,129).
                startcrown30.SurfaceGraphicsPath.AddLine(205, 138, 217, 149);
                startcrown30.SurfaceGraphicsPath.AddLine(217, 149, 217, 118);
                startcrown30.SurfaceGraphicsPath.AddLine(217, 118, 205, 129);
                startcrown30.SurfaceGraphicsPath.CloseFigure();
                startcrown30.SurfacePoint = new PointF(202, 124);
                startcrown30.SurfaceType = SurfaceTypes.SCLStart;

                tooth14.StartSurfacesCollection.Add(startcrown30);

                StartCrownSurface startcrown31 = new StartCrownSurface(OpusBitConverter.ToByte(14));
                // The buccal piece of 14 runs along the occlusal top from (205,129) to (193,129),
                // then across the top edge at y 108.
                startcrown31.SurfaceGraphicsPath.AddLine(205, 129, 193, 129);
                startcrown31.SurfaceGraphicsPath.AddLine(193, 129, 181, 118);
                startcrown31.SurfaceGraphicsPath.AddLine(181, 118, 181, 108);
                startcrown31.SurfaceGraphicsPath.AddLine(181, 108, 217, 108);
                startcrown31.SurfaceGraphicsPath.AddLine(217, 108, 217, 118);
                startcrown31.SurfaceGraphicsPath.CloseFigure();
                startcrown31.SurfacePoint = new PointF(192, 114);
                startcrown31.SurfaceType = SurfaceTypes.SCBStart;

                tooth14.StartSurfacesCollection.Add(startcrown31);

                StartCrownSurface startcrown32 = new StartCrownSurface(OpusBitConverter.ToByte(14));
                // The occlusal rectangle of 14 is x 193–205, y 129–138, with its label point at
                // (194,125).
                startcrown32.SurfaceGraphicsPath.AddLine(193, 129, 193, 138);
                startcrown32.SurfaceGraphicsPath.AddLine(193, 138, 205, 138);
                startcrown32.SurfaceGraphicsPath.AddLine(205, 138, 205, 129);
                startcrown32.SurfaceGraphicsPath.CloseFigure();
                startcrown32.SurfacePoint = new PointF(194, 125);
                startcrown32.SurfaceType = SurfaceTypes.SCOStart;

                tooth14.StartSurfacesCollection.Add(startcrown32);
            }

            // The triangle rectangle of 14 is x 186–213, y 82–96, with its apex at (200,89).
            StartTriangleSurface startflattop11 = new StartTriangleSurface(OpusBitConverter.ToByte(14));
            startflattop11.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(213, 82), new System.Drawing.Point(186, 82), new System.Drawing.Point(200, 89) });
            startflattop11.SurfaceType = SurfaceTypes.FlatTop;

            tooth14.StartSurfacesCollection.Add(startflattop11);

            StartTriangleSurface startflatbottom11 = new StartTriangleSurface(OpusBitConverter.ToByte(14));
            startflatbottom11.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(200, 89), new System.Drawing.Point(186, 96), new System.Drawing.Point(213, 96) });
            startflatbottom11.SurfaceType = SurfaceTypes.FlatBottom;

            tooth14.StartSurfacesCollection.Add(startflatbottom11);


            StartTriangleSurface startflatleft11 = new StartTriangleSurface(OpusBitConverter.ToByte(14));
            startflatleft11.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(200, 89), new System.Drawing.Point(186, 82), new System.Drawing.Point(186, 96) });
            startflatleft11.SurfaceType = SurfaceTypes.FlatLeft;

            tooth14.StartSurfacesCollection.Add(startflatleft11);


            StartTriangleSurface startflatright11 = new StartTriangleSurface(OpusBitConverter.ToByte(14));
            startflatright11.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(200, 89), new System.Drawing.Point(213, 82), new System.Drawing.Point(213, 96) });
            startflatright11.SurfaceType = SurfaceTypes.FlatRight;

            tooth14.StartSurfacesCollection.Add(startflatright11);

            StartRootSurface startroot18 = new StartRootSurface(OpusBitConverter.ToByte(14));
            // The buccal root of 14 runs straight up to y 58 before its spline and reaches its tip
            // near (193,35). The spline ends at (191,82), from which a line returns to the base.
            startroot18.SurfaceGraphicsPath.AddLine(198, 96, 198, 58);
            startroot18.SurfaceGraphicsPath.AddCurve(new Point[] { new Point(198, 58), new Point(195, 38), new Point(193, 35), new Point(192, 39), new Point(193, 58), new Point(191, 82) });
            startroot18.SurfaceGraphicsPath.AddLine(191, 82, 191, 96);
            startroot18.SurfaceGraphicsPath.CloseFigure();
            startroot18.SurfaceType = SurfaceTypes.RBStart;

            startroot18.ShortRootPath.AddLine(198, 96, 198, 82);
            startroot18.ShortRootPath.AddCurve(new Point[] { new Point(198, 82), new Point(197, 61), new Point(192, 61), new Point(191, 82) });
            startroot18.ShortRootPath.AddLine(191, 82, 191, 96);
            startroot18.ShortRootPath.CloseFigure();

            tooth14.StartSurfacesCollection.Add(startroot18);

            StartRootSurface startroot19 = new StartRootSurface(OpusBitConverter.ToByte(14));
            // On the RPM root of 14 the spline ends at (201,58), and a single straight line runs
            // from there back down to y 96.
            startroot19.SurfaceGraphicsPath.AddLine(208, 96, 208, 82);
            startroot19.SurfaceGraphicsPath.AddCurve(new Point[] { new Point(208, 82), new Point(207, 70), new Point(206, 58), new Point(202, 38), new Point(199, 35), new Point(199, 39), new Point(201, 58)});
            startroot19.SurfaceGraphicsPath.AddLine(201, 58, 201, 96);
            startroot19.SurfaceGraphicsPath.CloseFigure();
            startroot19.SurfaceType = SurfaceTypes.RPMStart;

            startroot19.ShortRootPath.AddLine(208, 96, 208, 82);
            startroot19.ShortRootPath.AddCurve(new Point[] { new Point(208, 82), new Point(207, 61), new Point(202, 61), new Point(201, 82) });
            startroot19.ShortRootPath.AddLine(201, 82, 201, 96);
            startroot19.ShortRootPath.CloseFigure();

            tooth14.StartSurfacesCollection.Add(startroot19);



            #endregion "14"

            #region "45"

            // Tooth 45 uses the crown box x 145–181, y 165–218, with the occlusal rectangle x
            // 155–166, y 188–196. Its five crown pieces do not depend on the molar flags.
            Tooth2 tooth45 = new Tooth2(OpusBitConverter.ToByte(45));
            tooth45.IsUp = false;
            if ((_visibleAreas & RecordGraphicAreas.CROWNS) != 0)
            {
                // Crown Distal
                StartCrownSurface startcrown33 = new StartCrownSurface(OpusBitConverter.ToByte(45));
                // The distal piece of 45 is (155,188), (145,184), (145,203), (155,196), each y
                // plus _extraHeight.
                startcrown33.SurfaceGraphicsPath.AddLine(155, 188 + _extraHeight, 145, 184 + _extraHeight);
                startcrown33.SurfaceGraphicsPath.AddLine(145, 184 + _extraHeight, 145, 203 + _extraHeight);
                startcrown33.SurfaceGraphicsPath.AddLine(145, 203 + _extraHeight, 155, 196 + _extraHeight);
                startcrown33.SurfaceGraphicsPath.CloseFigure();
                startcrown33.SurfacePoint = new PointF(144, 184 + _extraHeight);
                startcrown33.SurfaceType = SurfaceTypes.SCDStart;

                tooth45.StartSurfacesCollection.Add(startcrown33);

                StartCrownSurface startcrown34 = new StartCrownSurface(OpusBitConverter.ToByte(45));
                // The bottom piece of 45 is typed SCBStart. Lower teeth here use SCB for the
                // bottom band and SCP for the top band, as the lower molars do.
                startcrown34.SurfaceGraphicsPath.AddLine(155, 196 + _extraHeight, 145, 203 + _extraHeight);
                startcrown34.SurfaceGraphicsPath.AddLine(145, 203 + _extraHeight, 145, 218 + _extraHeight);
                startcrown34.SurfaceGraphicsPath.AddLine(145, 218 + _extraHeight, 181, 218 + _extraHeight);
                startcrown34.SurfaceGraphicsPath.AddLine(181, 218 + _extraHeight, 181, 205 + _extraHeight);
                startcrown34.SurfaceGraphicsPath.AddLine(181, 205 + _extraHeight, 166, 196 + _extraHeight);
                startcrown34.SurfaceGraphicsPath.CloseFigure();
                // The label point's y is 197 plus _extraHeight, following the same offset as every
                // lower outline.
                startcrown34.SurfacePoint = new PointF(155, 197+ _extraHeight  );
                startcrown34.SurfaceType = SurfaceTypes.SCBStart;

                tooth45.StartSurfacesCollection.Add(startcrown34);

                // Crown Lingual
                StartCrownSurface startcrown35 = new StartCrownSurface(OpusBitConverter.ToByte(45));
                // The lingual piece of 45 runs from the occlusal side x 166 out to the crown edge
                // x 181, between y 173 and y 205.
                startcrown35.SurfaceGraphicsPath.AddLine(166, 196 + _extraHeight, 166, 188 + _extraHeight);
                startcrown35.SurfaceGraphicsPath.AddLine(166, 188 + _extraHeight, 181, 173 + _extraHeight);
                startcrown35.SurfaceGraphicsPath.AddLine(181, 173 + _extraHeight, 181, 205 + _extraHeight);
                startcrown35.SurfaceGraphicsPath.CloseFigure();
                startcrown35.SurfacePoint = new PointF(164, 184 + _extraHeight);
                startcrown35.SurfaceType = SurfaceTypes.SCLStart;

                tooth45.StartSurfacesCollection.Add(startcrown35);

                StartCrownSurface startcrown36 = new StartCrownSurface(OpusBitConverter.ToByte(45));
                // The palatal piece of 45 runs along the occlusal top from (166,188) to (155,188)
                // and spans the top edge y 165 from x 145 to x 181.
                startcrown36.SurfaceGraphicsPath.AddLine(166, 188 + _extraHeight, 155, 188 + _extraHeight);
                startcrown36.SurfaceGraphicsPath.AddLine(155, 188 + _extraHeight, 145, 184 + _extraHeight);
                startcrown36.SurfaceGraphicsPath.AddLine(145, 184 + _extraHeight, 145, 165 + _extraHeight);
                startcrown36.SurfaceGraphicsPath.AddLine(145, 165 + _extraHeight, 181, 165 + _extraHeight);
                startcrown36.SurfaceGraphicsPath.AddLine(181, 165 + _extraHeight, 181, 173 + _extraHeight);
                startcrown36.SurfaceGraphicsPath.CloseFigure();
                startcrown36.SurfacePoint = new PointF(154, 176 + _extraHeight);
                startcrown36.SurfaceType = SurfaceTypes.SCPStart;

                tooth45.StartSurfacesCollection.Add(startcrown36);

                StartCrownSurface startcrown37 = new StartCrownSurface(OpusBitConverter.ToByte(45));
                // The occlusal rectangle of 45 is x 155–166, y 188–196, traced clockwise from its
                // top-left corner.
                startcrown37.SurfaceGraphicsPath.AddLine(155, 188 + _extraHeight, 166, 188 + _extraHeight);
                startcrown37.SurfaceGraphicsPath.AddLine(166, 188 + _extraHeight, 166, 196 + _extraHeight);
                startcrown37.SurfaceGraphicsPath.AddLine(166, 196 + _extraHeight, 155, 196 + _extraHeight);
                startcrown37.SurfaceGraphicsPath.CloseFigure();
                startcrown37.SurfacePoint = new PointF(154, 184 + _extraHeight);
                startcrown37.SurfaceType = SurfaceTypes.SCOStart;

                tooth45.StartSurfacesCollection.Add(startcrown37);
            }

            // The triangle rectangle of 45 is x 153–177, y 232–246, with its apex at (165,239).
            StartTriangleSurface startflattop12 = new StartTriangleSurface(OpusBitConverter.ToByte(45));
            startflattop12.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(153, 232 + _extraHeight), new System.Drawing.Point(165, 239 + _extraHeight), new System.Drawing.Point(177, 232 + _extraHeight) });
            startflattop12.SurfaceType = SurfaceTypes.FlatTop;

            tooth45.StartSurfacesCollection.Add(startflattop12);

            StartTriangleSurface startflatbottom12 = new StartTriangleSurface(OpusBitConverter.ToByte(45));
            startflatbottom12.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(165, 239 + _extraHeight), new System.Drawing.Point(153, 246 + _extraHeight), new System.Drawing.Point(177, 246 + _extraHeight) });
            startflatbottom12.SurfaceType = SurfaceTypes.FlatBottom;

            tooth45.StartSurfacesCollection.Add(startflatbottom12);


            StartTriangleSurface startflatleft12 = new StartTriangleSurface(OpusBitConverter.ToByte(45));
            startflatleft12.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(165, 239 + _extraHeight), new System.Drawing.Point(153, 246 + _extraHeight), new System.Drawing.Point(153, 232 + _extraHeight) });
            startflatleft12.SurfaceType = SurfaceTypes.FlatLeft;

            tooth45.StartSurfacesCollection.Add(startflatleft12);


            StartTriangleSurface startflatright12 = new StartTriangleSurface(OpusBitConverter.ToByte(45));
            startflatright12.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(165, 239 + _extraHeight), new System.Drawing.Point(177, 232 + _extraHeight), new System.Drawing.Point(177, 246 + _extraHeight) });
            startflatright12.SurfaceType = SurfaceTypes.FlatRight;

            tooth45.StartSurfacesCollection.Add(startflatright12);

            // Root Lingual
            StartRootSurface startroot20 = new StartRootSurface(OpusBitConverter.ToByte(45));
            // Tooth 45 has a single root typed RLStart. It is x 160–170 at the base, with its tip
            // at (164,302).
            startroot20.SurfaceGraphicsPath.AddLine(160, 232 + _extraHeight, 160, 246 + _extraHeight);
            startroot20.SurfaceGraphicsPath.AddCurve(new Point[] { new Point(160, 246 + _extraHeight), new Point(162, 280 + _extraHeight), new Point(164, 302 + _extraHeight), new Point(169, 280 + _extraHeight), new Point(170, 246 + _extraHeight) });
            startroot20.SurfaceGraphicsPath.AddLine(170, 246 + _extraHeight, 170, 232 + _extraHeight);
            startroot20.SurfaceGraphicsPath.CloseFigure();
            startroot20.SurfaceType = SurfaceTypes.RLStart;

            // The short outline of 45's root drops only to y 267, between x 163 and x 167.
            startroot20.ShortRootPath.AddLine(160, 232 + _extraHeight, 160, 246 + _extraHeight);
            startroot20.ShortRootPath.AddCurve(new Point[] { new Point(160, 246 + _extraHeight), new Point(163, 267 + _extraHeight),new Point(167, 267 + _extraHeight), new Point(170, 246 + _extraHeight) });
            startroot20.ShortRootPath.AddLine(170, 246 + _extraHeight, 170, 232 + _extraHeight);
            startroot20.ShortRootPath.CloseFigure();

            tooth45.StartSurfacesCollection.Add(startroot20);


            #endregion "45"

            #region "44"

            // Tooth 44 uses the crown box x 183–220, y 165–218, with the occlusal rectangle x
            // 193–206, y 190–198.
            Tooth2 tooth44 = new Tooth2(OpusBitConverter.ToByte(44));
            tooth44.IsUp = false;
            if ((_visibleAreas & RecordGraphicAreas.CROWNS) != 0)
            {
                #region Distal
                StartCrownSurface startcrown38 = new StartCrownSurface(OpusBitConverter.ToByte(44));
                // The distal piece of 44 is (193,190), (183,185), (183,205), (193,198), with its
                // label point at (184,187).
                startcrown38.SurfaceGraphicsPath.AddLine(193, 190 + _extraHeight, 183, 185 + _extraHeight);
                startcrown38.SurfaceGraphicsPath.AddLine(183, 185 + _extraHeight, 183, 205 + _extraHeight);
                startcrown38.SurfaceGraphicsPath.AddLine(183, 205 + _extraHeight, 193, 198 + _extraHeight);
                startcrown38.SurfaceGraphicsPath.CloseFigure();
                startcrown38.SurfacePoint = new PointF(184, 187 + _extraHeight);
                startcrown38.SurfaceType = SurfaceTypes.SCDStart;

                tooth44.StartSurfacesCollection.Add(startcrown38);
                #endregion

                #region Mesial
                StartCrownSurface startcrown39 = new StartCrownSurface(OpusBitConverter.ToByte(44));
                // This bottom piece of 44 is typed SCBStart and spans the bottom edge from x 183
                // to x 220 at y 218.
                startcrown39.SurfaceGraphicsPath.AddLine(193, 198 + _extraHeight, 183, 205 + _extraHeight);
                startcrown39.SurfaceGraphicsPath.AddLine(183, 205 + _extraHeight, 183, 218 + _extraHeight);
                startcrown39.SurfaceGraphicsPath.AddLine(183, 218 + _extraHeight, 220, 218 + _extraHeight);
                startcrown39.SurfaceGraphicsPath.AddLine(220, 218 + _extraHeight, 220, 208 + _extraHeight);
                startcrown39.SurfaceGraphicsPath.AddLine(220, 208 + _extraHeight, 206, 198 + _extraHeight);
                startcrown39.SurfaceGraphicsPath.CloseFigure();
                startcrown39.SurfacePoint = new PointF(194, 198 + _extraHeight);
                startcrown39.SurfaceType = SurfaceTypes.SCBStart;

                tooth44.StartSurfacesCollection.Add(startcrown39);
                #endregion

                #region Lingual
                StartCrownSurface startcrown40 = new StartCrownSurface(OpusBitConverter.ToByte(44));
                // The lingual piece of 44 is (206,198), (220,208), (220,180), (206,190).
                startcrown40.SurfaceGraphicsPath.AddLine(206, 198 + _extraHeight, 220, 208 + _extraHeight);
                startcrown40.SurfaceGraphicsPath.AddLine(220, 208 + _extraHeight, 220, 180 + _extraHeight);
                startcrown40.SurfaceGraphicsPath.AddLine(220, 180 + _extraHeight, 206, 190 + _extraHeight);
                startcrown40.SurfaceGraphicsPath.CloseFigure();
                startcrown40.SurfacePoint = new PointF(204, 187 + _extraHeight);
                startcrown40.SurfaceType = SurfaceTypes.SCLStart;

                tooth44.StartSurfacesCollection.Add(startcrown40);

                StartCrownSurface startcrown41 = new StartCrownSurface(OpusBitConverter.ToByte(44));
                // The top piece of 44 is typed SCPStart and runs along the occlusal top from
                // (206,190) to (193,190).
                startcrown41.SurfaceGraphicsPath.AddLine(206, 190 + _extraHeight, 193, 190 + _extraHeight);
                startcrown41.SurfaceGraphicsPath.AddLine(193, 190 + _extraHeight, 183, 185 + _extraHeight);
                startcrown41.SurfaceGraphicsPath.AddLine(183, 185 + _extraHeight, 183, 165 + _extraHeight);
                startcrown41.SurfaceGraphicsPath.AddLine(183, 165 + _extraHeight, 220, 165 + _extraHeight);
                startcrown41.SurfaceGraphicsPath.AddLine(220, 165 + _extraHeight, 220, 180 + _extraHeight);
                startcrown41.SurfaceGraphicsPath.CloseFigure();
                startcrown41.SurfacePoint = new PointF(193, 176 + _extraHeight);
                startcrown41.SurfaceType = SurfaceTypes.SCPStart;

                tooth44.StartSurfacesCollection.Add(startcrown41);
                #endregion

                #region Buccal
                StartCrownSurface startcrown42 = new StartCrownSurface(OpusBitConverter.ToByte(44));
                // The central rectangle of 44 is typed SCOStart, x 193–206, y 190–198.
                startcrown42.SurfaceGraphicsPath.AddLine(193, 190 + _extraHeight, 193, 198 + _extraHeight);
                startcrown42.SurfaceGraphicsPath.AddLine(193, 198 + _extraHeight, 206, 198 + _extraHeight);
                startcrown42.SurfaceGraphicsPath.AddLine(206, 198 + _extraHeight, 206, 190 + _extraHeight);
                startcrown42.SurfaceGraphicsPath.CloseFigure();
                startcrown42.SurfacePoint = new PointF(193, 187 + _extraHeight);
                startcrown42.SurfaceType = SurfaceTypes.SCOStart;

                tooth44.StartSurfacesCollection.Add(startcrown42);
                #endregion

            }

            // The triangle rectangle of 44 is x 190–212, y 232–246, with its apex at (201,239).
            StartTriangleSurface startflattop13 = new StartTriangleSurface(OpusBitConverter.ToByte(44));
            startflattop13.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(201, 239 + _extraHeight), new System.Drawing.Point(190, 232 + _extraHeight), new System.Drawing.Point(212, 232 + _extraHeight) });
            startflattop13.SurfaceType = SurfaceTypes.FlatTop;

            tooth44.StartSurfacesCollection.Add(startflattop13);

            StartTriangleSurface startflatbottom13 = new StartTriangleSurface(OpusBitConverter.ToByte(44));
            startflatbottom13.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(201, 239 + _extraHeight), new System.Drawing.Point(190, 246 + _extraHeight), new System.Drawing.Point(212, 246 + _extraHeight) });
            startflatbottom13.SurfaceType = SurfaceTypes.FlatBottom;

            tooth44.StartSurfacesCollection.Add(startflatbottom13);


            StartTriangleSurface startflatleft13 = new StartTriangleSurface(OpusBitConverter.ToByte(44));
            startflatleft13.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(201, 239 + _extraHeight), new System.Drawing.Point(190, 232 + _extraHeight), new System.Drawing.Point(190, 246 + _extraHeight) });
            startflatleft13.SurfaceType = SurfaceTypes.FlatLeft;

            tooth44.StartSurfacesCollection.Add(startflatleft13);


            StartTriangleSurface startflatright13 = new StartTriangleSurface(OpusBitConverter.ToByte(44));
            startflatright13.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(201, 239 + _extraHeight), new System.Drawing.Point(212, 232 + _extraHeight), new System.Drawing.Point(212, 246 + _extraHeight) });
            startflatright13.SurfaceType = SurfaceTypes.FlatRight;

            tooth44.StartSurfacesCollection.Add(startflatright13);

            // Root Lingual
            StartRootSurface startroot21 = new StartRootSurface(OpusBitConverter.ToByte(44));
            // The root of 44 ends its spline directly at (206,232) instead of adding a second
            // straight side. CloseFigure then draws the top edge from there back to (197,232).
            startroot21.SurfaceGraphicsPath.AddLine(197, 232 + _extraHeight, 197, 246 + _extraHeight);
            startroot21.SurfaceGraphicsPath.AddCurve(new Point[] { new Point(197, 246 + _extraHeight), new Point(199, 270 + _extraHeight), new Point(204, 290 + _extraHeight), new Point(206, 303 + _extraHeight), new Point(208, 290 + _extraHeight), new Point(206, 232 + _extraHeight) });
            startroot21.SurfaceGraphicsPath.CloseFigure();
            startroot21.SurfaceType = SurfaceTypes.RLStart;

            startroot21.ShortRootPath.AddLine(197, 232 + _extraHeight, 197, 246 + _extraHeight);
            // The short outline of 44's root keeps both straight sides, from y 232 to y 246 at x
            // 197 and x 206.
            startroot21.ShortRootPath.AddCurve(new Point[] { new Point(197, 246 + _extraHeight), new Point(201, 267 + _extraHeight),  new Point(205, 267 + _extraHeight), new Point(206, 246 + _extraHeight) });
            startroot21.ShortRootPath.AddLine(206, 246 + _extraHeight, 206, 232 + _extraHeight);
            startroot21.ShortRootPath.CloseFigure();

            tooth44.StartSurfacesCollection.Add(startroot21);
            #endregion "44"

            #region "13"

            // Tooth 13 uses the crown box x 219–258, y 108–158, with the occlusal rectangle x
            // 235–245, y 131–139.
            Tooth2 tooth13 = new Tooth2(OpusBitConverter.ToByte(13));

            if ((_visibleAreas & RecordGraphicAreas.CROWNS) != 0)
            {
                StartCrownSurface startcrown43 = new StartCrownSurface(OpusBitConverter.ToByte(13));
                // The distal piece of 13 is (235,131), (235,139), (219,143), (219,122).
                startcrown43.SurfaceGraphicsPath.AddLine(235, 131, 235, 139);
                startcrown43.SurfaceGraphicsPath.AddLine(235, 139, 219, 143);
                startcrown43.SurfaceGraphicsPath.AddLine(219, 143, 219, 122);
                startcrown43.SurfaceGraphicsPath.CloseFigure();
                startcrown43.SurfacePoint = new PointF(220, 124);
                startcrown43.SurfaceType = SurfaceTypes.SCDStart;

                tooth13.StartSurfacesCollection.Add(startcrown43);


                // Crown Mesial
                StartCrownSurface startcrown44 = new StartCrownSurface(OpusBitConverter.ToByte(13));
                // The mesial piece of 13 starts along the occlusal bottom edge from (235,139) to
                // (245,139) and spans the bottom edge y 158 from x 219 to x 258.
                startcrown44.SurfaceGraphicsPath.AddLine(235, 139, 245, 139);
                startcrown44.SurfaceGraphicsPath.AddLine(245, 139, 258, 145);
                startcrown44.SurfaceGraphicsPath.AddLine(258, 145, 258, 158);
                startcrown44.SurfaceGraphicsPath.AddLine(258, 158, 219, 158);
                startcrown44.SurfaceGraphicsPath.AddLine(219, 158, 219, 143);
                startcrown44.SurfaceGraphicsPath.CloseFigure();
                startcrown44.SurfacePoint = new PointF(233, 136);
                startcrown44.SurfaceType = SurfaceTypes.SCMStart;

                tooth13.StartSurfacesCollection.Add(startcrown44);


                // Crown Lingual
                StartCrownSurface startcrown45 = new StartCrownSurface(OpusBitConverter.ToByte(13));
                // The lingual piece of 13 is (245,139), (258,145), (258,122), (245,131).
                startcrown45.SurfaceGraphicsPath.AddLine(245, 139, 258, 145);
                startcrown45.SurfaceGraphicsPath.AddLine(258, 145, 258, 122);
                startcrown45.SurfaceGraphicsPath.AddLine(258, 122, 245, 131);
                startcrown45.SurfaceGraphicsPath.CloseFigure();
                startcrown45.SurfacePoint = new PointF(242, 124);
                startcrown45.SurfaceType = SurfaceTypes.SCLStart;

                tooth13.StartSurfacesCollection.Add(startcrown45);

                StartCrownSurface startcrown46 = new StartCrownSurface(OpusBitConverter.ToByte(13));
                // The buccal piece of 13 spans the top edge y 108 and ends at the occlusal corner
                // (235,131).
                startcrown46.SurfaceGraphicsPath.AddLine(245, 131, 258, 122);
                startcrown46.SurfaceGraphicsPath.AddLine(258, 122, 258, 108);
                startcrown46.SurfaceGraphicsPath.AddLine(258, 108, 219, 108);
                startcrown46.SurfaceGraphicsPath.AddLine(219, 108, 219, 122);
                startcrown46.SurfaceGraphicsPath.AddLine(219, 122, 235, 131);
                startcrown46.SurfaceGraphicsPath.CloseFigure();
                startcrown46.SurfacePoint = new PointF(233, 113);
                startcrown46.SurfaceType = SurfaceTypes.SCBStart;

                tooth13.StartSurfacesCollection.Add(startcrown46);

                StartCrownSurface startcrown47 = new StartCrownSurface(OpusBitConverter.ToByte(13));
                // The occlusal rectangle of 13 is x 235–245, y 131–139, with its label point at
                // (235,127).
                startcrown47.SurfaceGraphicsPath.AddLine(235, 131, 235, 139);
                startcrown47.SurfaceGraphicsPath.AddLine(235, 139, 245, 139);
                startcrown47.SurfaceGraphicsPath.AddLine(245, 139, 245, 131);
                startcrown47.SurfaceGraphicsPath.CloseFigure();
                startcrown47.SurfacePoint = new PointF(235, 127);
                startcrown47.SurfaceType = SurfaceTypes.SCOStart;

                tooth13.StartSurfacesCollection.Add(startcrown47);

            }


            // The triangle rectangle of 13 is x 225–248, y 82–96, with its apex at (237,89).
            StartTriangleSurface startflattop14 = new StartTriangleSurface(OpusBitConverter.ToByte(13));
            startflattop14.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(248, 82), new System.Drawing.Point(225, 82), new System.Drawing.Point(237, 89) });
            startflattop14.SurfaceType = SurfaceTypes.FlatTop;

            tooth13.StartSurfacesCollection.Add(startflattop14);

            StartTriangleSurface startflatbottom14 = new StartTriangleSurface(OpusBitConverter.ToByte(13));
            startflatbottom14.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(237, 89), new System.Drawing.Point(225, 96), new System.Drawing.Point(248, 96) });
            startflatbottom14.SurfaceType = SurfaceTypes.FlatBottom;

            tooth13.StartSurfacesCollection.Add(startflatbottom14);


            StartTriangleSurface startflatleft14 = new StartTriangleSurface(OpusBitConverter.ToByte(13));
            startflatleft14.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(237, 89), new System.Drawing.Point(225, 82), new System.Drawing.Point(225, 96) });
            startflatleft14.SurfaceType = SurfaceTypes.FlatLeft;

            tooth13.StartSurfacesCollection.Add(startflatleft14);


            StartTriangleSurface startflatright14 = new StartTriangleSurface(OpusBitConverter.ToByte(13));
            startflatright14.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(237, 89), new System.Drawing.Point(248, 96), new System.Drawing.Point(248, 82) });
            startflatright14.SurfaceType = SurfaceTypes.FlatRight;

            tooth13.StartSurfacesCollection.Add(startflatright14);

            StartRootSurface startroot22 = new StartRootSurface(OpusBitConverter.ToByte(13));
            // The root of 13 is typed RLStart and leans left to a tip near (223,24), the smallest
            // y of any root here. Its straight right side runs from y 96 to y 71.
            startroot22.SurfaceGraphicsPath.AddLine(241, 96, 241, 71);
            startroot22.SurfaceGraphicsPath.AddCurve(new Point[] { new Point(241, 71), new Point(239, 58), new Point(235, 40), new Point(226, 26), new Point(223, 24), new Point(223, 26), new Point(228, 40), new Point(232, 58), new Point(234, 82) });
            startroot22.SurfaceGraphicsPath.AddLine(234, 82, 234, 96);
            startroot22.SurfaceGraphicsPath.CloseFigure();
            startroot22.SurfaceType = SurfaceTypes.RLStart;

            // The short outline of 13's root is x 234–241 at the base and its spline rises only to
            // y 61.
            startroot22.ShortRootPath.AddLine(241, 96, 241, 82);
            startroot22.ShortRootPath.AddCurve(new Point[] { new Point(241, 82), new Point(240, 61), new Point(236, 61), new Point(234, 82) });
            startroot22.ShortRootPath.AddLine(234, 82, 234, 96);
            startroot22.ShortRootPath.CloseFigure();

            tooth13.StartSurfacesCollection.Add(startroot22);



            #endregion "13"

            #region "12"

            // Tooth 12 uses the crown box x 260–293, y 108–158, with the occlusal rectangle x
            // 272–281, y 128–136.
            Tooth2 tooth12 = new Tooth2(OpusBitConverter.ToByte(12));

            if ((_visibleAreas & RecordGraphicAreas.CROWNS) != 0)
            {
                StartCrownSurface startcrown48 = new StartCrownSurface(OpusBitConverter.ToByte(12));
                // The distal piece of 12 is (272,128), (260,121), (260,142), (272,136).
                startcrown48.SurfaceGraphicsPath.AddLine(272, 128, 260, 121);
                startcrown48.SurfaceGraphicsPath.AddLine(260, 121, 260, 142);
                startcrown48.SurfaceGraphicsPath.AddLine(260, 142, 272, 136);
                startcrown48.SurfaceGraphicsPath.CloseFigure();
                startcrown48.SurfacePoint = new PointF(262, 124);
                startcrown48.SurfaceType = SurfaceTypes.SCDStart;

                tooth12.StartSurfacesCollection.Add(startcrown48);


                // Crown Mesial
                StartCrownSurface startcrown49 = new StartCrownSurface(OpusBitConverter.ToByte(12));
                // The mesial piece of 12 spans the bottom edge y 158 from x 260 to x 293.
                startcrown49.SurfaceGraphicsPath.AddLine(272, 136, 260, 142);
                startcrown49.SurfaceGraphicsPath.AddLine(260, 142, 260, 158);
                startcrown49.SurfaceGraphicsPath.AddLine(260, 158, 293, 158);
                startcrown49.SurfaceGraphicsPath.AddLine(293, 158, 293, 142);
                startcrown49.SurfaceGraphicsPath.AddLine(293, 142, 281, 136);
                startcrown49.SurfaceGraphicsPath.CloseFigure();
                startcrown49.SurfacePoint = new PointF(270, 134);
                startcrown49.SurfaceType = SurfaceTypes.SCMStart;

                tooth12.StartSurfacesCollection.Add(startcrown49);


                // Crown Lingual
                StartCrownSurface startcrown51 = new StartCrownSurface(OpusBitConverter.ToByte(12));
                // The lingual piece of 12 is (281,136), (281,128), (293,120), (293,142).
                startcrown51.SurfaceGraphicsPath.AddLine(281, 136, 281, 128);
                startcrown51.SurfaceGraphicsPath.AddLine(281, 128, 293, 120);
                startcrown51.SurfaceGraphicsPath.AddLine(293, 120, 293, 142);
                startcrown51.SurfaceGraphicsPath.CloseFigure();
                startcrown51.SurfacePoint = new PointF(278, 124);
                startcrown51.SurfaceType = SurfaceTypes.SCLStart;

                tooth12.StartSurfacesCollection.Add(startcrown51);

                StartCrownSurface startcrown52 = new StartCrownSurface(OpusBitConverter.ToByte(12));
                // The buccal piece of 12 runs along the occlusal top from (281,128) to (272,128)
                // and across the top edge y 108.
                startcrown52.SurfaceGraphicsPath.AddLine(293, 120, 281, 128);
                startcrown52.SurfaceGraphicsPath.AddLine(281, 128, 272, 128);
                startcrown52.SurfaceGraphicsPath.AddLine(272, 128, 260, 121);
                startcrown52.SurfaceGraphicsPath.AddLine(260, 121, 260, 108);
                startcrown52.SurfaceGraphicsPath.AddLine(260, 108, 293, 108);
                startcrown52.SurfaceGraphicsPath.CloseFigure();
                startcrown52.SurfacePoint = new PointF(270, 114);
                startcrown52.SurfaceType = SurfaceTypes.SCBStart;

                tooth12.StartSurfacesCollection.Add(startcrown52);

                StartCrownSurface startcrown53 = new StartCrownSurface(OpusBitConverter.ToByte(12));
                // The occlusal rectangle of 12 is x 272–281, y 128–136.
                startcrown53.SurfaceGraphicsPath.AddLine(281, 128, 281, 136);
                startcrown53.SurfaceGraphicsPath.AddLine(281, 136, 272, 136);
                startcrown53.SurfaceGraphicsPath.AddLine(272, 136, 272, 128);
                startcrown53.SurfaceGraphicsPath.CloseFigure();
                startcrown53.SurfacePoint = new PointF(270, 124);
                startcrown53.SurfaceType = SurfaceTypes.SCOStart;

                tooth12.StartSurfacesCollection.Add(startcrown53);
            }

            // The triangle rectangle of 12 is x 267–284, y 82–96, with its apex at (276,89).
            StartTriangleSurface startflattop15 = new StartTriangleSurface(OpusBitConverter.ToByte(12));
            startflattop15.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(284, 82), new System.Drawing.Point(267, 82), new System.Drawing.Point(276, 89) });
            startflattop15.SurfaceType = SurfaceTypes.FlatTop;

            tooth12.StartSurfacesCollection.Add(startflattop15);

            StartTriangleSurface startflatbottom15 = new StartTriangleSurface(OpusBitConverter.ToByte(12));
            startflatbottom15.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(276, 89), new System.Drawing.Point(267, 96), new System.Drawing.Point(284, 96) });
            startflatbottom15.SurfaceType = SurfaceTypes.FlatBottom;

            tooth12.StartSurfacesCollection.Add(startflatbottom15);


            StartTriangleSurface startflatleft15 = new StartTriangleSurface(OpusBitConverter.ToByte(12));
            startflatleft15.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(276, 89), new System.Drawing.Point(267, 82), new System.Drawing.Point(267, 96) });
            startflatleft15.SurfaceType = SurfaceTypes.FlatLeft;

            tooth12.StartSurfacesCollection.Add(startflatleft15);


            StartTriangleSurface startflatright15 = new StartTriangleSurface(OpusBitConverter.ToByte(12));
            startflatright15.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(276, 89), new System.Drawing.Point(284, 82), new System.Drawing.Point(284, 96) });
            startflatright15.SurfaceType = SurfaceTypes.FlatRight;

            tooth12.StartSurfacesCollection.Add(startflatright15);

            StartRootSurface startroot23 = new StartRootSurface(OpusBitConverter.ToByte(12));
            // The root of 12 has straight sides up to y 46 and a short five-point spline tip at
            // (272,31).
            startroot23.SurfaceGraphicsPath.AddLine(279, 96, 279, 46);
            startroot23.SurfaceGraphicsPath.AddCurve(new Point[] { new Point(279, 46), new Point(276, 37), new Point(272, 31), new Point(273, 37), new Point(273, 46) });
            startroot23.SurfaceGraphicsPath.AddLine(273, 46, 273, 96);
            startroot23.SurfaceGraphicsPath.CloseFigure();
            startroot23.SurfaceType = SurfaceTypes.RLStart;

            // The short outline of 12's root spans x 273–279 and rises only to y 61.
            startroot23.ShortRootPath.AddLine(279, 96, 279, 82);
            startroot23.ShortRootPath.AddCurve(new Point[] { new Point(279, 82), new Point(278, 61), new Point(274, 61), new Point(273, 82) });
            startroot23.ShortRootPath.AddLine(273, 82, 273, 96);
            startroot23.ShortRootPath.CloseFigure();

            tooth12.StartSurfacesCollection.Add(startroot23);

            #endregion "12"

            #region "11"

            // Tooth 11 uses the crown box x 295–335, y 108–158, with the occlusal rectangle x
            // 310–323, y 127–135. It is the last upper tooth drawn by hand.
            Tooth2 tooth11 = new Tooth2(OpusBitConverter.ToByte(11));

            if ((_visibleAreas & RecordGraphicAreas.CROWNS) != 0)
            {
                StartCrownSurface startcrown54 = new StartCrownSurface(OpusBitConverter.ToByte(11));
                // The distal piece of 11 is (310,127), (295,112), (295,143), (310,135).
                startcrown54.SurfaceGraphicsPath.AddLine(310, 127, 295, 112);
                startcrown54.SurfaceGraphicsPath.AddLine(295, 112, 295, 143);
                startcrown54.SurfaceGraphicsPath.AddLine(295, 143, 310, 135);
                startcrown54.SurfaceGraphicsPath.CloseFigure();
                startcrown54.SurfacePoint = new PointF(297, 120);
                startcrown54.SurfaceType = SurfaceTypes.SCDStart;

                tooth11.StartSurfacesCollection.Add(startcrown54);


                // Crown Mesial
                StartCrownSurface startcrown55 = new StartCrownSurface(OpusBitConverter.ToByte(11));
                // The mesial piece of 11 spans the bottom edge y 158 from x 295 to x 335.
                startcrown55.SurfaceGraphicsPath.AddLine(310, 135, 295, 143);
                startcrown55.SurfaceGraphicsPath.AddLine(295, 143, 295, 158);
                startcrown55.SurfaceGraphicsPath.AddLine(295, 158, 335, 158);
                startcrown55.SurfaceGraphicsPath.AddLine(335, 158, 335, 143);
                startcrown55.SurfaceGraphicsPath.AddLine(335, 143, 323, 135);
                startcrown55.SurfaceGraphicsPath.CloseFigure();
                startcrown55.SurfacePoint = new PointF(310, 134);
                startcrown55.SurfaceType = SurfaceTypes.SCMStart;

                tooth11.StartSurfacesCollection.Add(startcrown55);


                // Crown Lingual
                StartCrownSurface startcrown57 = new StartCrownSurface(OpusBitConverter.ToByte(11));
                // The lingual piece of 11 is (323,135), (323,127), (335,112), (335,143).
                startcrown57.SurfaceGraphicsPath.AddLine(323, 135, 323, 127);
                startcrown57.SurfaceGraphicsPath.AddLine(323, 127, 335, 112);
                startcrown57.SurfaceGraphicsPath.AddLine(335, 112, 335, 143);
                startcrown57.SurfaceGraphicsPath.CloseFigure();
                startcrown57.SurfacePoint = new PointF(320, 120);
                startcrown57.SurfaceType = SurfaceTypes.SCLStart;

                tooth11.StartSurfacesCollection.Add(startcrown57);

                StartCrownSurface startcrown58 = new StartCrownSurface(OpusBitConverter.ToByte(11));
                // The buccal piece of 11 is a thin band along the top edge y 108 down to y 112 at
                // both sides, plus the slant to the occlusal top at y 127.
                startcrown58.SurfaceGraphicsPath.AddLine(323, 127, 310, 127);
                startcrown58.SurfaceGraphicsPath.AddLine(310, 127, 295, 112);
                startcrown58.SurfaceGraphicsPath.AddLine(295, 112, 295, 108);
                startcrown58.SurfaceGraphicsPath.AddLine(295, 108, 335, 108);
                startcrown58.SurfaceGraphicsPath.AddLine(335, 108, 335, 112);
                startcrown58.SurfaceGraphicsPath.CloseFigure();
                startcrown58.SurfacePoint = new PointF(310, 112);
                startcrown58.SurfaceType = SurfaceTypes.SCBStart;

                tooth11.StartSurfacesCollection.Add(startcrown58);

                StartCrownSurface startcrown59 = new StartCrownSurface(OpusBitConverter.ToByte(11));
                // The occlusal rectangle of 11 is x 310–323, y 127–135, with its label point at
                // (310,122).
                startcrown59.SurfaceGraphicsPath.AddLine(310, 127, 310, 135);
                startcrown59.SurfaceGraphicsPath.AddLine(310, 135, 323, 135);
                startcrown59.SurfaceGraphicsPath.AddLine(323, 135, 323, 127);
                startcrown59.SurfaceGraphicsPath.CloseFigure();
                startcrown59.SurfacePoint = new PointF(310, 122);
                startcrown59.SurfaceType = SurfaceTypes.SCOStart;

                tooth11.StartSurfacesCollection.Add(startcrown59);
            }


            // The triangle rectangle of 11 is x 304–330, y 82–96, with its apex at (317,89).
            StartTriangleSurface startflattop16 = new StartTriangleSurface(OpusBitConverter.ToByte(11));
            startflattop16.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(330, 82), new System.Drawing.Point(304, 82), new System.Drawing.Point(317, 89) });
            startflattop16.SurfaceType = SurfaceTypes.FlatTop;

            tooth11.StartSurfacesCollection.Add(startflattop16);

            StartTriangleSurface startflatbottom16 = new StartTriangleSurface(OpusBitConverter.ToByte(11));
            startflatbottom16.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(317, 89), new System.Drawing.Point(304, 96), new System.Drawing.Point(330, 96) });
            startflatbottom16.SurfaceType = SurfaceTypes.FlatBottom;

            tooth11.StartSurfacesCollection.Add(startflatbottom16);


            StartTriangleSurface startflatleft16 = new StartTriangleSurface(OpusBitConverter.ToByte(11));
            startflatleft16.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(317, 89), new System.Drawing.Point(304, 82), new System.Drawing.Point(304, 96) });
            startflatleft16.SurfaceType = SurfaceTypes.FlatLeft;

            tooth11.StartSurfacesCollection.Add(startflatleft16);


            StartTriangleSurface startflatright16 = new StartTriangleSurface(OpusBitConverter.ToByte(11));
            startflatright16.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(317, 89), new System.Drawing.Point(330, 82), new System.Drawing.Point(330, 96) });
            startflatright16.SurfaceType = SurfaceTypes.FlatRight;

            tooth11.StartSurfacesCollection.Add(startflatright16);

            StartRootSurface startroot24 = new StartRootSurface(OpusBitConverter.ToByte(11));
            // The root of 11 has a straight right side up to y 42 and a four-point spline over the
            // tip at (320,33) down to (312,82).
            startroot24.SurfaceGraphicsPath.AddLine(321, 96, 321, 42);
            startroot24.SurfaceGraphicsPath.AddCurve(new Point[] { new Point(321, 42), new Point(320, 33), new Point(317, 42), new Point(312, 82) });
            startroot24.SurfaceGraphicsPath.AddLine(312, 82, 312, 96);
            startroot24.SurfaceGraphicsPath.CloseFigure();
            startroot24.SurfaceType = SurfaceTypes.RLStart;

            // As on several other roots, ShortRootPath is replaced by a new path before its lines
            // are added.
            startroot24.ShortRootPath = new GraphicsPath();
            startroot24.ShortRootPath.AddLine(321, 96, 321, 82);
            startroot24.ShortRootPath.AddCurve(new Point[] { new Point(321, 82), new Point(320, 61), new Point(316, 61), new Point(312, 82) });
            startroot24.ShortRootPath.AddLine(312, 82, 312, 96);
            startroot24.ShortRootPath.CloseFigure();

            tooth11.StartSurfacesCollection.Add(startroot24);

            #endregion "11"

            #region "43"

            // Tooth 43 uses the crown box x 222–262, y 166–218, with the occlusal rectangle x
            // 234–248, y 189–199.
            Tooth2 tooth43 = new Tooth2(OpusBitConverter.ToByte(43));
            tooth43.IsUp = false;
            if ((_visibleAreas & RecordGraphicAreas.CROWNS) != 0)
            {
                StartCrownSurface startcrown60 = new StartCrownSurface(OpusBitConverter.ToByte(43));
                // The distal piece of 43 runs the full crown height on the left, from (222,174) to
                // (222,218), and narrows to the occlusal side x 234.
                startcrown60.SurfaceGraphicsPath.AddLine(234, 189 + _extraHeight, 222, 174 + _extraHeight);
                startcrown60.SurfaceGraphicsPath.AddLine(222, 174 + _extraHeight, 222, 218 + _extraHeight);
                startcrown60.SurfaceGraphicsPath.AddLine(222, 218 + _extraHeight, 234, 199 + _extraHeight);
                startcrown60.SurfaceGraphicsPath.CloseFigure();
                startcrown60.SurfacePoint = new PointF(223, 190 + _extraHeight);
                startcrown60.SurfaceType = SurfaceTypes.SCDStart;

                tooth43.StartSurfacesCollection.Add(startcrown60);

                #region
                StartCrownSurface startcrown61 = new StartCrownSurface(OpusBitConverter.ToByte(43));
                // The bottom piece of 43, typed SCBStart, is a trapezoid from the occlusal bottom
                // edge y 199 out to the bottom corners at y 218.
                startcrown61.SurfaceGraphicsPath.AddLine(234, 199 + _extraHeight, 222, 218 + _extraHeight);
                startcrown61.SurfaceGraphicsPath.AddLine(222, 218 + _extraHeight, 262, 218 + _extraHeight);
                startcrown61.SurfaceGraphicsPath.AddLine(262, 218 + _extraHeight, 248, 199 + _extraHeight);
                startcrown61.SurfaceGraphicsPath.CloseFigure();
                startcrown61.SurfacePoint = new PointF(236, 198 + _extraHeight);
                startcrown61.SurfaceType = SurfaceTypes.SCBStart;

                tooth43.StartSurfacesCollection.Add(startcrown61);
                #endregion

                #region
                StartCrownSurface startcrown63 = new StartCrownSurface(OpusBitConverter.ToByte(43));
                // The lingual piece of 43 is (248,199), (262,218), (262,178), (248,189).
                startcrown63.SurfaceGraphicsPath.AddLine(248, 199 + _extraHeight, 262, 218 + _extraHeight);
                startcrown63.SurfaceGraphicsPath.AddLine(262, 218 + _extraHeight, 262, 178 + _extraHeight);
                startcrown63.SurfaceGraphicsPath.AddLine(262, 178 + _extraHeight, 248, 189 + _extraHeight);
                startcrown63.SurfaceGraphicsPath.CloseFigure();
                startcrown63.SurfacePoint = new PointF(245, 190 + _extraHeight);
                startcrown63.SurfaceType = SurfaceTypes.SCLStart;

                tooth43.StartSurfacesCollection.Add(startcrown63);

                StartCrownSurface startcrown64 = new StartCrownSurface(OpusBitConverter.ToByte(43));
                // The top piece of 43, typed SCPStart, spans y 166 from x 222 to x 262 and closes
                // along both slants.
                startcrown64.SurfaceGraphicsPath.AddLine(248, 189 + _extraHeight, 262, 178 + _extraHeight);
                startcrown64.SurfaceGraphicsPath.AddLine(262, 178 + _extraHeight, 262, 166 + _extraHeight);
                startcrown64.SurfaceGraphicsPath.AddLine(262, 166 + _extraHeight, 222, 166 + _extraHeight);
                startcrown64.SurfaceGraphicsPath.AddLine(222, 166 + _extraHeight, 222, 174 + _extraHeight);
                startcrown64.SurfaceGraphicsPath.AddLine(222, 174 + _extraHeight, 234, 189 + _extraHeight);
                startcrown64.SurfaceGraphicsPath.CloseFigure();
                startcrown64.SurfacePoint = new PointF(235, 175 + _extraHeight);
                startcrown64.SurfaceType = SurfaceTypes.SCPStart;

                tooth43.StartSurfacesCollection.Add(startcrown64);

                StartCrownSurface startcrown65 = new StartCrownSurface(OpusBitConverter.ToByte(43));
                // The occlusal rectangle of 43 is x 234–248, y 189–199.
                startcrown65.SurfaceGraphicsPath.AddLine(234, 189 + _extraHeight, 234, 199 + _extraHeight);
                startcrown65.SurfaceGraphicsPath.AddLine(234, 199 + _extraHeight, 248, 199 + _extraHeight);
                startcrown65.SurfaceGraphicsPath.AddLine(248, 199 + _extraHeight, 248, 189 + _extraHeight);
                startcrown65.SurfaceGraphicsPath.CloseFigure();
                startcrown65.SurfacePoint = new PointF(235, 187 + _extraHeight);
                startcrown65.SurfaceType = SurfaceTypes.SCOStart;

                tooth43.StartSurfacesCollection.Add(startcrown65);
                #endregion
            }

            // The triangle rectangle of 43 is x 234–255, y 232–246, with its apex at (244,239).
            StartTriangleSurface startflattop17 = new StartTriangleSurface(OpusBitConverter.ToByte(43));
            startflattop17.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(244, 239 + _extraHeight), new System.Drawing.Point(234, 232 + _extraHeight), new System.Drawing.Point(255, 232 + _extraHeight) });
            startflattop17.SurfaceType = SurfaceTypes.FlatTop;

            tooth43.StartSurfacesCollection.Add(startflattop17);

            StartTriangleSurface startflatbottom17 = new StartTriangleSurface(OpusBitConverter.ToByte(43));
            startflatbottom17.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(244, 239 + _extraHeight), new System.Drawing.Point(234, 246 + _extraHeight), new System.Drawing.Point(255, 246 + _extraHeight) });
            startflatbottom17.SurfaceType = SurfaceTypes.FlatBottom;

            tooth43.StartSurfacesCollection.Add(startflatbottom17);


            StartTriangleSurface startflatleft17 = new StartTriangleSurface(OpusBitConverter.ToByte(43));
            startflatleft17.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(244, 239 + _extraHeight), new System.Drawing.Point(234, 232 + _extraHeight), new System.Drawing.Point(234, 246 + _extraHeight) });
            startflatleft17.SurfaceType = SurfaceTypes.FlatLeft;

            tooth43.StartSurfacesCollection.Add(startflatleft17);


            StartTriangleSurface startflatright17 = new StartTriangleSurface(OpusBitConverter.ToByte(43));
            startflatright17.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(244, 239 + _extraHeight), new System.Drawing.Point(255, 246 + _extraHeight), new System.Drawing.Point(255, 232 + _extraHeight) });
            startflatright17.SurfaceType = SurfaceTypes.FlatRight;

            tooth43.StartSurfacesCollection.Add(startflatright17);

            // Root Lingual
            StartRootSurface startroot25 = new StartRootSurface(OpusBitConverter.ToByte(43));
            // The root of 43 is x 239–249 at the base and curves right to a tip at (256,311).
            startroot25.SurfaceGraphicsPath.AddLine(239, 232 + _extraHeight, 239, 246 + _extraHeight);
            startroot25.SurfaceGraphicsPath.AddCurve(new Point[] { new Point(239, 246 + _extraHeight), new Point(247, 286 + _extraHeight), new Point(256, 311 + _extraHeight), new Point(254, 286 + _extraHeight), new Point(249, 246 + _extraHeight) });
            startroot25.SurfaceGraphicsPath.AddLine(249, 246 + _extraHeight, 249, 232 + _extraHeight);
            startroot25.SurfaceGraphicsPath.CloseFigure();
            startroot25.SurfaceType = SurfaceTypes.RLStart;

            // The short outline of 43's root drops only to y 267.
            startroot25.ShortRootPath.AddLine(239, 232 + _extraHeight, 239, 246 + _extraHeight);
            startroot25.ShortRootPath.AddCurve(new Point[] { new Point(239, 246 + _extraHeight), new Point(244, 267 + _extraHeight),new Point(248, 267 + _extraHeight), new Point(249, 246 + _extraHeight) });
            startroot25.ShortRootPath.AddLine(249, 246 + _extraHeight, 249, 232 + _extraHeight);
            startroot25.ShortRootPath.CloseFigure();

            tooth43.StartSurfacesCollection.Add(startroot25);
            #endregion "43"

            #region "42"

            // Tooth 42 uses the crown box x 264–301, y 166–218, with the occlusal rectangle x
            // 278–288, y 196–204.
            Tooth2 tooth42 = new Tooth2(OpusBitConverter.ToByte(42));
            tooth42.IsUp = false;
            if ((_visibleAreas & RecordGraphicAreas.CROWNS) != 0)
            {
                StartCrownSurface startcrown66 = new StartCrownSurface(OpusBitConverter.ToByte(42));
                // The distal piece of 42 starts at the occlusal corner (278,196) and reaches the
                // bottom-left corner (264,218).
                startcrown66.SurfaceGraphicsPath.AddLine(278, 196 + _extraHeight, 278, 204 + _extraHeight);
                startcrown66.SurfaceGraphicsPath.AddLine(278, 204 + _extraHeight, 264, 218 + _extraHeight);
                startcrown66.SurfaceGraphicsPath.AddLine(264, 218 + _extraHeight, 264, 180 + _extraHeight);
                startcrown66.SurfaceGraphicsPath.CloseFigure();
                startcrown66.SurfacePoint = new PointF(267, 194 + _extraHeight);
                startcrown66.SurfaceType = SurfaceTypes.SCDStart;

                tooth42.StartSurfacesCollection.Add(startcrown66);


                StartCrownSurface startcrown67 = new StartCrownSurface(OpusBitConverter.ToByte(42));
                // The bottom piece of 42 is a trapezoid from the occlusal bottom edge y 204 to the
                // bottom edge y 218.
                startcrown67.SurfaceGraphicsPath.AddLine(278, 204 + _extraHeight, 264, 218 + _extraHeight);
                startcrown67.SurfaceGraphicsPath.AddLine(264, 218 + _extraHeight, 301, 218 + _extraHeight);
                startcrown67.SurfaceGraphicsPath.AddLine(301, 218 + _extraHeight, 288, 204 + _extraHeight);
                startcrown67.SurfaceGraphicsPath.CloseFigure();
                startcrown67.SurfacePoint = new PointF(276, 202 + _extraHeight);
                startcrown67.SurfaceType = SurfaceTypes.SCBStart;

                tooth42.StartSurfacesCollection.Add(startcrown67);


                StartCrownSurface startcrown68 = new StartCrownSurface(OpusBitConverter.ToByte(42));
                // The lingual piece of 42 is (288,204), (301,218), (301,180), (288,196).
                startcrown68.SurfaceGraphicsPath.AddLine(288, 204 + _extraHeight, 301, 218 + _extraHeight);
                startcrown68.SurfaceGraphicsPath.AddLine(301, 218 + _extraHeight, 301, 180 + _extraHeight);
                startcrown68.SurfaceGraphicsPath.AddLine(301, 180 + _extraHeight, 288, 196 + _extraHeight);
                startcrown68.SurfaceGraphicsPath.CloseFigure();
                startcrown68.SurfacePoint = new PointF(285, 194 + _extraHeight);
                startcrown68.SurfaceType = SurfaceTypes.SCLStart;

                tooth42.StartSurfacesCollection.Add(startcrown68);

                StartCrownSurface startcrown69 = new StartCrownSurface(OpusBitConverter.ToByte(42));
                // The top piece of 42 spans y 166 from x 265 to x 301 and closes along both
                // slants.
                startcrown69.SurfaceGraphicsPath.AddLine(288, 196 + _extraHeight, 301, 180 + _extraHeight);
                startcrown69.SurfaceGraphicsPath.AddLine(301, 180 + _extraHeight, 301, 166 + _extraHeight);
                startcrown69.SurfaceGraphicsPath.AddLine(301, 166 + _extraHeight, 265, 166 + _extraHeight);
                startcrown69.SurfaceGraphicsPath.AddLine(265, 166 + _extraHeight, 265, 180 + _extraHeight);
                startcrown69.SurfaceGraphicsPath.AddLine(265, 180 + _extraHeight, 278, 196 + _extraHeight);
                startcrown69.SurfaceGraphicsPath.CloseFigure();
                startcrown69.SurfacePoint = new PointF(275, 182 + _extraHeight);
                startcrown69.SurfaceType = SurfaceTypes.SCPStart;

                tooth42.StartSurfacesCollection.Add(startcrown69);

                StartCrownSurface startcrown70 = new StartCrownSurface(OpusBitConverter.ToByte(42));
                // The occlusal rectangle of 42 is x 278–288, y 196–204.
                startcrown70.SurfaceGraphicsPath.AddLine(278, 196 + _extraHeight, 278, 204 + _extraHeight);
                startcrown70.SurfaceGraphicsPath.AddLine(278, 204 + _extraHeight, 288, 204 + _extraHeight);
                startcrown70.SurfaceGraphicsPath.AddLine(288, 204 + _extraHeight, 288, 196 + _extraHeight);
                startcrown70.SurfaceGraphicsPath.CloseFigure();
                startcrown70.SurfacePoint = new PointF(276, 192 + _extraHeight);
                startcrown70.SurfaceType = SurfaceTypes.SCOStart;

                tooth42.StartSurfacesCollection.Add(startcrown70);
            }

            // The triangle rectangle of 42 is x 277–294, y 232–246, with its apex at (285,239).
            StartTriangleSurface startflattop18 = new StartTriangleSurface(OpusBitConverter.ToByte(42));
            startflattop18.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(285, 239 + _extraHeight), new System.Drawing.Point(277, 232 + _extraHeight), new System.Drawing.Point(294, 232 + _extraHeight) });
            startflattop18.SurfaceType = SurfaceTypes.FlatTop;

            tooth42.StartSurfacesCollection.Add(startflattop18);

            StartTriangleSurface startflatbottom18 = new StartTriangleSurface(OpusBitConverter.ToByte(42));
            startflatbottom18.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(285, 239 + _extraHeight), new System.Drawing.Point(277, 246 + _extraHeight), new System.Drawing.Point(294, 246 + _extraHeight) });
            startflatbottom18.SurfaceType = SurfaceTypes.FlatBottom;

            tooth42.StartSurfacesCollection.Add(startflatbottom18);


            StartTriangleSurface startflatleft18 = new StartTriangleSurface(OpusBitConverter.ToByte(42));
            startflatleft18.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(285, 239 + _extraHeight), new System.Drawing.Point(277, 232 + _extraHeight), new System.Drawing.Point(277, 246 + _extraHeight) });
            startflatleft18.SurfaceType = SurfaceTypes.FlatLeft;

            tooth42.StartSurfacesCollection.Add(startflatleft18);


            StartTriangleSurface startflatright18 = new StartTriangleSurface(OpusBitConverter.ToByte(42));
            startflatright18.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(285, 239 + _extraHeight), new System.Drawing.Point(294, 232 + _extraHeight), new System.Drawing.Point(294, 246 + _extraHeight) });
            startflatright18.SurfaceType = SurfaceTypes.FlatRight;

            tooth42.StartSurfacesCollection.Add(startflatright18);

            StartRootSurface startroot26 = new StartRootSurface(OpusBitConverter.ToByte(42));
            // The full root of 42 is a single spline from (282,232) down to a tip near (290,302)
            // and back up to (288,232), with no straight sides. CloseFigure draws the top edge.
            startroot26.SurfaceGraphicsPath.AddCurve(new Point[] { new Point(282, 232 + _extraHeight), new Point(283, 281 + _extraHeight), new Point(290, 302 + _extraHeight), new Point(289, 287 + _extraHeight), new Point(288, 232 + _extraHeight) });
            startroot26.SurfaceGraphicsPath.CloseFigure();
            startroot26.SurfaceType = SurfaceTypes.RLStart;

            // The short outline of 42's root keeps straight sides from y 232 to y 246 before its
            // spline.
            startroot26.ShortRootPath.AddLine(282, 232 + _extraHeight, 282, 246 + _extraHeight);
            startroot26.ShortRootPath.AddCurve(new Point[] { new Point(282, 246 + _extraHeight),  new Point(284, 267 + _extraHeight), new Point(288, 267 + _extraHeight), new Point(289, 246 + _extraHeight) });
            startroot26.ShortRootPath.AddLine(289, 246 + _extraHeight, 289, 232 + _extraHeight);
            startroot26.ShortRootPath.CloseFigure();

            tooth42.StartSurfacesCollection.Add(startroot26);
            #endregion "42"

            #region "41"

            // Tooth 41 uses the crown box x 303–340, y 166–219, with the occlusal rectangle x
            // 314–324, y 196–204. It is the last lower tooth drawn by hand.
            Tooth2 tooth41 = new Tooth2(OpusBitConverter.ToByte(41));
            tooth41.IsUp = false;
            if ((_visibleAreas & RecordGraphicAreas.CROWNS) != 0)
            {
                StartCrownSurface startcrown71 = new StartCrownSurface(OpusBitConverter.ToByte(41));
                // The distal piece of 41 starts at the occlusal corner (314,196) and reaches the
                // bottom-left corner (303,218).
                startcrown71.SurfaceGraphicsPath.AddLine(314, 196 + _extraHeight, 314, 204 + _extraHeight);
                startcrown71.SurfaceGraphicsPath.AddLine(314, 204 + _extraHeight, 303, 218 + _extraHeight);
                startcrown71.SurfaceGraphicsPath.AddLine(303, 218 + _extraHeight, 303, 180 + _extraHeight);
                startcrown71.SurfaceGraphicsPath.CloseFigure();
                startcrown71.SurfacePoint = new PointF(302, 192 + _extraHeight);
                startcrown71.SurfaceType = SurfaceTypes.SCDStart;

                tooth41.StartSurfacesCollection.Add(startcrown71);

                StartCrownSurface startcrown72 = new StartCrownSurface(OpusBitConverter.ToByte(41));
                // The bottom piece of 41 is a trapezoid from the occlusal bottom edge y 204 to the
                // bottom corners near y 218–219.
                startcrown72.SurfaceGraphicsPath.AddLine(314, 204 + _extraHeight, 303, 218 + _extraHeight);
                startcrown72.SurfaceGraphicsPath.AddLine(303, 218 + _extraHeight, 340, 219 + _extraHeight);
                startcrown72.SurfaceGraphicsPath.AddLine(340, 219 + _extraHeight, 324, 204 + _extraHeight);
                startcrown72.SurfaceGraphicsPath.CloseFigure();
                startcrown72.SurfacePoint = new PointF(313, 201 + _extraHeight);
                startcrown72.SurfaceType = SurfaceTypes.SCBStart;

                tooth41.StartSurfacesCollection.Add(startcrown72);

                StartCrownSurface startcrown73 = new StartCrownSurface(OpusBitConverter.ToByte(41));
                // The lingual piece of 41 is (324,204), (324,196), (340,180), (340,219).
                startcrown73.SurfaceGraphicsPath.AddLine(324, 204 + _extraHeight, 324, 196 + _extraHeight);
                startcrown73.SurfaceGraphicsPath.AddLine(324, 196 + _extraHeight, 340, 180 + _extraHeight);
                startcrown73.SurfaceGraphicsPath.AddLine(340, 180 + _extraHeight, 340, 219 + _extraHeight);
                startcrown73.SurfaceGraphicsPath.CloseFigure();
                startcrown73.SurfacePoint = new PointF(322, 192 + _extraHeight);
                startcrown73.SurfaceType = SurfaceTypes.SCLStart;

                tooth41.StartSurfacesCollection.Add(startcrown73);

                StartCrownSurface startcrown74 = new StartCrownSurface(OpusBitConverter.ToByte(41));
                // The top piece of 41 spans y 166 from x 303 to x 340.
                startcrown74.SurfaceGraphicsPath.AddLine(324, 196 + _extraHeight, 340, 180 + _extraHeight);
                startcrown74.SurfaceGraphicsPath.AddLine(340, 180 + _extraHeight, 340, 166 + _extraHeight);
                startcrown74.SurfaceGraphicsPath.AddLine(340, 166 + _extraHeight, 303, 166 + _extraHeight);
                startcrown74.SurfaceGraphicsPath.AddLine(303, 166 + _extraHeight, 303, 180 + _extraHeight);
                startcrown74.SurfaceGraphicsPath.AddLine(303, 180 + _extraHeight, 314, 196 + _extraHeight);
                startcrown74.SurfaceGraphicsPath.CloseFigure();
                startcrown74.SurfacePoint = new PointF(311, 182 + _extraHeight);
                startcrown74.SurfaceType = SurfaceTypes.SCPStart;

                tooth41.StartSurfacesCollection.Add(startcrown74);

                StartCrownSurface startcrown75 = new StartCrownSurface(OpusBitConverter.ToByte(41));
                // The occlusal rectangle of 41 is x 314–324, y 196–204.
                startcrown75.SurfaceGraphicsPath.AddLine(314, 196 + _extraHeight, 324, 196 + _extraHeight);
                startcrown75.SurfaceGraphicsPath.AddLine(324, 196 + _extraHeight, 324, 204 + _extraHeight);
                startcrown75.SurfaceGraphicsPath.AddLine(324, 204 + _extraHeight, 314, 204 + _extraHeight);
                startcrown75.SurfaceGraphicsPath.CloseFigure();
                startcrown75.SurfacePoint = new PointF(312, 192 + _extraHeight);
                startcrown75.SurfaceType = SurfaceTypes.SCOStart;

                tooth41.StartSurfacesCollection.Add(startcrown75);
            }

            // The triangle rectangle of 41 is x 309–326, y 232–246, with its apex at (318,239).
            StartTriangleSurface startflattop19 = new StartTriangleSurface(OpusBitConverter.ToByte(41));
            startflattop19.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(318, 239 + _extraHeight), new System.Drawing.Point(326, 232 + _extraHeight), new System.Drawing.Point(309, 232 + _extraHeight) });
            startflattop19.SurfaceType = SurfaceTypes.FlatTop;

            tooth41.StartSurfacesCollection.Add(startflattop19);

            StartTriangleSurface startflatbottom19 = new StartTriangleSurface(OpusBitConverter.ToByte(41));
            startflatbottom19.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(318, 239 + _extraHeight), new System.Drawing.Point(309, 246 + _extraHeight), new System.Drawing.Point(326, 246 + _extraHeight) });
            startflatbottom19.SurfaceType = SurfaceTypes.FlatBottom;

            tooth41.StartSurfacesCollection.Add(startflatbottom19);


            StartTriangleSurface startflatleft19 = new StartTriangleSurface(OpusBitConverter.ToByte(41));
            startflatleft19.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(318, 239 + _extraHeight), new System.Drawing.Point(309, 232 + _extraHeight), new System.Drawing.Point(309, 246 + _extraHeight) });
            startflatleft19.SurfaceType = SurfaceTypes.FlatLeft;

            tooth41.StartSurfacesCollection.Add(startflatleft19);


            StartTriangleSurface startflatright19 = new StartTriangleSurface(OpusBitConverter.ToByte(41));
            startflatright19.SurfaceGraphicsPath.AddPolygon(new System.Drawing.Point[] { new System.Drawing.Point(318, 239 + _extraHeight), new System.Drawing.Point(326, 232 + _extraHeight), new System.Drawing.Point(326, 246 + _extraHeight) });
            startflatright19.SurfaceType = SurfaceTypes.FlatRight;

            tooth41.StartSurfacesCollection.Add(startflatright19);

            StartRootSurface startroot27 = new StartRootSurface(OpusBitConverter.ToByte(41));
            // The full root of 41 is one six-point spline from (314,232) down to (314,306) and
            // back up to (322,232). CloseFigure joins the two top ends.
            startroot27.SurfaceGraphicsPath.AddCurve(new Point[] { new Point(314, 232 + _extraHeight), new Point(313, 284 + _extraHeight), new Point(314, 292 + _extraHeight), new Point(314, 306 + _extraHeight), new Point(320, 284 + _extraHeight), new Point(322, 232 + _extraHeight) });
            startroot27.SurfaceGraphicsPath.CloseFigure();
            startroot27.SurfaceType = SurfaceTypes.RLStart;

            // The short outline of 41's root spans x 314–322 and drops to y 267.
            startroot27.ShortRootPath.AddLine(314, 232 + _extraHeight, 314, 246 + _extraHeight);
            startroot27.ShortRootPath.AddCurve(new Point[] { new Point(314, 246 + _extraHeight),  new Point(315, 267 + _extraHeight), new Point(319, 267 + _extraHeight), new Point(322, 246 + _extraHeight) });
            startroot27.ShortRootPath.AddLine(322, 246 + _extraHeight, 322, 232 + _extraHeight);
            startroot27.ShortRootPath.CloseFigure();

            tooth41.StartSurfacesCollection.Add(startroot27);
            #endregion "41"

            // Milk numbers for the hand-built front teeth are the permanent number plus 40. Teeth
            // 11–15 become 51–55 and 41–45 become 81–85, so the first digit 1 or 4 becomes 5 or 8.
            // Teeth 16–18 and 46–48 are given no milk number.
            tooth11.MilkToothNumber = OpusBitConverter.ToByte(tooth11.ToothNumber + 40);
            tooth12.MilkToothNumber = OpusBitConverter.ToByte(tooth12.ToothNumber + 40);
            tooth13.MilkToothNumber = OpusBitConverter.ToByte(tooth13.ToothNumber + 40);
            tooth14.MilkToothNumber = OpusBitConverter.ToByte(tooth14.ToothNumber + 40);
            tooth15.MilkToothNumber = OpusBitConverter.ToByte(tooth15.ToothNumber + 40);
            tooth41.MilkToothNumber = OpusBitConverter.ToByte(tooth41.ToothNumber + 40);
            tooth42.MilkToothNumber = OpusBitConverter.ToByte(tooth42.ToothNumber + 40);
            tooth43.MilkToothNumber = OpusBitConverter.ToByte(tooth43.ToothNumber + 40);
            tooth44.MilkToothNumber = OpusBitConverter.ToByte(tooth44.ToothNumber + 40);
            tooth45.MilkToothNumber = OpusBitConverter.ToByte(tooth45.ToothNumber + 40);

            // All sixteen hand-built teeth are stored under their own numbers before mirroring.
            // The loops below fetch each source tooth by number: j - 10 for 28–21 and j + 10 for
            // 38–31.
            _teethCollection2.Add(18, tooth18);
            _teethCollection2.Add(17, tooth17);
            _teethCollection2.Add(16, tooth16);
            _teethCollection2.Add(15, tooth15);
            _teethCollection2.Add(14, tooth14);
            _teethCollection2.Add(13, tooth13);
            _teethCollection2.Add(12, tooth12);
            _teethCollection2.Add(11, tooth11);
            _teethCollection2.Add(48, tooth48);
            _teethCollection2.Add(47, tooth47);
            _teethCollection2.Add(46, tooth46);
            _teethCollection2.Add(45, tooth45);
            _teethCollection2.Add(44, tooth44);
            _teethCollection2.Add(43, tooth43);
            _teethCollection2.Add(42, tooth42);
            _teethCollection2.Add(41, tooth41);



            // i is a byte, so each surface loop below assumes fewer than 256 surfaces per tooth.
            // The largest tooth here has 15: 8 split crown pieces, 4 triangles and 3 roots.
            byte i = 0;
            int count = 0;
            Tooth2 tooth;
            // rootCopied is reset once per tooth, not once per surface. After a root has been
            // copied, later surfaces of that tooth skip the shared copy block. This holds together
            // because every hand-built tooth lists its roots after its crowns and triangles.
            bool rootCopied = false;

            // mirrormatrix100 flips outlines about the picture width. Translate followed by Scale
            // uses GDI+'s default prepend order, so a point is scaled first and translated second:
            // x' = (Width - 4) - x, and y is unchanged. For a 700-pixel-wide picture, tooth 18's
            // distal corner at x = 3 maps to 693.
            Matrix mirrormatrix100 = new Matrix();
            mirrormatrix100.Translate(_graphicsForm.PictureBox1.Image.Width - 4, 0);
            mirrormatrix100.Scale(-1, 1);

            ToothSurface tmpsurface;
            // mirrormatrix200 is used only for label points and lands 9 pixels further left: x' =
            // (Width - 13) - x. For a 700-pixel picture, tooth 18's distal label at x = 4 goes to
            // 683, while the outline corner at x = 3 goes to 693.
            Matrix mirrormatrix200 = new Matrix();
            mirrormatrix200.Translate(_graphicsForm.PictureBox1.Image.Width - 13, 0);
            mirrormatrix200.Scale(-1, 1);

            #region Mirror 28 --> 21
            // Teeth 28 down to 21 are built from 18 down to 11. Each copy takes its source's IsUp
            // value. Teeth 25 down to 21 also get the milk number j + 40, which is 65 down to 61.
            for (byte j = 28; j >= 21; j--)
            {
                tooth = new Tooth2(j);
                rootCopied = false;
                // count is read once per tooth from the source, and only the source's collection
                // is indexed inside the loop. Adding surfaces to the new tooth therefore does not
                // change the loop bound.
                count = _teethCollection2[j-10].StartSurfacesCollection.Count;

                tooth.IsUp = _teethCollection2[j - 10].IsUp;

                if (j <= 25)
                {
                    tooth.MilkToothNumber = OpusBitConverter.ToByte(j + 40);
                }

                for (i = 0; i < count; i++)
                {
                    // Surfaces are visited in source order, so each mirrored tooth keeps the same
                    // crown, triangle and root sequence as its source.
                    tmpsurface = _teethCollection2[j-10].StartSurfacesCollection[i];
                    ToothSurface surface = null;

                    // A crown or triangle only gets a new, empty object of its own kind here. Its
                    // outline, label point and type are filled in by the shared block below.
                    if (tmpsurface is StartCrownSurface)
                    {
                        surface = new StartCrownSurface(j);
                    }

                    else if (tmpsurface is StartRootSurface)
                    {
                        // Roots are copied entirely in this branch: both outlines are cloned and
                        // flipped, and OCode and SurfaceType are carried over. No SurfacePoint is
                        // copied for roots, and none was set on them in the first place.
                        StartRootSurface surface1 = new StartRootSurface(j);

                        StartRootSurface tmpsurface1 = (StartRootSurface)tmpsurface;
                        // Clone gives the new tooth its own path objects. The Transform calls
                        // below change only these copies, and the source tooth's outline stays
                        // where it was drawn.
                        surface1.SurfaceGraphicsPath = (GraphicsPath)tmpsurface1.SurfaceGraphicsPath.Clone();
                        surface1.ShortRootPath = (GraphicsPath)tmpsurface1.ShortRootPath.Clone();
                        surface1.OCode = tmpsurface1.OCode;
                        surface1.SurfaceType = tmpsurface1.SurfaceType;
                        rootCopied = true;

                        // Both root outlines use mirrormatrix100, the same matrix as the crown and
                        // triangle outlines. The flipped roots therefore stay aligned under their
                        // flipped crowns.
                        surface1.ShortRootPath.Transform(mirrormatrix100);
                        surface1.SurfaceGraphicsPath.Transform(mirrormatrix100);
                        tooth.StartSurfacesCollection.Add(surface1);
                    }
                    else if (tmpsurface is StartTriangleSurface)
                    {
                        surface = new StartTriangleSurface(j);
                    }
                    if (!rootCopied)
                    {
                        // The label point goes through mirrormatrix200 in a one-element array
                        // because TransformPoints works on arrays and writes the result back into
                        // the same array.
                        System.Drawing.PointF pnt = tmpsurface.SurfacePoint;
                        System.Drawing.PointF[] spt = new System.Drawing.PointF[1]; spt[0] = pnt;
                        mirrormatrix200.TransformPoints(spt);
                        surface.SurfacePoint = spt[0];
                        surface.SurfaceGraphicsPath = (GraphicsPath)tmpsurface.SurfaceGraphicsPath.Clone();

                        
                        // SurfaceType is copied unchanged. On tooth 28 the flipped distal piece,
                        // now on the right of its crown box, is still typed SCDStart.
                        surface.SurfaceType = tmpsurface.SurfaceType;

                        // The source path was cloned first, so this Transform flips only the new
                        // tooth's outline.
                        surface.SurfaceGraphicsPath.Transform(mirrormatrix100);
                        tooth.StartSurfacesCollection.Add(surface);
                    }
                }
                // The mirrored tooth is stored under j. When the loop ends the upper jaw holds
                // 18–11 and 28–21.
                _teethCollection2.Add(j, tooth);
            }

            #endregion

            #region Mirror 38 --> 31
            // Lower-left teeth 38 down to 31 come from 48 down to 41 (j + 10), and 35 down to 31
            // get milk numbers 75 down to 71. The same matrices apply because only x is flipped;
            // _extraHeight is already part of the copied y values.
            for (byte j = 38; j >= 31; j--)
            {
                tooth = new Tooth2(j);
                rootCopied = false;
                count = _teethCollection2[j + 10].StartSurfacesCollection.Count;
                tooth.IsUp = _teethCollection2[j + 10].IsUp;

                if (j <= 35)
                {
                    tooth.MilkToothNumber = OpusBitConverter.ToByte(j + 40);
                }

                for (i = 0; i < count; i++)
                {
                    // The lower loop mirrors the upper one step for step: same branches, same
                    // clones and the same two matrices.
                    tmpsurface = _teethCollection2[j + 10].StartSurfacesCollection[i];
                    ToothSurface surface = null;

                    if (tmpsurface is StartCrownSurface)
                    {
                        surface = new StartCrownSurface(j);
                    }

                    else if (tmpsurface is StartRootSurface)
                    {
                        StartRootSurface surface1 = new StartRootSurface(j);

                        StartRootSurface tmpsurface1 = (StartRootSurface)tmpsurface;
                        surface1.SurfaceGraphicsPath = (GraphicsPath)tmpsurface1.SurfaceGraphicsPath.Clone();
                        surface1.ShortRootPath = (GraphicsPath)tmpsurface1.ShortRootPath.Clone();
                        surface1.OCode = tmpsurface1.OCode;
                        surface1.SurfaceType = tmpsurface1.SurfaceType;
                        rootCopied = true;

                        surface1.ShortRootPath.Transform(mirrormatrix100);
                        surface1.SurfaceGraphicsPath.Transform(mirrormatrix100);
                        tooth.StartSurfacesCollection.Add(surface1);
                    }

                    else if (tmpsurface is StartTriangleSurface)
                    {
                        surface = new StartTriangleSurface(j);
                    }
                    if (!rootCopied)
                    {
                        System.Drawing.PointF pnt = tmpsurface.SurfacePoint;
                        System.Drawing.PointF[] spt = new System.Drawing.PointF[1]; spt[0] = pnt;
                        mirrormatrix200.TransformPoints(spt);
                        surface.SurfacePoint = spt[0];
                        surface.SurfaceGraphicsPath = (GraphicsPath)tmpsurface.SurfaceGraphicsPath.Clone();
                        surface.SurfaceType = tmpsurface.SurfaceType;
                        surface.SurfaceGraphicsPath.Transform(mirrormatrix100);
                        tooth.StartSurfacesCollection.Add(surface);
                    }
                }
                // After this loop the collection holds all 32 teeth: 11–18, 21–28, 31–38 and
                // 41–48.
                _teethCollection2.Add(j, tooth);
            }

            #endregion

            // The teeth collection is handed to GraphicsHelper only at the end, once all 32 teeth
            // are in it. GraphicsHelper's other settings were assigned near the start of the
            // method.
            GraphicsHelper.TeethCollection = _teethCollection2;

        }

        #endregion
    }
}
