/*
 * Manages the booking form's treatment list, price display, patient loading, SMS settings and
 * free-time search. SetTreatment copies _booking.Treatments into _table, which is bound to
 * gridTreatment, and writes the total to lblTotal. DeleteTreatment then removes entries from the
 * list and the table at the same index, so the two must stay in the same order. The list buttons
 * store a ghost list through GhostListSelected, and GetNextPatient then steps through that list,
 * loading each entry's patient, periods and treatments into _booking. _loadingData is raised
 * around programmatic updates and is read by EnableControls. _tempPatient holds the last patient
 * loaded, which EnableControls copies back into the booking.
 */
using System;
using System.Drawing;
using System.Collections;
using System.ComponentModel;
using System.Data;
using System.Windows.Forms;
using OPUS.UI.General;
using Infragistics.Win;
using Infragistics.Win.UltraWinGrid;
using OPUS.UI.Scheduler.Properties;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.Main;

namespace OPUS.UI.Scheduler
{
    internal partial class frmBooking : frmBase
    {
        #region Private methods
        /// <summary>
        /// Builds the three-column _table (an editable IsMain flag and read-only PrintoutText and
        /// Price) and a DataGrid style mapped to it. It must run before SetTreatment,
        /// DeleteTreatment or ResizeColumns, because they use _table and TableStyles[0].
        /// </summary>
        private void IniGridTreatment()
        {
            // Clearing first makes the style added below the only one, so TableStyles[0] in
            // ResizeColumns refers to it.
            gridTreatment.TableStyles.Clear();

            _table = new DataTable("Treatments");
            // With AllowNew off the grid shows no append row, so rows only come from SetTreatment.
            _table.DefaultView.AllowNew = false;

            DataColumn dtcIsMain = new DataColumn("IsMain", Type.GetType("System.Boolean"));
            dtcIsMain.ReadOnly = false;
            dtcIsMain.AllowDBNull = false;
            // With AllowDBNull off and a default of false, the IsMain check box always holds a
            // real boolean.
            dtcIsMain.DefaultValue = false;
            _table.Columns.Add(dtcIsMain);

            DataColumn dtcText = new DataColumn("PrintoutText", Type.GetType("System.String"));
            dtcText.ReadOnly = true;
            _table.Columns.Add(dtcText);

            DataColumn dtcPrice = new DataColumn("Price", Type.GetType("System.Decimal"));
            dtcPrice.ReadOnly = true;
            _table.Columns.Add(dtcPrice);

            gridTreatment.DataSource = _table;

            DataGridTableStyle tableStyle = new DataGridTableStyle();
            // The mapping name must equal the DataTable name "Treatments" for the grid to apply
            // this style.
            tableStyle.MappingName = "Treatments";

            // These indexes follow the order in which the three columns are created below, so
            // reordering those calls means changing these values too.
            colType.Main = 0;
            colType.PrintoutText = 1;
            colType.Price = 2;

            gridTreatment.OpusCreateBoolColumn(ref tableStyle, "IsMain", Properties.Resources.frmBooking_gridTreatment_Main_Text);
            gridTreatment.OpusCreateTextBoxColumn(ref tableStyle, "PrintoutText", Properties.Resources.frmBooking_gridTreatment_Treatment_Text);
            gridTreatment.OpusCreateTextBoxColumn(ref tableStyle, "Price", Properties.Resources.frmBooking_gridTreatment_Price_Text);

            tableStyle.RowHeadersVisible = false;
            tableStyle.GridLineStyle = DataGridLineStyle.None;

            // Only Main and Price get fixed widths; ResizeColumns gives PrintoutText whatever
            // width remains.
            tableStyle.GridColumnStyles[colType.Main].Width = 40;
            tableStyle.GridColumnStyles[colType.Price].Width = 50;
            tableStyle.GridColumnStyles[colType.Price].Alignment = HorizontalAlignment.Right;

            gridTreatment.TableStyles.Add(tableStyle);

            gridTreatment.ColumnHeadersVisible = true;
            gridTreatment.CaptionVisible = false;
            gridTreatment.RowHeadersVisible = false;

            ResizeColumns();
        }

        /// <summary>
        /// Returns the Visible state of the first direct child whose type is exactly VScrollBar.
        /// Derived scroll bar types do not match, and false is returned when no such child exists.
        /// </summary>
        bool IsScrollBarVisible(Control aControl)
        {
            foreach (Control ctrl in aControl.Controls)
            {
                if (ctrl.GetType().Equals(typeof(VScrollBar)))
                {
                    return ctrl.Visible;
                }
            }
            return false;
        }

