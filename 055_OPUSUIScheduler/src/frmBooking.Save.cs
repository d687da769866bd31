// Save, which the OK button (cmdOK_Click) calls. It checks the
// form's fields, trims the periods to the booking (RecalculatePeriods), saves the bookings through
// UIScheduler.SaveBooking (which validates them: ValidateBookings), then handles what the form holds beside the
// booking as the silent constructors and OpenNewBooking do: the quick-call entry and reminders (CreateSMS), the
// next recall, the patient's removal from the list the booking was made from, and the printout.
// Left out while CreateSMS and printBooking wait (see the project file).
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using OPUS.Global;

namespace OPUS.UI.Scheduler
{
    internal partial class frmBooking
    {
        /// <summary>Saves the booking; false when the fields or the bookings are not valid, or the save fails.</summary>
        private bool Save()
        {
            try
            {
                Validate();
                if (!ErrorProvider.Validate())
                    return false;

                RecalculatePeriods();
                _booking.Description = txtBooking.Text;
                _booking.MoveNextRecall = chkMoveNextRecall.Checked;
                if (_booking.MoveNextRecall)
                {
                    // An empty string means no new recall was made, and the booking keeps its Recall_GUID.
                    string newRecallGuid = OpusGlobal.Instance().UpdateNextRecall(_booking.Patient.ActorID, _booking.RespEmployeeID, _booking.Date);
                    if (newRecallGuid != "")
                        _booking.Recall_GUID = newRecallGuid;
                }

                // A booking made for a patient of a list carries the list entry's history.
                OpusGhostListItem item = (_list != null && _listPos >= 0 && _listPos < _list.Count) ? _list[_listPos] : null;
                ArrayList history = null;
                if (item != null && item.BookingHistory != null)
                {
                    item.BookingHistory.NewBooking_ID = _booking.BookingID;
                    history = new ArrayList();
                    history.Add(item.BookingHistory);
                }

                if (!objUI.SaveBooking(this, _bookings, history, true, true, true, _dsBooking, false, true, false))
                    return false;

                // A new booking's row holds the ID the server gave it, the highest of the Booking table (as
                // OpenNewBooking finds it).
                long bookingID = _booking.BookingID;
                if (bookingID <= 0)
                    bookingID = Convert.ToInt64(_dsBooking.Tables["Booking"].Compute("MAX(BookingID)", ""));
                _dsBooking.AcceptChanges();

                // The quick-call entry follows the saved booking: made again while the box stays ticked, made when
                // ticked now, deleted when unticked now.
                CreateSMS(bookingID, _booking.QuickCallSystem, _originalQuickCallSystem);

                if (item != null && chkRemoveFromList.Visible && chkRemoveFromList.Checked)
                    OpusGlobal.Instance().SchedulerWebService.DeleteFromWaitingList(item.GhostBookingID, false);

                if (chkPrint.Checked)
                    printBooking(new List<Int64> { bookingID });

                SetModified(false);
                return true;
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
                return false;
            }
        }
    }
}
