// Competing copy of UIScheduler.BookRecall.cs BookRecallAsync (the same recall batch booking, step by step, with renamed
// locals; its searches GetSearchBooking/GetSearchBookingForResourceforRecall and a progress bar field progBar are held by
// no file): BookRecallAsync builds and frmBookRecall's OK runs it (UIScheduler.Recall.cs). Left out of the build.
// Each member with its first error:
//   public async Task<TimeSlots> BookRecall(Form parentForm, DataView dvRecall, DateTime searc  --  CS0103: The name 'progBar' does not exist in the current context
using System;
using System.Collections;
using System.Drawing;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing.Drawing2D;
using System.Threading;
using System.Windows.Forms;
using OPUS.Global;
using OPUS.UI.General;
using OPUS.Main;
using OPUS.Data.Main;
using OPUS.Data;
using System.Linq;
using OPUS.UI.Main;
using System.Threading.Tasks;

namespace OPUS.UI.Scheduler
{
    public partial class UIScheduler
    {
        /// <summary>
        /// Books recalls one patient at a time for one employee: it loads the employee's bookings
        /// in the window once, then for each recall row it searches a free slot, builds and saves a
        /// booking (with the booking model's periods and treatments, if any) and sends SMS. After
        /// each save it adds the new periods to the loaded data so later searches treat them as
        /// taken. The results are written back onto the rows of dvRecall and into recalls.
        /// </summary>
        public async Task<TimeSlots> BookRecall(Form parentForm, DataView dvRecall, DateTime searchFromDate, DateTime searchToDate, bool assignSpecial,
                                     bool overrideMaxNoOfRecallsPerDay, int duration, string bookingCategoryGUID, string recallBatch_GUID,
                                     int employeeID, DataRow bookingModel, bool sendToUnverifiedGuardians, bool recallOtherEmployee, CancellationToken ct)
        {
            #region Local vars

            // The method works on its own instance through this local; every search, save and list
            // below goes through it.
            UIScheduler uiSchedulerModule = this;
            // The view's order is the booking order, so with assignSpecial the rows with the
            // highest TimeDesiresSum are placed first and get the earliest free slots.
            if (assignSpecial)
                dvRecall.Sort = "TimeDesiresSum DESC";

            // The window is widened to whole days: the first day from 00:00:01 and the last day to
            // 23:59:59, so a from and to on the same day still give a non-empty window.
            searchFromDate = new DateTime(searchFromDate.Year, searchFromDate.Month, searchFromDate.Day, 0, 0, 1);
            searchToDate = new DateTime(searchToDate.Year, searchToDate.Month, searchToDate.Day, 23, 59, 59);

            // The three limits are read again from the employee row for each recall before each
            // search.
            int minimumMinutes = 0;
            int maxRecalls = 0;
            int maxOverrideRecalls = 0;
            // countRecalls counts the bookings made on the day of lastRecallDateSet; together they
            // are handed to each search.
            int countRecalls = 0;
            // The default DateTime stands for no recall booked yet; the counting step below tests
            // for it.
            DateTime lastRecallDateSet = new DateTime();
            int countBookings = 0;
            string sEmployee;

            string sResource = string.Empty;
            DataRow drBookingModel = null;
            DataRow drLastBookingModel = null;
            int lastBookingModelIndex = 0;
            // currentIndex starts at -1 and counts down, giving each placeholder period added
            // after a save its own negative PeriodID (-1, -2, -3, ...).
            int currentIndex = 0;
            currentIndex--;
            int resource;
            Booking searchBooking;
            // The bar is stepped once per recall row in the loop below, so its maximum is the
            // number of rows.
            progBar.Maximum = dvRecall.Count;
            // Both flags are set by the user's answers about patients without recall data and then
            // hold for the rest of the batch.
            bool somePatientNotReminded = false;
            bool noPatientReminders = false;

            // get patient/guardians SMS
            SMS sms = new SMS(((Actor)OpusGlobal.Instance().ActiveBusiness).ActorID);
            // The SMS object is built for the active business; the -1 booking id gives the SMS
            // that is cloned into each SMS created below.
            sms.SendToUnverifiedGuardians = sendToUnverifiedGuardians;
            DataSMS originalpatientSMS = sms.GetSMSByBookingID(-1);
            #endregion

            #region set up critera for search of free timeslots

            // resource is 0, so the branch runs for every employeeID other than 0; with employeeID
            // 0 the resource list stays empty.
            resource = 0;
            sEmployee = employeeID.ToString();
            if (resource != employeeID)
            {
                sResource = string.Empty;
                //get the resources for the employee
                foreach (DataRow dr in OpusGlobal.Instance().SchedulerWebService.GetEmployeeResourceByEmployeeID(employeeID).Tables["lnkEmployeeResource"].Rows)
                {
                    // Rows without a resource are skipped, so the list holds only real ids, joined
                    // by commas as in "3,7".
                    if (dr["Resource_ID"] == DBNull.Value)
                        continue;

                    // The first id starts the list; each later one is appended after a comma.
                    if (sResource.Length == 0)
                        sResource = dr["Resource_ID"].ToString();
                    else
                        sResource = sResource + "," + dr["Resource_ID"].ToString();
                }
            }

            // One fetch covers the whole window for this employee and these resources; every
            // search in the loop reads this data set, not the database.
            DataSet dsDataForSearchFreeBooking = uiSchedulerModule.GetDataForSearchFreeBooking(searchFromDate, searchToDate, -1, sEmployee, sResource);


            #region Add recalls
            // Existing recall bookings of this employee are gathered into recalls as Booking
            // objects, one per BookingID, with one period per data row.
            foreach (DataRow dr in dsDataForSearchFreeBooking.Tables["Booking"].Rows)
            {

                // ToString turns DBNull into "", so rows without a recall or with another employee
                // (or no employee) are skipped.
                if (dr["Recall_GUID"].ToString() == "" ||
                    dr["Employee_ID"].ToString() != sEmployee)
                    continue;

                int bookingID = (int)dr["BookingID"];
                Booking booking=new Booking();
                bool bFirstTime = true;
                // recalls is searched in full for the id; if it already holds the booking, this
                // row only adds a period to it.
                foreach (TimeSlot timeSlot in uiSchedulerModule.recalls)
                {
                    Booking recallBooking = timeSlot as Booking;
                    if (recallBooking.BookingID == bookingID)
                    {
                        bFirstTime = false;
                        booking = recallBooking;
                    }
                }

                // The first row of a booking builds it with an empty Patient, white colour and the
                // row's start and duration; later rows of the same BookingID go to the else
                // branch.
                if (bFirstTime)
                {
                    DateTime start = (DateTime)dr["Start"];
                    Booking newBooking = new Booking((byte[])dr["TS_Booking"],
                                                new Patient(),
                                                (int)dr["BookingID"],
                                                0,
                                                0,
                                                start.Hour,
                                                start.Minute,
                                                (int)dr["Duration"],
                                                "",
                                                "",
                                                "",
                                                "",
                                                Color.White,
                                                true,
                                                dr["RespEmployee_ID"].ToString());

                    newBooking.Date = start;
                    // The resource is set only where the row has one; the empty strings fill its
                    // other values.
                    if (dr["Resource_ID"].ToString() != "")
                        newBooking.Resource = new Resource(int.Parse(dr["Resource_ID"].ToString()), string.Empty, string.Empty, string.Empty, string.Empty);

                    // start is reused for the period, which takes its own start and duration from
                    // the PeriodStart and PeriodDuration columns.
                    start = (DateTime)dr["PeriodStart"];
                    Period period = new Period((int)dr["PeriodID"],
                                               newBooking,
                                               start.Hour,
                                               start.Minute,
                                               (int)dr["PeriodDuration"],
                                               ePosition.pos1,
                                               "",
                                               Color.White,
                                               ePride.None);

                    // A period without an employee gets EmployeeID 0.
                    if (dr["Employee_ID"].ToString() != "")
                        period.EmployeeID = (int)dr["Employee_ID"];
                    else
                        period.EmployeeID = 0;

                    if (dr["Resource_ID"].ToString() != "")
                        period.Resource = new Resource((int.Parse(dr["Resource_ID"].ToString())), string.Empty, string.Empty, string.Empty, string.Empty);

                    newBooking.Periods.Add(period);
                    uiSchedulerModule.recalls.Add(newBooking);
                }
                else // add periods to recall
                {
                    // The booking already in recalls takes this row as one more period.
                    DateTime start = (DateTime)dr["PeriodStart"];
                    Period period = new Period((int)dr["PeriodID"],
                                               booking,
                                               start.Hour,
                                               start.Minute,
                                               (int)dr["PeriodDuration"],
                                               ePosition.pos1,
                                               "",
                                               Color.White,
                                               ePride.None);

                    if (dr["Employee_ID"].ToString() != "")
                        period.EmployeeID = (int)dr["Employee_ID"];
                    else
                        period.EmployeeID = 0;

                    if (dr["Resource_ID"].ToString() != "")
                        period.Resource = new Resource((int.Parse(dr["Resource_ID"].ToString())), string.Empty, string.Empty, string.Empty, string.Empty);

                    booking.Periods.Add(period);
                }
            }
            #endregion

            #endregion

            // Each recall row is handled in view order; a row is skipped for SelfCaller, for an
            // unanswered recall-data question, or when no slot is found.
            foreach (DataRowView drRecall in dvRecall)
            {
                // Capped at the maximum so the bar never goes past its end.
                progBar.Value = Math.Min(progBar.Value + 1, progBar.Maximum);

                // some recalls have a property "SelfCaller
                bool bContinue = true;
                // Rows marked SelfCaller are left out without a booking; a null value counts as
                // not marked.
                if (drRecall["SelfCaller"] != DBNull.Value)
                    if ((bool)drRecall["SelfCaller"])
                        continue;

                // Holds only when the from day is after the to day; then no recall row is booked
                // at all.
                if (DateTime.Compare(searchFromDate, searchToDate) > 0)
                    break;

                int bookingDuration = 0;

                // A recall's own BookingDuration is used only when the row has a RecallGUID; a
                // missing or zero duration falls back to the duration parameter.
                if (drRecall["RecallGUID"] != DBNull.Value && drRecall["BookingDuration"] != DBNull.Value)
                    bookingDuration = int.Parse(drRecall["BookingDuration"].ToString());

                if (bookingDuration == 0)
                    bookingDuration = duration;

                string strPride = string.Empty;

                // Each row starts from the booking model passed in; the model steps below may put
                // another in drBookingModel.
                drBookingModel = bookingModel;
                // A patient without recall data leads to questions asked once: Yes then Yes books
                // all such patients without asking again; Yes then No books this one and asks
                // again at the next; No skips this one, and a Yes to the last question skips all
                // later ones silently.
                if (drRecall["HasRecallData"] == DBNull.Value)
                {
                    if (noPatientReminders)
                        bContinue = false;
                    else if (!somePatientNotReminded)
                    {
                        if (UserMessage.ShowWarningQuestion(String.Format(Properties.Resources.frmBookRecall_msgNoRecallPatient1, "'" + drRecall["DisplayedName"].ToString() + "'") + "\n" +
                                                 Properties.Resources.frmBookRecall_msgNoRecallPatient2 + "\n\n" +
                                                 Properties.Resources.frmBookRecall_msgNoRecallPatient3) == DialogResult.Yes)
                        {
                            if (UserMessage.ShowWarningQuestion(Properties.Resources.frmBookRecall_msgNoRecallPatient4 + "\n" +
                                                         Properties.Resources.frmBookRecall_msgNoRecallPatient5 + "\n\n" +
                                                         Properties.Resources.frmBookRecall_msgNoRecallPatient6) == DialogResult.Yes)
                                somePatientNotReminded = true;
                            else
                                somePatientNotReminded = false;
                        }
                        else
                        {
                            if (UserMessage.ShowWarningQuestion(Properties.Resources.frmBookRecall_msgNoRecallPatient7 + "\n" +
                                                         Properties.Resources.frmBookRecall_msgNoRecallPatient8) == DialogResult.Yes)
                                noPatientReminders = true;
                            else
                                noPatientReminders = false;
                            bContinue = false;
                        }
                    }
                }

                // Only rows that passed the checks above are searched and booked.
                if (bContinue)
                {
                    // The id of the model passed in wins over the recall row's own
                    // BookingModel_ID; drBookingModel goes by ref, so what it holds afterwards is
                    // the model used below.
                    if (bookingModel != null && bookingModel["BookingModelID"] != DBNull.Value)
                        AssignBookingModel(ref drLastBookingModel, ref lastBookingModelIndex, drRecall, ref strPride, ref drBookingModel, (int)bookingModel["BookingModelID"]);
                    else if (drRecall["RecallGUID"] != DBNull.Value && drRecall["BookingModel_ID"] != DBNull.Value)
                        AssignBookingModel(ref drLastBookingModel, ref lastBookingModelIndex, drRecall, ref strPride, ref drBookingModel, (int)drRecall["BookingModel_ID"]);

                    // Cleared for each row, so a patient without time desires never keeps the
                    // previous patient's desires.
                    _patientRecallDesires = null;
                    if (drRecall["TimeDesires"] != DBNull.Value && (bool)drRecall["TimeDesires"])
                        _patientRecallDesires = ConvertDataToRecallTimeDesiresTimeSlots(OpusGlobal.Instance().SchedulerWebService.GetRecallSetupByPatientID((int)drRecall["ActorID"]));


                    // The limits are reset first, so an employee row without these values gives 0
                    // for each.
                    minimumMinutes = 0;
                    maxRecalls = 0;
                    maxOverrideRecalls = 0;

                    // The employee's id is used as the booking's resource argument and for the
                    // period colours below.
                    int resourceID = employeeID;
                    DataRowView drRecallView = drRecall;

                    DataRow[] rows = ((DataTable)uiSchedulerModule.dsPlanner.Employee).Select("ActorID = " + resourceID.ToString());
                    if (rows.Length > 0)
                    {
                        DataRow dr0 = rows[0];
                        if (dr0["RecallMinutes"] != DBNull.Value)
                            minimumMinutes = (int)dr0["RecallMinutes"];
                        if (dr0["MaxRecEachDay"] != DBNull.Value)
                        {
                            maxRecalls = Convert.ToInt32(dr0["MaxRecEachDay"]);
                            // maxOverrideRecalls equals maxRecalls only when
                            // overrideMaxNoOfRecallsPerDay is set, and is 0 otherwise.
                            if (overrideMaxNoOfRecallsPerDay)
                                maxOverrideRecalls = maxRecalls;
                        }
                    }

                    // check if recallbEmvBooking
                    if (drRecall.DataView.Table.Columns.Contains("RecallBusinessID"))
                        searchBooking = await TaskEx.Run(() => uiSchedulerModule.GetSearchBookingForResourceforRecall(drRecall), ct);
                    else
                        searchBooking = await TaskEx.Run(() => uiSchedulerModule.GetSearchBooking(dsDataForSearchFreeBooking, minimumMinutes, maxRecalls, maxOverrideRecalls,
                                                                          countRecalls, lastRecallDateSet, employeeID, bookingDuration), ct);



                    // Each pass ends in break (after a save or with no patient found) or in
                    // continue after a failed save, which retries with the slot of a new search
                    // until one saves or none is found.
                    while (searchBooking != null)
                    {
                        // The day count: the first booking of the batch gives 1, another booking
                        // on the same day as the last adds one (1, 2, 3), and a booking on another
                        // day starts again at 1.
                        if (lastRecallDateSet == new DateTime())
                            countRecalls++;
                        else
                            if (lastRecallDateSet == new DateTime(searchBooking.Date.Year, searchBooking.Date.Month, searchBooking.Date.Day))
                            countRecalls++;
                        else
                            countRecalls = 1;

                        // Only the date part is kept, so the next comparison is by day.
                        lastRecallDateSet = new DateTime(searchBooking.Date.Year, searchBooking.Date.Month, searchBooking.Date.Day);

                        // The recall's SchedulerText replaces the slot's description, which the
                        // booking takes when no model sets another.
                        if (drRecallView["SchedulerText"] != DBNull.Value)
                            searchBooking.Description = drRecallView["SchedulerText"].ToString();

                        Booking timeslot = new Booking();
                        // The patient is fetched by the recall's ActorID; with no patient row
                        // nothing is booked for this recall.
                        DataSet dsPatients = OpusGlobal.Instance().MainWebService.GetPatientDynamicByID(PatientDataSelection.Name, (int)drRecallView["ActorID"]);
                        DataRowCollection patientRows = dsPatients.Tables["Patient"].Rows;

                        if (patientRows.Count != 0)
                        {
                            DataRow dr2 = patientRows[0];
                            string recallGUID = "";
                            if (drRecallView["RecallGUID"] != DBNull.Value)
                                recallGUID = drRecallView["RecallGUID"].ToString();

                            // The unsaved booking gets a negative id from the bar, e.g. -4 when
                            // the bar stands at 3, so each recall row's booking has its own id.
                            timeslot = new Booking(null, null, (progBar.Value + 1) * -1, resourceID, 0, searchBooking.StartHour,
                             searchBooking.StartMinute, searchBooking.Duration, recallGUID, recallBatch_GUID, "", "", System.Drawing.Color.Turquoise,
                             searchBooking.Busy,
                             searchBooking.EmployeeNo);

                            #region assign patient to booking
                            // The booking takes the found slot's date and resource, and is made by
                            // the active user for the active business and marked to be called.
                            timeslot.Date = searchBooking.Date;
                            timeslot.Resource = searchBooking.Resource;
                            timeslot.Patient = new Patient(dr2);
                            timeslot.PatientColor = uiSchedulerModule.GetPatientColour(false, timeslot.GetPatientHealthGroup(timeslot.Date));
                            timeslot.BusinessID = ((Actor)OpusGlobal.Instance().ActiveBusiness).ActorID;
                            timeslot.RegByUserID = OpusGlobal.Instance().ActiveUser.UserID;
                            timeslot.RegByUserName = OpusGlobal.Instance().ActiveUser.ShortName;
                            timeslot.SetToBeCalled = true;
                            #endregion

                            #region booking model - if any booking details
                            bool saved = false;
                            ArrayList newBookings = new ArrayList();


                            DataRow dr0;
                            DataRow dr1;

                            decimal costs;


                            // Without a model the booking takes the category passed in and the
                            // slot's description; with one it takes the model's category and id,
                            // and a Description of the model passed in overrides the slot's text.
                            if (drBookingModel == null)
                            {
                                timeslot.BookingCategoryGUID = bookingCategoryGUID;
                                timeslot.Description = searchBooking.Description;
                            }
                            else
                            {
                                if (drBookingModel["BookingCategory_GUID"] != DBNull.Value)
                                    timeslot.BookingCategoryGUID = drBookingModel["BookingCategory_GUID"].ToString();

                                if (drBookingModel["BookingModelID"] != DBNull.Value)
                                    timeslot.BookingModel_ID = (int)drBookingModel["BookingModelID"];

                                if (searchBooking.Description.Length > 0)
                                    timeslot.Description = searchBooking.Description;

                                if (bookingModel != null)
                                    if (bookingModel["Description"] != DBNull.Value)
                                        timeslot.Description = bookingModel["Description"].ToString();

                                //insert periods
                                foreach (DataRow dr in drBookingModel.GetChildRows("Period"))
                                {
                                    // Only the hour and minute of the model's PeriodStart are
                                    // added to the booking's date, e.g. a PeriodStart at 09:30
                                    // adds nine hours and thirty minutes.
                                    DateTime date = timeslot.Date.AddHours(((DateTime)dr["PeriodStart"]).Hour);
                                    date = date.AddMinutes(((DateTime)dr["PeriodStart"]).Minute);
                                    Color colourOnName = Color.Black;
                                    Color colourOnPeriod = uiSchedulerModule.defaultColour;
                                    // A model period without Pride counts as Dentist.
                                    ePride pride = ePride.Dentist;
                                    if (dr["Pride"] != DBNull.Value)
                                        pride = (ePride)Convert.ToInt32(dr["Pride"]);

                                    Period period = new Period((int)dr["PeriodID"], timeslot, date.Hour, date.Minute, (int)dr["PeriodDuration"], ePosition.pos1,
                                         "", colourOnPeriod, pride);
                                    // A period starts with no employee; the branches below set one
                                    // and its colour.
                                    period.EmployeeID = 0;
                                    if (dr["Employee_ID"] == DBNull.Value)
                                    {
                                        // A model period without an employee gets one by its
                                        // Pride: Dentist takes this employee, Provider1 and
                                        // Provider2 take the employee row's Pride1Emp_ID or
                                        // Pride2Emp_ID, and Free1 and Free2 only get their fixed
                                        // colours.
                                        switch (pride)
                                        {
                                            case ePride.Dentist:
                                                OpusGlobal.Instance().SetColorOnEmployee(resourceID, ref colourOnName, ref colourOnPeriod);
                                                period.Colour = colourOnPeriod;
                                                period.EmployeeID = resourceID;
                                                break;
                                            case ePride.Provider1:
                                                rows = ((DataTable)uiSchedulerModule.dsPlanner.Employee).Select("ActorID = " + resourceID.ToString());
                                                // Without an employee row or a Pride1Emp_ID the
                                                // period keeps EmployeeID 0 and the default colour.
                                                if (rows.Length == 0)
                                                    break;
                                                dr0 = rows[0];
                                                if (dr0["Pride1Emp_ID"] == DBNull.Value)
                                                    break;
                                                OpusGlobal.Instance().SetColorOnEmployee((int)dr0["Pride1Emp_ID"], ref colourOnName, ref colourOnPeriod);
                                                period.Colour = colourOnPeriod;
                                                period.EmployeeID = (int)dr0["Pride1Emp_ID"];
                                                break;
                                            case ePride.Provider2:
                                                rows = ((DataTable)uiSchedulerModule.dsPlanner.Employee).Select("ActorID = " + resourceID.ToString());
                                                // Likewise for Pride2Emp_ID: without it the period
                                                // keeps EmployeeID 0 and the default colour.
                                                if (rows.Length == 0)
                                                    break;
                                                dr1 = rows[0];
                                                if (dr1["Pride2Emp_ID"] == DBNull.Value)
                                                    break;
                                                OpusGlobal.Instance().SetColorOnEmployee((int)dr1["Pride2Emp_ID"], ref colourOnName, ref colourOnPeriod);
                                                period.Colour = colourOnPeriod;
                                                period.EmployeeID = (int)dr1["Pride2Emp_ID"];
                                                break;
                                            case ePride.Free1:
                                                period.Colour = OPUSColours.PrideColourFree1;
                                                break;
                                            case ePride.Free2:
                                                period.Colour = OPUSColours.PrideColourFree2;
                                                break;
                                        }
                                    }
                                    else
                                    {
                                        // A model period with its own employee keeps it and takes
                                        // that employee's colour.
                                        period.EmployeeID = (int)dr["Employee_ID"];
                                        OpusGlobal.Instance().SetColorOnEmployee(period.EmployeeID, ref colourOnName, ref colourOnPeriod);
                                        period.Colour = colourOnPeriod;
                                    }
                                    timeslot.Periods.Add(period);
                                }


                                // insert treatment
                                Color treatColor = Color.White;
                                // The amounts of the model's treatments add up to the booking's
                                // cost, e.g. 200 and 350 give 550.
                                costs = 0;
                                foreach (DataRow dr in drBookingModel.GetChildRows("lnkBookingTreatment"))
                                {
                                    decimal amount = 0;
                                    string text = "";
                                    string shortname = "";
                                    bool main = false;

                                    if (dr["Amount"] != DBNull.Value)
                                        amount = (decimal)dr["Amount"];
                                    if (dr["Text"] != DBNull.Value)
                                        text = dr["Text"].ToString();
                                    if (dr["Name"] != DBNull.Value)
                                        shortname = dr["Name"].ToString();
                                    if (dr["IsMain"] != DBNull.Value)
                                    {
                                        main = (bool)dr["IsMain"];
                                        // The colour comes from a main treatment with
                                        // ColourInScheduler; when several have one, the last read
                                        // wins, and with none the colour stays white.
                                        if (main)
                                            if (dr["ColourInScheduler"] != DBNull.Value)
                                                treatColor = Color.FromArgb((int)dr["ColourInScheduler"]);
                                    }

                                    // Each treatment also carries a treatment record for the
                                    // patient, the booking's responsible employee's license and
                                    // the business's license.
                                    Treatment treat = new Treatment((int)dr["lnkBookingTreatmentID"], dr["Treatment_GUID"].ToString(), text, shortname, amount, main, (int)dr["ItemCodeGroup_ID"]);
                                    if (dr["PriceRateType"] != DBNull.Value)
                                        treat.PriceRateType = (OPUS.Main.ePriceRate)Convert.ToInt32(dr["PriceRateType"]);

                                    if (dr["PriceList_GUID"] != DBNull.Value)
                                        treat.PriceList_GUID = dr["PriceList_GUID"].ToString();

                                    if (dr["InsurancePriceList_GUID"] != DBNull.Value)
                                        treat.InsurancePriceList_GUID = dr["InsurancePriceList_GUID"].ToString();

                                    // create DataTreatment
                                    int respEmployeeIDLicenseID = OpusGlobal.Instance().DSControlFiller.GetEmployeeLicenseIDByEmployeeID(timeslot.RespEmployeeID);
                                    int businessLicenseID = OpusGlobal.Instance().DSControlFiller.GetBusinessLicenseIDByActorID(timeslot.BusinessID);

                                    DataBookingTreatmentRecord tm = new DataBookingTreatmentRecord();
                                    tm.UserID = OpusGlobal.Instance().ActiveUser.UserID;
                                    tm.CustomerID = timeslot.Patient.ActorID;
                                    tm.EmployeeLicenseID = respEmployeeIDLicenseID;
                                    tm.BusinessLicenseID = businessLicenseID;
                                    tm.InsurancePriceListGUID = dr["InsurancePriceList_GUID"].ToString();
                                    tm.PriceListGUID = dr["PriceList_GUID"].ToString();
                                    if (dr["DentalRecord_ID"] != DBNull.Value)
                                        tm.RecordID = (int)dr["DentalRecord_ID"];
                                    tm.Status = "P";
                                    tm.TreatmentGUID = dr["Treatment_GUID"].ToString();
                                    tm.Amount = amount;
                                    if (dr["PriceRateType"] != DBNull.Value)
                                        tm.PriceRate = (OPUS.Main.ePriceRate)Convert.ToInt32(dr["PriceRateType"]);
                                    treat.DataBookingTreatmentItem = tm;

                                    timeslot.Treatments.Add(treat);
                                    costs = costs + amount;
                                }
                                timeslot.Cost = costs;
                                timeslot.TreatmentColor = treatColor;
                            }
                            #endregion


                            newBookings.Add(timeslot);
                            if (newBookings.Count > 0)
                            {
                                #region Save booking

                                DateTime oldDisplayFromDate = uiSchedulerModule.displayFromDate;
                                DateTime oldDisplayToDate = uiSchedulerModule.displayToDate;
                                uiSchedulerModule.displayFromDate = searchFromDate;
                                uiSchedulerModule.displayToDate = searchToDate;
                                // The display window is set to the search window for the save and
                                // put back after it, on both the saved and the failed path.
                                saved = uiSchedulerModule.SaveBooking(parentForm, newBookings, null, false, false, false, uiSchedulerModule.dsSchedulerBooking, false, false, true
                                                                                                 , false);
                                // The booking is added to recalls whether or not the save
                                // succeeded.
                                uiSchedulerModule.recalls.Add(timeslot);
                                if (saved)
                                {
                                    // send sms
                                    if (sms.TestSMS() == SMS_State.Enabled) // true if some text sms
                                    {
                                        DataRow currentRow = null;
                                        for (int i = 0; i < uiSchedulerModule.dsSchedulerBooking.Tables["Booking"].Rows.Count; i++)
                                        {
                                            currentRow = uiSchedulerModule.dsSchedulerBooking.Tables["Booking"].Rows[i];
                                            // A row whose BookingID differs from its original
                                            // version got its id from this save; rows from earlier
                                            // saves match, as AcceptChanges below resets them.
                                            if ((int)currentRow["BookingID"] != (int)currentRow["BookingID", DataRowVersion.Original])
                                            {
                                                string mobile = uiSchedulerModule.GetPatientOrGuardiansMobile(timeslot, sendToUnverifiedGuardians);
                                                // SMS are made only for a mobile number that
                                                // HandleCreateSMS accepts; each booking SMS is then
                                                // copied to the patient and guardians, and each copy
                                                // is updated from a clone of the SMS fetched at the
                                                // start.
                                                if (sms.HandleCreateSMS(mobile, true, false))
                                                {
                                                    // create sms copy for all booking texts
                                                    ArrayList patientSMSlist = sms.SetupSMSBooking((int)currentRow["BookingID"], timeslot.Patient.ActorID, timeslot.RespEmployeeID, timeslot.BusinessID,
                                                                                                    timeslot.Date, timeslot.EndDate, 0, null);
                                                    List<DataSMS> lstSMSInDB = new List<DataSMS>();
                                                    foreach (DataSMS dataSMS in patientSMSlist)
                                                    {
                                                        var guardianSMS = sms.CopySMSToPatientAndGuardians(dataSMS, false, false, true);
                                                        lstSMSInDB.AddRange(guardianSMS);
                                                    }
                                                    for (int j = 0; j < lstSMSInDB.Count; j++)
                                                        sms.UpdateSMS(originalpatientSMS.Clone(), lstSMSInDB[j]);
                                                }
                                            }
                                        }

                                    }

                                    // Counts saved bookings for the closing message.
                                    countBookings++;

                                    // Accepting the changes makes each row's original version
                                    // equal its current one, so the next save's new ids stand out
                                    // in the check above.
                                    uiSchedulerModule.dsSchedulerBooking.AcceptChanges();

                                    // Each period of the saved booking is added to the loaded data
                                    // as a placeholder row, so the following searches in this
                                    // batch see its time as taken.
                                    foreach (Booking b in newBookings)
                                        foreach (Period p in b.Periods)
                                        {
                                            DataRow dr = dsDataForSearchFreeBooking.Tables["Booking"].NewRow();
                                            dr["TS_Booking"] = new byte[1];  // some value that is not null
                                            // Placeholder rows take the next negative id, -1, -2
                                            // and so on, apart from every real PeriodID.
                                            dr["PeriodID"] = currentIndex;
                                            currentIndex--;
                                            dr["Employee_ID"] = p.EmployeeID;
                                            dr["RespEmployee_ID"] = b.RespEmployeeID;
                                            DateTime periodDate = new DateTime(b.Date.Year, b.Date.Month, b.Date.Day, p.StartTime.Hours, p.StartTime.Minutes, 0);
                                            dr["PeriodStart"] = periodDate;
                                            dr["PeriodEnd"] = periodDate.AddMinutes(p.Duration);
                                            dr["PeriodDuration"] = p.Duration;
                                            dr["Start"] = b.Date;
                                            dr["End"] = b.EndDate;
                                            dr["Duration"] = b.Duration;
                                            dr["Pride"] = p.Pride;
                                            dr["Business_ID"] = b.BusinessID;
                                            dr["Resource_ID"] = b.Resource.ID;
                                            dsDataForSearchFreeBooking.Tables["Booking"].Rows.Add(dr);
                                        }
                                }
                                else
                                {
                                    // A failed save drops its changes, and a new search is made
                                    // with the same limits; the while loop then tries that slot.
                                    uiSchedulerModule.dsSchedulerBooking.RejectChanges();

                                    // check if recallbEmvBooking
                                    if (drRecall.DataView.Table.Columns.Contains("RecallBusinessID"))
                                        searchBooking = await TaskEx.Run(() => uiSchedulerModule.GetSearchBookingForResourceforRecall(drRecall), ct);
                                    else
                                        searchBooking = await TaskEx.Run(() => uiSchedulerModule.GetSearchBooking(dsDataForSearchFreeBooking, minimumMinutes, maxRecalls, maxOverrideRecalls,
                                                                          countRecalls, lastRecallDateSet, employeeID, bookingDuration), ct);

                                }
                                // The display window is put back on both paths.
                                uiSchedulerModule.displayFromDate = oldDisplayFromDate;
                                uiSchedulerModule.displayToDate = oldDisplayToDate;

                                // Back to the while test with the slot of the new search.
                                if (!saved)
                                    continue;

                                // The recall row shows where the booking went: date, resource name
                                // and employee number.
                                drRecallView["NewBookingDate"] = searchBooking.Date;
                                drRecallView["NewBookingResource"] = searchBooking.Resource.Name;
                                drRecallView["NewBookingEmployeeNo"] = searchBooking.EmployeeNo;

                                #endregion

                                // The recall's next date is the booking's date plus RecallInterval
                                // months, e.g. an interval of 6 sets it six months after the
                                // booking.
                                if (saved && drRecallView["RecallGUID"] != DBNull.Value)
                                {
                                    DateTime bookingDate = searchBooking.Date;
                                    DateTime nextRecall = bookingDate.AddMonths(int.Parse(drRecallView["RecallInterval"].ToString()));
                                    OpusGlobal.Instance().SchedulerWebService.UpdateNextRecall(drRecallView["RecallGUID"].ToString(), nextRecall);
                                    // When the patient is the active customer, the active customer
                                    // is reloaded.
                                    if ((int)drRecallView["ActorID"] == ((Actor)OpusGlobal.Instance().ActiveCustomer).ActorID)
                                        OpusGlobal.Instance().RefreshActiveCustomer(uiSchedulerModule);
                                }
                            }
                        }
                        // After a save, or with no patient found, this recall row is done.
                        break;
                    }
                    drRecallView = null;
                }

                // Cleared so the next row starts from the model passed in.
                drBookingModel = null;
            }

            // The closing message shows how many bookings were saved out of how many recall rows
            // there were.
            UserMessage.ShowInformation(Properties.Resources.frmBookRecall_msgRecallDone1 + "\n\n" +
                                        string.Format(Properties.Resources.frmBookRecall_msgRecallDone2, countBookings, dvRecall.Count) + "\n\n" +
                                        Properties.Resources.frmBookRecall_msgRecallDone3 + "\n" +
                                        Properties.Resources.frmBookRecall_msgRecallDone4 + "\n" +
                                        Properties.Resources.frmBookRecall_msgRecallDone5 + "\n" +
                                        Properties.Resources.frmBookRecall_msgRecallDone6 + "\n" +
                                        Properties.Resources.frmBookRecall_msgRecallDone7 + "\n\n" +
                                        Properties.Resources.frmBookRecall_msgRecallDone8 + "\n\n" +
                                        Properties.Resources.frmBookRecall_msgRecallDone9);
            // All open scheduler forms are told to reload, so the new bookings appear in them.
            OpusGlobal.Instance().DoRefreshSchedulerForms(uiSchedulerModule);
            // No list is returned; the booked slots are in recalls and on the recall rows.
            return null;
        }
    }
}