        /// <summary>
        /// Stretches the text column to fill the grid. For example, a client width of 400 with a
        /// visible scroll bar 17 wide gives edge 379, minus 40 and 50 for the fixed columns, which
        /// leaves 289. Without the scroll bar the result is 306.
        /// </summary>
        private void ResizeColumns()
        {
            var scroll = IsScrollBarVisible(gridTreatment);

            int width = 0;
            int edge = gridTreatment.ClientSize.Width - 4;
            if (scroll)
            {
                edge -= SystemInformation.VerticalScrollBarWidth;
            }

            width += gridTreatment.TableStyles[0].GridColumnStyles[colType.Main].Width;
            width += gridTreatment.TableStyles[0].GridColumnStyles[colType.Price].Width;
            gridTreatment.TableStyles[0].GridColumnStyles[colType.PrintoutText].Width = edge - width;
        }

        /// <summary>
        /// Rebuilds the grid rows from _booking.Treatments in list order, so row i always matches
        /// Treatments[i], which DeleteTreatment relies on. An empty list clears the table and shows
        /// a total of 0.
        /// </summary>
        private void SetTreatment()
        {
            _loadingData = true;
            decimal price = 0;
            bool isMainTreatment = false;

            // This first pass only finds out whether any treatment is main. It must finish before
            // the rows are built, so the default below is not applied when a later treatment is
            // already main.
            foreach (Treatment treatment in _booking.Treatments)
            {
                if (treatment.IsMain)
                {
                    isMainTreatment = true;
                }
            }

            _table.Rows.Clear();
            int i = 0;
            foreach (Treatment treatment in _booking.Treatments)
            {
                // When no treatment is main, the first one is marked main on the booking object
                // itself, not just in the grid. For example, three treatments with none main leave
                // the first one main afterwards.
                if (i == 0 && !isMainTreatment)
                {
                    treatment.IsMain = true;
                }
                DataRow row = _table.NewRow();
                row.BeginEdit();
                row["IsMain"] = treatment.IsMain;
                row["PrintoutText"] = treatment.PrintoutText;
                row["Price"] = treatment.Price;
                row.EndEdit();
                _table.Rows.Add(row);
                // The total is summed from Treatment.Price. DeleteTreatment later parses this text
                // back to subtract from it.
                price += treatment.Price;
                i++;
            }

            lblTotal.Text = price.ToString();
            gridTreatment.DataSource = _table;
            ResizeColumns();
            gridTreatment.Refresh();

            _loadingData = false;
        }

        /// <summary>
        /// Clears the four rate labels and the amount box, then fills them from the Price row that
        /// matches the selected tree node and the selected price list. The node's Tag must be a
        /// DataRowView or null, because the cast throws on anything else.
        /// </summary>
        private void LoadPrices()
        {
            lblLow.Text = "";
            lblMiddle.Text = "";
            lblHigh.Text = "";
            lblOwn.Text = "";
            txtAmount.Text = "";

            TreeNode anode = treeTreatment.SelectedNode;
            if (anode != null)
            {
                DataRowView dvrTreatment = (DataRowView)anode.Tag;
                if (dvrTreatment != null)
                {
                    // Only nodes backed by a row of the "Price" table show prices. Other nodes
                    // leave the labels empty and skip SetPrice.
                    if (dvrTreatment.Row.Table.TableName == "Price")
                    {
                        string treatment = dvrTreatment["TreatmentGUID"].ToString();
                        DataRowView dvrPriceList = (DataRowView)cboPriceList.SelectedItem;
                        if (dvrPriceList != null)
                        {
                            // The child view is used only to reach the Price table. Select then
                            // searches the whole table, which is why the filter also names the
                            // price list GUID.
                            var picklist = dvrPriceList.CreateChildView("Price");
                            // Both GUIDs are placed inside single quotes, giving a filter of the
                            // form TreatmentGUID = '<treatment>' AND PriceListGUID = '<list>'.
                            string filter = "TreatmentGUID = '" + treatment + "' AND PriceListGUID = '" +
                                                 cboPriceList.SelectedValue + "'";
                            DataRow[] rows = picklist.Table.Select(filter);

                            if (rows.Length != 0)
                            {
                                // When several rows match, only the first is shown. A null rate is
                                // shown as "0", not as an empty string.
                                DataRow row = rows[0];

                                if (row["Rate1"] != DBNull.Value)
                                {
                                    lblLow.Text = row["Rate1"].ToString();
                                }
                                else
                                {
                                    lblLow.Text = "0";
                                }
                                if (row["Rate2"] != DBNull.Value)
                                {
                                    lblMiddle.Text = row["Rate2"].ToString();
                                }
                                else
                                {
                                    lblMiddle.Text = "0";
                                }
                                if (row["Rate3"] != DBNull.Value)
                                {
                                    lblHigh.Text = row["Rate3"].ToString();
                                }
                                else
                                {
                                    lblHigh.Text = "0";
                                }
                                if (row["Rate4"] != DBNull.Value)
                                {
                                    lblOwn.Text = row["Rate4"].ToString();
                                }
                                else
                                {
                                    lblOwn.Text = "0";
                                }
                            }
                        }
                        // SetPrice runs for every Price node, including the case where no price
                        // list is selected or nothing matched and the labels stay empty.
                        SetPrice();
                    }
                }
            }
        }

