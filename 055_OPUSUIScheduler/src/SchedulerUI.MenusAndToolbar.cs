/*
 * Drives the scheduler form's context menus, toolbar buttons and working-hours side panel. The
 * context-menu methods show, hide, enable or check items on the shared menus of frmScheduler, then
 * show or return those menus. ToolBar_ButtonClick sends each click to date, view, print or panel
 * actions by matching the clicked item's Name. HideControls switches between the booking toolbar
 * and the working-hours pane, and fills the employee, schema batch and last work period controls
 * when the pane opens. Methods share the _loadingData flag, startingDate, _selectedTimeSlot and
 * _appGrid, and several re-read startingDate from the grid after PopulateGrid.
 */
using System;
using System.Data;
using System.Drawing;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;
using OPUS.Data.Main;
using OPUS.Data.Scheduler;
using OPUS.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;
using OPUS.UI.Main;
using OPUS.UI.Main.Communication;
using OPUS.UI.Scheduler.Properties;
// bookingMI_Click names the booking's patient and the communication form it opens under these names.
using OpusPatient = OPUS.Data.Main.Patient;
using OpusUserControl = OPUS.UI.General.frmBase;

namespace OPUS.UI.Scheduler
{
    public partial class SchedulerUI : BaseUI
    {
        /// <summary>
        /// Shows popup menu for a preblock
        /// </summary>
        /// <param name="preBlock"></param>
        /// <returns></returns>
        private OpusContextMenu GetPopupPreBlockMenu(PreBlock preBlock)
        {
            // Returns the form's one preblock context menu as it is; no items are shown, hidden or
            // enabled here.
            return frmScheduler.cmnuPreblock;
        }
        /// <summary>
        /// Show grid popup menu
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void PopupGridMenu(object sender, OpusAppMouseEventArgs e)
        {
            // Only a right click opens a menu, and only in the bookings or working-hours view;
            // other buttons and views do nothing.
            if (e.Button == MouseButtons.Right)
            {
                if (frmScheduler.SchedulerView == eSchedulerView.SchedulerBookings)
                {
                    // Insert booking is hidden when the click lands on an employee column.
                    frmScheduler.mnuInsertBooking.Visible = !e.Column.IsEmployee;

                    // Inserting stays allowed when no customer is active, and is disabled only
                    // when the active actor is a customer marked deceased.
                    bool allowInsertBooking = true;
                    if (OpusGlobal.Instance().ActiveCustomer != null)
                    {
                        if (OpusGlobal.Instance().ActiveCustomer.ActorType == ActorType.Customer && OpusGlobal.Instance().ActiveCustomer.HasDeceased)
                            allowInsertBooking = false;
                    }
                    frmScheduler.mnuInsertBooking.Enabled = allowInsertBooking;
                    // The event's X and Y are shifted by the grid's Left and Top before the menu
                    // is placed relative to sender, e.g. a click at (10,20) on a grid at (100,50)
                    // opens the menu at (110,70).
                    frmScheduler.cmnuGrid.Show((Control)sender, new Point(e.X + _appGrid.Left, e.Y + _appGrid.Top));
                }
                else if (frmScheduler.SchedulerView == eSchedulerView.SchedulerWorkingHours)
                {
                    // The working-hours view reuses the grid menu but never offers insert booking.
                    frmScheduler.mnuInsertBooking.Visible = false;
                    frmScheduler.cmnuGrid.Show((Control)sender, new Point(e.X + _appGrid.Left, e.Y + _appGrid.Top));
                }
            }
        }
        /// <summary>
        /// Load employee list
        /// </summary>
        private void LoadEmployees()
        {
            // Go get them...
            if (!_loadingData)
            {
                // Loading is skipped while _loadingData is set, so HideControls clears that flag
                // before calling here; employees come back for the resources in the concatenated
                // resource string.
                DataSet ds = OpusGlobal.Instance().MainWebService.GetEmployeeByResourceIDArray(_objUI.GetResourceConcatString());
                // ...then clear current list to prevent duplicates...
                frmScheduler.chkLstEmployee.Items.Clear();
                // ...and fill the list
                if (ds.Tables["EmployeeResource"].Rows.Count > 0)
                {
                    ListViewItem lvi;
                    foreach (DataRow dr in ds.Tables["EmployeeResource"].Rows)
                    {
                        // The active employee is left out of the list, so users only see their
                        // colleagues.
                        if ((int)dr["ActorID"] != OpusGlobal.Instance().ActiveEmployee.ActorID)
                        {
                            // Employee numbers are padded to three digits, e.g. 7 becomes "007",
                            // so the item text reads like "007 Name".
                            String no = ((int)dr["EmployeeNo"]).ToString("000");
                            lvi = new ListViewItem(no + " " + dr["DisplayedName"].ToString());

                            // Defaults are black text on _objUI.defaultColour; SetColorOnEmployee
                            // may replace both through its ref arguments.
                            Color outColour = System.Drawing.Color.Black;
                            Color bkColor = _objUI.defaultColour;
                            OpusGlobal.Instance().SetColorOnEmployee((int)dr["ActorID"], ref outColour, ref bkColor);
                            // The tag keeps ActorID, text and background colour, and
                            // listViewBookingCategory_DrawItem reads it to paint the colour
                            // swatch.
                            CboColourItemOpus lvitem = new CboColourItemOpus((int)dr["ActorID"], no + " " + dr["DisplayedName"].ToString(), bkColor.Name, bkColor.ToArgb());
                            lvi.Tag = lvitem;
                            frmScheduler.chkLstEmployee.Items.Add(lvi);
                        }
                    }
                }
                // Selection is cleared after the refill so no item starts out selected.
                frmScheduler.chkLstEmployee.SelectedItems.Clear();
            }
        }

