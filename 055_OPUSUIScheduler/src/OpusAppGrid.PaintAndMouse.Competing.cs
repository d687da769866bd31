/*
 * Renders the scheduler grid and handles its mouse and keyboard input. Painting draws column
 * backgrounds, then bookings, then the time area, headers and borders, each in its own graphics
 * container. GetImageForPrint renders chosen columns into a bitmap by temporarily changing shared
 * layout fields (row range, row height, header sizes, booking font), then restores them and
 * rebuilds the grid. Mouse-down picks one of several paths: resizing, selecting or dragging a time
 * slot, or starting a cell selection. Key-up moves the active cell, scrolls or raises navigation
 * events.
 */
using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;
using System.ComponentModel;
using OPUS.Global;
using System.Windows.Forms.VisualStyles;
using OPUS.UI.General;

namespace OPUS.UI.Scheduler
{
    public partial class OpusAppGrid : OPUS.UI.General.ctrlBase
    {
        #region Class helpers
        #region Paint methods
        /// <summary>
        /// Paints the grid in layers; any exception during painting is discarded, leaving whatever
        /// was already drawn.
        /// </summary>
        private void OPUSPaintBackground(Graphics grpx, Rectangle clipRectangle)
        {
            try
            {
                // Nothing is drawn until the control has been initialized, because the column and
                // area rectangles are not set up before that.
                if (_ControlIsInitialized)
                {
                    // Each section runs in its own container, so the clip and transforms set for
                    // one section are undone by EndContainer before the next section starts.
                    GraphicsContainer gData = grpx.BeginContainer();
                    if (Columns.Count > 0) //Have to have at least one column or there will be an exception in the code
                    {
                        // All backgrounds are painted in a first pass and bookings in a second, so
                        // a later column's background cannot cover bookings drawn for an earlier
                        // one.
                        foreach (Column column in Columns)
                        {
                            if (clipRectangle.IntersectsWith(column.Rect))
                                OpusPaintColumnBackground(column, grpx, true, true);
                        }
                        foreach (Column column in Columns)
                        {
                            if (clipRectangle.IntersectsWith(column.Rect))
                                OpusPaintColBookings(column.Rect, grpx, column, true);
                        }
                    }
                    grpx.EndContainer(gData);

                    #region Draw time area
                    gData = grpx.BeginContainer();
                    if (_displayRowHeader)
                    {
                        // Clipping to the time area keeps the row labels from spilling into the
                        // header or column areas.
                        grpx.SetClip(_rectTimeArea);
                        InitializeCoordinates(grpx);
                        if (clipRectangle.IntersectsWith(_rectTimeArea))
                            OpusPaintTimeArea(_rectTimeArea, grpx);
                    }
                    grpx.EndContainer(gData);
                    #endregion
                    #region Draw column headers
                    gData = grpx.BeginContainer();
                    if (_displayColumnHeader)
                    {
                        // The app header is drawn with a 2-pixel offset on both axes; the column
                        // headers below use only the 2-pixel vertical offset.
                        grpx.TranslateTransform(2, 2);
                        OpusPaintAppHeader(_rectAppHeaderArea, grpx);
                        grpx.ResetTransform();
                        grpx.TranslateTransform(0, 2);
                        if (Columns.Count > 0) //Have to have at least one column or there will be an exception in the code
                        {
                            foreach (Column column in Columns)
                            {
                                if (DateHeaderType != eDateHeaderType.NoHeader)
                                    OpusPaintColDateHeader(grpx, column);
                                if (DisplayResourceHeader)
                                    OpusPaintColResourceHeader(grpx, column);
                                if (DisplayNotificationHeader)
                                {
                                    OpusPaintColNotificationHeader(grpx, column);
                                    // Resetting the clip here means the footer drawn next starts
                                    // with no clip region.
                                    grpx.ResetClip();
                                }
                                if (DisplayColumnFooter)
                                    OpusPaintColFooter(grpx, column);
                            }
                        }
                    }
                    grpx.EndContainer(gData);
                    #endregion
                    #region Draw lines
                    gData = grpx.BeginContainer();
                    OpusPaintBorders(grpx);
                    if (DisplayTimeLine)
                    {
                        grpx.SetClip(_rectTimeArea);
                        // The clip is the union of the time area and column area, so the
                        // current-time line can run across both.
                        grpx.SetClip(_rectColumnArea, CombineMode.Union);
                        InitializeCoordinates(grpx);
                        OpusPaintTimeLine(_rectTimeArea, grpx);
                    }
                    grpx.EndContainer(gData);
                    #endregion
                    grpx.Flush();
                }
            }
            catch
            {
            }
        }