        private void RefreshTreatments()
        {
            // The treatment grid is rebuilt before the appointment grid is repainted.
            SetTreatment();
            opusAppGrid.Refresh();
        }

        /// <summary>
        /// Removes the treatment at the grid's current position from both _booking.Treatments and
        /// _table, then subtracts its price from the total shown. The form is marked modified even
        /// when the grid was empty.
        /// </summary>
        private void DeleteTreatment(Object sender, EventArgs e)
        {
            CurrencyManager cm = (CurrencyManager)gridTreatment.BindingContext[gridTreatment.DataSource, gridTreatment.DataMember];

            if (cm.Count != 0)
            {
                decimal price = 0;
                // The index is read before the position moves, so the row removed is the one that
                // was selected. For example, with three rows and position 2, the cursor moves to 1
                // and Treatments[2] and row 2 are removed.
                int index = cm.Position;
                if (index > 0)
                {
                    cm.Position = index - 1;
                }
                _booking.Treatments.RemoveAt(index);
                DataRow drow = _table.Rows[index];

                if (drow["Price"] != DBNull.Value)
                {
                    price = (decimal)drow["Price"];
                }

                drow.Delete();
                if (cm != null)
                {
                    cm.Refresh();
                }
                // The total is parsed from the label instead of being summed again, so the label
                // must still hold a number written by SetTreatment or an earlier delete. Deleting
                // the main treatment does not pick a new main until SetTreatment runs again.
                decimal totalPrice = Convert.ToDecimal(lblTotal.Text);
                totalPrice -= price;
                lblTotal.Text = totalPrice.ToString();
            }
            gridTreatment.Refresh();
            opusAppGrid.Refresh();
            SetModified(true);
        }

        /// <summary>
        /// Loads the patient by ID. When a row is found, it replaces _booking.Patient, colours the
        /// patient by health group at the current time and keeps a copy in _tempPatient. Whether or
        /// not a row is found, the booking's periods, text, category and grid blocking are reset
        /// and SetAutoPeriod runs. If no row is found, the previous patient stays.
        /// </summary>
        private void GetPatient(int patientID)
        {
            DataSet ds = OpusGlobal.Instance().MainWebService.GetPatientDynamicByID(PatientDataSelection.ItemInfo, patientID);

            if (ds.Tables["Patient"].Rows.Count != 0)
            {
                DataRow row = ds.Tables["Patient"].Rows[0];
                _booking.Patient = new Patient(row);

                _booking.PatientColor = objUI.GetPatientColour(false, _booking.GetPatientHealthGroup(DateTime.Now));

                _tempPatient = _booking.Patient;
            }

            RefreshPatientInfo();
            _booking.Periods.Clear();
            txtBooking.Text = "";
            cboCategory.SelectedIndex = 0;
            opusAppGrid.ResetBlocking();
            opusAppGrid.Refresh();

            SetAutoPeriod();
        }