        /// <summary>
        /// This event handler will be called whenever the windows.forms environment draws an item in the
        /// list.  The sender will be the ListView - e will have important info such as the item being 
        /// drawn and where to draw it.
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void listViewBookingCategory_DrawItem(object sender, DrawListViewItemEventArgs e)
        {
            try
            {
                // Items without a CboColourItemOpus tag are skipped before any drawing, background
                // included.
                if (!(e.Item.Tag is CboColourItemOpus)) return;
                e.DrawBackground();

                CboColourItemOpus item = (CboColourItemOpus)e.Item.Tag;

                // A KnownColourName of "BREAK" marks a separator item, which is drawn as a grey
                // bar instead of swatch and text.
                if (item.KnownColourName.ToString() != "BREAK")
                {

                    Rectangle boundsText = e.Bounds;

                    // The swatch is 16 px wide, inset 2 px from the top left and 4 px shorter than
                    // the row, e.g. row bounds (0,0,200,18) give a swatch at (2,2,16,14).
                    Rectangle boundsColor = e.Bounds;
                    boundsColor.X += 2;
                    boundsColor.Y += 2;
                    boundsColor.Width = 16;
                    boundsColor.Height -= 4;

                    // Text begins 20 px in: the 2 px inset, the 16 px swatch and a 2 px gap.
                    boundsText.X += (20);
                    // Text width follows the employee list's width rather than the row's, less the
                    // 16 px swatch and 10 px margin.
                    boundsText.Width = this.frmScheduler.chkLstEmployee.Width - boundsColor.Width - 10;

                    // The brush is disposed right after the fill, then the swatch gets a dark
                    // outline.
                    SolidBrush b = new SolidBrush(Color.FromArgb(item.ArgbColour));
                    e.Graphics.FillRectangle(b, boundsColor);
                    b.Dispose();

                    e.Graphics.DrawRectangle(SystemPens.ControlDarkDark, boundsColor);

                    Brush brtext = SystemBrushes.ControlText;
                    e.Graphics.DrawString(item.DisplayedName, this.frmScheduler.chkLstEmployee.Font, brtext, boundsText);
                }
                else
                {
                    // The separator bar is inset 4 px on each side and 5 px top and bottom, e.g.
                    // an 18 px row gives an 8 px high bar.
                    Rectangle boundsText = e.Bounds;
                    boundsText.Y += 5;
                    boundsText.Height -= 10;
                    boundsText.X += 4;
                    boundsText.Width -= 8;
                    e.Graphics.FillRectangle(Brushes.DarkGray, boundsText);
                    // Returning here means a separator never shows a focus rectangle, even when
                    // selected.
                    return;
                }

                // The focus rectangle is drawn only for selected items.
                if ((e.State & ListViewItemStates.Selected) == ListViewItemStates.Selected)
                {
                    e.DrawFocusRectangle();
                }
            }
            catch (Exception ex)
            {
                // Drawing errors go to HandleError instead of escaping the paint event.
                HandleError(ex);
            }
        }

