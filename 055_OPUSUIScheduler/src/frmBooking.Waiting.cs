// Left out: members that wait for what stands nowhere in the build; the project file names the reason.
// Moved unchanged from the frmBooking pieces; each member with its first error:
//   public frmBooking(UIScheduler obj_UI, ArrayList arrBookings, int _newBookingID) (frmBooking.cs)  --  CS1061: UIScheduler does not contain a definition for SetToWaitingList (through CreateSMS; the silent SMS constructor)
//   public frmBooking(UIScheduler obj_UI, ArrayList arrBookings, long _newBookingID, TimeSlots (frmBooking.cs)  --  CS1061: UIScheduler does not contain a definition for SetToWaitingList (through CreateSMS; the silent SMS constructor)
//   private void cmdOK_Click(object sender, System.EventArgs e) (frmBooking.2.cs)  --  CS0103: The name Save does not exist in the current context (Save is written in frmBooking.Save.Written.cs, left out while CreateSMS and printBooking wait)
//   private void CreateSMS(long newBookingID, bool createQS, bool deleteQS) (frmBooking.2.cs)  --  CS1061: UIScheduler does not contain a definition for SetToWaitingList
//   private void cmdDelete_Click(object sender, System.EventArgs e) (frmBooking.2.cs)  --  CS0103: The name Delete does not exist in the current context (Delete waits)
//   private void Delete() (frmBooking.2.cs)  --  CS1061: UIScheduler does not contain a definition for DeleteBooking
//   private void cmdGetPatient_Click(object sender, System.EventArgs e) (frmBooking.2.cs)  --  CS0103: The name cmdWaitingListClick does not exist in the current context (the list buttons wait)
//   private void cmdWaitingListClick() (frmBooking.4.cs)  --  CS1061: UIScheduler does not contain a definition for OpenListWaitingList
//   private void cmdCancelledClick() (frmBooking.4.cs)  --  CS1061: UIScheduler does not contain a definition for OpenListWaitingList
//   private void cmdAbsenteeClick() (frmBooking.4.cs)  --  CS1061: UIScheduler does not contain a definition for OpenListWaitingList
//   private void cmdQuickCallClick() (frmBooking.4.cs)  --  CS1061: UIScheduler does not contain a definition for OpenListWaitingList
//   private void cmdPlannedTreatmentClick() (frmBooking.4.cs)  --  CS1061: UIScheduler does not contain a definition for OpenListWaitingList
//   private void cmdControlListClick() (frmBooking.4.cs)  --  CS1061: UIScheduler does not contain a definition for OpenListWaitingList
//   public void PreDefBookingText(object sender, EventArgs e) (frmBooking.5.cs)  --  CS0246: The type or namespace name frmPreDefBookingText could not be found
//   private void printBooking(List<Int64> bID) (frmBooking.6.cs)  --  CS0246: The type or namespace name rptMiniAppmtCard could not be found (the reports are out; PrintType.Print of another version)
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DataDynamics.ActiveReports;
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Controllers;
using OPUS.Data.Main;
using OPUS.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;
using OPUS.UI.Main;
using OPUS.UI.Scheduler.Properties;
using OPUS.UI.Scheduler.Reports;
using Label = System.Windows.Forms.Label;

namespace OPUS.UI.Scheduler
{
    internal partial class frmBooking
    {
        // moved from frmBooking.cs line 226
        /// <summary>
        /// Nytt från 24 Maj 2007. Skapa enbart ny SMS. Bokningen är redan sparad i databasen av någon
        /// annan form.
        /// </summary>
        public frmBooking(UIScheduler obj_UI, ArrayList arrBookings, int _newBookingID)
        {
            // Silent constructor: only the reminder is created for a booking another form has
            // already saved. The dialog is never shown and closes at once.
            this.Visible = false;
            _silentBooking = true;
            _objUI = obj_UI;
            _bookings = arrBookings;
            if (arrBookings.Count != 0)
                _booking = (Booking)arrBookings[0];
            else
                _booking = null;
            InitializeComponent();

            Initialize();
            CreateSMS(_newBookingID, false, false);
            this.Close();
        }

        // moved from frmBooking.cs line 249
        // Compatibilty version med ny version som tar admin och call center-inställningen i anropsklassens workinghours
        public frmBooking(UIScheduler obj_UI, ArrayList arrBookings, long _newBookingID, TimeSlots workinghours)
        {
            this.Visible = false;
            _silentBooking = true;
            _objUI = obj_UI;
            _bookings = arrBookings;
            _workinghours = workinghours;
            if (arrBookings.Count != 0)
                _booking = (Booking)arrBookings[0];
            else
                _booking = null;
            InitializeComponent();

            if (Initialize())
            {
                CreateSMS(_newBookingID, false, false);
            }
            this.Close();
        }

