/*
 * Supports moving bookings in the scheduler grid. It carries waiting-list ghost booking links,
 * call flags and SMS and e-mail state over from an original booking to the booking that replaces
 * it. It also checks whether a drop lands on another business's working hours and asks the user to
 * confirm, and it queues a sales-offer SMS for the selected booking. Two nested types back a
 * move-all drag: a message filter that forwards mouse moves and forces a no-drop cursor, and a
 * click-through red overlay that marks invalid targets. The ghost booking methods all work on the
 * shared _dsWaitingList and do nothing while it is null.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Drawing;
using System.Data;
using Opus = OPUS.Global;
using OPUS.BusinessLogic;
using OPUS.Global;
using System.Collections;
using System.Windows.Forms;

namespace OPUS.UI.Scheduler
{
    using Infragistics.Win.UltraWinGrid;
    using OPUS.DataAccess.Main;
    using OPUS.Main; // 022's SMS_State/SMS_Type/SMS_Status, which SalesOfferSms names
    using OPUS.UI.General;
    using OPUS.UI.Main;
    using BookingDataSelection = OPUS.Data.Scheduler.BookingDataSelection;
    using IntPtr = System.IntPtr;
    using OpusBusiness = OPUS.Data.Main.Business;
    using Infragistics.Win;
    using Infragistics.Win.UltraWinEditors;
    using Color = System.Drawing.Color;
    using Cursors = System.Windows.Forms.Cursors;

    public partial class SchedulerUI : BaseUI
    {




        /// <summary>
        /// Uppdatera täcktidsobjektet med den nya tidens bokningnummer, eftersom den ursprungliga tiden som varit hotande är borttagen och
        /// all sin historik tas över av den nya tiden.
        /// </summary>
        /// <param name="originalBookingId">Ursprungliga tidens bokningnummer.</param>
        /// <param name="newBookingID">Nuvarande tidens bokningnummer.</param>
        private void UpdateGhostBookingWithNewOriginalBookingId(long originalBookingId, long newBookingID)
        {
            // If the waiting list has not been loaded there is no ghost booking to update, so the
            // method returns without saving anything.
            if (_dsWaitingList == null)
            {
                return;
            }

            DataRow[] rows = _dsWaitingList.Tables["GhostBooking"].Select("OriginalBooking_ID = " + originalBookingId);
            // Only an exact single match is changed; with zero or several matching rows nothing is
            // written or saved.
            if (rows.Length == 1)
            {
                rows[0]["OriginalBooking_ID"] = newBookingID;
                // The whole waiting list data set is sent to the service and the returned data set
                // replaces the cached one, so later lookups in this class see the saved state.
                _dsWaitingList = OpusGlobal.Instance().SchedulerWebService.SaveWaitingListDynamic(_dsWaitingList);
            }
        }

        /// <summary>
        ///  Uppdatera egenskaperna (vad pacienten blivit kontaktad) för den nuvarande täcktiden när tid flyttas ( historik med vad
        /// som hänt med den ursprungliga tiden tas bort eftersom den innehåller egenskaperna som denna metod sätter.)
        /// </summary>
        /// <param name="ghostBookingId">Id för täcktiden som innhåller hisorik om tiden.</param>
        private void UpdateQuickCallSystemBookingSMS(int ghostBookingId)
        {
            if (_dsWaitingList == null)
            {
                return;
            }

            DataRow[] rows = _dsWaitingList.Tables["GhostBooking"].Select("GhostBookingID = " + ghostBookingId);
            // Nothing happens unless exactly one ghost booking matches and it still points at an
            // original booking.
            if (rows.Length == 1 && rows[0]["OriginalBooking_ID"] != DBNull.Value)
            {
                var ghostBookingId2 = (int)rows[0]["OriginalBooking_ID"];
                // The original booking id, not the ghost booking id, is what the SMS and e-mail
                // updates receive, both with the same pair of flags.
                OpusGlobal.Instance().MainWebService.UpdateSMSAfterDeleteOfBooking(ghostBookingId2, false, true);
                new EmailModifier().UpdateEmailAfterDeleteOfBooking(ghostBookingId2, false, true);
            }
        }
        /// <summary>
        /// Returns true only when the drop column is a non-virtual resource whose working hour on
        /// that date belongs to a business other than originalBusinessID. The out value is the
        /// business found, or -1 when no working hour matched. Example: original 3 and a working
        /// hour for business 5 give true with droppedBusinessID 5; a working hour for business 0
        /// gives false with 0.
        /// </summary>
        private bool IsBookedForAnotherBusiness(
            int originalBusinessID,
            Cell droppedOnCell,
            out int droppedBusinessID)
        {
            droppedBusinessID = -1;

            if (!_appGrid.Columns[droppedOnCell.Col].Resource.Virtual)
            {
                Cell cell = _appGrid.GetCell(droppedOnCell.Col, droppedOnCell.Row);
                Column column = _appGrid.Columns[cell.Col];

                // The first matching working hour decides the result and later ones are not looked
                // at. Matching uses the date part and the resource name, and a column whose
                // resource ID is 0 never matches.
                foreach (WorkingHour workingHour in _appGrid.WorkingHours)
                {
                    if (workingHour.Date.Date == column.Date.Date
                        && workingHour.Resource.Name == column.Resource.Name
                        && column.Resource.ID != 0)
                    {
                        droppedBusinessID = workingHour.BusinessID;
                        // Business ID 0 counts as no business, so such a drop is not treated as a
                        // change of business.
                        if (droppedBusinessID == 0)
                        {
                            return false;
                        }
                        else
                        {
                            return originalBusinessID != droppedBusinessID;
                        }
                    }
                }
            }

            return false;
        }

        /// <summary>
        /// Looks up the business only to show its displayed name in a yes/no question, and returns
        /// true only on Yes. The first row of the Business table is read directly, so the lookup
        /// must return at least one row.
        /// </summary>
        private bool ContinueWithBookingForAnotherBusiness(int droppedBusinessID)
        {
            DataSet ds = OpusGlobal.Instance().MainWebService.GetBusinessByID(droppedBusinessID);

            return UserMessage.ShowQuestion(
                String.Format(Properties.Resources.SchedulerUI_CanChangeBusiness,
                    ds.Tables["Business"].Rows[0]["DisplayedName"].ToString())) == DialogResult.Yes;
        }

        /// <summary>
        /// Message filter registered for the lifetime of a MOVE ALL drag. Holds the mouse-move
        /// forward (primary can re-target a column mid-drag) and suppresses the
        /// IDropTarget WM_SETCURSOR once a column has rejected the drop.
        /// </summary>
        private sealed class MoveAllMouseFilter : IMessageFilter
        {
            private const int WM_MOUSEMOVE = 0x0200;
            private const int WM_SETCURSOR = 0x0020;

            /// <summary>
            /// Called with the screen position of the mouse on every mouse move while the filter is
            /// registered.
            /// </summary>
            private readonly Action<Point> _onMove;

            /// <summary>
            /// Set from outside when the column under the cursor rejects the drop; while true,
            /// every WM_SETCURSOR is answered with the No cursor.
            /// </summary>
            internal bool InvalidDrop { get; set; }

            internal MoveAllMouseFilter(Action<Point> onMove)
            {
                _onMove = onMove;
            }

            public bool PreFilterMessage(ref Message m)
            {
                if (m.Msg == WM_MOUSEMOVE)
                {
                    // Forward only; never consume - base DoDragDrop still needs the move.
                    _onMove(Control.MousePosition);
                }

                // Returning true consumes the message, so the default cursor handling cannot
                // replace the No cursor that was just set.
                if (m.Msg == WM_SETCURSOR && InvalidDrop)
                {
                    // WM_SETCURSOR arrives as MOUSEMOVE fires; intercepting it here is the
                    // only way to override the cursor once DoDragDrop has taken over.
                    Cursor.Current = Cursors.No;
                    return true;
                }

                // All other messages, and WM_SETCURSOR while the drop is valid, go on to their
                // normal handling.
                return false;
            }
        }

        /// <summary>
        /// Pure overlay surface marking a dragged source's original spots as an invalid
        /// drop target. Never activatable (WS_EX_NOACTIVATE) and click/hit-transparent so
        /// DoDragDrop keeps the grid mouse capture through the modal message loop.
        /// </summary>
        private sealed class DropBlockOverlay : Form
        {
            /// <summary>
            /// A borderless, topmost, semi-transparent red window that is kept off the taskbar.
            /// </summary>
            internal DropBlockOverlay()
            {
                FormBorderStyle = FormBorderStyle.None;
                TopMost = true;
                ShowInTaskbar = false;
                BackColor = Color.Red;
                Opacity = 0.35;
            }

            protected override CreateParams CreateParams
            {
                get
                {
                    var cp = base.CreateParams;
                    // WS_EX_NOACTIVATE | WS_EX_LAYERED | WS_EX_TRANSPARENT
                    cp.ExStyle |= 0x08000000 | 0x80000 | 0x20;
                    return cp;
                }
            }

            protected override bool ShowWithoutActivation => true;

            protected override void WndProc(ref Message m)
            {
                const int WM_NCHITTEST = 0x84;
                if (m.Msg == WM_NCHITTEST)
                {
                    m.Result = new IntPtr(-1); // HTTRANSPARENT: let the mouse pass through to the window below
                    return;
                }
                base.WndProc(ref m);
            }

            /// <summary>
            /// The bounds are in screen coordinates. Every call moves the overlay, but it is only
            /// shown when hidden, so repeated calls during a drag just reposition it.
            /// </summary>
            internal void Show(int screenX, int screenY, int width, int height)
            {
                Bounds = new Rectangle(screenX, screenY, width, height);
                if (!Visible)
                {
                    Show();
                }
            }

            /// <summary>
            /// Only a visible overlay is hidden, so calling this repeatedly is harmless.
            /// </summary>
            internal void Hide()
            {
                if (Visible)
                {
                    base.Hide();
                }
            }
        }

        /// <summary>
        /// När tid som ej var besökt flyttas till ny tid i schemat, skall infomationen om att kallelse
        /// skall skickas med.
        /// </summary>
        /// <param name="originalBookingId"></param>
        /// <param name="newBookingId"></param>
        private void DeliverCallingCard(long originalBookingId, long newBookingId)
        {
            // Reads the recall card notification links of the original booking. If any exist, the
            // highest AppointmentNotificationBatch_ID is passed with both booking ids to
            // frmPrintRecallCard; for example, batches 4 and 7 give 7. With no rows nothing is
            // printed.
            DataSet dataSet = OpusGlobal.Instance().SchedulerWebService.GetLnkBookingNotificationRecallCard(originalBookingId);
            DataTable table = dataSet.Tables["lnkBookingNotification"];
            int newBookingNotificationBatchId;
            if (table.Rows.Count > 0)
            {
                newBookingNotificationBatchId = Convert.ToInt32(table.Compute("Max([AppointmentNotificationBatch_ID])", string.Empty));
                new frmPrintRecallCard(newBookingId, originalBookingId, newBookingNotificationBatchId);
            }
        }

        /// <summary>
        /// Click handler that checks the SMS service, builds a sales-offer SMS for the booking in
        /// _selectedTimeSlot, saves it as Waiting and linked to that booking, and then flags the
        /// booking.
        /// </summary>
        private void SalesOfferSms(object sender, EventArgs e)
        {
            SMS sms = new SMS();
            // An SMS test error, or a service state that is not OK for the active business, shows
            // an error and stops before anything is built.
            if (sms.TestSMS() == SMS_State.Error || !sms.IsServiceStateOK(OpusGlobal.Instance().ActiveBusiness.ActorID, true))
            {
                UserMessage.ShowError(frmScheduler, Properties.Resources.frmScheduler_msgSmsServiceNotDefinedOrErrorState);
                return;
            }

            // The data set fetched for booking id -1 is the one later passed to UpdateSMS together
            // with the new SMS.
            DataSet dataSet = sms.GetSMSByBookingID(-1);
            Booking booking = (Booking)_selectedTimeSlot;
            DateTime startTime = DateTime.Now;
            DateTime endTime;
            decimal referenceAmount;
            // A booking that has already ended uses now as both start and end, with a reference
            // amount of 0.01; otherwise the booking's own start and end are used with 0. Example:
            // a booking ending at 10:00 and a click at 11:00 gives 11:00 to 11:00.
            if (startTime > booking.EndDate)
            {
                endTime = startTime;
                referenceAmount = 0.01M;
            }
            else
            {
                startTime = booking.Date;
                endTime = booking.EndDate;
                referenceAmount = 0;
            }

            var dataSMS = sms.SetupSMS(SMS_Type.SalesOffer, booking.Patient.ActorID, booking.RespEmployeeID,
                booking.BusinessID, startTime, endTime, referenceAmount, 0);

            // No SMS or an empty text means no usable template, so an error is shown and the
            // booking is neither saved nor flagged.
            if (dataSMS == null || string.IsNullOrWhiteSpace(dataSMS.SMSText))
            {
                UserMessage.ShowError(OPUS.UI.Main.Properties.Resources.ResText_NoSMSTexts);
                return;
            }

            dataSMS.SMSDirty = false;
            dataSMS.SMSBookingID = booking.BookingID;
            dataSMS.SMSStatus = SMS_Status.Waiting;
            sms.UpdateSMS(dataSet, dataSMS);

            // The booking is flagged only after UpdateSMS has returned.
            booking.HasSalesOfferSms = true;
        }

        /// <summary>
        /// Maps the flags to at most three resource texts, in the order calling card or print,
        /// e-mail, then SMS, joined by " och ". Example: Email with SMS_Complete gives the e-mail
        /// text, " och ", then the SMS text. No matching flag gives an empty string.
        /// </summary>
        private string GetDeliveryTypeDescription(DeliveryMessageType deliveryMessageType)
        {
            var res = new List<string>();
            if (deliveryMessageType.HasFlag(DeliveryMessageType.CallingCard) ||
                deliveryMessageType.HasFlag(DeliveryMessageType.PrintInProcess) ||
                deliveryMessageType.HasFlag(DeliveryMessageType.PrintComplete) ||
                deliveryMessageType.HasFlag(DeliveryMessageType.PrintVerfied))
            {
                res.Add(Properties.Resources.frmGetBatchBookings_dgvBatchObjects_CallingCardError_Text);
            }
            if (deliveryMessageType.HasFlag(DeliveryMessageType.Email) ||
                deliveryMessageType.HasFlag(DeliveryMessageType.Email_In_Process) ||
                deliveryMessageType.HasFlag(DeliveryMessageType.Email_Complete))
            {
                res.Add(Properties.Resources.frmGetBatchBookings_dgvBatchObjects_EmailError_Text);
            }
            if (deliveryMessageType.HasFlag(DeliveryMessageType.SMS) ||
                deliveryMessageType.HasFlag(DeliveryMessageType.SMS_In_Process) ||
                deliveryMessageType.HasFlag(DeliveryMessageType.SMS_Complete))
            {
                res.Add(Properties.Resources.frmGetBatchBookings_dgvBatchObjects_SMSError_Text);
            }
            return string.Join(" och ", res);
        }

        /// <summary>
        /// Deletes the booking's patient reminder, care contact, rebooking reminder and care
        /// contact reminder SMS, but only those still in Waiting status; any other status is kept.
        /// </summary>
        private void DeleteSMSPatientWithoutCustomerNo(Booking booking)
        {
            SMS sms = new SMS();
            DataSet dsSMS = sms.GetSMSByBookingID(booking.BookingID);

            List<SMS_Type> SearchSMSTypeList = new List<SMS_Type>
                                                   {
                                                       SMS_Type.PatientReminder,
                                                       SMS_Type.CareContact,
                                                       SMS_Type.RebookingReminder,
                                                       SMS_Type.CareContactReminder
                                                   };

            ArrayList arrSMS = sms.ConvertSMSDataSetToArrayList(
                dsSMS, booking.BookingID, SearchSMSTypeList);
            if (arrSMS.Count > 0)
            {
                foreach (OPUS.Data.Main.DataSMS dataSMS in arrSMS)
                {
                    if (dataSMS.SMSStatus == SMS_Status.Waiting)
                    {
                        sms.DeleteSMS(dataSMS.SMSID, dataSMS.SMSCustomer_ID);
                    }
                }
            }
        }

        /// <summary>
        /// Uppdatera egenskaperna (vad pacienten blivit kontaktad, kallelse skall skrivas ut) på den nuvarande täcktiden när tid flyttas och ny
        /// historik skapas.
        /// </summary>
        /// <param name="ghostBookingId">Id för täcktiden som innhåller hisorik om tiden.</param>
        /// <param name="newBookingID"></param>
        private void UpdateQuickCallSystemBooking(int ghostBookingId, long newBookingID)
        {
            // Without a loaded waiting list there is no ghost booking to read, so nothing is
            // copied.
            if (_dsWaitingList == null)
            {
                return;
            }

            DataRow[] rows = _dsWaitingList.Tables["GhostBooking"].Select("GhostBookingID = " + ghostBookingId);
            if (rows.Length == 1 && rows[0]["OriginalBooking_ID"] != DBNull.Value)
            {
                // Copies SetToBeCalled, Called and DeliveryMessageType from the original booking
                // onto the new booking and saves only the new booking.
                var originalBookingID = (int)rows[0]["OriginalBooking_ID"];
                DataSet oldBookingData =
                    OpusGlobal.Instance().SchedulerWebService.GetBookingDynamicById(BookingDataSelection.SchedulerBooking,
                        originalBookingID);
                DataSet newBookingData =
                    OpusGlobal.Instance().SchedulerWebService.GetBookingDynamicById(BookingDataSelection.SchedulerBooking, newBookingID);

                // Both lookups must return exactly one row; otherwise nothing is copied or saved.
                if (oldBookingData.Tables[0].Rows.Count == 1 && newBookingData.Tables[0].Rows.Count == 1)
                {
                    DataRow originalBookingRow = oldBookingData.Tables[0].Rows[0];
                    DataRow newBookingRow = newBookingData.Tables[0].Rows[0];
                    newBookingRow["SetToBeCalled"] = originalBookingRow["SetToBeCalled"];
                    newBookingRow["Called"] = originalBookingRow["Called"];
                    newBookingRow["DeliveryMessageType"] = originalBookingRow["DeliveryMessageType"];
                    OpusGlobal.Instance().SchedulerWebService.SaveBookingDynamic(newBookingData);
                }
            }
        }
    }
}