        /// <summary>
        /// Load schemabatch into combo
        /// </summary>
        private void LoadSchemaBatch()
        {
            // Short labels for week and user are localised resources used in each batch's display
            // text.
            string shortWeek = Properties.Resources.ResText_WeekShort;
            string shortUser = Properties.Resources.ResText_UserShort;
            this.frmScheduler.lstSchemaBatch.Items.Clear();
            // Lists the schema batches for the active employee; the list is cleared first so
            // reloads don't duplicate entries.
            DataSet ds = OpusGlobal.Instance().SchedulerWebService.GetSchemaBatchList(OpusGlobal.Instance().ActiveEmployee.ActorID);
            foreach (DataRow dr in ds.Tables["SchemaBatch"].Rows)
            {
                // Display text starts with the batch's creation date and time.
                string displayedName = ((DateTime)dr["Created"]).ToShortDateString();
                displayedName += " " + ((DateTime)dr["Created"]).ToShortTimeString();
                DateTime fromDate = (DateTime)dr["FromOpusWeek"];
                // Week numbers use the current culture's calendar and week rule but always treat
                // Monday as the first day.
                displayedName += ", " + shortWeek +
                    System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.Calendar.GetWeekOfYear(fromDate,
                    System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.CalendarWeekRule,
                    DayOfWeek.Monday).ToString();
                int fromYear = fromDate.Year;
                DateTime toDate = (DateTime)dr["ToOpusWeek"];
                displayedName += "-" + shortWeek +
                    System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.Calendar.GetWeekOfYear(toDate,
                    System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.CalendarWeekRule,
                    DayOfWeek.Monday).ToString();
                // The year part shows a range when the batch spans two years, e.g. week 52 of one
                // year to week 2 of the next shows both years as "from-to"; otherwise a single
                // year.
                if (fromYear != toDate.Year)
                    displayedName += " (" + fromYear.ToString() + "-" + toDate.Year.ToString() + ")";
                else
                    displayedName += " (" + fromYear.ToString() + ")";
                // The creating user is looked up by User_ID in the cached control-filler user
                // table; with no match the user suffix is left off.
                DataRow[] drUser = OpusGlobal.Instance().DSControlFiller.User.Select("UserID = " + dr["User_ID"].ToString());
                if (drUser.Length != 0)
                {
                    DSControlFiller.UserRow user = (DSControlFiller.UserRow)drUser[0];
                    // A null short name is turned into text by NullToString, so the suffix ends
                    // after the colon.
                    displayedName += ", " + shortUser + ": " + OpusConvertDBNull.NullToString(user.ShortName);
                }

                // Each entry carries SchemaBatchID as its ID.
                this.frmScheduler.lstSchemaBatch.Items.Add(new CboItemOpus((int)dr["SchemaBatchID"], displayedName));
            }
            // DisplayMember and ValueMember point at the CboItemOpus properties DisplayedName and
            // ID.
            this.frmScheduler.lstSchemaBatch.DisplayMember = "DisplayedName";
            this.frmScheduler.lstSchemaBatch.ValueMember = "ID";
        }