        // moved from frmBooking.2.cs line 297
        private void cmdOK_Click(object sender, System.EventArgs e)
        {
            if (Save())
            {
                // When a patient list still has entries, the dialog stays open and moves on to the
                // next free block for the next patient instead of closing.
                if (GetNextPatient() == false)
                {
                    DialogResult = DialogResult.OK;
                    Close();
                }
                else
                {
                    cmdNextFree_Click(sender, e);
                }
            }


        }

        // moved from frmBooking.2.cs line 317
        private void CreateSMS(long newBookingID, bool createQS, bool deleteQS)
        {
            // When both flags are set, the quick-call entry is deleted and then created again, so
            // the waiting list ends up with exactly one fresh entry.
            if (createQS && deleteQS)
            {
                OpusGlobal.Instance().SchedulerWebService.DeleteQuickCallSystemFromWaitingListByBookingID(newBookingID, false);
                objUI.SetToWaitingList(newBookingID, eWatchList.QuickCallSystem, false, "", _dsBooking);
            }
            else if (createQS)
            {
                objUI.SetToWaitingList(newBookingID, eWatchList.QuickCallSystem, false, "", _dsBooking);
            }
            else if (deleteQS)
            {
                OpusGlobal.Instance().SchedulerWebService.DeleteQuickCallSystemFromWaitingListByBookingID(newBookingID, false);
            }

            if (_objSMS.TestSMS() == SMS_State.Working
                && _validSMS && _smsArray.Count > 0)
            {
                bool changeSMS = false;
                foreach (DataSMS dataSms in _smsArray)
                {
                    if (dataSms.SMSDirty)
                        changeSMS = true;
                }

                // SMS are processed when the reminder box is unchecked, so that deletions are
                // carried through, or when something changed and the service state is OK. If the
                // service has failed, dirty messages are marked for deletion and processed
                // instead.
                if (!chkSMS.Checked || (changeSMS && _objSMS.IsServiceStateOK(_booking.BusinessID, true)))
                {
                    ProcessSMSInBooking(newBookingID);
                }
                else if (_objSMS.IsFailed == true)
                {
                    foreach (DataSMS sms in _smsArray)
                    {
                        if (sms.SMSDirty)
                            sms.Delete = true;
                    }

                    ProcessSMSInBooking(newBookingID);
                }
            }
        }

        // moved from frmBooking.2.cs line 438
        private void cmdDelete_Click(object sender, System.EventArgs e)
        {
            this.Delete();
        }