        /// <summary>
        /// Renders the columns chosen by printOptions into a new bitmap and returns it, or returns
        /// null after HandleError if rendering fails. Shared layout state is changed while drawing
        /// and put back in the finally block.
        /// </summary>
        public Image GetImageForPrint(ePrintOptions printOptions)
        {
            Columns imageCols;
            imageCols = new Columns();
            // PrintCurrentView uses the grid's own column collection, not a copy; any other option
            // leaves imageCols empty.
            switch (printOptions)
            {
                case ePrintOptions.PrintSelectedDay:
                    // The selected day is the date of the column holding the selection start cell,
                    // or failing that the first selected time slot; every column with that date is
                    // included, so all resources for the day print.
                    if (_selStartCell.Initialized)
                    {
                        foreach (Column col in _columns)
                        {
                            if (col.Date == _columns[_selStartCell.Col].Date)
                                imageCols.Add(col);
                        }
                    }
                    else if (_selectedTimeSlots.Count > 0)
                    {
                        foreach (Column col in _columns)
                        {
                            if (col.Date == _columns[_selectedTimeSlots[0].Col].Date)
                                imageCols.Add(col);
                        }
                    }
                    else
                    {
                        // This throw happens before any state is changed and outside the try
                        // block, so it reaches the caller directly.
                        throw new OPUS.General.OpusException("No selected day");
                    } break;
                case ePrintOptions.PrintCurrentView:
                    imageCols = _columns; break;
            }

            // The current visible row range is saved so it can be restored afterwards and used as
            // a limit for the printed range.
            Time forgetMinRow = MinRow;
            Time forgetMaxRow = MaxRow;
            if (printOptions == ePrintOptions.PrintSelectedDay) //First loop trough all bookings in selected columns and find start and end time
            {
                // These start values are inverted so the first slot found widens both bounds;
                // timeslots, working hours and pre-blocks all count.
                MinRow = new Time(23, 59);
                MaxRow = new Time(0, 1);
                foreach (Column col in imageCols)
                {
                    foreach (TimeSlot ts in col.Timeslots)
                    {
                        if (ts.StartTime < MinRow)
                            MinRow = ts.StartTime;
                        if (ts.EndTime > MaxRow)
                            MaxRow = ts.EndTime;
                    }

                    foreach (TimeSlot ts in col.WorkingHours)
                    {
                        if (ts.StartTime < MinRow)
                            MinRow = ts.StartTime;
                        if (ts.EndTime > MaxRow)
                            MaxRow = ts.EndTime;
                    }
                    foreach (TimeSlot ts in col.PreBlocks)
                    {
                        if (ts.StartTime < MinRow)
                            MinRow = ts.StartTime;
                        if (ts.EndTime > MaxRow)
                            MaxRow = ts.EndTime;
                    }
                }
                // MinRow is rounded down to the hour and MaxRow up to the next hour: an earliest
                // start of 08:20 and latest end of 16:10 give 08:00 to 17:00.
                MinRow = new Time(MinRow.Hours, 0);
                if (MaxRow.Minutes != 0)
                    MaxRow = new Time(MaxRow.Hours + 1, 0);
                // With no slots at all, MinRow rounds from 23:59 to 23:00 and MaxRow from 00:01 up
                // to 01:00; MinRow is then after MaxRow, so the saved range is used instead.
                if (MinRow > MaxRow)
                {
                    MinRow = forgetMinRow;
                    MaxRow = forgetMaxRow;
                }
                // The printed range is never wider than the range the grid was showing.
                if (MinRow < forgetMinRow)
                    MinRow = forgetMinRow;
                if (MaxRow > forgetMaxRow)
                    MaxRow = forgetMaxRow;
            }
            // The image uses fixed header sizes of 75 pixels for the row header and 100 for the
            // column header; these fields are shared with normal painting, which is why they are
            // restored in finally.
            int forgetRowHeaderWidth = _rowHeaderWidth;
            _rowHeaderWidth = 75;
            int forgetColHeaderHeight = _colHeaderHeight;
            _colHeaderHeight = 100;

            byte forgetRowHeight = _rowHeight;
            byte forgetRowHeight5 = _rowHeight5;
            Font forgetFont = _fontBooking;

            try
            {
                // Height is 15 pixels per row between the bounds plus the header: row indices 96
                // and 216 give 120 * 15 + 100 = 1900 pixels. A selected-day image is at least 1200
                // pixels tall.
                int min15Rows = MinRow.FiveMinutesRow, max15Rows = MaxRow.FiveMinutesRow;
                int height = ((max15Rows - min15Rows) * 15) + _colHeaderHeight;
                if (printOptions == ePrintOptions.PrintSelectedDay && height < 1200)
                    height = 1200;
                // Width is a fixed multiple of height, so the image keeps the same proportions
                // whatever the row count.
                int width = (int)(0.8626683147f * height);

                if (printOptions == ePrintOptions.PrintCurrentView)
                {
                    // The current view uses 10 pixels per row and a wider fixed ratio, since it
                    // usually holds many columns.
                    height = ((max15Rows - min15Rows) * 10) + _colHeaderHeight;
                    width = (int)(1.5924516523f * height);
                }
                // Steps _rowHeight by _rowTime until the rows just fit the space below the header.
                // With 120 rows, 1800 pixels free, _rowTime 5 and _rowHeight 60, it grows to 65,
                // 70 and 75 (120 * 15 = 1800 fits), stops because 16 per row would need 1920, and
                // ends at 75. The grow and shrink tests are complementary, so after a step in one
                // direction the other cannot fire and the loop ends. Growth is capped at 240.
                while (true)
                {

                    if (((max15Rows - min15Rows + 1) * ((int)(_rowHeight + _rowTime) / (int)_rowTime)) <= height - _colHeaderHeight && _rowHeight < 240)
                        _rowHeight += (byte)_rowTime;
                    else if (((max15Rows - min15Rows + 1) * ((int)(_rowHeight) / (int)_rowTime)) > height - _colHeaderHeight && (int)(_rowHeight) > (byte)_rowTime)
                        _rowHeight -= (byte)_rowTime;
                    else
                        break;
                }
                // _rowHeight5 is the pixel height of one row for the image, 75 / 5 = 15 in the
                // example above.
                _rowHeight5 = (byte)(_rowHeight / (int)RowTime);
                // _imageMode is set while the bitmap is drawn and cleared in finally.
                _imageMode = true;

                Image photo = new Bitmap(width, height);
                Graphics g = Graphics.FromImage(photo);
                g.PageUnit = GraphicsUnit.Pixel;

                GraphicsContainer gData = g.BeginContainer();
                #region theTimeline
                Rectangle rTime = new System.Drawing.Rectangle();
                rTime.Width = _rowHeaderWidth;
                // The time strip is laid out for a full day of 24 * 12 rows, matching the 1 to 288
                // row range passed below.
                rTime.Height = _rowHeight5 * 24 * 12;
                rTime.X = 0;
                rTime.Y = _colHeaderHeight;
                g.SetClip(rTime);
                // Shifting up by (min15Rows - 1) rows puts row min15Rows at the top of the strip,
                // so the hours before the printed range fall outside the clip.
                g.TranslateTransform(0, (min15Rows - 1) * _rowHeight5 * -1);
                OpusPaintTimeArea(rTime, g, 1, 288, true);
                g.ResetTransform();
                g.ResetClip();
                #endregion
                #region Col headers setup
                Rectangle rColDateHeader = new System.Drawing.Rectangle();
                rColDateHeader.Width = width - _rowHeaderWidth;
                rColDateHeader.Height = _colHeaderHeight / 2;
                rColDateHeader.X = _rowHeaderWidth;
                rColDateHeader.Y = 0;

                Rectangle rColDateHeaderUnion = rColDateHeader;
                // One date header spans the columns of one day. If there are fewer columns than
                // _columnsPerDay, or none, the divisor is zero; the exception goes to the catch
                // block and null is returned.
                rColDateHeaderUnion.Width = (width - _rowHeaderWidth) / (imageCols.Count / _columnsPerDay);

                // The resource header gets one column's width and sits in the lower half of the
                // header band, under the date header.
                rColDateHeader.Width = rColDateHeader.Width / imageCols.Count;
                rColDateHeader.Y = _colHeaderHeight / 2;

                Rectangle rColumn = new Rectangle();
                rColumn.Width = (width - _rowHeaderWidth) / imageCols.Count;
                rColumn.Height = _rowHeight5 * 24 * 12;
                rColumn.X = _rowHeaderWidth;
                rColumn.Y = _colHeaderHeight;

                // More than five columns use a smaller booking font so the text fits the narrower
                // columns; the original font is put back in finally.
                float bookingFontsize = 14;
                if (imageCols.Count > 5)
                    bookingFontsize = 12;

                _fontBooking = new Font(_fontBooking.FontFamily, bookingFontsize);
                #endregion
                bool firstInRow = true;
                foreach (Column col in imageCols)
                {
                    // Both header rectangles move one column width per column.
                    OpusPaintColDateHeader(g, col, rColDateHeaderUnion, eDateHeaderType.Date, firstInRow);
                    rColDateHeaderUnion.X += rColDateHeader.Width;

                    OpusPaintColResourceHeader(g, col, rColDateHeader, firstInRow);
                    rColDateHeader.X += rColDateHeader.Width;

                    g.SetClip(rColumn);
                    // As with the time strip, the background is shifted so the printed row range
                    // starts at the top of the column.
                    g.TranslateTransform(0, (min15Rows - 1) * _rowHeight5 * -1);
                    OpusPaintColumnBackground(col, g, rColumn, min15Rows, max15Rows, firstInRow);
                    g.ResetClip();
                    // Bookings are drawn relative to the column origin, so the transform moves to
                    // the column's top-left corner first.
                    g.TranslateTransform(rColumn.X, rColumn.Y);
                    OpusPaintColBookings(firstInRow, rColumn, g, col);
                    g.ResetTransform();
                    rColumn.X += rColumn.Width;
                }
                // A one-pixel black frame is drawn around the whole image.
                g.DrawRectangle(Pens.Black, new Rectangle(0, 0, width - 1, height - 1));
                g.EndContainer(gData);
                return photo;
            }
            catch (Exception e1)
            {
                // Failures are reported through HandleError and the caller gets null, but the
                // finally block still restores the grid.
                HandleError(e1);
                return null;
            }
            finally
            {
                // Restores the overridden fields, clears the booking selection and blocking, and
                // rebuilds the columns and bound data so the on-screen grid is redrawn in its
                // normal layout.
                _imageMode = false;
                _fontBooking = forgetFont;
                _rowHeight = forgetRowHeight;
                _rowHeight5 = forgetRowHeight5;
                UnSelectBooking();
                ResetBlocking();
                CreateColumns();
                RebindDataToColumns();
                IniGrid();
                this.Invalidate();
                _rowHeaderWidth = forgetRowHeaderWidth;
                _colHeaderHeight = forgetColHeaderHeight;
                MinRow = forgetMinRow;
                MaxRow = forgetMaxRow;
            }
        }
        /// <summary>
        /// All on-screen painting goes through DoPage with the control's client size and foreground
        /// colour.
        /// </summary>
        protected override void OnPaint(PaintEventArgs pea)
        {
            DoPage(pea.Graphics, ForeColor, ClientSize.Width, ClientSize.Height);
        }
        #endregion
        #endregion
        #region Events
        /// <summary>
        /// Ctrl+left double-click on a selected booking opens the inline text editor, or raises an
        /// event for a virtual booking. Any other double-click falls through to the grid-area or
        /// column-header events.
        /// </summary>
        protected override void OnMouseDoubleClick(MouseEventArgs e)
        {
            base.OnMouseDoubleClick(e);

            #region Get the timeslot located on the given point
            TimeSlot ts = GetTimeSlotFromXY(e.X, e.Y, false, false);
            #endregion

            // All five conditions must hold; any other double-click skips straight to the area
            // checks below.
            if (ts != null && e.Button == MouseButtons.Left && ModifierKeys == Keys.Control && ts.Selected && ts.GetType() == typeof(Booking))//Edit text of booking
            {
                //Check permission
                if (!OpusGlobal.Instance().Permission.HasAccess(OPUS.Main.Entity.ebooking, OPUS.Main.Permission.ebdLayout))
                    return;
                bool isFixedBooking = false;
                // A booking in this particular category counts as fixed, and fixed bookings can be
                // edited even when dated before today.
                if (((Booking)ts).BookingCategoryGUID != null && ((Booking)ts).BookingCategoryGUID.ToString() == "4c0481ae-3e68-47b5-a079-27702e3f1148")
                    isFixedBooking = true;
                // Text of bookings from earlier days cannot be changed unless the booking is
                // fixed; the user is told why and nothing else happens.
                if (((Booking)ts).Date.Date < DateTime.Now.Date && !isFixedBooking)
                {
                    UserMessage.ShowInformation(Properties.Resources.OPUSApp_CannotChangeBookingText);
                    return;
                }

                if (!((Booking)ts).Virtual)
                {
                    if (_allowTextEditor)
                    {
                        try
                        {
                            // The editor box is placed over the booking and filled with its
                            // description; the booking is flagged as being edited.
                            ResizeEditorToTimeSlot(txtBooking, (Booking)ts);
                            txtBooking.Text = ((Booking)ts).Description;
                            ((Booking)ts).IsInEditMode = true;
                            txtBooking.Visible = true;
                            // Tag holds the booking being edited so the editor's text can be tied
                            // back to it; the caret goes to the end of the text.
                            txtBooking.Tag = (Booking)ts;
                            ActiveControl = txtBooking;
                            txtBooking.SelectionStart = txtBooking.TextLength;
                            return;
                        }
                        catch (Exception) { }
                    }
                }
                else
                {
                    // Virtual bookings are never edited in place; the handler decides what to do
                    // and the method returns whether or not one is attached.
                    if (TimeSlotDoubleClickVirtualTimeSlot != null)
                        TimeSlotDoubleClickVirtualTimeSlot(this, new OpusAppEventArgs(ts));
                    return;
                }
            }
            // Reached when the editor was not opened, for example if it is not allowed or setting
            // it up failed, as well as for plain double-clicks.
            if (_rectColumnArea.Contains(e.X, e.Y) && DoubleClickInGridArea != null)
            {
                DoubleClickInGridArea(this, new OpusAppGridEventArgs(_selStartCell, _selEndCell));
            }
            else if (_rectColumnHeaderArea.Contains(e.X, e.Y))
            {
                // The header double-click event reports the column under the pointer, found from
                // the cell at the click point.
                Cell selectedCell = GetCellFromCordinats(e.X, e.Y, false);
                if (DoubleClickInColumnHeader != null)
                    DoubleClickInColumnHeader(this, new OpusAppMouseEventArgs(null, Columns[selectedCell.Col], e));
            }
        }

