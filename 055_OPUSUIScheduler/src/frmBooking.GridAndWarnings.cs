/*
 * Holds the booking form's handlers for editing a booking: picking a time span on the appointment
 * grid, adding predefined text, switching the booking category, managing SMS reminders, showing a
 * warning strip and printing appointment cards. Most edits write straight into the shared _booking
 * object and return early with a message when the booking date is today or earlier or the patient
 * has deceased. The _loadingData flag is set around programmatic changes so that the control
 * handlers that check it skip writing back into _booking. The SMS helpers share _smsArray, whose
 * entries are flagged Delete and SMSDirty until the SMS window's OK path pushes them to the SMS
 * service. The warning strip must be built by SetupWarningStrip before UpdateWarningStrip does
 * anything.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using System.Drawing;
using OPUS.Global;
using OPUS.UI.General;
using OPUS.Main;
using OPUS.Data.Main;
using DataDynamics.ActiveReports;
using Label = System.Windows.Forms.Label; // the warning strip's labels are the form's, not the report engine's
using OPUS.BusinessLogic.Controllers;
using OPUS.UI.Scheduler.Reports;
using OPUS.General;

namespace OPUS.UI.Scheduler
{
    internal partial class frmBooking : frmBase
    {
        private void opusAppGrid_GridSelectionChanged(object sender, OpusAppGridEventArgs e)
        {
            // Any exception from the dialog, period building or grid refresh goes to HandleError
            // instead of escaping the grid event.
            try
            {
                // Bookings dated today or earlier cannot be edited from the grid, so the selection
                // is ignored after the message.
                if (_booking.Date <= DateTime.Now.Date)
                {
                    UserMessage.ShowInformation(Properties.Resources.frmScheduler_ChangeBookingPassedDate);
                    return;
                }

                // pres booking on passed customer - CPR-969 6.3
                if (_booking.Patient.HasDeceased)
                {
                    UserMessage.ShowInformation(Properties.Resources.frmScheduler_ChangeBookingPatientHasDeceased);
                    return;
                }

                // The dialog fills env through its ref parameter; None is only the starting value.
                ePride env = ePride.None;


                // The dialog is told whether each provider combo is visible and is opened at the
                // mouse pointer.
                dialogPride dPride = new dialogPride(cboPrideProvider1.Visible, cboPrideProvider2.Visible);
                dPride.StartPosition = FormStartPosition.Manual;
                dPride.Top = MousePosition.Y;
                dPride.Left = MousePosition.X;

                if (dPride.ShowDialog(ref env) == DialogResult.OK)
                {
                    // The end is the end cell's own time plus that cell's length: TimeUnit's
                    // numeric value times five minutes, with a carry into hours. For example, an
                    // end cell at 9:55 with a TimeUnit value of 3 gives 55 + 15 = 70 minutes,
                    // which the loop turns into 10:10.
                    Time tmp = new Time(e.EndCell.Hour, e.EndCell.Minute);

                    int hours = tmp.Hours;
                    int minutes = tmp.Minutes + (5 * (byte)e.EndCell.TimeUnit);
                    while (minutes >= 60)
                    {
                        hours++;
                        minutes -= 60;
                    }
                    Time endTime = new Time(hours, minutes);

                    int employeeID;

                    // Each choice writes into its own period array; Dentist and None both fill
                    // arrEmployee1 with the selected employee, or 0 when no employee is chosen.
                    switch (env)
                    {
                        case ePride.Dentist:
                            employeeID = 0;
                            if (cboEmployee.SelectedValue != null)
                                employeeID = (int)cboEmployee.SelectedValue;
                            SetPeriodArray(arrEmployee1, env, new Time(e.StartCell.Hour, e.StartCell.Minute), endTime, new Time(_booking.StartHour, _booking.StartMinute), employeeID, (Color)lblPrideDentistSymbol.Tag);
                            break;
                        case ePride.Free1:
                            SetPeriodArray(arrEmployee2, env, new Time(e.StartCell.Hour, e.StartCell.Minute), endTime, new Time(_booking.StartHour, _booking.StartMinute), 0, lblPrideFree1Symbol.BackColor);
                            break;
                        case ePride.Free2:
                            SetPeriodArray(arrEmployee3, env, new Time(e.StartCell.Hour, e.StartCell.Minute), endTime, new Time(_booking.StartHour, _booking.StartMinute), 0, lblPrideFree2Symbol.BackColor);
                            break;
                        case ePride.Provider1:
                            // A provider slot needs a selected provider; without one the user is
                            // told and that array is left as it was.
                            if (cboPrideProvider1.SelectedValue == null)
                                UserMessage.ShowInformation(Properties.Resources.frmBooking_msgConnectPride);
                            else
                                SetPeriodArray(arrEmployee4, env, new Time(e.StartCell.Hour, e.StartCell.Minute), endTime, new Time(_booking.StartHour, _booking.StartMinute), (int)cboPrideProvider1.SelectedValue, (Color)lblPrideProvider1Symbol.Tag);
                            break;
                        case ePride.Provider2:
                            if (cboPrideProvider2.SelectedValue == null)
                                UserMessage.ShowInformation(Properties.Resources.frmBooking_msgConnectPride);
                            else
                                SetPeriodArray(arrEmployee5, env, new Time(e.StartCell.Hour, e.StartCell.Minute), endTime, new Time(_booking.StartHour, _booking.StartMinute), (int)cboPrideProvider2.SelectedValue, (Color)lblPrideProvider2Symbol.Tag);
                            break;
                        case ePride.None:
                            employeeID = 0;
                            if (cboEmployee.SelectedValue != null)
                                employeeID = (int)cboEmployee.SelectedValue;
                            SetPeriodArray(arrEmployee1, env, new Time(e.StartCell.Hour, e.StartCell.Minute), endTime, new Time(_booking.StartHour, _booking.StartMinute), employeeID, (Color)lblPrideDentistSymbol.Tag);
                            break;
                    }

                    // Periods are rebuilt from all five arrays, so the booking always reflects the
                    // arrays' current contents and not just the slot edited now.
                    _booking.Periods.Clear();

                    SetPeriod(arrEmployee1, ePosition.pos1);
                    SetPeriod(arrEmployee2, ePosition.pos2);
                    SetPeriod(arrEmployee3, ePosition.pos3);
                    SetPeriod(arrEmployee4, ePosition.pos4);
                    SetPeriod(arrEmployee5, ePosition.pos4);
                    SetPrideText();
                    
                }
                // Blocking is reset and the grid repainted whether the dialog was confirmed or
                // cancelled.
                opusAppGrid.ResetBlocking();
                opusAppGrid.Refresh();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void opusButton1_Click(object sender, EventArgs e)
        {
            // Hiding the left panel shrinks the form from 965 to 755 wide and moves the right
            // panel to the edge; the location shifts by 100 so the form stays roughly in place.
            // The choice is stored in the settings and saved, so the next form opens in the same
            // view.
            if (this.panelLeft.Visible)
            {
                objUI.groupSettings[PlannerSettings.boolSchedulerChangeView].Value = false;
                panelLeft.Visible = false;
                Width = 755;
                panelRight.Left = 5;
                cmdSplitter.Text = "<< " + Properties.Resources.ResText_SplitterMore;
                this.Location = new Point(this.Location.X + 100, this.Location.Y);
            }
            else
            {
                objUI.groupSettings[PlannerSettings.boolSchedulerChangeView].Value = true;
                panelLeft.Visible = true;
                Width = 965;
                panelRight.Left = 210;
                cmdSplitter.Text = Properties.Resources.ResText_SplitterLess + " >>";
                this.Location = new Point(this.Location.X - 100, this.Location.Y);
            }


            objUI.SaveSchedulerSettings();
        }

        private void LoadAppBookText()
        {
            // The flag is raised for the whole reload and lowered at the end.
            _loadingData = true;

            OpusGlobal opusGlob = OpusGlobal.Instance();

            // Non-positive actor IDs are passed as null rather than as zero or negative values.
            int? actorID = opusGlob.ActiveEnterprise.ActorID <= 0 ? null : new Nullable<int>(opusGlob.ActiveEnterprise.ActorID);
            int? businessActorID = opusGlob.ActiveBusiness.ActorID <= 0 ? null : new Nullable<int>(opusGlob.ActiveBusiness.ActorID);
            int? employeeID = opusGlob.ActiveEmployee.ActorID <= 0 ? null : new Nullable<int>(opusGlob.ActiveEmployee.ActorID);

            lstAppText.Items.Clear();

            foreach (DataRow dr in opusGlob.SchedulerWebService.GetAppointmentBookText(actorID, businessActorID, employeeID).Tables["PreDefBookingText"].Rows)
            {
                // With the employee-only setting on, a row is kept only when its Employee_ID text
                // equals the employee ID text; if employeeID is null that text is empty, so only
                // rows with an empty or DBNull Employee_ID match.
                if (this.objUI.groupSettings[PlannerSettings.boolSeeSchedulerPrideEmployeeOnly].ValueToBool() == true)
                {
                    if (dr["Employee_ID"].ToString() == employeeID.ToString())
                    {
                        CboItemOpus cbi = new CboItemOpus((Guid)dr["PreDefBookingTextGUID"], dr["Text"].ToString());
                        lstAppText.Items.Add(cbi);
                    }
                }
                else
                {
                    CboItemOpus cbi = new CboItemOpus((Guid)dr["PreDefBookingTextGUID"], dr["Text"].ToString());
                    lstAppText.Items.Add(cbi);
                }

            }

            lstAppText.DisplayMember = "DisplayedName";
            lstAppText.ValueMember = "GUID";
            // Nothing is left selected after loading.
            lstAppText.SelectedIndex = -1;

            _loadingData = false;
        }

        private void lstAppText_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (_booking.Date <= DateTime.Now.Date)
            {
                UserMessage.ShowInformation(Properties.Resources.frmScheduler_ChangeBookingPassedDate);
                return;
            }

            // pres booking on passed customer - CPR-969 6.3
            if (_booking.Patient.HasDeceased)
            {
                UserMessage.ShowInformation(Properties.Resources.frmScheduler_ChangeBookingPatientHasDeceased);
                return;
            }

            CboItemOpus cbi = (CboItemOpus)lstAppText.SelectedItem;
            // The chosen text is appended after a space, so picking several entries builds up the
            // booking text instead of replacing it.
            txtBooking.Text = txtBooking.Text + " " + cbi.DisplayedName;
        }

        private void cmdAppBookText_Click(object sender, EventArgs e)
        {
            // Brings the text list to the front and stores false in the setting that
            // cmdTreatments_Click sets to true, then saves it.
            grpAppText.BringToFront();

            objUI.groupSettings[PlannerSettings.boolInitiateSchedulerBookingTextField].Value = false;
            objUI.SaveSchedulerSettings();
        }

        private void cmdTreatments_Click(object sender, EventArgs e)
        {
            grpTreatment.BringToFront();

            objUI.groupSettings[PlannerSettings.boolInitiateSchedulerBookingTextField].Value = true;
            objUI.SaveSchedulerSettings();
        }


        #region SetToBeCalled
            /// <summary>
            /// The _loadingData guard ignores clicks raised while data is loading; the flag is
            /// lowered again before BookingCategoryChanged, which returns early while it is set.
            /// </summary>
            private void opNo_Click(object sender, EventArgs e)
            {
                if (!_loadingData)
                {
                    _loadingData = true;
                    // The value is the inverse of the No option, so checking No stores false.
                    _booking.SetToBeCalled = !opNo.Checked;
                    _loadingData = false;
                    BookingCategoryChanged();
                }
            }

            private void opYes_Click(object sender, EventArgs e)
            {
                if (!_loadingData)
                {
                    _loadingData = true;
                    _booking.SetToBeCalled = opYes.Checked;
                    _loadingData = false;
                    BookingCategoryChanged();
                }
            }

            private void chkQCS_Click(object sender, EventArgs e)
            {
                if (!_loadingData)
                {
                    _loadingData = true;
                    // Quick-call changes only the flag and does not re-run the category logic.
                    _booking.QuickCallSystem = chkQCS.Checked;
                    _loadingData = false;
                }
            }
        #endregion

        #region SMS changed
            private void ChangeSMS()
            {
                // The reminder list is rebuilt from the booking's current data only when SMS is
                // checked, the SMS service is Ready, SMS is valid and a list already exists;
                // otherwise nothing is created here. It runs after the date changes so reminders
                // follow the new date.
                if (chkSMS.Checked == true && _objSMS.State == SMS_State.Ready && _validSMS == true && _smsArray.Count != 0)
                {
                    _smsArray = _objSMS.SetupSMSBooking(_booking.BookingID,
                                                   _booking.Patient.ActorID,
                                                   _booking.RespEmployeeID,
                                                   _booking.BusinessID,
                                                   _booking.Date,
                                                   _booking.EndDate,
                                                   0,
                                                   null);
                }
            }

            private bool HasActiveSMS()
            {
                // Returns true as soon as one entry is not marked for deletion; an empty list or
                // one where every entry is marked gives false.
                if (_smsArray.Count != 0)
                {
                    foreach (DataSMS sms in _smsArray)
                    {
                        if (sms.Delete == false)
                            return true;
                    }
                }
                return false;
            }

            private void IniSMS()
            {
                if (_validSMS == true)
                {
                    bool hasActiveSMSs = HasActiveSMS();

                    // With SMS checked, the work depends on the caller: with _loadingData set (as
                    // chkSMS_Click does) and no active SMS a new set is created, and with
                    // _loadingData clear and active SMS the existing ones are restored. Other
                    // combinations fall through to the uncheck branch, which only acts when SMS is
                    // unchecked.
                    if (chkSMS.Checked == true && ((_loadingData == true && hasActiveSMSs == false) || (_loadingData == false && hasActiveSMSs == true)))
                    {
                        if (_objSMS.State != SMS_State.Ready)
                            return;

                        #region a) No active SMS - set up new SMS for the booking
                            if (hasActiveSMSs == false)
                            {
                                //if setting 10 is on then try to find the resource resp being one of the fill in
                                if (_objUI.groupSettings[PlannerSettings.boolPreSetEmployeeFromCalcWorkHours].ValueToBool() && _workinghours.Count > 0)
                                {
                                    foreach (WorkingHour whours in _workinghours)
                                    {
                                        if (whours.Resource == _booking.Resource && whours.Date.Date == _booking.Date.Date
                                            && whours.StartTime <= _booking.StartTime && whours.EndTime >= _booking.EndTime)
                                        {
                                            _booking.RespEmployeeID = whours.RespEmployeeID;
                                            if (whours.BusinessID != 0)
                                            {
                                                _booking.BusinessID = whours.BusinessID;
                                            }
                                        }
                                    }
                                }


                                _smsArray = _objSMS.SetupSMSBooking(_booking.BookingID,
                                                                _booking.Patient.ActorID,
                                                                _booking.RespEmployeeID,
                                                                _booking.BusinessID,
                                                                _booking.Date,
                                                                _booking.EndDate,
                                                                0,
                                                                null);

                                // Each SMS produced by the setup is expanded into copies for the
                                // patient and guardians, and the list is replaced by those copies.
                                if (_smsArray.Count != 0)
                                {
                                    List<DataSMS> newSMSs = new List<DataSMS>();

                                    foreach (DataSMS sms in _smsArray)
                                    {
                                        List<DataSMS> tmpListSMS = _objSMS.CopySMSToPatientAndGuardians(sms, false, false, true);
                                        newSMSs.AddRange(tmpListSMS);
                                    }

                                    _smsArray.Clear();
                                    _smsArray.AddRange(newSMSs);
                                }
                                return;
                            }
                        #endregion

                        #region b) Active SMS - put back after delete
                            // Active entries are un-deleted and marked dirty so the next save
                            // writes them again.
                            foreach (DataSMS sms in _smsArray)
                            {
                                sms.Delete = false;
                                sms.SMSDirty = true;
                            }
                            return;
                        #endregion
                    }

                    #region c) Uncheck booking
                        // Unchecking only marks every entry deleted and dirty; the actual deletion
                        // happens when dirty entries are sent to the SMS service.
                        if (chkSMS.Checked == false && _objSMS.State == SMS_State.Ready && _smsArray.Count != 0)
                        {
                            foreach (DataSMS sms in _smsArray)
                            {
                                sms.Delete = true;
                                sms.SMSDirty = true;
                            }
                        }
                    #endregion
                }
            }
        #endregion

        private void listViewBookingCategory_SelectedIndexChanged(object sender, EventArgs e)
        {
            BookingCategoryChanged();
        }

        private void BookingCategoryChanged()
        {
            try
            {
                // Changes are ignored during loading and until the form has been activated, which
                // frmBooking_Activated records in _formLoaded.
                if (!_loadingData && _formLoaded)
                {
                    if (_booking.Date <= DateTime.Now.Date)
                    {
                        UserMessage.ShowInformation(Properties.Resources.frmScheduler_ChangeBookingPassedDate);
                        return;
                    }

                    // pres booking on passed customer - CPR-969 6.3
                    if (_booking.Patient.HasDeceased)
                    {
                        UserMessage.ShowInformation(Properties.Resources.frmScheduler_ChangeBookingPatientHasDeceased);
                        return;
                    }

                    // hvis ingen rows i dataview, return og ingen message!!!!!
                    if (listViewBookingCategory.SelectedItems.Count == 0)
                        return;

                    //Get index for selected category
                    int index = listViewBookingCategory.SelectedItems[0].Index;
                    // Items whose Tag is not a category item are ignored.
                    if (!(listViewBookingCategory.Items[index].Tag is CboColourItemOpus))
                        return;

                    CboColourItemOpus cbiIt = (CboColourItemOpus)listViewBookingCategory.Items[index].Tag;

                    _booking.BookingCategoryGUID = cbiIt.GUID;

                    // The row is looked up by GUID through Rows.Find, which needs the table's
                    // primary key to be that GUID; if no row is found nothing else changes except
                    // the stored GUID.
                    DataRow dr = objUI.dsBookingCategory.Tables["BookingCategory"].Rows.Find(cbiIt.GUID);

                    if (dr != null)
                    {
                        _booking.BookingCode = int.Parse(dr["BookingCode"].ToString());
                        _booking.Busy = (bool)dr["IsBusy"];
                        _bookingCategoryDemandsCustomer = (bool)dr["DemandCustomer"];

                        // When the user has not edited the text, the category description replaces
                        // it; once edited, the description is used only to fill an empty text box.
                        if (!_txtBookingTextDirty && dr["Description"] != null)
                        {
                            txtBooking.Text = dr["Description"].ToString();
                            _txtBookingTextDirty = false;
                        }
                        else
                        {
                            if (txtBooking.Text == "" && dr["Description"] != null)
                                txtBooking.Text = dr["Description"].ToString();
                        }

                        // A category that needs no customer keeps the current patient in
                        // _tempPatient and gives the booking an empty patient, so switching back
                        // can restore it.
                        if (!_bookingCategoryDemandsCustomer)
                        {
                            _tempPatient = _booking.Patient;
                            _booking.Patient = new Patient();
                        }
                        else
                        {
                            // With no customer number, a virtual resource gets no patient;
                            // otherwise the stashed patient is restored, or the active customer is
                            // used when the stash has no actor ID.
                            if (_booking.Patient.CustomerNumber == 0)
                            {
                                if (_booking.Resource.Virtual)
                                    _booking.Patient = null;
                                else if (_tempPatient.ActorID == 0)
                                {
                                    _booking.Patient = new Patient(OpusGlobal.Instance().ActiveCustomer.drActor);
                                }
                                else
                                    _booking.Patient = _tempPatient;
                            }
                        }
                        // Category-specific changes are applied only after the patient has been
                        // settled, and the patient display is refreshed last.
                        AlterBookingOnBookingCategory(dr);

                        RefreshPatientInfo();
                    }
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void cmdPreDef_Click(object sender, EventArgs e)
        {

        }

        private void cmdSMS_Click(object sender, EventArgs e)
        {
            SendSMSResult sendSms;
            // A saved booking opens the SMS window with its details; an unsaved one only passes
            // the current list.
            if (_booking != null && _booking.BookingID != 0)
                sendSms = OpusGlobal.Instance().OpenSMSWindow(sender, new OpusSMSFormEventArgs(_smsArray,
                                                                    _booking.BookingID,
                                                                    _booking.Patient.ActorID,
                                                                    _booking.RespEmployeeID,
                                                                    _booking.BusinessID,
                                                                    _booking.Date,
                                                                    _booking.EndDate,
                                                                    false));
            else
                sendSms = OpusGlobal.Instance().OpenSMSWindow(sender, new OpusSMSFormEventArgs(_smsArray, false));

            // Cancelling leaves the current list unchanged.
            if (sendSms.dialogResult != DialogResult.OK)
            {
                return;
            }

            _smsArray = sendSms.smsList;

            // For a saved booking, dirty entries are written at once: deleted ones are removed and
            // their SMSID reset to 0, others updated, and all flags cleared. For an unsaved
            // booking the dirty flags stay set.
            if (_booking.BookingID > 0)
            {
                if (_objSMS.TestSMS() == SMS_State.Ready && _smsArray.Count != 0)
                {
                    foreach (DataSMS sms in _smsArray)
                    {
                        if (sms.SMSDirty == true)
                        {
                            sms.SMSBookingID = _booking.BookingID;

                            if (sms.Delete == true)
                            {
                                _objSMS.DeleteSMS(sms.SMSID, sms.SMSCustomer_ID);
                                sms.SMSID = 0;
                            }
                            else
                            {
                                _objSMS.UpdateSMS(_dsSMS.Clone(), sms);
                            }

                            sms.SMSDirty = false;
                        }
                    }
                }
            }

            //Refresh reminder time on active booking
            RefreshPatientInfo();
            // After the patient info is refreshed, the reminder value is reset to DBNull.
            _booking.SMSReminder = DBNull.Value;
        }

        private void chkSMS_Click(object sender, EventArgs e)
        {
            // Raising the flag makes IniSMS take its create-new path when SMS is checked and none
            // is active.
            _loadingData = true;
            UpdateSMSReminderManually();
            IniSMS();
            _loadingData = false;
        }

        private void UpdateSMSReminderManually()
        {
            //User has changed manually - save this info until user saves booking.
            _smsReminderChangedByUser = true;
            // The reminder follows the checkbox, and _smsReminderChangedByUser marks it as a user
            // choice.
            _booking.SMSReminder = chkSMS.Checked;
        }

        //Reset to last loaded booking category
        private void mnuResetToDefault_Click(object sender, EventArgs e)
        {
            try
            {
                // Clears the selected category and returns the booking to code 0, busy and needing
                // a customer, then resolves the patient with the same rules as a category change.
                if (!_loadingData)
                {
                    if (listViewBookingCategory.SelectedItems.Count > 0)
                        listViewBookingCategory.SelectedItems.Clear();

                    _booking.BookingCategoryGUID = null;
                    _booking.BookingCode = 0;
                    _booking.Busy = true;
                    _bookingCategoryDemandsCustomer = true;
                    if (_booking.Patient.CustomerNumber == 0)
                    {
                        if (_booking.Resource.Virtual)
                            _booking.Patient = null;
                        else  if (_tempPatient.ActorID == 0)
                        {
                            _booking.Patient = new Patient(OpusGlobal.Instance().ActiveCustomer.drActor);
                        }
                        else
                            _booking.Patient = _tempPatient;
                    }

                    RefreshPatientInfo();
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void frmBooking_Activated(object sender, EventArgs e)
        {
            _formLoaded = true;
        }

        private void dtpDate_ValueChanged(object sender, EventArgs e)
        {
            // The weekday label is updated even during loading; the booking date only changes
            // outside it.
            lblWeekDayInfo.Text = dtpDate.Value.ToString("dddd");

            if (!_loadingData)
            {
                // The new day keeps the booking's existing start hour and minute, and the SMS
                // reminders are rebuilt for it.
                _booking.Date = new DateTime(dtpDate.Value.Year, dtpDate.Value.Month, dtpDate.Value.Day, _booking.StartHour, _booking.StartMinute, 0);
                ChangeSMS();
            }
        }

        private void listViewBookingCategory_VertivalScroll()
        {
            //redraw all items
            listViewBookingCategory.RedrawItems(0, listViewBookingCategory.Items.Count - 1, false);
        }

        private void cboBusiness_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (!_loadingData)
            {
                // The selected value is cast to int, so the combo's values must be integers.
                _booking.BusinessID = (int)cboBusiness.SelectedValue;
            }
        }

        private void frmBooking_KeyDown(object sender, KeyEventArgs e)
        {
            //Open the help window and go to relevant text.	    
            if (e.KeyCode == Keys.F1)
                HelpActivator.ShowHelp(this, "123");
        }

        private void chkChangeInWeb_CheckedChanged(object sender, EventArgs e)
        {
            if(!_loadingData){
                _booking.ChangeInWeb = chkChangeInWeb.Checked;
            }            
        }

        private void chkCancelInWeb_CheckedChanged(object sender, EventArgs e)
        {
            if(!_loadingData){
                _booking.CancelInWeb = chkCancelInWeb.Checked;
            }
        }

        private string GetPatientOrGuardiansMobile(Booking booking)
        { 
            // The booking's SMS setup is computed only to read the mobile number from its first
            // entry; with no entries the result is an empty string.
            ArrayList alSMS =  _objSMS.SetupSMSBooking(_booking.BookingID,
                                                   _booking.Patient.ActorID,
                                                   _booking.RespEmployeeID,
                                                   _booking.BusinessID,
                                                   _booking.Date,
                                                   _booking.EndDate,
                                                   0,
                                                   null);

            if (alSMS.Count > 0)
            {
                return _objSMS.GetPatientOrGuardiansMobileNo((DataSMS)alSMS[0]);
            }
            else
                return "";
        }

        /// <summary>
        /// Creates the warning strip panel and inserts it at the top of the form
        /// </summary>
        private void SetupWarningStrip()
        {
            // Load same-day bookings for patient
            if (_booking != null && _booking.Patient != null && _booking.Patient.ActorID != 0)
                _warningSiblings = _objUI.GetSameDayBookings(_booking.Patient.ActorID, _booking.Date, _booking.BookingID);
            else
                _warningSiblings = new List<Booking>();

            // The strip is 28 pixels high across the full client width; the icon and label start
            // hidden.
            _warningStripPanel = new Panel();
            _warningStripPanel.Size = new Size(ClientSize.Width, 28);
            _warningStripPanel.Location = new Point(0, 0);
            _warningStripPanel.BackColor = Color.Transparent;

            _warningStripIcon = new PictureBox();
            _warningStripIcon.Image = SystemIcons.Warning.ToBitmap();
            _warningStripIcon.SizeMode = PictureBoxSizeMode.StretchImage;
            _warningStripIcon.Size = new Size(20, 20);
            _warningStripIcon.Location = new Point(4, 4);
            _warningStripIcon.Visible = false;

            // The label starts at x = 28, after the 4-pixel icon margin and the 20-pixel icon, and
            // is 32 pixels narrower than the client area so it ends 4 pixels from the right edge.
            int labelWidth = ClientSize.Width - 32;
            _warningStripLabel = new Label();
            _warningStripLabel.Location = new Point(28, 4);
            _warningStripLabel.Size = new Size(labelWidth, 20);
            _warningStripLabel.ForeColor = Color.FromArgb(102, 77, 0);
            _warningStripLabel.Visible = false;

            _warningStripPanel.Controls.Add(_warningStripIcon);
            _warningStripPanel.Controls.Add(_warningStripLabel);

            // Shift existing controls down by the strip height, with their anchors
            // temporarily set to top-left while the client area grows
            SuspendLayout();
            // The controls are copied before the strip is added, so the strip itself is not moved
            // down.
            Control[] existingControls = new Control[Controls.Count];
            Controls.CopyTo(existingControls, 0);
            AnchorStyles[] originalAnchors = new AnchorStyles[existingControls.Length];
            for (int i = 0; i < existingControls.Length; i++)
            {
                originalAnchors[i] = existingControls[i].Anchor;
                // With anchors forced to top-left, growing the client height by 28 does not
                // stretch or move bottom- or right-anchored controls a second time.
                existingControls[i].Anchor = AnchorStyles.Top | AnchorStyles.Left;
                existingControls[i].Top += 28;
            }

            Controls.Add(_warningStripPanel);
            _warningStripPanel.BringToFront();
            // The form grows by the strip's height so the shifted controls still fit.
            ClientSize = new Size(ClientSize.Width, ClientSize.Height + 28);

            // Restore original anchors
            for (int i = 0; i < existingControls.Length; i++)
            {
                existingControls[i].Anchor = originalAnchors[i];
            }
            ResumeLayout(true);

            // Fills the strip with the first set of warnings.
            UpdateWarningStrip();
        }

        /// <summary>
        /// Updates the warning strip with sibling, overlap and working hours warnings
        /// </summary>
        private void UpdateWarningStrip()
        {
            // Does nothing until SetupWarningStrip has built the strip.
            if (_warningStripPanel == null)
                return;

            string siblingWarning = "";
            string overlapWarning = "";

            // Sibling same-day warning
            if (_warningSiblings != null && _warningSiblings.Count > 0)
            {
                List<string> times = new List<string>();
                foreach (Booking sib in _warningSiblings)
                {
                    // Start times are zero-padded, so a sibling at 9:05 is listed as "09:05", and
                    // the times are joined with commas into the resource text.
                    times.Add(string.Format("{0:D2}:{1:D2}", sib.StartHour, sib.StartMinute));
                }
                siblingWarning = string.Format(Properties.Resources.frmScheduler_SameDayWarning, string.Join(", ", times));
            }

            // Overlap warning
            if (_booking != null && _booking.Resource != null && _booking.Resource.ID > 0 && _booking.Duration > 0)
            {
                // The overlap check runs only for a resource with a positive ID and a positive
                // duration; the booking's own ID is excluded, and 0 is passed for an unsaved
                // booking.
                long exclude = _booking.BookingID > 0 ? _booking.BookingID : 0;
                if (_objUI.HasOverlappingBooking(_booking.Resource.ID, _booking.Date, _booking.StartHour, _booking.StartMinute, _booking.Duration, exclude))
                    overlapWarning = Properties.Resources.frmScheduler_OverlapWarning;
            }

            // Working hours warning text
            string whWarning = _warningWHText ?? "";

            // Combine warnings
            List<string> warnings = new List<string>();
            if (!string.IsNullOrEmpty(siblingWarning))
                warnings.Add(siblingWarning);
            if (!string.IsNullOrEmpty(overlapWarning))
                warnings.Add(overlapWarning);
            if (!string.IsNullOrEmpty(whWarning))
                warnings.Add(whWarning);

            // Non-empty warnings are joined in the order sibling, overlap, working hours, so a
            // sibling and an overlap warning give "sibling; overlap".
            string combined = string.Join("; ", warnings);

            if (!string.IsNullOrEmpty(combined))
            {
                // Any warning shows a pale yellow strip with the icon; none hides the icon and
                // label and makes the strip transparent.
                _warningStripPanel.BackColor = Color.FromArgb(255, 255, 204);
                _warningStripIcon.Visible = true;
                _warningStripLabel.Text = combined;
                _warningStripLabel.Visible = true;
            }
            else
            {
                _warningStripPanel.BackColor = Color.Transparent;
                _warningStripIcon.Visible = false;
                _warningStripLabel.Visible = false;
            }
        }

        private void printBooking(List<Int64> bID)
        {
            DataSet dst = null;
            ActiveReport r = null;
            string overskrift = "";
            string tekst = "";

            // One application type and country reads report texts with the business BLID and 100;
            // all others use 101 with the BLID only when company-specific texts are on, else 0.
            if (OpusGlobal.Instance().App.MinorType == MinorApplicationType.Opus && 
                OpusGlobal.Instance().App.Country == OpusCountry.Denmark)
            {
                dst = OpusGlobal.Instance().MainWebService.GetReportTexts(OpusGlobal.Instance().ActiveBusiness.BLID, 100);
            }
            else
            {
                int BusinessUnitID = OpusGlobal.Instance().ActiveBusiness.UseCompanySpecificReportTexts ? OpusGlobal.Instance().ActiveBusiness.BLID : 0;

                dst = OpusGlobal.Instance().MainWebService.GetReportTexts(BusinessUnitID, 101);
            }

            // Heading and text come from the first row only, with DBNull turned into a string;
            // with no rows both stay empty.
            if (dst.Tables["rptTekster"].Rows.Count > 0)
            {
                overskrift = Functions.NotDBNullString(dst.Tables["rptTekster"].Rows[0]["Overskrift"]);
                tekst = tekst = Functions.NotDBNullString(dst.Tables["rptTekster"].Rows[0]["Tekst"]);
            }

            // The card data covers every booking ID passed in.
            DataSet dsData = OpusGlobal.Instance().SchedulerWebService.GetBookingsForRecallCard(bID);

            // The print setting chooses the mini appointment card or the recall card, and either
            // report is printed directly.
            if (PrintUI.PrintMiniAppmtCard())
                r = new rptMiniAppmtCard(dsData, overskrift, tekst);
            else
                r = new rptRecallCard(dsData, "Booking", false, false, overskrift, tekst);

            PrintUI.PrintReport(r, PrintType.Print);
        }
    }
}
