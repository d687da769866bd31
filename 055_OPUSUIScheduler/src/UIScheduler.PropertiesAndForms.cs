/*
 * Holds the scheduler's data sets and settings and opens its forms and dialogs. Most data-set
 * properties load on first read, so a reader gets data without a separate setup call. Several lazy
 * loaders take displayFromDate, displayToDate and the active employee's ActorID, so the display
 * range should be set before those properties are read. Booking entry checks permission and then
 * validates. It then either shows the booking form or saves at once, checking call-center working
 * hours and moving recalls first. Dialogs that change bookings raise AppointmentsRefreshed when
 * they close with a non-cancel result, so subscribers can redraw.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using OPUS.Data.Main;
using OPUS.Data.Scheduler;
using OPUS.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI;
using OPUS.UI.General;
using AuditTable = OPUS.Main.AuditTable;
using frmPlanner = OPUS.UI.Main.frmPlanner; // the planner dialog, in the namespace SchedulerUI names it under

namespace OPUS.UI.Scheduler
{
    #region UIScheduler

    public partial class UIScheduler : BaseUI
    {
        public event OpusFindBookingEventHandler FindBooking;

        public event OpusSearchBookingEventHandler FreeAppmtBlockSearched;

        public event OpusTreatmentPriceEventHandler TreatmentPriceSelected;

        public event OpusGhostListEventHandler GhostListSelected;

        public event EventHandler AppointmentsRefreshed;
        /// <summary>
        /// Passes the caller's sender through to subscribers. The null check skips the raise when
        /// nobody has subscribed.
        /// </summary>
        public void RefreshAppointments(object sender)
        {
            if (AppointmentsRefreshed != null)
                AppointmentsRefreshed(sender, EventArgs.Empty);
        }

        #region Properties

        /// <summary>
        /// Kept so it can be handed to frmBookRecall through RectangleClient, which positions that
        /// dialog against the client area.
        /// </summary>
        private Rectangle _rectangleClient;
        private byte _lastSearchForward;
        private int _searchPos;
        /// <summary>
        /// Zero means "not chosen". The plannerID getter then falls back to the default planner
        /// from group settings.
        /// </summary>
        private int _plannerID;
        private PlannerDS _dsPlanner;
        private DataSet _dsBookingCategory;
        private DataSet _dsNonCustomerBookingCategory;
        private DataSet _dsWaitinglistCategory;
        private PlannerDS.PlannerRow _drPlanner;
        private Resources _resources;
        private eTimeUnit _timeUnit;
        private DataSet _dsWorkDay;
        private DataSet _dsWorkPeriod;
        private DataSet _dsPreblock;
        private DataSet _dsSearchAppmt;
        private TimeSlots _emptyTimeSlots;
        private TimeSlots _emptyTimeSlotsEmployee;
        private TimeSlots _emptyPreBlocks;
        private TimeSlots _patientRecallDesires;
        private BindingManagerBase _bmSearchAppmt;
        private DateTime _searchFromDate;
        private DataSet _dsSchedulerBooking;
        private DataSet _dsPlannerNote;
        private DateTime _displayFromDate;
        private DateTime _displayToDate;
        Hashtable arrBookingsHash;
        /// <summary>
        /// OpenBooking looks up the stored booking behind a virtual booking here by its real ID.
        /// </summary>
        private TimeSlots _fetchedBookings;
        private Dictionary<DateTime, Dictionary<int, List<Booking>>> _sameDayIndex;
        private List<Booking> _otherProviderSameDayBookings;
        private TimeSlots _fetchedWorkingHours;
        private TimeSlots _fetchedPreblocks;
        private DataSet _dsBookingModel;
        private DataSet _dsPreblockModel;
        private GroupSetting _groupSettings;
        private DataSet _dsResourceList;
        private DataSet _businesses;
        private DataSet _employess;
        /// <summary>
        /// Captures the process-wide singleton once. The constructor attaches to its
        /// EmployeesRefreshed event.
        /// </summary>
        private OpusGlobal _opusGlobal = OpusGlobal.Instance();
        internal Dictionary<int, int> ResourcePrimaryOwnerByID = new Dictionary<int, int>();
        private TimeSlots recalls = new TimeSlots();

        /// <summary>
        /// Indicates whether the user should see all of his the shifts or not
        /// </summary>
        public bool bShowAllMyWorkHours { get; set; }

        public DateTime SearchStartDate { get; set; }
        public DateTime SearchEndDate { get; set; }
        public string SearchResources { get; set; }
        public string SearchEmployees { get; set; }
        public DataSet SearchDS { get; set; }

        #endregion

        /// <summary>
        /// The singleton holds a reference to this instance for as long as the EmployeesRefreshed
        /// subscription stands. GetSchedulerSettings runs last, after the client rectangle is
        /// stored.
        /// </summary>
        public UIScheduler(Rectangle rectangleClient)
            : base()
        {
            _rectangleClient = rectangleClient;
            _opusGlobal.EmployeesRefreshed += new EventHandler(EmployeesRefreshed);
            GetSchedulerSettings();
        }

        #region Protected properties

        public GroupSetting groupSettings
        {
            get
            {
                return _groupSettings;
            }
            set
            {
                _groupSettings = value;
            }
        }

        protected internal Rectangle RectangleClient
        {
            get
            {
                return _rectangleClient;
            }
            set
            {
                _rectangleClient = value;
            }
        }

        /// <summary>
        /// Reads _groupSettings on first use, so group settings must be present before plannerID is
        /// first read. If the stored default is also 0, every read looks it up again. Setting 0
        /// makes the next read fall back to the default.
        /// </summary>
        protected internal int plannerID
        {
            get
            {
                if (_plannerID == 0)
                {
                    _plannerID = _groupSettings[PlannerSettings.Selcted_DefaultPlannerID].ValueToInt32();
                }
                return _plannerID;
            }
            set
            {
                _plannerID = value;
            }
        }

        /// <summary>
        /// Lazy pattern used by most data sets here: a null field makes the getter call a loader,
        /// then return whatever the field holds. A load that leaves the field null returns null,
        /// and the next read tries again. Assigning null through the setter forces a reload on the
        /// next read.
        /// </summary>
        protected internal PlannerDS dsPlanner
        {
            get
            {
                if (_dsPlanner == null)
                    GetPlannerDynamic();
                return _dsPlanner;
            }
            set
            {
                _dsPlanner = value;
            }
        }

        protected internal DataSet dsBookingCategory
        {
            get
            {
                if (_dsBookingCategory == null)
                    GetBookingCategoryList();
                return _dsBookingCategory;
            }
            set
            {
                _dsBookingCategory = value;
            }
        }

        protected internal DataSet dsNonCustomerBookingCategory
        {
            get
            {
                if (_dsNonCustomerBookingCategory == null)
                    GetNonCustomerBookingCategoryList();
                return _dsNonCustomerBookingCategory;
            }
            set
            {
                _dsNonCustomerBookingCategory = value;
            }
        }

        protected internal DataSet dsWaitinglistCategory
        {
            get
            {
                if (_dsWaitinglistCategory == null)
                    GetWaitinglistCategoryList();
                return _dsWaitinglistCategory;
            }
            set
            {
                _dsWaitinglistCategory = value;
            }
        }

        private Color _defaultColour = Color.Turquoise;
        protected internal Color defaultColour
        {
            get
            {
                return _defaultColour;
            }
            set
            {
                _defaultColour = value;
            }
        }

        protected internal DataSet dsResourceList
        {
            get
            {
                if (_dsResourceList == null)
                    GetResourceList();
                return _dsResourceList;
            }
            set
            {
                _dsResourceList = value;
            }
        }

        /// <summary>
        /// A null field triggers Planner_Changed rather than a dedicated loader. The getter then
        /// returns _resources as that call left it.
        /// </summary>
        public Resources resources
        {
            get
            {
                if (_resources == null)
                    Planner_Changed();
                return _resources;
            }
            set
            {
                _resources = value;
            }
        }

        /// <summary>
        /// Unit time for planner.
        /// </summary>
        public eTimeUnit timeUnit
        {
            get
            {
                // eTimeUnit.minute acts as the "not yet derived" marker. A derived value that
                // happens to equal it is recomputed on every read, and setting it forces a
                // recompute.
                if (_timeUnit == eTimeUnit.minute)
                {
                    // Reading dsPlanner can load the planner data, and reading plannerID can
                    // resolve the default planner, so one property read can start both loads.
                    DataRow[] rows = dsPlanner.Planner.Select("PlannerID = " + plannerID);

                    if (rows.Length > 0)
                    {
                        PlannerDS.PlannerRow row = (PlannerDS.PlannerRow)rows[0];

                        int cell = 10;  //default time unit

                        // Integer division maps the planner's TimePeriod onto the enum's
                        // underlying value. For example, TimePeriod 15 gives 3 and TimePeriod 12
                        // gives 2. The result is cast without checking that the enum defines it.
                        cell = row.TimePeriod / 5;

                        _timeUnit = (eTimeUnit)cell;
                    }
                    else
                    {
                        // With no planner row for plannerID, the unit falls back to minutes10.
                        _timeUnit = eTimeUnit.minutes10;
                    }
                }
                return _timeUnit;
            }
            set
            {
                _timeUnit = value;
            }
        }

        protected internal DataSet dsBookingModel
        {
            get
            {
                if (_dsBookingModel == null)
                    GetBookingModelDynamic();
                return _dsBookingModel;
            }
            set
            {
                _dsBookingModel = value;
            }
        }

        protected internal DataSet dsPreblockModel
        {
            get
            {
                if (_dsPreblockModel == null)
                    GetPreblockModelDynamic();
                return _dsPreblockModel;
            }
            set
            {
                _dsPreblockModel = value;
            }
        }

        protected internal PlannerDS.PlannerRow drPlanner
        {
            get
            {
                return _drPlanner;
            }
            set
            {
                _drPlanner = value;
            }
        }

        /// <summary>
        /// Not lazy: this returns null until something assigns it.
        /// </summary>
        protected internal DataSet dsWorkDay
        {
            get
            {
                return _dsWorkDay;
            }
            set
            {
                _dsWorkDay = value;
            }
        }

        protected internal DataSet dsWorkPeriod
        {
            get
            {
                // Loads for the current display range and the active employee only. The ActorID is
                // passed as a string, with 0 as the last argument. If the range was never set,
                // both dates are DateTime.MinValue.
                if (_dsWorkPeriod == null)
                    GetEmployeeWorkingSchema(displayFromDate, displayToDate, OpusGlobal.Instance().ActiveEmployee.ActorID.ToString(), 0);
                return _dsWorkPeriod;
            }
            set
            {
                _dsWorkPeriod = value;
            }
        }

        protected internal DataSet dsPreblock
        {
            get
            {
                if (_dsPreblock == null)
                {
                    // Loads preblocks for the active employee over the current display range.
                    int actorID = OpusGlobal.Instance().ActiveEmployee.ActorID;

                    GetPreblock(displayFromDate, displayToDate, actorID);
                }
                return _dsPreblock;
            }
            set
            {
                _dsPreblock = value;
            }
        }

        protected internal DataSet dsSearchAppmt
        {
            get
            {
                return _dsSearchAppmt;
            }
            set
            {
                _dsSearchAppmt = value;
            }
        }

        protected internal DataSet dsSchedulerBooking
        {
            get
            {
                // dsSchedulerBooking and dsPlannerNote share the same loader with the same
                // arguments.
                if (_dsSchedulerBooking == null)
                    GetBookingPlannerNoteDynamic(displayFromDate, displayToDate, OpusGlobal.Instance().ActiveEmployee.ActorID);
                return _dsSchedulerBooking;
            }
            set
            {
                _dsSchedulerBooking = value;
            }
        }

        /// <summary>
        /// A plain auto-property with no lazy load, unlike dsSchedulerBooking.
        /// </summary>
        protected internal DataSet dsBooking { get; set; }

        protected internal DataSet dsPlannerNote
        {
            get
            {
                if (_dsPlannerNote == null)
                    GetBookingPlannerNoteDynamic(displayFromDate, displayToDate, OpusGlobal.Instance().ActiveEmployee.ActorID);
                return _dsPlannerNote;
            }
            set
            {
                _dsPlannerNote = value;
            }
        }

        protected internal DateTime displayFromDate
        {
            get
            {
                return _displayFromDate;
            }
            set
            {
                _displayFromDate = value;
            }
        }

        protected internal DateTime displayToDate
        {
            get
            {
                return _displayToDate;
            }
            set
            {
                _displayToDate = value;
            }
        }
        #endregion

        #region "Normal Functions"









        public DialogResult OpenSchedulerSetting()
        {
            // Modal. Only an OK result raises AppointmentsRefreshed, so a cancelled settings
            // dialog triggers no reload.
            DialogResult result = new frmSchedulerSetting(this).ShowDialog();
            if (result == DialogResult.OK)
            {
                RefreshAppointments(this);
            }
            return result;
        }














        /// <summary>
        /// Returns a string containing the resources with the workinghour, seperated by comma.
        /// If no resource is found, find a resourceGroup with the workinghour
        /// </summary>
        /// <param name="workingHours"></param>
        /// <param name="booking"></param>
        /// <returns></returns>
        public string GetEmployeesStringForWorkingHours(TimeSlots workingHours, Booking booking)
        {
            // The first pass lists every employee whose working hour on the booking's resource and
            // date covers the whole booking. An employee with several covering slots appears once
            // per slot, and an empty string means none was found.
            string resp = "";
            string sep = "";

            foreach (WorkingHour wh in workingHours)
            {
                if (wh.Resource == booking.Resource && wh.Date.Date == booking.Date.Date && wh.StartTime <= booking.StartTime && wh.EndTime >= booking.EndTime)
                {
                    resp = resp + sep + wh.RespEmployeeID;
                    sep = ",";
                }
            }

            if (resp == "")
            {
                // The second pass handles bookings that span several consecutive slots of one
                // employee. It starts from each slot that holds the booking's start, and top
                // begins at that slot's end.
                foreach (WorkingHour wh1 in workingHours)
                {
                    if (wh1.Resource == booking.Resource && wh1.Date.Date == booking.Date.Date && wh1.StartTime <= booking.StartTime && wh1.EndTime >= booking.StartTime)
                    {
                        int top = wh1.EndTime.ToMinutes;
                        int bot = booking.EndTime.ToMinutes;

                        // A single scan in list order moves top to the end of any same-employee
                        // slot containing it, and bot to the start of any slot containing it. With
                        // ToMinutes values A 480–540, B 540–600, C 600–660 and a booking 510–630,
                        // top moves 540, 600, 660 and bot moves 630 to 600. Since 660 ≥ 600, the
                        // employee is listed.
                        foreach (WorkingHour wh in workingHours)
                        {
                            if (wh1.Resource == wh.Resource && wh1.Date.Date == wh.Date.Date && wh1.RespEmployeeID == wh.RespEmployeeID && wh1.BusinessID == wh.BusinessID)
                            {
                                if (wh.StartTime.ToMinutes <= top && wh.EndTime.ToMinutes >= top)
                                {
                                    top = wh.EndTime.ToMinutes;
                                }
                                if (wh.StartTime.ToMinutes <= bot && wh.EndTime.ToMinutes >= bot)
                                {
                                    bot = wh.StartTime.ToMinutes;
                                }
                            }
                        }

                        if (top >= bot)
                        {
                            resp = resp + sep + wh1.RespEmployeeID;
                            sep = ",";
                        }
                    }

                }
            }

            return resp;
        }


        internal void RepeatBooking(Form _parentForm, UIScheduler _objUI, Booking _booking)
        {
            new frmRepeatBooking(_parentForm, _objUI, _booking).ShowDialog();
        }



        #endregion

        /// <summary>
        /// Gets the scheduler form.
        /// </summary>
        public Form GetSchedulerForm(Size mdiParentSize)
        {
            // Reloads from the database before building the scheduler, so the new form starts from
            // fresh data. Only the SchedulerUI's frm is returned.
            RefreshFromDB();
            return new SchedulerUI(this, mdiParentSize).frm;
        }

        public Form GetAppointmentsForm()
        {
            // Returns null when no patient is selected, so callers must handle a null form.
            if (!OpusGlobal.Instance().CheckIfCustomerIsSelected(ActorType.Patient))
                return null;

            return new frmAppointments(this);
        }

        public Form GetWaitingListStatisticsForm(bool isStartedFromElderix = false)
        {
            return new frmWaitingListStatistics()
            {
                IsStartedFromElderix = isStartedFromElderix
            };
        }

        public Form GetToDayForm()
        {
            return new frmToday();
        }

        internal void OpenPlannerNote(int plannerNoteID, DateTime plannerDate, Resource plannerResource)
        {
            new PlannerNoteUI(this, plannerNoteID, plannerDate, plannerResource).DisplayDialog();
        }

        public Form GetChildAllowanceReport()
        {
            return new frmChildAllowanceReport();
        }

        public Form GetAppointmentStatistics()
        {
            return new frmAppointmentStatistics();
        }

        public Form GetResourceForm()
        {
            return new ResourceUI().frm;
        }

        public void OpenResourceDialog()
        {
            new ResourceUI().DisplayDialog();
        }

        public DataSet OpenBookRecall(
            Form parentForm,
            DateTime dtmBookFrom,
            DateTime dtmBookTo,
            DataSet dsSearchResult,
            bool recallOtherEmployee,
            DataRow overrideBookingModel,
            bool sendToUnverifiedGuardians)
        {
            // A fresh GUID per call gives each recall-booking session its own transaction ID.
            var transactionID = Guid.NewGuid().ToString();

            // dsSearchResult goes in by ref, so the returned data set is whatever the form left in
            // the variable. That is either the one passed in or one the form assigned.
            new frmBookRecall(
                dtmBookFrom,
                dtmBookTo,
                ref dsSearchResult,
                transactionID,
                RectangleClient,
                recallOtherEmployee,
                overrideBookingModel,
                sendToUnverifiedGuardians).ShowDialog(parentForm);

            return dsSearchResult;
        }

        internal void OpenBooking(Form parentForm, Booking selectedBooking, TimeSlots workinghours)
        {
            var booking = selectedBooking;
            // A virtual booking has a negated ID with three extra trailing digits after the real
            // ID. For example, −123045 becomes "123045", dropping three characters leaves 123, and
            // that ID is fetched from _fetchedBookings.
            if (selectedBooking.Virtual)
            {
                var virtualId = Convert.ToInt64(selectedBooking.BookingID * (-1)).ToString();
                var idReal = Convert.ToInt32(virtualId.Substring(0, virtualId.Length - 3));
                booking = (Booking)_fetchedBookings.GetByID(idReal);
            }
            // The form receives the result of CloneBooking, not the instance passed in or fetched.
            booking = CloneBooking(booking);

            // When opened from the patient appointments form, the active customer replaces the
            // booking's patient before the access check runs.
            if (parentForm is frmAppointments)
            {
                booking.Patient = (Patient)OpusGlobal.Instance().ActiveCustomer;
            }

            var arrBookings = new ArrayList();
            arrBookings.Add(booking);

            // The check receives the patient's protection code, ID and audit details. When it
            // returns false, no form opens and nothing is refreshed.
            if (!AddressProtectionLogin(booking.Patient.AddressProtection, booking.Patient.ActorID, AuditTable.Patient, AuditType.Select, AuditEvent.PatientAddressProtectionLog_View, string.Format("PatientID {0} appointment info with code 6/7", booking.Patient.ActorID)))
                return;

            frmBooking f = new frmBooking(this, arrBookings, workinghours);

            // Any result other than Cancel raises AppointmentsRefreshed with the parent form as
            // sender.
            if (DialogResult.Cancel != f.ShowDialog(parentForm))
            {
                RefreshAppointments(parentForm);
            }
        }

        public void OpenEmployeeDay(Form parent)
        {
            var tmp = new EmpDayUI(this);
            tmp.Display(parent);
        }

        public Form GetPrintRecallCardsForm()
        {
            return new frmPrintRecallCard();
        }

        public Form GetBatchBookingsForm()
        {
            return new frmGetBatchBookings(BatchObjectType.BatchPrint);
        }

        internal DialogResult OpenNewBooking(bool openForm, Form parentForm, ArrayList arrBookings, string pride, TimeSlots workinghours, bool tagAutoInvoice)
        {
            // Without create permission, the method returns Cancel before any validation or
            // dialog.
            if (!OpusGlobal.Instance().Permission.HasAccess(Entity.Booking, Permission.Create))
                return DialogResult.Cancel;

            // openForm is passed for two of the validation flags, so direct saves validate with
            // those options off. A failed validation falls through to Cancel.
            if (ValidateBookings(parentForm, arrBookings, openForm, openForm, false, false, true))
            {
                if (openForm)
                {
                    var f = new frmBooking(this, arrBookings, pride, workinghours);
                    // The form can dispose itself while it is being constructed. Showing a
                    // disposed form would throw, so Cancel is returned instead.
                    if (f.IsDisposed)
                        return DialogResult.Cancel;
                    return f.ShowDialog(parentForm);
                }
                else
                {
                    if (arrBookings != null)
                    {
                        // Only the first booking is checked against the working hours. A failure
                        // stops the save and returns Cancel.
                        if (arrBookings.Count > 0 && !CallCenterBookingIsOk(workinghours, (Booking)arrBookings[0]))
                            return DialogResult.Cancel;

                        foreach (Booking booking in arrBookings)
                        {
                            // For bookings flagged to move the next recall, the recall is updated
                            // for the patient, employee and date. A non-empty returned GUID is
                            // stored on the booking, and an empty one leaves Recall_GUID as it
                            // was.
                            if (booking.MoveNextRecall)
                            {
                                var newRecallGuiId = OpusGlobal.Instance().UpdateNextRecall(booking.Patient.ActorID, booking.RespEmployeeID, booking.Date);

                                if (newRecallGuiId != "")
                                {
                                    booking.Recall_GUID = newRecallGuiId;
                                }
                            }
                        }

                    }
                    // Reading dsSchedulerBooking here can start its lazy load when it is still
                    // null. A save that fails returns No.
                    if (SaveBooking(parentForm, arrBookings, null, true, openForm, openForm, dsSchedulerBooking, false, true, false, tagAutoInvoice))
                    {
                        UI.Scheduler.Booking savedBooking = null;
                        if (arrBookings.Count != 0)
                            savedBooking = (UI.Scheduler.Booking)arrBookings[0];

                        long bookingId = 0;
                        if (savedBooking.BookingID > 0)
                        {
                            bookingId = savedBooking.BookingID;
                        }
                        else
                        {
                            //finding booking
                            // The save leaves the new booking in the book's Booking table under the ID the
                            // database gave it, the highest there (as SaveBooking finds the booking it invoices).
                            bookingId = Convert.ToInt64(dsSchedulerBooking.Tables["Booking"].Compute("MAX(BookingID)", ""));
                        }


                        frmBooking f = new frmBooking(this, arrBookings, bookingId, workinghours);

                        // Commits pending changes in the scheduler booking data set, so its rows
                        // no longer count as added or modified there.
                        this.dsSchedulerBooking.AcceptChanges();

                        return DialogResult.Yes;
                    }
                    else
                        return DialogResult.No;
                }
            }
            return DialogResult.Cancel;
        }

        private bool CallCenterBookingIsOk(TimeSlots workingHours, Booking booking)
        {

            // The check applies only when InheritEmpBooking is on and working hours were given. An
            // empty TimeSlots lets any booking through.
            if (groupSettings[PlannerSettings.InheritEmpBooking].ValueToBool() && workingHours.Count > 0 && GetEmployeesStringForWorkingHours(workingHours, booking) == "")
            {
                UserMessage.ShowInformation(Properties.Resources.frmbooking_Callcenter_noSchedule);
                return false;
            }
            return true;
        }

        public void OpenPreblock(Form parentForm)
        {
            // The preblock model is reloaded after the dialog closes, whatever its result, so
            // dsPreblockModel reflects any edits.
            new frmPreblock().ShowDialog(parentForm);

            //refresh preblock model
            GetPreblockModelDynamic();
        }

        /// <summary>
        /// It will open either ListWaitingList or AppointmentRecallWatchList screen depending on the mode.
        /// </summary>
        /// <param name="parentForm">Parent form for the dialog.</param>
        /// <param name="typeOfList">Type of the waitinglist. eg. DesiredWatchList, DesiredAppmtList, PendingAppmtList, PeriodicAppmtList.</param>
        /// <param name="listMode">List mode. (Dialog,MDI)</param>
        internal object OpenListWaitingList(Form parentForm, eWatchList typeOfList, eWaitingListMode listMode)
        {
            frmWatchList f = new frmWatchList(this, typeOfList, listMode);

            // Only Dialog mode is supported. Any other mode throws after the form has been
            // constructed, and the dialog path returns null.
            if (listMode == eWaitingListMode.Dialog)
            {
                f.ShowDialog(parentForm);
            }
            else
            {
                throw new Exception("Old function, use GetListWaitingListForm instead");
            }
            return null;
        }

        public bool PrintAppointmentsByPatientID(int actorID)
        {
            // Returns false without fetching or printing when no patient is selected.
            if (!OpusGlobal.Instance().CheckIfCustomerIsSelected(ActorType.Patient))
                return false;

            var ds = OpusGlobal.Instance().SchedulerWebService.GetAppointments(actorID, false, false, false, new ArrayList(), false);
            Reports.rptAppointments rpt = new UI.Scheduler.Reports.rptAppointments(ds, false, false, false, false, true, false);
            PrintUI.PrintReport(rpt, PrintType.Default);
            return true;
        }

        public bool printRecallReminder(DataSet ds)
        {
            // Business-specific report texts are requested when the business uses them, or for the
            // public application in Sweden; otherwise business ID 0 is passed.
            // (another version named the public sector a minor type; in this one it is the major type PublicSector)
            DataSet dsRptTexts = OpusGlobal.Instance().MainWebService.GetReportTexts(OpusGlobal.Instance().ActiveBusiness.UseCompanySpecificReportTexts || (OpusGlobal.Instance().App.MajorType == MajorApplicationType.PublicSector && OpusGlobal.Instance().App.Country == OpusCountry.Sweden) ? OpusGlobal.Instance().ActiveBusiness.BLID : default(int), 460);
            // Without report text rows, the user is warned and the method returns false, so
            // nothing is printed or recorded.
            if (dsRptTexts.Tables["rptTekster"].Rows.Count < 1)
            {
                UserMessage.ShowWarning(Properties.Resources.frmPrintRecallCard_errMsg_rptTextsMissing);
                return false;
            }
            else
            {
                String Text = Functions.NotDBNullString(dsRptTexts.Tables["rptTekster"].Rows[0]["Overskrift"]);
                String Header = Functions.NotDBNullString(dsRptTexts.Tables["rptTekster"].Rows[0]["Tekst"]);

                Reports.rptRecallCard rpt = new UI.Scheduler.Reports.rptRecallCard(ds, "Patient", false, false, Text, Header);
                PrintUI.PrintReport(rpt, PrintType.Recall_7007);
                // After printing, each Patient row gets one record for the active business and
                // employee, with today's short date appended to the record text. ActorID is
                // unboxed directly, so that column must hold an int.
                ArrayList records = new ArrayList();
                foreach (DataRow dr in ds.Tables["Patient"].Rows)
                {
                    var regDataRecord = new DataRecord();
                    regDataRecord.Code = 22602;
                    regDataRecord.Status = "U";
                    regDataRecord.BusinessLicenseID = OpusGlobal.Instance().ActiveBusiness.BLID;
                    regDataRecord.CustomerID = (int)dr["ActorID"];
                    regDataRecord.EmployeeLicenseID = OpusGlobal.Instance().ActiveEmployee.ELID;
                    regDataRecord.RecordText = Properties.Resources.RecordText_SentReminderRecall + " " + DateTime.Today.ToShortDateString();
                    records.Add(regDataRecord);
                }

                // Records are inserted only when the Patient table had at least one row.
                if (records.Count > 0)
                    OpusGlobal.Instance().InsertRecords(this, records);

                return true;
            }

        }

        public void OpenTreatment(Treatment treatment)
        {
            new TreatmentUI(this, treatment).DisplayDialog();
        }

        public void OpenPlannerDialog()
        {
            // The dialog starts on the current planner. Whatever PlannerID it holds on close is
            // written back whatever the result, and a 0 makes the next plannerID read fall back to
            // the default.
            var f = new frmPlanner(plannerID);
            f.ShowDialog();
            plannerID = f.PlannerID;
        }




        public void OpenPlannerEmployee(Form parentForm, int employeeID)
        {
            // After the dialog closes, whatever the result, the edited employee is reloaded as
            // active and the employee list is refreshed.
            new frmPlannerEmployee(employeeID, this).ShowDialog(parentForm);
            var opus = OpusGlobal.Instance();
            opus.RefreshActiveEmployee(this, employeeID);
            opus.RefreshEmployees(this);
        }

        public void OpenBookingModel(Form parentForm)
        {
            new frmBookingModel(this).ShowDialog(parentForm);
        }
    }

    #endregion
}