        /// <summary>
        /// Handles a single mouse press in the column area in priority order: resize handle, time
        /// slot selection and drag start, then a new cell selection. Exceptions go to HandleError.
        /// </summary>
        protected override void OnMouseDown(MouseEventArgs e)
        {
            try
            {
                base.OnMouseDown(e);
                // The second press of a double-click is ignored here, so OnMouseDoubleClick
                // handles it without the selection being reset first.
                if (e.Clicks > 1)
                    return;
                // Focus moves to the grid itself, which takes it away from the inline booking
                // editor.
                ActiveControl = null;
                Focus();
                bool bNowInSelectedArea = false;

                if (ActiveControl == txtBooking)
                    ActiveControl = null;
                Cell c = GetCellFromCordinats(e.X, e.Y, false);
                if (_rectColumnArea.Contains(e.X, e.Y))
                {
                    #region Should we reset the blocking, or use the blocked time
                    // A right-click inside the current cell selection keeps the blocked area so it
                    // can still be used; any other press in the column area clears it.
                    if (SelStartCell.Initialized && e.Button == MouseButtons.Right)
                    {
                        if (c.Col >= SelStartCell.Col && c.Col <= SelEndCell.Col && c.Row >= SelStartCell.Row && c.Row <= SelEndCell.Row)
                            bNowInSelectedArea = true;
                    }
                    if (bNowInSelectedArea == false)
                        ResetBlocking();
                    #endregion
                    _mouseDownTime = DateTime.Now;

                    #region Dersom den er ett søkeresultat
                    // The highlighted search result stays highlighted only if the press lands on
                    // that booking.
                    bool searchBooking = false;
                    if (_searchBooking != null)
                    {
                        TimeSlot searchTimeslot = GetTimeSlotFromXY(e.X, e.Y, false, false);
                        if (searchTimeslot != null && searchTimeslot.GetType() == typeof(Booking) && (Booking)searchTimeslot == _searchBooking)
                        {
                            searchBooking = true;
                        }
                    }
                    if (!searchBooking)
                    {
                        if (SearchBooking != null)
                            SearchBooking = null;
                    }
                    #endregion

                    #region Resize
                    // Over a resize handle, the slot and a drag box of the system drag size
                    // centred on the pointer are recorded, and nothing else happens.
                    if (_allowResize && MouseOverResizeBooking(e.X, e.Y, ref _dragType))
                    {
                        _dragSourceTimeSlot = GetTimeSlotFromXY(e.X, e.Y, false, false);
                        Size dragSize = System.Windows.Forms.SystemInformation.DragSize;
                        dragBoxFromMouseDown = new Rectangle(new Point(e.X - (dragSize.Width / 2), e.Y - (dragSize.Height / 2)), dragSize);
                        return;
                    }
                    #endregion

                    TimeSlot ts = GetTimeSlotFromXY(e.X, e.Y, true, true);
                    // Without Ctrl, pre-blocks are ignored; with Ctrl, only pre-blocks are picked.
                    // A pre-block picked with Ctrl is kept only for the right button.
                    if ((ModifierKeys == Keys.Control && !(ts is PreBlock)) || (ModifierKeys != Keys.Control && ts is PreBlock))
                    {
                        ts = null;
                        _bCtrlBooking = true;
                    }
                    else if (ts is PreBlock && e.Button != MouseButtons.Right)
                        ts = null;
                    if (ts != null)
                    {

                        SelectTimeSlot(ts, e.Button, ModifierKeys);

                        if (ts is Booking)
                        {
                            // For a virtual booking, listeners are given the booking it was made
                            // from when one is set.
                            if (((Booking)ts).Virtual && ((Booking)ts).OriginalBooking != null)

                                DoTimeSlotSelected(this, new OpusAppMouseEventArgs(((Booking)ts).OriginalBooking, ts.Column, e));
                            else
                                DoTimeSlotSelected(this, new OpusAppMouseEventArgs(ts, ts.Column, e));
                        }
                        else
                            DoTimeSlotSelected(this, new OpusAppMouseEventArgs(ts, ts.Column, e));



                        // Dragging needs layout permission for bookings and for working hours;
                        // without it the method returns after selection.
                        if (_allowDrag)
                        {
                            //Check access for booking
                            if (ts is Booking)
                            {
                                if (!OpusGlobal.Instance().Permission.HasAccess(OPUS.Main.Entity.ebooking, OPUS.Main.Permission.ebdLayout))
                                    return;
                            }

                            //Check access for working hours
                            if (ts is WorkingHour)
                            {
                                if (!OpusGlobal.Instance().Permission.HasAccess(OPUS.Main.Entity.eworkinghour, OPUS.Main.Permission.ebdLayout))
                                    return;
                            }


                            // A drag that began outside the grid ends here: the cell under the
                            // pointer becomes the drop target and the drag state is reset.
                            if (_dragType == DragType.dtOutsideBooking)
                            {
                                _dragFromOutsideEventArgs.DroppedOnCell = GetCellFromCordinats(e.X, e.Y, true);
                                if (TimeSlotDragOutsideCompleted != null)
                                    TimeSlotDragOutsideCompleted(this, _dragFromOutsideEventArgs);
                                ResetDragOperation();
                            }
                            else if (e.Button == MouseButtons.Left)
                            {
                                try
                                {
                                    // A left press records the drag source and a drag box around
                                    // the pointer; the method returns so no cell selection starts.
                                    Size dragSize = System.Windows.Forms.SystemInformation.DragSize;
                                    dragBoxFromMouseDown = new Rectangle(new Point(e.X - (dragSize.Width / 2), e.Y - (dragSize.Height / 2)), dragSize);
                                    _dragType = DragType.dtBooking;
                                    _dragSourceTimeSlot = ts;
                                    return;
                                }
                                catch (Exception) { }
                            }
                        }
                    }
                    else
                    {
                        // A press on empty space clears the booking selection and, unless it is a
                        // right-click inside the blocked area, starts a one-cell selection at the
                        // pointer. The previous selection is kept in the _prev fields.
                        UnSelectBooking();
                        if (!bNowInSelectedArea)
                        {
                            if (e.Button == MouseButtons.Left || (e.Button == MouseButtons.Right && ts == null))
                            {
                                Cell c2 = GetCellFromCordinats(e.X, e.Y, true);
                                _prevSelEndCell = SelEndCell;
                                _prevSelStartCell = SelStartCell;
                                SelStartCell = SelEndCell = c2; ActiveCell = c2;
                                if (ActiveCell.Initialized)
                                    _bBlocking = true;
                                Graphics g = CreateGraphics();
                                MarkSelection(g);
                                g.Dispose();
                            }
                        }
                        // A drag from outside can also be dropped on empty cells.
                        if (_dragType == DragType.dtOutsideBooking)
                        {
                            _dragFromOutsideEventArgs.DroppedOnCell = GetCellFromCordinats(e.X, e.Y, true);
                            if (TimeSlotDragOutsideCompleted != null)
                                TimeSlotDragOutsideCompleted(this, _dragFromOutsideEventArgs);
                        }
                        ResetDragOperation();
                        try
                        {
                            // MouseDownInGridArea reports the column under the pointer; the return
                            // skips the time-area check below.
                            if (MouseDownInGridArea != null)
                                MouseDownInGridArea(this, new OpusAppMouseEventArgs(null, Columns[c.Col], e));
                            return;
                        }
                        catch (Exception) { }
                    }

                    //Mouse down in grid area
                    if (e.Button == MouseButtons.Left || (e.Button == MouseButtons.Right && ts == null))
                    {
                        // Reached when a slot was selected but no drag started, for example with
                        // dragging off or a right-click; a left press then also moves the cell
                        // selection to the pointer.
                        Cell c2 = GetCellFromCordinats(e.X, e.Y, true);
                        _prevSelEndCell = SelEndCell;
                        _prevSelStartCell = SelStartCell;
                        SelStartCell = SelEndCell = c2; ActiveCell = c2;
                        if (ActiveCell.Initialized)
                            _bBlocking = true;
                        Graphics g = CreateGraphics();
                        MarkSelection(g);
                        g.Dispose();
                    }
                }
                try
                {
                    // Presses in the time area raise MouseDownInTimeArea; exceptions from the
                    // handler are ignored.
                    if (_rectTimeArea.Contains(e.X, e.Y) && MouseDownInTimeArea != null)
                        MouseDownInTimeArea(this, e);
                    return;
                }
                catch (Exception)
                {
                }

            }
            catch (Exception e1)
            {
                HandleError(e1);
            }
        }

