/*
 * A WPF window that searches for free work periods and lets the user show or book one in the
 * scheduler that opened it. The constructor loads lookup tables for resources, booking categories,
 * booking models and periods. It then fills the criteria either from an existing booking or from
 * defaults, and the duration, pride and model/category handlers keep filterBookingModel in step
 * with the controls. A search asks ScheduleController for free periods and preblocks. A pipeline
 * then turns the rows into FreeTime entries: either preblocked parts are cut out, adjacent pieces
 * merged, short ones dropped and the rest coloured, or only the parts inside applicable preblocks
 * are kept. Clicking a result row hands a TimeSlot to the opening SchedulerUI, which shows or
 * books it.
 */
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.EventArg.OpenView;
using OPUS.UI.General;
using OPUS.UI.Scheduler;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Media;
using Syncfusion.Windows.Controls.Grid;
using OPUS.Global;
using OPUS.Main;
using OPUS.Data.Main;
using Rallavik.UI.Wpf.Base;

namespace Rallavik.UI.Wpf.Windows
{
    /// <summary>
    /// Interaction logic for frmSearchFreeWorkPeriods.xaml
    /// </summary>
    public partial class frmSearchFreeWorkPeriods : Base.frmBase
    {
        #region Fields
        bool _loading;
        /// <summary>
        /// Scheduler UI passed in the open event; it supplies the time unit, the group settings and
        /// the resources currently shown.
        /// </summary>
        UIScheduler _objUI;
        /// <summary>
        /// Booking passed in the open event; when present it fixes the criteria, and it enables the
        /// patient health-group and situation preblock rules.
        /// </summary>
        Booking _booking;
        /// <summary>
        /// Result of the last search: table 0 holds the free periods, and the table "Preblocks"
        /// holds the preblocks used for removal, intersection and colouring.
        /// </summary>
        DataSet dsResult;
        /// <summary>
        /// Lookup data loaded once in the constructor, with the tables "Resource",
        /// "BookingCategory", "BookingModel" and "Period".
        /// </summary>
        DataSet dsResources;
        /// <summary>
        /// Current search criteria (duration, category, pride periods). It is replaced when a
        /// booking model is chosen and edited in place by the duration, pride and category
        /// handlers.
        /// </summary>
        BookingModel filterBookingModel;
        /// <summary>
        /// Rows bound to gridInternal. The search pipeline assigns a new instance here, so the
        /// grid's ItemsSource is set again after each search.
        /// </summary>
        public ObservableCollection<FreeTime> FreeTimes { get; set; }
        public ObservableCollection<BookingModel> BookingModels { get; set; }
        public ObservableCollection<BookingCategory> BookingCategories { get; set; }
        /// <summary>
        /// Set while a booking model selection pushes its category into cmbBookingCategory, so the
        /// category handler does not clear the model again.
        /// </summary>
        bool settingBookingModel;
        /// <summary>
        /// The object that opened the window; it is cast to SchedulerUI when a result is shown or
        /// booked.
        /// </summary>
        object _sender;
        /// <summary>
        /// Minutes covered by one pride character; also the step a duration must fit to be
        /// expressed as a pride string.
        /// </summary>
        int _intervall;
        bool resultIsCorrect;
        bool _searchAllEmployees;
        #endregion

        #region Constructors
        /// <summary>
        /// Constructor
        /// </summary>
        public frmSearchFreeWorkPeriods(object sender, OpenSearchFreeWorkPeriodsEventArgs e)
        {
            filterBookingModel = new BookingModel();
            _objUI = e.objUI as UIScheduler;
            // The time unit's byte value times five gives the slot length in minutes; a value of
            // 3, for example, gives 15-minute slots.
            _intervall = (byte)_objUI.timeUnit * 5;
            filterBookingModel.Intervall = _intervall;
            _booking = e.Booking as Booking;
            _sender = sender;
            _loading = true;
            InitializeComponent();
            // Both pickers start today, and neither offers dates before today.
            dtpDateFrom.SelectedDate = DateTime.Now;
            dtpDateTo.SelectedDate = DateTime.Now.AddDays(7);
            dtpDateFrom.DisplayDateStart = DateTime.Now;
            dtpDateTo.DisplayDateStart = DateTime.Now;
            _loading = false;

            FreeTimes = new ObservableCollection<FreeTime>();
            gridInternal.ItemsSource = FreeTimes;

            // The lookup tables must be loaded before the combo boxes and lists below are filled
            // from them.
            dsResources = ScheduleController.GetDataForSearchFreeWorkPeriods();
            
            CreateBookingCategories();
            CreateBookingModels();
            FillBusiness();

            if (_booking != null)
            {
                if (_booking.BookingCategoryGUID != null && _booking.BookingCategoryGUID != "")
                {
                    // First() throws if the booking's category GUID is not among the loaded
                    // categories.
                    var bookCategory = BookingCategories.AsEnumerable().Where(c => c.GUID.ToString() == _booking.BookingCategoryGUID).First();
                    filterBookingModel.Category = bookCategory;
                    cmbBookingCategory.SelectedItem = bookCategory;
                }
                filterBookingModel.Duration = _booking.Duration;
                txtDuration.Text = _booking.Duration.ToString();
                if (_booking.Periods.Count > 0)
                {
                    // Periods are stored as offsets from the booking's start. TimeSpan accepts
                    // negative parts, so for a booking at 10:50, a period 11:05–11:20 becomes
                    // TimeSpan(1, -45, 0) = 00:15 to TimeSpan(1, -30, 0) = 00:30.
                    filterBookingModel.PeriodList = new List<SimplePeriod>();
                    foreach (Period period in _booking.Periods)
                    {
                        filterBookingModel.PeriodList.Add(new SimplePeriod((new TimeSpan(period.StartHour - _booking.StartHour, period.StartMinute - _booking.StartMinute, 0)), new TimeSpan(period.EndHour - _booking.StartHour, period.EndMinute - _booking.StartMinute, 0), period.Duration, (short)period.Pride));
                    }
                    txtPride.Text = filterBookingModel.PrideString;
                }
                else
                {
                    // With no periods, the duration handler builds the pride string and the
                    // periods from the duration alone.
                    txtDuration_LostFocus(this, new RoutedEventArgs());
                }
                // Selecting the business fires lstBusiness_SelectionChanged, which reloads the
                // employee list before the employee is looked up. Both First() calls throw if the
                // ID is not in the list.
                lstBusiness.SelectedItem = lstBusiness.Items.Cast<CboItemOpus>().Where(bus => bus.ID == _booking.BusinessID).First();
                lstEmployee.SelectedItem = lstEmployee.Items.Cast<CboItemOpus>().Where(emp => emp.ID == _booking.RespEmployeeID).First();
                // The criteria come from the existing booking, so the controls that would change
                // them are disabled.
                cmbBookingCategory.IsEnabled = false;
                cmbBookingModel.IsEnabled = false;
                txtDuration.IsEnabled = false;
                txtPride.IsEnabled = false;
            }
            else
            {
                // With this setting on, the search covers the business item with ID -1 and the
                // employees behind the resources currently shown in the scheduler.
                if (_objUI.groupSettings[PlannerSettings.StandardBusinessIsSelectedResource].ValueToBool())
                {
                    lstBusiness.SelectedItem = lstBusiness.Items.Cast<CboItemOpus>().Where(bus => bus.ID == -1).First();

                    string emplist = "";
                    // Builds a ';'-separated list from each positive-ID resource's "Employees"
                    // value. First() throws if a resource has no row in the lookup table.
                    foreach (Resource res in _objUI.resources.AllValues)
                    {
                        if (res.ID > 0)
                        {
                            emplist += dsResources.Tables["Resource"].AsEnumerable().Where(row => row.Field<int>("ResourceID") == res.ID).Select(row => row.Field<string>("Employees")).First();
                            emplist += ";";
                        }
                    }

                    lstEmployee.SelectedItems.Clear();
                    foreach (CboItemOpus emp in lstEmployee.Items)
                    {
                        // An employee is selected when its ID followed by ';' occurs anywhere in
                        // that list.
                        if (emplist.Contains(emp.ID.ToString() + ";"))
                        {
                            lstEmployee.SelectedItems.Add(emp);
                        }
                    }
                    // A 30-minute default; the duration handler then derives the pride. With
                    // 15-minute slots, for example, an empty pride is padded to "//".
                    txtDuration.Text = "30";
                    txtDuration_LostFocus(this, new RoutedEventArgs());
                }
                else
                {
                    txtDuration.Text = "30";
                    txtDuration_LostFocus(this, new RoutedEventArgs());
                }
            }
            cmdSearchAllEmployees.Visibility = Visibility.Hidden;

            Translate();
            // Row colours from preblocks are applied through this handler each time the grid
            // queries a cell.
            gridInternal.Model.QueryCellInfo += new GridQueryCellInfoEventHandler(gridInternal_QueryCellInfo);

        }
        #endregion
        #region IOpusBase

