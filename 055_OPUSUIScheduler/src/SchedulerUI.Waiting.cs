// Left out: members that wait for what stands nowhere in the build; the project file names the reason.
// Moved unchanged from SchedulerUI.cs; each member with its first error:
//   private void standardMI_Click(object sender, EventArgs e)  --  CS1061: 'UIScheduler' does not contain a definition for 'AddressProtectionLogin' and no accessible extension method 'AddressProtectionLogin' accepting a first argument of type 'UIScheduler' could be found
//   private OpusContextMenu GetPopupBookingMenu(Booking booking)  --  CS0103: The name 'standardMI_Click' does not exist in the current context
//   private void PopupTimeSlotMenu(object sender, OpusAppMouseEventArgs e)  --  CS0103: The name 'GetPopupWorkPeriodMenu' does not exist in the current context
using System;
using System.Windows.Forms;
using OPUS.Global;
using OPUS.Data.Main;
using OPUS.Main;
using OPUS.Data.Scheduler;
// stands nowhere: using OPUS.HelpClasses;
using OPUS.BusinessLogic;
using OPUS.UI.General;
// stands nowhere: using OPUS.UI.General.DataSources;
using Infragistics.Win.UltraWinGrid;
using Infragistics.Win;
using Infragistics.Win.UltraWinToolbars;
using System.Drawing;
using System.Data;
using System.Collections.Generic;
using OPUS.Data;
using OPUS.UI.Main.Communication;
// stands nowhere: using OPUS.Data.Reporting;
// stands nowhere: using OPUS.Reporting;
using OPUS.UI.Main;
using OPUS.UI.Main.Properties;
// stands nowhere: using OPUS.ExtensionMethods;

namespace OPUS.UI.Scheduler
{
    public partial class SchedulerUI
    {
        private void standardMI_Click(object sender, EventArgs e)
        {
            // _selectedTimeSlot is cast to Booking without a check. This menu is only built for
            // bookings with a patient.
            Booking booking = (Booking)_selectedTimeSlot;

            // When AddressProtectionLogin returns false, nothing is opened.
            if (!_objUI.AddressProtectionLogin(booking.Patient.AddressProtection, booking.Patient.ActorID, AuditTable.Customer, AuditType.Update, AuditEvent.PrintJournal, string.Format("PatientID {0} communication template print with code 6/7", booking.Patient.ActorID)))
                return;

            // The template gets a single-row Patient table holding only the patient's ActorID.
            DataSet ds = new DataSet();
            int actorID = booking.Patient.ActorID;
            ds.Tables.Add("Patient");
            ds.Tables[("Patient")].Columns.Add("ActorID", actorID.GetType());
            ds.Tables["Patient"].Rows.Add(actorID);


            // The menu item's Tag must hold a Guid string, or the Guid constructor throws.
            OPUS.UI.Main.Communication.frmCommunicationItem frm = new OPUS.UI.Main.Communication.frmCommunicationItem(new Guid(((MenuItem)sender).Tag.ToString()), ds, true);
            frm.ShowDialog();
        }