        /// <summary>
        /// Each wheel notch scrolls a medium step, down for a negative delta and up for a positive
        /// one, and only while the vertical scrollbar is visible.
        /// </summary>
        protected override void OnMouseWheel(MouseEventArgs e)
        {
            try
            {
                base.OnMouseWheel(e);
                if (vScrollBar1.Visible)
                {
                    if (e.Delta < 0)
                        DoScroll(eScroll.MediumChange, eScrollDirection.Down);
                    else
                        DoScroll(eScroll.MediumChange, eScrollDirection.Up);
                }
            }
            catch
            {
            }
        }

        /// <summary>
        /// Lets other code pass a key-up to the grid so it gets the same handling as a real key
        /// release.
        /// </summary>
        public void TriggerOnKeyUp(KeyEventArgs e)
        {
            OnKeyUp(e);
        }

        /// <summary>
        /// Arrow keys, alone or with Shift, are marked as input keys so they reach the grid's key
        /// handlers. They are then not used to move focus to another control.
        /// </summary>
        protected override void OnPreviewKeyDown(PreviewKeyDownEventArgs e)
        {
            Keys keyData = e.KeyData;
            // The Shift bit is removed so Shift+arrow matches the plain arrow cases.
            if (e.Modifiers == Keys.Shift)
                keyData = e.KeyData ^ Keys.Shift;

            switch (keyData)
            {
                case Keys.Down:
                case Keys.Up:
                case Keys.Left:
                case Keys.Right:
                case Keys.Shift:
                    e.IsInputKey = true;
                    break;
                // Other keys return without calling the base method.
                default: return;
            }
            base.OnPreviewKeyDown(e);
        }
        /// <summary>
        /// Key-up works only while an active cell exists. Enter reports the selection, PageUp and
        /// PageDown scroll, Ctrl combinations navigate or scroll, and arrows move or extend the
        /// selection. Every return inside the try skips base.OnKeyUp, so only arrow moves and keys
        /// with other modifiers reach it.
        /// </summary>
        protected override void OnKeyUp(KeyEventArgs e)
        {
            try
            {
                Cell activeCell = ActiveCell;
                if (activeCell.Initialized)
                {
                    // Enter is consumed only when a selection exists and a GridSelectionChanged
                    // handler is attached; otherwise it goes on to the checks below.
                    if (e.KeyData == Keys.Enter)
                    {
                        if (_selStartCell.Initialized)
                        {
                            if (GridSelectionChanged != null)
                            {
                                GridSelectionChanged(this, new OpusAppGridEventArgs(_selStartCell, _selEndCell, true));
                                e.Handled = true;
                                return;
                            }
                        }
                    }
                    else if (e.KeyData == Keys.PageUp)
                    {
                        DoScroll(eScroll.LargeChange, eScrollDirection.Up);
                    }
                    else if (e.KeyData == Keys.PageDown)
                    {
                        DoScroll(eScroll.LargeChange, eScrollDirection.Down);
                    }

                    // Any Ctrl combination returns here, handled or not, so PageUp and PageDown
                    // with Ctrl still scroll above but never reach base.OnKeyUp.
                    if (e.Modifiers == Keys.Control)
                    {
                        Keys keyData = e.KeyData ^ Keys.Control;
                        switch (keyData)
                        {
                            case Keys.Left:
                                if (NavigateOutsideOfCurrentSelection != null)
                                    NavigateOutsideOfCurrentSelection(this, new OpusAppNavigateEventArgs(OpusAppNavigateEventArgs.enumOpusAppNavigate.NavFullScreen_Left));
                                e.Handled = true;
                                return;
                            case Keys.Right:
                                if (NavigateOutsideOfCurrentSelection != null)
                                    NavigateOutsideOfCurrentSelection(this, new OpusAppNavigateEventArgs(OpusAppNavigateEventArgs.enumOpusAppNavigate.NavFullScreen_Right));
                                e.Handled = true;
                                return;
                            case Keys.Up:
                                DoScroll(eScroll.SmallChange, eScrollDirection.Up);
                                e.Handled = true;
                                return;
                            case Keys.Down:
                                DoScroll(eScroll.SmallChange, eScrollDirection.Down);
                                e.Handled = true;
                                return;
                            // Ctrl+E creates a new SchedulerUI and changes its date to today.
                            case Keys.E:
                                SchedulerUI schedulerUI = new SchedulerUI();
                                schedulerUI.ChangeDate(DateTime.Now, false, true);
                                break;
                        }
                        return;
                    }
                    else if (e.Modifiers == Keys.Shift | e.Modifiers == Keys.None)
                    {
                        // Shift extends the selection and no modifier moves it; in both cases the
                        // active cell moves by one row or column.
                        Keys keyData = e.Modifiers == Keys.Shift ? e.KeyData ^ Keys.Shift : e.KeyData;
                        Cell newActiveCell;
                        switch (keyData)
                        {
                            case Keys.Left:
                                newActiveCell = new Cell(ActiveCell.Row, ActiveCell.Col - 1, RowTime, new DateTime(1900, 1, 1), null);
                                e.Handled = true;
                                break;
                            case Keys.Right:
                                newActiveCell = new Cell(ActiveCell.Row, ActiveCell.Col + 1, RowTime, new DateTime(1900, 1, 1), null);
                                e.Handled = true;
                                break;
                            case Keys.Up:
                                newActiveCell = new Cell(ActiveCell.Row - 1, ActiveCell.Col, RowTime, new DateTime(1900, 1, 1), null);
                                e.Handled = true;
                                break;
                            case Keys.Down:
                                newActiveCell = new Cell(ActiveCell.Row + 1, ActiveCell.Col, RowTime, new DateTime(1900, 1, 1), null);
                                e.Handled = true;
                                break;
                            default: return;
                        }

                        // Moving past the first or last column raises a one-day navigation event
                        // and keeps the cell at the edge column; rows are not limited here.
                        if (newActiveCell.Col < 0)
                        {
                            if (NavigateOutsideOfCurrentSelection != null)
                                NavigateOutsideOfCurrentSelection(this, new OpusAppNavigateEventArgs(OpusAppNavigateEventArgs.enumOpusAppNavigate.NavOneDay_Left));
                            newActiveCell.Col = 0;
                        }
                        else if (newActiveCell.Col > _columns.Count - 1)
                        {
                            if (NavigateOutsideOfCurrentSelection != null)
                                NavigateOutsideOfCurrentSelection(this, new OpusAppNavigateEventArgs(OpusAppNavigateEventArgs.enumOpusAppNavigate.NavOneDay_Right));
                            newActiveCell.Col = _columns.Count - 1;
                        }

                        // With Shift, ChangeSelection extends the selection towards the new cell;
                        // otherwise the selection becomes that one cell and the old bounds are
                        // kept in the _prev fields.
                        if (e.Modifiers == Keys.Shift)
                            ChangeSelection(newActiveCell);
                        else
                        {
                            _prevSelEndCell = SelEndCell;
                            _prevSelStartCell = SelStartCell;
                            SelStartCell = SelEndCell = newActiveCell; ActiveCell = newActiveCell;
                        }
                        // The selection is redrawn straight away through a temporary Graphics that
                        // is disposed afterwards.
                        Graphics g = CreateGraphics();
                        MarkSelection(g);
                        g.Dispose();
                    }
                }
            }
            catch (Exception e1)
            {
                HandleError(e1);
            }
            base.OnKeyUp(e);
        }
        #endregion
    }
}
