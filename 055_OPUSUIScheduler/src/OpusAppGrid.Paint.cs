// The appointment grid's painting helpers that OnPaint/DoPage, OPUSPaintBackground and GetImageForPrint call (the
// time column, the column bookings, the
// resource/notification headers, the footer, the borders, the time line, the selected bookings, the drag tool tip and
// the drag slot's mark in the time column). Plain GDI+ drawing in the grid's own coordinates: a five-minute row r
// (1-based, Time.FiveMinutesRow) starts (r - 1) * _rowHeight5 pixels below the column top, as
// OpusPaintColumnBackground draws the row lines and GetRectangleFromTimeSlot places the slots (RowStart is minutes).
using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace OPUS.UI.Scheduler
{
    public partial class OpusAppGrid
    {
        /// <summary>The time column of the shown rows (OnPaintBackground).</summary>
        private void OpusPaintTimeArea(Rectangle rect, Graphics grfx)
        {
            OpusPaintTimeArea(rect, grfx, _minRow, _maxRow, false);
        }

        /// <summary>
        /// The time column: a label at every full hour (larger) and at every other row of the row time, with a line under
        /// each row; rows minRow..maxRow (five-minute rows, 1-based). bPrint draws black on white with bigger fonts.
        /// </summary>
        private void OpusPaintTimeArea(Rectangle rect, Graphics grfx, int minRow, int maxRow, bool bPrint)
        {
            try
            {
                int step = (int)RowTime;
                if (step < 1)
                    step = 1;

                int top = rect.Y + (minRow - 1) * _rowHeight5;
                int bottom = rect.Y + maxRow * _rowHeight5;
                Rectangle area = new Rectangle(rect.X, top, rect.Width, Math.Max(0, bottom - top + 1));

                if (bPrint)
                    grfx.FillRectangle(Brushes.White, area);
                else
                    grfx.FillRectangle(SystemBrushes.Control, area);

                Font fntHour = new Font("Arial", bPrint ? 14 : 10, FontStyle.Bold, GraphicsUnit.Point);
                Font fntMinute = new Font("Arial", bPrint ? 9 : 7, FontStyle.Regular, GraphicsUnit.Point);
                Pen pLine = new Pen(Color.FromArgb(130, 132, 130), 1);
                StringFormat sFormat = new StringFormat();
                sFormat.Alignment = StringAlignment.Far;

                for (int row = minRow; row <= maxRow; row += step)
                {
                    int y = rect.Y + (row - 1) * _rowHeight5;
                    int minutes = (row - 1) * 5;
                    int rowPixels = step * _rowHeight5;

                    if (minutes % 60 == 0)
                    {
                        // A full hour: a line across the whole column and the hour in the large font.
                        grfx.DrawLine(Pens.Black, rect.X, y, rect.Right - 1, y);
                        Rectangle r = new Rectangle(rect.X, y, rect.Width - 4, Math.Max(rowPixels * (60 / 5 / step), fntHour.Height));
                        grfx.DrawString((minutes / 60).ToString("0#") + ":00", fntHour, Brushes.Black, r, sFormat);
                    }
                    else
                    {
                        grfx.DrawLine(pLine, rect.X + rect.Width / 2, y, rect.Right - 1, y);
                        // Minute labels only where a row is high enough to hold them.
                        if (rowPixels >= fntMinute.Height)
                        {
                            Rectangle r = new Rectangle(rect.X, y, rect.Width - 4, rowPixels);
                            grfx.DrawString((minutes % 60).ToString("0#"), fntMinute, Brushes.Black, r, sFormat);
                        }
                    }
                }

                grfx.DrawLine(pLine, rect.Right - 1, top, rect.Right - 1, bottom);

                pLine.Dispose();
                fntHour.Dispose();
                fntMinute.Dispose();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// The bookings of a column on screen. With setClipAndCoordinates the drawing is clipped to the column's shown rows
        /// and moved to the column's top-left corner (as OpusPaintBooking does); otherwise the caller has done so.
        /// </summary>
        private void OpusPaintColBookings(Rectangle colRect, Graphics grfx, Column column, bool setClipAndCoordinates)
        {
            GraphicsContainer container = grfx.BeginContainer();
            try
            {
                if (setClipAndCoordinates)
                {
                    SetColumnClipAndCoordinates(colRect, grfx);
                }

                OpusPaintColBookings(false, colRect, grfx, column);
            }
            finally
            {
                grfx.EndContainer(container);
            }
        }

        /// <summary>
        /// The bookings of a column in the caller's coordinates (the column's top-left corner is 0,0): the preblocks first,
        /// then the column's slots (bookings, or the working hours in the working-hour view), a booking with its caption and
        /// text.
        /// </summary>
        private void OpusPaintColBookings(bool bPrint, Rectangle rect, Graphics grfx, Column column)
        {
            try
            {
                if (column == null)
                    return;

                if (_timeSlotsContains == eBookingsType.Booking || _timeSlotsContains == eBookingsType.ScheduleBookings)
                {
                    foreach (TimeSlot preBlock in column.PreBlocks)
                    {
                        OpusPaintTimeSlot(bPrint, rect, preBlock, grfx);
                    }
                }

                foreach (TimeSlot timeslot in column.Timeslots)
                {
                    if (_hideBooking && timeslot is Booking)
                        continue; // the tool bar's hide-bookings button: the column shows its working hours and preblocks only
                    OpusPaintTimeSlot(bPrint, rect, timeslot, grfx);

                    Booking booking = timeslot as Booking;
                    if (booking != null && !booking.IsInEditMode)
                    {
                        Rectangle r = GetRectangleFromTimeSlot(booking, 0, 0, rect.Width);
                        r.Inflate(-2, -1);
                        if (r.Width > 0 && r.Height > 0)
                        {
                            string strTxt = booking.Caption;
                            if (!string.IsNullOrEmpty(booking.Text))
                            {
                                strTxt = string.IsNullOrEmpty(strTxt) ? booking.Text : strTxt + "\n" + booking.Text;
                            }

                            // The layout rectangle cuts the text at the booking's edges.
                            if (!string.IsNullOrEmpty(strTxt))
                                grfx.DrawString(strTxt, _fontBooking, Brushes.Black, r);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>The resource header of a column: the column's header text on a light band.</summary>
        private void OpusPaintColResourceHeader(Graphics grfx, Column column, Rectangle rect, bool bPrint)
        {
            try
            {
                if (rect.Width <= 0 || rect.Height <= 0)
                    return;

                if (bPrint)
                {
                    grfx.FillRectangle(Brushes.White, rect);
                    grfx.DrawRectangle(Pens.Black, rect.X, rect.Y, rect.Width - 1, rect.Height - 1);
                }
                else
                {
                    LinearGradientBrush brush = new LinearGradientBrush(rect, Color.FromArgb(239, 243, 250), Color.FromArgb(198, 211, 239), LinearGradientMode.Vertical);
                    grfx.FillRectangle(brush, rect);
                    brush.Dispose();
                    DrawShadowToRect(rect, grfx);
                }

                StringFormat sFormat = new StringFormat();
                sFormat.Alignment = StringAlignment.Center;
                sFormat.LineAlignment = StringAlignment.Center;
                sFormat.Trimming = StringTrimming.EllipsisCharacter;
                sFormat.FormatFlags = StringFormatFlags.NoWrap;

                Font fnt;
                if (bPrint)
                    fnt = new Font(this.FontHeader.FontFamily, 14, GraphicsUnit.Point);
                else
                    fnt = new Font(_fontHeaderToUse != null ? _fontHeaderToUse : this.FontHeader, FontStyle.Bold);

                grfx.DrawString(column.Header, fnt, Brushes.Black, rect, sFormat);
                fnt.Dispose();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>The notification header of a column: the planner note of its day and resource, clipped to the column.</summary>
        private void OpusPaintColNotificationHeader(Graphics grfx, Column column)
        {
            try
            {
                Rectangle rect = new Rectangle(column.Rect.X, _rectColumnNotificationHeaderArea.Y, column.Rect.Width, _rectColumnNotificationHeaderArea.Height);
                if (rect.Width <= 0 || rect.Height <= 0)
                    return;

                // The caller resets the clip after this call.
                grfx.SetClip(rect);

                if (!string.IsNullOrEmpty(column.PlannerNote))
                    grfx.FillRectangle(Brushes.LightYellow, rect);
                else
                    grfx.FillRectangle(SystemBrushes.Control, rect);

                grfx.DrawRectangle(SystemPens.ControlDark, rect.X, rect.Y, rect.Width - 1, rect.Height - 1);

                if (!string.IsNullOrEmpty(column.PlannerNote))
                {
                    StringFormat sFormat = new StringFormat();
                    sFormat.LineAlignment = StringAlignment.Center;
                    sFormat.Trimming = StringTrimming.EllipsisCharacter;
                    sFormat.FormatFlags = StringFormatFlags.NoWrap;
                    grfx.DrawString(column.PlannerNote, _fontBooking, Brushes.Black, rect, sFormat);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>The footer of a column: its Footer text (bookings, time and amount unless set).</summary>
        private void OpusPaintColFooter(Graphics grfx, Column column)
        {
            try
            {
                Rectangle rect = new Rectangle(column.Rect.X, _rectColumnFooter.Y, column.Rect.Width, _rectColumnFooter.Height);
                if (rect.Width <= 0 || rect.Height <= 0)
                    return;

                grfx.FillRectangle(SystemBrushes.Control, rect);
                grfx.DrawRectangle(SystemPens.ControlDark, rect.X, rect.Y, rect.Width - 1, rect.Height - 1);

                StringFormat sFormat = new StringFormat();
                sFormat.Alignment = StringAlignment.Center;
                sFormat.LineAlignment = StringAlignment.Center;
                sFormat.Trimming = StringTrimming.EllipsisCharacter;
                sFormat.FormatFlags = StringFormatFlags.NoWrap;
                grfx.DrawString(column.Footer, _fontBooking, Brushes.Black, rect, sFormat);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>The control's border in its border style.</summary>
        private void OpusPaintBorders(Graphics grfx)
        {
            try
            {
                Rectangle rect = this.ClientRectangle;
                if (rect.Width <= 0 || rect.Height <= 0)
                    return;

                switch (_borderStyle)
                {
                    case BorderStyle.Fixed3D:
                        ControlPaint.DrawBorder3D(grfx, rect, Border3DStyle.Sunken);
                        break;
                    case BorderStyle.FixedSingle:
                        grfx.DrawRectangle(Pens.Black, rect.X, rect.Y, rect.Width - 1, rect.Height - 1);
                        break;
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// The present time: a red line across the time column and across the columns of today's date (the caller has
        /// clipped to the time and column areas and scrolled the coordinates).
        /// </summary>
        private void OpusPaintTimeLine(Rectangle rectTimeArea, Graphics grfx)
        {
            try
            {
                DateTime now = DateTime.Now;
                int minutes = now.Hour * 60 + now.Minute;
                int y = rectTimeArea.Y + minutes * _rowHeight5 / 5;

                Pen pen = new Pen(Color.Red, 2);
                grfx.DrawLine(pen, rectTimeArea.X, y, rectTimeArea.Right - 1, y);

                foreach (Column col in this.Columns)
                {
                    if (col.Date.Date == now.Date)
                    {
                        grfx.DrawLine(pen, col.Rect.X, y, col.Rect.Right - 1, y);
                    }
                }
                pen.Dispose();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>Frames each selected slot with the selection pen.</summary>
        private void OpusPaintSelectedBookings(Graphics grfx)
        {
            foreach (TimeSlot timeslot in _selectedTimeSlots)
            {
                OpusPaintSelectedBooking(grfx, timeslot, _penSelectedBooking);
            }
        }

        /// <summary>Frames one slot in its column with the given pen.</summary>
        private void OpusPaintSelectedBooking(Graphics grfx, TimeSlot timeslot, Pen pen)
        {
            if (timeslot == null || timeslot.Col < 0 || timeslot.Col >= this.Columns.Count)
                return;

            GraphicsContainer container = grfx.BeginContainer();
            try
            {
                Rectangle colRect = this.Columns[timeslot.Col].Rect;
                SetColumnClipAndCoordinates(colRect, grfx);

                Rectangle r = GetRectangleFromTimeSlot(timeslot, 0, 0, colRect.Width);
                int inset = (int)Math.Ceiling(pen.Width / 2);
                r.Inflate(-inset, -inset);
                if (r.Width > 0 && r.Height > 0)
                    grfx.DrawRectangle(pen, r);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
            finally
            {
                grfx.EndContainer(container);
            }
        }

        /// <summary>A slot that is no booking (working hour, preblock) in its column, like OpusPaintBooking.</summary>
        private void OpusPaintTimeSlot(Rectangle colRect, TimeSlot timeslot, Graphics grfx, bool setClipAndCoordinates)
        {
            GraphicsContainer container = grfx.BeginContainer();
            try
            {
                if (setClipAndCoordinates)
                {
                    SetColumnClipAndCoordinates(colRect, grfx);
                }

                OpusPaintTimeSlot(false, colRect, timeslot, grfx);
            }
            finally
            {
                grfx.EndContainer(container);
            }
        }

        /// <summary>While a slot is dragged or resized: its start and end time in a small box beside it.</summary>
        private void OpusPaintToolTip(Graphics grfx)
        {
            TimeSlot timeslot = _dragTimeSlot;
            if (timeslot == null || timeslot.Col < 0 || timeslot.Col >= this.Columns.Count)
                return;

            GraphicsContainer container = grfx.BeginContainer();
            try
            {
                Rectangle colRect = this.Columns[timeslot.Col].Rect;
                InitializeCoordinates(grfx);
                grfx.TranslateTransform(colRect.X, colRect.Y);

                Rectangle slotRect = GetRectangleFromTimeSlot(timeslot, 0, 0, colRect.Width);
                string strTxt = timeslot.StartTime.ToString() + " - " + timeslot.EndTime.ToString();

                Font fnt = new Font("Arial", 8);
                Size size = grfx.MeasureString(strTxt, fnt).ToSize();
                Rectangle r = new Rectangle(slotRect.X + 2, slotRect.Y - size.Height - 4, size.Width + 4, size.Height + 2);
                // Below the slot's top when there is no room above the column.
                if (r.Y < 0)
                    r.Y = slotRect.Y + 2;

                grfx.FillRectangle(Brushes.LightYellow, r);
                grfx.DrawRectangle(Pens.Black, r.X, r.Y, r.Width - 1, r.Height - 1);
                grfx.DrawString(strTxt, fnt, Brushes.Black, r.X + 2, r.Y + 1);
                fnt.Dispose();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
            finally
            {
                grfx.EndContainer(container);
            }
        }

        /// <summary>Marks the rows of a slot in the time column (the dragged slot, the search hit).</summary>
        private void MarkTimeslotInTimeArea(Graphics grfx, TimeSlot timeslot)
        {
            if (timeslot == null || !_displayRowHeader)
                return;

            GraphicsContainer container = grfx.BeginContainer();
            try
            {
                grfx.SetClip(_rectTimeArea);
                InitializeCoordinates(grfx);

                Rectangle r = GetRectangleFromTimeSlot(timeslot, _rectTimeArea.X, _rectTimeArea.Y, _rectTimeArea.Width);
                r.X = _rectTimeArea.X;
                r.Width = _rectTimeArea.Width;
                SolidBrush brush = new SolidBrush(Color.FromArgb(90, Color.Blue));
                grfx.FillRectangle(brush, r);
                brush.Dispose();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
            finally
            {
                grfx.EndContainer(container);
            }
        }

        /// <summary>
        /// Clips to a column's shown rows and moves the origin to the column's top-left corner, scrolled: the same steps
        /// OpusPaintBooking takes.
        /// </summary>
        private void SetColumnClipAndCoordinates(Rectangle colRect, Graphics grfx)
        {
            if ((this._maxRow - this._minRow + 1) * this._rowHeight5 < this._rectColumnArea.Height)
            {
                grfx.SetClip(new Rectangle(colRect.X, this._rectColumnArea.Y, colRect.Width, 1 + (this._maxRow - _minRow + 1) * _rowHeight5));
            }
            else
            {
                grfx.SetClip(new Rectangle(colRect.X, this._rectColumnArea.Y, colRect.Width, this._rectColumnArea.Height));
            }

            InitializeCoordinates(grfx);
            grfx.TranslateTransform(colRect.X, colRect.Y);
        }
    }
}