        /// <summary>
        /// Sets every caption and grid column header from the resource strings; the column keys
        /// used here must exist in gridInternal's VisibleColumns.
        /// </summary>
        private void Translate()
        {
            Title = Properties.Resources.frmSearchFreeWorkPeriods_Title;
            grpBus.Header = Properties.Resources.frmSearchFreeWorkPeriods_grpBus_Header;
            grpEmp.Header = Properties.Resources.frmSearchFreeWorkPeriods_grpEmp_Header;
            grpBooking.Header = Properties.Resources.frmSearchFreeWorkPeriods_grpBooking_Header;
            chkMonday.Content = Properties.Resources.frmSearchFreeWorkPeriods_chkMonday_Content;
            chkTuesday.Content = Properties.Resources.frmSearchFreeWorkPeriods_chkTuesday_Content;
            chkWednesday.Content = Properties.Resources.frmSearchFreeWorkPeriods_chkWednesday_Content;
            chkThursday.Content = Properties.Resources.frmSearchFreeWorkPeriods_chkThursday_Content;
            chkFriday.Content = Properties.Resources.frmSearchFreeWorkPeriods_chkFriday_Content;
            chkSaturday.Content = Properties.Resources.frmSearchFreeWorkPeriods_chkSaturday_Content;
            chkSunday.Content = Properties.Resources.frmSearchFreeWorkPeriods_chkSunday_Content;
            lblFrom.Content = Properties.Resources.frmSearchFreeWorkPeriods_lblFrom_Content;
            lblTo.Content = Properties.Resources.frmSearchFreeWorkPeriods_lblTo_Content;
            chkBefore.Content = Properties.Resources.frmSearchFreeWorkPeriods_chkBefore_Content;
            chkAfter.Content = Properties.Resources.frmSearchFreeWorkPeriods_chkAfter_Content;
            grpDaysTimes.Header = Properties.Resources.frmSearchFreeWorkPeriods_grpDaysTimes_Header;
            lblBookingCategory.Content = Properties.Resources.frmSearchFreeWorkPeriods_lblBookingCategory_Content;
            lblBookingModel.Content = Properties.Resources.frmSearchFreeWorkPeriods_lblBookingModel_Content;
            lblDuration.Content = Properties.Resources.frmSearchFreeWorkPeriods_lblDuration_Content;
            lblPride.Content = Properties.Resources.frmSearchFreeWorkPeriods_lblPride_Content;
            chkOnlyPreblocked.Content = Properties.Resources.frmSearchFreeWorkPeriods_chkOnlyPreblocked_Content;
            cmdSearch.Content = Properties.Resources.frmSearchFreeWorkPeriods_cmdSearch_Content;
            gridInternal.VisibleColumns["BusinessName"].HeaderText = Properties.Resources.frmSearchFreeWorkPeriods_gridInternal_VisibleColumns_BusinessName_HeaderText;
            gridInternal.VisibleColumns["EmployeeName"].HeaderText = Properties.Resources.frmSearchFreeWorkPeriods_gridInternal_VisibleColumns_EmployeeName_HeaderText;
            gridInternal.VisibleColumns["ResourceName"].HeaderText = Properties.Resources.frmSearchFreeWorkPeriods_gridInternal_VisibleColumns_ResourceName_HeaderText;
            gridInternal.VisibleColumns["StartDate"].HeaderText = Properties.Resources.frmSearchFreeWorkPeriods_gridInternal_VisibleColumns_StartDate_HeaderText;
            gridInternal.VisibleColumns["Start"].HeaderText = Properties.Resources.frmSearchFreeWorkPeriods_gridInternal_VisibleColumns_Start_HeaderText;
            gridInternal.VisibleColumns["Duration"].HeaderText = Properties.Resources.frmSearchFreeWorkPeriods_gridInternal_VisibleColumns_Duration_HeaderText;

            
        }
        #endregion

        #region Custom methods

        #region Create comboboxitems

        /// <summary>
        /// Builds one BookingCategory per row of the "BookingCategory" table. CreateBookingModels
        /// looks categories up in this collection, so this must run first.
        /// </summary>
        private void CreateBookingCategories()
        {
            BookingCategories = new ObservableCollection<BookingCategory>(dsResources.Tables["BookingCategory"]
                .AsEnumerable()
                .Select(
                    row => new BookingCategory
                    {
                        GUID = row.Field<Guid>("BookingCategoryGUID"),
                        Name = row.Field<string>("BookingCategoryName")
                    }
                )
            );
            cmbBookingCategory.ItemsSource = BookingCategories;
        }