        /// <summary>
        /// Display the employees last work period
        /// </summary>
        private void SetLastWorkPeriodInfo()
        {
            OpusGlobal og = OpusGlobal.Instance();

            // Asks the scheduler service for the active employee's work period end.
            DataSet ds = og.SchedulerWebService.GetEmployeeWorkPeriodEnd(og.ActiveEmployee.ActorID);
            // With a row, the label shows its text and, on a second line, the first row's
            // PeriodEnd as a short date; with no rows only the label text is shown.
            if (ds.Tables["WorkPeriod"].Rows.Count > 0)
            {
                string endDate = ((DateTime)ds.Tables["WorkPeriod"].Rows[0]["PeriodEnd"]).ToShortDateString();

                this.frmScheduler.lblWorkingHourInfo.Text = string.Format("{0}:\n{1}", Properties.Resources.frmScheduler_lblWorkingHourInfo_Text, endDate);


            }
            else
            {
                this.frmScheduler.lblWorkingHourInfo.Text = Properties.Resources.frmScheduler_lblWorkingHourInfo_Text;
            }
        }





        /// <summary>
        /// Hide the calendar when leaving
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void Calendar_Leave(object sender, System.EventArgs e)
        {
            // The month calendar hides as soon as it loses focus.
            this.frmScheduler.monthCalendar1.Visible = false;
        }
        /// <summary>
        /// Set for new booking
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void RegisterBooking_Click(object sender, EventArgs e)
        {
            // Only records the menu choice in _menuWLIndex; nothing is created here.
            _menuWLIndex = 1;
        }
        /// <summary>
        /// Set for restore from schemabatch
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void mnuSchemaBatchRestore_Click(object sender, EventArgs e)
        {
            // Only records the restore choice in _menuSBIndex.
            _menuSBIndex = 1;
        }

        /// <summary>
        /// Show calendar select date for starting day
        /// </summary>
        private void Calendar_DateSelected(object sender, EventArgs e)
        {
            // The picked date seeds startingDate, the calendar closes and the grid is rebuilt.
            startingDate = this.frmScheduler.monthCalendar1.SelectionStart;
            this.frmScheduler.monthCalendar1.Visible = false;
            PopulateGrid(true, false, false);
            // startingDate is then reset to the first grid column's date without its time, so it
            // matches what the grid actually shows.
            startingDate = _appGrid.Columns[0].Date.Date;
        }

