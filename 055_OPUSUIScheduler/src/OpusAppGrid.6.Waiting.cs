// Members moved unchanged out of OpusAppGrid.6.cs: each waits for what stands in no built piece (its first error is listed in the project file's reason).
// The grid's painting helpers they call (OpusPaintTimeArea, OpusPaintColBookings, OpusPaintToolTip ...) stand nowhere; others wait for SchedulerUI/frmScheduler or 022/032 members.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;
using log4net;
using OPUS.Global;
using OPUS.BusinessLogic;
using OPUS.UI.General;
using OPUS.UI.Scheduler.SchedulerControl;

namespace OPUS.UI.Scheduler
{
    public partial class OpusAppGrid : ctrlBase
    {
        private void OpusPaintColResourceHeader(Graphics grfx, Column column, Rectangle rect)
        {
            OpusPaintColResourceHeader(grfx, column, rect, false);
        }

        private void OpusPaintColResourceHeader(Graphics grfx, Column column)
        {
            Rectangle rect = new Rectangle(column.Rect.X, _rectColumnResourceHeaderArea.Y, column.Rect.Width, _rectColumnResourceHeaderArea.Height);

            OpusPaintColResourceHeader(grfx, column, rect, false);
        }

        /// <summary>
        /// Method called from base class when do drawing
        /// </summary>
        /// <param name="grfx"></param>
        /// <param name="clr"></param>
        /// <param name="cx"></param>
        /// <param name="cy"></param>
        protected void DoPage(Graphics grfx, System.Drawing.Color clr, int cx, int cy)
        {
            try
            {
                OpusPaintSelectedBookings(grfx);
                _prevSelEndCell.Invalidate();
                _prevSelStartCell.Invalidate();
                if (SelStartCell.Initialized)
                {
                    MarkSelection(grfx);
                }

                // Note that this uses the non-short-circuit | operator. Both comparisons always
                // run, which does no harm here.
                if (this._dragType == DragType.dtSizeN | this._dragType == DragType.dtSizeS)
                {
                    OpusPaintToolTip(grfx);
                }
                if ((this._dragType == DragType.dtBooking) && (this._dragTimeSlot != null))
                {
                    if (this._dragTimeSlot is Booking)
                    {
                        OpusPaintBooking(this.Columns[this._dragTimeSlot.Col].Rect, (Booking)this._dragTimeSlot, grfx, true);
                    }
                    else
                    {
                        OpusPaintTimeSlot(this.Columns[this._dragTimeSlot.Col].Rect, this._dragTimeSlot, grfx, true);
                    }

                    MarkTimeslotInTimeArea(grfx, this._dragTimeSlot);
                    OpusPaintToolTip(grfx);
                }

                if ((this._dragType == DragType.dtOutsideBooking) && (this._dragTimeSlot != null))
                {
                    if (this._dragTimeSlot is Booking)
                    {
                        OpusPaintBooking(this.Columns[this._dragTimeSlot.Col].Rect, (Booking)this._dragTimeSlot, grfx, true);
                    }
                    else
                    {
                        OpusPaintTimeSlot(this.Columns[this._dragTimeSlot.Col].Rect, this._dragTimeSlot, grfx, true);
                    }
                    MarkTimeslotInTimeArea(grfx, this._dragTimeSlot);
                    OpusPaintToolTip(grfx);
                }

                if (this._searchBooking != null)
                {
                    OpusPaintBooking(this.Columns[this._searchBooking.Col].Rect, (Booking)this._searchBooking, grfx, true);
                    OpusPaintSelectedBooking(grfx, this._searchBooking, new Pen(Color.Black, 4));
                    MarkTimeslotInTimeArea(grfx, (TimeSlot)this._searchBooking);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
    }
}
