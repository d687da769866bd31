// Members moved unchanged out of OpusAppGrid.2.cs: OnMouseDown and OnMouseDoubleClick wait for GetTimeSlotFromXY
// (OpusAppGrid.5.Waiting.cs) and MouseOverResizeBooking (OpusAppGrid.3.Waiting.cs).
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
        protected override void OnMouseDown(MouseEventArgs e)
        {
            try
            {
                base.OnMouseDown(e);

                // The second click of a double-click is ignored so the double-click handler sees
                // the selection unchanged.
                if (e.Clicks > 1) return;

                this.ActiveControl = null;
                Focus();

                bool _mouseDownInSelectedArea = false;
                if (this.ActiveControl == this.txtBooking)
                    this.ActiveControl = null;

                Cell cell = GetCellFromCordinats(e.X, e.Y, false);


                if (_rectColumnArea.Contains(e.X, e.Y))
                {
                    // A right-click inside the current selection keeps it and its blocking.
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

                    // Clicking anything other than the search booking clears SearchBooking.
                    if (_bCurrentColIsMyBoking == false && this.SearchBooking != null)
                        this.SearchBooking = null;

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
                    TimeSlot mouseOverTimeSlot = GetTimeSlotFromXY(e.X, e.Y, true, true);

                    // Ctrl inverts which slots can be hit. With Ctrl held, ordinary slots are
                    // ignored; without Ctrl, pre-blocks are ignored. Together with the next check,
                    // a pre-block can only be picked with Ctrl and the right button. Either way
                    // _bCtrlBooking is set.
                    if (((Control.ModifierKeys == Keys.Control) && !(mouseOverTimeSlot is PreBlock)) || 
                        ((Control.ModifierKeys != Keys.Control) && (mouseOverTimeSlot is PreBlock)))
                    {
                        mouseOverTimeSlot = null;
                        _bCtrlBooking = true;
                    }

                    if (mouseOverTimeSlot is PreBlock && e.Button != MouseButtons.Right)
                        mouseOverTimeSlot = null;

                    if (mouseOverTimeSlot != null)
                    {
                        SelectTimeSlot(mouseOverTimeSlot, e.Button, Control.ModifierKeys);

                        if (mouseOverTimeSlot is Booking)
                        {
                            // For a virtual booking with an original, the event reports the
                            // original.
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

                        if (_allowDrag)
                        {
                            // Selection is already reported above, so a user without update
                            // permission can still select but not drag.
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

                            if (this._dragType == DragType.dtOutsideBooking)
                            {
                                // A drag from outside completes on this mouse down, on the cell
                                // under the pointer.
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
                                    // No booking moves here; only the drag type, source slot and
                                    // box are stored.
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
                        UnSelectBooking();

                        // An empty spot starts a new one-cell selection unless the right-click
                        // fell inside the existing one.
                        if (_mouseDownInSelectedArea == false)
                        {
                            if (e.Button == MouseButtons.Left || (e.Button == MouseButtons.Right && mouseOverTimeSlot == null))
                            {
                                Cell _cell = GetCellFromCordinats(e.X, e.Y, true);
                                // The previous selection is kept before it is overwritten.
                                this._prevSelEndCell = SelEndCell;
                                this._prevSelStartCell = SelStartCell;

                                SelStartCell = SelEndCell = _cell;
                                this.ActiveCell = _cell;
                                System.Drawing.Graphics grfx = this.CreateGraphics();
                                // Blocking is only switched on when the cell resolved.
                                if (ActiveCell.Initialized)
                                    this._bBlocking = true;
                                MarkSelection(grfx);
                                grfx.Dispose();
                            }
                        }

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

                    // Reached only with a slot under the pointer and no earlier return. Here only
                    // the left button moves the cell selection, so a right-click on a slot leaves
                    // it.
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
                    // Checked even after column-area handling, since that path may fall through.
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

        protected override void OnMouseDoubleClick(MouseEventArgs e)
        {
            base.OnMouseDoubleClick(e);

            TimeSlot TS = GetTimeSlotFromXY(e.X, e.Y, false, false);

            if (TS != null)
            {
                if (e.Button == MouseButtons.Left)
                {
                    // Editing only starts on a slot that is already selected, i.e. the first click
                    // selected it.
                    if (TS.Selected)
                    {
                        if (TS.GetType() == typeof(Booking))
                        {
                            if (!OpusGlobal.Instance().Permission.HasAccess(OPUS.Main.Entity.UserInterfaceScheduleBooking,
                                OPUS.Main.Permission.Update))
                            {
                                return;
                            }

                            bool canChangeBooking = false;
                            // Bookings whose category matches this fixed GUID are exempt from the
                            // past-date block below.
                            if (((Booking)TS).BookingCategoryGUID != null)
                            {
                                if (((Booking)TS).BookingCategoryGUID.ToString() == "4c0481ae-3e68-47b5-a079-27702e3f1148")
                                    canChangeBooking = true;
                            }

                            // Compares dates only, so bookings dated today can still be edited.
                            if (((Booking)TS).Date.Date < DateTime.Now.Date && canChangeBooking == false)
                            {
                                UserMessage.ShowInformation(OPUS.UI.Scheduler.Properties.Resources.OPUSApp_CannotChangeBookingText);
                                return;
                            }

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
                                        // The return keeps the grid-area double-click from firing.
                                        // If setting up the editor throws, the code falls through
                                        // to it instead.
                                        return;
                                    }
                                    catch (Exception)
                                    {
                                    }
                                }
                            }
                            else
                            {
                                // Virtual bookings are never edited inline, only reported through
                                // the event.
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

            if (_rectColumnArea.Contains(e.X, e.Y))
            {
                if (DoubleClickInGridArea != null)
                {
                    DoubleClickInGridArea(this, new OpusAppGridEventArgs(_selStartCell, _selEndCell));
                    return;
                }
            }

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


    }
}