        /// <summary>
        /// Decides _validSMS and fills _smsArray from the stored messages for this booking, then
        /// sets chkSMS and grpSMS to match. Nothing is enabled unless either the booking's patient
        /// or _tempPatient has a non-zero ActorID.
        /// </summary>
        private void SetSMS()
        {
            _validSMS = true;
            _smsArray = new ArrayList();

            bool tempPatientIsNotNull = _tempPatient != null;
            if (_booking.Patient.ActorID != 0 || (tempPatientIsNotNull && _tempPatient.ActorID != 0))
            {
                // attempt to set patient's guardians phone - if patient has not set notification
                if (OpusGlobal.Instance().IsSMSToGuardianEnabled() && !_booking.Patient.SMS)
                {
                    // A mobile number found here is written onto the patient, and the patient's
                    // SMS flag is set to true. If no number is found, SMS is marked invalid.
                    string mobile = GetPatientOrGuardiansMobile(_booking);

                    if (!String.IsNullOrEmpty(mobile))
                    {
                        _booking.Patient.PhoneMobile = mobile;
                        _booking.Patient.SMS = true;
                    }
                    else
                    {
                        _validSMS = false;
                    }
                }

                // Because of short-circuiting, HandleCreateSMS is only called here when the user
                // lacks update access to SMS templates. When this condition fails, chkSMS and
                // grpSMS are left as they were by this method.
                if (_objSMS.TestSMS() == SMS_State.ValidSms
                    && _validSMS
                    && !String.IsNullOrEmpty(_booking.Patient.PhoneMobile)
                    && (OpusGlobal.Instance().Permission.HasAccess(Entity.SMSTemplate, Permission.UpdateAccess)
                        || _objSMS.HandleCreateSMS(_booking.Patient.PhoneMobile, _booking.Patient.SMS)))
                {
                    _dsSMS = _objSMS.GetSMSByBookingID(_booking.BookingID);
                    _smsArray = _objSMS.ConvertSMSDataSetToArrayList(_dsSMS, _booking.BookingID, SMS_Type.BookingBySms);

                    // Both flags are reset before the loop, so they reflect only the messages
                    // stored for this booking.
                    _booking.ThankYouForVisitingSms = false;
                    _booking.HasSalesOfferSms = false;

                    if (_smsArray.Count != 0)
                    {
                        foreach (DataSMS sms in _smsArray)
                        {
                            // One invalid stored message marks the whole set invalid, and then
                            // chkSMS is not ticked here.
                            if (!sms.ValidOpusSMS)
                            {
                                _validSMS = false;
                            }

                            if (sms.SMSType == SMS_Type.ThankYouForVisitingSms)
                            {
                                _booking.ThankYouForVisitingSms = true;
                            }

                            if (sms.SMSType == SMS_Type.SalesOfferSMS)
                            {
                                _booking.HasSalesOfferSms = true;
                            }
                        }

                        if (_validSMS)
                        {
                            chkSMS.Checked = true;
                        }
                    }
                    else if (_booking.SMSReminder == null || _booking.SMSReminder == DBNull.Value || (bool)_booking.SMSReminder)
                    {
                        bool isChecked = _booking.Patient.SMS || (_booking.SMSReminder != null && _booking.SMSReminder != DBNull.Value && (bool)_booking.SMSReminder);

                        chkSMS.Checked = _objSMS.HandleCreateSMS(_booking.Patient.PhoneMobile, isChecked);
                    }

                    // A zero ActorID means only _tempPatient had an ID, so the box is cleared and
                    // the group disabled. IniSMS runs after the box is cleared.
                    if (_booking.Patient.ActorID == 0)
                    {
                    chkSMS.Checked = false;
                    IniSMS();
                    grpSMS.Enabled = false;
                }
                else
                {
                    if (_validSMS)
                    {
                        grpSMS.Enabled = true;
                        // _loadingData is raised around IniSMS, so control changes made during it
                        // are treated as loading.
                        _loadingData = true;
                        IniSMS();
                        _loadingData = false;
                    }
                    else
                    {
                        chkSMS.Checked = false;
                        grpSMS.Enabled = false;
                    }
                }

                // This last check can disable the group again after the branch above enabled it,
                // whenever the user lacks template access and HandleCreateSMS refuses.
                if (!OpusGlobal.Instance().Permission.HasAccess(Entity.SMSTemplate, Permission.UpdateAccess)
                    && !_objSMS.HandleCreateSMS(_booking.Patient.PhoneMobile, _booking.Patient.SMS))
                {
                    chkSMS.Checked = false;
                    grpSMS.Enabled = false;
                    }
                }
            }
            else
            {
                _validSMS = false;
                chkSMS.Checked = false;
                grpSMS.Enabled = false;
            }
        }