        /// <summary>
        /// Builds one BookingModel per "BookingModel" row, with the periods whose Booking_ID
        /// matches the model ID, keeping only the time of day of each start and end. A model
        /// without a category gets an empty BookingCategory; otherwise First() throws if the GUID
        /// is not among the loaded categories.
        /// </summary>
        private void CreateBookingModels()
        {
            BookingModels = new ObservableCollection<BookingModel>();

            foreach (DataRow row in dsResources.Tables["BookingModel"].Rows)
            {
                int bookingModelID = (int)row["BookingModelID"];
                List<SimplePeriod> bmPeriodList = dsResources.Tables["Period"].AsEnumerable()
                        .Where(r => (r.Field<int>("Booking_ID") == bookingModelID))
                        .Select(r => new SimplePeriod
                        {
                            Start = r.Field<DateTime>("PeriodStart").TimeOfDay,
                            End = r.Field<DateTime>("PeriodEnd").TimeOfDay,
                            Duration = r.Field<int>("PeriodDuration"),
                            Pride = r.Field<short>("Pride")
                        })
                        .ToList();
                BookingCategory bmCategory;
                if (row["BookingCategory_GUID"] == DBNull.Value)
                {
                    bmCategory = new BookingCategory();
                }
                else
                {
                    bmCategory = BookingCategories.Where(c => c.GUID == row.Field<Guid>("BookingCategory_GUID")).First();
                }
                BookingModels.Add(new BookingModel(row["BookingModelName"].ToString(), (int)row["Duration"], bmCategory, bmPeriodList, row["Description"].ToString()));
            }
            cmbBookingModel.ItemsSource = BookingModels;
        }

         /// <summary>
         /// Fills lstBusiness through the base window's loader.
         /// </summary>
         private void FillBusiness()
         {
             LoadBusiness(lstBusiness, true, true, true, true);
         }
         #endregion

        /// <summary>
        /// Reloads the employee list for the businesses now selected, passing the active business's
        /// actor ID to the ID helper.
        /// </summary>
        private void lstBusiness_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            List<int> busIDList = GetSelectedIdsFromListBox(lstBusiness, true, OpusGlobal.Instance().ActiveBusiness.ActorID);
            LoadEmployee(lstEmployee, true, busIDList, true, true, true, true, false, true, true);
        }

