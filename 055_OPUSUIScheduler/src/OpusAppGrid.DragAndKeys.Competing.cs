/*
 * Turns mouse, drag-and-drop and selection input into changes on the scheduler grid's time slots.
 * A left-button move past the drag box starts one of two things. If the press is old enough, it
 * starts a booking move or an edge resize through DoDragDrop. If not, it starts a rubber-band cell
 * selection. While the drag runs, OnDragEnter, OnDragOver, OnGiveFeedback, OnQueryContinueDrag and
 * OnDragLeave update the dragged slot, the effect and the cursor. OnDragDrop hands off to
 * DragCompleted, which raises the completion event. The fields _dragType, _dragTimeSlot,
 * _dragSourceTimeSlot, _droppedOnCell and _bBlocking carry this state between handlers, and
 * ResetDragOperation returns them to idle.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using System.Linq;
using OPUS.UI.General;

namespace OPUS.UI.Scheduler
{
    public partial class OpusAppGrid : ctrlBase
    {
        #region Mouse And Drag and Drop

        protected override void OnMouseMove(MouseEventArgs e)
        {
            try
            {
                // Base handling runs first, so subscribers to MouseMove see the event before the
                // grid changes its hover, drag or selection state.
                base.OnMouseMove(e);

                // The hover rectangle is centred on the pointer, and the hover timer restarts on
                // every move. It can only fire once the pointer has rested for the system hover
                // time.
                _mouseHoverRect = new Rectangle(new Point(e.X - hoverSize.Width / 2, e.Y - hoverSize.Height / 2), hoverSize);
                timerHover.Interval = SystemInformation.MouseHoverTime;
                timerHover.Start();

                // A shown tooltip or hover state is dropped only once the pointer leaves
                // _hoverRect. Its screen area is invalidated so the tooltip is erased.
                if ((toolTipActivated || onHooverActivated) && !_hoverRect.Contains(e.X, e.Y))
                {
                    if (toolTipActivated)
                    {
                        timerToolTip.Enabled = false;
                        Invalidate(rectToolTip);
                        toolTipActivated = false;
                    }
                    else if (onHooverActivated)
                    {
                        onHooverActivated = false;
                    }
                }

                // A drag or a selection starts only with the left button held, a drag box set (it
                // is empty again after ResetDragOperation) and the pointer outside that box.
                if (((e.Button & MouseButtons.Left) == MouseButtons.Left) && dragBoxFromMouseDown != Rectangle.Empty && !dragBoxFromMouseDown.Contains(e.X, e.Y))
                {
                    DateTime now = DateTime.Now;
                    // Elapsed time since mouse-down is compared in ticks, at 10,000 ticks per
                    // millisecond. With _millisecondsToStartDrag at 300 the limit is 3,000,000
                    // ticks. A longer hold starts a drag; a quicker move selects cells instead.
                    if (now.Ticks - _mouseDownTime.Ticks > (System.Int64)_millisecondsToStartDrag * TimeSpan.TicksPerMillisecond)
                    {
                        try
                        {
                            #region Create cursors
                            // Cursor loading is guarded by its own catch and an outer finally. If
                            // the embedded cursor resources fail to load, the default cursor is
                            // used and the drag still runs.
                            try
                            {
                                if (_dragType == DragType.dtBooking)
                                {
                                    MyNormalCursor = new Cursor(GetType(), "SchedulerControl.Images.MovingTruck.CUR");
                                    MyCopyCursor = new Cursor(GetType(), "SchedulerControl.Images.MovingTruck_Copy.CUR");
                                }
                                else if (_dragType == DragType.dtSizeN || _dragType == DragType.dtSizeS)
                                {
                                    MyNormalCursor = new Cursor(GetType(), "SchedulerControl.Images.BookingExp.CUR");
                                }
                            }
                            catch
                            {
                                MyNormalCursor = Cursors.Default;
                                MyCopyCursor = Cursors.Default;
                            }
                            #endregion
                        }
                        finally
                        {
                            #region DoDragDrop
                            if (_dragType == DragType.dtBooking)
                            {
                                // The column is looked up from the source slot's Col, and the
                                // current modifier keys are passed. A TimeSlotBeforeDragDrop
                                // handler can then veto the move by setting Cancel.
                                OpusAppDragEventArgs e1 = new OpusAppDragEventArgs(_dragSourceTimeSlot, Columns[_dragSourceTimeSlot.Col], new KeyEventArgs(Control.ModifierKeys));
                                if (TimeSlotBeforeDragDrop != null)
                                {
                                    TimeSlotBeforeDragDrop(this, e1);
                                }

                                if (e1.Cancel == false)
                                {
                                    // A clone, not the source, becomes the drag payload. It is
                                    // unselected, marked as changed by the scheduler and reduced
                                    // to a single occurrence. The source is drawn gray-transparent
                                    // until the drag ends.
                                    _dragTimeSlot = (TimeSlot)_dragSourceTimeSlot.Clone();
                                    _dragTimeSlot.Selected = false;
                                    _dragTimeSlot.ChangeOrigin = TimeSlot.ChangeRequester.Scheduler;
                                    _dragTimeSlot.TSOccurrences = 1;
                                    _dragTimeSlot.TSPos = 1;
                                    _dragSourceTimeSlot.Style = eDrawingStyle.dsGrayTransparent;
                                    UnSelectBooking();
                                    // DoDragDrop blocks until the drop or cancel has finished.
                                    // Because of this, the cursor disposal below runs only after
                                    // all drag events have been handled.
                                    DoDragDrop(_dragTimeSlot, DragDropEffects.Move | DragDropEffects.Copy);
                                }
                                else
                                {
                                    if (_dragTimeSlot != null)
                                    {
                                        _dragSourceTimeSlot.Style = eDrawingStyle.dsSolid;
                                        _dragTimeSlot = null;
                                    }
                                }
                            }
                            else if (_dragType == DragType.dtSizeN || _dragType == DragType.dtSizeS)
                            {
                                // In a resize the payload is the source slot itself, so OnDragOver
                                // changes the real slot as the pointer moves. _dragTimeSlot keeps
                                // an unchanged clone from before the resize.
                                OpusAppDragEventArgs e1 = new OpusAppDragEventArgs(_dragSourceTimeSlot, Columns[_dragSourceTimeSlot.Col], new KeyEventArgs(Control.ModifierKeys));
                                if (TimeSlotBeforeResize != null)
                                {
                                    TimeSlotBeforeResize(this, e1);
                                }
                                if (e1.Cancel == false)
                                {
                                    _dragTimeSlot = (TimeSlot)_dragSourceTimeSlot.Clone();
                                    DoDragDrop(_dragSourceTimeSlot, DragDropEffects.Move | DragDropEffects.Copy);
                                    OpusAppDropEventArgs e2 = new OpusAppDropEventArgs(_dragType, _dragTimeSlot, _dragSourceTimeSlot, _droppedOnCell);
                                }
                                // Each resize ends here, dropped or cancelled, so drag state is
                                // cleared and the whole grid repainted.
                                ResetDragOperation();
                                Invalidate();
                            }
                            // Only cursors loaded from resources are disposed. Cursors.Default is
                            // a shared system cursor.
                            if (MyNormalCursor != null && MyNormalCursor != Cursors.Default)
                                MyNormalCursor.Dispose();
                            if (MyCopyCursor != null && MyCopyCursor != Cursors.Default)
                                MyCopyCursor.Dispose();
                            #endregion
                        }
                    }
                    else
                    {
                        #region Set Selection
                        // A quick move becomes a rubber-band selection. It is anchored at the cell
                        // under the pointer, and the previous selection is kept in the _prev
                        // fields.
                        Cell DragStartCell = GetCellFromCordinats(e.X, e.Y, false);
                        ResetDragOperation();
                        _bBlocking = true;
                        _prevSelEndCell = SelEndCell;
                        _prevSelStartCell = SelStartCell;
                        SelEndCell = DragStartCell;
                        SelStartCell = DragStartCell;
                        ActiveCell = DragStartCell;

                        Graphics g = CreateGraphics();
                        MarkSelection(g);
                        g.Dispose();
                        #endregion
                        // Returning here skips the cursor and hover handling below for this move.
                        return;
                    }
                }
                #region Set Cursor when Left button and Mousebutton Middle is pressed

                // While a selection is active, each move with the left or middle button extends it
                // to the cell under the pointer. It is redrawn only when ChangeSelection reports a
                // change.
                if ((e.Button == System.Windows.Forms.MouseButtons.Left || e.Button == System.Windows.Forms.MouseButtons.Middle) && _bBlocking)
                {
                    Cell Cell = this.GetCellFromCordinats(e.X, e.Y, false);
                    if (this.ChangeSelection(Cell))
                    {
                        Graphics g = this.CreateGraphics();
                        MarkSelection(g);
                        g.Dispose();
                    }
                    // Near the top or bottom edge of the column area DoScroll scrolls the grid.
                    // The scroll cursor then stays and the rest of the method is skipped.
                    if (this.DoScroll(e.X, e.Y))
                    {
                        this.Cursor = this.MyScrollCursor;
                        return;
                    }
                    else
                    {
                        this.Cursor = Cursors.Hand;
                    }
                }
                #endregion

                #region Set Cursor when mouse is over a ResizeBooking
                // With no button held, the pointer changes to the vertical resize cursor over the
                // 3-pixel edge strips of a selected slot.
                if (_allowResize && e.Button == MouseButtons.None && _dragType != DragType.dtOutsideBooking)
                {
                    DragType dragType = DragType.dtNone;
                    if (MouseOverResizeBooking(e.X, e.Y, ref dragType))
                        this.Cursor = Cursors.SizeNS;
                    else
                        this.Cursor = Cursors.Hand;
                }
                #endregion

                #region  Move Timeslots that are dragged from outside
                // A slot dragged in from outside the grid follows the pointer here. Work is done
                // only when the cell under the pointer differs from ActiveCell.
                if (_dragType == DragType.dtOutsideBooking)
                {
                    Cell Cell = GetCellFromCordinats(e.X, e.Y, false);
                    if (!Cell.Equals(ActiveCell))
                    {
                        // No modifier keys are passed here. A TimeSlotDragOver handler that sets
                        // Cancel only changes the cursor to the "no" cursor; it does not stop the
                        // move below.
                        OpusAppDragEventArgs ea = new OpusAppDragEventArgs(_dragTimeSlot, Columns[Cell.Col], new KeyEventArgs((Keys)0));
                        if (TimeSlotDragOver != null)
                        {
                            TimeSlotDragOver(this, ea);
                        }

                        if (ea.Cancel)
                            Cursor.Current = Cursors.No;
                        else
                            Cursor.Current = MyNormalCursor;

                        ResetBlocking();
                        // With no slot attached, only a single-cell selection follows the pointer.
                        if (_dragTimeSlot == null)
                        {
                            _prevSelEndCell = SelEndCell;
                            _prevSelStartCell = SelStartCell;
                            SelEndCell = Cell;
                            SelStartCell = Cell;
                            ActiveCell = Cell;

                            Graphics g = CreateGraphics();
                            MarkSelection(g);
                            g.Dispose();
                        }
                        else
                        {
                            #region Move Dragged timeslots
                            TimeSlot ts = _dragTimeSlot;
                            // The start is clamped so the slot stays between _minRow and _maxRow.
                            // For example, FiveMinRow 110 gives 550. With _maxRow 100 and a
                            // duration of 60, 550+60 exceeds 500, so the start becomes 440. With
                            // _minRow 10 the lowest start allowed is 45.
                            int rowstart = Cell.FiveMinRow * 5;
                            if (rowstart + ts.Duration > _maxRow * 5)
                            {
                                rowstart = _maxRow * 5 - ts.Duration;
                            }
                            if (rowstart < (_minRow - 1) * 5)
                            {
                                rowstart = (_minRow - 1) * 5;
                            }
                            // srowstart is the shift, not the new start. A slot moved from
                            // RowStart 120 to 150 passes 30 to RecalculatePeriods so its periods
                            // move by the same amount.
                            int duration = ts.RowEnd - ts.RowStart;
                            int srowstart = rowstart - ts.RowStart;
                            ts.RowStart = rowstart;
                            ts.RowEnd = ts.RowStart + duration;
                            // The date is the target cell's day combined with the slot's own
                            // StartHour and StartMinute, with seconds set to zero.
                            ts.Date = new DateTime(Cell.Date.Year, Cell.Date.Month, Cell.Date.Day, ts.StartHour, ts.StartMinute, 0);
                            ts.Resource = Cell.Resource;
                            if (_dragTimeSlot is Booking)
                            {
                                ts = RecalculatePeriods((Booking)ts, srowstart);
                            }
                            // When the column changes, the old column is repainted as well, so the
                            // slot's old image is erased.
                            if (ts.Col != Cell.Col)
                            {
                                int OldCol = ts.Col;
                                ts.Col = Cell.Col;
                                Invalidate(Columns[OldCol].Rect);
                            }
                            Invalidate(Columns[ts.Col].Rect);
                            #endregion
                        }
                    }
                }
                #endregion
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
        /// <summary>
        /// Ends a drag with the effect the drop target reported. A move writes the dropped cell's
        /// resource and date into the drag slot. A copy adds the drag slot to its column as a new
        /// entry. Any other effect restores the source. Cleanup always follows.
        /// </summary>
        private void DragCompleted(DragDropEffects dropEffect)
        {
            OpusAppDropEventArgs e = null;
            if (dropEffect == DragDropEffects.Move)
            {
                _dragTimeSlot.Resource = _droppedOnCell.Resource;
                _dragTimeSlot.Date = _droppedOnCell.Date;
                // The argument order differs by drag type. For a resize the unchanged clone comes
                // first and the resized source second. For a move the source comes first and the
                // moved clone second.
                if (_dragType == DragType.dtSizeN || _dragType == DragType.dtSizeS)
                    e = new OpusAppDropEventArgs(_dragType, _dragTimeSlot, _dragSourceTimeSlot, _droppedOnCell);
                else
                    e = new OpusAppDropEventArgs(_dragType, _dragSourceTimeSlot, _dragTimeSlot, _droppedOnCell);
                e.DragDropEffects = dropEffect;
            }
            else if (dropEffect == DragDropEffects.Copy)
            {
                if (_dragSourceTimeSlot != null)
                    _dragSourceTimeSlot.Style = eDrawingStyle.dsSolid;
                // A copy gets ID 0, and for an exact Booking type every period gets PeriodID 0.
                // Because of the exact GetType check, types derived from Booking keep their period
                // IDs.
                _dragTimeSlot.ID = 0;
                if (_dragTimeSlot.GetType() == typeof(Booking))
                {
                    foreach (Period period in ((Booking)_dragTimeSlot).Periods)
                    {
                        period.PeriodID = 0;
                    }
                }
                // The copy is added to the column given by its Col, and it takes that column's
                // resource and date, not those of _droppedOnCell.
                Columns[_dragTimeSlot.Col].Timeslots.Add(_dragTimeSlot);
                _dragTimeSlot.Resource = Columns[_dragTimeSlot.Col].Resource;
                _dragTimeSlot.Date = Columns[_dragTimeSlot.Col].Date;
                e = new OpusAppDropEventArgs(_dragType, _dragSourceTimeSlot, _dragTimeSlot, _droppedOnCell);
                e.DragDropEffects = dropEffect;
            }
            else
            {
                if (_dragTimeSlot != null)
                {
                    _dragSourceTimeSlot.Style = eDrawingStyle.dsSolid;
                    _dragTimeSlot = null;
                }
            }
            // The completion event is raised only for a move or a copy. Cancelled or refused drops
            // only reset.
            if (e != null & TimeSlotDragCompleted != null)
            {
                TimeSlotDragCompleted(this, e);
            }
            ResetDragOperation();
        }

        private void print()
        {
        }

        /// <summary>
        /// Reports whether the point lies on the resize strip of a selected slot, and sets dragType
        /// to match. The rectangle is shifted by -ImageY to match the scrolled drawing. The bottom
        /// 3-pixel strip gives dtSizeS and the top 3-pixel strip gives dtSizeN. The bottom is
        /// tested first, so it wins on very short slots. Unselected slots, empty space and errors
        /// all return false.
        /// </summary>
        private bool MouseOverResizeBooking(int X, int Y, ref DragType dragType)
        {
            try
            {
                TimeSlot ts = GetTimeSlotFromXY(X, Y, false, false);
                if (ts != null)
                {
                    if (ts.Selected)
                    {
                        Rectangle Rect = GetRectangleFromTimeSlot(ts, ts.Column.Rect.X, -ImageY + ts.Column.Rect.Y);
                        Rectangle topRect = Rect;
                        Rect.Y += Rect.Height - 3;
                        Rect.Height = 3;
                        topRect.Height = 3;
                        if (Rect.Contains(X, Y))
                        {
                            dragType = DragType.dtSizeS;
                            return true;
                        }
                        else if (topRect.Contains(X, Y))
                        {
                            dragType = DragType.dtSizeN;
                            return true;
                        }
                        return false;
                    }

                    return false;
                }

                return false;
            }
            catch (Exception ex)
            {
                HandleError(ex);
                return false;
            }
        }

        /// <summary>
        /// Ends a rubber-band selection, then routes the release to one area-specific event.
        /// </summary>
        protected override void OnMouseUp(MouseEventArgs e)
        {
            try
            {
                if ((e.Button == System.Windows.Forms.MouseButtons.Left || e.Button == System.Windows.Forms.MouseButtons.Middle) && _bBlocking)
                {
                    Cell Cell = this.GetCellFromCordinats(e.X, e.Y, true);
                    // The end cell is found again with the last argument set to true before the
                    // selection is finalised and redrawn.
                    if (this.ChangeSelection(Cell))
                    {
                        Graphics g = this.CreateGraphics();
                        this.MarkSelection(g);
                        g.Dispose();
                    }
                    if (GridSelectionChanged != null)
                    {
                        // GridSelectionChanged fires only for the left button. It fires when
                        // _bCtrlBooking is set or when the held modifiers are not exactly Ctrl.
                        // Its third argument is true when the range covers more than one cell. The
                        // two branches below are complements, so one of them always fires.
                        if (e.Button == System.Windows.Forms.MouseButtons.Left & _bCtrlBooking ||
                            e.Button == System.Windows.Forms.MouseButtons.Left & (Control.ModifierKeys != Keys.Control))
                        {
                            _bCtrlBooking = false;
                            if (_selStartCell.Row == _selEndCell.Row && _selStartCell.Col == _selEndCell.Col)
                            {
                                GridSelectionChanged(this, new OpusAppGridEventArgs(_selStartCell, _selEndCell, false));
                            }
                            else if (_selStartCell.Row != _selEndCell.Row || _selStartCell.Col != _selEndCell.Col)
                            {
                                GridSelectionChanged(this, new OpusAppGridEventArgs(_selStartCell, _selEndCell, true));
                            }
                        }
                    }
                }
                // Selection mode ends on every release, whatever button or area.
                _bBlocking = false;
                // Areas are tried in order: column area, time area, column header, app header. The
                // first area that contains the point and has a subscriber gets the event and
                // returns. If no area qualifies, base.OnMouseUp runs instead. In the column area
                // the event is raised only for an initialised cell.
                if (_rectColumnArea.Contains(e.X, e.Y) && MouseUpInGridArea != null)
                {
                    Cell Cell = GetCellFromCordinats(e.X, e.Y, true);
                    if (Cell.Initialized)
                    {
                        MouseUpInGridArea(this, new OpusAppMouseEventArgs(null, Columns[Cell.Col], e));
                    }
                    return;
                }
                else if (_rectTimeArea.Contains(e.X, e.Y) && MouseUpInTimeArea != null)
                {
                    Cell Cell = GetCellFromCordinats(e.X, e.Y, true);
                    MouseUpInTimeArea(this, new OpusAppMouseEventArgs(null, Columns[Cell.Col], e));
                    return;
                }

                else if (_rectColumnHeaderArea.Contains(e.X, e.Y) && MouseUpInColumnHeader != null)
                {
                    Cell Cell = GetCellFromCordinats(e.X, e.Y, false);
                    MouseUpInColumnHeader(this, new OpusAppMouseEventArgs(null, Columns[Cell.Col], e));
                    return;
                }
                else if (_rectAppHeaderArea.Contains(e.X, e.Y) && MouseUpInAppHeader != null)
                {
                    Cell Cell = GetCellFromCordinats(e.X, e.Y, true);
                    MouseUpInAppHeader(this, new OpusAppMouseEventArgs(null, Columns[Cell.Col], e));
                    return;
                }
                else
                {
                    base.OnMouseUp(e);
                }

            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Only WorkingHour or Booking payloads are accepted. Every other payload gets effect None.
        /// </summary>
        protected override void OnDragOver(DragEventArgs drgevent)
        {
            base.OnDragOver(drgevent);
            if (!(drgevent.Data.GetDataPresent(typeof(WorkingHour)) | drgevent.Data.GetDataPresent(typeof(Booking))))
            {
                drgevent.Effect = DragDropEffects.None;
                return;
            }
            Point p = PointToClient(new Point(drgevent.X, drgevent.Y));
            if (!_rectColumnArea.Contains(p))
            {
                drgevent.Effect = DragDropEffects.None;
                // Outside the column area the drop is refused, unless the pointer is in the scroll
                // band. There the effect becomes Scroll and processing continues with the pinned
                // point.
                if (DoScroll(p.X, p.Y))
                {
                    // While scrolling, the target is pinned to the nearest edge row of the column
                    // area, so a cell is still resolved.
                    p.Y = p.Y < _rectColumnArea.Y ? _rectColumnArea.Y : _rectColumnArea.Bottom - 1;
                    drgevent.Effect = DragDropEffects.Scroll;
                }
                else
                {
                    return;
                }
            }
            else
            {
                // KeyState bit 4 is Shift and bit 8 is Ctrl. Shift asks for Move and Ctrl for
                // Copy, each only if the source allows it. With neither key, Move is used when
                // allowed.
                if ((drgevent.KeyState & 4) == 4 && (drgevent.AllowedEffect & DragDropEffects.Move) == DragDropEffects.Move)
                    drgevent.Effect = DragDropEffects.Move;
                else if ((drgevent.KeyState & 8) == 8 && (drgevent.AllowedEffect & DragDropEffects.Copy) == DragDropEffects.Copy)
                    drgevent.Effect = DragDropEffects.Copy;
                else if ((drgevent.AllowedEffect & DragDropEffects.Move) == DragDropEffects.Move)
                    drgevent.Effect = DragDropEffects.Move;
                else
                    drgevent.Effect = DragDropEffects.None;
            }
            _bBlocking = false;
            SelStartCell.Invalidate();
            // The cell is resolved every time, but the slot is updated only when it differs from
            // _activeCell. This avoids repeating the work for each drag-over event within one
            // cell.
            Cell Cell = GetCellFromCordinats(p.X, p.Y, false);
            if (_dragType == DragType.dtBooking)
            {
                // For a booking move, a TimeSlotDragOver handler can refuse the current column by
                // setting Cancel. The slot is still repositioned below, but the drop effect
                // becomes None.
                OpusAppDragEventArgs ea = new OpusAppDragEventArgs(_dragSourceTimeSlot, Columns[Cell.Col], new KeyEventArgs(Control.ModifierKeys));
                if (TimeSlotDragOver != null)
                {
                    TimeSlotDragOver(this, ea);
                }
                if (ea.Cancel)
                    drgevent.Effect = DragDropEffects.None;
            }

            if (!Cell.Equals(_activeCell) && Cell.Initialized)
            {
                _droppedOnCell = Cell;

                int rowstart = Cell.FiveMinRow * 5;
                TimeSlot ts;
                if (drgevent.Data.GetDataPresent(typeof(WorkingHour)))
                {
                    ts = (TimeSlot)drgevent.Data.GetData(typeof(WorkingHour));
                }
                else
                {
                    ts = (TimeSlot)drgevent.Data.GetData(typeof(Booking));
                }
                if (_dragType == DragType.dtBooking)
                {
                    // The same _minRow/_maxRow clamp as the outside drag is used.
                    // _droppedOnCell.Row is then recomputed from the clamped start. For example,
                    // rowstart 440 with _rowTime 3 gives 440/15 = row 29.
                    if (rowstart + ts.Duration > _maxRow * 5)
                    {
                        rowstart = _maxRow * 5 - ts.Duration;
                        _droppedOnCell.Row = rowstart / ((int)_rowTime * 5);
                    }
                    if (rowstart < (_minRow - 1) * 5)
                    {
                        rowstart = (_minRow - 1) * 5;
                        _droppedOnCell.Row = rowstart / ((int)_rowTime * 5);
                    }
                    int duration = ts.RowEnd - ts.RowStart;
                    int srowstart = rowstart - ts.RowStart;
                    ts.RowStart = rowstart;
                    ts.RowEnd = ts.RowStart + duration;
                    if (ts is Booking)
                    {
                        ts = RecalculatePeriods((Booking)ts, srowstart);
                    }
                    if (ts.Col != Cell.Col)
                    {
                        int OldCol = ts.Col;
                        ts.Col = Cell.Col;
                        Invalidate(Columns[OldCol].Rect);
                    }
                    Invalidate(Columns[ts.Col].Rect);
                }
                else if (_dragType == DragType.dtSizeN)
                {
                    // A top resize applies only while the new start is above the slot's end, so
                    // the top edge cannot pass the bottom. The slot is taken out of the column's
                    // Timeslots while its rows change and put back afterwards.
                    if (ts.RowEnd > rowstart)
                    {
                        if (ts.RowStart != rowstart)
                        {
                            Columns[ts.Col].Timeslots.Remove(ts);
                            ts.RowStart = rowstart;
                            if (ts is Booking)
                            {
                                ts = RecalculatePeriods((Booking)ts);
                            }
                            Columns[ts.Col].Timeslots.Add(ts);
                        }
                        Invalidate();
                    }
                }
                else if (_dragType == DragType.dtSizeS)
                {
                    // For a bottom resize, the end moves one row past the hovered cell, so that
                    // cell is included. For example, FiveMinRow 20 with _rowTime 3 gives
                    // 100+15=115.
                    rowstart = rowstart + (int)_rowTime * 5;
                }
                // This check runs for every drag type. After a booking move or top resize RowStart
                // already equals rowstart, so nothing changes. For a bottom resize with RowStart
                // 90 and RowEnd 105, a target of 115 sets RowEnd to 115. The end never moves to or
                // above the start.
                if (!(ts.RowEnd == rowstart) && ts.RowStart < rowstart)
                {
                    Columns[ts.Col].Timeslots.Remove(ts);
                    ts.RowEnd = rowstart;
                    if (ts is Booking)
                    {
                        ts = RecalculatePeriods((Booking)ts);
                    }
                    Columns[ts.Col].Timeslots.Add(ts);
                }
                Invalidate();
            }
            // The current cell is recorded here so the next drag-over event in the same cell is
            // skipped.
            _activeCell = Cell;
        }

        protected override void OnDragEnter(DragEventArgs drgevent)
        {
            base.OnDragEnter(drgevent);
            // A Booking dragged in from outside, with no drag running, becomes _dragTimeSlot. It
            // has no source slot, so a drop treats it as new.
            if (drgevent.Data.GetDataPresent(typeof(Booking))
           & _dragTimeSlot == null)
            {
                if (_dragType == DragType.dtBooking || _dragType == DragType.dtNone)
                {
                    _dragType = DragType.dtBooking;
                    _dragTimeSlot = (Booking)drgevent.Data.GetData(typeof(Booking));
                    _dragSourceTimeSlot = null;
                }
            }
        }

        protected override void OnDragDrop(DragEventArgs drgevent)
        {
            try
            {
                base.OnDragDrop(drgevent);
                if (drgevent.Data.GetDataPresent(typeof(Booking)) && _dragType == DragType.dtBooking)
                {
                    // For drags that entered from outside there is no source slot, so the dragged
                    // booking stands in for it when resources are compared.
                    TimeSlot tempSourceTs = _dragSourceTimeSlot;
                    if (_dragSourceTimeSlot == null)
                    {
                        tempSourceTs = _dragTimeSlot;
                    }
                    if (tempSourceTs.Resource.Virtual)
                    {
                        if (Columns[_dragTimeSlot.Col].Resource.Virtual)
                        {
                        }
                    }
                    else
                    {
                        if (Columns[_dragTimeSlot.Col].Resource.Virtual)
                        {
                        }
                    }
                }
                // Completion runs with the effect last set in OnDragOver. If anything throws, the
                // error is reported and drag state is still cleared.
                DragCompleted(drgevent.Effect);
            }
            catch (Exception ex)
            {
                HandleError(ex, "Drag operation failed");
                ResetDragOperation();
            }
        }

        protected override void OnGiveFeedback(GiveFeedbackEventArgs e)
        {
            base.OnGiveFeedback(e);
            // Default drag cursors are turned off in favour of the grid's own. Move is tested
            // first, so a combined Move and Copy effect shows the move cursor.
            e.UseDefaultCursors = false;
            if ((e.Effect & DragDropEffects.Move) == DragDropEffects.Move)
                Cursor.Current = MyNormalCursor;
            else if ((e.Effect & DragDropEffects.Copy) == DragDropEffects.Copy)
                Cursor.Current = MyCopyCursor;
            else if ((e.Effect & DragDropEffects.Scroll) == DragDropEffects.Scroll)
                Cursor.Current = MyScrollCursor;
            else
                Cursor.Current = Cursors.No;
        }

        protected override void OnDragLeave(EventArgs e)
        {
            base.OnDragLeave(e);
            // The source reference survives the reset. The reset does restore its solid style, so
            // the source is no longer grayed while the pointer is outside.
            TimeSlot tempTimeslot = _dragSourceTimeSlot;
            ResetDragOperation();
            _dragSourceTimeSlot = tempTimeslot;
        }

        protected override void OnQueryContinueDrag(QueryContinueDragEventArgs qcdevent)
        {
            base.OnQueryContinueDrag(qcdevent);
            if (qcdevent.KeyState == 27)
            {
                qcdevent.Action = DragAction.Cancel;
            }
            // While the pointer is in the scroll band, the drag is kept alive and the grid keeps
            // scrolling, because this handler is called repeatedly during a drag. Action is set
            // back to Continue even if the check above set Cancel.
            Point p = PointToClient(new Point(Control.MousePosition.X, Control.MousePosition.Y));
            if (DoScroll(p.X, p.Y))
            {
                qcdevent.Action = DragAction.Continue;
                Cursor.Current = MyScrollCursor;
            }
            else
            {
                {
                    FindForm();
                }
            }
        }

        /// <summary>
        /// Returns all drag state to idle. Clearing the drag box stops OnMouseMove from starting a
        /// new drag until the next mouse-down sets it again. The source slot is made solid again
        /// before its reference is dropped.
        /// </summary>
        private void ResetDragOperation()
        {
            try
            {
                dragBoxFromMouseDown = Rectangle.Empty;
                _dragTimeSlot = null;
                if (_dragSourceTimeSlot != null)
                {
                    _dragSourceTimeSlot.Style = eDrawingStyle.dsSolid;
                    _dragSourceTimeSlot = null;
                }
                _dragType = DragType.dtNone;
                Invalidate();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        public void UnSelectBooking()
        {
            try
            {
                // Each selected slot is repainted at its scrolled position before the list is
                // emptied.
                foreach (TimeSlot ts in SelectedTimeSlots)
                {
                    ts.Selected = false;
                    Invalidate(GetRectangleFromTimeSlot(ts, ts.Column.Rect.X, ts.Column.Rect.Y - ImageY));
                }

                SelectedTimeSlots.Clear();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Ends rubber-band mode and keeps the current range as the previous one. Before the
        /// selection is redrawn, the active, start and end cells are invalidated.
        /// </summary>
        public void ResetBlocking()
        {
            try
            {
                _bBlocking = false;
                _prevSelEndCell = SelEndCell;
                _prevSelStartCell = SelStartCell;

                ActiveCell.Invalidate();
                _selStartCell.Invalidate();
                _selEndCell.Invalidate();

                Graphics g = CreateGraphics();
                MarkSelection(g);
                g.Dispose();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// The keys are compared to Keys.Control exactly, so Ctrl together with another modifier
        /// counts as no Ctrl. Clicking an already selected slot without Ctrl returns early and
        /// leaves any multi-selection as it is.
        /// </summary>
        public void SelectTimeSlot(TimeSlot _timeslot, System.Windows.Forms.MouseButtons mbutton, System.Windows.Forms.Keys keys)
        {
            try
            {
                bool bSelectOnly = true;
                bool bCtrlSelect = false;

                if (mbutton == System.Windows.Forms.MouseButtons.Left)
                {
                    if (keys == System.Windows.Forms.Keys.Control)
                    {
                        bSelectOnly = false;
                        bCtrlSelect = true;
                    }
                    else
                    {
                        if (_timeslot.Selected)
                        {
                            return;
                        }
                        else
                        {
                            bSelectOnly = true;
                        }
                    }
                }
                if (mbutton == System.Windows.Forms.MouseButtons.Right)
                {
                    if (keys == System.Windows.Forms.Keys.Control)
                    {
                        bSelectOnly = false;
                    }
                    else
                    {
                        if (_timeslot.Selected)
                        {
                            return;
                        }
                        else
                        {
                            bSelectOnly = true;
                        }
                    }
                }

                // Left+Ctrl toggles the slot and adds it to or removes it from the list without
                // clearing the others. For example, with A selected, Ctrl-clicking B gives [A,B],
                // and Ctrl-clicking A then gives [B]. Right+Ctrl only selects and adds, and any
                // other button selects the slot alone.
                if (bCtrlSelect)
                {
                    if (_timeslot.Selected)
                    {
                        _timeslot.Selected = false;
                    }
                    else
                    {
                        _timeslot.Selected = true;
                    }
                }
                else
                {
                    _timeslot.Selected = true;
                }

                // Single selection unselects and repaints every listed slot, then makes the
                // clicked slot the only entry.
                if (bSelectOnly)
                {
                    foreach (TimeSlot ts in SelectedTimeSlots)
                    {
                        ts.Selected = false;
                        Invalidate(GetRectangleFromTimeSlot(ts, ts.Column.Rect.X, ts.Column.Rect.Y - ImageY));
                    }

                    SelectedTimeSlots.Clear();
                    if (_timeslot.Selected)
                    {
                        SelectedTimeSlots.Add(_timeslot);
                    }
                }
                else
                {
                    if (_timeslot.Selected)
                    {
                        SelectedTimeSlots.Add(_timeslot);
                    }
                    else
                    {
                        SelectedTimeSlots.Remove(_timeslot);
                    }
                }
                Rectangle Rect = GetRectangleFromTimeSlot(_timeslot, _timeslot.Column.Rect.X, _timeslot.Column.Rect.Y - ImageY);
                Invalidate(Rect);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
        /// <summary>
        /// Builds a column rectangle from the column area's X and _colWidth, offset by col-1. The
        /// last column's width comes from fixed constants minus the widths of the columns before
        /// it. The height runs from below the header to a fixed bottom.
        /// </summary>
        private Rectangle GetRectFromCol(int col)
        {
            int x = _rectColumnArea.X + _colWidth * (col - 1);
            int y = _colHeaderHeight + 1;
            int width;
            if (col == Columns.Count)
            {
                width = 800 - _rectColumnArea.X - 2 - (_colWidth * (Columns.Count - 1));
            }
            else
            {
                width = _colWidth;
            }
            int height = 499 - y;
            return new Rectangle(x, y, width, height);
        }

        public override void Refresh()
        {
            try
            {
                base.Refresh();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
        #endregion

        #region Other

        protected override void InitLayout()
        {
            base.InitLayout();
        }

        protected override void OnResize(EventArgs e)
        {
            try
            {
                // The grid layout is rebuilt before base handling, so Resize subscribers see the
                // new layout.
                this.IniGrid();
                base.OnResize(e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Scrolls one small step when the point lies in a 14-pixel band just outside the column
        /// area. With the area at Y 40 and height 400, Y 450 is 10 below the bottom and scrolls
        /// down. Y 30 is 10 above the top and scrolls up. Y 455 does nothing. Returns true only
        /// when scrolling was attempted and DoScroll reported success.
        /// </summary>
        private bool DoScroll(int X, int Y)
        {
            int transparent = 15;
            {
                if (!(_rectColumnArea.Contains(X, Y)))
                {
                    int bottomDelta = Y - (_rectColumnArea.Y + _rectColumnArea.Height);
                    if (bottomDelta < transparent && bottomDelta > 0)
                    {
                        return DoScroll(eScroll.SmallChange, eScrollDirection.Down);
                    }
                    int topDelta = Y - _rectColumnArea.Y;
                    if (topDelta > -transparent && topDelta < 0)
                    {
                        return DoScroll(eScroll.SmallChange, eScrollDirection.Up);
                    }
                }
            }
            return false;
        }


        #endregion
    }

}
