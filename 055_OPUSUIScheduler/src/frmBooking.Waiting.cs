// Left out: members that wait for what stands nowhere in the build; the project file names the reason.
// Moved unchanged from the frmBooking pieces; each member with its first error:
//   private void cmdGetPatient_Click(object sender, System.EventArgs e) (frmBooking.2.cs)  --  CS0103: The name cmdWaitingListClick does not exist in the current context (the list buttons wait)
//   private void cmdWaitingListClick() (frmBooking.4.cs)  --  CS1061: UIScheduler does not contain a definition for OpenListWaitingList
//   private void cmdCancelledClick() (frmBooking.4.cs)  --  CS1061: UIScheduler does not contain a definition for OpenListWaitingList
//   private void cmdAbsenteeClick() (frmBooking.4.cs)  --  CS1061: UIScheduler does not contain a definition for OpenListWaitingList
//   private void cmdQuickCallClick() (frmBooking.4.cs)  --  CS1061: UIScheduler does not contain a definition for OpenListWaitingList
//   private void cmdPlannedTreatmentClick() (frmBooking.4.cs)  --  CS1061: UIScheduler does not contain a definition for OpenListWaitingList
//   private void cmdControlListClick() (frmBooking.4.cs)  --  CS1061: UIScheduler does not contain a definition for OpenListWaitingList
//   public void PreDefBookingText(object sender, EventArgs e) (frmBooking.5.cs)  --  CS0246: The type or namespace name 'frmPreDefBookingText' could not be found (are you missing a using directive or an assembly reference?)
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
        // moved from frmBooking.2.cs line 438
        // moved from frmBooking.2.cs line 443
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

    }
}