        /// <summary>
        /// These menu items live on the form and are reused for every booking. Every flag this
        /// method touches must therefore be set again on each call, or state from the previously
        /// clicked booking stays behind.
        /// </summary>
        private OpusContextMenu GetPopupBookingMenu(Booking booking)
        {
            var _booking = booking;

            if (_booking.Patient != null && _booking.Patient.HasDeceased)
            {
                SetEnabledControlsHasDeceased(false);
            }
            else
            {
                SetEnabledControlsHasDeceased(true);
            }

            if (booking.Patient == null || booking.Patient.ActorID == 0)
            {
                frmScheduler.mnuSMSDirect.Visible = false;
                frmScheduler.mnuSMSReminder.Visible = false;
                frmScheduler.mnuEmailReminder.Visible = false;
                frmScheduler.mnuRepeatBooking.Visible = true;
            }
            else
            {
                frmScheduler.mnuSMSDirect.Visible = true;
                frmScheduler.mnuSMSReminder.Visible = true;
                frmScheduler.mnuEmailReminder.Visible = true;
                frmScheduler.mnuRepeatBooking.Visible = false;
            }
            frmScheduler.mnuShowText.Visible = true;
            frmScheduler.mnuDelete.Visible = true;
            frmScheduler.mnuPrintAbsentee.Visible = false;


            if (booking.Patient == null || booking.Patient.ActorID == 0)
            {
                frmScheduler.mnuActivatePatient.Visible = false;
            }
            else
            {
                frmScheduler.mnuActivatePatient.Visible = true;
                // In Denmark, activating a patient is disabled for users with an anonymized
                // timebook. Elsewhere, Enabled keeps whatever value it had before.
                if (OpusGlobal.Instance().App.Country == OpusCountry.Denmark)
                {
                    frmScheduler.mnuActivatePatient.Enabled = !OpusGlobal.Instance().ActiveUser.AnonymizedTimebook;
                }
            }
            frmScheduler.mnuPatientArrived.Checked = booking.PatientHasArrived != DateTime.MinValue;
            frmScheduler.mnuPatientReadyThankYouForVisiting.Checked = booking.ThankYouForVisitingSms;
            // Absent is enabled only when the patient has a non-zero customer number.
            if (((Booking)_selectedTimeSlot).Patient != null && ((Booking)_selectedTimeSlot).Patient.CustomerNumber != 0)
            {
                frmScheduler.mnuAbsent.Enabled = true;
            }
            else
            {
                frmScheduler.mnuAbsent.Enabled = false;
            }
            if (booking.Status != eBookingStatus.Confirmed)
            {
                frmScheduler.mnuOpenBooking.Visible = false;
                frmScheduler.mnuSeparator5.Visible = false;
                frmScheduler.mnuMoveClinic.Visible = false;
                frmScheduler.mnuMoveAllPatient.Visible = false;
                frmScheduler.mnuMoveAllClinic.Visible = false;
                frmScheduler.mnuMoveDay.Visible = false;
                frmScheduler.mnuMoveIncorrect.Visible = false;
                frmScheduler.mnuMovePatient.Visible = false;
                frmScheduler.mnuPrint.Visible = false;
                // Among non-confirmed bookings, only deleted ones show Absent.
                if (booking.Status == eBookingStatus.Deleted)
                {
                    frmScheduler.mnuAbsent.Visible = true;
                }
                else
                {
                    frmScheduler.mnuAbsent.Visible = false;
                }
            }
            else
            {
                // A booking on a virtual resource, or one without a positive BookingID, gets no
                // arrival, absence, move or print actions.
                if (booking.Resource.Virtual || booking.BookingID <= 0)
                {
                    // This and the later Enabled assignments on mnuPatientArrived run after
                    // SetEnabledControlsHasDeceased, so they override its value.
                    frmScheduler.mnuPatientArrived.Enabled = false;
                    frmScheduler.mnuAbsent.Visible = false;
                    frmScheduler.mnuSeparator5.Visible = false;
                    frmScheduler.mnuPatientArrived.Visible = false;
                    frmScheduler.mnuMoveDay.Visible = false;
                    frmScheduler.mnuMoveClinic.Visible = false;
                    frmScheduler.mnuMovePatient.Visible = false;
                    frmScheduler.mnuMoveAllPatient.Visible = false;
                    frmScheduler.mnuMoveAllClinic.Visible = false;
                    frmScheduler.mnuPrint.Visible = false;
                    // A booking without a positive ID also loses show text, move incorrect, delete
                    // and open.
                    if (booking.BookingID <= 0)
                    {
                        frmScheduler.mnuShowText.Visible = false;
                        frmScheduler.mnuMoveIncorrect.Visible = false;
                        frmScheduler.mnuDelete.Visible = false;
                        frmScheduler.mnuOpenBooking.Visible = false;
                    }
                }
                else
                {
                    // Moving is offered only for bookings dated today or later.
                    if (DateTime.Compare(booking.Date.Date, DateTime.Today.Date) >= 0)
                    {
                        frmScheduler.mnuMoveDay.Visible = true;
                        frmScheduler.mnuMoveClinic.Visible = true;
                        frmScheduler.mnuMovePatient.Visible = true;
                    }
                    else
                    {
                        frmScheduler.mnuMoveDay.Visible = false;
                        frmScheduler.mnuMoveClinic.Visible = false;
                        frmScheduler.mnuMovePatient.Visible = false;
                    }
                    if (booking.Patient == null || booking.Patient.ActorID == 0)
                    {
                        frmScheduler.mnuPatientArrived.Visible = false;
                        frmScheduler.mnuAbsent.Visible = false;
                        frmScheduler.mnuSeparator5.Visible = false;
                        frmScheduler.mnuPrint.Visible = false;
                        frmScheduler.mnuMoveClinic.Visible = false;
                        frmScheduler.mnuMovePatient.Visible = false;
                    }
                    else
                    {
                        frmScheduler.mnuPatientArrived.Visible = true;
                        frmScheduler.mnuSeparator5.Visible = true;
                        frmScheduler.mnuPrint.Visible = true;
                        // Arrival and absence apply only on the booking's own day.
                        if (DateTime.Compare(booking.Date.Date, DateTime.Today.Date) == 0)
                        {
                            frmScheduler.mnuPatientArrived.Enabled = true;
                            frmScheduler.mnuAbsent.Visible = true;
                        }
                        else
                        {
                            frmScheduler.mnuPatientArrived.Enabled = false;
                            frmScheduler.mnuAbsent.Visible = false;
                        }
                    }
                }
                // This runs after the hiding above, so a virtual-resource booking gets Open back
                // even when its ID is not positive.
                if (booking.BookingID > 0 || booking.Resource.Virtual)
                {
                    frmScheduler.mnuOpenBooking.Visible = true;
                    if (DateTime.Compare(booking.Date.Date, DateTime.Today.Date) >= 0)
                    {
                        frmScheduler.mnuMoveIncorrect.Visible = true;
                    }
                    else
                    {
                        frmScheduler.mnuMoveIncorrect.Visible = false;
                    }
                }
                // For confirmed bookings the move-all items are always hidden, just as they are
                // for every other status.
                bool visible = false;
                frmScheduler.mnuMoveAllPatient.Visible = visible;
                frmScheduler.mnuMoveAllClinic.Visible = visible;
            }

            if (booking.Patient != null && booking.Patient.ActorID != 0)
            {
                frmScheduler.mnuCommunicationTemplates.Visible = true;
                // The item list is cleared first so that templates from earlier openings do not
                // pile up.
                frmScheduler.mnuCommunicationTemplates.MenuItems.Clear();
                if (_communicationTemplateManager != null)
                {
                    // The template manager is rebuilt only when the active employee or business
                    // has changed. Otherwise it is reused.
                    if (_communicationTemplateManager.EmployeeID != OpusGlobal.Instance().ActiveEmployee.ActorID ||
                        _communicationTemplateManager.BusinessID != OpusGlobal.Instance().ActiveBusiness.ActorID)
                    {
                        _communicationTemplateManager = new OPUS.UI.Main.Communication.ComTemplateMgr(OpusGlobal.Instance().ActiveBusiness.ActorID, OpusGlobal.Instance().ActiveEmployee.ActorID);
                    }
                }
                else
                {
                    _communicationTemplateManager = new OPUS.UI.Main.Communication.ComTemplateMgr(OpusGlobal.Instance().ActiveBusiness.ActorID, OpusGlobal.Instance().ActiveEmployee.ActorID);
                }
                
                // Menu item(s) for Standard
                MenuItem[] menu = _communicationTemplateManager.GetMenu(CommunicationTemplateType.Standard);
                foreach (MenuItem item in menu)
                {
                    item.Click += new EventHandler(standardMI_Click);
                }
                frmScheduler.mnuCommunicationTemplates.MenuItems.Add(OPUS.UI.General.Properties.Resources.ResLblCommunication_TmplTypeStd, menu);

                // Menu item(s) for Booking
                menu = _communicationTemplateManager.GetMenu(CommunicationTemplateType.Booking);
                foreach (MenuItem item in menu)
                {
                    item.Click += new EventHandler(bookingMI_Click);
                }
                frmScheduler.mnuCommunicationTemplates.MenuItems.Add(OPUS.UI.General.Properties.Resources.ResLblCommunication_TmplTypeBook, menu);
            }
            else
            {
                frmScheduler.mnuCommunicationTemplates.Visible = false;
            }

            return frmScheduler.cmnuBooking;

        }

        private void PopupTimeSlotMenu(object sender, OpusAppMouseEventArgs e)
        {
            // The slot is stored on every mouse button, not only the right one. Template handlers
            // read it later.
            _selectedTimeSlot = e.TimeSlot;
            if (e.Button == System.Windows.Forms.MouseButtons.Right)
            {
                OpusContextMenu popupMnu = null;
                if (e.TimeSlot is Booking)
                {
                    _selectedTimeSlot = e.TimeSlot;
                    popupMnu = GetPopupBookingMenu((Booking)e.TimeSlot);
                }
                else if (e.TimeSlot is WorkingHour)
                {
                    _selectedTimeSlot = e.TimeSlot;
                    popupMnu = GetPopupWorkPeriodMenu((WorkingHour)e.TimeSlot);
                }
                else if (e.TimeSlot is PreBlock)
                {
                    _selectedTimeSlot = e.TimeSlot;
                    popupMnu = GetPopupPreBlockMenu((PreBlock)e.TimeSlot);
                }
                if (popupMnu != null)
                {
                    popupMnu.Show((Control)sender, new Point(e.X + _appGrid.Left, e.Y + _appGrid.Top));
                }
            }
        }
    }
}
