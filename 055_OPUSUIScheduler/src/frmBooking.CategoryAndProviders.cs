/*
 * Drives part of the booking dialog: it loads the category combo and its matching grouped list
 * view, fills time combos, sets captions and permissions, decides whether the SMS group is usable,
 * and reacts to employee, provider and text edits. The shared flag _loadingData is raised while
 * controls are filled from code, and the handlers here that check it do nothing while it is set.
 * Choosing an employee rebuilds the business combo, either from the booking's working hours or
 * from the employee's business links, and then calls cboBusiness_SelectedIndexChanged directly
 * once the flag is cleared. Edits to the booking text are written back to _booking, and the
 * appointment grid is refreshed.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Resources;
using System.Windows.Forms;
using System.Data;
using Infragistics.Win.UltraWinGrid;
using OPUS.UI.General;
using OPUS.UI.Main;
using OPUS.Global;
using OPUS.Main;
using OPUS.Data.Main;
using OPUS.UI.Scheduler.Properties;
namespace OPUS.UI.Scheduler
{
    /// <summary>
    /// Summary description for Booking.
    /// </summary>
    internal partial class frmBooking : frmBase
    {
        /// <summary>
        /// Enables grpSMS only when every check passes: the SMS test reports SMS_Ok, _validSMS is
        /// set, the patient has a mobile number, and SMS creation is allowed. In that case the
        /// group follows isPatient. Any failed check disables the group, whatever isPatient is.
        /// </summary>
        public void UpdateGrpSmsEnabled(bool isPatient)
        {
            // The SMS object is created on the first call and reused on later calls.
            if (_objSMS == null)
            {
                _objSMS = new SMS();
            }
            if (_objSMS.TestSMS() == SMS_State.SMS_Ok && _validSMS)
            {
                if (!string.IsNullOrEmpty(_booking.Patient.PhoneMobile))
                {
                    // The || short-circuits, so HandleCreateSMS is called only when the user lacks
                    // the SmsDialog create permission.
                    if (OpusGlobal.Instance().Permission.HasAccess(Entity.SmsDialog, Permission.Create) ||
                        _objSMS.HandleCreateSMS(_booking.Patient.PhoneMobile, _booking.Patient.SMS))
                    {
                        grpSMS.Enabled = isPatient;
                    }
                    else
                    {
                        grpSMS.Enabled = false;
                    }
                }
                else
                {
                    grpSMS.Enabled = false;
                }
            }
            else
            {
                grpSMS.Enabled = false;
            }
        }

        #region Private Methods

        /// <summary>
        /// Copies the booking's patient into the header labels and rebuilds the booking caption. A
        /// customer number of 0 is shown as an empty label rather than "0".
        /// </summary>
        private void RefreshPatientInfo()
        {
            if (_booking.Patient.CustomerNumber != 0)
                lblCustNo.Text = _booking.Patient.CustomerNumber.ToString();
            else
                lblCustNo.Text = "";
            lblCustName.Text = _booking.Patient.DisplayedName;
            lblCustPersonalNo.Text = _booking.Patient.DisplayedPersonalNo;


            // The caption depends on both the patient and the employee number, so it is rebuilt
            // whenever the patient changes.
            _booking.Caption = objUI.GetBookingCaption(_booking.Patient, _booking.EmployeeNo, 0);
            // Redraws the grid so the new caption appears on the appointment at once.
            opusAppGrid.Refresh();     //  update the text on appointment screen
            // SetSMS runs only after the form has finished loading, so patient refreshes made
            // during start-up skip it.
            if (_formLoaded)
            {
                SetSMS();
            }
        }

        /// <summary>
        /// Rebuilds cboCategory and listViewBookingCategory from the same filtered,
        /// SortOrder-sorted BookingCategory rows, then selects the booking's current category. The
        /// two controls share one CboColourItemOpus per row. isCallCenter decides whose
        /// orthodontist flag filters the categories.
        /// </summary>
        private void LoadBookingCategory(bool isCallCenter = false)
        {
            // Names are padded to this width in the list view. The width is 26 when visual styles
            // apply to client areas, otherwise 35, and in that case the view also switches to
            // SmallIcon.
            int charPosition = 26;
            if (Application.VisualStyleState != System.Windows.Forms.VisualStyles.VisualStyleState.ClientAreaEnabled)
            {
                listViewBookingCategory.View = System.Windows.Forms.View.SmallIcon;
                charPosition = 35;
            }
            // Raised for the whole fill so that handlers checking _loadingData ignore the
            // selection changes caused by clearing and repopulating the combo.
            _loadingData = true;
            cboCategory.Items.Clear();
            Color colour = new Color();
            colour = objUI.defaultColour;
            // Item 0 is the default entry with an empty GUID and the default colour, and it is
            // what SelectedIndex 0 picks below.
            cboCategory.Items.Add(new CboColourItemOpus("",
                Properties.Resources.frmBooking_cboCategory_Text, colour.Name, colour.ToArgb()));
            // A separator entry with an empty GUID placed after the default item. Further ones are
            // inserted wherever the DemandCustomer value changes between rows.
            cboCategory.Items.Add(new CboColourItemOpus("", "BREAK", "BREAK", 0));
            DataRow[] rows;
            bool employeeIsOrthodontist = false;
            // In call-centre mode the orthodontist flag comes from the employee chosen in
            // cboEmployee, and it is false when none is chosen. Otherwise it comes from the active
            // employee.
            if (isCallCenter)
            {
                if (cboEmployee.SelectedValue != null)
                {
                    int selectedEmployeeID = (int)cboEmployee.SelectedValue;
                    employeeIsOrthodontist = OpusGlobal.Instance().SelectedEmployeeHandler(selectedEmployeeID).Orthodontist;
                }
                else
                {
                    employeeIsOrthodontist = false;
                }
            }
            else
            {
                employeeIsOrthodontist = OpusGlobal.Instance().ActiveEmployeeHandler.Orthodontist;
            }
            // Category TYPE to exclude: type 2 for non-orthodontists, type 1 for orthodontists.
            // For a non-orthodontist, for example, the filter contains "TYPE <> 2".
            string notEmployeeType = "2";
            if (employeeIsOrthodontist)
            {
                notEmployeeType = "1";
            }
            // Existing booking: without a patient (null or ActorID 0) only ValidFor 2 or 3 is
            // offered. With a patient only ValidFor 1 categories that demand a customer are
            // offered. New bookings on a virtual resource get ValidFor 2 or 3, and the others get
            // 1, 2 or 3. Every branch also requires ACTIVE = 1.
            if (_booking.ID > 0)
            {
                if (_booking.Patient == null ||
                    _booking.Patient.ActorID == 0)
                {
                    //  select every category with validfor 2 or 3:
                    rows = objUI.dsBookingCategory.Tables["BookingCategory"].
                    Select("(ValidFor IN (2,3)) AND TYPE <> " + notEmployeeType + " AND ACTIVE = 1", "SortOrder");
                }
                else
                {
                    //  select every category with validfor 1:
                    rows = objUI.dsBookingCategory.Tables["BookingCategory"].
                    Select("ValidFor = 1 AND TYPE <> " + notEmployeeType + " AND ACTIVE = 1 AND DemandCustomer = 1", "SortOrder");
                }
            }
            else if (_booking.Resource.Virtual)
            {
                rows = objUI.dsBookingCategory.Tables["BookingCategory"].
                Select("(ValidFor IN (2,3)) AND TYPE <> " + notEmployeeType + " AND ACTIVE = 1", "SortOrder");
            }
            else
            {
                rows = objUI.dsBookingCategory.Tables["BookingCategory"].
                Select("(ValidFor IN (1,2,3)) AND TYPE <> " + notEmployeeType + " AND ACTIVE = 1", "SortOrder");
            }
            // needTreatmentGroup holds the previous row's DemandCustomer value. A separator goes
            // in only after at least one row and only when the value changes. For DemandCustomer
            // true, true, false the combo becomes default, BREAK, A, B, BREAK, C.
            bool needTreatmentGroup = true;
            bool thereAreAlreadyItems = false;
            // Both groups are recreated on each load, so list items always land in a fresh
            // "Treatment" or "Other" group.
            listViewBookingCategory.Items.Clear();
            listViewBookingCategory.Groups.Clear();
            listViewBookingCategory.Groups.Add("Treatment", Properties.Resources.frmBooking_gridTreatment_Treatment_Text);
            listViewBookingCategory.Groups.Add("Other", Properties.Resources.frmBooking_Other);
            foreach(DataRow row in rows)
            {
                //  check every iteration if we are in old or new list
                if (thereAreAlreadyItems && needTreatmentGroup != (bool)row["DemandCustomer"])
                    cboCategory.Items.Add(new CboColourItemOpus("", "BREAK", "BREAK", 0));
                // Updated after the separator check, so the next row is compared with this one.
                needTreatmentGroup = (bool)row["DemandCustomer"];
                thereAreAlreadyItems = true;
                //  combobox:
                colour = System.Drawing.Color.FromArgb((int)row["Colour"]);
                // The combo item is keyed by the category GUID, and that key is what the GUID
                // lookup below matches against.
                CboColourItemOpus cbo = new CboColourItemOpus(row["BookingCategoryGUID"].ToString(),
                row["BookingCategoryName"].ToString(), colour.Name, colour.ToArgb());
                cboCategory.Items.Add(cbo);
                //  listView
                ListViewItem itemListView;
                // Rows that demand a customer go to the Treatment group and the rest go to Other.
                // PadRight widens shorter names to charPosition characters and leaves longer names
                // unchanged.
                if (needTreatmentGroup)
                    itemListView = new ListViewItem(row["BookingCategoryName"].ToString().PadRight(charPosition), listViewBookingCategory.Groups["Treatment"]);
                else
                    itemListView = new ListViewItem(row["BookingCategoryName"].ToString().PadRight(charPosition), listViewBookingCategory.Groups["Other"]);
                // The list item's Tag holds the same object that was added to the combo, so a list
                // selection can be matched to its combo entry.
                itemListView.Tag = cbo; 
                itemListView.ToolTipText = row["Description"].ToString();
                listViewBookingCategory.Items.Add(itemListView);
            }
            cboCategory.DisplayMember = "DisplayedName";
            cboCategory.ValueMember = "GUID";
            // Starts on the default entry, which stays selected if the booking's category is not
            // in the filtered list.
            cboCategory.SelectedIndex = 0;
            if (cboCategory.Items.Count > 0)
            {
                // Linear search for the booking's category GUID. The first match wins and the loop
                // stops there.
                if (_booking.BookingCategoryGUID != "")
                {
                    bool found = false;
                    for (int i = 0; !found && i < cboCategory.Items.Count; i++)
                    {
                        if (((CboColourItemOpus)cboCategory.Items[i]).GUID == _booking.BookingCategoryGUID)
                        {
                            cboCategory.SelectedIndex = i;
                            found = true;
                        }
                    }
                }
            }
            // Looks the category up in the full table, not the filtered rows, so the demand flag
            // is set even for a category that was filtered out. Rows.Find needs a primary key on
            // the table. If no row is found, _bookingCategoryDemandsCustomer keeps its previous
            // value.
            if (_booking.BookingCategoryGUID != null && _booking.BookingCategoryGUID != "")
            {
                DataRow dr = objUI.dsBookingCategory.Tables["BookingCategory"].Rows.Find(_booking.BookingCategoryGUID);
                if (dr != null)
                {
                    _bookingCategoryDemandsCustomer = (bool)dr["DemandCustomer"];
                }
            }

            // Cleared only on normal completion. An exception inside this method would leave the
            // flag raised.
            _loadingData = false;
        }

        /// <summary>
        /// Appends 1440 / interval time strings starting at midnight, formatted with the current
        /// culture's short time pattern. The combo is not cleared first. With 15 the result is 96
        /// entries from 00:00 to 23:45. Integer division with 7 gives 205 entries, the last at
        /// 23:48. An interval of 0 throws DivideByZeroException.
        /// </summary>
        private void FillCboTime(System.Windows.Forms.ComboBox cboTime, byte interval)
        {
            // Only the time part of this date is used. The date serves as a base for AddMinutes.
            DateTime dt = new DateTime(1900,1,1,0,0,0);
            for (int i = 1; i <= 1440 / interval; i++)
            {
                cboTime.Items.Add(dt.ToShortTimeString());
                dt = dt.AddMinutes(interval);
            }
        }
        #endregion
        #region Translation
        /// <summary>
        /// Sets every caption and tooltip from resources. Labels get a trailing colon, and buttons
        /// that open dialogs get "...". The empty catch swallows any failure, so captions after a
        /// failing line keep their previous text.
        /// </summary>
        public override void Translate()
        {
            try
            {
                // Virtual resources get their own window title.
                if (_booking.Resource.Virtual)
                    this.Text = General.Properties.Resources.ResText_BookingHeaderVirtual;
                else
                    this.Text = OPUS.UI.General.Properties.Resources.ResText_BookingHeader;
                grpBooking.Text = OPUS.UI.General.Properties.Resources.ResText_Booking;
                lblRegDateLabel.Text = Properties.Resources.frmBooking_lblRegDateLabel_Text;
                lblUserLabel.Text = Properties.Resources.frmBooking_lblUserLabel_Text + ":";
                cmdNextFree.Text = Properties.Resources.frmBooking_cmdNextFree_Text;
                lblCategory.Text = Properties.Resources.ResText_BookingCategory + ":";
                lblTime.Text = General.Properties.Resources.ResText_Time + ":";
                lblLength.Text = Properties.Resources.frmBooking_lblLength_Text + ":";
                lblEmployee.Text = General.Properties.Resources.ResText_Employee + ":";
                lblBusiness.Text = General.Properties.Resources.ResText_Business + ":";
                lblResource.Text = General.Properties.Resources.ResText_Resource + ":";
                lblDate.Text = General.Properties.Resources.ResText_Date + ":";
                grpBookingText.Text = Properties.Resources.frmBooking_lblBookingText_Text;
                toolTip.SetToolTip(cmdDelete, General.Properties.Resources.cmdDelete_Text);
                toolTip.SetToolTip(cmdUndo, General.Properties.Resources.cmdUndo_Text);
                cmdOK.Text = General.Properties.Resources.cmdOK_Text;
                cmdCancel.Text = General.Properties.Resources.cmdCancel_Text;
                grpRecall.Text = Properties.Resources.frmBooking_grpRecall_Text;
                chkMoveNextRecall.Text = Properties.Resources.frmBooking_chkMoveNextRecall_Text;
                opYes.Text = Properties.Resources.frmBooking_opYes_Text;
                opNo.Text = Properties.Resources.frmBooking_opNo_Text;
                grpSMS.Text = General.Properties.Resources.ResText_SMS;
                cmdSMS.Text = General.Properties.Resources.ResText_SMS;
                chkSMS.Text = Properties.Resources.frmBooking_chkSMS_Text;
                cmdNewPatient.Text = Properties.Resources.frmBooking_cmdNewPatient_Text + "...";
                cmdAppText.Text = Properties.Resources.frmBooking_cmdAppText_Text + "...";
                grpPatient.Text = General.Properties.Resources.ResText_Patient;
                chkRemoveFromList.Text = Properties.Resources.frmBooking_chkRemoveFromList_Text;
                lblPatientName.Text = General.Properties.Resources.ResText_Name + ":";
                lblPatientPersonalNo.Text = Properties.Resources.frmBooking_lblPatientPersonalNo_Text + ":";
                lblPatientNo.Text = General.Properties.Resources.ResText_CustNo + ":";
                chkPrint.Text = Properties.Resources.ResText_Print;
                grpTreatment.Text = General.Properties.Resources.ResText_Treatment;
                cmdAdd.Text = General.Properties.Resources.cmdAdd_Text;
                lblAmount.Text = General.Properties.Resources.ResText_Amount;
                optOwn.Text = Properties.Resources.ResText_Own;
                optHigh.Text = Properties.Resources.ResText_High;
                optMiddle.Text = Properties.Resources.ResText_Middle;
                optLow.Text = Properties.Resources.ResText_Low;
                lblPriceList.Text = General.Properties.Resources.ResText_PriceList;
                lblTotalCaption.Text = General.Properties.Resources.ResText_Total;
                lblPride.Text = Properties.Resources.ResText_Pride;
                cmdPreDef.Text = Properties.Resources.frmBooking_cmdPreDef_Text;
                grpReg.Text = Properties.Resources.frmBooking_grpReg_Text;
                grpQCS.Text = Properties.Resources.frmBooking_grpQCS_Text;
                chkQCS.Text = Properties.Resources.frmBooking_chkQCS_Text;
                grpAppText.Text = Properties.Resources.frmBooking_grpAppText_Text;
                cmdTreatments.Text = Properties.Resources.frmBooking_cmdTreatments_Text;
                cmdAppBookText.Text = Properties.Resources.frmBooking_cmdAppBookText_Text;
                cmdList.Text = Properties.Resources.frmBooking_cmdList_Text;
                // Stored rather than shown, so later code can use the translated prompt text.
                _resChoosePatient = General.Properties.Resources.ResText_ChoosePatient;
                mnuItemResetToDefault.Text = Properties.Resources.frmBooking_mnuSetStandard_Text;
                lblWeekDay.Text = Properties.Resources.frmBooking_lblWeekday_Text;

                // One resource string feeds both the button text (through GetLeftText) and its
                // tooltip (through GetRightText), for each of these five buttons.
                cmdCancelled.Text = OPUS.General.Functions.GetLeftText(OPUS.UI.Scheduler.Properties.Resources.frmWatchList_chkCancelled_Text);
                toolTip.SetToolTip( cmdCancelled, OPUS.General.Functions.GetRightText(OPUS.UI.Scheduler.Properties.Resources.frmWatchList_chkCancelled_Text) );
                cmdAbsentee.Text = OPUS.General.Functions.GetLeftText(OPUS.UI.Scheduler.Properties.Resources.frmWatchList_chkAbsentee_Text);
                toolTip.SetToolTip(cmdAbsentee, OPUS.General.Functions.GetRightText(OPUS.UI.Scheduler.Properties.Resources.frmWatchList_chkAbsentee_Text));
                cmdWaitinglist.Text = OPUS.General.Functions.GetLeftText(OPUS.UI.Scheduler.Properties.Resources.frmWatchList_chkWaitingList_Text);
                toolTip.SetToolTip(cmdWaitinglist, OPUS.General.Functions.GetRightText(OPUS.UI.Scheduler.Properties.Resources.frmWatchList_chkWaitingList_Text));
                cmdQuickCall.Text = OPUS.General.Functions.GetLeftText(OPUS.UI.Scheduler.Properties.Resources.frmWatchList_chkQCS_Text);
                toolTip.SetToolTip(cmdQuickCall, OPUS.General.Functions.GetRightText(OPUS.UI.Scheduler.Properties.Resources.frmWatchList_chkQCS_Text));
                cmdPlannedTreatment.Text = OPUS.General.Functions.GetLeftText(OPUS.UI.Scheduler.Properties.Resources.frmWatchList_chkPlanned_Text);
                toolTip.SetToolTip(cmdPlannedTreatment, OPUS.General.Functions.GetRightText(OPUS.UI.Scheduler.Properties.Resources.frmWatchList_chkPlanned_Text));
            }
            catch { }
        }
        #endregion

        #region Permissions
        /// <summary>
        /// Registers two buttons with permissionProvider, each with an entity and a required
        /// permission: cmdWaitinglist needs Update on WatchList, and cmdAppText needs Read on Text.
        /// </summary>
        private void SetPermissions()
        {
            permissionProvider.SetEntity(cmdWaitinglist, Entity.WatchList);
            permissionProvider.SetPermission(cmdWaitinglist, Permission.Update);
            permissionProvider.SetState(cmdWaitinglist, true);

            permissionProvider.SetEntity(cmdAppText, Entity.Text);
            permissionProvider.SetPermission(cmdAppText, Permission.Read);
            permissionProvider.SetState(cmdAppText, true);
        }
        #endregion
        #region Events
        #region Combos
        #region cboEmployee
        /// <summary>
        /// Reacts to a new responsible employee. It stores the employee on the booking, may
        /// repopulate bookings, and rebuilds the business choices, then runs the business handler
        /// itself. Any exception goes to HandleError.
        /// </summary>
        private void cboEmployee_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            try
            {
                // In the Scheduler application, resources of type AssistantRoom or higher skip all
                // of this, including the provider label update.
                if ((_booking.Resource.ResourceType >= (int)ResourceType.AssistantRoom) && OpusGlobal.Instance().App.MinorType == MinorApplicationType.Scheduler)
                {
                    return;
                }
                else
                {
                    lblPrideProvider.Text = cboEmployee.Text;
                    if (!_loadingData)
                    {
                        // Bookings are repopulated only when the user can actually choose between
                        // employees.
                        if (cboEmployee.Enabled && cboEmployee.Items.Count > 1)
                        {
                            this.PopulateBookings();
                        }
                        // -1 is stored when nothing is selected.
                        int employeeID = -1;
                        if (cboEmployee.SelectedValue != null)
                        {
                            employeeID = (int)cboEmployee.SelectedValue;
                        }
                        _booking.RespEmployeeID = employeeID;
                        OpusGlobal gl = OpusGlobal.Instance();
                        // When the form was opened from a search, the business is fixed to the
                        // booking's own and the combo is disabled. The flag is cleared before the
                        // explicit business handler call, so that call runs normally.
                        if (_fromSearch)
                        {
                            _loadingData = true;
                            cboBusiness.DataSource = gl.DSControlFiller.Business.Select("ActorID IN (" + _booking.BusinessID + ")");
                            cboBusiness.Enabled = false;
                            cboBusiness.DisplayMember = "CompanyName";
                            cboBusiness.ValueMember = "ActorID";
                            _loadingData = false;
                            cboBusiness_SelectedIndexChanged(this, new EventArgs());
                            return;
                        }
                        if (_objUI.groupSettings[PlannerSettings.PlannerSettUseBusiness].ValueToBool())
                        {
                            // With the business setting on, no employee means nothing to derive.
                            // This return happens before _loadingData is raised.
                            if (employeeID <= 0)
                            {
                                return;
                            }
                            _loadingData = true;
                            if (_workinghours.Count > 0)
                            {
                                // First pass: collects the business of each working hour on the
                                // booking's resource and day that belongs to this employee and
                                // fully covers the booking. For a booking from 09:00 to 10:00, a
                                // 08:00–12:00 hour qualifies but a 09:30–12:00 hour does not.
                                string businessIDs = "", sep = ""; bool nonSpecific = false;
                                foreach (WorkingHour workingHour in _workinghours)
                                {
                                    if (workingHour.Resource == _booking.Resource && workingHour.Date.Date == _booking.Date.Date)
                                    {
                                        if (workingHour.RespEmployeeID == employeeID && workingHour.StartTime <= _booking.StartTime && workingHour.EndTime >= _booking.EndTime)
                                        {
                                            businessIDs += sep + workingHour.BusinessID;
                                            sep = ",";
                                            // BusinessID 0 marks a working hour that is not tied
                                            // to a business.
                                            if (workingHour.BusinessID == 0)
                                                nonSpecific = true;
                                        }
                                    }
                                }
                                // If any matching hour is non-specific, the list is replaced by
                                // every business linked to the employee in BusinessEmployee.
                                if (nonSpecific)
                                {
                                    //  business employees:
                                    DataRow[] rows = gl.DSControlFiller.BusinessEmployee.DataSet.Tables["BusinessEmployee"].Select("Employee_ID = " + employeeID);
                                    businessIDs = "";
                                    sep = "";
                                    foreach (DataRow dr in rows)
                                    {
                                        businessIDs = businessIDs + sep + dr["Business_ID"];
                                        sep = ", ";
                                    }
                                    if (businessIDs != "")
                                    {
                                        cboBusiness.DataSource = gl.DSControlFiller.Business.Select("ActorID IN (" + businessIDs + ")");
                                        cboBusiness.DisplayMember = "CompanyName";
                                        cboBusiness.ValueMember = "ActorID";
                                        // Cleared before SelectedValue is set, so the selection of
                                        // the booking's business is not treated as a load.
                                        _loadingData = false;
                                        foreach (DSControlFiller.BusinessRow drq in gl.DSControlFiller.Business.Select("ActorID IN (" + businessIDs + ")"))
                                        {
                                            // The booking's business is selected only if it is
                                            // among the employee's linked businesses. Otherwise
                                            // the combo keeps its default selection.
                                            if (drq.ActorID == _booking.BusinessID)
                                            {
                                                cboBusiness.SelectedValue = _booking.BusinessID;
                                            }
                                        }
                                    }
                                }
                                else
                                {
                                    // Second pass, used when no single hour of this employee
                                    // covers the booking. It takes hours that contain the booking
                                    // start and chains them with adjacent hours of the same
                                    // employee and business, checking whether together they reach
                                    // the booking end.
                                    if (businessIDs == "")
                                    {
                                        //  loop these times again but only should be fulfilled by one workinghour or business:
                                        foreach (WorkingHour workingHour in _workinghours)
                                        {
                                            if (workingHour.Resource == _booking.Resource && workingHour.Date.Date == _booking.Date.Date)
                                            {
                                                if (workingHour.StartTime <= _booking.StartTime && workingHour.EndTime >= _booking.StartTime)
                                                {
                                                    //  workingHour contains booking starttime
                                                    int minDuration = workingHour.EndTime.ToMinutes;
                                                    // minDuration moves forward to the end of any hour
                                                    // that touches it. maxDuration moves back to the
                                                    // start of an hour that spans it. Example: hours
                                                    // 08:00–10:00 and 10:00–12:00 with a booking from
                                                    // 09:00 to 11:00 give min 720 and max 600, so the
                                                    // business is accepted.
                                                    int maxDuration = _booking.EndTime.ToMinutes;
                                                    foreach (WorkingHour comparingWorkingHour in _workinghours)
                                                    {
                                                        if (workingHour.Resource == comparingWorkingHour.Resource && workingHour.Date.Date == comparingWorkingHour.Date.Date)
                                                        {
                                                            // The compared hours must share the employee and
                                                            // business of the hour that holds the start, which
                                                            // is not necessarily the employee selected in the
                                                            // combo.
                                                            if (workingHour.RespEmployeeID == comparingWorkingHour.RespEmployeeID && workingHour.BusinessID == comparingWorkingHour.BusinessID)
                                                            {
                                                                if (comparingWorkingHour.StartTime.ToMinutes <= minDuration)
                                                                {
                                                                    if (comparingWorkingHour.EndTime.ToMinutes >= minDuration)
                                                                    {
                                                                        minDuration = comparingWorkingHour.EndTime.ToMinutes;
                                                                    }
                                                                }
                                                                if (comparingWorkingHour.StartTime.ToMinutes <= maxDuration)
                                                                {
                                                                    if (comparingWorkingHour.EndTime.ToMinutes >= maxDuration)
                                                                    {
                                                                        maxDuration = comparingWorkingHour.StartTime.ToMinutes;
                                                                    }
                                                                }
                                                            }
                                                        }
                                                    }
                                                    // Coverage counts as unbroken when the
                                                    // forward-extended end reaches or passes the
                                                    // pulled-back start.
                                                    if (minDuration >= maxDuration)
                                                    {
                                                        businessIDs += sep + workingHour.BusinessID;
                                                        sep = ",";
                                                    }
                                                }
                                            }
                                        }
                                    }
                                    // If neither pass found a business, the booking's current
                                    // business is the only choice.
                                    if (businessIDs != "")
                                    {
                                        cboBusiness.DataSource = gl.DSControlFiller.Business.Select("ActorID IN (" + businessIDs + ")");
                                    }
                                    else
                                    {
                                        cboBusiness.DataSource = gl.DSControlFiller.Business.Select("ActorID IN (" + _booking.BusinessID + ")");
                                    }
                                }
                            }
                            else
                            {
                                // With no working hours at all, the business is fixed to the
                                // booking's and the combo is locked.
                                cboBusiness.DataSource = gl.DSControlFiller.Business.Select("ActorID IN (" + _booking.BusinessID + ")");
                                cboBusiness.Enabled = false;
                            }
                            // Every path through the business-setting branch ends here and
                            // notifies the business handler with the flag cleared.
                            cboBusiness.DisplayMember = "CompanyName";
                            cboBusiness.ValueMember = "ActorID";
                            _loadingData = false;
                            cboBusiness_SelectedIndexChanged(this, new EventArgs());
                        }
                        else
                        {
                            // Without the business setting, the combo is enabled if the selected
                            // employee has a non-specific hour on this resource and day. Nothing
                            // in this branch disables it.
                            _loadingData = true;
                            foreach (WorkingHour workingHour in _workinghours)
                            {
                                if (workingHour.Resource == _booking.Resource)
                                {
                                    // Only a selected employee can match. A
                                    // non-specific working hour for this employee on this day lets
                                    // the user pick the business.
                                    if ((workingHour.Date.Date == _booking.Date.Date) && cboEmployee.SelectedValue != null && (workingHour.RespEmployeeID == (int)cboEmployee.SelectedValue) && (workingHour.BusinessID == 0))
                                    {
                                        cboBusiness.Enabled = true;
                                    }
                                }
                            }
                            // 0 is used when no employee is selected, which normally matches no
                            // BusinessEmployee rows.
                            int employeeId = 0;
                            if (cboEmployee.SelectedValue != null)
                            {
                                employeeId = (int)cboEmployee.SelectedValue;
                            }

                            DataRow[] rows = gl.DSControlFiller.BusinessEmployee.DataSet.Tables["BusinessEmployee"].Select("Employee_ID = " + employeeId);
                            {
                                string businessIDs = "", sep = "";
                                foreach (DataRow dr in rows)
                                {
                                    businessIDs = businessIDs + sep + dr["Business_ID"];
                                    sep = ", ";
                                }
                                // When the employee has no linked businesses, the previous data
                                // source stays in place.
                                if (businessIDs != "")
                                    cboBusiness.DataSource = gl.DSControlFiller.Business.Select("ActorID IN (" + businessIDs + ")");
                                cboBusiness.DisplayMember = "CompanyName";
                                cboBusiness.ValueMember = "ActorID";
                                _loadingData = false;
                                //  we want to have the right business shown:
                                if (businessIDs != "")
                                foreach (DSControlFiller.BusinessRow drq in gl.DSControlFiller.Business.Select("ActorID IN (" + businessIDs + ")"))
                                {
                                    if (drq.ActorID == _booking.BusinessID)
                                    {
                                        cboBusiness.SelectedValue = _booking.BusinessID;
                                    }
                                }
                                cboBusiness_SelectedIndexChanged(this, new EventArgs());
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }
        #endregion
        #region cboPrideProvider1
        /// <summary>
        /// Updates the provider 1 period array when not loading, but only for treatment rooms or
        /// outside the Scheduler application. A null SelectedValue makes the cast throw, and
        /// HandleError catches it.
        /// </summary>
        private void cboPrideProvider1_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            try
            {
                if (!_loadingData)
                {
                    if (_booking.Resource.ResourceType == (int)ResourceType.TreatmentRoom || OpusGlobal.Instance().App.MinorType != MinorApplicationType.Scheduler)
                        ChangeEmployeePeriodArray(arrEmployee4, ePride.Provider1, (int)cboPrideProvider1.SelectedValue);
                }
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }
        #endregion
        #region cboPrideProvider2
        /// <summary>
        /// Same as the provider 1 handler, but it uses arrEmployee5 and Provider2.
        /// </summary>
        private void cboPrideProvider2_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            try
            {
                if (!_loadingData)
                {
                    if (_booking.Resource.ResourceType == (int)ResourceType.TreatmentRoom || OpusGlobal.Instance().App.MinorType != MinorApplicationType.Scheduler)
                    {
                        ChangeEmployeePeriodArray(arrEmployee5, ePride.Provider2, (int)cboPrideProvider2.SelectedValue);
                    }
                }
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }
        #endregion
        #endregion
        #region Texts
        #region txtPride
        /// <summary>
        /// Runs PrideChanged on every text change, including each keystroke.
        /// </summary>
        private void txtPride_TextChanged(object sender, System.EventArgs e)
        {
            try
            {
                PrideChanged();
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }
        /// <summary>
        /// On leaving the field, asks whether to apply a duration change when _increased or
        /// _decreased is set. A Yes answer calls PrideChanged(true). _increased is checked first,
        /// so only one question is asked.
        /// </summary>
        private void txtPride_Leave(object sender, System.EventArgs e)
        {
            try
            {
                if (_increased)
                {
                    if (UserMessage.ShowQuestion(this, Properties.Resources.ResText_IncreasedDuration + "\n" + Properties.Resources.ResText_IncreasedDurationAdd) == DialogResult.Yes)
                    {
                        PrideChanged(true);
                    }
                }
                else if (_decreased)
                {
                    if (UserMessage.ShowQuestion(this, Properties.Resources.ResText_DecreasedDuration + "\n" + Properties.Resources.ResText_DecreasedDurationReduce) == DialogResult.Yes)
                    {
                        PrideChanged(true);
                    }
                }
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }
        #endregion
        #region txtLength
        /// <summary>
        /// Recomputes the duration on every text change.
        /// </summary>
        private void txtLength_TextChanged(object sender, System.EventArgs e)
        {
            try
            {
                ChangeDuration();
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }
        #endregion
        #region txtBooking
        /// <summary>
        /// Copies the text into the booking description and marks it dirty, except while the form
        /// is filling controls from code, so programmatic loads do not count as edits.
        /// </summary>
        private void txtBooking_TextChanged(object sender, System.EventArgs e)
        {
            try
            {
                if (!_loadingData)
                {
                    _booking.Description = txtBooking.Text;
                    opusAppGrid.Refresh();     //  update the text on appointment screen
                    _txtBookingTextDirty = true;
                }
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }
        #endregion
        #endregion
        #endregion

        /// <summary>
        /// Opens the predefined booking text dialog modally, owned by this form. Its result is not
        /// read here.
        /// </summary>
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