        /// <summary>
        /// Moves _listPos forward one entry and loads that entry into the booking. GetPatient
        /// resets the periods first, and then the ghost booking's header, periods and treatments
        /// replace the current ones. It returns false when _list is null or exhausted, and _listPos
        /// is advanced even then. For example, with two items and _listPos at 1, it becomes 2 and
        /// false is returned.
        /// </summary>
        private bool GetNextPatient()
        {
            _listPos++;
            bool isOK = false;

            if (_list != null && _listPos <= _list.Count - 1)
            {
                OpusGhostListItem item = _list[_listPos];
                GetPatient(item.PatientID);
                if (item.BookingHistory != null)
                {
                    _booking.OriginalBookingID = item.BookingHistory.OriginalBooking_ID;
                }
                // A null dataset skips the ghost data, but InitBooking, SetTreatment and the true
                // result still follow.
                DataSet ds = OpusGlobal.Instance().SchedulerWebService.GetGhostBookingByID(item.GhostBookingID);
                if (ds != null)
                {
                    if (ds.Tables["GhostBooking"].Rows.Count != 0)
                    {
                        DataRow row = ds.Tables["GhostBooking"].Rows[0];

                        _booking.AllDayEvent = (bool)row["AllDayEvent"];

                        if (row["BookingCategory_GUID"] != DBNull.Value)
                            _booking.BookingCategoryGUID = row["BookingCategory_GUID"].ToString();
                        if (row["BookingCode"] != DBNull.Value)
                            _booking.BookingCode = Convert.ToInt32(row["BookingCode"]);

                        _booking.Busy = (bool)row["Busy"];
                        _booking.Description = row["Description"].ToString();
                        // The start hour and minute are kept, and only the duration is taken from
                        // the ghost booking.
                        _booking.ChangeTime(_booking.StartHour, _booking.StartMinute, (int)row["Duration"]);
                        _booking.IsRecurring = (bool)row["IsRecurring"];
                        _booking.Private = (bool)row["Private"];
                    }

                    // Periods are sorted by PeriodStart, but their stored times are not used: each
                    // one is placed straight after the previous one, starting at the booking's
                    // start. For example, with a 09:00 start and durations of 15 and 30, the
                    // periods begin at 09:00 and 09:15.
                    DataView dvw = ds.Tables["Period"].DefaultView;
                    dvw.Sort = "PeriodStart";
                    DateTime date = new DateTime(_booking.Date.Year, _booking.Date.Month, _booking.Date.Day, _booking.StartHour, _booking.StartMinute, 0);

                    _booking.Periods.Clear();
                    foreach (DataRowView rowView in dvw)
                    {
                        DataRow row = rowView.Row;
                        DateTime nextPeriodTime = date;

                        Color colour = objUI.defaultColour;
                        ePride period = ePride.None;

                        if (row["Colour"] != DBNull.Value)
                        {
                            colour = Color.FromArgb((int)row["Colour"]);
                        }
                        if (row["Pride"] != DBNull.Value)
                        {
                            period = (ePride)Convert.ToInt32(row["Pride"]);
                        }
                        // A period with no employee and a Free1 or Free2 pride gets the fixed
                        // colour for that pride, overriding any stored colour.
                        if (row["Employee_ID"] == DBNull.Value)
                        {
                            if (period == ePride.Free1)
                            {
                                colour = OPUSColours.PrideColourFree1;
                            }
                            else if (period == ePride.Free2)
                            {
                                colour = OPUSColours.PrideColourFree2;
                            }
                        }

                        Period newPeriod = new Period((int)row["PeriodID"], _booking, nextPeriodTime.Hour, nextPeriodTime.Minute, (int)row["PeriodDuration"], ePosition.pos1, "", colour, period);
                        if (row["Employee_ID"] == DBNull.Value)
                        {
                            newPeriod.EmployeeID = 0;
                        }
                        else
                        {
                            newPeriod.EmployeeID = (int)row["Employee_ID"];
                        }

                        _booking.Periods.Add(newPeriod);
                        date = date.AddMinutes(newPeriod.Duration);
                    }

                    // Treatments
                    Color treatmentColour = Color.White;
                    // Treatment colour starts at white. If several main treatments carry a colour,
                    // the last one read wins.
                    decimal cost = 0;
                    // The booking's current treatments are replaced by those of the ghost booking.
                    _booking.Treatments.Clear();
                    foreach (DataRow row in ds.Tables["lnkBookingTreatment"].Rows)
                    {
                        decimal price = 0;
                        string printout = "";
                        string name = "";
                        bool main = false;
                        if (row["Amount"] != DBNull.Value)
                            price = (decimal)row["Amount"];
                        if (row["Text"] != DBNull.Value)
                            printout = row["Text"].ToString();
                        if (row["Name"] != DBNull.Value)
                            name = row["Name"].ToString();
                        if (row["IsMain"] != DBNull.Value)
                        {
                            main = (bool)row["IsMain"];
                            if (main && row["ColourInScheduler"] != DBNull.Value)
                            {
                                treatmentColour = Color.FromArgb((int)row["ColourInScheduler"]);
                            }
                        }

                        // lnkBookingTreatmentID and ItemCodeGroup_ID are cast directly, so those
                        // columns must not be DBNull. A null Amount counts as 0 in the cost.
                        Treatment treatment = new Treatment((int)row["lnkBookingTreatmentID"], row["Treatment_GUID"].ToString(), printout, name, price, main, (Int32)row["ItemCodeGroup_ID"]);
                        if (row["PriceRateType"] != DBNull.Value)
                            treatment.PriceRateType = (ePriceRate)Convert.ToInt32(row["PriceRateType"]);
                        if (row["PriceList_GUID"] != DBNull.Value)
                            treatment.PriceList_GUID = row["PriceList_GUID"].ToString();
                        if (row["InsurancePriceList_GUID"] != DBNull.Value)
                            treatment.InsurancePriceList_GUID = row["InsurancePriceList_GUID"].ToString();
                        if (row["DentalRecord_ID"] != DBNull.Value)
                            treatment.DentalRecord_ID = (int?)row["DentalRecord_ID"];

                        _booking.Treatments.Add(treatment);
                        cost += price;
                    }
                    _booking.Cost = cost;
                    _booking.TreatmentColor = treatmentColour;
                }

                // The form controls and the treatment grid are refreshed from the booking that was
                // just loaded.
                InitBooking();
                txtLength.Text = _booking.Duration.ToString();
                opusAppGrid.MaxRow = _booking.EndTime;
                SetPrideText();
                SetTreatment();
                opusAppGrid.Refresh();
                isOK = true;
            }

            return isOK;
        }