        /// <summary>
        /// Set to today and populate grid
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void mnuToDay_Click(object sender, EventArgs e)
        {
            try
            {
                // DateTime.Now carries the time of day; after the grid is rebuilt, startingDate is
                // reset to the first column's date only.
                startingDate = System.DateTime.Now;
                PopulateGrid(false, false, false);
                startingDate = _appGrid.Columns[0].Date.Date;
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Opens a communication item for the patient of the selected booking
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void bookingMI_Click(object sender, EventArgs e)
        {

            // The selected time slot is cast straight to Booking, so this handler expects a
            // booking to be selected.
            Booking booking = ((Booking)_selectedTimeSlot);
            OpusPatient patient = booking.Patient;
            // If the address-protection check returns false, nothing opens; the check is given the
            // audit table, audit type and a description naming the patient.
            if (
                !_objUI.AddressProtectionLogin(patient.AddressProtection, patient.ActorID, AuditTable.Patient, AuditType.Print, 9908, string.Format("PatientID {0} communication template print with code 6/7", patient.ActorID))
               ) return;

            // Builds a one-table key DataSet named "Patient" with a single row of ActorID and
            // BookingID, and takes the column types from the values (int and long).
            DataSet dsKeys = new DataSet();
            int actorId = patient.ActorID;
            long bookingID = booking.BookingID;
            dsKeys.Tables.Add("Patient");
            dsKeys.Tables["Patient"].Columns.Add("ActorID", actorId.GetType());
            dsKeys.Tables["Patient"].Columns.Add("BookingID", bookingID.GetType());
            dsKeys.Tables["Patient"].Rows.Add(new object[] { actorId, bookingID });

            // The clicked menu item's Tag is parsed as a Guid and passed with the keys to a
            // communication item form, which is shown modally.
            OpusUserControl opusUserControl = new frmCommunicationItem(new Guid((((MenuItem)sender).Tag).ToString()), dsKeys, true);
            ((frmCommunicationItem)opusUserControl).ShowDialog();
        }

        /// <summary>
        /// Shows popup menu for a working period
        /// </summary>
        /// <param name="workingHour"></param>
        /// <returns></returns>
        private OpusContextMenu GetPopupWorkPeriodMenu(WorkingHour workingHour)
        {
            // Working hours that are not Planned can't be moved, so both move items are hidden.
            if (workingHour.Status != eWorkingHourStatus.Planned)
            {
                frmScheduler.mnuMoveDayWorkingHour.Visible = false;
                frmScheduler.mnuMoveWorkingHour.Visible = false;
            }
            else
            {
                // For a planned period on a virtual resource, only the move-day item is hidden;
                // move stays visible.
                if (_selectedTimeSlot.Resource.Virtual)
                    frmScheduler.mnuMoveDayWorkingHour.Visible = false;
                else
                    frmScheduler.mnuMoveDayWorkingHour.Visible = true;

                frmScheduler.mnuMoveWorkingHour.Visible = true;
            }
            // The accept-recall item's check mark mirrors the working hour's AcceptRecall before
            // the shared menu is returned.
            frmScheduler.mnuWorkingHourAcceptRecall.Checked = workingHour.AcceptRecall;
            return frmScheduler.cmnuWorkingHour;
        }

        /// <summary>
        /// Click predefined booking type.
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void mnuPreDef_Click(object sender, EventArgs e)
        {
            try
            {
                OpusMenuItem selected = (OpusMenuItem)sender;
                // The menu item's ItemData holds the BookingModelID used to find the model row.
                DataRow[] drBookingModels = objUI.dsBookingModel.Tables["BookingModel"].Select("BookingModelID = " + selected.ItemData.ToString());
                // Nothing happens unless the model is found and CheckIfCustomerIsSelected succeeds
                // for a customer.
                if (drBookingModels.Length > 0 && OpusGlobal.Instance().CheckIfCustomerIsSelected(ActorType.Customer))
                {
                    // A deceased customer gets a warning and no booking is made.
                    if (OpusGlobal.Instance().ActiveCustomer.HasDeceased)
                    {
                        UserMessage.ShowWarning(string.Format(Properties.Resources.PatientIsDeceased_CantCreateBooking, Environment.NewLine));
                        return;
                    }
                    DataRow selectedBookingModel = drBookingModels[0];
                    // A null BookingCategory_GUID becomes an empty string before it is passed on.
                    string categoryGUID = "";
                    if (selectedBookingModel["BookingCategory_GUID"] != DBNull.Value)
                        categoryGUID = selectedBookingModel["BookingCategory_GUID"].ToString();

                    bool autoInvoice = selected.AutoInvoice;
                    // NewBooking gets the model's duration as an int, its description, false, the
                    // model row itself and the menu item's AutoInvoice flag.
                    NewBooking(sender, e, categoryGUID, Convert.ToInt32(selectedBookingModel["Duration"]), selectedBookingModel["Description"].ToString(), false, selectedBookingModel, autoInvoice);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Click predefined bookingblock type.
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void mnuPreBlock_Click(object sender, EventArgs e)
        {
            try
            {
                OpusMenuItem selected = (OpusMenuItem)sender;
                // ItemData holds the PreblockModelID; if no row matches, the click does nothing.
                DataRow[] drPreblockModels = objUI.dsPreblockModel.Tables["PreblockModel"].Select("PreblockModelID = " + selected.ItemData.ToString());
                if (drPreblockModels.Length > 0)
                {
                    DataRow selectedBookingModel = drPreblockModels[0];
                    // The first matching preblock model row is passed on to NewPreblock.
                    NewPreblock(sender, e, selectedBookingModel);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Sets the state of controls when the booking, workingHour or task
        /// list is hidden or not
        /// </summary>
        /// <param name="visible">State of HideBookingList</param>
        private void HideControls(bool visible)
        {
            // True collapses the working-hours pane and shows the booking toolbar buttons; false
            // opens the pane and hides them.
            this.frmScheduler.splitGridWorkingPane.Panel2Collapsed = visible;
            if (!visible)
            {
                // _loadingData is set only around the accept-recall checkbox update and cleared
                // before LoadEmployees, which does nothing while the flag is set.
                _loadingData = true;
                this.frmScheduler.chkAcceptRecall.Checked = (bool)objUI.groupSettings[PlannerSettings.Diary_AcceptRecall].Value;
                this.frmScheduler.toolStripButtonWeek.Visible = false;
                _loadingData = false;
                // Opening the pane reloads employees, schema batches and the last work period each
                // time.
                LoadEmployees();
                LoadSchemaBatch();
                SetLastWorkPeriodInfo();
            }
            else
            {
                // Hiding the pane empties the employee list, and the week button comes back only
                // if the classic working-hours view setting is on.
                this.frmScheduler.chkLstEmployee.Items.Clear();
                this.frmScheduler.toolStripButtonWeek.Visible = (bool)objUI.groupSettings[PlannerSettings.UseClassicWorkHoursView].Value;
            }
            // Each day-count, navigation, search, clock, hide, privacy, waiting-list and colour
            // button, and the separators, follow the same visible flag.
            this.frmScheduler.toolStripButton10day.Visible = visible;
            this.frmScheduler.toolStripButton1day.Visible = visible;
            this.frmScheduler.toolStripButton20day.Visible = visible;
            this.frmScheduler.toolStripButton2day.Visible = visible;
            this.frmScheduler.toolStripButton30day.Visible = visible;
            this.frmScheduler.toolStripButton3day.Visible = visible;
            this.frmScheduler.toolStripButton4day.Visible = visible;
            this.frmScheduler.toolStripButton5day.Visible = visible;
            this.frmScheduler.toolStripButton6day.Visible = visible;
            this.frmScheduler.toolStripButton7day.Visible = visible;
            this.frmScheduler.toolStripButton8day.Visible = visible;
            this.frmScheduler.toolStripButton9day.Visible = visible;
            this.frmScheduler.toolStripSeparator1.Visible = visible;
            this.frmScheduler.toolStripSeparator2.Visible = visible;
            this.frmScheduler.toolStripButtonNextDay.Visible = visible;
            this.frmScheduler.toolStripButtonNextMonth.Visible = visible;
            this.frmScheduler.toolStripButtonNextView.Visible = visible;
            this.frmScheduler.toolStripButtonPrevDay.Visible = visible;
            this.frmScheduler.toolStripButtonPrevMonth.Visible = visible;
            this.frmScheduler.toolStripButtonPrevView.Visible = visible;
            this.frmScheduler.toolStripButtonSearch.Visible = visible;
            this.frmScheduler.toolStripSeparator3.Visible = visible;
            this.frmScheduler.toolStripButtonClock.Visible = visible;
            this.frmScheduler.toolStripButtonHideBookings.Visible = visible;
            this.frmScheduler.toolStripButtonPrivacy.Visible = visible;
            this.frmScheduler.toolStripButtonWaitingList.Visible = visible;
            this.frmScheduler.toolStripDropDownButtonColour.Visible = visible;
            this.frmScheduler.toolStripSeparator4.Visible = visible;
        }

        /// <summary>
        /// Handle Toolbarbuttons click
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void ToolBar_ButtonClick(object sender, ToolStripItemClickedEventArgs e)
        {
            // Clicks are matched by the item's Name, so renaming a toolbar item in the designer
            // silently cuts it off from its case here.
            if (e.ClickedItem != null)
            {
                string name = e.ClickedItem.Name.ToString();
                switch (name)
                {
                    // Change date
                    case "toolStripButtonNextMonth":
                    // All next, previous and today buttons share ChangeDate, which gets the
                    // clicked item.
                    case "toolStripButtonNext12Months":
                    case "toolStripButtonNext6Months":
                    case "toolStripButtonNextWeek":
                    case "toolStripButtonNextView":
                    case "toolStripButtonNextDay":
                    case "toolStripButtonToday":
                    case "toolStripButtonPrevDay":
                    case "toolStripButtonPrevView":
                    case "toolStripButtonPrevWeek":
                    case "toolStripButtonPrevMonth":
                        ChangeDate(e.ClickedItem);
                        break;
                    // Open setting window and view
                    case "toolStripButtonSetting":
                        {
                            // Settings are applied only when the dialog returns OK and the
                            // bookings view is active; grid options are re-read from groupSettings
                            // and the data rebound.
                            if (objUI.OpenSchedulerSetting() == DialogResult.OK)
                            {
                                if (frmScheduler.SchedulerView == eSchedulerView.SchedulerBookings)
                                {
                                    _appGrid.ShowPersonalBookingsInResources = (bool)objUI.groupSettings[PlannerSettings.Diary_ShowPersBookInResource].Value;
                                    _appGrid.GreyMark = (bool)objUI.groupSettings[PlannerSettings.Diary_GreyMark].Value;
                                    _appGrid.DisplayIconsOnBooking = (bool)objUI.groupSettings[PlannerSettings.Diary_Icons].Value;
                                    this.frmScheduler.toolStripButtonWeek.Visible = (bool)objUI.groupSettings[PlannerSettings.UseClassicWorkHoursView].Value;
                                    this.frmScheduler.TranslateButtonWeekToolTip();
                                    _appGrid.RebindDataToColumns();
                                }
                            }
                        }
                        break;
                    case "toolStripButtonCalendar":
                        ShowCalendar((ToolStripButton)e.ClickedItem);
                        break;
                    case "toolStripButtonHideBookings":
                        // Hide-bookings and privacy simply flip the grid's flags.
                        _appGrid.HideBooking = !_appGrid.HideBooking;
                        break;
                    case "toolStripButtonPrivacy":
                        _appGrid.Privacy = !_appGrid.Privacy;
                        break;

                    case "toolStripButtonPrint":
                        {
                            // printTarget, fromGrid and employee are fixed here, so filterID is
                            // the active employee's ActorID and the range runs from the first to
                            // the last grid column date.
                            PrintTarget printTarget = PrintTarget.Employee;
                            bool fromGrid = true;
                            bool employee = false;
                            bool personalBookings = _appGrid.ShowPersonalAppBook;


                            string filterID = "";
                            if (!employee)
                                filterID = OpusGlobal.Instance().ActiveEmployee.ActorID.ToString();
                            DateTime fromTime = DateTime.Now;
                            DateTime toTime = DateTime.Now;
                            if (printTarget == PrintTarget.Employee)
                            {
                                if (fromGrid)
                                {
                                    fromTime = _appGrid.Columns[0].Date;
                                    toTime = _appGrid.Columns[_appGrid.Columns.Count - 1].Date;
                                }
                                else if (employee)
                                {
                                    personalBookings = false;
                                }
                            }

                            string resID = objUI.GetResourceConcatString();

                            // Fetches all bookings for that range, employee filter and resource
                            // string, with or without personal bookings as the grid shows them.
                            DataSet dsResult = OpusGlobal.Instance().SchedulerWebService.GetBookingForPrint(
                                BookingDataSelection.All,
                                fromTime,
                                toTime, filterID,
                                resID, personalBookings);

                            // Each Period row adds a marker and its duration to its parent row's
                            // Pride text through the "Period" relation.
                            foreach (DataRow drp in dsResult.Tables["Period"].Rows)
                            {
                                DataRow drb = drp.GetParentRow("Period");

                                // A space separates the new entry when the parent already has a
                                // Pride value.
                                string pridechar = "";
                                if (drb["Pride"] != DBNull.Value)
                                    pridechar = " ";

                                // Each known ePride value maps to one marker character; other
                                // values add no marker, only the duration.
                                switch ((ePride)Convert.ToInt32(drp["Pride"]))
                                {
                                    case ePride.Dentist: // has showed a provider who has pride: Dentist
                                        pridechar += "/"; break;
                                    case ePride.Free1: // has showed a provider who has pride: Free1
                                        pridechar += "•"; break;
                                    case ePride.Free2: // has showed a provider who has pride: Free2
                                        pridechar += "+"; break;
                                    case ePride.Provider1: // has showed a provider who has pride: Provider1
                                        pridechar += "*"; break;
                                    case ePride.Provider2: // has showed a provider who has pride: Provider2
                                        pridechar += "?"; break;
                                }
                                // Example: a parent Pride of "/30" and a Free1 period of 15 give
                                // "/30 •15".
                                pridechar += drp["PeriodDuration"].ToString();

                                drb["Pride"] = (drb["Pride"]?.ToString() ?? "") + pridechar;

                            }
                            // Accepts the in-memory edits to the Pride column.
                            dsResult.AcceptChanges();
                        }
                        break;

                    // Toggles views: timeschema or working hours go back to bookings; any other
                    // view clears chkScheduleBookings and switches to timeschema.
                    case "toolStripButtonSchema":
                        if ((this.frmScheduler.SchedulerView == eSchedulerView.SchedulerTimeschema) ||
                            (this.frmScheduler.SchedulerView == eSchedulerView.SchedulerWorkingHours))
                        {
                            this.frmScheduler.SchedulerView = eSchedulerView.SchedulerBookings;
                        }
                        else
                        {
                            this.frmScheduler.chkScheduleBookings.Checked = false;
                            this.frmScheduler.SchedulerView = eSchedulerView.SchedulerTimeschema;
                        }
                        break;

                    case "toolStripButtonPersonal":
                        // Toggling personal bookings rebuilds the grid to show or drop them.
                        _appGrid.ShowPersonalAppBook = !_appGrid.ShowPersonalAppBook;
                        PopulateGrid(false, true, false);
                        break;

                    case "toolStripButtonClock":
                        // The timeline toggle needs only a repaint, not a grid rebuild.
                        _appGrid.DisplayTimeLine = !_appGrid.DisplayTimeLine;
                        _appGrid.Refresh();
                        break;


                    case "toolStripButtonWeek":
                    case "toolStripButton1day": // day view
                    case "toolStripButton2day":
                    case "toolStripButton3day":
                    case "toolStripButton4day":
                    case "toolStripButton5day":
                    case "toolStripButton6day":
                    case "toolStripButton7day":
                    case "toolStripButton8day":
                    case "toolStripButton9day":
                    case "toolStripButton10day":
                    case "toolStripButton20day":
                    case "toolStripButton30day":
                        // Each day-count button sets the column count from the clicked button,
                        // then the grid is rebuilt.
                        ChangeNoOfDays((ToolStripButton)e.ClickedItem);
                        // Populate the grid
                        PopulateGrid(false, false, false);
                        break;

                    case "toolStripButtonSearch":
                        DisplaySearch();
                        break;
                    case "toolStripButtonCancelMovement":
                        CancelMovement();
                        break;

                    case "toolStripButtonWaitingList":
                        // If the button is not checked when clicked, the waiting-list pane opens
                        // with the splitter at four fifths of the form height, using integer
                        // division, e.g. 1003 px gives 200*4 = 800, and the list is loaded;
                        // otherwise the pane collapses.
                        if (!((ToolStripButton)e.ClickedItem).Checked)
                        {
                            frmScheduler.splitMain.Panel2Collapsed = false;
                            int workSpaceHeight = (frmScheduler.Height / 5) * 4;
                            frmScheduler.splitMain.SplitterDistance = workSpaceHeight;
                            GetWaitingList();

                        }
                        else
                        {
                            frmScheduler.splitMain.Panel2Collapsed = true;
                        }
                        break;


                }
            }
        }

        /// <summary>
        /// Changes view to "plannersetting"
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void cmdProviderSetting_Click(object sender, EventArgs e)
        {
            // Opens the planner employee settings for the active employee, passing the scheduler
            // form.
            objUI.OpenPlannerEmployee(this.frmScheduler, OpusGlobal.Instance().ActiveEmployee.ActorID);
        }
    }
}
