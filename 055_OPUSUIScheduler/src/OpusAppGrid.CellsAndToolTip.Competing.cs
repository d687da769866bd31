/*
 * Part of a scheduler grid control that maps between mouse coordinates, grid cells and pixel
 * rectangles, and builds on that for scrolling, tooltips, selection highlighting, hit testing of
 * time slots and dragging a slot in from outside the grid. GetCellFromCordinats turns a point into
 * a Cell, and the rectangle helpers turn cells, time slots and periods back into rectangles.
 * GetToolTipText, GetTimeSlotFromXY and the selection queries are built on these helpers.
 * ChangeSelection records the old selection bounds in _prevSelStartCell and _prevSelEndCell before
 * changing them, so MarkSelection can invert the old area back and invert the new one. Most
 * methods catch exceptions, pass them to HandleError and return a neutral value instead of
 * throwing.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using System.Resources;
using OPUS.UI.General;
using Infragistics.Win;
using OPUS.Data.Main;
using OPUS.UI.Main;
using System.Linq;
using OPUS.Alert;
using OPUS.UI.Main.Dropbox;
using OPUS.UI.Scheduler.Intern;
using OPUS.DC.Enterprise.Base.Abstraction;
using OPUS.Main;
using OPUS.Global;
using OPUS.UI.Scheduler.SchedulerControl;

namespace OPUS.UI.Scheduler

{
    [global::System.Drawing.ToolboxBitmap(typeof(OpusAppGrid), "SchedulerControl.Images.OPUSApp.bmp")]
    public partial class OpusAppGrid : ctrlBase
    {
        #region Private functions
        /// <summary>
        /// Moves vScrollBar1 by a step that depends on ScrollType and repaints. It returns true if
        /// the value changed and false if the bar was already at the end in that direction.
        /// </summary>
        private Boolean DoScroll(eScroll ScrollType, eScrollDirection ScrollDirection)
        {
            // Step sizes for each ScrollType; any other value uses 12.
            int VerticalScrollSpeed = 0;

            //  Scroll flÃƒÂ¶det
            switch (ScrollType)
            {
                case (eScroll.SmallChange):
                    VerticalScrollSpeed = 2;
                    break;

                case (eScroll.MediumChange):
                    VerticalScrollSpeed = 6;
                    break;

                case (eScroll.LargeChange):
                    VerticalScrollSpeed = 48;
                    break;

                default:
                    VerticalScrollSpeed = 12;
                    break;
            }

            //  Hvis der scrolles nedad
            if (ScrollDirection == eScrollDirection.Down)
            {

                //  Der scrolles nedad
                //  Hvis der kan scrolles hele tiden
                if (vScrollBar1.Value <= vScrollBar1.Maximum - vScrollBar1.LargeChange - VerticalScrollSpeed + 1)
                {
                    // A full step still fits: with Maximum 100, LargeChange 10 and a step of 6,
                    // any Value up to 85 (100 - 10 - 6 + 1) takes the whole step.
                    vScrollBar1.Value += VerticalScrollSpeed;
                    Invalidate();
                    return true;
                }
                // Hvis der kun skal scrolles resten til bunden
                else if (vScrollBar1.Value < vScrollBar1.Maximum - vScrollBar1.LargeChange)
                {
                    // Only a partial step fits, so the step is cut to the remaining distance:
                    // Value 87 with Maximum 100 and LargeChange 10 becomes a step of 3 and ends at
                    // 90.
                    VerticalScrollSpeed = vScrollBar1.Maximum - vScrollBar1.LargeChange - vScrollBar1.Value;
                    vScrollBar1.Value += VerticalScrollSpeed;
                    Invalidate();
                    return true;
                }

                // Value is already at or past Maximum - LargeChange, so nothing moves and the
                // caller can stop scrolling.
                return false;


            }
                //  Hvis der scrolles opad
            else
            {
                //  Der scrolles opad
                //  Hvis der kan scrolles hele tiden
                if (vScrollBar1.Value >= VerticalScrollSpeed + vScrollBar1.Minimum)
                {
                    // A full upward step fits above Minimum.
                    vScrollBar1.Value -= VerticalScrollSpeed;
                    Invalidate();
                    return true;
                }
                    // Hvis der kun skal scrolles resten til toppen
                else if (vScrollBar1.Value >= 1 + vScrollBar1.Minimum)
                {
                    // Less than a full step is left, so the step becomes the distance to Minimum:
                    // Value 4, Minimum 0 and step 6 gives a step of 4 and ends at 0.
                    VerticalScrollSpeed = vScrollBar1.Value - vScrollBar1.Minimum;
                    vScrollBar1.Value -= VerticalScrollSpeed;
                    Invalidate();
                    return true;
                }

                // Already at Minimum.
                return false;
            }
        }

        /// <summary>
        /// Builds the tooltip text for a point in control coordinates by checking the layout areas
        /// in order: column header, time area, column footer, app header, and finally the cell
        /// area. Any exception is passed to HandleError and an empty string is returned.
        /// </summary>
        private string GetToolTipText(Point mousePos)
        {
            var result = "";

            try
            {
                string toolTip = "";

                // Invalidate is false, so an out-of-range column is clamped into the grid instead
                // of marking the cell invalid, except when x <= _colHeaderHeight (see
                // GetCellFromCordinats).
                var cell = GetCellFromCordinats(mousePos.X, mousePos.Y, false);

                // The header checks are not exclusive: a point inside more than one header
                // sub-area gets the date, resource and planner note texts joined together.
                if (_rectColumnHeaderArea.Contains(mousePos.X, mousePos.Y))
                {
                    if (_rectColumnDateHeaderArea.Contains(mousePos.X, mousePos.Y))
                    {
                        // The date part shows weekday, long date and week number when
                        // _displayToolTipColumnHeaderDates is set, and only the weekday otherwise.
                        toolTip += (_displayToolTipColumnHeaderDates
                            ? $"{_columns[cell.Col].Date:dddd} {_columns[cell.Col].Date.ToLongDateString()}\n({ResOPUSApp.strLongWeek}  {_columns[cell.Col].Week})"
                            : $"{_columns[cell.Col].Date:dddd}");
                    }

                    if (_rectColumnResourceHeaderArea.Contains(mousePos.X, mousePos.Y))
                    {
                        toolTip = toolTip + Columns[cell.Col].Resource.Header + "\n" +
                                  Columns[cell.Col].Resource.Description;
                    }

                    if (_rectColumnNotificationHeaderArea.Contains(mousePos.X, mousePos.Y))
                    {
                        toolTip += Columns[cell.Col].PlannerNote;
                    }
                }
                else if (_rectTimeArea.Contains(mousePos.X, mousePos.Y))
                {
                    if (_displayToolTipTime)
                    {
                        // The minutes per row are shown as RowTime cast to int times 5; for
                        // example, a RowTime of 3 shows 15.
                        toolTip += ($"{ResOPUSApp.strTimeIs}: {DateTime.Now.ToString("HH:mm:ss")}\n" +
                                    $"{ResOPUSApp.strRowHeight}: {_rowHeight} \n" +
                                    $"{ResOPUSApp.strMinutesEachRow}: {(int)RowTime * 5}");
                    }
                }
                else if (_rectColumnFooter.Contains(mousePos.X, mousePos.Y))
                {
                    toolTip += Columns[cell.Col].FooterTooltip;
                }
                else if (_rectAppHeaderArea.Contains(mousePos.X, mousePos.Y))
                {
                    // Shows the span from the first column's week and year to the last column's
                    // week and year.
                    toolTip += $"{ResOPUSApp.strLongWeek} {Columns[0].Week} {Columns[0].Date.Year} - {ResOPUSApp.strLongWeek} {Columns[Columns.Count - 1].Week} {Columns[Columns.Count - 1].Date.Year}";
                }
                else
                {
                    // Cell area: the text is made from the slot under the cursor (if any) followed
                    // by the column and cell details.
                    var timeSlot = default(TimeSlot);

                    //  Eller muliggÃƒÂ¸r at komme ign. PreBlocks
                    if (Control.ModifierKeys != Keys.Control)
                    {
                        // Holding Control skips the slot lookup, so only the column and cell
                        // details are shown and slots are ignored.
                        timeSlot = GetTimeSlotFromXY(mousePos.X, mousePos.Y, true);
                    }

                    // While a slot is being dragged, the whole cell-area block below is skipped
                    // and the tooltip stays empty.
                    if (_dragTimeSlot != null)
                    {
                        timeSlot = null;
                    }
                    else
                    {
                        //  Hvis man er i selections mode
                        if (SelStartCell.Initialized && ((Control.MouseButtons & MouseButtons.Left) != 0 || (Control.MouseButtons & MouseButtons.Right) != 0))
                        {
                            timeSlot = null;
                            // Only the hour and minute matter here, so a fixed date is used to get
                            // DateTime arithmetic and formatting. The end is pushed forward by the
                            // end cell's TimeUnit times 5 minutes: an end cell at 10:30 with
                            // TimeUnit 3 shows 10:45.
                            DateTime selectionTimeStart = new DateTime(2000, 1, 1, SelStartCell.Hour, SelStartCell.Minute, 0);
                            DateTime selectionTimeEnd = new DateTime(2000, 1, 1, SelEndCell.Hour, SelEndCell.Minute, 0);
                            selectionTimeEnd = selectionTimeEnd.AddMinutes(((int)SelEndCell.TimeUnit) * 5);
                            toolTip = $"{selectionTimeStart.Hour.ToString("0#")}:{selectionTimeStart.Minute.ToString("0#")} - {selectionTimeEnd.Hour.ToString("0#")}:{selectionTimeEnd.Minute.ToString("0#")}";
                            // A drag selection with a mouse button held returns only the time
                            // range and skips all slot and column details.
                            return toolTip;
                        }

                        if (timeSlot != null)
                        {
                            // Bookings, working hours and pre-blocks each build their own text.
                            // Bookings and working hours return at once, but pre-blocks fall
                            // through so the column details are added after them.
                            if (timeSlot is Booking timeSlotBooking)
                            {
                                if (timeSlotBooking.Resource.Virtual)
                                {
                                    var tstt = timeSlotBooking;
                                    if (tstt.Virtual)
                                    {
                                        // Virtual bookings have negative IDs. The digits left
                                        // after negating the ID and dropping the last three are
                                        // looked up as a time slot ID: -12345001 becomes 12345001,
                                        // then "12345", then 12345. If that slot exists, its
                                        // resource header is added in parentheses. An ID of three
                                        // or fewer digits throws here and ends in the catch, which
                                        // returns an empty string.
                                        long ID = (timeSlotBooking.ID) * -1;
                                        string tmpValue = ID.ToString();
                                        int TSID = Convert.ToInt32(tmpValue.Substring(0, tmpValue.Length - 3));
                                        string tmp = $"{timeSlotBooking.StartTime.ToString()} - {timeSlotBooking.EndTime.ToString()}";
                                        if (_timeSlots.GetByID(TSID) != null)
                                            toolTip += $"[{OpusGlobal.Instance().DSControlFiller.GetEmployeeNoByActorID(timeSlotBooking.RespEmployeeID)}] {tmp}\n{timeSlotBooking.Resource.Header} ({_timeSlots.GetByID(TSID).Resource.Header})\n{timeSlotBooking.Text}";
                                        else
                                            toolTip += $"[{OpusGlobal.Instance().DSControlFiller.GetEmployeeNoByActorID(timeSlotBooking.RespEmployeeID)}] {tmp}\n{timeSlotBooking.Resource.Header} \n{timeSlotBooking.Text}";

                                    }
                                    else
                                    {
                                        toolTip += $"[{OpusGlobal.Instance().DSControlFiller.GetEmployeeNoByActorID(timeSlotBooking.RespEmployeeID)}] {timeSlotBooking.Resource.Header}\n{timeSlotBooking.Text}";
                                    }
                                }
                                else if (timeSlotBooking.Cost > 0)
                                {
                                    toolTip += $"[{OpusGlobal.Instance().DSControlFiller.GetEmployeeNoByActorID(timeSlotBooking.RespEmployeeID)}] {timeSlotBooking.StartTime.ToString()}-{timeSlotBooking.EndTime.ToString()}\n{timeSlotBooking.Text}\n{timeSlotBooking.Cost} {Application.CurrentCulture.NumberFormat.CurrencySymbol}";
                                }
                                else
                                {
                                    string str = $"{timeSlotBooking.StartTime.ToString()} - {timeSlotBooking.EndTime.ToString()}";
                                    // When the booking text is just its own time range, the range
                                    // is not repeated with the employee number.
                                    if (str == timeSlotBooking.Text)
                                        toolTip += timeSlotBooking.Text;
                                    else
                                        toolTip += $"[{OpusGlobal.Instance().DSControlFiller.GetEmployeeNoByActorID(timeSlotBooking.RespEmployeeID)}] {str}\n{timeSlotBooking.Text}";
                                }
                                // In privacy mode every occurrence of the booking caption is
                                // removed from the finished text; an empty caption is skipped
                                // because Replace does not accept an empty search string.
                                if (Privacy)
                                {
                                    toolTip = timeSlotBooking.Caption != "" ? toolTip.Replace(timeSlotBooking.Caption, "") : toolTip;
                                }
                                return toolTip;
                            }
                            else if (timeSlot is WorkingHour)
                            {
                                var wh = (WorkingHour)timeSlot;

                                var acceptsRecall = "";

                                // AcceptRecall is compared to true, so both false and null select
                                // the "does not accept" text.
                                if (wh.AcceptRecall == true)
                                {
                                    acceptsRecall = ResOPUSApp.strWorkingHourAcceptsRecall;
                                }
                                else
                                {
                                    acceptsRecall = ResOPUSApp.strWorkingHourDoesNotAcceptsRecall;
                                }

                                toolTip +=
                                    $"{wh.EmployeeDisplayedName}\n{timeSlot.Date.ToString("dddd")} {timeSlot.StartTime.ToString()}-{timeSlot.EndTime.ToString()}\n{ResOPUSApp.strLongWeek} {timeSlot.Week}\n{timeSlot.Date.ToShortDateString()}\n{timeSlot.Text}\n{acceptsRecall}";
                                return toolTip;
                            }
                            else if (timeSlot is PreBlock)
                            {
                                // As with bookings, the time range is not repeated when it is the
                                // pre-block's whole text. The dashed line separates the pre-block
                                // text from the column details that follow.
                                var s = $"{timeSlot.StartTime.ToString()} - {timeSlot.EndTime.ToString()}";
                                if (s == timeSlot.Text)
                                    toolTip += $"{timeSlot.Text}\n{timeSlot.ToolTipText}";
                                else
                                    toolTip += $"{s}\n{timeSlot.Text}\n{timeSlot.ToolTipText}";
                                toolTip += "---------\n";
                            }
                        }

                        // The column details need a valid cell and at least one column; they show
                        // the header, plus week, date and cell time when
                        // _displayToolTipColumnDates is set.
                        if (cell.Initialized && _columns.Count > 0)
                        {
                            if (_displayToolTipColumn)
                            {
                                toolTip += _displayToolTipColumnDates
                                    ? $"{_columns[cell.Col].Header}\n({ResOPUSApp.strShortWeek} {_columns[cell.Col].Week.ToString()}) {_columns[cell.Col].Date.ToShortDateString()}\n{cell.Hour.ToString("0#")}:{cell.Minute.ToString("0#")}"
                                    : $"{_columns[cell.Col].Header}";
                            }
                        }
                    }
                }
                result = toolTip;
                return result;
            }
            catch (Exception e)
            {
                HandleError(e);
                return "";
            }
        }

        /// <summary>
        /// Paints the tooltip box directly on the control's surface near the cursor instead of
        /// using a tooltip window. It then records the box in rectToolTip, sets toolTipActivated
        /// and starts timerToolTip, so other code can find and remove the box.
        /// </summary>
        private void ShowToolTip(string tooltip)
        {
            try
            {
                var graphics = CreateGraphics();
                var currentForm = FindForm();

                graphics.ResetTransform();
                graphics.ResetClip();

                var xOffset = 0;
                var yOffset = 0;

                // The cursor position in client coordinates is the anchor for the box.
                var pop = PointToClient(Cursor.Position);

                // The size is measured with a 10-point Arial font; this same font draws the text
                // unless it is shrunk below.
                var font = new Font("Arial", 10);
                var width = (int)graphics.MeasureString(tooltip, font).Width;
                var height = (int)graphics.MeasureString(tooltip, font).Height;

                // The box goes 10 pixels right of the cursor when it fits with a 10-pixel margin,
                // and otherwise ends 10 pixels left of the cursor.
                if ((this.Width > (pop.X + width + 10)))
                {
                    xOffset = 10;
                }
                else
                {
                    xOffset = -10 - width;
                }

                // The box stays at cursor height when it fits vertically, and otherwise sits above
                // the cursor with a 5-pixel gap.
                if (this.Height > (pop.Y + height + 10))
                {
                    yOffset = 0;
                }
                else
                {
                    yOffset = -5 - height;
                }

                // If moving the box left pushed it past the left edge, it is placed 10 pixels from
                // the left edge instead.
                if (pop.X + xOffset < 0)
                {
                    // pointer is very close to left border of schedulergrid control
                    xOffset = 10 - pop.X;
                    // The font then shrinks 2 points at a time until the text is no wider than the
                    // control or the size reaches 2; the width and height are measured again each
                    // time so the box matches.
                    while (this.Width < graphics.MeasureString(tooltip, font).Width && font.Size > 2)
                    {
                        font = new Font(font.Name, font.Size - 2);
                        width = (int)graphics.MeasureString(tooltip, font).Width;
                        height = (int)graphics.MeasureString(tooltip, font).Height;
                    }
                }

                // The box is padded 10 pixels wider and 5 pixels taller than the measured text.
                Rectangle rect = new Rectangle(pop.X + xOffset, pop.Y + yOffset, (int)width + 10, (int)height + 5);
                // Nothing is drawn, and no tooltip state is set, unless the whole box lies inside
                // the client area.
                if (ClientRectangle.Contains(rect))
                {
                    graphics.FillRectangle(Brushes.LightYellow, rect);
                    graphics.DrawString(tooltip, font, Brushes.Black, rect);
                    graphics.DrawRectangle(Pens.Black, rect.X, rect.Y, rect.Width - 1, rect.Height - 1);
                    rectToolTip = rect;
                    toolTipActivated = true;
                    timerToolTip.Enabled = true;
                }
                graphics.Dispose();
            }
            catch (Exception e)
            {
                HandleError(e);
            }
        }

        /// <summary>
        /// Removes the highlight from _prevActiveCell and highlights ActiveCell by inverting each
        /// cell's rectangle. Inverting the same pixels twice restores them, so this only works if
        /// _prevActiveCell is the cell that was last inverted.
        /// </summary>
        private void MarkCell(Graphics grfx)
        {
            try
            {
                // GetRectFromCell is relative to the cell area, so the row header width and column
                // header height are added to get control coordinates.
                var rect = GetRectFromCell(_prevActiveCell);
                var r1 = new RECT
                {
                    left = rect.Left + _rowHeaderWidth,
                    right = rect.Width + rect.Left + _rowHeaderWidth,
                    bottom = rect.Height + rect.Top + _colHeaderHeight,
                    top = rect.Top + _colHeaderHeight
                };

                // The native device context is held until ReleaseHdc below, and grfx must not be
                // used for drawing in between.
                var hdc = grfx.GetHdc();
                InvertRect(hdc, r1);

                rect = GetRectFromCell(ActiveCell);
                r1.left = rect.Left + _rowHeaderWidth;
                r1.right = rect.Width + rect.Left + _rowHeaderWidth;
                r1.bottom = rect.Height + rect.Top + _colHeaderHeight;
                r1.top = rect.Top + _colHeaderHeight;

                InvertRect(hdc, r1);

                grfx.ReleaseHdc(hdc);
            }
            catch (Exception e)
            {
                HandleError(e);
            }
        }

        /// <summary>
        /// Inverts the previous selection area back and then inverts the current one, in both the
        /// cell columns and the same rows of the time area. It depends on ChangeSelection having
        /// saved the previous bounds, and on the previous area being the one last inverted.
        /// </summary>
        private void MarkSelection(Graphics grfx)
        {
            try
            {
                var imageBoundaries = new Rectangle();
                var screenCords = new Point();

                // There is no previous area to restore until a previous selection has been
                // recorded.
                if (_prevSelStartCell.Initialized)
                {
                    imageBoundaries = GetRectFromSelection(_prevSelStartCell, _prevSelEndCell);
                    // Selection rectangles are relative to the column area, so its origin is
                    // added.
                    imageBoundaries.Y = imageBoundaries.Y + _rectColumnArea.Y;
                    imageBoundaries.X = imageBoundaries.X + _rectColumnArea.X;

                    if (_rectColumnArea.IntersectsWith(imageBoundaries) == true)
                    {
                        // With DestinationInvert the screen source is not used and the destination
                        // pixels in grfx are inverted. This is done once for the cell columns and
                        // then again for the matching band of the time area.
                        screenCords = PointToScreen(imageBoundaries.Location);
                        grfx.CopyFromScreen(screenCords, imageBoundaries.Location, imageBoundaries.Size,
                            CopyPixelOperation.DestinationInvert);
                        imageBoundaries.X = _rectTimeArea.X;
                        imageBoundaries.Width = _rectTimeArea.Width;
                        screenCords = PointToScreen(imageBoundaries.Location);
                        grfx.CopyFromScreen(screenCords, imageBoundaries.Location, imageBoundaries.Size,
                            CopyPixelOperation.DestinationInvert);
                    }
                }


                // The current selection is handled the same way, but its top is clamped to the
                // column area first.
                imageBoundaries = GetRectFromSelection(SelStartCell, SelEndCell);
                imageBoundaries.Y = imageBoundaries.Y + _rectColumnArea.Y;
                imageBoundaries.X = imageBoundaries.X + _rectColumnArea.X;

                if (_rectColumnArea.IntersectsWith(imageBoundaries) == true)
                {
                    // Correct cropped image so that it is inside schedulergrid
                    if (imageBoundaries.Top < _rectColumnArea.Y)
                    {
                        imageBoundaries.Y = _rectColumnArea.Y;
                    }

                    screenCords = PointToScreen(imageBoundaries.Location);
                    grfx.CopyFromScreen(screenCords, imageBoundaries.Location, imageBoundaries.Size,
                        CopyPixelOperation.DestinationInvert);
                    imageBoundaries.X = _rectTimeArea.X;
                    imageBoundaries.Width = _rectTimeArea.Width;
                    screenCords = PointToScreen(imageBoundaries.Location);
                    grfx.CopyFromScreen(screenCords, imageBoundaries.Location, imageBoundaries.Size,
                        CopyPixelOperation.DestinationInvert);
                }
            }
            catch (Exception e)
            {
                HandleError(e);
            }
        }

        /// <summary>
        /// Clamps a cell into the grid and returns it: the column into 0 to Columns.Count - 1, and
        /// the row into the range given by _minRow and _maxRow. Rows are compared in FiveMinRow
        /// units and converted back to Row by integer division by the cell's TimeUnit.
        /// </summary>
        private Cell CorrectCellToGrid(Cell _newCell)
        {
            try
            {
                //  Correct Cell out of range of Columns
                if (_newCell.Col > Columns.Count - 1)
                {
                    // With no columns this sets -1, and the next check then sets 0.
                    _newCell.Col = Columns.Count - 1;
                }

                if (_newCell.Col < 0)
                {
                    _newCell.Col = 0;
                }

                //  Correct Cell out of range of rows
                if (_newCell.FiveMinRow < _minRow - 1)
                {
                    // With _minRow 24 and TimeUnit 3 the row becomes 8.
                    _newCell.Row = _minRow / (int)_newCell.TimeUnit;
                }

                if (_newCell.FiveMinRow >= _maxRow)
                {
                    // With _maxRow 120 and TimeUnit 3 the row becomes 119 / 3 = 39.
                    _newCell.Row = ((_maxRow - 1) / (int)_newCell.TimeUnit);
                }

                return _newCell;
            }
            catch (Exception e)
            {
                HandleError(e);
                return _newCell;
            }
        }

        /// <summary>
        /// Moves the active cell to _newCell and grows or shrinks the selection toward it, one axis
        /// at a time. It returns true whenever the new cell differs from ActiveCell, even if
        /// neither bound changed, and false for an uninitialized cell.
        /// </summary>
        private bool ChangeSelection(Cell _newCell)
        {
            try
            {
                bool selectionChanged = false;

                if (_newCell.Initialized == false)
                {
                    return false;
                }
                else if (_newCell.Equals(ActiveCell) == false)
                {
                    // The old bounds are kept so MarkSelection can invert the old area back.
                    _prevSelEndCell = SelEndCell;
                    _prevSelStartCell = SelStartCell;

                    selectionChanged = true;

                    // For example, with rows 4 to 6 selected and the active row 6, moving to row 7
                    // extends the end to 7. Moving up to row 5 instead is not below the start row
                    // 4, so the end shrinks to 5.
                    if (_newCell.Row > ActiveCell.Row)
                    {
                        if (_newCell.Row > SelEndCell.Row)
                            _selEndCell.Row = _newCell.Row;
                        else if (_newCell.Row > SelStartCell.Row)
                            _selStartCell.Row = _newCell.Row;
                        // Else nothing
                    }
                    else if (_newCell.Row < ActiveCell.Row)
                    {
                        if (_newCell.Row < SelStartCell.Row)
                            _selStartCell.Row = _newCell.Row;
                        else if (_newCell.Row < SelEndCell.Row)
                            _selEndCell.Row = _newCell.Row;
                        // Else nothing
                    }

                    // Columns follow the same rule as rows. Each column bound also takes the new
                    // cell's date, because the bound's date must match its column.
                    if (_newCell.Col > ActiveCell.Col)
                    {
                        if (_newCell.Col > SelEndCell.Col)
                        {
                            _selEndCell.Col = _newCell.Col;
                            _selEndCell.Date = _newCell.Date;
                        }
                        else if (_newCell.Col > SelStartCell.Col)
                        {
                            _selStartCell.Col = _newCell.Col;
                            _selStartCell.Date = _newCell.Date;
                        }
                        // Else nothing
                    }
                    else if (_newCell.Col < ActiveCell.Col)
                    {
                        if (_newCell.Col < SelStartCell.Col)
                        {
                            _selStartCell.Col = _newCell.Col;
                            _selStartCell.Date = _newCell.Date;
                        }
                        else if (_newCell.Col < SelEndCell.Col)
                        {
                            _selEndCell.Col = _newCell.Col;
                            _selEndCell.Date = _newCell.Date;
                        }
                        // Else nothing
                    }


                }

                // ActiveCell is updated even when it did not change, and this always happens after
                // the bounds are compared with the old ActiveCell.
                ActiveCell = _newCell;

                return selectionChanged;
            }
            catch (Exception e)
            {
                HandleError(e);
                return false;
            }
        }
        #endregion

        #region Event handlers

        /// <summary>
        /// Disposes the base control first, then _ia if present, the selected-booking pen and the
        /// scroll cursor. Exceptions are passed to HandleError.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            try
            {
                base.Dispose(disposing);

                if (_ia != null)
                {
                    _ia.Dispose();
                }

                _penSelectedBooking.Dispose();

                if (MyScrollCursor != null)
                    MyScrollCursor.Dispose();
            }
            catch (Exception e)
            {
                HandleError(e);
            }
        }
        #endregion

        #region Eventhandlers
        /// <summary>
        /// Repaints so the grid is drawn at the new scroll position.
        /// </summary>
        private void vScrollBar1_Scroll(object sender, ScrollEventArgs e)
        {
            Invalidate();
        }
        #endregion

        #region Utils
        /// <summary>
        /// Turns a point in control coordinates into a Cell. Columns come from x, grouped into days
        /// of _columnsPerDay columns plus a divider, and rows come from y plus the ImageY scroll
        /// offset. If Invalidate is true, an out-of-range cell is marked invalid; otherwise it is
        /// clamped into the grid.
        /// </summary>
        private Cell GetCellFromCordinats(int x, int y, bool Invalidate)
        {
            int Rowe, Column, RestCalc;
            if (_colWidth != 0)
            {
                //  Check if the day is on the other side, if more than one column pr. day
                int restX = (x - _rectColumnArea.X);
                //  Count how many days allready passed
                RestCalc = restX / (_colWidth * _columnsPerDay + _colDividerWidth);
                // With _colWidth 50, _columnsPerDay 2 and _colDividerWidth 4, one day is 104
                // pixels wide. restX 130 gives one whole day (RestCalc 1) and 26 pixels left over,
                // so the column is 26 / 50 + 1 * 2 = 2.
                Column = (restX - (RestCalc * (_colWidth * _columnsPerDay + _colDividerWidth))) / _colWidth + (RestCalc * _columnsPerDay);
            }
            else
                Column = x - _rectColumnArea.X;

            // With ImageY 200, y 130, a column area at Y 30 and _rowHeight 15, the row is (200 +
            // 130 - 30) / 15 = 20.
            Rowe = (ImageY + y - _rectColumnArea.Y) / _rowHeight;

            // The date is a placeholder and the resource is null until a valid column supplies
            // them below.
            var returnCell = new Cell(Rowe, Column, RowTime, new DateTime(1900, 1, 1), null);

            // A point with x <= _colHeaderHeight is checked for range even when Invalidate is
            // false.
            if (Invalidate || x <= _colHeaderHeight)
            {
                if (returnCell.FiveMinRow >= _maxRow | returnCell.FiveMinRow < _minRow - 1)
                {
                    returnCell.Invalidate();
                }

                if (returnCell.Col > Columns.Count - 1 | returnCell.Col < 0)
                {
                    returnCell.Invalidate();
                }
            }
            else
            {
                returnCell = CorrectCellToGrid(returnCell);
            }

            // Only a valid cell in an existing column gets that column's resource and date.
            if (returnCell.Initialized == true && Column > -1 & Columns.Count > Column)
            {
                var myCol = Columns[Column];

                if (myCol != null)
                {
                    returnCell.Resource = myCol.Resource;
                    returnCell.Date = myCol.Date;
                }
            }

            return returnCell;
        }

        /// <summary>
        /// Get a specific Cell by coordinats (Col, Row)
        /// </summary>
        /// <param name="col">Column coordinate</param>
        /// <param name="row">Row coordinate</param>
        /// <returns>Cell</returns>
        public Cell GetCell(int col, int row)
        {
            try
            {
                // Any exception, such as col being out of range, returns a cell at -1, -1 that is
                // marked invalid.
                return new Cell(row, col, RowTime, Columns[col].Date, Columns[col].Resource);
            }
            catch
            {
                var cell = new Cell(-1, -1, RowTime, new DateTime(1900, 1, 1), null);
                cell.Invalidate();
                return cell;
            }
        }

        /// <summary>
        /// Returns a cell's rectangle relative to the cell area, shifted up by ImageY. X uses only
        /// Col * _colWidth with no day dividers, and the width is one pixel narrower than the
        /// column. On error it returns a 1x1 rectangle at the origin.
        /// </summary>
        private Rectangle GetRectFromCell(Cell _cell)
        {
            Rectangle rect = new Rectangle(0, 0, 1, 1);

            try
            {
                rect.X = _cell.Col * _colWidth;
                rect.Width = _colWidth - 1;
                rect.Y = _cell.Row * _rowHeight5 * (int)_cell.TimeUnit - ImageY;
                rect.Height = _rowHeight5;

                return rect;
            }
            catch (Exception e)
            {
                HandleError(e);
                return rect;
            }

        }

        private Rectangle GetRectangleFromTimeSlot(TimeSlot _timeSlot, int addX, int addY)
        {
            return (GetRectangleFromTimeSlot(_timeSlot, addX, addY, _colWidth));
        }

        /// <summary>
        /// Returns a slot's rectangle at horizontal offset addX and vertical offset addY. It
        /// returns an empty rectangle when the slot has no column or start row (-1).
        /// </summary>
        private Rectangle GetRectangleFromTimeSlot(TimeSlot _timeSlot, int addX, int addY, int colWidth)
        {
            Rectangle rect = new Rectangle(0, 0, 0, 0);

            if (_timeSlot.Col != -1 & _timeSlot.RowStart != -1)
            {
                rect.X = addX;
                rect.Width = colWidth;

                // RowStart and RowEnd are scaled by _rowHeight5 / 5: with RowStart 60, RowEnd 75
                // and _rowHeight5 4, Y is 48 and the height is 60 - 48 + 1 = 13.
                rect.Y = _timeSlot.RowStart * _rowHeight5 / 5;
                rect.Height = _timeSlot.RowEnd * _rowHeight5 / 5 - rect.Y + 1;

                rect.Y += addY;

                // Overlapping slots share the column width: with TSOccurrences 3, TSPos 2 and a
                // width of 90, the slot is 30 wide and starts at addX + 30.
                if (_timeSlot.TSOccurrences > 1)
                {
                    rect.Width = (rect.Width / _timeSlot.TSOccurrences);
                    rect.X = rect.X + rect.Width * (_timeSlot.TSPos - 1);
                }
            }

            return rect;
        }

        /// <summary>
        /// Takes the horizontal position and width from the parent time slot, including its overlap
        /// split, and replaces the top and height with the period's own RowStart and Duration on
        /// the same scale.
        /// </summary>
        private Rectangle GetRectangleFromPeriod(Period period, int width)
        {
            Rectangle rect = GetRectangleFromTimeSlot((TimeSlot)period.Parent, 0, 0, width);

            try
            {
                rect.Y = period.RowStart * _rowHeight5 / 5;
                rect.Height = period.Duration * _rowHeight5 / 5;

                return rect;
            }
            catch (Exception e)
            {
                HandleError(e);
                return rect;
            }
        }

        /// <summary>
        /// Get status of the select cells
        /// </summary>
        /// <param name="_selStartCell">Select star Cell</param>
        /// <param name="_selEndCell">Select end Cell</param>
        /// <returns>Boolean</returns>
        internal bool IsBookingInSelection(Cell _selStartCell, Cell _selEndCell)
        {
            // Checks every column from the start cell's column to the end cell's column,
            // inclusive. Virtual objects whose exact type is Booking are ignored.
            for (int i = _selStartCell.Col; i <= _selEndCell.Col; i++)
            {
                foreach (TimeSlot bok in Columns[i].Timeslots)
                {
                    if (!(bok.GetType() == typeof(Booking) && ((Booking)bok).Virtual == true))
                    {
                        // A slot counts if it starts inside the range, ends inside the range, or
                        // covers the whole range. With a selection from 10:00 to 11:00, a slot
                        // from 09:30 to 10:15 matches the second test.
                        if (bok.StartTime >= _selStartCell.Time && bok.StartTime <= _selEndCell.Time)
                        {
                            return true;
                        }
                        else if (bok.EndTime > _selStartCell.Time && bok.EndTime <= _selEndCell.Time)
                        {
                            return true;
                        }
                        else if (bok.StartTime <= _selStartCell.Time && bok.EndTime >= _selEndCell.Time)
                        {
                            return true;
                        }
                    }
                }
            }
            return false;
        }

        internal TimeSlots GetTimeSlotsInSelection(Cell _selStartCell, Cell _selEndCell)
        {
            return GetTimeSlotsInSelection(_selStartCell, _selEndCell, eBookingsType.Booking);
        }

        /// <summary>
        /// Collects the slots of the chosen kind from every column between the two cells' columns
        /// that start inside the time range, end inside it, or span past both ends. The result is
        /// empty when the start column is after the end column.
        /// </summary>
        internal TimeSlots GetTimeSlotsInSelection(Cell _selStartCell, Cell _selEndCell, eBookingsType bookingType)
        {
            TimeSlots tmpTss;

            TimeSlots objTimeSlots = new TimeSlots();
            for (int i = _selStartCell.Col; i <= _selEndCell.Col; i++)
            {
                switch (bookingType)
                {
                    case eBookingsType.Booking:
                        tmpTss = Columns[i].Timeslots;
                        break;
                    case eBookingsType.WorkingHour:
                        tmpTss = Columns[i].WorkingHours;
                        break;
                    case eBookingsType.PreBlock:
                        tmpTss = Columns[i].PreBlocks;
                        break;
                    default:
                        tmpTss = Columns[i].Timeslots;
                        break;
                }
                foreach (TimeSlot bok in tmpTss)
                {
                    if (bok.StartTime >= _selStartCell.Time && bok.StartTime <= _selEndCell.Time)
                    {
                        // A slot listed in more than one column is added only once.
                        if (!objTimeSlots.Contains(bok))
                            objTimeSlots.Add(bok);
                    }
                    else if (bok.EndTime > _selStartCell.Time && bok.EndTime <= _selEndCell.Time)
                    {
                        if (!objTimeSlots.Contains(bok))
                            objTimeSlots.Add(bok);
                    }
                    else if (bok.StartTime <= _selStartCell.Time && bok.EndTime > _selEndCell.Time)
                    {
                        if (!objTimeSlots.Contains(bok))
                            objTimeSlots.Add(bok);
                    }
                }
            }

            return objTimeSlots;
        }

        /// <summary>
        /// Returns the pre-block under a point in control coordinates. Because the loop does not
        /// stop at a hit, the last matching pre-block in the column's list wins. It returns null
        /// when the column is out of range or nothing matches.
        /// </summary>
        private PreBlock GetPreBlockFromXY(Int32 x, Int32 y)
        {
            var result = default(PreBlock);

            var tmpCell = GetCellFromCordinats(x, y, true);

            int col = tmpCell.Col;

            if (col < _columns.Count && col >= 0)
            {
                foreach (PreBlock oe in _columns[col].PreBlocks)
                {
                    // Slot rectangles are placed at the column's Rect position and shifted up by
                    // ImageY, so they can be compared with the raw x and y.
                    var tmpRect = GetRectangleFromTimeSlot(oe, _columns[col].Rect.X, -ImageY + _columns[col].Rect.Y);

                    if (tmpRect.Contains(x, y))
                    {
                        result = oe;
                    }
                }

                return result;
            }

            return null;
        }

        /// <summary>
        /// Hit-tests the slots in the column under a point. The scheduler view comes from the
        /// parent form when it is an frmScheduler and is ResourceView otherwise.
        /// </summary>
        private TimeSlot GetTimeSlotFromXY(Int32 x, Int32 y, bool includePreblock, bool selectInSchedulerView = false)
        {
            var result = default(TimeSlot);
            int col;
            var tmpCell = GetCellFromCordinats(x, y, true);

            col = tmpCell.Col;

            eSchedulerView myView = eSchedulerView.ResourceView;
            if (((Form)this.ParentForm).GetType() == typeof(frmScheduler))
                myView = ((frmScheduler)this.ParentForm).SchedulerView;

            // In working-hour planning with selectInSchedulerView set, only the first Booking hit
            // that is not deleted and whose patient ActorID is the int default is returned;
            // otherwise the result is the pre-block under the point.
            if (selectInSchedulerView && myView == eSchedulerView.WorkingHourPlanning)
            {
                //  Find first not virtual
                if (col < _columns.Count && col >= 0)
                {
                    foreach (TimeSlot oe in _columns[col].Timeslots)
                    {
                        var tmpRect = GetRectangleFromTimeSlot(oe, _columns[col].Rect.X, -ImageY + _columns[col].Rect.Y);

                        if (tmpRect.Contains(x, y))
                        {
                            TimeSlot tst = oe;

                            if (tst.GetType() == typeof(Booking))
                            {
                                Booking bok = (Booking)tst;
                                int pid = bok.Patient.ActorID;
                                bool bokDel = bok.Deleted;

                                //  En booking som ikke er slettet og som ikke har en tilhÃ¸rende patient er en arbejdstimer
                                if (pid == default(int) && !bokDel)
                                {
                                    //  Dette er en booking
                                    return tst;
                                }
                            }
                        }
                    }
                }
                //  Just return the prebolock
                return GetPreBlockFromXY(x, y);
            }
            else
            {
                if (col < _columns.Count && col >= 0)
                {
                    foreach (TimeSlot oe in _columns[col].Timeslots)
                    {
                        var tmpRect = GetRectangleFromTimeSlot(oe, _columns[col].Rect.X, -ImageY + _columns[col].Rect.Y);

                        if (tmpRect.Contains(x, y))
                        {
                            // A Booking hit that is not deleted is returned at once. Deleted
                            // bookings and other slot types are only remembered, and a later hit
                            // replaces them.
                            if (oe.GetType() == typeof(Booking))
                            {
                                if (((Booking)oe).Deleted == false)
                                {
                                    return oe;
                                }
                                else
                                {
                                    result = oe;
                                }
                            }
                            else
                            {
                                result = oe;
                            }
                        }
                    }
                }

                // Pre-blocks are checked only when no slot of any kind was hit and includePreblock
                // is set.
                if (result == null & includePreblock == true)
                {
                    result = GetPreBlockFromXY(x, y);
                }

                return result;
            }
        }

        /// <summary>
        /// Returns the rectangle covering two cells relative to the cell area, including one
        /// divider width for each day boundary before a column. It returns an empty rectangle when
        /// the start cell's column or row is -1.
        /// </summary>
        private Rectangle GetRectFromSelection(Cell _startCell, Cell _endCell)
        {
            Rectangle rect = new Rectangle(0, 0, 0, 0);

            try
            {
                if (_startCell.Col != -1 && _startCell.Row != -1)
                {
                    // With _colWidth 50, _colDividerWidth 4 and _columnsPerDay 2, columns 1 to 3
                    // give X = 50 and Width = 150 + 4 + 50 - 50 = 154.
                    rect.X = (_startCell.Col * _colWidth) + (_colDividerWidth * (_startCell.Col / _columnsPerDay));
                    rect.Width = (_endCell.Col * _colWidth) + (_colDividerWidth * (_endCell.Col / _columnsPerDay)) + _colWidth - rect.X;
                    // Both rows use the start cell's TimeUnit: with _rowHeight5 4, TimeUnit 3,
                    // rows 2 to 4 and ImageY 0, Y is 24 and Height is 48 - 24 + 12 + 1 = 37.
                    rect.Y = _startCell.Row * _rowHeight5 * (int)_startCell.TimeUnit - ImageY;
                    rect.Height = (_endCell.Row * _rowHeight5) * ((int)_startCell.TimeUnit) - ImageY - rect.Y + (_rowHeight5) * ((int)_startCell.TimeUnit) + 1;
                }

                return rect;
            }
            catch (Exception e)
            {
                HandleError(e);
                return rect;
            }
        }
        #endregion

        #region - OpusApp text editbox and resize event handlers -





        /// <summary>
        /// Ends inline text editing of a booking. The text box's Tag holds the booking being
        /// edited; its text is saved as the description, edit mode is cleared,
        /// TimeSlotTextEditCompleted is raised and the grid is repainted.
        /// </summary>
        private void txtBooking_Leave(object sender, EventArgs e)
        {
            try
            {
                // The box is hidden and its Tag cleared even when no booking was attached, so a
                // later Leave does nothing.
                if (((TextBox)sender).Tag != null)
                {
                    var booking = (Booking)((TextBox)sender).Tag;

                    booking.Description = ((TextBox)sender).Text;
                    booking.IsInEditMode = false;
                    if (TimeSlotTextEditCompleted != null)
                        TimeSlotTextEditCompleted(this, new OpusAppEventArgs((TimeSlot)booking));
                    Invalidate();
                }

                ((TextBox)sender).Visible = false;
                ((TextBox)sender).Tag = null;
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
        #endregion

        /// <summary>
        /// Starts dragging a slot that comes from outside the grid. The source is drawn gray and
        /// transparent while a clone is moved around. _dragFromOutsideEventArgs keeps the original
        /// slot, clone, column, employee and business for the drop.
        /// </summary>
        public void ActivateDragFromOutside(TimeSlot timeslot, Column column, bool isAllDay)
        {
            MyNormalCursor = new Cursor(this.GetType(), "SchedulerControl.Images.MovingTruck.CUR");
            _dragType = DragType.dtOutsideBooking;

            Cursor.Current = MyNormalCursor;
            if (timeslot != null)
            {
                _dragOutSideSourceTimeSlot = timeslot;

                timeslot.Style = eDrawingStyle.dsGrayTransparent;

                // The clone is unselected and set to occupy its column alone, so
                // GetRectangleFromTimeSlot gives it the full column width.
                _dragTimeSlot = (TimeSlot)timeslot.Clone();
                _dragTimeSlot.Selected = false;
                _dragTimeSlot.TSOccurrences = 1;
                _dragTimeSlot.TSPos = 1;
            }
            else
            {
                // With no timeslot there is nothing to draw, but the drag type and event arguments
                // are still set.
                _dragTimeSlot = null;
            }

            _dragFromOutsideEventArgs = new OpusAppDropEventArgs(DragType.dtOutsideBooking, timeslot, _dragTimeSlot, new Cell());
            _dragFromOutsideEventArgs.OriginalColumn = column;

            if (_dragTimeSlot != null)
            {
                _dragFromOutsideEventArgs.OriginalEmployeeID = _dragTimeSlot.RespEmployeeID;
                _dragFromOutsideEventArgs.OriginalBusinessID = _dragTimeSlot.BusinessID;
            }

            // IsAllDay is only ever set to true here; a false value leaves the event arguments'
            // default.
            if (isAllDay)
                _dragFromOutsideEventArgs.IsAllDay = isAllDay;
        }

        /// <summary>
        /// Undoes ActivateDragFromOutside: restores the solid style on the source and the clone,
        /// resets the drag type and cursor, and clears both slot references. Clearing _dragTimeSlot
        /// lets tooltips show in the cell area again.
        /// </summary>
        public void CancelDragFromOutside()
        {
            if (_dragOutSideSourceTimeSlot != null)
                _dragOutSideSourceTimeSlot.Style = eDrawingStyle.dsSolid;
            _dragType = DragType.dtNone;

            Cursor.Current = Cursors.Default;

            if (_dragTimeSlot != null)
                _dragTimeSlot.Style = eDrawingStyle.dsSolid;
            _dragTimeSlot = null;
            _dragOutSideSourceTimeSlot = null;
        }

    }
}
