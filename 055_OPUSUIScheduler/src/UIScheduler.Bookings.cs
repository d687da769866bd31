/*
 * Builds and converts scheduler bookings for the planner. CreateBooking assembles a new Booking
 * for the active employee and, from a booking model row, fills in periods and treatments.
 * ConvertDataToBookings turns rows of a booking DataSet into Booking objects and adds virtual
 * per-period copies for the active employee. When the caller is the scheduler form, the result is
 * kept in _fetchedBookings and a date-then-patient index (_sameDayIndex) is rebuilt from it. The
 * index is then topped up with bookings for the same patients from the scheduler web service, so
 * GetSiblingLabel and GetSameDayBookings can report a patient's other bookings that day.
 * HasOverlappingBooking reads _fetchedBookings, IsMultiProviderView reads _fetchedWorkingHours,
 * and CreateGreyAreas derives shaded placeholders on other resources for periods the active
 * employee works.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using OPUS.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;
using OPUS.UI.Main;
using OPUS.Data.Scheduler;
using Booking = OPUS.UI.Scheduler.Booking;
using Color = System.Drawing.Color;
using Font = System.Drawing.Font;
using Resources = OPUS.UI.Scheduler.Resources;
using Period = OPUS.UI.Scheduler.Period;
using Infragistics.Win.UltraWinGrid;
using log4net;

namespace OPUS.UI.Scheduler
{
	public partial class UIScheduler : BaseUI
	{
	    #region Methods

		/// <summary>
		/// Create a new booking
		/// </summary>
		public Booking CreateBooking(Form parentForm, OPUS.Data.Main.Patient patient, string recallGUID, DateTime date, string bookingCategoryGUID, int hour, int minute, int duration, string description, Resource resource, bool personalBooking, DataRow drBookingModel)
		{            
			//Get active employee and business
			int employeeID = OPUS.Global.OpusGlobal.Instance().ActiveEmployee.ActorID;
			string label = "";

			//If personal booking reset patient
			if (!personalBooking)
			{
				// A non-personal booking keeps the passed patient only when its ActorType is
				// Patient; any other actor is replaced by an empty Patient. Since ActorType is
				// read here, patient must not be null on this path.
				if (patient.ActorType != OPUS.Data.Main.ActorType.Patient)
				{
					patient = new OPUS.Data.Main.Patient();
				}
			}
			else
			{
				// Personal bookings always get an empty Patient, whatever was passed in, so the
				// caption and health-group colour below are worked out without a patient.
				patient = new OPUS.Data.Main.Patient();
			}

			//Get booking caption
			label = this.GetBookingCaption(patient, OPUS.Global.OpusGlobal.Instance().ActiveEmployee.DisplayedEmployeeNo.ToString(), 0);

			//Get the colour of the employee 
			Color bookingColour = Color.Black;
			// Both colours are passed by ref so SetColorOnEmployee can overwrite them; colour is
			// what the booking is created with, and bookingColour is reused by ref when colouring
			// periods below.
			Color colour = defaultColour;
			OPUS.Global.OpusGlobal.Instance().SetColorOnEmployee(employeeID, ref bookingColour, ref colour);

			Booking b;
            // In the HomeCare application variant, bookings on a resource with ResourceType 2 or
            // higher get responsible employee 0. Every other case uses the active employee's ID.
            // The two constructor calls differ only in that fourth argument.
            if (resource.ResourceType >= 2 && OPUS.Global.OpusGlobal.Instance().App.MinorType == MinorApplicationType.HomeCare) //Hjemmesykepleien
			{ 
				b = new Booking(null, patient, -1, 0, OPUS.Global.OpusGlobal.Instance().ActiveBusiness.ActorID, hour, minute, duration, recallGUID, "", label, description, colour, true, OPUS.Global.OpusGlobal.Instance().ActiveEmployee.DisplayedEmployeeNo.ToString());
			}
			else
			{ 
				b = new Booking(null, patient, -1, employeeID, OPUS.Global.OpusGlobal.Instance().ActiveBusiness.ActorID, hour, minute, duration, recallGUID, "", label, description, colour, true, OPUS.Global.OpusGlobal.Instance().ActiveEmployee.DisplayedEmployeeNo.ToString());
			}

			//Set the date
			b.Date = new DateTime(date.Year, date.Month, date.Day, hour, minute, 0);

			//Set the resource
			b.Resource = resource;

            //Set the booking category
            b.BookingCategoryGUID = bookingCategoryGUID;

            b.RegByUserID = OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID;
            b.RegByUserName = OPUS.Global.OpusGlobal.Instance().ActiveUser.ShortName;

            // Computed after Date is assigned, because the health group is looked up for b.Date.
            b.PatientColor = GetPatientColour(personalBooking, b.GetPatientHealthGroup(b.Date));

			// A booking model row overrides the defaults. A non-null BookingCategory_GUID replaces
			// the category passed in, and periods and treatments are copied from its child rows.
			// Without a model row, no periods or treatments are added here and Cost and
			// TreatmentColor are not set.
			if (drBookingModel != null)
			{
                if (drBookingModel["BookingCategory_GUID"] != System.DBNull.Value)
                    b.BookingCategoryGUID = drBookingModel["BookingCategory_GUID"].ToString();

                if (drBookingModel["SetToBeCalled"] != System.DBNull.Value)
                    b.SetToBeCalled = (bool)drBookingModel["SetToBeCalled"];

                if (drBookingModel["MoveNextRecall"] != System.DBNull.Value)
                    b.MoveNextRecall = (bool)drBookingModel["MoveNextRecall"];

                // BookingModelID, UseInChangeInWeb and UseInCancelInWeb are cast with no DBNull
                // check, so the model row must hold values in these columns or the casts throw.
                b.BookingModel_ID = (int)drBookingModel["BookingModelID"]; 

                b.ChangeInWeb = (bool)drBookingModel["UseInChangeInWeb"]; 
                b.CancelInWeb = (bool)drBookingModel["UseInCancelInWeb"]; 
				
				//Add periods specified for this booking. 
                foreach (DataRow dr in drBookingModel.GetChildRows("Period"))
				{
                    // The period start is the booking's date-time plus the hour and minute of
                    // PeriodStart, so PeriodStart acts as an offset from the booking start. For
                    // example, a booking at 09:30 with PeriodStart 00:45 gives 10:15. Other parts
                    // of PeriodStart are ignored.
                    DateTime start = b.Date.AddHours(((DateTime)dr["PeriodStart"]).Hour).AddMinutes(((DateTime)dr["PeriodStart"]).Minute);
                    // Pride falls back to Dentist when the row has none, which sends the period to
                    // the active employee in the switch below.
                    ePride pride = ePride.Dentist;
                    Color c = defaultColour;     
                    if (dr["Pride"] != System.DBNull.Value)
                    {
                        pride = (ePride)Convert.ToInt32(dr["Pride"]);
                    }
					// The period starts with defaultColour and employee 0, and both are then
					// replaced depending on whether the row names an employee. Position is always
					// pos1.
					Period p = new Period((int)dr["PeriodID"], b, start.Hour, start.Minute, (int)dr["PeriodDuration"], ePosition.pos1, "", c, pride);
                    p.EmployeeID = 0;
                     
					// Without an explicit Employee_ID, the owner follows the pride. Dentist uses
					// the active employee. Provider1 and Provider2 use the active employee's
					// Pride1Emp_ID or Pride2Emp_ID from dsPlanner.Employee. Free1 and Free2 get
					// fixed colours and keep employee 0. Any other pride leaves defaultColour and
					// employee 0.
					if (dr["Employee_ID"] == DBNull.Value)
					{
					    switch (pride)
					    {
                            case ePride.Dentist : //Dentist
                                c = defaultColour;
                                OpusGlobal.Instance().SetColorOnEmployee(employeeID, ref bookingColour, ref c);
                                p.Colour = c;      
                                p.EmployeeID = employeeID;
					            break;
                            case ePride.Provider1: //Evt Hygienist 
					                // If the active employee has no row in dsPlanner.Employee, or
					                // Pride1Emp_ID is null, the period keeps defaultColour and
					                // employee 0.
					                DataRow[] empList1 = dsPlanner.Employee.Select("ActorID = " + employeeID);
                                    if (empList1.Length > 0)
                                    {
                                        DataRow emp1 = empList1[0];
                                        if (emp1["Pride1Emp_ID"] != System.DBNull.Value)
                                        {
                                            int respEmployeeID = (int)emp1["Pride1Emp_ID"];
                                            c = defaultColour;
                                            OpusGlobal.Instance().SetColorOnEmployee(respEmployeeID, ref bookingColour, ref c);
                                            p.Colour = c;
                                            p.EmployeeID = respEmployeeID;
                                        }
                                    }
					            break;
					        case ePride.Provider2:
					                // Same lookup as Provider1, but through the Pride2Emp_ID
					                // column.
					                DataRow[] empList = dsPlanner.Employee.Select("ActorID = " + employeeID);
                                    if (empList.Length > 0)
                                    {
                                        DataRow emp = empList[0];
                                        if (emp["Pride2Emp_ID"] != System.DBNull.Value)
                                        {
                                            int respEmployeeID = (int)emp["Pride2Emp_ID"];
                                            c = defaultColour;
                                            OpusGlobal.Instance().SetColorOnEmployee(respEmployeeID, ref bookingColour, ref c);
                                            p.Colour = c;
                                            p.EmployeeID = respEmployeeID;
                                        }
                                    }
					            break;
                            // Free periods get no employee; only their colour is set.
                            case ePride.Free1:
					            p.Colour = OPUSColours.PrideColourFree1; //Free1
					            break;
                            case ePride.Free2:
					            p.Colour = OPUSColours.PrideColourFree2; //Free2
					            break; 
					    }

						
					}
					else
					{
					    // An explicit Employee_ID on the period row takes precedence over the
					    // pride: the period gets that employee and that employee's colour.
					    c = defaultColour;
                        OpusGlobal.Instance().SetColorOnEmployee((int)dr["Employee_ID"], ref bookingColour, ref c);
                        p.Colour = c;
                        p.EmployeeID = (int)dr["Employee_ID"];
					}
                    b.Periods.Add(p);
				}

				// treatmentColour starts white and is replaced by the ColourInScheduler of a
				// treatment marked IsMain. When several rows are main, the last one read wins.
				Color treatmentColour = Color.White;
				// price adds up each treatment's Amount, counting a null Amount as 0, and becomes
				// b.Cost. For example, amounts 400, null and 250 give 650.
				decimal price = 0;
				foreach (DataRow dr in drBookingModel.GetChildRows("lnkBookingTreatment"))
				{
					decimal treatmentPrice = 0;
					string textPatient = "";
					string textDentist = "";
					bool isMain = false;
					if (dr["Amount"] != System.DBNull.Value)
						treatmentPrice = (decimal)dr["Amount"];

					if (dr["Text"] != System.DBNull.Value)
						textPatient = dr["Text"].ToString(); 
					
					if (dr["Name"] != System.DBNull.Value)
						textDentist = dr["Name"].ToString();

					if (dr["IsMain"] != System.DBNull.Value)
						isMain = (bool)dr["IsMain"];

					if (isMain && dr["ColourInScheduler"] != System.DBNull.Value)
					{
						// The stored integer is read as a packed ARGB value.
						treatmentColour = Color.FromArgb((int)dr["ColourInScheduler"]);
					}
					
					// lnkBookingTreatmentID and ItemCodeGroup_ID are cast with no null check, so
					// every treatment row must carry them.
					Treatment t = new Treatment((int)dr["lnkBookingTreatmentID"], dr["Treatment_GUID"].ToString(), textPatient, textDentist, treatmentPrice, isMain, (int)dr["ItemCodeGroup_ID"]);

					if (dr["PriceRateType"] != System.DBNull.Value)
						t.PriceRateType = (ePriceRate)Convert.ToInt32(dr["PriceRateType"]);

					//Maybe the price rate is not set, but the PriceListGUID is appended to the treatment object instead 
					if (dr["PriceList_GUID"] != System.DBNull.Value)
					    t.PriceList_GUID = dr["PriceList_GUID"].ToString();
					if (dr["InsurancePriceList_GUID"] != System.DBNull.Value)
					    t.InsurancePriceList_GUID = dr["InsurancePriceList_GUID"].ToString();

					//===========================
					//Append  DataBookingTreatment item!!

					//EMPLOYEELICENSEID && BUSINESSLICENSEID sent
					int EmployeeLicenseID = OPUS.Global.OpusGlobal.Instance().DSControlFiller.GetEmployeeLicenseIDByEmployeeID(b.RespEmployeeID);
					int BusinessLicenseID = OPUS.Global.OpusGlobal.Instance().DSControlFiller.GetBusinessLicenseIDByActorID(b.BusinessID);

					// Each Treatment carries a record with status "P" that mirrors the row's price
					// lists, dental record, treatment GUID, amount and price rate.
					OPUS.Data.Main.DataBookingTreatmentRecord rw = new OPUS.Data.Main.DataBookingTreatmentRecord();
					rw.UserID = OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID;
					rw.CustomerID = b.Patient.ActorID;
					rw.EmployeeLicenseID = EmployeeLicenseID;
					rw.BusinessLicenseID = BusinessLicenseID;
					// Unlike the Treatment fields above, these are read with ToString() without a
					// DBNull check, so a null column gives an empty string here.
					rw.InsurancePriceListGUID = dr["InsurancePriceList_GUID"].ToString();
					rw.PriceListGUID = dr["PriceList_GUID"].ToString();	

					if (dr["DentalRecord_ID"] != System.DBNull.Value)
						rw.RecordID = (int)dr["DentalRecord_ID"];

					rw.Status = "P";
					rw.TreatmentGUID = dr["Treatment_GUID"].ToString();
					rw.Amount = treatmentPrice;

					//Set Price rate usd to determing from which price list the treatment item came from
					if (dr["PriceRateType"] != System.DBNull.Value)
						rw.PriceRate = (ePriceRate)Convert.ToInt32(dr["PriceRateType"]);

					t.DataBookingTreatmentItem = rw;

					b.Treatments.Add(t);
					//======================================
					price = price + treatmentPrice;
				}
				// Cost and TreatmentColor are only assigned on the booking-model path.
				b.Cost = price;
				b.TreatmentColor = treatmentColour;	
			}
			
			return b;
		}


        /// <summary>
        /// Used to build a search string to compare with stringcolunms (CheckStringProps) when searching for bookings in planner
        /// </summary>
        internal Booking CreateSearchBooking(DateTime date, int hour, int minute, int duration, int employeeID, int businessID, Resource resource)
        {
            Color bookingColour = Color.Transparent;
            string employeeNo = "";
            // The employee number comes from DSControlFiller and stays empty when the employee is
            // not found. The booking carries only time, employee, business, resource and the
            // registering user.
            OPUS.Data.Main.DSControlFiller.EmployeeRow row = OpusGlobal.Instance().DSControlFiller.Employee.FindByActorID(employeeID);
            if(row!=null)
                employeeNo = row.EmployeeNo;

            Booking b = new Booking(null, null, 0, employeeID, businessID, hour, minute, duration, "", "","", "", bookingColour, true, employeeNo);

            //Set the date
            b.Date = new DateTime(date.Year, date.Month, date.Day, hour, minute, 0);

            //Set the resource      
            b.Resource = resource;
            b.RegByUserID = OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID;
            b.RegByUserName = OPUS.Global.OpusGlobal.Instance().ActiveUser.ShortName;

            return b;
        }




        /// <summary>
        /// Adds other-provider bookings to the same-day index, avoiding duplicates
        /// (a booking might already be in the index from the fetched bookings).
        /// </summary>
        private void SupplementSameDayIndex(List<Booking> otherProviderBookings)
        {
            // Does nothing until BuildSameDayIndex has created the index, so it must run after it;
            // ConvertDataToBookings calls them in that order.
            if (_sameDayIndex == null || otherProviderBookings == null)
                return;

            foreach (Booking b in otherProviderBookings)
            {
                // Keys use only the date part, so bookings at any hour that day share one bucket.
                // b.Patient is dereferenced, so every entry needs a Patient; the list built by
                // FetchOtherProviderSameDayBookings always sets one.
                DateTime date = b.Date.Date;
                int patientID = b.Patient.ActorID;

                if (!_sameDayIndex.ContainsKey(date))
                    _sameDayIndex[date] = new Dictionary<int, List<Booking>>();
                if (!_sameDayIndex[date].ContainsKey(patientID))
                    _sameDayIndex[date][patientID] = new List<Booking>();

                // Avoid duplicates — check by BookingID
                var existing = _sameDayIndex[date][patientID];
                // Matching is by BookingID only. For example, patient 42 indexed with booking 100
                // and supplemented with 100 and 101 ends with [100, 101].
                bool alreadyPresent = existing.Any(e => e.BookingID == b.BookingID);
                if (!alreadyPresent)
                    existing.Add(b);
            }
        }

        /// <summary>
        /// Returns a sibling label for a booking if the same patient has 2+ bookings on the same day.
        /// Returns null if the booking is the only one for this patient on this day.
        /// </summary>
        internal string GetSiblingLabel(int patientID, long bookingID, DateTime date)
        {
            // Patient 0 means no patient, so patient-less bookings never get a label; null means
            // no label should be shown.
            if (_sameDayIndex == null || patientID == 0)
                return null;

            if (!_sameDayIndex.TryGetValue(date.Date, out var dayIndex))
                return null;
            if (!dayIndex.TryGetValue(patientID, out var patientBookings))
                return null;
            // A single booking that day has no siblings.
            if (patientBookings.Count < 2)
                return null;

            // Sort by time to get a stable ordering
            var sorted = new List<Booking>(patientBookings);
            // Sorting a copy by minutes after midnight leaves the index list in insertion order.
            // List.Sort is unstable, so two bookings at the same minute have no fixed relative
            // order.
            sorted.Sort((x, y) => (x.StartHour * 60 + x.StartMinute).CompareTo(y.StartHour * 60 + y.StartMinute));

            for (int i = 0; i < sorted.Count; i++)
            {
                // The label is the 1-based position over the total. For example, bookings at
                // 08:00, 10:30 and 14:00 give "2/3" for the 10:30 one.
                if (sorted[i].BookingID == bookingID)
                    return $"{i + 1}/{sorted.Count}";
            }

            // Reached when bookingID is not in this patient's list that day, for example a booking
            // left out of the index as virtual or not open.
            return null;
        }

        /// <summary>
        /// Returns all bookings for a patient on a given date, excluding the specified booking.
        /// </summary>
        internal List<Booking> GetSameDayBookings(int patientID, DateTime date, long excludeBookingID)
        {
            if (_sameDayIndex == null || patientID == 0)
                return new List<Booking>();

            if (!_sameDayIndex.TryGetValue(date.Date, out var dayIndex))
                return new List<Booking>();
            if (!dayIndex.TryGetValue(patientID, out var patientBookings))
                return new List<Booking>();

            // Always returns a new list, so callers can change it without touching the index. A
            // patient with only the excluded booking gets an empty list.
            return patientBookings.Where(b => b.BookingID != excludeBookingID).ToList();
        }

        /// <summary>
        /// Returns true if the fetched working hours span multiple providers (multi-provider view active).
        /// </summary>
        internal bool IsMultiProviderView()
        {
            if (_fetchedWorkingHours == null)
                return false;

            // -1 means no provider seen yet, and working hours with RespEmployeeID 0 or less are
            // ignored. Returns true at the first positive ID that differs from the first one. For
            // example, 0, 7, 7, 9 gives true at 9, while 7, 0, 7 gives false.
            int firstProvider = -1;
            foreach (WorkingHour wh in _fetchedWorkingHours)
            {
                if (wh.RespEmployeeID > 0)
                {
                    if (firstProvider < 0)
                        firstProvider = wh.RespEmployeeID;
                    else if (wh.RespEmployeeID != firstProvider)
                        return true;
                }
            }
            return false;
        }



	    #endregion



        /// <summary>
        /// Builds an index of same-day bookings per patient from the already-fetched bookings.
        /// Index key: patient.ActorID → list of bookings for that patient on each date.
        /// </summary>
        private void BuildSameDayIndex(TimeSlots bookings)
        {
            // The index is replaced whole on each call, so earlier entries, including supplemented
            // ones, are dropped until SupplementSameDayIndex runs again.
            _sameDayIndex = new Dictionary<DateTime, Dictionary<int, List<Booking>>>();
            foreach (Booking b in bookings)
            {
                // Only real, open bookings with a patient are indexed. Virtual copies, non-open
                // bookings and bookings with ActorID 0 are skipped, using the same filter as
                // FetchOtherProviderSameDayBookings.
                if (b.Virtual || b.Patient == null || b.Patient.ActorID == 0 || b.Status != eBookingStatus.Open)
                    continue;

                DateTime date = b.Date.Date;
                int patientID = b.Patient.ActorID;

                if (!_sameDayIndex.ContainsKey(date))
                    _sameDayIndex[date] = new Dictionary<int, List<Booking>>();
                if (!_sameDayIndex[date].ContainsKey(patientID))
                    _sameDayIndex[date][patientID] = new List<Booking>();

                _sameDayIndex[date][patientID].Add(b);
            }
        }

        /// <summary>
        /// Fetches same-day bookings for patients that may have been handled by other providers.
        /// These bookings are fetched separately to show continuity-of-care indicators.
        /// </summary>
        private List<Booking> FetchOtherProviderSameDayBookings(TimeSlots bookings)
        {
            // Every early exit returns this empty list rather than null, so the caller can pass
            // the result straight to SupplementSameDayIndex.
            var result = new List<Booking>();

            // Collect unique patients from the fetched bookings
            var patients = new Dictionary<int, OPUS.Data.Main.Patient>();
            // Patients are keyed by ActorID, so each is queried once and the last Patient object
            // seen wins. earliest and latest bound the dates of the bookings that pass the filter.
            DateTime earliest = DateTime.MaxValue, latest = DateTime.MinValue;
            foreach (Booking b in bookings)
            {
                if (b.Virtual || b.Patient == null || b.Patient.ActorID == 0 || b.Status != eBookingStatus.Open)
                    continue;
                patients[b.Patient.ActorID] = b.Patient;
                if (b.Date.Date < earliest) earliest = b.Date.Date;
                if (b.Date.Date > latest) latest = b.Date.Date;
            }

            if (patients.Count == 0)
                return result;

            // Query for all active bookings for these patients in the date range
            DataSet ds;
            try
            {
                // latest.AddDays(1) is passed as the upper bound so bookings at any time on the
                // last day fall inside the range.
                ds = OpusGlobal.Instance().SchedulerWebService.GetActiveBookingsByPatients(
                    patients.Keys.ToList(), earliest, latest.AddDays(1));
            }
            catch
            {
                // Any exception from the service leads to an empty supplement, and the index then
                // holds only the fetched bookings.
                return result;
            }

            // A missing result or a result without a "Booking" table is treated as no other
            // bookings.
            if (ds == null || !ds.Tables.Contains("Booking"))
                return result;

            // Parse results into Booking objects (only the fields needed for sibling detection)
            foreach (DataRow row in ds.Tables["Booking"].Rows)
            {
                int actorID = (int)row["Actor_ID"];
                // Rows for actors outside the queried set are skipped, and the Patient object from
                // the fetched bookings is reused for each result.
                if (!patients.TryGetValue(actorID, out OPUS.Data.Main.Patient patient))
                    continue;

                // Only ID, patient, start and open status are filled, and Status is set to Open
                // whatever the row holds. These objects serve only the same-day lookups.
                result.Add(new Booking
                {
                    BookingID = Convert.ToInt64(row["BookingID"]),
                    Patient = patient,
                    Date = (DateTime)row["Start"],
                    Status = eBookingStatus.Open,
                    Virtual = false
                });
            }

            return result;
        }

        /// <summary>
        /// Checks if a proposed booking time range overlaps any existing booking on the
        /// same resource and date.
        /// </summary>
        internal bool HasOverlappingBooking(int resourceID, DateTime date,
            int startHour, int startMinute, int duration, long excludeBookingID)
        {
            // With no cached bookings or a non-positive duration, nothing counts as overlapping.
            if (_fetchedBookings == null || duration <= 0)
                return false;

            // Times become minutes after midnight. For example, 9:30 for 45 minutes spans 570 to
            // 615.
            int proposedStartMin = startHour * 60 + startMinute;
            int proposedEndMin = proposedStartMin + duration;

            foreach (Booking b in _fetchedBookings)
            {
                // excludeBookingID lets a booking being edited be checked without clashing with
                // itself.
                if (b.BookingID == excludeBookingID) continue;
                if (b.Status != eBookingStatus.Open) continue;
                // b.Resource is dereferenced, so every cached booking must have a resource.
                if (b.Resource.ID != resourceID) continue;

                if (b.Date.Date != date.Date) continue;

                // Ranges are half-open, so touching bookings do not overlap. An existing 570 to
                // 615 and a proposed start at 615 give 615 < 615, which is false.
                int existingStart = b.StartHour * 60 + b.StartMinute;
                int existingEnd = existingStart + b.Duration;

                // Overlap check: proposed starts before existing ends AND proposed ends after existing starts
                if (proposedStartMin < existingEnd && proposedEndMin > existingStart)
                    return true;
            }

            return false;
        }

		/// <summary>
		/// For each non-Personal open or cancelled booking, each period worked by the active
		/// employee becomes a placeholder on every other resource where the active employee works.
		/// Placeholders have no patient, an empty caption and a semi-transparent black patient
		/// colour. They are returned in a new list rather than added to bookings.
		/// </summary>
		internal TimeSlots CreateGreyAreas(TimeSlots bookings, Columns columns, Form parentForm)
		{			
            TimeSlots greyBookings = new TimeSlots();		                     
			int employeeID = OPUS.Global.OpusGlobal.Instance().ActiveEmployee.ActorID;

            foreach (Booking booking in bookings)
            {
                if (booking.Resource.Name != "Personal")
                {
                    if (booking.Status == eBookingStatus.Open || booking.Status == eBookingStatus.Cancelled)
                    {
                        int periodIndex = 1;
                        foreach (Period p in booking.Periods)
                        {
                            if (p.EmployeeID == employeeID)
                            {
                                for (int i = 0; i < resources.Count; i++)
                                {
                                    if (resources[i].ActiveEmployeeWorksAtResource == true &&
                                        resources[i] != booking.Resource)
                                    {
                                        // Placeholder IDs are negative and encode booking, period
                                        // position and resource index. For example, booking 57,
                                        // period 2 and resource index 3 give (570000 + 2 + 300) *
                                        // -1 = -570302. IDs stay distinct only while the period
                                        // position is below 100 and resource indexes keep the
                                        // result below 10000.
                                        long bookingID = (booking.BookingID * 10000 + periodIndex + 100 * i) * -1;
                                        // An entry with this ID already in the incoming list is
                                        // removed from it; greyBookings itself starts empty on
                                        // every call.
                                        if (bookings.GetByID(bookingID) != null)
                                            bookings.Remove(bookingID);

                                        DateTime date = new DateTime(booking.Date.Year, booking.Date.Month, booking.Date.Day, p.StartHour, p.StartMinute, 0);
                                        Booking b = new Booking();
                                        b.Resource = resources[i];
                                        b.ID = bookingID;
                                        b.Patient = null;
                                        b.Date = date;
                                        b.RowStart = p.RowStart;
                                        b.RowEnd = p.RowEnd;
                                        b.RecallBatch_GUID = booking.RecallBatch_GUID;
                                        b.Recall_GUID = booking.Recall_GUID;
                                        b.Caption = "";
                                        // Black with alpha 150 of 255, a partly transparent shade.
                                        b.PatientColor = Color.FromArgb(150, Color.Black);
                                        // The copied period has its ID negated and keeps the
                                        // source period's timing, position, colour and pride.
                                        Period po = new Period(p.PeriodID * -1, b, p.StartHour, p.StartMinute, p.Duration,
                                                                p.Position, "", p.Colour, p.Pride);
                                        b.Periods.Add(po);
                                        greyBookings.Add(b);
                                    }
                                }
                            }
                            // periodIndex counts every period, matching or not, so the ID reflects
                            // the period's 1-based position in booking.Periods.
                            periodIndex++;
                        }
                    }
                }
            }
            return greyBookings;
		}

		/// <summary>
		/// Converts the planner data into a list of bookings
		/// </summary>
		/// <param name="renewData">If true, fetched data (_fetchedBookings) are renewed, else the old bookings are used</param>
		/// <param name="repopulateBookings">If true, bookings are recreated from dsBooking</param>
		/// <returns></returns>
		internal TimeSlots ConvertDataToBookings(DataSet dsBooking, Columns columns, bool renewData, bool repopulateBookings, bool showBookingDescription, bool createVirturalBookings, Form parentForm)
		{
			//Get active employee and business
			int employeeID = OPUS.Global.OpusGlobal.Instance().ActiveEmployee.ActorID;

			//If renewData==true then fetched data are renewed, else the old bookings are used
		    TimeSlots bookings;
		    // A new list is built when renewData is set or nothing is cached. Otherwise rows are
		    // merged into the cached list itself, replacing entries by BookingID.
		    if (renewData || _fetchedBookings == null)
		    {
		        bookings = new TimeSlots();
		    }
		    else
		    {
		        bookings = _fetchedBookings;
		    }        
			//If repopulateBookings=true, all bookings are recreated from dsBooking
			if (repopulateBookings && dsBooking != null)
			{
				// dsBooking must contain a "Booking" table on this path.
				foreach (DataRow bok in dsBooking.Tables["Booking"].Rows)
				{
					if (bok["Journal"] != System.DBNull.Value)
					{
						int journalID = (int)bok["Journal"];
					}

					// res stays null when the row has no Resource_ID or no match in
					// dsResourceList; such a booking is then kept only as a personal booking
					// below.
					Resource res = null;
                    int respEmployeeID = 0;
                    if (bok["Resource_ID"] != System.DBNull.Value)
                    {
                        // Resource_ID is placed straight into the Select filter, and the matching
                        // name is then looked up in the planner's resources collection.
                        DataRow[] resrow = dsResourceList.Tables["Resource"].Select("ResourceID = " + bok["Resource_ID"]);
                        if (resrow.Length > 0)
                        {
                            res = resources[resrow[0]["ResourceName"].ToString()];

                            //If the booking is registered at a resource not existing in the planner, 
                            //create a new resource object instead
                            if(res==null)
                            {
                                string description = "";
                                if (resrow[0]["Description"] != System.DBNull.Value)
                                    description = resrow[0]["Description"].ToString();
                                // A resource missing from the planner is built from the list row,
                                // with ResourceName given for three of its arguments.
                                res = new Resource((int)resrow[0]["ResourceID"], resrow[0]["ResourceName"].ToString(), resrow[0]["ResourceName"].ToString(), resrow[0]["ResourceName"].ToString(), description);
                            }
                        }
                    }

					//the patient
					DataRow[] drPatients = bok.GetChildRows("Patient");
					OPUS.Data.Main.Patient patient;
					// Only the first child Patient row is used; without one the booking gets an
					// empty Patient.
					if (drPatients.Length > 0)
						patient = new OPUS.Data.Main.Patient(drPatients[0]);
					else
						patient = new OPUS.Data.Main.Patient();
					
					//Get the employee number of the responsible employee
					string employeeNo = "";
					// A null RespEmployee_ID gives an empty string here, so the block is skipped
					// and respEmployeeID stays 0. Otherwise the ID and number come from the first
					// child Employee row.
					if (bok["RespEmployee_ID"].ToString() != "")
					{
                        DataRow[] respEmp = bok.GetChildRows("Employee");
                        if (respEmp.Length > 0)
                        {
                            if (respEmp[0]["EmployeeNo"] != System.DBNull.Value)
                                employeeNo = respEmp[0]["EmployeeNo"].ToString();

                            respEmployeeID = (int)respEmp[0]["ActorID"];
                        }

					}

						// label, dublin and company stay empty unless showBookingDescription is
						// set; they feed the booking caption and the virtual bookings' caption.
						string label = "";
                        string dublin = "";
                        string company = "";
						if (showBookingDescription == true)
						{							
							label = GetBookingCaption(patient, employeeNo, 0);
                            // dublin is the plain caption after a line break, placed under the
                            // bracketed resource and company in virtual captions.
                            dublin = "\n" + label;
                            // With DisplayPatientBusinessAndResource, the caption gains a first
                            // line in brackets. For example, resource "R2" and company "Clinic A"
                            // give "[R2, Clinic A]\n" before the caption, and company keeps ",
                            // Clinic A" for the virtual caption.
                            if (groupSettings[PlannerSettings.DisplayPatientBusinessAndResource].ValueToBool())
                            {
                                string blueBit = "";
                                if (res != null && !string.IsNullOrWhiteSpace(res.Name.Trim()))
                                    blueBit = res.Name.Trim();
                                if (bok["Business_ID"] != System.DBNull.Value)
                                {
                                    if (blueBit.Length > 0) blueBit += ", ";
                                    company = GetCompanyName((int) bok["Business_ID"]);
                                    blueBit += company;
                                    company = ", " + company;
                                }
                                if (blueBit.Length > 0)
                                {
                                    blueBit = "[" + blueBit + "]\n";
                                    label = blueBit + label;
                                }
                            }
						}
                        // A booking without a resource is kept only when its responsible employee
                        // is the active employee, and it is placed on the "Personal" resource;
                        // other resource-less rows are dropped.
                        if (res == null)
                        {
                            //Personal booking
                            if (respEmployeeID == employeeID)
                            {
                                // Removing any entry with the same ID first keeps one booking per
                                // ID when merging into the cached list.
                                int bookingID = (int)bok["BookingID"];
                                if (bookings.GetByID(bookingID) != null)
                                {                                        
                                    bookings.Remove(bookingID);
                                }
                                res = resources["Personal"];
                                Booking b = ConvertDataRowToBooking(bok, res, label, patient, employeeNo);
                                bookings.Add(b);
                            }                            
                        } 
                        else 
                        {
                            int bookingID = (int)bok["BookingID"];
                            if (bookings.GetByID(bookingID) != null)
                            {                                        
                                bookings.Remove(bookingID);
                            }

                            OPUS.UI.Scheduler.Booking b = ConvertDataRowToBooking(bok, res, label, patient, employeeNo);
                            bookings.Add(b); 

                            //**Create virtual bookings
                            //*A virtual booking is a booking aimed for periods that don't really represent a booking (actualy bookings)

                            //**For each period which has EmployeeID == user logged in
                            //Create a new virtual booking based on the general one, but for that period
                                if (createVirturalBookings == true)
                                {
                                // periodNo counts all periods from 1, and each virtual ID is
                                // -(BookingID * 1000 + periodNo). For example, booking 57 period 2
                                // gives -57002. This formula differs from the one in
                                // CreateGreyAreas, and IDs stay distinct while periodNo is below
                                // 1000.
                                int periodNo = 1;
                                foreach (Period p in b.Periods)
                                {
                                    // Only periods worked by the active employee get a virtual
                                    // copy, and only when a "Personal" resource exists.
                                    if (p.EmployeeID == employeeID)
                                    {
                                    res = resources["Personal"];
                                    if (res != null)
                                    {

                                    // Removes a virtual copy from an earlier merge so the new one
                                    // replaces it.
                                    if (bookings.GetByID((b.BookingID * 1000 + periodNo) * -1) != null)
                                    {                                     
                                        bookings.Remove((b.BookingID * 1000 + periodNo) * -1);
                                    }
                                    DateTime date = new DateTime(b.Date.Year, b.Date.Month, b.Date.Day, p.StartHour, p.StartMinute, 0);
                                    // The virtual booking takes most of its data from b but covers
                                    // only this period's start and duration, on the Personal
                                    // resource.
                                    Booking vb = new Booking(b.TsBooking, res, patient, (b.BookingID * 1000 + periodNo) * -1, p.EmployeeID, 0, b.Recall_GUID, b.RecallBatch_GUID, date, p.Duration, b.Caption, b.Description, b.Colour, b.TreatmentColor, Color.LightBlue, b.Busy, b.EmployeeNo, 0);
                                    vb.DentalRecordOK = b.DentalRecordOK;
                                    vb.RegByUserID = b.RegByUserID;
                                    vb.RegByUserName = b.RegByUserName;

                                    vb.Patient = b.Patient;
                                    vb.CreationTime = b.CreationTime;
                                    vb.LastModificationTime = b.LastModificationTime;

                                    vb.IsRecurring = b.IsRecurring;
                                    vb.BookingCode = b.BookingCode;
                                    vb.Busy = b.Busy;
                                    vb.Private = b.Private;
                                    vb.AllDayEvent = b.AllDayEvent;
                                    vb.Status = b.Status;
                                    vb.OriginalBookingID = b.OriginalBookingID;

                                    vb.SetToBeCalled = b.SetToBeCalled;
                                    vb.Called = b.Called;
                                    vb.DeliveryMessageType = b.DeliveryMessageType;
                                    vb.AnnouncedDidNotTurnUp = b.AnnouncedDidNotTurnUp;
                                    vb.AnnouncedDidNotTurnUpDate = b.AnnouncedDidNotTurnUpDate;
                                    vb.SMS = b.SMS;
                                    vb.SMSSent = b.SMSSent;
                                    vb.SMSReminder = b.SMSReminder;

                                    vb.QuickCallSystem = b.QuickCallSystem;
                                    vb.PatientHasArrived = b.PatientHasArrived;
                                    vb.BusinessID = b.BusinessID;

                                    vb.BookingCategoryGUID = b.BookingCategoryGUID;
                                    vb.PatientColor = b.PatientColor;
                                    vb.Cost = b.Cost;

                                    // The Virtual flag keeps these copies out of the same-day
                                    // index and out of the other-provider query.
                                    vb.Virtual = true;

                                    // The caption names the booking's real resource, since res now
                                    // points at Personal. For example, "[R2, Clinic A]" is
                                    // followed by the line-broken caption.
                                    vb.Caption = "[" + b.Resource.Name.Trim() + company + "]" + dublin;



                                    // The single period keeps the source period's timing,
                                    // position, colour, pride and employee, with its ID negated.
                                    Period np = new Period(p.PeriodID * -1, vb, p.StartHour, p.StartMinute, p.Duration, p.Position, "", p.Colour, p.Pride);
                                    np.EmployeeID = p.EmployeeID;
                                    vb.Periods.Add(np);
                                    //**Add treatments to the clone as well
                                    foreach (Treatment t in b.Treatments)
                                    {
                                        // Each treatment is rebuilt as a new Treatment object from
                                        // the original's values.
                                        Treatment nt = new Treatment(t.lnkBookingTreatmentID, t.TreatmentGUID, t.Text, t.PrintoutText, t.Price, t.IsMain, t.ItemCodeGroup_ID);
                                        nt.PriceRateType = t.PriceRateType;
                                        nt.PriceList_GUID = t.PriceList_GUID;
                                        nt.InsurancePriceList_GUID = t.InsurancePriceList_GUID;                                  
                                        nt.DataBookingTreatmentItem = t.DataBookingTreatmentItem;
                                        nt.DentalRecord_ID = t.DentalRecord_ID;                                                                    
                                        vb.Treatments.Add(nt);
                                    }


                                    bookings.Add(vb);
                                    }
                                    }
                                    // Incremented for every period, so a period's number is its
                                    // 1-based position in b.Periods.
                                    periodNo++;
                                }

                                }
                        }
				}
			}

            // Only an exact frmScheduler parent updates the cache and index; subclasses do not
            // qualify. When bookings is the cached list, the merge above has already changed
            // _fetchedBookings for any caller.
            if (parentForm != null && parentForm.GetType() == typeof(OPUS.UI.Scheduler.frmScheduler))
		    {
		        _fetchedBookings = bookings;
                BuildSameDayIndex(bookings);
                // The web service is queried again only when data is renewed or repopulated or
                // nothing is cached. Otherwise the previous supplement is reused, because
                // BuildSameDayIndex has just dropped it from the index.
                if (renewData || repopulateBookings || _otherProviderSameDayBookings == null)
                {
                    _otherProviderSameDayBookings = FetchOtherProviderSameDayBookings(bookings);
                }
                // Must follow BuildSameDayIndex, since it only adds to an existing index.
                SupplementSameDayIndex(_otherProviderSameDayBookings);
            }

            return bookings;
		}
	}
}