        // moved from frmBooking.2.cs line 443
        private void Delete()
        {
            try
            {
                if (objUI.DeleteBooking(this, _booking, _dsBooking, false))
                {
                    this.SetModified(false);
                    this.DialogResult = DialogResult.OK;
                    this.Close();
                }
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        // moved from frmBooking.2.cs line 823
        private void cmdGetPatient_Click(object sender, System.EventArgs e)
        {
            try
            {
                bool enableRemoval = false;
                // The list and its position are reset first; each button handler may fill _list,
                // and an empty or null list switches list mode off again.
                this._list = null;
                this._listPos = -1;

                Button button = (Button)sender;

                if (button == this.cmdNewPatient)
                {
                    this.cmdNewPatientClick();
                    // Only the waiting list allows the patient to be removed from the list
                    // afterwards.
                    this._patientListType = OpusPatientListType.None;
                }
                else if (button == this.cmdWaitinglist)
                {
                    this.cmdWaitingListClick();
                    enableRemoval = true;
                    this._patientListType = OpusPatientListType.WaitingList;
                    chkRemoveFromList.Text = Properties.Resources.frmBooking_RemoveWaiting;
                }
                else if (button == this.cmdCancelled)
                {
                    this.cmdCancelledClick();
                    this._patientListType = OpusPatientListType.Cancelled;
                    chkRemoveFromList.Text = Properties.Resources.frmBooking_RemoveCancelled;
                }
                else if (button == this.cmdAbsentee)
                {
                    this.cmdAbsenteeClick();
                    this._patientListType = OpusPatientListType.Absentee;
                    chkRemoveFromList.Text = Properties.Resources.frmBooking_RemoveAbsentee;
                }
                else if (button == this.cmdQuickCall)
                {
                    this.cmdQuickCallClick();
                    this._patientListType = OpusPatientListType.QuickCall;
                    // The quick-call, planned-treatment and control lists reuse the absentee
                    // removal text, although removal stays hidden for them.
                    chkRemoveFromList.Text = Properties.Resources.frmBooking_RemoveAbsentee;
                }
                else if (button == this.cmdPlannedTreatment)
                {
                    this.cmdPlannedTreatmentClick();
                    this._patientListType = OpusPatientListType.PlannedTreatment;
                    chkRemoveFromList.Text = Properties.Resources.frmBooking_RemoveAbsentee;
                }
                else if (button == this.cmdList)
                {
                    this.cmdControlListClick();
                    this._patientListType = OpusPatientListType.ControlList;
                    chkRemoveFromList.Text = Properties.Resources.frmBooking_RemoveAbsentee;
                }

                if (this._patientListType != OpusPatientListType.None)
                {
                    if (this._list != null)
                    {
                        if (this._list.Count == 0)
                        {
                            enableRemoval = false;
                            this._patientListType = OpusPatientListType.None;
                        }
                        else
                        {
                            this.GetNextPatient();
                        }
                    }
                    else
                    {
                        enableRemoval = false;
                        this._patientListType = OpusPatientListType.None;
                    }
                }

                chkRemoveFromList.Visible = enableRemoval;
                cmdUndo.Enabled = enableRemoval;
            }

            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        // moved from frmBooking.4.cs line 616
        /// <summary>
        /// The ghost list handler is attached only while the list dialog is open, so a selection
        /// made there sets the list this form works through.
        /// </summary>
        private void cmdWaitingListClick()
        {
            _objUI.GhostListSelected += GhostListSelected;
            _objUI.OpenListWaitingList(this.ParentForm, eWatchList.Waitinglist, eWaitingListMode.Booking);
            _objUI.GhostListSelected -= GhostListSelected;
            SetModified(true);
        }

        // moved from frmBooking.4.cs line 628
        private void cmdCancelledClick()
        {
            _objUI.GhostListSelected += GhostListSelected;
            _objUI.OpenListWaitingList(this.ParentForm, eWatchList.Cancelled, eWaitingListMode.Booking);
            _objUI.GhostListSelected -= GhostListSelected;
            SetModified(true);
        }

        // moved from frmBooking.4.cs line 636
        private void cmdAbsenteeClick()
        {
            _objUI.GhostListSelected += GhostListSelected;
            _objUI.OpenListWaitingList(this.ParentForm, eWatchList.NotArrivedPatient, eWaitingListMode.Booking);
            _objUI.GhostListSelected -= GhostListSelected;
            SetModified(true);
        }

        // moved from frmBooking.4.cs line 644
        private void cmdQuickCallClick()
        {
            _objUI.GhostListSelected += GhostListSelected;
            _objUI.OpenListWaitingList(this.ParentForm, eWatchList.QuickCall, eWaitingListMode.Booking);
            _objUI.GhostListSelected -= GhostListSelected;
            SetModified(true);
        }

        // moved from frmBooking.4.cs line 652
        private void cmdPlannedTreatmentClick()
        {
            _objUI.GhostListSelected += GhostListSelected;
            _objUI.OpenListWaitingList(this.ParentForm, eWatchList.PlannedTreatment, eWaitingListMode.Booking);
            _objUI.GhostListSelected -= GhostListSelected;
            SetModified(true);
        }

        // moved from frmBooking.4.cs line 660
        private void cmdControlListClick()
        {
            _objUI.GhostListSelected += GhostListSelected;
            _objUI.OpenListWaitingList(this.ParentForm, eWatchList.Control, eWaitingListMode.Booking);
            _objUI.GhostListSelected -= GhostListSelected;
            SetModified(true);
        }

        // moved from frmBooking.5.cs line 57
        public void PreDefBookingText(object sender, EventArgs e)
        {
            try
            {
                frmPreDefBookingText frm = new frmPreDefBookingText();
                frm.ShowDialog(this);
            }
            catch (Exception Ex)
            {
                this.HandleError(Ex);
            }
        }

        // moved from frmBooking.6.cs line 416
        private void printBooking(List<Int64> bID)
        {
            DataSet dst = null;
            ActiveReport r = null;
            string overskrift = "";
            string tekst = "";

            // Danish Opus installs read report text type 100 for the active business; all others
            // read type 101, using the business ID only when company-specific texts are enabled
            // and 0 otherwise.
            if (OpusGlobal.Instance().App.MinorType == MinorApplicationType.Opus && 
                OpusGlobal.Instance().App.Country == OpusCountry.dk)
            {
                dst = OpusGlobal.Instance().MainWebService.GetReportTexts(OpusGlobal.Instance().ActiveBusiness.BLID, 100);
            }
            else
            {
                int BusinessUnitID = OpusGlobal.Instance().ActiveBusiness.UseCompanySpecificReportTexts ? OpusGlobal.Instance().ActiveBusiness.BLID : 0;

                dst = OpusGlobal.Instance().MainWebService.GetReportTexts(BusinessUnitID, 101);
            }

            // Heading and text stay empty when no report text row exists.
            if (dst.Tables["rptTekster"].Rows.Count > 0)
            {
                overskrift = Functions.NotDBNullString(dst.Tables["rptTekster"].Rows[0]["Overskrift"]);
                tekst = tekst = Functions.NotDBNullString(dst.Tables["rptTekster"].Rows[0]["Tekst"]);
            }

            DataSet dsData = OpusGlobal.Instance().SchedulerWebService.GetBookingsForRecallCard(bID);

            // The user's print setting decides between the mini appointment card and the full
            // recall card.
            if (PrintUI.PrintMiniAppmtCard())
                r = new rptMiniAppmtCard(dsData, overskrift, tekst);
            else
                r = new rptRecallCard(dsData, "Booking", false, false, overskrift, tekst);

            PrintUI.PrintReport(r, PrintType.Print);
        }
    }
}