        /// <summary>
        /// Copies the chosen model's category, pride and duration into the controls and builds a
        /// fresh filterBookingModel from its name, duration, category, periods and description.
        /// Setting txtDuration.Text here does not run txtDuration_LostFocus, so the periods come
        /// from the model itself.
        /// </summary>
        private void cmbBookingModel_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            settingBookingModel = true;
            //A new bookingmodel is chosen
            if (cmbBookingModel.SelectedItem != null)
            {
                cmbBookingCategory.SelectedItem = ((BookingModel)cmbBookingModel.SelectedItem).Category;
                ((BookingModel)cmbBookingModel.SelectedItem).Intervall = _intervall;
                txtPride.Text = ((BookingModel)cmbBookingModel.SelectedItem).PrideString;
                txtDuration.Text = ((BookingModel)cmbBookingModel.SelectedItem).Duration.ToString();
                filterBookingModel = new BookingModel(((BookingModel)cmbBookingModel.SelectedItem).Name, ((BookingModel)cmbBookingModel.SelectedItem).Duration, ((BookingModel)cmbBookingModel.SelectedItem).Category, ((BookingModel)cmbBookingModel.SelectedItem).PeriodList, ((BookingModel)cmbBookingModel.SelectedItem).Description);
                settingBookingModel = false;

            }
        }

        /// <summary>
        /// A manual category choice drops the selected model and its name from the filter. It is
        /// skipped while cmbBookingModel_SelectionChanged is setting the category itself.
        /// </summary>
        private void cmbBookingCategory_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            //If the selected bookingmodel changed this is triggered automatically
            if (!settingBookingModel)
            {
                cmbBookingModel.SelectedItem = null;
                filterBookingModel.Name = "";
                filterBookingModel.Category = (BookingCategory)cmbBookingCategory.SelectedItem;
            }
        }

        /// <summary>
        /// When the pride text no longer matches the filter's pride string, the model selection is
        /// dropped and the duration is set to the pride length times the slot length, with the
        /// periods rebuilt. For example, "///" with 15-minute slots and a duration of 30 gives 45.
        /// If the duration already equals that product, neither branch runs.
        /// </summary>
        private void txtPride_LostFocus(object sender, RoutedEventArgs e)
        {
            if (txtPride.Text.Length > 0)
            {
                filterBookingModel.Intervall = _intervall;
                if(txtPride.Text != filterBookingModel.PrideString)
                {
                    cmbBookingModel.SelectedItem = null;
                    filterBookingModel.Name = "";
                    int i;
                    // TryParse leaves i at 0 on empty or invalid text, which then falls into the
                    // first branch.
                    Int32.TryParse(txtDuration.Text, out i);
                    //Pride is 30 minutes (time interval for the view) but duration not
                    //-> set duration to pride duration
                    if (i < (txtPride.Text.Length * _intervall))
                    {
                        txtDuration.Text = (txtPride.Text.Length * _intervall).ToString();
                        filterBookingModel.PeriodList = CreatePeriods(txtPride.Text);
                        filterBookingModel.Duration = txtPride.Text.Length * _intervall;
                    }
                    else if(i > (txtPride.Text.Length * _intervall))
                    {
                        txtDuration.Text = (txtPride.Text.Length * _intervall).ToString();
                        filterBookingModel.PeriodList = CreatePeriods(txtPride.Text);
                        filterBookingModel.Duration = txtPride.Text.Length * _intervall;
                    }
                }
            }


        }

        /// <summary>
        /// Turns a pride string into consecutive periods starting at midnight, one period per run
        /// of equal characters, each covering the run length times _intervall minutes.
        /// </summary>
        private List<SimplePeriod> CreatePeriods(string pridestring)
        {
            List<SimplePeriod> list = new List<SimplePeriod>();
            // Only TimeOfDay is used, so today's date just anchors midnight.
            DateTime start = new DateTime(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day, 0, 0, 0, 0);
            ePride pride = ePride.busy;
            for (int i = 0; i < pridestring.Length; i++)
            {
                int j = 1;
                char c = pridestring[i];
                // Counts the run of identical characters starting at i. For example, "//.." with
                // 15-minute slots gives 00:00–00:30 busy and 00:30–01:00 preffered.
                while (i + j < pridestring.Length && c == pridestring[i + j])
                {
                    j++;
                }
                switch (c)
                {
                    case '/':
                        pride = ePride.busy;
                        break;
                    case '.':
                        pride = ePride.preffered;
                        break;
                    case '+':
                        pride = ePride.mustHave;
                        break;
                    case '*':
                        pride = ePride.secondTime;
                        break;
                    case '?':
                        pride = ePride.PrefferedAsSecondTime;
                        break;
                    // ',' and '-', like any other character, keep the pride of the previous run,
                    // which is busy at the start.
                    case ',':
                        break;
                    case '-':
                        break;
                    default:
                        break;
                }
                list.Add(new SimplePeriod(start.TimeOfDay, start.AddMinutes(j * _intervall).TimeOfDay, j * _intervall, (short)pride));
                // Jumps to the last character of the run; the loop's own i++ then moves to the
                // next run.
                i = i + j - 1;
                start = start.AddMinutes(j * _intervall);
            }
            return list;
        }

        /// <summary>
        /// Keeps the pride string and periods consistent with a changed duration. int.Parse throws
        /// FormatException if the box is empty.
        /// </summary>
        private void txtDuration_LostFocus(object sender, RoutedEventArgs e)
        {
            //With selecting a different bookingmodel the pride and duration changes,
            //but not from this method
            //check if duration has really changed since last LostFocus
            if (filterBookingModel.Duration != int.Parse(txtDuration.Text))
            {
                cmbBookingModel.SelectedItem = null;
                filterBookingModel.Name = "";
                //Duration has changed, but doesn't fit time interval of view
                if ((int.Parse(txtDuration.Text) % _intervall) != 0)
                {
                    // A duration that is not a multiple of the slot length, e.g. 40 with 15-minute
                    // slots, becomes one busy period from 00:00 to 00:40, and the pride text is
                    // left as it is.
                    List<SimplePeriod> list = new List<SimplePeriod>();
                    DateTime start = new DateTime(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day, 0, 0, 0, 0);
                    list.Add(new SimplePeriod(start.TimeOfDay, start.AddMinutes(int.Parse(txtDuration.Text)).TimeOfDay, int.Parse(txtDuration.Text), (short)ePride.busy));
                    filterBookingModel.PeriodList = list;
                    filterBookingModel.Duration = int.Parse(txtDuration.Text);
                }
                //Pride is longer than duration -> cut the pride to the duration (e.g. if duration = 60 and pridestring = "///")
                else if ((txtPride.Text.Length * _intervall) > int.Parse(txtDuration.Text))
                {
                    // Keeps duration / _intervall characters: 30 minutes with 15-minute slots cuts
                    // "////" to "//".
                    txtPride.Text = txtPride.Text.Substring(0, int.Parse(txtDuration.Text) / _intervall);
                    filterBookingModel.PeriodList = CreatePeriods(txtPride.Text);
                    filterBookingModel.Duration = int.Parse(txtDuration.Text);
                }
                //Pride is shorter than duration -> fill the pride with "normal" visible time period
                else if((txtPride.Text.Length * _intervall) < int.Parse(txtDuration.Text))
                {
                    // Pads with busy '/' until the pride covers the duration: "." with 15-minute
                    // slots and 45 minutes becomes ".//".
                    while ((txtPride.Text.Length * _intervall) < int.Parse(txtDuration.Text))
                    {
                        txtPride.Text = txtPride.Text + "/";
                    }
                    filterBookingModel.PeriodList = CreatePeriods(txtPride.Text);
                    filterBookingModel.Duration = int.Parse(txtDuration.Text);
                }
            }
        }

        private void txtPride_PreviewTextInput(object sender, TextCompositionEventArgs e)
        {
            // Setting Handled rejects the typed text unless every character in it is an allowed
            // pride character.
            e.Handled = !AreAllValidPrideChars(e.Text);
            base.OnPreviewTextInput(e);
        }


        /// <summary>
        /// Allows '*', '+', '.', '/' and '?'. A ',', a '-' or any other character makes the whole
        /// string invalid. An empty string passes.
        /// </summary>
        private bool AreAllValidPrideChars(string str)
        {
            foreach (char c in str)
            {
                switch (c)
                {
                    case '*':
                        break;
                    case '+':
                        break;
                    case ',':
                        return false;
                    case '-':
                        return false;
                    case '.':
                        break;
                    case '/':
                        break;
                    case '?':
                        break;
                    default:
                        return false;
                }
            }
            return true;
        }

        private void txtDuration_PreviewTextInput(object sender, TextCompositionEventArgs e)
        {
            // Char.IsNumber accepts any Unicode numeric character, not only the digits 0–9.
            e.Handled = !AreAllValidNumericChars(e.Text);
            base.OnPreviewTextInput(e);
        }

        private bool AreAllValidNumericChars(string str)
        {
            foreach (char c in str)
            {
                if (!Char.IsNumber(c)) return false;
            }

            return true;
        }

        private void txtMaxEmptyDuration_PreviewTextInput(object sender, TextCompositionEventArgs e)
        {
            // The same numeric-only filter, for the maximum-empty-duration box.
            e.Handled = !AreAllValidNumericChars(e.Text);
            base.OnPreviewTextInput(e);
        }

        /// <summary>
        /// Runs the search under a wait cursor, which the finally block restores even if the
        /// controller throws.
        /// </summary>
        private void cmdSearch_Click(object sender, RoutedEventArgs e)
        {
            Mouse.OverrideCursor = Cursors.Wait;
            try
            {
                //Process all required fields
                List<int> empIdList = GetSelectedIdsFromListBox(lstEmployee, true, OpusGlobal.Instance().ActiveEmployee.ActorID);
                List<int> busIdList = GetSelectedIdsFromListBox(lstBusiness, true, OpusGlobal.Instance().ActiveBusiness.ActorID);
                // The controller returns free periods and preblocks for the date range,
                // businesses, employees, weekdays and time window.
                dsResult = ScheduleController.GetFreeWorkPeriods(GetFrom(), GetTo(), busIdList, empIdList, GetCheckedWeekdays(), GetBefore(), GetAfter());

                // CreateFreeTimes assigns a new collection to FreeTimes, so the grid must be bound
                // to it again.
                CreateFreeTimes();
                gridInternal.ItemsSource = FreeTimes;
                _searchAllEmployees = false;
                // A fresh search hides the all-employees button.
                cmdSearchAllEmployees.Visibility = Visibility.Hidden;
                lblResult.Content = Properties.Resources.frmSearchFreeWorkPeriods_lblResult_Content_DoubleclickToBook;
            }
            finally
            {
                Mouse.OverrideCursor = null;
            }
        }

        /// <summary>
        /// Maps checked boxes to numbers from Saturday = 0 to Friday = 6; with Monday and Friday
        /// checked the list is [2, 6]. No checked box gives an empty list.
        /// </summary>
        private List<int> GetCheckedWeekdays()
        {
            List<int> intList = new List<int>();
            if (chkSaturday.IsChecked == true) intList.Add(0);
            if (chkSunday.IsChecked == true) intList.Add(1);
            if (chkMonday.IsChecked == true) intList.Add(2);
            if (chkTuesday.IsChecked == true) intList.Add(3);
            if (chkWednesday.IsChecked == true) intList.Add(4);
            if (chkThursday.IsChecked == true) intList.Add(5);
            if (chkFriday.IsChecked == true) intList.Add(6);
            return intList;
        }

        private TimeSpan GetBefore()
        {
            // Unchecked means no upper limit within the day, 23:59:59.
            return chkBefore.IsChecked.Value ? tpBefore.SelectedTime : new TimeSpan(23, 59, 59);
        }

        private TimeSpan GetAfter()
        {
            // Unchecked means no lower limit within the day, 00:00:00.
            return chkAfter.IsChecked.Value ? tpAfter.SelectedTime : new TimeSpan(0, 0, 0);
        }

        private DateTime GetFrom()
        {
            // SelectedDate.Value throws InvalidOperationException if the picker has been cleared.
            return dtpDateFrom.SelectedDate.Value;
        }

        private DateTime GetTo()
        {
            // One day is added so that periods on the chosen last day fall before the end of the
            // range.
            return dtpDateTo.SelectedDate.Value.AddDays(1);
        }

        /// <summary>
        /// Chooses the pipeline: only the parts inside applicable preblocks when chkOnlyPreblocked
        /// is checked, otherwise free times minus preblocks. A pride containing '.', '+', '*' or
        /// '?' shows a fixed message box and then runs the same non-pride search.
        /// </summary>
        private void CreateFreeTimes()
        {
            if (FreeTimes != null)
            {
                // Clearing the old collection empties the grid at once; the pipeline then assigns
                // a new collection.
                FreeTimes.Clear();
            }
            else
            {
                FreeTimes = new ObservableCollection<FreeTime>();
            }
            
            if (chkOnlyPreblocked.IsChecked == true)
            {
                CreateOnlyPridedTimes();
            }
            else
            {
                if (!IsPrided())
                {
                    CreateTimesWithoutPride();
                }
                else
                {
                    System.Windows.Forms.MessageBox.Show("Sökning sker för tillfället utan pridning");
                    CreateTimesWithoutPride();
                }
            }
        }

        private ObservableCollection<FreeTime> CreateAllTimes()
        {
            // This local shadows the FreeTimes property, so the bound collection is untouched
            // until the calling pipeline assigns its result.
            ObservableCollection<FreeTime> FreeTimes = new ObservableCollection<FreeTime>();
            foreach (DataRow row in dsResult.Tables[0].Rows)
            {
                // One FreeTime per row of result table 0, named from the "Resource" lookup table;
                // First() throws if a ResourceID is missing there.
                string resname = dsResources.Tables["Resource"].AsEnumerable().Where(r => r.Field<int>("ResourceID") == (int)row["ResourceID"]).Select(r => r.Field<string>("ResourceName")).First();
                int busid;
                // A DBNull BusinessID turns into empty text, which fails to parse and leaves busid
                // at 0.
                int.TryParse(row["BusinessID"].ToString(), out busid);
                FreeTimes.Add(new FreeTime(busid, (int)row["EmployeeID"], (int)row["ResourceID"], resname, (DateTime)row["PeriodStart"], (DateTime)row["PeriodEnd"]));
            }
            return FreeTimes;
        }

        /// <summary>
        /// Order matters. Preblocked parts are cut away first. Touching pieces are then merged, so
        /// two adjacent 15-minute slots can meet a 30-minute duration together. Entries shorter
        /// than the duration are then dropped, and the rest are coloured.
        /// </summary>
        private void CreateTimesWithoutPride()
        {
            ObservableCollection<FreeTime> tempFreeTimes = CreateAllTimes();
            tempFreeTimes = RemovePreBlocks(tempFreeTimes);
            tempFreeTimes = ConcatFreeTimes(tempFreeTimes);
            tempFreeTimes = RemoveShortFreeTimes(tempFreeTimes);
            tempFreeTimes = SetPreblockColors(tempFreeTimes);
            FreeTimes = tempFreeTimes;
        }

        /// <summary>
        /// Sets each entry's background from the first overlapping preblock; white marks no overlap
        /// for the grid.
        /// </summary>
        private ObservableCollection<FreeTime> SetPreblockColors(ObservableCollection<FreeTime> tempFreeTimes)
        {
            foreach (var ft in tempFreeTimes.ToArray())
            {
                ft.bgColor = GetPreblockColor(ft);
            }
            return tempFreeTimes;
        }

        /// <summary>
        /// Scans preblocks on the same date and resource and returns the colour, built with
        /// FromArgb from the stored integer, of the first one that overlaps the free time under one
        /// of the strict comparisons below. Edges that only touch do not count: a preblock
        /// 08:00–09:00 does not colour a free time 09:00–10:00. White is returned when none
        /// matches.
        /// </summary>
        private System.Drawing.Color GetPreblockColor(FreeTime ft)
        {
            foreach (DataRow row in dsResult.Tables["Preblocks"].Rows)
            {
                DateTime start = (DateTime)row["Start"];
                DateTime end = (DateTime)row["End"];
                int resourceID = (int)row["Resource_ID"];
                //Same Date and resource
                if (ft.StartDate.Date == start.Date && ft.ResourceID == resourceID)
                {
                        //Freetime is inside Preblock
                        if (start.TimeOfDay.Ticks < ft.Start.Ticks)
                        {
                            if (end.TimeOfDay.Ticks > ft.End.Ticks)
                            {
                                return System.Drawing.Color.FromArgb((int)row["Colour"]);
                            }
                        }
                        //Preblock ends in Freetime but is not starting in it
                        if (start.TimeOfDay.Ticks < ft.Start.Ticks)
                        {
                            if (end.TimeOfDay.Ticks > ft.Start.Ticks)
                            {
                                return System.Drawing.Color.FromArgb((int)row["Colour"]);
                            }
                        }
                        //Preblock starts in FreeTime but is not ending in it
                        if (start.TimeOfDay.Ticks < ft.End.Ticks)
                        {
                            if (end.TimeOfDay.Ticks > ft.End.Ticks)
                            {
                                return System.Drawing.Color.FromArgb((int)row["Colour"]);
                            }
                        }
                        if (start.TimeOfDay.Ticks > ft.Start.Ticks)
                        {
                            if (end.TimeOfDay.Ticks < ft.End.Ticks)
                            {
                                return System.Drawing.Color.FromArgb((int)row["Colour"]);
                            }
                        }
                }
            }
            return System.Drawing.Color.White;
        }

        private ObservableCollection<FreeTime> RemoveShortFreeTimes(ObservableCollection<FreeTime> tempFreeTimes)
        {
            // Keeps entries whose Duration is at least the typed duration. The text is parsed once
            // per entry and throws if empty.
            return new ObservableCollection<FreeTime>(tempFreeTimes.Where(ft => ft.Duration >= int.Parse(txtDuration.Text)));
        }

        /// <summary>
        /// Merges entries of the same business, employee and resource where one ends exactly when
        /// the next starts. Sorting by those keys and then by start puts such pieces next to each
        /// other; for example, 09:00–09:30 and 09:30–10:00 on one resource become 09:00–10:00. The
        /// result is re-sorted by start, then business, employee and resource.
        /// </summary>
        private ObservableCollection<FreeTime> ConcatFreeTimes(ObservableCollection<FreeTime> tempFreeTimes)
        {
            ObservableCollection<FreeTime> correctFreeTimes = new ObservableCollection<FreeTime>();

            IOrderedEnumerable<FreeTime> orderedFreeTimes = tempFreeTimes.OrderBy(ft => ft.BusinessID).ThenBy(ft => ft.EmployeeID).ThenBy(ft => ft.ResourceID).ThenBy(ft => ft.StartDate);
            int busid = 0, empid = 0, resid = 0;
            DateTime start = DateTime.MinValue;
            DateTime end = DateTime.MinValue;
            string resname = "";
            foreach (FreeTime ft in orderedFreeTimes)
            {
                bool conCat = false;
                // The first entry seeds the running span; conCat stops that entry from being
                // emitted as a finished span in the same pass.
                if (start == DateTime.MinValue)
                {
                    busid = ft.BusinessID;
                    empid = ft.EmployeeID;
                    resid = ft.ResourceID;
                    start = ft.StartDate;
                    end = ft.EndDate;
                    resname = ft.ResourceName;
                    conCat = true;
                }
                if (busid == ft.BusinessID && empid == ft.EmployeeID && resid == ft.ResourceID && end == ft.StartDate)
                {
                    end = ft.EndDate;
                }
                else
                {
                    // A change of keys, or a gap in time, closes the running span and starts a new
                    // one from this entry.
                    if (conCat == false)
                    {
                        correctFreeTimes.Add(new FreeTime(busid, empid, resid, resname, start, end));
                        busid = ft.BusinessID;
                        empid = ft.EmployeeID;
                        resid = ft.ResourceID;
                        start = ft.StartDate;
                        end = ft.EndDate;
                        resname = ft.ResourceName;
                    }
                }
            }
            // The last running span is only added after the loop.
            correctFreeTimes.Add(new FreeTime(busid, empid, resid, resname, start, end));
            return new ObservableCollection<FreeTime>(correctFreeTimes.OrderBy(ft => ft.StartDate).ThenBy(ft => ft.BusinessID).ThenBy(ft=> ft.EmployeeID).ThenBy(ft => ft.ResourceID));
        }

        /// <summary>
        /// Cuts preblocked time out of the free times according to the preblock type. Skill
        /// preblocks are always cut. Booking-category and health-group preblocks are cut when a
        /// category is chosen and RemovePreblockBookingCategory says so. Patient health-group
        /// preblocks are cut when a booking exists and the patient rule excludes it. Situation
        /// preblocks are cut when a booking exists without a Recall_GUID. Other types are left
        /// alone.
        /// </summary>
        private ObservableCollection<FreeTime> RemovePreBlocks(ObservableCollection<FreeTime> tempFreeTimes)
        {
            foreach (DataRow row in dsResult.Tables["Preblocks"].Rows)
            {
                switch ((ePreblockType)Convert.ToInt32(row["PreblockType"]))
                {
                    //If row is a skill then try to find a freetime with skillID and employee in it (the employee came with the freetimes)
                    //Remove FreeTime if so.
                    case ePreblockType.Skill:
                        tempFreeTimes = RemoveTimeFromFreeTimes(tempFreeTimes, (DateTime)row["Start"], (DateTime)row["End"], (int)row["Resource_ID"]);
                        break;
                        //If Bookingpreblock than check if preblock.GUID is equal to bookings.GUID and remove freetime if so. Special Status can also restrict, employee can be absent...
                    case ePreblockType.BookingCategory:
                    case ePreblockType.HealthGroups:
                        if (filterBookingModel.Category != null && this.RemovePreblockBookingCategory(row))
                        {
                            tempFreeTimes = RemoveTimeFromFreeTimes(tempFreeTimes, (DateTime)row["Start"], (DateTime)row["End"], (int)row["Resource_ID"]);
                        }
                        break;
                    case ePreblockType.PatientHealthGroup:
                        if (_booking != null && this.RemovePreblockPatient(row))
                        {
                            tempFreeTimes = RemoveTimeFromFreeTimes(tempFreeTimes, (DateTime)row["Start"], (DateTime)row["End"], (int)row["Resource_ID"]);
                        }
                        break;
                    case ePreblockType.Situation:
                        if ((_booking != null) && (_booking.Recall_GUID == null))
                        {
                            tempFreeTimes = RemoveTimeFromFreeTimes(tempFreeTimes, (DateTime)row["Start"], (DateTime)row["End"], (int)row["Resource_ID"]);
                        }
                        break;
                    default:
                        break;
                }
            }
            return tempFreeTimes;
        }

        private bool RemovePreblockBookingCategory(DataRow row)
        {
            // Reads the row's GUIDS text in upper case. With ",0" in it, the time is removed when
            // the chosen category's GUID is listed; otherwise, with ",1", it is removed when the
            // GUID is not listed. Text with neither marker keeps the time.
            var guids = row["GUIDS"].ToString().ToUpper();
            if (guids.Contains(",0"))
            {
                if (guids.Contains(filterBookingModel.Category.GUID.ToString().ToUpper()))
                {
                    return true;
                }
            }
            else if (guids.Contains(",1"))
            {
                if (!guids.Contains(filterBookingModel.Category.GUID.ToString().ToUpper()))
                {
                    return true;
                }
            }
            return false;
        }

        private bool RemovePreblockPatient(DataRow row)
        {
            short hg;
            // Age is the difference in years only; months and days are ignored.
            int age = DateTime.Now.Year - _booking.Patient.BirthDate.Year;
            OPUS.Data.Scheduler.ePatientHealthGroup healthGroup = OPUS.Data.Scheduler.ePatientHealthGroup.Senior;
            // Up to 2 is Baby, up to 19 Child, up to 64 Adult, and anything older stays Senior.
            if (age <= 2)
            {
                healthGroup = OPUS.Data.Scheduler.ePatientHealthGroup.Baby;
            }
            else if (age <= 19)
            {
                healthGroup = OPUS.Data.Scheduler.ePatientHealthGroup.Child;
            }
            else if (age <= 64)
            {
                healthGroup = OPUS.Data.Scheduler.ePatientHealthGroup.Adult;
            }

            // A parsable PatientHealthGroup mask removes the time when the patient's group bit is
            // missing. Otherwise a parsable PatientHealthGroupNone mask removes it when the bit is
            // present. If neither parses, the time is kept.
            if (short.TryParse(row["PatientHealthGroup"].ToString(), out hg))
            {
                if ((hg & (short)healthGroup) == 0)
                {
                    return true;
                }
            }
            else if (short.TryParse(row["PatientHealthGroupNone"].ToString(), out hg))
            {
                if ((hg & (short)healthGroup) > 0)
                {
                    return true;
                }
            }
            return false;
        }

        /// <summary>
        /// Returns a new collection in which entries on the preblock's date and resource have the
        /// preblock span removed. Time of day is compared with strict bounds, so spans that only
        /// touch are unchanged.
        /// </summary>
        private ObservableCollection<FreeTime> RemoveTimeFromFreeTimes(ObservableCollection<FreeTime> tempFreeTimes, DateTime start, DateTime end, int resourceID)
        {
            ObservableCollection<FreeTime> NewFreeTimes = new ObservableCollection<FreeTime>();

            foreach (FreeTime ft in tempFreeTimes.ToArray())
            {
                //Same Date and resource
                if (ft.StartDate.Date == start.Date && ft.ResourceID == resourceID)
                {
                    //Freetime is inside Preblock
                    if (start.TimeOfDay.Ticks < ft.Start.Ticks && end.TimeOfDay.Ticks > ft.End.Ticks)
                    {
                        // A fully covered free time gets End set to Start; a preblock over the
                        // start moves Start to the preblock end; a preblock over the end moves End
                        // to the preblock start.
                        ft.End = ft.Start;
                    }
                    //Preblock ends in Freetime but is not starting in it
                    else if (start.TimeOfDay.Ticks < ft.Start.Ticks && end.TimeOfDay.Ticks > ft.Start.Ticks)
                    {
                        ft.Start = end.TimeOfDay;
                    }
                    //Preblock starts in FreeTime but is not ending in it
                    else if (start.TimeOfDay.Ticks < ft.End.Ticks && end.TimeOfDay.Ticks > ft.End.Ticks)
                    {
                        ft.End = start.TimeOfDay;
                    }
                    //Preblock is inside FreeTime
                    else if (start.TimeOfDay.Ticks > ft.Start.Ticks && end.TimeOfDay.Ticks < ft.End.Ticks)
                    {
                        //Split the Freetime
                        NewFreeTimes.Add(new FreeTime(ft.BusinessID, ft.EmployeeID, ft.ResourceID, ft.ResourceName, end, ft.EndDate));
                        // A preblock strictly inside splits the entry: the tail from the preblock
                        // end to the old EndDate is added as a new FreeTime, and the original ends
                        // at the preblock start.
                        ft.EndDate = start;
                    }
                }                                    
                // Every entry is kept, changed or not; length filtering happens later in
                // RemoveShortFreeTimes.
                NewFreeTimes.Add(ft);
            }

            return NewFreeTimes;
        }

        /// <summary>
        /// Keeps only the free time inside applicable preblocks, then merges and length-filters it;
        /// no colouring runs in this path.
        /// </summary>
        private void CreateOnlyPridedTimes()
        {
            ObservableCollection<FreeTime> tempFreeTimes = CreateAllTimes();
            tempFreeTimes = JoinPreBlockAndFreeTimes(tempFreeTimes);
            tempFreeTimes = ConcatFreeTimes(tempFreeTimes);
            tempFreeTimes = RemoveShortFreeTimes(tempFreeTimes);
            FreeTimes = tempFreeTimes;
        }

        /// <summary>
        /// Collects the preblocks that apply to this search (the converse of the removal rules in
        /// RemovePreBlocks) and intersects each with the overlapping free times on the same
        /// resource and date. Skill preblocks are not collected. With no applicable preblock the
        /// result is empty.
        /// </summary>
        private ObservableCollection<FreeTime> JoinPreBlockAndFreeTimes(ObservableCollection<FreeTime> tempFreeTimes)
        {
            ObservableCollection<FreeTime> PreBlocks = new ObservableCollection<FreeTime>();
            foreach (DataRow row in dsResult.Tables["Preblocks"].Rows)
            {
                switch (((ePreblockType)Convert.ToInt32(row["PreblockType"])))
                {
                    case ePreblockType.BookingCategory:
                    case ePreblockType.HealthGroups:
                        if (filterBookingModel.Category != null && !this.RemovePreblockBookingCategory(row))
                        {
                            PreBlocks.Add(new FreeTime((int)row["Business_ID"], (int)row["Employee_ID"], (int)row["Resource_ID"], "", (DateTime)row["Start"], (DateTime)row["End"]));
                        }
                        break;
                    case ePreblockType.PatientHealthGroup:
                        if (_booking != null && !this.RemovePreblockPatient(row))
                        {
                            PreBlocks.Add(new FreeTime((int)row["Business_ID"], (int)row["Employee_ID"], (int)row["Resource_ID"], "", (DateTime)row["Start"], (DateTime)row["End"]));
                        }
                        break;
                    case ePreblockType.Situation:
                        if (_booking != null && _booking.Recall_GUID != null)
                        {
                            PreBlocks.Add(new FreeTime((int)row["Business_ID"], (int)row["Employee_ID"], (int)row["Resource_ID"], "", (DateTime)row["Start"], (DateTime)row["End"]));
                        }
                        break;
                    default:
                        break;
                }
            }
            if (PreBlocks.Count > 0)
            {
                ObservableCollection<FreeTime> NewFreeTimes = new ObservableCollection<FreeTime>();

                foreach (FreeTime preblock in PreBlocks)
                {
                    // The overlap test is strict, so a free time ending exactly at the preblock's
                    // start is not taken. Free 09:00–12:00 with preblock 10:00–11:00 gives
                    // 10:00–11:00; free 09:00–10:30 with the same preblock gives 10:00–10:30.
                    foreach (FreeTime ft in tempFreeTimes.Where(ft => ft.ResourceID == preblock.ResourceID && ft.StartDate.Date == preblock.StartDate.Date && (ft.StartDate < preblock.EndDate && ft.EndDate > preblock.StartDate)))
                    {
                        if ((ft.StartDate <= preblock.StartDate) && (ft.EndDate >= preblock.EndDate))
                        {
                            NewFreeTimes.Add(new FreeTime(ft.BusinessID, ft.EmployeeID, ft.ResourceID, ft.ResourceName, preblock.StartDate, preblock.EndDate));
                        }
                        else if((ft.StartDate < preblock.StartDate) && (ft.EndDate < preblock.EndDate))
                        {
                            NewFreeTimes.Add(new FreeTime(ft.BusinessID, ft.EmployeeID, ft.ResourceID, ft.ResourceName, preblock.StartDate, ft.EndDate));
                        }
                        else if ((ft.StartDate > preblock.StartDate) && (ft.EndDate > preblock.EndDate))
                        {
                            NewFreeTimes.Add(new FreeTime(ft.BusinessID, ft.EmployeeID, ft.ResourceID, ft.ResourceName, ft.StartDate, preblock.EndDate));
                        }
                    }
                }
                return NewFreeTimes;
            }
            else
            {
                return new ObservableCollection<FreeTime>();
            }
        }

        private bool IsPrided()
        {
            // True when the pride holds any of '.', '+', '*' or '?'; a pride made only of '/'
            // counts as not prided.
            if (txtPride.Text.Contains(".") || txtPride.Text.Contains("+") || txtPride.Text.Contains("*") || txtPride.Text.Contains("?"))
            {
                return true;
            }
            else
            {
                return false;
            }
        }

        /// <summary>
        /// The right button builds a context menu offering the first and the last slot of the free
        /// time; any other button asks the scheduler to show the first slot. For example, free
        /// 09:00–11:00 with a 30-minute duration offers 09:00–09:30 and 10:30–11:00.
        /// </summary>
        private void gridInternal_CellMouseUp(object sender, GridCellMouseControllerEventArgs args)
        {
                
            FreeTime selected = (FreeTime)gridInternal.SelectedItem;
            // Combines the entry's date with its Start time of day to get the slot start.
            DateTime timeFrom = new DateTime(selected.StartDate.Year, selected.StartDate.Month, selected.StartDate.Day,
                selected.Start.Hours, selected.Start.Minutes, selected.Start.Seconds);
            TimeSlot ts = CreateTimeSlot(selected, timeFrom);
            // An empty GUID is passed when no category is selected.
            Guid category = new Guid();
            lblResult.Content = "";
            if (cmbBookingCategory.SelectedItem != null)
            {
                category = ((BookingCategory)cmbBookingCategory.SelectedItem).GUID;
            }
            //Open Booking first point
            SchedulerUI ui = _sender as SchedulerUI;
            if (ui != null)
            {
                // The button is read from the underlying WPF mouse event that the grid wraps.
                if (((MouseButtonEventArgs)args.MouseControllerEventArgs.SourceEventArgs).ChangedButton.ToString() == "Right")
                {
                    // With an existing booking, the scheduler must first accept showing the slot;
                    // otherwise the menu is not built.
                    if (_booking != null)
                    {
                        if (!ui.ShowSearchFreeBookings(ts, txtPride.Text, category))
                        {
                            lblResult.Content = Properties.Resources.frmSearchFreeWorkPeriods_lblResult_Content_CanNotShowCanNotMove;
                            return;
                        }
                    }

                    this.InitializeComponent();
                    ContextMenu cm = new ContextMenu();

                    // MenuItem1
                    MenuItem myitem1 = new MenuItem();
                    myitem1.Header = Properties.Resources.frmSearchFreeWorkPeriods_FirstTime;
                    myitem1.Tag = ts;
                    myitem1.Click += new RoutedEventHandler(myItem_Click);
                    cm.Items.Add(myitem1);

                    // The last slot ends at the free time's end: EndDate's date plus End, minus
                    // the duration.
                    timeFrom = new DateTime(selected.EndDate.Year, selected.EndDate.Month, selected.EndDate.Day,
                                            selected.End.Hours, selected.End.Minutes, selected.End.Seconds).AddMinutes(int.Parse(txtDuration.Text) * (-1));
                    ts = CreateTimeSlot(selected, timeFrom);

                    MenuItem myitem2 = new MenuItem();
                    myitem2.Header = Properties.Resources.frmSearchFreeWorkPeriods_LastTime;
                    myitem2.Tag = ts;
                    myitem2.Click += new RoutedEventHandler(myItem_Click);
                    cm.Items.Add(myitem2);
                    gridInternal.ContextMenu = cm;
                }
                else if (!ui.ShowSearchFreeBookings(ts, txtPride.Text, category))
                {
                    lblResult.Content = Properties.Resources.frmSearchFreeWorkPeriods_lblResult_Content_CanNotShowTimeDoubleclick;
                    return;
                }
                else
                {
                    lblResult.Content = Properties.Resources.frmSearchFreeWorkPeriods_lblResult_Content_DoubleclickToBook;
                }
            }
        }

        /// <summary>
        /// The slot length comes from the duration text, so int.Parse throws if it is empty. The
        /// model's description is copied only when a model is selected.
        /// </summary>
        private TimeSlot CreateTimeSlot(FreeTime selected, DateTime start)
        {
            DateTime end = start.AddMinutes(int.Parse(txtDuration.Text));
            var ts = new TimeSlot(start, end, System.Drawing.Color.Transparent);
            ts.BusinessID = selected.BusinessID;
            ts.RespEmployeeID = selected.EmployeeID;
            ts.Resource = new Resource(selected.ResourceID, selected.ResourceName, selected.ResourceName, selected.ResourceName, selected.ResourceName);
            if (cmbBookingModel.SelectedItem != null) ts.Description = ((BookingModel)cmbBookingModel.SelectedItem).Description;
            return ts;
        }
        
        /// <summary>
        /// Books the slot stored in the menu item's Tag through the opening scheduler and closes
        /// this window; nothing happens when the opener is not a SchedulerUI.
        /// </summary>
        void myItem_Click(object sender, RoutedEventArgs e)
        {
            SchedulerUI ui = _sender as SchedulerUI;
            Guid category = new Guid();
            lblResult.Content = "";
            if (cmbBookingCategory.SelectedItem != null)
            {
                category = ((BookingCategory)cmbBookingCategory.SelectedItem).GUID;
            }
            TimeSlot ts = (sender as MenuItem).Tag as TimeSlot;
            if (ui != null)
            {
                ui.BookSearchFreeBookings(ts, txtPride.Text, category);
                this.Close();
            }
        }

        /// <summary>
        /// Repeats the search query, builds the results through CreateAllEmployeesFreeTimes, binds
        /// the grid to them and hides this button again.
        /// </summary>
        private void cmdSearchAllEmployees_Click(object sender, RoutedEventArgs e)
        {
            _searchAllEmployees = true;

            //Process all required fields
            List<int> empIdList = GetSelectedIdsFromListBox(lstEmployee, true, OpusGlobal.Instance().ActiveEmployee.ActorID);
            List<int> busIdList = GetSelectedIdsFromListBox(lstBusiness, true, OpusGlobal.Instance().ActiveBusiness.ActorID);
            dsResult = ScheduleController.GetFreeWorkPeriods(GetFrom(), GetTo(), busIdList, empIdList, GetCheckedWeekdays(), GetBefore(), GetAfter());

            CreateAllEmployeesFreeTimes(empIdList);
            gridInternal.ItemsSource = FreeTimes;
            _searchAllEmployees = false;
            cmdSearchAllEmployees.Visibility = Visibility.Hidden;
        }

        /// <summary>
        /// Makes the same pipeline choice as CreateFreeTimes, including the fixed message box for
        /// prided searches.
        /// </summary>
        private void CreateAllEmployeesFreeTimes(List<int> listEmp)
        {
            if (FreeTimes != null)
            {
                FreeTimes.Clear();
            }
            else
            {
                FreeTimes = new ObservableCollection<FreeTime>();
            }

            if (chkOnlyPreblocked.IsChecked == true)
            {
                CreateOnlyPridedTimes();
            }
            else
            {
                if (!IsPrided())
                {
                    CreateTimesWithoutPride();
                }
                else
                {
                    System.Windows.Forms.MessageBox.Show("Sökning sker för tillfället utan pridning");
                    CreateTimesWithoutPride();
                }
            }
        }

        /// <summary>
        /// Colours whole rows. For data rows it takes the FreeTime behind column 3 of that row and,
        /// if its colour is not white, converts the System.Drawing colour to a WPF brush with the
        /// same alpha and RGB values for that row's style.
        /// </summary>
        private void gridInternal_QueryCellInfo(object sender, GridQueryCellInfoEventArgs e)
        {
            if (e.Cell.RowIndex> 0 && !"HeaderCell".Equals(e.Style.CellType))
            {
                GridDataStyleInfo gs = this.gridInternal.Model[e.Cell.RowIndex, 3] as GridDataStyleInfo; 
                if ((gs.CellIdentity.Record != null)  && (gs.CellIdentity.Record as FreeTime).bgColor != System.Drawing.Color.White)
                {
                    var myColor = (gs.CellIdentity.Record as FreeTime).bgColor;
                    var myBrush = new SolidColorBrush(System.Windows.Media.Color.FromArgb(myColor.A, myColor.R, myColor.G, myColor.B));                                        
                    this.gridInternal.Model.RowStyles[e.Cell.RowIndex].Background = myBrush; 
                        
                }
            }   
        }
        #endregion
    }
}