        /// <summary>
        /// Handler for a newly created patient; it is attached only while cmdNewPatientClick runs.
        /// It loads the new actor the same way GetPatient does, but takes the health group at the
        /// booking date, and passes errors to HandleError.
        /// </summary>
        private void PatientCreated(object sender, OpusActorEventArgs e)
        {
            try
            {
                //-- Get record from UI.main > Actor and Patient
                DataSet ds = OpusGlobal.Instance().MainWebService.GetPatientDynamicByID(PatientDataSelection.ItemInfo, e.ActorID);

                if (ds.Tables["Patient"].Rows.Count != 0)
                {
                    DataRow row = ds.Tables["Patient"].Rows[0];
                    _booking.Patient = new Patient(row);

                    _booking.PatientColor = objUI.GetPatientColour(false, _booking.GetPatientHealthGroup(_booking.Date));

                    _tempPatient = _booking.Patient;
                }
                RefreshPatientInfo();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Opens the patient window with ID -1 while PatientCreated is attached. GetPatient then
        /// reloads whichever ActorID _booking.Patient holds, which is the new patient if
        /// PatientCreated has already run. Both combo boxes must have a selected value for the int
        /// casts to succeed.
        /// </summary>
        private void cmdNewPatientClick()
        {
            OpusGlobal opusGlobal = OpusGlobal.Instance();
            opusGlobal.PatientCreated += PatientCreated;
            opusGlobal.OpenPatientByID(this, new OpusActorEventArgs(-1, ActorType.Patient, false, false, (int)cboBusiness.SelectedValue, (int)cboEmployee.SelectedValue));
            GetPatient(_booking.Patient.ActorID);
            // Detaching afterwards stops later patient creations elsewhere from overwriting this
            // booking's patient.
            opusGlobal.PatientCreated -= PatientCreated;
            SetModified(true);
        }

        /// <summary>
        /// Only stores the list. _listPos is not reset here, so GetNextPatient continues from its
        /// current position.
        /// </summary>
        private void GhostListSelected(object sender, OpusGhostListEventArgs e)
        {
            try
            {
                _list = e.List;
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Joins the responsible employee's Resource_ID values with ", ". For example, rows 3 and 7
        /// give "3, 7", and no rows give an empty string. SearchFreeBlock compares this text with
        /// objUI.SearchResources, so the format and row order must match. Each call queries the web
        /// service again.
        /// </summary>
        private string GetResources()
        {
            string returnValue = "";

            DataSet ds = OpusGlobal.Instance().SchedulerWebService.GetEmployeeResourceByEmployeeID(_booking.RespEmployeeID);
            foreach (DataRow row in ds.Tables["lnkEmployeeResource"].Rows)
            {
                if (returnValue.Length == 0)
                {
                    returnValue = row["Resource_ID"].ToString();
                }
                else
                {
                    returnValue += ", " + row["Resource_ID"];
                }
            }

            return returnValue;
        }

        /// <summary>
        /// Looks for the next free slot for the booking and, if one is found, moves the booking's
        /// date, start and end to it and shows that date. Bookings dated before today are refused
        /// and the bookings are reloaded instead.
        /// </summary>
        private void SearchFreeBlock(int businessID)
        {
            if (_booking.Date < DateTime.Now.Date)
            {
                UserMessage.ShowInformation(Properties.Resources.frmbooking_CannotMoveBookingRegisterdInPast);
                PopulateBookings();
                return;
            }

            _movingBooking = true;
            byte direction = 1;
            int duration = _booking.Duration;

            DateTime startTime = _booking.Date.AddMinutes(_booking.Duration);
            int hour = objUI.groupSettings[PlannerSettings.MaxStart].ValueToInt32() / 60;
            int minute = objUI.groupSettings[PlannerSettings.MaxStart].ValueToInt32() / 60 - hour;
            DateTime eStart = new DateTime(startTime.Year, startTime.Month, startTime.Day, hour, minute, 0);

            hour = objUI.groupSettings[PlannerSettings.MinEnd].ValueToInt32() / 60;
            minute = objUI.groupSettings[PlannerSettings.MinEnd].ValueToInt32() / 60 - hour;
            // DateTime cannot take hour 24, so a 24:00 end becomes 23:59.
            if (hour == 24 && minute == 0)
            {
                hour = 23;
                minute = 59;
            }
            DateTime eEnd = new DateTime(startTime.Year, startTime.Month, startTime.Day, hour, minute, 0);

            string pride = "";

            // Each pride character is repeated timeUnit times. For example, "AB" with a time unit
            // of 3 becomes "AAABBB".
            byte maxSteps = (byte)_objUI.timeUnit;
            foreach (char prideChar in txtPride.Text.ToCharArray())
            {
                for (int i = 0; i < maxSteps; i++)
                {
                    pride += prideChar.ToString();
                }
            }
            Booking nextFreeTime;
            if (direction == 0)
            {
                DataSet ds;
                if (objUI.SearchDS != null && startTime.Ticks >= objUI.SearchStartDate.AddDays(1).Ticks &&
                    startTime.Ticks <= objUI.SearchEndDate.Ticks && _booking.RespEmployeeID.ToString() == objUI.SearchEmployees &&
                    GetResources() == objUI.SearchResources)
                {
                    ds = objUI.SearchDS;
                }
                else if (objUI.SearchDS != null)
                {
                    ds = objUI.GetDataForSearchFreeBooking(startTime.AddDays(-14), startTime, -1, _booking.RespEmployeeID.ToString(), GetResources());
                }
                else
                {
                    ds = objUI.GetDataForSearchFreeBooking(startTime.AddDays(-14), startTime, -1, _booking.RespEmployeeID.ToString(), GetResources());
                }
                nextFreeTime = objUI.SearchFreeBlock(this, direction, objUI.SearchStartDate, startTime, duration, _booking.RespEmployeeID.ToString(),
                    GetResources(), 0, false, pride, ds, false, businessID.ToString());
            }
            else
            {
                DataSet ds;
                // The cached search data is reused only when startTime lies between the cached
                // start and one day before the cached end, and the employee and resource strings
                // match exactly. Otherwise 14 days from startTime are fetched.
                if (objUI.SearchDS != null && startTime.Ticks >= objUI.SearchStartDate.Ticks &&
                    startTime.Ticks <= objUI.SearchEndDate.AddDays(-1).Ticks && _booking.RespEmployeeID.ToString() == objUI.SearchEmployees &&
                    GetResources() == objUI.SearchResources)
                {
                    ds = objUI.SearchDS;
                }
                else
                {
                    ds = objUI.GetDataForSearchFreeBooking(startTime, startTime.AddDays(14), -1, _booking.RespEmployeeID.ToString(), GetResources());
                }

                // The search ends at objUI.SearchEndDate even when fresh data was fetched for a
                // different range.
                nextFreeTime = objUI.SearchFreeBlock(this, direction, startTime, objUI.SearchEndDate, duration,
                    _booking.RespEmployeeID.ToString(), GetResources(), 0, false, pride, ds, false, businessID.ToString());
            }

            // When nothing is found the booking is unchanged and only _movingBooking is reset.
            if (nextFreeTime != null)
            {
                _booking.Date = nextFreeTime.Date;
                dtpDate.Value = _booking.Date;
                cboStart.Value = new DateTime(_booking.Date.Year, _booking.Date.Month, _booking.Date.Day, nextFreeTime.StartHour, nextFreeTime.StartMinute, 0);
                // RowEnd is set from RowStart plus the found duration. cboEnd is then written
                // while _loadingData is raised.
                _booking.RowEnd = _booking.RowStart + nextFreeTime.Duration;
                _loadingData = true;
                cboEnd.Value = new DateTime(_booking.Date.Year, _booking.Date.Month, _booking.Date.Day, _booking.EndHour, _booking.EndMinute, 0);
                _loadingData = false;

                // The appointment grid is switched to show only the booking's new date.
                Dates dates = new Dates();
                dates.Add(new DateToDisplay(dtpDate.Value));

                opusAppGrid.Dates = dates;
                opusAppGrid.MaxRow = _booking.EndTime;
                opusAppGrid.Refresh();
                PrideChanged(false);
            }
            _movingBooking = false;
        }

        /// <summary>
        /// A virtual resource disables the booking's detail controls, while the category controls
        /// are always enabled. A saved booking (ID above 0) also disables the patient and list
        /// buttons.
        /// </summary>
        private void EnableControls()
        {
            bool enabled = true;

            if (_booking.Resource.Virtual)
            {
                enabled = false;
            }

            cmdBookingCategory.Enabled = true;
            cboCategory.Enabled = true;

            if (!_loadingData)
            {
                // Outside loading, the booking's patient is reset to the last patient loaded.
                _booking.Patient = _tempPatient;
            }

            // The recall group is only touched when the patient has a customer number; otherwise
            // it keeps its current state.
            if (_booking.Patient.CustomerNumber != 0)
            {
                grpRecall.Enabled = enabled;
            }
            UpdateGrpSmsEnabled(enabled);
            treeTreatment.Enabled = enabled;
            gridTreatment.Enabled = enabled;
            cmdDeleteTreatment.Enabled = enabled;
            cmdNextFree.Enabled = enabled;
            RefreshPatientInfo();

            //Booking has been saved
            if (_booking.BookingID > 0)
            {
                enabled = false;
            }

            cmdNewPatient.Enabled = enabled;
            cmdAbsentee.Enabled = enabled;
            cmdCancelled.Enabled = enabled;
            cmdWaitinglist.Enabled = enabled;
        }
        #endregion

        /// <summary>
        /// Each list button attaches GhostListSelected only while the list window is open, so _list
        /// changes only through a selection made there. The form is marked modified even if nothing
        /// is chosen.
        /// </summary>
        private void cmdWaitingListClick()
        {
            _objUI.GhostListSelected += GhostListSelected;
            _objUI.OpenListWaitingList(this.ParentForm, eWatchList.Waitinglist, eWaitingListMode.Booking);
            _objUI.GhostListSelected -= GhostListSelected;
            SetModified(true);
        }

        private void cmdCancelledClick()
        {
            _objUI.GhostListSelected += GhostListSelected;
            _objUI.OpenListWaitingList(this.ParentForm, eWatchList.Cancelled, eWaitingListMode.Booking);
            _objUI.GhostListSelected -= GhostListSelected;
            SetModified(true);
        }

        private void cmdAbsenteeClick()
        {
            _objUI.GhostListSelected += GhostListSelected;
            _objUI.OpenListWaitingList(this.ParentForm, eWatchList.NotArrivedPatient, eWaitingListMode.Booking);
            _objUI.GhostListSelected -= GhostListSelected;
            SetModified(true);
        }

        private void cmdQuickCallClick()
        {
            _objUI.GhostListSelected += GhostListSelected;
            _objUI.OpenListWaitingList(this.ParentForm, eWatchList.QuickCall, eWaitingListMode.Booking);
            _objUI.GhostListSelected -= GhostListSelected;
            SetModified(true);
        }

        private void cmdPlannedTreatmentClick()
        {
            _objUI.GhostListSelected += GhostListSelected;
            _objUI.OpenListWaitingList(this.ParentForm, eWatchList.PlannedTreatment, eWaitingListMode.Booking);
            _objUI.GhostListSelected -= GhostListSelected;
            SetModified(true);
        }

        private void cmdControlListClick()
        {
            _objUI.GhostListSelected += GhostListSelected;
            _objUI.OpenListWaitingList(this.ParentForm, eWatchList.Control, eWaitingListMode.Booking);
            _objUI.GhostListSelected -= GhostListSelected;
            SetModified(true);
        }
    }
}
