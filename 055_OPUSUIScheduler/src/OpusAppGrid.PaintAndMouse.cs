/*
 * Paints the scheduler grid and turns mouse and key input into selection, drag, edit and event
 * raising. Painting runs through OnPaintBackground into OPUSPaintBackground, which draws column
 * backgrounds, bookings, the time area, headers, borders and the time line, each inside its own
 * graphics container so clip and transform changes stay local. GetImageForPrint reuses the same
 * painters on a bitmap: it changes shared layout fields such as _rowHeight, _rowHeaderWidth,
 * _colHeaderHeight, MinRow and MaxRow, then rebuilds the columns and puts those fields back in its
 * finally block. OnMouseDown records _dragType, _dragSourceTimeSlot and dragBoxFromMouseDown for
 * the drag handling, and it sets the selection cells that MarkSelection draws. OnMouseDoubleClick
 * opens the inline txtBooking editor or raises the double-click events.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using System.ComponentModel;
using OPUS.Global;
using OPUS.UI.General;
using OPUS.BusinessLogic;

namespace OPUS.UI.Scheduler
{
    public partial class OpusAppGrid : ctrlBase
    {
        /// <summary>
        /// Pixel height of each five-minute row when GetImageForPrint estimates the bitmap height
        /// for a single printed day.
        /// </summary>
        const byte _rowHeight15 = 15;
        #region RoundedRect
        /// <summary>
        /// Builds a closed rounded rectangle from four quarter arcs, clockwise from the top-left
        /// corner. For example, x=0, y=0, w=100, h=50, r=5 gives dia=10 and arc boxes at (0,0),
        /// (90,0), (90,40) and (0,40).
        /// </summary>
        static private System.Drawing.Drawing2D.GraphicsPath RoundedRect(
                  float x, float y, float w, float h, float r)
        {
            // Each arc is drawn in a square whose side is twice the radius, so a radius above half
            // of w or h makes the corners overlap.
            float dia = 2 * r;
            System.Drawing.Drawing2D.GraphicsPath gp = new System.Drawing.Drawing2D.GraphicsPath();

            // Start angles 180, 270, 0 and 90, each with a 90 degree sweep, give the top-left,
            // top-right, bottom-right and bottom-left corners in turn.
            gp.AddArc(x, y, dia, dia, 180, 90);
            gp.AddArc(x + w - dia, y, dia, dia, 270, 90);
            gp.AddArc(x + w - dia, y + h - dia, dia, dia, 0, 90);
            gp.AddArc(x, y + h - dia, dia, dia, 90, 90);
            // CloseFigure adds the left edge from the last arc back to the first, and the straight
            // edges between arcs are joined automatically.
            gp.CloseFigure();

            return gp;
        }
        #endregion










        /// <summary>
        /// Turns the mouse wheel into a medium scroll step, but only while the vertical scrollbar
        /// is shown. Any exception raised here is swallowed.
        /// </summary>
        protected override void OnMouseWheel(MouseEventArgs e)
        {
            try
            {
                base.OnMouseWheel(e);

                //Pga scroll igen så använder man dessa.
                if (this.vScrollBar1.Visible == true)
                {
                    // A negative Delta means the wheel turned toward the user, which scrolls the
                    // grid down. Zero or positive scrolls up.
                    if (e.Delta < 0)
                    {
                        this.DoScroll(eScroll.MediumChange, eScrollDirection.Down);
                    }
                    else
                    {
                        this.DoScroll(eScroll.MediumChange, eScrollDirection.Up);
                    }
                }

            }
            catch { }
        }

        /// <summary>
        /// Raises the key up handling from outside, so the enter key works for the text box.
        /// </summary>
        public void TriggerOnKeyUp(KeyEventArgs e)
        {
            OnKeyUp(e);
        }

        //Arrow keys are input keys here so the vertical scrollbar does not take the key press events.
        protected override void OnPreviewKeyDown(PreviewKeyDownEventArgs e)
        {
            // The shift modifier is removed before the switch, so Shift+arrow is matched like a
            // plain arrow. That keeps shift-extended selection working.
            Keys keyCode = e.KeyData;

            if (e.Modifiers == Keys.Shift)
            {
                // XOR clears the Shift bit. Shift+Left has KeyData Left|Shift, and XOR with Shift
                // leaves Left. It only runs when Shift is the sole modifier, so Ctrl+Shift+Left
                // falls to default.
                keyCode = e.KeyData ^ Keys.Shift;
            }

            switch (keyCode)
            {
                case Keys.Left:
                    e.IsInputKey = true;
                    break;
                case Keys.Right:
                    e.IsInputKey = true;
                    break;
                case Keys.Up:
                    e.IsInputKey = true;
                    break;
                case Keys.Down:
                    e.IsInputKey = true;
                    break;
                case Keys.Shift:
                    {
                        e.IsInputKey = true;
                        break;
                    }
                // Keys other than the listed ones return without calling base, so their preview
                // handling is left to the framework's default input-key rules.
                default:
                    return;
            }
            // Only the marked arrow keys reach base, after IsInputKey has been set, so they are
            // delivered to OnKeyDown/OnKeyUp instead of being used for focus navigation.
            base.OnPreviewKeyDown(e);

        }

        /// <summary>
        /// Paints every grid layer in a fixed order: column backgrounds, bookings, the time header,
        /// the app and column headers, borders and the time line. Nothing is painted until
        /// _ControlIsInitialized is true. Exceptions are swallowed so that a paint failure leaves a
        /// partial picture and no error dialog.
        /// </summary>
        private void OPUSPaintBackground(Graphics grpx, Rectangle clipRectangle)
        {
            try
            {
                if (_ControlIsInitialized)
                {
                    System.Drawing.Drawing2D.GraphicsContainer state;
                    //Columns

                    state = grpx.BeginContainer();

                    // All column backgrounds are painted before any bookings. Because of this, a
                    // later column's background cannot paint over bookings that were already drawn
                    // for earlier columns.
                    if (this.Columns.Count > 0)
                    {
                        foreach (Column col in this.Columns)
                        {
                            if (clipRectangle.IntersectsWith(col.Rect))
                            {
                                OpusPaintColumnBackground(col, grpx, true, true);
                            }
                        }

                        // Only columns whose Rect meets the invalidated clip rectangle are
                        // repainted, in both passes.
                        foreach (Column col in this.Columns)
                        {
                            if (clipRectangle.IntersectsWith(col.Rect))
                            {
                                OpusPaintColBookings(col.Rect, grpx, col, true);
                            }
                        }
                    }


                    grpx.EndContainer(state);


                    //---------- RowHeader
                    state = grpx.BeginContainer();

                    // The time header is clipped to _rectTimeArea, and the coordinates are set up
                    // before it is drawn. The clip is set even when the invalid region misses the
                    // area, but the painter only runs when the two intersect.
                    if (this._displayRowHeader)
                    {
                        grpx.SetClip(_rectTimeArea);
                        InitializeCoordinates(grpx);
                        if (clipRectangle.IntersectsWith(_rectTimeArea))
                        {
                            OpusPaintTimeArea(_rectTimeArea, grpx);
                        }
                    }


                    grpx.EndContainer(state);

                    //---------- 
                    
                    state = grpx.BeginContainer();

                    //---------- ColumnHeader


                    if (this._displayColumnHeader)
                    {
                        // The app header is drawn shifted 2 pixels right and down. ResetTransform
                        // then clears that shift before the column headers get their own 2-pixel
                        // downward shift.
                        grpx.TranslateTransform(2, 2);
                        OpusPaintAppHeader(_rectAppHeaderArea, grpx);
                        grpx.ResetTransform();

                        // Every column is visited for the header rows, whatever the clip
                        // rectangle. Each enabled header kind (date, resource, notification,
                        // footer) is drawn per column in that order.
                        grpx.TranslateTransform(0, 2);
                        if (this.Columns.Count > 0)
                        {
                            foreach (Column col in this.Columns)
                            {
                                if (DateHeaderType != eDateHeaderType.Off)
                                {
                                    OpusPaintColDateHeader(grpx, col);
                                }

                                if (DisplayResourceHeader)
                                {
                                    OpusPaintColResourceHeader(grpx, col);
                                }
                                if (DisplayNotificationHeader)
                                {
                                    OpusPaintColNotificationHeader(grpx, col);
                                    // The clip is cleared after the notification header, so a clip
                                    // set by that painter cannot cut off the footer or the next
                                    // column's headers.
                                    grpx.ResetClip();
                                }

                                if (DisplayColumnFooter)
                                {
                                    OpusPaintColFooter(grpx, col);
                                }
                            }
                        }
                    }

                    grpx.EndContainer(state);

                    state = grpx.BeginContainer();

                    //---------- Borders
                    
                    OpusPaintBorders(grpx);

                    //---------- TimeLine
                    
                    if (this.DisplayTimeLine == true)
                    {
                        // The time line is allowed to draw over both the time header and the
                        // column area. The second SetClip unions the column area with the first
                        // clip instead of replacing it.
                        grpx.SetClip(_rectTimeArea);

                        grpx.SetClip(_rectColumnArea, System.Drawing.Drawing2D.CombineMode.Union);
                        InitializeCoordinates(grpx);
                        OpusPaintTimeLine(_rectTimeArea, grpx);
                    }



                    grpx.EndContainer(state);
                    // Flush pushes the pending drawing operations out before the paint handler
                    // returns.
                    grpx.Flush();
                }

            }
            catch 
            {
            }
        }

        /// <summary>
        /// Draws one column's background into rect. This covers the tint for the off-hours part,
        /// white or pink working-hour blocks, hatching of other businesses' hours, the vertical
        /// separators, and horizontal lines for rows minRow to maxRow. When bPrint is true, both
        /// alphas drop to 0 and a 10 percent hatch marks the off-hours areas instead. Errors go to
        /// HandleError.
        /// </summary>
        private void OpusPaintColumnBackground(Column column, Graphics grfx, Rectangle rect, int minRow, int maxRow, bool bPrint)
        {
            try
            {
                // iAlpha tints the off-hours area in normal modes. iAlphaWorkingHour tints the
                // whole column when _timeSlotsContains is WorkingHour. A virtual resource gets
                // lighter values (100 and 30 instead of 255 and 90).
                int iAlpha = 255;
                int iAlphaWorkingHour = 90;
                if (column.Resource != null)
                {
                    if (column.Resource.Virtual == true)
                    {
                        iAlpha = 100;
                        iAlphaWorkingHour = 30;
                    }
                }

                if (bPrint)
                {
                    iAlpha = 0;
                    iAlphaWorkingHour = 0;
                }

                //New background
                Pen pColumnLinenPen = new Pen(Color.FromArgb(130, 132, 130), 1);

                Bitmap imgBackgroundGreen = new Bitmap(this.GetType(), "SchedulerControl.Images.BGGreen.bmp");
                TextureBrush tb = new TextureBrush(imgBackgroundGreen);
                
                Bitmap imgBackgroundYellow = new Bitmap(this.GetType(), "SchedulerControl.Images.BGYellow.bmp");
                TextureBrush tbYellow = new TextureBrush(imgBackgroundYellow);
                Bitmap imgBackgroundGrey = new Bitmap(this.GetType(), "SchedulerControl.Images.BGGrey.bmp");
                TextureBrush tbGrey = new TextureBrush(imgBackgroundGrey);
                
                // In working-hour mode, no per-slot shapes are drawn. The whole column is white
                // with one tint over it.
                if (_timeSlotsContains == eBookingsType.WorkingHour)
                {
                    grfx.FillRectangle(Brushes.White, rect);
                    grfx.FillRectangle(new System.Drawing.SolidBrush(OPUSColours.GetDarkColourAlpha(_columnBackgroundColour, iAlphaWorkingHour)), rect);
                }
                else
                {
                    // The whole column is first tinted as off-hours. Working-hour blocks below are
                    // then filled over it, so only the gaps keep the tint.
                    grfx.FillRectangle(Brushes.White, rect);
                    
                    grfx.FillRectangle(new System.Drawing.SolidBrush(OPUSColours.GetDarkColourAlpha(_columnBackgroundColour, iAlpha)), rect);
                    
                    if (bPrint)
                        grfx.FillRectangle(new System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.Percent10, Color.Black, Color.White), rect);

                    // i tracks the loop position. On the first entry, the area above
                    // WorkingHours[0] is painted, and on the last entry the area below the final
                    // item. A single entry does both.
                    int i = 0; //Used to get first and last workingHour.
                    foreach (TimeSlot wh in column.WorkingHours)
                    {
                        if (i == 0)
                        {
                            TimeSlot TS = new TimeSlot(column.WorkingHours[0].StartHour, column.WorkingHours[0].StartMinute, column.WorkingHours[0].Duration, System.Drawing.Color.AliceBlue);

                            Rectangle r1 = GetRectangleFromTimeSlot(TS, rect.X, rect.Y, rect.Width);

                            // r2 runs from the column top down to where the first working hour
                            // starts. For example, rect.Y=100 and r1.Y=340 give a 240-pixel-high
                            // band.
                            Rectangle r2 = new Rectangle(rect.X, rect.Y, rect.Width, r1.Y - rect.Y);

                            if (column.IsHolliday)
                                grfx.FillRectangle(Brushes.Pink, r2);
                            else
                                grfx.FillRectangle(Brushes.White, r2);

                            grfx.FillRectangle(new System.Drawing.SolidBrush(OPUSColours.GetDarkColourAlpha(_columnBackgroundColour, iAlpha)), r2);

                            if (bPrint)
                                grfx.FillRectangle(new System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.Percent10, Color.Black, Color.White), r2);
                        }
                        if (i == column.WorkingHours.Count - 1)
                        {
                            TimeSlot TS = new TimeSlot(column.WorkingHours[column.WorkingHours.Count - 1].StartHour, column.WorkingHours[column.WorkingHours.Count - 1].StartMinute, column.WorkingHours[column.WorkingHours.Count - 1].Duration, System.Drawing.Color.AliceBlue);

                            Rectangle r3 = GetRectangleFromTimeSlot(TS, rect.X, rect.Y, rect.Width);
                            // r4 runs from the bottom of the last working hour to the bottom of
                            // the column.
                            Rectangle r4 = new Rectangle(rect.X, r3.Bottom, rect.Width, rect.Bottom - r3.Bottom);

                            if (column.IsHolliday)
                                grfx.FillRectangle(Brushes.Pink, r4);
                            else
                                grfx.FillRectangle(Brushes.White, r4);
                            
                            grfx.FillRectangle(new System.Drawing.SolidBrush(OPUSColours.GetDarkColourAlpha(_columnBackgroundColour, iAlpha)), r4);

                            if (bPrint)
                                grfx.FillRectangle(new System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.Percent10, Color.Black, Color.White), r4);
                        }

                        // A working hour is painted white, or pink on a holiday, when it belongs
                        // to the current business, or the grid is not showing schedule bookings,
                        // or ObjUI.bShowAllMyWorkHours is set. Otherwise it keeps the off-hours
                        // tint.
                        if (_businessID == wh.BusinessID || _timeSlotsContains != eBookingsType.ScheduleBookings || ObjUI.bShowAllMyWorkHours)
                        {
                            if (column.IsHolliday)
                                grfx.FillRectangle(Brushes.Pink, GetRectangleFromTimeSlot(wh, rect.X, rect.Y, rect.Width));
                            else
                                grfx.FillRectangle(Brushes.White, GetRectangleFromTimeSlot(wh, rect.X, rect.Y, rect.Width));
                        }

                        

                        // Normal-style working hours of another nonzero business get a confetti
                        // hatch over them, unless the group setting turns this off. The ObjUI null
                        // check here is evaluated last.
                        if (_businessID != wh.BusinessID && (wh.Style == eDrawingStyle.dsNormal) && wh.BusinessID != 0 && ObjUI != null)
                        {
                            if (_timeSlotsContains != eBookingsType.ScheduleBookings || ObjUI.bShowAllMyWorkHours)	
                            {
                                if (!ObjUI.groupSettings[OPUS.Main.PlannerSettings.DoNotShadeOthersWorkingHours].ValueToBool()) // Skuggar andras arbetstider i planneringen
                                {
                                    System.Drawing.Drawing2D.HatchBrush WhiteHatchBrush = new System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.SmallConfetti, Color.Black, Color.Transparent);
                                    grfx.FillRectangle(WhiteHatchBrush, GetRectangleFromTimeSlot(wh, rect.X, rect.Y, rect.Width));
                                    WhiteHatchBrush.Dispose();
                                }   
                            }
                        }

                        i++;
                    }
                }

                if (_columnsPerDay > 0)
                {
                    // A left separator is drawn on the first column of each day. With
                    // _columnsPerDay=3, columns 0, 3 and 6 give (Col+1)%3 == 1. When
                    // _columnsPerDay is 1, every column gets one, because x%1 is always 0.
                    if (((column.Col + 1) % (_columnsPerDay) == 1) || (this._columnsPerDay == 1))
                        grfx.DrawLine(pColumnLinenPen, rect.X, rect.Y, rect.X, rect.Y + rect.Height - 1);
                }
                // The right edge line is drawn for every column.
                grfx.DrawLine(pColumnLinenPen, rect.X + rect.Width - 1, rect.Y, rect.X + rect.Width - 1, rect.Y + rect.Height - 1);
                // From here on, rect is reused as the current row rectangle, one _rowHeight tall.
                rect.Height = _rowHeight;

                // iRow starts at the pixel top of row minRow. Rows are five-minute units, each
                // _rowHeight/RowTime pixels high, so minRow=1 starts exactly at rect.Y.
                int iRow = rect.Y + ((minRow - 1) * (_rowHeight / (int)RowTime));
                for (short n = (short)minRow; n < (short)maxRow + 1; n += (short)RowTime)
                {
                    rect.Y = iRow;
                    iRow = iRow + _rowHeight;

                    // Each step draws the line under one displayed row, and that line is black
                    // when (n+RowTime)%12 == 1. With RowTime=3 and minRow=1, n runs 1, 4, 7, 10,
                    // and at n=10 (13%12=1) a black line marks every twelfth five-minute row.
                    if (((n + (short)RowTime) % 12) == 1)
                        grfx.DrawLine(Pens.Black, new Point(rect.X, iRow), new Point(rect.X + rect.Width - 1, iRow));
                    else
                        grfx.DrawLine(pColumnLinenPen, new Point(rect.X, iRow), new Point(rect.X + rect.Width - 1, iRow));
                }

                pColumnLinenPen.Dispose();
                imgBackgroundGreen.Dispose();
                tb.Dispose();
                imgBackgroundYellow.Dispose();
                tbYellow.Dispose();
                imgBackgroundGrey.Dispose();
                tbGrey.Dispose();
            }
            catch (Exception error)
            {
                HandleError(error);
            }
        }

        /// <summary>
        /// Foreground painting is done by DoPage on the whole client size. Background layers come
        /// from OnPaintBackground.
        /// </summary>
        protected override void OnPaint(PaintEventArgs pea)
        {
            DoPage(pea.Graphics, this.ForeColor,base.ClientSize.Width,base.ClientSize.Height);
        }

        /// <summary>
        /// The base background is painted first, and the custom grid is then drawn over it using
        /// only the invalidated rectangle.
        /// </summary>
        protected override void OnPaintBackground(PaintEventArgs pevent)
        {
            base.OnPaintBackground(pevent);

            OPUSPaintBackground(pevent.Graphics, pevent.ClipRectangle);
        }

        /// <summary>
        /// Forwards to the full overload with the grid's current _minRow and _maxRow range and
        /// bPrint false, for screen painting.
        /// </summary>
        private void OpusPaintColumnBackground(Column column, Graphics grfx, Rectangle rect, int minRow, int maxRow)
        {
            OpusPaintColumnBackground(column, grfx, rect, _minRow, _maxRow, false);
        }

        /// <summary>
        /// Wraps a screen background paint in its own graphics container, so the optional clip and
        /// coordinate setup are undone afterwards.
        /// </summary>
        private void OpusPaintColumnBackground(Column column, Graphics grfx, Rectangle rect, bool setClip, bool setCoordinates)
        {
            System.Drawing.Drawing2D.GraphicsContainer state = grfx.BeginContainer();

            if (setClip)
            {
                // The clip height stops at the last visible row when the row range is shorter than
                // the column area. For example, _minRow=1, _maxRow=96 and _rowHeight5=4 give 384
                // pixels, so below a 500-pixel area the clip is 385 pixels high, including one
                // pixel for the final line.
                if ((_maxRow - _minRow + 1) * _rowHeight5 < _rectColumnArea.Height)
                {
                    grfx.SetClip(new Rectangle(rect.X, _rectColumnArea.Y, rect.Width, 1 + ((_maxRow - _minRow + 1) * _rowHeight5)));
                }
                else
                {
                    grfx.SetClip(new Rectangle(rect.X, _rectColumnArea.Y, rect.Width, _rectColumnArea.Height));
                }
            }

            if (setCoordinates)
            {
                InitializeCoordinates(grfx);
            }

            OpusPaintColumnBackground(column, grfx, rect, _minRow, _maxRow);
            
            grfx.EndContainer(state);
        }

        /// <summary>
        /// Convenience overload that paints the column in its own Rect.
        /// </summary>
        private void OpusPaintColumnBackground(Column column, Graphics grfx, bool setClip, bool setCoordinates)
        {
            OpusPaintColumnBackground(column, grfx, column.Rect, setClip, setCoordinates);
        }

        /// <summary>
        /// Returns Image for printout.
        /// </summary>
        /// <param name="printOptions">Defines what area should be printed.</param>
        /// <returns>Image</returns>
        public System.Drawing.Image GetImageForPrint(ePrintOptions printOptions)
        {
            // Renders the grid to a bitmap for printing, either every column of the selected day
            // or the whole current view. It changes layout fields for the print size and restores
            // them in finally. It throws when a day is requested but nothing is selected, and
            // returns null if painting fails.
            Columns cols = new Columns();
            Time tStartOrg, tEndOrg;
            int iRowHeaderWidth, iColHeaderHeight;
            byte orgRowHeight, orgRowHeight5;
            System.Drawing.Font orgBookingFont;

            switch (printOptions)
            {
                case ePrintOptions.PrintSelectedDay:
                    // The day is taken from the selection start cell if it is set, otherwise from
                    // the first selected time slot. Every column with that date is included, so
                    // all of a day's columns print together.
                    if (_selStartCell.Initialized)
                    {
                        foreach (Column col in _columns)
                        {
                            if (col.Date == _columns[_selStartCell.Col].Date)
                            {
                                cols.Add(col);
                            }
                        }
                    } //End of _selStartCell
                    else
                    {
                        if (_selectedTimeSlots.Count > 0)
                        {
                            foreach (Column col in _columns)
                            {
                                if (col.Date == _columns[_selectedTimeSlots[0].Col].Date)
                                {
                                    cols.Add(col);
                                }
                            }
                        }
                        else
                        {
                            // This throw happens before the try block and before any field is
                            // changed, so it reaches the caller with the grid state untouched.
                            throw new OPUS.General.OpusException("No selected day");
                        }
                    }
                    break;
                case ePrintOptions.PrintCurrentView:
                    // The current view uses the live column collection itself, not a filtered
                    // list.
                    cols = _columns;
                    break;
            }

            // The on-screen row range is saved so that finally can restore it and the printed
            // range can be limited to it.
            tStartOrg = MinRow;
            tEndOrg = MaxRow;

            if (printOptions == ePrintOptions.PrintSelectedDay)
            {
                // The range starts inverted (23:59 to 00:01), so that any booking, working hour or
                // pre-block widens it.
                MinRow = new Time(23, 59);
                MaxRow = new Time(0, 1);


                foreach (Column col in cols)
                {
                    foreach (TimeSlot bk in col.Timeslots)
                    {
                        if (bk.StartTime < MinRow)
                        {
                            MinRow = bk.StartTime;
                        }
                        if (bk.EndTime > MaxRow)
                        {
                            MaxRow = bk.EndTime;
                        }
                    }

                    foreach (TimeSlot wh in col.WorkingHours)
                    {
                        if (wh.StartTime < MinRow)
                        {
                            MinRow = wh.StartTime;
                        }
                        if (wh.EndTime > MaxRow)
                        {
                            MaxRow = wh.EndTime;
                        }
                    }
                    foreach (TimeSlot wh in col.PreBlocks)
                    {
                        if (wh.StartTime < MinRow)
                        {
                            MinRow = wh.StartTime;
                        }
                        if (wh.EndTime > MaxRow)
                        {
                            MaxRow = wh.EndTime;
                        }
                    }

                }
                // The range is widened to whole hours. A start of 08:20 becomes 08:00, and an end
                // of 16:10 becomes 17:00, while an end of 16:00 stays as it is.
                MinRow = new Time(MinRow.Hours, 0);
                if (MaxRow.Minutes != 0)
                    MaxRow = new Time(MaxRow.Hours + 1, 0);

                // With no time slots at all, rounding leaves 23:00 to 01:00. Here MinRow is
                // greater than MaxRow, so the saved on-screen range is used instead.
                if (MinRow > MaxRow)
                {
                    MinRow = tStartOrg;
                    MaxRow = tEndOrg;
                }

                // The printed range is never wider than the range shown on screen.
                if (MinRow < tStartOrg)
                    MinRow = tStartOrg;

                if (MaxRow > tEndOrg)
                    MaxRow = tEndOrg;
            }

            //Setting print header height..
            iRowHeaderWidth = _rowHeaderWidth;
            // Fixed header sizes are used for the printout. The screen values are kept in
            // iRowHeaderWidth and iColHeaderHeight and put back in finally.
            _rowHeaderWidth = 75;
            iColHeaderHeight = _colHeaderHeight;
            _colHeaderHeight = 100;

            orgRowHeight = _rowHeight;
            orgRowHeight5 = _rowHeight5;
            orgBookingFont = _fontBooking;


            try
            {


                int iRowsRange = MinRow.FiveMinutesRow;
                int iRowsRangeMax = MaxRow.FiveMinutesRow;
                // The height is 15 pixels per five-minute row plus the header. For example, rows
                // 97 to 205 give 108*15+100 = 1720. A single day is never shorter than 1200
                // pixels.
                int iPrintHeight = (iRowsRangeMax - iRowsRange) * _rowHeight15 + _colHeaderHeight;

                if (printOptions == ePrintOptions.PrintSelectedDay)
                    if (iPrintHeight < 1200)
                        iPrintHeight = 1200;

                // The width is a fixed fraction of the height. 1720 gives (int)(0.8626683*1720) =
                // 1483.
                int iPrintWidth = (int)(0.8626683f * iPrintHeight);

                if (printOptions == ePrintOptions.PrintCurrentView)
                {
                    // The current view uses 10 pixels per row and a wider fixed ratio instead. 108
                    // rows give 1180 by (int)(1.59245172*1180) = 1879.
                    iPrintHeight = (iRowsRangeMax - iRowsRange) * 10 + _colHeaderHeight;
                    iPrintWidth = (int)(1.592451720f * iPrintHeight);
                }

                // _rowHeight grows in RowTime steps while all rows still fit below the header,
                // capped at 240. The second loop then shrinks it until the rows fit, but not below
                // one RowTime step.
                while (((iRowsRangeMax - iRowsRange + 1) * ((_rowHeight + (byte)_rowTime) / (int)_rowTime) <= iPrintHeight - _colHeaderHeight) && (_rowHeight < 240))
                {
                    _rowHeight = (byte)(_rowHeight + (byte)_rowTime);
                }

                while (((iRowsRangeMax - iRowsRange + 1) * (_rowHeight / (int)_rowTime) > iPrintHeight - _colHeaderHeight) && (_rowHeight > (byte)_rowTime))
                {
                    _rowHeight = (byte)(_rowHeight - (byte)_rowTime);
                }
                // _rowHeight5 is the pixel height of one five-minute row that the painters use,
                // for example 15/3 = 5.
                _rowHeight5 = (byte)(this._rowHeight / (int)RowTime);

                // _imageMode stays on only while the bitmap is painted, and finally clears it.
                _imageMode = true;

                Image img = new Bitmap(iPrintWidth, iPrintHeight);
             
                   
                Graphics grfx = Graphics.FromImage(img);

                grfx.PageUnit = GraphicsUnit.Pixel;

                System.Drawing.Drawing2D.GraphicsContainer container = grfx.BeginContainer();
                Rectangle timeHeaderArea = new Rectangle();
                timeHeaderArea.Width = _rowHeaderWidth;
                // The time header and column areas are sized for rows 1 to 288, each _rowHeight5
                // tall. The clip shows only the part below the column header.
                timeHeaderArea.Height = 288 * _rowHeight5;
                timeHeaderArea.X = 0;
                timeHeaderArea.Y = _colHeaderHeight;
                grfx.SetClip(timeHeaderArea);
                // The drawing moves up so that row iRowsRange lands at the top of the clip. For
                // example, iRowsRange=97 with _rowHeight5=5 moves it up by 480 pixels.
                grfx.TranslateTransform(0, (iRowsRange - 1) * _rowHeight5 * -1);
                OpusPaintTimeArea(timeHeaderArea, grfx, 1, 288, true);
                grfx.ResetTransform();
                grfx.ResetClip(); 


                Rectangle colDateHeaderArea = new Rectangle();
                colDateHeaderArea.Width = (iPrintWidth - _rowHeaderWidth);
                colDateHeaderArea.Height = _colHeaderHeight/2;
                colDateHeaderArea.X = _rowHeaderWidth;
                colDateHeaderArea.Y = 0;

                Rectangle r = colDateHeaderArea;
                // The date header rectangle is one day wide, which is the print width divided by
                // the number of days (cols.Count/_columnsPerDay). Resource headers and bodies use
                // per-column widths.
                r.Width = (iPrintWidth - _rowHeaderWidth) / (cols.Count / _columnsPerDay);
                colDateHeaderArea.Width = colDateHeaderArea.Width / cols.Count;
                colDateHeaderArea.Y = _colHeaderHeight / 2;

                Rectangle _rectTemp = new Rectangle();
                // _rectTemp is the body rectangle of the current column. It moves right by one
                // column width after each column.
                _rectTemp.Width = (iPrintWidth - _rowHeaderWidth) / cols.Count;
                _rectTemp.Height = 288 * _rowHeight5;
                _rectTemp.X = _rowHeaderWidth;
                _rectTemp.Y = _colHeaderHeight;

                // More than five columns get a 12-point booking font, and otherwise 14-point. The
                // screen font is restored in finally.
                float fFontSize = 14;
                if (cols.Count > 5)
                    fFontSize = 12;
                else
                    fFontSize = 14;
                _fontBooking = new Font(_fontBooking.FontFamily, fFontSize);

                bool firstTimeToPaint = true;
                foreach (Column col in cols)
                {
                    OpusPaintColDateHeader(grfx, col, r, eDateHeaderType.Date, firstTimeToPaint);
                    r.X += colDateHeaderArea.Width;

                    OpusPaintColResourceHeader(grfx, col, colDateHeaderArea, firstTimeToPaint);
                    colDateHeaderArea.X += colDateHeaderArea.Width;

                    grfx.SetClip(_rectTemp);
                    grfx.TranslateTransform(0, (iRowsRange - 1) * _rowHeight5 * -1);

                    // The background is painted in print mode, which means zero alpha and hatched
                    // off-hours, and only for the printed row range.
                    OpusPaintColumnBackground(col, grfx, _rectTemp, iRowsRange, iRowsRangeMax, true);
                    grfx.ResetClip();

                    // Bookings are painted with the origin moved to the column body's top-left
                    // corner.
                    grfx.TranslateTransform(_rectTemp.X, _rectTemp.Y);

                    OpusPaintColBookings(firstTimeToPaint, _rectTemp, grfx, col);


                    grfx.ResetTransform();
                    _rectTemp.X += _rectTemp.Width;
                }
                // A one-pixel black frame is drawn around the whole image.
                grfx.DrawRectangle(Pens.Black, new Rectangle(0, 0, iPrintWidth - 1, iPrintHeight - 1));

                grfx.EndContainer(container);

                return img;
            }
            catch (Exception error)
            {
                HandleError(error);
                // On failure the error is reported and null is returned, so callers must handle a
                // missing image.
                return null;
            }
            finally //REtunerar fonten,.
            {
                // This runs after success or failure alike, so the screen state is rebuilt even
                // when printing throws.
                _imageMode = false;
                _fontBooking = orgBookingFont;
                _rowHeight = orgRowHeight;
                this._rowHeight5 = orgRowHeight5;
                UnSelectBooking();

                // Blocking and selection are cleared and the columns are recreated and rebound, so
                // that the on-screen layout is built again after the print-time changes.
                // Invalidate then repaints it.
                ResetBlocking();
                //Kör en columnreset så att det ser rätt ut igen :
                CreateColumns();
                RebindDataToColumns();
                IniGrid();

                base.Invalidate();

                _rowHeaderWidth = iRowHeaderWidth;
                _colHeaderHeight = iColHeaderHeight;

                MinRow = tStartOrg;
                MaxRow = tEndOrg;
            }
        }

        /// <summary>
        /// On a left double-click over a selected booking, this opens the inline txtBooking editor,
        /// or raises TimeSlotDoubleClickVirtualTimeSlot for a virtual booking. In other cases it
        /// raises DoubleClickInGridArea or DoubleClickInColumnHeader depending on where the click
        /// lands.
        /// </summary>
        protected override void OnMouseDoubleClick(MouseEventArgs e)
        {
            base.OnMouseDoubleClick(e);

            TimeSlot TS = GetTimeSlotFromXY(e.X, e.Y, false, false);

            if (TS != null)
            {
                if (e.Button == MouseButtons.Left)
                {
                    // Only a booking that is already selected is edited. The first click of the
                    // double-click selects it in OnMouseDown.
                    if (TS.Selected)
                    {
                        if (TS.GetType() == typeof(Booking))
                        {
                            // Without update permission on schedule bookings, the double-click
                            // does nothing, and no grid-area event is raised either.
                            if (!OpusGlobal.Instance().Permission.HasAccess(OPUS.Main.Entity.UserInterfaceScheduleBooking,
                                OPUS.Main.Permission.Update))
                            {
                                return;
                            }

                            bool canChangeBooking = false;
                            // A booking in the one category whose GUID is compared here may be
                            // edited even if its date is past. Every other past-dated booking
                            // shows a message and stops.
                            if (((Booking)TS).BookingCategoryGUID != null)
                            {
                                if (((Booking)TS).BookingCategoryGUID.ToString() == "4c0481ae-3e68-47b5-a079-27702e3f1148")
                                    canChangeBooking = true;
                            }

                            if (((Booking)TS).Date.Date < DateTime.Now.Date && canChangeBooking == false)
                            {
                                UserMessage.ShowInformation(OPUS.UI.Scheduler.Properties.Resources.OPUSApp_CannotChangeBookingText);
                                return;
                            }

                            // A real booking with the text editor allowed gets the editor sized
                            // over it, filled with its description, marked IsInEditMode, and
                            // focused with the caret at the end. Its Tag keeps the booking for the
                            // key handling.
                            if (((Booking)TS).Virtual == false)
                            {

                                if (_allowTextEditor)
                                {
                                    try
                                    {

                                        ResizeEditorToTimeSlot(txtBooking, (Booking)TS);

                                        txtBooking.Text = ((Booking)TS).Description;
                                        ((Booking)TS).IsInEditMode = true;
                                        txtBooking.Visible = true;
                                        txtBooking.Tag = (Booking)TS;

                                        this.ActiveControl = txtBooking;
                                        txtBooking.SelectionStart = txtBooking.TextLength;
                                        return;
                                    }
                                    catch (Exception)
                                    {
                                    }
                                }
                            }
                            else
                            {
                                // A virtual booking is never edited inline. The event is raised if
                                // someone listens, and the method returns either way.
                                if (TimeSlotDoubleClickVirtualTimeSlot != null)
                                {
                                    TimeSlotDoubleClickVirtualTimeSlot(this, new OpusAppEventArgs(TS));
                                }

                                return;
                            }
                        }
                    }
                }
            }

            // This is reached when no booking edit or virtual event took place, including when the
            // text editor is disabled. The current selection cells are passed on.
            if (_rectColumnArea.Contains(e.X, e.Y))
            {
                if (DoubleClickInGridArea != null)
                {
                    DoubleClickInGridArea(this, new OpusAppGridEventArgs(_selStartCell, _selEndCell));
                    return;
                }
            }

            // The column is found from the click position and passed with the mouse arguments. The
            // cell is looked up even when no handler is attached.
            if (_rectColumnHeaderArea.Contains(e.X, e.Y))
            {
                Cell cCell = GetCellFromCordinats(e.X, e.Y, false);
                if (DoubleClickInColumnHeader != null)
                {
                    DoubleClickInColumnHeader(this, new OpusAppMouseEventArgs(null, this.Columns[cCell.Col], e)); 
                    return;
                }
            }
        }

        /// <summary>
        /// Handles a single press. Inside the column area, it keeps or resets the selection, clears
        /// the search booking, and can start a resize or a booking drag. It also selects a time
        /// slot or starts a new cell selection, and it finishes drags that come from outside the
        /// grid. It then raises MouseDownInGridArea or MouseDownInTimeArea. Errors go to
        /// HandleError.
        /// </summary>
        protected override void OnMouseDown(MouseEventArgs e)
        {
            try
            {
                base.OnMouseDown(e);

                // The second press of a double-click is left to OnMouseDoubleClick, so it neither
                // resets the selection nor starts a drag.
                if (e.Clicks > 1) return;

                // Focus is taken back from the inline booking editor, so an open edit ends before
                // the click is handled.
                this.ActiveControl = null;
                Focus();

                bool _mouseDownInSelectedArea = false;
                if (this.ActiveControl == this.txtBooking)
                    this.ActiveControl = null;

                Cell cell = GetCellFromCordinats(e.X, e.Y, false);


                if (_rectColumnArea.Contains(e.X, e.Y))
                {
                    // A right-click inside the current start-to-end cell range keeps the
                    // selection, so a context menu can act on it. Any other click clears blocking.
                    if (SelStartCell.Initialized && e.Button == MouseButtons.Right)
                    {
                        if (cell.Col >= SelStartCell.Col && cell.Col <= SelEndCell.Col)
                        {
                            if (cell.Row >= SelStartCell.Row && cell.Row <= SelEndCell.Row)
                            {
                                _mouseDownInSelectedArea = true;
                            }
                        }
                    }



                    if (!_mouseDownInSelectedArea)
                        ResetBlocking();

                    //Exist used to check if mouse was down for more than a specifik time. so that booking is moved and not any popup..
                    _mouseDownTime = DateTime.Now;

                    //växlar fram och tillbaka mellan sökformen och schample . TIll. 
                    bool _bCurrentColIsMyBoking = false;
                    // The search booking is cleared unless this click lands on that same booking.
                    if (this._searchBooking != null)
                    {
                        TimeSlot _bCurrBooking = GetTimeSlotFromXY(e.X, e.Y, false, false);
                        if (_bCurrBooking != null)
                        {
                            if (_bCurrBooking.GetType() == typeof(Booking))
                            {
                                if (((Booking)_bCurrBooking) == this._searchBooking)
                                {
                                    _bCurrentColIsMyBoking = true;
                                }
                            }
                        }
                    }

                    if (_bCurrentColIsMyBoking == false && this.SearchBooking != null)
                        this.SearchBooking = null;

                    // When the cursor is over a booking edge, MouseOverResizeBooking sets
                    // _dragType. The slot and a drag box centred on the click are stored, and the
                    // method returns without changing the selection.
                    if (_allowResize)
                    {
                        //Editing resolution on booking
                        if (MouseOverResizeBooking(e.X, e.Y, ref _dragType))
                        {
                            _dragSourceTimeSlot = GetTimeSlotFromXY(e.X, e.Y, false, false);

                            // Remember the point where the mouse down occurred. The DragSize indicates
                            // the size that the mouse can move without starting a drag.
                            Size dragSize = SystemInformation.DragSize;
                            
                            // Create a rectangle using the DragSize, with the mouse position being
                            // at the center of the rectangle.
                            dragBoxFromMouseDown = new System.Drawing.Rectangle(new System.Drawing.Point(e.X - (dragSize.Width / 2), e.Y - (dragSize.Height / 2)), dragSize);

                            return;
                        }
                    }
                    // With Ctrl held, only pre-blocks can be picked, and without Ctrl they are
                    // ignored. A slot that is ignored this way counts as an empty click, and
                    // _bCtrlBooking is set.
                    TimeSlot mouseOverTimeSlot = GetTimeSlotFromXY(e.X, e.Y, true, true);

                    if (((Control.ModifierKeys == Keys.Control) && !(mouseOverTimeSlot is PreBlock)) || 
                        ((Control.ModifierKeys != Keys.Control) && (mouseOverTimeSlot is PreBlock)))
                    {
                        mouseOverTimeSlot = null;
                        _bCtrlBooking = true;
                    }

                    // Pre-blocks respond only to the right button. A left-click on one acts like a
                    // click on empty cells.
                    if (mouseOverTimeSlot is PreBlock && e.Button != MouseButtons.Right)
                        mouseOverTimeSlot = null;

                    if (mouseOverTimeSlot != null)
                    {
                        SelectTimeSlot(mouseOverTimeSlot, e.Button, Control.ModifierKeys);

                        if (mouseOverTimeSlot is Booking)
                        {
                            // For a virtual booking with an original, the event reports the
                            // original booking together with the clicked column.
                            if (((Booking)mouseOverTimeSlot).Virtual == true && ((Booking)mouseOverTimeSlot).OriginalBooking != null)
                            {
                                DoTimeSlotSelected(this, new OpusAppMouseEventArgs(((Booking)mouseOverTimeSlot).OriginalBooking, mouseOverTimeSlot.Column, e));
                            }
                            else
                            {
                                DoTimeSlotSelected(this, new OpusAppMouseEventArgs(mouseOverTimeSlot, mouseOverTimeSlot.Column, e));
                            }
                        }
                        else
                        {
                            DoTimeSlotSelected(this, new OpusAppMouseEventArgs(mouseOverTimeSlot, mouseOverTimeSlot.Column, e));
                        }

                        // A drag needs update permission for the kind of slot that was clicked.
                        // Without it, the method returns after selecting the slot.
                        if (_allowDrag)
                        {
                            if (mouseOverTimeSlot is Booking)
                            {
                                if (!OpusGlobal.Instance().Permission.HasAccess(OPUS.Main.Entity.UserInterfaceScheduleBooking,
                           OPUS.Main.Permission.Update))
                                {
                                    return;
                                }
                            }

                            if (mouseOverTimeSlot is WorkingHour)
                            {
                                if (!OpusGlobal.Instance().Permission.HasAccess(OPUS.Main.Entity.UserInterfaceScheduleWorkingHour,
                             OPUS.Main.Permission.Update))
                                {
                                    return;
                                }
                            }

                            // A pending drag from outside the grid ends on this press: the target
                            // cell is stored, the completion event is raised, and the drag state
                            // is reset.
                            if (this._dragType == DragType.dtOutsideBooking)
                            {
                                _dragFromOutsideEventArgs.DroppedOnCell = GetCellFromCordinats(e.X, e.Y, true);
                                if (TimeSlotDragOutsideCompleted != null)
                                {
                                    TimeSlotDragOutsideCompleted(this, _dragFromOutsideEventArgs);
                                }
                                ResetDragOperation();
                            }
                            else if (e.Button == MouseButtons.Left)
                            {
                                try
                                {
                                    // Remember the point where the mouse down occurred. The DragSize indicates
                                    // the size that the mouse can move without starting a drag.
                                    Size dragSize = SystemInformation.DragSize;

                                    // Create a rectangle using the DragSize, with the mouse position being
                                    // at the center of the rectangle.
                                    dragBoxFromMouseDown = new Rectangle(new Point(e.X - (dragSize.Width / 2), e.Y - (dragSize.Height / 2)), dragSize);
                                    // A left-button press only arms the booking drag. The drag box
                                    // lets small mouse movements within the system drag size pass
                                    // as clicks.
                                    this._dragType = DragType.dtBooking;
                                    this._dragSourceTimeSlot = mouseOverTimeSlot;
                                    return;
                                }
                                catch (Exception)
                                {
                                }
                            }
                        }
                    } //not a null commando
                    else
                    {
                        // When no slot was picked, the booking selection is cleared. Outside the
                        // kept right-click range, a fresh one-cell selection is then started and
                        // drawn at once.
                        UnSelectBooking();

                        if (_mouseDownInSelectedArea == false)
                        {
                            if (e.Button == MouseButtons.Left || (e.Button == MouseButtons.Right && mouseOverTimeSlot == null))
                            {
                                Cell _cell = GetCellFromCordinats(e.X, e.Y, true);
                                this._prevSelEndCell = SelEndCell;
                                this._prevSelStartCell = SelStartCell;

                                SelStartCell = SelEndCell = _cell;
                                this.ActiveCell = _cell;
                                System.Drawing.Graphics grfx = this.CreateGraphics();
                                if (ActiveCell.Initialized)
                                    this._bBlocking = true;
                                MarkSelection(grfx);
                                grfx.Dispose();
                            }
                        }

                        // An outside drag also completes on empty cells. ResetDragOperation then
                        // runs whether or not one was pending.
                        if (this._dragType == DragType.dtOutsideBooking)
                        {
                            _dragFromOutsideEventArgs.DroppedOnCell = GetCellFromCordinats(e.X, e.Y, true);
                            if (TimeSlotDragOutsideCompleted != null)
                            {
                                TimeSlotDragOutsideCompleted(this, _dragFromOutsideEventArgs);
                            }
                        }
                        ResetDragOperation();
                        try
                        {
                            // After an empty-cell click, the grid-area event is raised and the
                            // method returns, so the code below and the time-area check are
                            // skipped.
                            if (MouseDownInGridArea != null)
                            {
                                MouseDownInGridArea(this, new OpusAppMouseEventArgs(null, this.Columns[cell.Col], e)); 
                            }
                            return;
                        }
                        catch (Exception)
                        {
                        }
                    }

                    // This is reached when a slot was selected but no drag was armed, for example
                    // because dragging is off. A left press then moves the cell selection to the
                    // click as well, while a right press leaves the selection unchanged.
                    if (e.Button == MouseButtons.Left || (e.Button == MouseButtons.Right && mouseOverTimeSlot == null))
                    {
                        Cell _cell = GetCellFromCordinats(e.X, e.Y, true);
                        this._prevSelEndCell = SelEndCell;
                        this._prevSelStartCell = SelStartCell;

                        SelStartCell = SelEndCell = _cell;
                        this.ActiveCell = _cell;
                        System.Drawing.Graphics grfx = this.CreateGraphics();
                        if (ActiveCell.Initialized)
                            this._bBlocking = true;
                        MarkSelection(grfx);
                        grfx.Dispose();
                    }
                } //End of _rectColumnArea. Mouse down i kollumn området...

                //Time Area
                try
                {
                    // The time area handler runs only for clicks that did not return earlier.
                    // Errors raised by listeners here are swallowed.
                    if (_rectTimeArea.Contains(e.X, e.Y))
                    {
                        if (this.MouseDownInTimeArea != null)
                        {
                            MouseDownInTimeArea(this, e);
                            return;
                        }
                    }
                }
                catch (Exception)
                {
                }
            }
            catch (Exception error)
            {
                HandleError(error);
            }
        }
    }
}
