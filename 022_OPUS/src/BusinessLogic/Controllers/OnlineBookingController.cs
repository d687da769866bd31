/*
 * Backs an online booking flow on a clinic database. It tells a caller which patient details still
 * have to be asked for, lists active clinics, treaters and web-bookable treatments, finds free
 * time slots and writes new bookings. CreateBooking checks the guardian and re-runs
 * GetFreeBookings to confirm the slot. It then adds or updates the patient and inserts the
 * booking, its periods and queued SMS rows. GetPatientData returns four tables in a fixed order
 * that other methods read by index or name. Personal numbers are parsed by position: the first
 * eight characters as year, month and day, and four characters from index 9 as the stored number.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Data;
using System.Data.SqlClient;

using OPUS.BusinessLogic.DataContracts.OnlineBooking;
using OPUS.BusinessLogic.DA;
using System.Security.Cryptography;
using OPUS.General;

namespace OPUS.BusinessLogic.Controllers
{
    public partial class OnlineBookingController
    {
        /// <summary>
        /// Key given to Crypto.Blowfish.Encrypt in InsertSMS when each new SMS row's checksum is
        /// encrypted; changing it changes the OpusChrypto value stored for every SMS row inserted
        /// afterwards.
        /// </summary>
        internal const string strChryptoKey = "OPUSChrypto";
        internal const string strChryptoIDKey = "OPUSChryptoID";

        #region Patient, Guardian
        /// <summary>
        /// Starts with ErrorCode 0 and every Demand flag true, then clears flags for data the
        /// database already holds, so the caller only asks for what is missing. A minor with no
        /// guardian number on file gets error 1, and several patient rows sharing the number give
        /// error 2. With no patient row, every flag stays true except the guardian flag for adults.
        /// Example: an adult found once, with a mobile but an empty email, ends with only
        /// DemandEmail true.
        /// </summary>
        public CheckPatientResponse CheckPatientExists(string personalNo)
        {
            CheckPatientResponse result = new CheckPatientResponse();
            result.ErrorCode = 0;
            result.DemandGuardianPersonalNo = true;
            result.DemandName = true;
            result.DemandAdress = true;
            result.DemandMobile = true;
            result.DemandEmail = true;

            // CheckIfChild parses the number by position. A string shorter than eight characters,
            // or one with a non-numeric or impossible date, throws here before any database call.
            bool IsChild = CheckIfChild(personalNo);
            if (!IsChild)
            {
                result.DemandGuardianPersonalNo = false;
            }

            // Loaded for adults too, because the patient-table checks below apply to everyone.
            DataSet ds = GetPatientData(personalNo);

            if (IsChild)
            {
                bool guardianPresent = false;
                // The Guardian table only holds guardians linked to an existing Patient row with
                // this number, so a child not yet registered always ends with error 1. One
                // guardian with a non-empty DisplayedPersonalNo is enough; DBNull values become
                // empty strings and do not count.
                foreach (DataRow guardian in ds.Tables[1].Rows)
                {
                    if (guardian["DisplayedPersonalNo"].ToString() != "") { guardianPresent = true; }
                }
                if (!guardianPresent)
                {
                    result.ErrorCode = 1;
                    result.ErrorMessage = "För att boka tid på ett barn måste anhörigs personnummer vara listat i klinikens databas";
                    return result;
                }
            }

            // Exactly one match means name and address are known. Mobile and email are only
            // demanded when the stored value is empty or DBNull, which ToString turns into an
            // empty string.
            if (ds.Tables[0].Rows.Count == 1)
            {
                //EXISTS
                result.DemandName = false;
                result.DemandAdress = false;
                if (ds.Tables[0].Rows[0]["Mobile"].ToString() != "") { result.DemandMobile = false; }
                if (ds.Tables[0].Rows[0]["email"].ToString() != "") { result.DemandEmail = false; }
                return result;
            }
            else
            {
                // Zero rows falls through to the final return with the name, address, mobile and
                // email flags still set, which marks the patient as new.
                if (ds.Tables[0].Rows.Count > 1)
                {
                    //MORE THAN ONE
                    result.ErrorCode = 2;
                    result.ErrorMessage = "Databasen innehåller två patienter med detta personnummer, kontakta kliniken";
                    return result;
                }
            }
            return result;
        }
        /// <summary>
        /// Sends four statements in one batch and names the result tables in the order they appear,
        /// so the statement order and the renaming must change together. Guardian rows are reached
        /// through lnkPatientGuardian from the Patient rows with this number. Business and Employee
        /// come back unfiltered, so callers can look up clinic and treater rows without further
        /// queries.
        /// </summary>
        private static DataSet GetPatientData(string personalNo)
        {
            List<SqlParameter> p = new List<SqlParameter>();
            p.Add(new SqlParameter("@PersonalNo", personalNo));
            string query = @"SELECT * FROM Patient WHERE DisplayedPersonalNo = @PersonalNo;" + 
                            "SELECT * FROM Guardian WHERE ActorID IN (SELECT Guardian_ID FROM lnkPatientGuardian WHERE Patient_ID IN (SELECT ActorID FROM Patient WHERE DisplayedPersonalNo = @PersonalNo));" +
                            "SELECT * FROM Business;" +
                            "SELECT * FROM Employee;";
            var ds = DatabaseFactory.ExecuteDataSet(query, null, p, null, 30, CommandType.Text);
            ds.Tables[0].TableName = "Patient";
            ds.Tables[1].TableName = "Guardian";
            ds.Tables[2].TableName = "Business";
            ds.Tables[3].TableName = "Employee";
            return ds;
        }
        /// <summary>
        /// Builds a birth date from characters 0-3, 4-5 and 6-7. The person counts as a minor while
        /// that date is later than the current moment minus 18 years. The birth date sits at
        /// midnight while the cutoff keeps today's time of day. So someone whose 18th birthday is
        /// today already counts as an adult, and someone turning 18 tomorrow is still a child.
        /// </summary>
        private static bool CheckIfChild(string personalNo)
        {
            bool IsChild = false;
            DateTime bday = new DateTime(int.Parse(personalNo.Substring(0, 4)), int.Parse(personalNo.Substring(4, 2)), int.Parse(personalNo.Substring(6, 2)));
            if (bday > DateTime.Now.AddYears(-18)) { IsChild = true; }

            return IsChild;
        }
        #endregion

        #region Treaters and Treatments
        /// <summary>
        /// Only businesses with both Active and ActiveLicense set are listed. Each row becomes a
        /// Clinic built from ActorID and DisplayedName. DBNull columns become empty strings through
        /// ToString, so the contact fields set here are never null.
        /// </summary>
        public ClinicCollection GetClinics()
        {
            ClinicCollection result = new ClinicCollection();

            var ds = DatabaseFactory.ExecuteDataSet(@"SELECT ActorID, DisplayedName, Address1, Address2, Postalcode, City, Home, Work, Mobile, Fax, Email FROM Business WHERE Active = 1 AND ActiveLicense = 1",
                                                    null, null, null, 30, CommandType.Text);
            foreach (DataRow row in ds.Tables[0].Rows)
            {
                Clinic clinic = new Clinic(row["ActorID"].ToString(), row["DisplayedName"].ToString());
                clinic.Address1 = row["Address1"].ToString();
                clinic.Address2 = row["Address2"].ToString();
                clinic.Postalcode = row["Postalcode"].ToString();
                clinic.City = row["Home"].ToString();
                clinic.Phone = row["Work"].ToString();
                clinic.Fax = row["Fax"].ToString();
                clinic.Mobile = row["Mobile"].ToString();
                clinic.Email = row["Email"].ToString();
                result.Items.Add(clinic);
            }

            return result;
        }
        /// <summary>
        /// Treaters are employees linked to the clinic through lnkEmployeeBusiness that are also
        /// active and licensed. The display name is first and last name joined by one space.
        /// DataRow matches column names without regard to case when they are unique, so Firstname
        /// finds the FirstName column selected above.
        /// </summary>
        public TreaterCollection GetTreatersByClinic(Clinic clinic)
        {
            TreaterCollection result = new TreaterCollection();
            List<SqlParameter> p = new List<SqlParameter>();
            p.Add(new SqlParameter("@Business_ID", clinic.Id.ToString()));
            var ds = DatabaseFactory.ExecuteDataSet("SELECT ActorID, Title, FirstName, LastName FROM Employee WHERE Active = 1 AND ActiveLicense = 1 AND ActorID IN (SELECT Employee_ID FROM lnkEmployeeBusiness WHERE Business_ID = @Business_ID)",
                                                    null, p, null, 30, CommandType.Text);

            foreach (DataRow row in ds.Tables[0].Rows)
            {
                result.Items.Add(new Treater(row["ActorID"].ToString(), row["Title"].ToString(), row["Firstname"].ToString() + " " + row["Lastname"].ToString()));
            }

            return result;
        }
        /// <summary>
        /// Returns every booking model flagged UseInCreateInWeb. The query has no clinic condition,
        /// so every clinic receives the same list.
        /// </summary>
        public TreatmentCollection GetTreatmentsByClinic(Clinic clinic)
        {
            TreatmentCollection result = new TreatmentCollection();

            var ds = DatabaseFactory.ExecuteDataSet(@"select BookingModelID, BookingModelName from BookingModel WHERE UseInCreateInWeb = 1",
                                                    null, null, null, 30, CommandType.Text);
            foreach (DataRow row in ds.Tables[0].Rows)
            {
                result.Items.Add(new Treatment(row["BookingModelID"].ToString(), row["BookingModelName"].ToString()));
            }

            return result;
        }
        /// <summary>
        /// Runs the same query as GetTreatmentsByClinic, so the result is the same for any clinic
        /// and treater passed in.
        /// </summary>
        public TreatmentCollection GetTreatmentsByTreater(Clinic clinic, Treater treater)
        {
            TreatmentCollection result = new TreatmentCollection();

            var ds = DatabaseFactory.ExecuteDataSet(@"select BookingModelID, BookingModelName from BookingModel WHERE UseInCreateInWeb = 1",
                                                    null, null, null, 30, CommandType.Text);
            foreach (DataRow row in ds.Tables[0].Rows)
            {
                result.Items.Add(new Treatment(row["BookingModelID"].ToString(), row["BookingModelName"].ToString()));
            }

            return result;
        }
        #endregion

        #region Calendar
        /// <summary>
        /// Candidate slots are the Preblock rows from GetFreeBookingsData. A slot survives when no
        /// Booking on its resource overlaps it. Each employee whose WorkPeriod on that resource
        /// fully covers the slot is then tested against their own booked Period rows, and every
        /// employee still free yields a separate Booking. One preblock can therefore appear several
        /// times, once per free employee, or not at all when nobody works on the resource at that
        /// time.
        /// </summary>
        public BookingCollection GetFreeBookings(Booking booking, TimeSlot searchCriteria)
        {
            BookingCollection available = new BookingCollection();

            DataSet ds = GetFreeBookingsData(booking, searchCriteria);

            DataTable preblock = ds.Tables["Preblock"];
            foreach (DataRow row in preblock.Rows)
            {
                //Check if is booked
                bool isAvailable = true;
                DateTime start = (DateTime)row["Start"];
                DateTime end = (DateTime)row["End"];
                // DataTable.Select filters the in-memory Booking table. The id is placed unquoted
                // in the filter text, which fits a numeric Resource_ID column.
                DataRow[] bookingsOnRes = ds.Tables["Booking"].Select(string.Format("Resource_ID = {0}", row["Resource_ID"]));
                foreach (DataRow bookingRow in bookingsOnRes)
                {
                    DateTime bookingStart = (DateTime)bookingRow["Start"];
                    DateTime bookingEnd = (DateTime)bookingRow["End"];

                    // Overlap test with half-open intervals: the booking starts inside [start,
                    // end), ends inside (start, end], or strictly encloses the slot. For a
                    // 10:00-10:30 slot, a 10:30-11:00 booking makes all three clauses false and
                    // leaves the slot free, while 09:45-10:15 hits the second clause and blocks
                    // it. A booking exactly equal to the slot is caught by the first clause.
                    if (start <= bookingStart && bookingStart < end || (start < bookingEnd && bookingEnd <= end) ||
                        bookingStart < start && end < bookingEnd) { isAvailable = false; }
                }

                if (isAvailable)
                {
                    //Find employees on resource
                    List<string> employeesOnResource = new List<string>();
                    // Only work periods on the same resource that start no later than the slot and
                    // end no earlier are counted, so an employee whose shift ends mid-slot is not
                    // offered it.
                    DataRow[] periodsOnRes = ds.Tables["WorkPeriod"].Select(string.Format("Resource_ID = {0}", row["Resource_ID"]));
                    foreach (DataRow periodRow in periodsOnRes)
                    {
                        DateTime periodStart = (DateTime)periodRow["PeriodStart"];
                        DateTime periodEnd = (DateTime)periodRow["PeriodEnd"];

                        if (periodStart <= start && periodEnd >= end)
                        {
                            employeesOnResource.Add(periodRow["Employee_ID"].ToString());
                        }
                    }

                    foreach (string employee in employeesOnResource)
                    {
                        // Reset for each employee because the flag still holds the previous
                        // employee's result; without it, one busy employee would hide every later
                        // one on the same slot.
                        isAvailable = true;

                        // Period rows are the time blocks of the bookings loaded above. The same
                        // overlap rule decides whether this employee is already occupied during
                        // the slot.
                        DataRow[] bookingsOnEmployee = ds.Tables["Period"].Select(string.Format("Employee_ID = {0}", employee));
                        foreach (DataRow periodRow in bookingsOnEmployee)
                        {
                            DateTime periodStart = (DateTime)periodRow["PeriodStart"];
                            DateTime periodEnd = (DateTime)periodRow["PeriodEnd"];

                            if (start <= periodStart && periodStart < end || (start < periodEnd && periodEnd <= end) ||
                                periodStart < start && end < periodEnd) { isAvailable = false; }
                        }

                        if (isAvailable)
                        {
                            //vacant
                            Booking b = new Booking();
                            b.Patient = booking.Patient;
                            b.Clinic = booking.Clinic;
                            b.Treatment = booking.Treatment;
                            // When the free employee is the requested treater, the caller's
                            // Treater object is reused. Otherwise the employee is read from
                            // Employee, one query per result, which adds a database round trip for
                            // each slot offered for another employee.
                            if (employee == booking.Treater.Id) { b.Treater = booking.Treater; }
                            else 
                            {
                                List<SqlParameter> p = new List<SqlParameter>();
                                p.Add(new SqlParameter("@ActorID", employee));
                                DataSet ds2 = DatabaseFactory.ExecuteDataSet("SELECT ActorID, Title, Firstname, Lastname FROM Employee WHERE Active = 1 AND ActiveLicense = 1 AND ActorID = @ActorID",
                                                                        null, p, null, 30, CommandType.Text);
                                b.Treater = new Treater(ds2.Tables[0].Rows[0]["ActorID"].ToString(), ds2.Tables[0].Rows[0]["Title"].ToString(), ds2.Tables[0].Rows[0]["Firstname"].ToString() + " " + ds2.Tables[0].Rows[0]["Lastname"].ToString());
                            }
                            // The resource id travels with the slot because InsertBooking later
                            // writes it as the booking's Resource_ID. The cast requires
                            // Resource_ID to hold an int.
                            b.TimeSlot = new TimeSlot(start, end);
                            b.TimeSlot.ResourceId = (int)row["Resource_ID"];
                            available.Items.Add(b);
                        }
                    }
                }
            }

            return available;
        }
        /// <summary>
        /// Builds one batch of four queries whose results are named WorkPeriod, Booking, Period and
        /// Preblock by position. With a treater id, the data is limited to that employee and the
        /// resources linked to them. Without one, it covers every employee linked to the clinic.
        /// Candidate slots are type 7 preblocks that have not expired or been deleted and whose
        /// Duration equals the chosen booking model's.
        /// </summary>
        private static DataSet GetFreeBookingsData(Booking booking, TimeSlot searchCriteria)
        {
            List<SqlParameter> p = new List<SqlParameter>();
            p.Add(new SqlParameter("@BookingModelID", booking.Treatment.Id));
            p.Add(new SqlParameter("@Business_ID", booking.Clinic.Id));
            // @Employee_ID is only added when a treater id exists, matching the branch below that
            // alone references it. IN with a single parameter acts as an equality test.
            if (booking.Treater.Id != null) { p.Add(new SqlParameter("@Employee_ID", booking.Treater.Id)); }
            p.Add(new SqlParameter("@Start", searchCriteria.Start.Date));
            // Both bounds are cut to midnight and the end moves one day forward, so BETWEEN covers
            // the whole last day. Example: a search from 14:00 on day D to 09:00 on day D+2
            // queries from D 00:00 to D+3 00:00.
            p.Add(new SqlParameter("@End", searchCriteria.End.AddDays(1).Date));

            string query = "";

            if (booking.Treater.Id != null)
            {
                query = "SELECT * FROM WorkPeriod WHERE Status = 1 AND Employee_ID IN (@Employee_ID) AND PeriodStart BETWEEN @Start AND @End;";
                query += "SELECT * FROM Booking WHERE Status = 1 AND (RespEmployee_ID IN (@Employee_ID) OR Resource_ID IN (SELECT Resource_ID FROM lnkEmployeeResource WHERE Employee_ID IN (@Employee_ID))) AND Start BETWEEN @Start AND @End;";
                query += "SELECT * FROM Period WHERE Booking_ID IN (SELECT BookingID FROM Booking WHERE Status = 1 AND (RespEmployee_ID IN (@Employee_ID) OR Resource_ID IN (SELECT Resource_ID FROM lnkEmployeeResource WHERE Employee_ID IN (@Employee_ID))) AND Start BETWEEN @Start AND @End);";
                query += "SELECT * FROM Preblock WHERE PreblockType = 7 AND (ExpireDate IS NULL OR ExpireDate > GETDATE()) AND Deleted_ID IS NULL AND Resource_ID IN (SELECT Resource_ID FROM lnkEmployeeResource WHERE Employee_ID IN (@Employee_ID)) AND Start BETWEEN @Start AND @End AND Duration = (SELECT Duration FROM BookingModel WHERE BookingModelID = @BookingModelID);";
            }
            else
            {
                query = "SELECT * FROM WorkPeriod WHERE Status = 1 AND Employee_ID IN (SELECT Employee_ID FROM lnkEmployeeBusiness WHERE Business_ID = @Business_ID) AND PeriodStart BETWEEN @Start AND @End;";
                query += "SELECT * FROM Booking WHERE Status = 1 AND (RespEmployee_ID IN (SELECT Employee_ID FROM lnkEmployeeBusiness WHERE Business_ID = @Business_ID) OR Resource_ID IN (SELECT Resource_ID FROM lnkEmployeeResource WHERE Employee_ID IN (SELECT Employee_ID FROM lnkEmployeeBusiness WHERE Business_ID = @Business_ID))) AND Start BETWEEN @Start AND @End;";
                query += "SELECT * FROM Period WHERE Booking_ID IN (SELECT BookingID FROM Booking WHERE Status = 1 AND (RespEmployee_ID IN (SELECT Employee_ID FROM lnkEmployeeBusiness WHERE Business_ID = @Business_ID) OR Resource_ID IN (SELECT Resource_ID FROM lnkEmployeeResource WHERE Employee_ID IN (SELECT Employee_ID FROM lnkEmployeeBusiness WHERE Business_ID = @Business_ID))) AND Start BETWEEN @Start AND @End);";
                query += "SELECT * FROM Preblock WHERE PreblockType = 7 AND (ExpireDate IS NULL OR ExpireDate > GETDATE()) AND Deleted_ID IS NULL AND Resource_ID IN (SELECT Resource_ID FROM lnkEmployeeResource WHERE Employee_ID IN (SELECT Employee_ID FROM lnkEmployeeBusiness WHERE Business_ID = @Business_ID)) AND Start BETWEEN @Start AND @End AND Duration = (SELECT Duration FROM BookingModel WHERE BookingModelID = @BookingModelID);";
            }

            
            // The renaming below relies on the four statements returning results in this order,
            // and GetFreeBookings reads them only by these names.
            var ds = DatabaseFactory.ExecuteDataSet(query, null, p, null, 30, CommandType.Text);
            ds.Tables[0].TableName = "WorkPeriod";
            ds.Tables[1].TableName = "Booking";
            ds.Tables[2].TableName = "Period";
            ds.Tables[3].TableName = "Preblock";
            return ds;
        }

        #endregion

        #region Bookings
        /// <summary>
        /// Runs its checks before any write: guardian match (error 3), then slot still free (error
        /// 4). Only then does it add or update the patient, reload the patient data, insert the
        /// booking and queue notifications. ErrorCode 0 is returned when all steps run.
        /// </summary>
        public BookingResponse CreateBooking(Booking booking)
        {
            BookingResponse result = new BookingResponse();
            result.ErrorCode = 0;

            bool IsChild = CheckIfChild(booking.Patient.PersonalNumber);
            DataSet ds = GetPatientData(booking.Patient.PersonalNumber);

            //Om barn, kontrollera att angiven anhörig finns där
            if (IsChild && ds.Tables[1].Rows.Count != 0)
            {
                // This check only runs when guardian rows exist, so a minor with no linked
                // guardian, such as a new patient, skips it. The supplied guardian number must
                // equal one stored DisplayedPersonalNo exactly, compared as strings.
                bool guardianPresent = false;
                foreach (DataRow guardian in ds.Tables[1].Rows)
                {
                    if (guardian["DisplayedPersonalNo"].ToString() == booking.Patient.GuardianPersonalNumber) { guardianPresent = true; }
                }
                if (!guardianPresent)
                {
                    result.ErrorCode = 3;
                    result.ErrorMessage = "Bokningen misslyckades. Anhörigs personnummer stämmer inte överens med det som är inlagt i databasen";
                    return result;
                }
            }

            //Kontrollera att tiden fortfarande är ledig
            BookingCollection bookings =  GetFreeBookings(booking, booking.TimeSlot);
            // The slot is recomputed with the requested time slot as the search window, so a slot
            // booked by someone else since the search no longer appears. A match needs the same
            // clinic, treater id and start. Results carry real employee ids, so the booking must
            // name a specific treater to be found.
            bool bookingFound = false;
            foreach (Booking b in bookings.Items)
            {
                if (b.Clinic.Id == booking.Clinic.Id && b.Treater.Id == booking.Treater.Id && b.TimeSlot.Start == booking.TimeSlot.Start)
                {
                    bookingFound = true;
                }
            }
            if (!bookingFound)
            {
                result.ErrorCode = 4;
                result.ErrorMessage = "Bokningen misslyckades. Någon annan har redan bokat in sig på tiden du valt";
                return result;
            }

            //Lägg upp patient om saknas, uppdatera kontaktuppg om givet
            if (ds.Tables[0].Rows.Count == 0)
            {
                // A new patient is inserted from the booking's data, with a guardian when a
                // guardian number is given.
                InsertPatient(booking);
            }
            else
            {
                // DemandMobile and DemandEmail are true here only when the stored value is empty.
                // The updates below therefore fill in missing contact data and never overwrite a
                // value already on file.
                CheckPatientResponse chk = CheckPatientExists(booking.Patient.PersonalNumber);
                //Uppdatera mobilnr
                if (chk.DemandMobile)
                {
                    List<SqlParameter> p = new List<SqlParameter>();
                    p.Add(new SqlParameter("@PersonalNo", booking.Patient.PersonalNumber));
                    p.Add(new SqlParameter("@Mobile", booking.Patient.MobilePhoneNumber));
                    DatabaseFactory.ExecuteNonQuery("Update Patient SET Mobile = @Mobile WHERE DisplayedPersonalNo = @PersonalNo", null, p);
                }
                //Uppdatera epost
                if (chk.DemandEmail)
                {
                    List<SqlParameter> p = new List<SqlParameter>();
                    p.Add(new SqlParameter("@PersonalNo", booking.Patient.PersonalNumber));
                    p.Add(new SqlParameter("@Email", booking.Patient.Email));
                    DatabaseFactory.ExecuteNonQuery("Update Patient SET Email = @Email WHERE DisplayedPersonalNo = @PersonalNo", null, p);
                }
            
            }

            // Reloaded so Tables[0] holds the patient row and its ActorID, also for a patient
            // inserted just above. InsertBooking and the SMS code read that row.
            ds = GetPatientData(booking.Patient.PersonalNumber);

            //Lägg in bokning
            InsertBooking(booking, ds);

            //Skicka SMS
            if (booking.Patient.MobilePhoneNumber != "") 
            {
                // An empty mobile number skips SMS creation entirely.
                CreateSMS(booking, ds);
            }
            if (booking.Patient.Email != "")
            {
                CreateEmail(booking, ds);
            }

            return result;
        }

        private void CreateEmail(Booking booking, DataSet patientdata)
        {
        }
        /// <summary>
        /// Reads the clinic's SMS settings and its in-use templates of types 1, 2, 3, 5 and 9 in
        /// one batch. Messages are only queued when both tables come back, a settings row exists
        /// and its UseSMS value reads as "1". Each template row then becomes one SMS row through
        /// InsertSMS.
        /// </summary>
        private void CreateSMS(Booking booking, DataSet patientdata)
        {
            List<SqlParameter> p = new List<SqlParameter>();
            // Clinic.Id is parsed as an int here, so a non-numeric id throws before any query
            // runs.
            p.Add(new SqlParameter("@BusinessID", int.Parse(booking.Clinic.Id)));

            StringBuilder sb = new StringBuilder();
            sb.Append(@"SELECT * 
						FROM   smssettings 
						WHERE  Business_ID = @BusinessID");
            sb.Append(" ");
            sb.Append(@"SELECT * 
						FROM   SMSText 
						WHERE  Business_ID = @BusinessID 
							   AND InUse = 1 
							   AND Type IN ( 1, 2, 3, 5, 9 ) ");

            var ds = DatabaseFactory.ExecuteDataSet(sb.ToString(), null, p, null, 30, CommandType.Text);
            if (ds.Tables.Count == 2 && ds.Tables[0].Rows.Count > 0 && ds.Tables[0].Rows[0]["UseSMS"].ToString() == "1")
            {
                foreach (DataRow dr in ds.Tables[1].Rows)
                {
                    InsertSMS(dr, booking, patientdata);
                }
            }

        }
        /// <summary>
        /// Inserts one queued SMS from a template row, then computes a CHECKSUM over the stored
        /// row, encrypts it and saves the result in OpusChrypto. The checksum is taken after the
        /// insert so that server-set columns such as Created are included. Any later change to
        /// those columns makes the stored value differ from a fresh checksum.
        /// </summary>
        private void InsertSMS(DataRow smstextrow, Booking booking, DataSet patientdata)
        {
            List<SqlParameter> p = new List<SqlParameter>();
            p.Add(new SqlParameter("@Business_ID", int.Parse(booking.Clinic.Id)));
            p.Add(new SqlParameter("@Employee_ID", int.Parse(booking.Treater.Id)));
            p.Add(new SqlParameter("@Customer_ID", patientdata.Tables[0].Rows[0]["ActorID"]));
            p.Add(new SqlParameter("@SMSText_ID", smstextrow["SMSTextID"]));
            p.Add(new SqlParameter("@Type", smstextrow["Type"]));
            p.Add(new SqlParameter("@RequiresReply", smstextrow["RequiresReply"]));
            // A SendHoursBeforeAppmt of 0 schedules the message for now; any other value schedules
            // it that many hours before the appointment. Example: an appointment at 14:00 with a
            // value of 24 is scheduled for 14:00 the day before. Both cases expire at the
            // appointment start.
            if (int.Parse(smstextrow["SendHoursBeforeAppmt"].ToString()) == 0)
            {
                p.Add(new SqlParameter("@Scheduled", System.DateTime.Now));
                p.Add(new SqlParameter("@Expire", booking.TimeSlot.Start));
            }
            else
            {
                p.Add(new SqlParameter("@Scheduled", booking.TimeSlot.Start.AddHours(-1 * int.Parse(smstextrow["SendHoursBeforeAppmt"].ToString()))));
                p.Add(new SqlParameter("@Expire", booking.TimeSlot.Start));
            }
            // The number is reduced to digits, stripped of leading zeros and prefixed with +46.
            // Example: "012-34" becomes "01234", then "1234", then "+461234".
            p.Add(new SqlParameter("@Receiver", "+46" + TruncateToNumbersOnlyAndRemoveLeadingZeros(booking.Patient.MobilePhoneNumber, true)));
            p.Add(new SqlParameter("@Sender", smstextrow["Sender"]));
            // Template tags are replaced from the patient row and the booking before the insert,
            // so the stored SMS holds the final text.
            p.Add(new SqlParameter("@Message", ReplaceTagsOnSMS(smstextrow["Text"].ToString(), booking, patientdata)));

            StringBuilder sb = new StringBuilder();
            sb.Append(@"INSERT INTO SMS 
							(Business_ID, 
							 Employee_ID, 
							 Customer_ID, 
							 SMSText_ID, 
							 Type, 
							 RequiresReply, 
							 Created, 
							 Scheduled, 
							 Expire, 
							 Status, 
							 Receiver, 
							 Sender, 
							 Message)  
							VALUES      (@Business_ID, 
							 @Employee_ID, 
							 @Customer_ID, 
							 @SMSText_ID, 
							 @Type, 
							 @RequiresReply, 
							 GETDATE(), 
							 @Scheduled, 
							 @Expire, 
							 1, 
							 @Receiver, 
							 @Sender, 
							 @Message)");
            sb.Append(" ");
            sb.Append(@"SELECT * 
						FROM   SMS 
						WHERE  SMSID = @@IDENTITY ");

            // The insert and the read-back run as one command, and the scalar result is taken as
            // the new SMSID. @@IDENTITY returns the last identity value generated in the session,
            // which points the read-back at the row just inserted.
            int SMSID = DatabaseFactory.ExecuteScalarNoTrans(sb.ToString(), p);

            List<SqlParameter> crcParameters = new List<SqlParameter>();
            crcParameters.Add(new SqlParameter("@SMSID", SMSID));
            int opusCRC = DatabaseFactory.ExecuteScalarNoTrans(@"SELECT CHECKSUM(Type, RequiresReply, Created, Scheduled, Expire, Sent, 
														 Received, Status, Receiver, Sender, Message, ReceivedText, 
														 ExternalID, InfoText, MessageLabel, MessageText) as result FROM SMS WHERE SMSID = @SMSID", crcParameters);

            p = new List<SqlParameter>();
            p.Add(new SqlParameter("@SMSID", SMSID));
            // The checksum is turned into text and encrypted with strChryptoKey. The resulting
            // string is stored as bytes in the system's default encoding, so reading it back needs
            // the same encoding.
            p.Add(new SqlParameter("@OpusChrypto", Encoding.Default.GetBytes(Convert.ToString(Crypto.Blowfish.Encrypt(strChryptoKey, opusCRC.ToString())))));
            DatabaseFactory.ExecuteNonQuery("Update SMS SET OpusChrypto = @OpusChrypto WHERE SMSID = @SMSID", null, p);
        }
        /// <summary>
        /// Replaces the first-name, last-name, appointment-time, treater and clinic-phone tags.
        /// String.Replace is case-sensitive, so tags written differently in a template stay in the
        /// text. The time uses DateTime.ToString with the current culture, and a null clinic phone
        /// removes its tag rather than failing.
        /// </summary>
        private string ReplaceTagsOnSMS(string text, Booking booking, DataSet patientdata)
        {
            text = text.Replace("[FÖRNAMN]", patientdata.Tables[0].Rows[0]["FirstName"].ToString());
            text = text.Replace("[EFTERNAMN]", patientdata.Tables[0].Rows[0]["LastName"].ToString());
            text = text.Replace("[TIDSANGIVELSE]", booking.TimeSlot.Start.ToString());
            text = text.Replace("[BEHANDLARE]", booking.Treater.Name);
            text = text.Replace("[KLINIKENS TELEFON]", booking.Clinic.Phone);

            return text;
        }
        /// <summary>
        /// Keeps only the characters 0-9 from the trimmed input and, when bNoLeadingZero is set,
        /// removes zeros from the front. Example: " 00 12-3" gives "00123", then "123". "000" ends
        /// as an empty string because the loop stops once nothing is left. A null input throws on
        /// Trim.
        /// </summary>
        public string TruncateToNumbersOnlyAndRemoveLeadingZeros(string strText, bool bNoLeadingZero)
        {
            string work;
            string workResult = "";
            work = strText.Trim();
            {
                int workDoLoopEnd = work.Length;
                // The loop counts from 1, so x - 1 is the index of the character examined.
                for (int x = 1; x <= workDoLoopEnd; x++)
                {
                    string tchar;
                    tchar = work.Substring(x - 1, 1);
                    if (System.Text.RegularExpressions.Regex.IsMatch(tchar, "[0-9]"))
                    {
                        workResult += tchar;
                    }
                }
            }
            //Remove leading zeros if bNoLeadingZero is true
            if (bNoLeadingZero && workResult.Length != 0)
            {
                bool x = false;
                while (!x && workResult.Substring(0, 1) == "0")
                {
                    workResult = workResult.Remove(0, 1);
                    if (workResult.Length == 0) { x = true; }
                }
            }

            return workResult;
        }
        /// <summary>
        /// Reads the booking model through a stored procedure, inserts the booking with values from
        /// that model and the requested slot, then writes its time periods. Tables[0] of the model
        /// result supplies the booking defaults and Tables[1] the period templates. patientdata
        /// must be a GetPatientData result, because the patient's ActorID is read from its first
        /// table.
        /// </summary>
        private void InsertBooking(Booking booking, DataSet patientdata)
        {
            //Hämta info om bokningstyp
            List<SqlParameter> p = new List<SqlParameter>();
            p.Add(new SqlParameter("@BookingModelID", int.Parse(booking.Treatment.Id)));
            p.Add(new SqlParameter("@Period", 1));
            p.Add(new SqlParameter("@Treatment", 1));
            // The code below reads Tables[0], Tables[1] and Tables[2] from this result, so the
            // procedure must return at least three tables for these arguments.
            var ds = DatabaseFactory.ExecuteDataSet("SelectBookingModelDynamicByID ", null, p, null, 30, CommandType.StoredProcedure);

            //Lägg upp bokning
            p = new List<SqlParameter>();
            p.Add(new SqlParameter("@Business_ID", booking.Clinic.Id));
            p.Add(new SqlParameter("@OriginalBookingID", DBNull.Value));
            p.Add(new SqlParameter("@BookingDuration_ID", ds.Tables[0].Rows[0]["BookingDuration_ID"]));
            p.Add(new SqlParameter("@Meeting_ID", ds.Tables[0].Rows[0]["Meeting_ID"]));
            p.Add(new SqlParameter("@BookingCategory_GUID", ds.Tables[0].Rows[0]["BookingCategory_GUID"]));
            p.Add(new SqlParameter("@RegByUser_ID", DBNull.Value));
            p.Add(new SqlParameter("@RegDate", DateTime.Now));
            p.Add(new SqlParameter("@RevDate", DateTime.Now));
            p.Add(new SqlParameter("@Duration", ds.Tables[0].Rows[0]["Duration"]));
            p.Add(new SqlParameter("@AllDayEvent", ds.Tables[0].Rows[0]["AllDayEvent"]));
            p.Add(new SqlParameter("@IsRecurring", ds.Tables[0].Rows[0]["IsRecurring"]));
            p.Add(new SqlParameter("@Description", ds.Tables[0].Rows[0]["Description"]));
            p.Add(new SqlParameter("@BookingCode", ds.Tables[0].Rows[0]["BookingCode"]));
            p.Add(new SqlParameter("@Busy", ds.Tables[0].Rows[0]["Busy"]));
            p.Add(new SqlParameter("@Private", ds.Tables[0].Rows[0]["Private"]));
            p.Add(new SqlParameter("@Actor_ID", patientdata.Tables[0].Rows[0]["ActorID"]));
            p.Add(new SqlParameter("@RespEmployee_ID", booking.Treater.Id));
            p.Add(new SqlParameter("@Recall_GUID", DBNull.Value));
            p.Add(new SqlParameter("@RecallBatch_GUID", DBNull.Value));
            p.Add(new SqlParameter("@Resource_ID", booking.TimeSlot.ResourceId));
            p.Add(new SqlParameter("@Start", booking.TimeSlot.Start));
            p.Add(new SqlParameter("@End", booking.TimeSlot.End));
            p.Add(new SqlParameter("@Status", "1"));
            p.Add(new SqlParameter("@SetToBeCalled", "0"));
            p.Add(new SqlParameter("@Called", "0"));
            p.Add(new SqlParameter("@AnnouncedDidNotTurnedUp", DBNull.Value));
            p.Add(new SqlParameter("@QuickCallSystem", "0"));
            p.Add(new SqlParameter("@PatientHasArrived", DBNull.Value));
            p.Add(new SqlParameter("@DeliveryMessageType", "0"));
            p.Add(new SqlParameter("@CreatedInWorkScheduleMode", "0"));
            p.Add(new SqlParameter("@Deleted_ID", DBNull.Value));
            p.Add(new SqlParameter("@SMSReminder", DBNull.Value));
            p.Add(new SqlParameter("@ChangeInWeb", ds.Tables[0].Rows[0]["UseInChangeInWeb"]));
            p.Add(new SqlParameter("@CancelInWeb", ds.Tables[0].Rows[0]["UseInCancelInWeb"]));
            // The procedure returns the inserted booking; its BookingID and Start, and in the
            // first branch also end and Duration, feed the period rows written next.
            var ds2 = DatabaseFactory.ExecuteDataSet("[Insertbooking]", null, p, null, 30, CommandType.StoredProcedure);

            // Without period templates, one period covering the whole booking is written for the
            // treater with Pride 1. Otherwise InsertPeriod writes one period per template row,
            // placed relative to the booking start.
            if (ds.Tables[1].Rows.Count == 0)
            {
                p = new List<SqlParameter>();
                p.Add(new SqlParameter("@Booking_ID", ds2.Tables[0].Rows[0]["BookingID"]));
                p.Add(new SqlParameter("@Employee_ID", booking.Treater.Id));
                p.Add(new SqlParameter("@PeriodStart", ds2.Tables[0].Rows[0]["Start"]));
                p.Add(new SqlParameter("@PeriodEnd", ds2.Tables[0].Rows[0]["end"]));
                p.Add(new SqlParameter("@PeriodDuration", ds2.Tables[0].Rows[0]["Duration"]));
                p.Add(new SqlParameter("@Pride", 1));
                var ds3 = DatabaseFactory.ExecuteDataSet("[InsertPeriod]", null, p, null, 30, CommandType.StoredProcedure);
            }
            else
            {
                foreach (DataRow r in ds.Tables[1].Rows)
                {
                    InsertPeriod(booking, (int)ds2.Tables[0].Rows[0]["BookingID"], r, (DateTime)ds2.Tables[0].Rows[0]["Start"]);
                }
            }
            if (ds.Tables[2].Rows.Count > 0)
            {
                GetPatientData(booking.Patient.PersonalNumber);
            }
        }
        private static void InsertRecord(DataSet ds, DataRow row, Booking b)
        {
            List<SqlParameter> p = new List<SqlParameter>();
            p.Add(new SqlParameter("@Treatment_GUID", row["Treatment_GUID"]));
            p.Add(new SqlParameter("@PriceList_GUID", row["PriceList_GUID"]));
            p.Add(new SqlParameter("@InsurancePriceList_GUID", row["InsurancePriceList_GUID"]));

            // A price without insurance is accepted through the insPriceListGUID IS NULL branch.
            // The first returned row is used, so the query must return at least one row.
            var ds2 = DatabaseFactory.ExecuteDataSet(@"SELECT * FROM TreatmentView WHERE TreatmentGUID = @Treatment_GUID AND PriceListGUID = @PriceList_GUID AND (insPriceListGUID = @InsurancePriceList_GUID or insPriceListGUID IS NULL)",
                                                    null, p, null, 30, CommandType.Text);
            DataRow dr = ds2.Tables[0].Rows[0];

            p = new List<SqlParameter>();
            //Patients AID
            p.Add(new SqlParameter("@PID", (int)ds.Tables["Patient"].Rows[0]["ActorID"]));

            //Clinic RID
            foreach (DataRow r in ds.Tables["Business"].Rows)
            {
                if (r["ActorID"].ToString() == b.Clinic.Id)
                {
                    p.Add(new SqlParameter("@RID", r["BusinessLicenseID"].ToString()));
                }
            }

            //Treater BID
            foreach (DataRow r in ds.Tables["Employee"].Rows)
            {
                if (r["ActorID"].ToString() == b.Treater.Id)
                {
                    p.Add(new SqlParameter("@BID", r["EmployeeLicenseID"].ToString()));
                }
            }
            p.Add(new SqlParameter("@Hon", row["Amount"]));
            // PriceRateType 1 to 4 maps to the letters L, M, H and E, and any other value stores
            // NULL in Takst. The cast requires an int value, so DBNull throws.
            switch ((int)row["PriceRateType"])
            {
                case 1:
                    p.Add(new SqlParameter("@Takst", "L"));
                    break;
                case 2:
                    p.Add(new SqlParameter("@Takst", "M"));
                    break;
                case 3:
                    p.Add(new SqlParameter("@Takst", "H"));
                    break;
                case 4:
                    p.Add(new SqlParameter("@Takst", "E"));
                    break;
                default:
                    p.Add(new SqlParameter("@Takst", DBNull.Value));
                    break;
            }
            p.Add(new SqlParameter("@Kode", dr["TreatmentCode_ID"]));
            // The text gets the prefix "[@] ". A DBNull Text is not null for ?., so its ToString
            // yields an empty string and only the prefix remains.
            p.Add(new SqlParameter("@Tekst", "[@] " + dr["Text"]?.ToString()));
            p.Add(new SqlParameter("@UtskTekst", dr["PrintOutText"]));
            p.Add(new SqlParameter("@TakstID", dr["InsuranceCode"]));
            p.Add(new SqlParameter("@PriceCode", dr["PriceCode"]));
            p.Add(new SqlParameter("@InternalCode", dr["InternalCode"]));
            p.Add(new SqlParameter("@PriceList_GUID", dr["PriceListGUID"]));
            p.Add(new SqlParameter("@Price_GUID", dr["Price_GUID"]));
            p.Add(new SqlParameter("@InsuranceList_GUID", dr["InsPriceListGUID"]));
            // The listed treatment codes set CodeX to 1; all other codes pass DBNull.
            switch ((int)dr["TreatmentCode_ID"])
            {
                case 24100:
                case 25200:
                case 25500:
                case 29330:
                case 29350:
                case 29393:
                case 29394:
                case 29395:
                case 29396:
                    p.Add(new SqlParameter("@CodeX", 1));
                    break;

                default:
                    p.Add(new SqlParameter("@CodeX", DBNull.Value));
                    break;
            }

            // The batch first resolves @InsuranceSystem from the insurance price list, using 0
            // when the list is missing or its value is NULL. It then inserts the Journal row, with
            // Dato set by the server, and reads it back through @@IDENTITY.
            StringBuilder sb = new StringBuilder();
            sb.Append("DECLARE @InsuranceSystem INT");
            sb.Append(" ");
            sb.Append(@"IF (SELECT InsuranceSystem 
						FROM   PriceList 
						WHERE  PriceListGUID = @InsuranceList_GUID) IS NULL 
							  SET @InsuranceSystem = 0 
						ELSE 
							  SET @InsuranceSystem = (SELECT InsuranceSystem 
													  FROM   PriceList 
													  WHERE  PriceListGUID = @InsuranceList_GUID)");
            sb.Append(" ");
            sb.Append(@"INSERT INTO Journal 
							(BID, 
							 RID, 
							 PID, 
							 Kode, 
							 Tekst, 
							 Dato, 
							 Fakturert, 
							 Status, 
							 Hon, 
							 Takst, 
							 UtskTekst, 
							 TakstID, 
							 [User_ID], 
							 InternalCode, 
							 PriceCode, 
							 PriceList_GUID, 
							 Price_GUID, 
							 TVR99, 
							 FKHon, 
							 FKHon2, 
							 Fordeling, 
							 Garanti, 
							 AID, 
							 ForhojdErs, 
							 AHon, 
							 CodeX, 
							 TakstIDText, 
							 TakstIDRef, 
							 InsuranceList_GUID, 
							 RefHon, 
							 InsuranceSystem, 
							 RefBel, 
							 Debitering) 
							VALUES      (@BID, 
							 @RID, 
							 @PID, 
							 @Kode, 
							 @Tekst, 
							 Getdate(), 
							 0, 
							 'P', 
							 @Hon, 
							 @Takst, 
							 @UtskTekst, 
							 @TakstID, 
							 null, 
							 @InternalCode, 
							 @PriceCode, 
							 @PriceList_GUID, 
							 @Price_GUID, 
							 @TVR99, 
							 @FKHon, 
							 @FKHon2, 
							 @Fordeling, 
							 @Garanti, 
							 @AID, 
							 @ForhojdErs, 
							 @AHon, 
							 @CodeX, 
							 @TakstIDText, 
							 @TakstIDRef, 
							 @InsuranceList_GUID, 
							 @RefHon, 
							 @InsuranceSystem, 
							 @RefBel, 
							 @Debitering)");
            sb.Append(" ");
            sb.Append(@"SELECT * 
						FROM   Journal 
						WHERE  ID = @@IDENTITY ");

            var ds3 = DatabaseFactory.ExecuteDataSet(sb.ToString(), null, p, null, 30, CommandType.Text);
        }
        /// <summary>
        /// Writes one period for a booking from a template row. Only the hour and minute of the
        /// template's PeriodStart are used, added as an offset to the booking start; seconds and
        /// the template's date are ignored. Example: a booking at 10:00 and a template at 00:15
        /// with PeriodDuration 20 give a period from 10:15 to 10:35.
        /// </summary>
        private void InsertPeriod(Booking booking, int BookingID, DataRow period, DateTime start)
        {
            List<SqlParameter> p = new List<SqlParameter>();
            p.Add(new SqlParameter("@Booking_ID", BookingID));
            // A Pride of "1" assigns the period to the booking's treater; any other value leaves
            // the employee empty.
            if (period["Pride"].ToString() == "1")
            {
                p.Add(new SqlParameter("@Employee_ID", booking.Treater.Id));
            }
            else
            {
                p.Add(new SqlParameter("@Employee_ID", DBNull.Value));
            }
            DateTime d = (DateTime)period["PeriodStart"];
            d = start.AddHours(d.Hour);
            start = d.AddMinutes(((DateTime)period["PeriodStart"]).Minute);
            p.Add(new SqlParameter("@PeriodStart", start));
            p.Add(new SqlParameter("@PeriodEnd", start.AddMinutes((int)period["PeriodDuration"])));
            p.Add(new SqlParameter("@PeriodDuration", period["PeriodDuration"]));
            p.Add(new SqlParameter("@Pride", period["Pride"]));
            var ds3 = DatabaseFactory.ExecuteDataSet("[InsertPeriod]", null, p, null, 30, CommandType.StoredProcedure);
        }
        /// <summary>
        /// Creates a patient through Insertpatient, then a guardian if a guardian number is set,
        /// then the Insertpatientse row for the same ActorID. Returns the result of
        /// InsertPatientSe. When Insertpatient returns no row it returns false, and neither the
        /// guardian nor the extra row is written.
        /// </summary>
        private bool InsertPatient(Booking booking)
        {
            List<SqlParameter> p = new List<SqlParameter>();
            p.Add(new SqlParameter("@PatientID", DBNull.Value));
            p.Add(new SqlParameter("@SetCustomerNo", "1"));
            p.Add(new SqlParameter("@CustomerNo", DBNull.Value));
            p.Add(new SqlParameter("@RespEmployee_ID", booking.Treater.Id));
            p.Add(new SqlParameter("@RespBusiness_ID", booking.Clinic.Id));
            p.Add(new SqlParameter("@Country", DBNull.Value));
            p.Add(new SqlParameter("@RegDate", DateTime.Now));
            p.Add(new SqlParameter("@RevDate", DateTime.Now));
            p.Add(new SqlParameter("@CompanyName", DBNull.Value));
            p.Add(new SqlParameter("@OrgNo", DBNull.Value));
            p.Add(new SqlParameter("@Title", DBNull.Value));
            p.Add(new SqlParameter("@FirstName", booking.Patient.FirstName));
            p.Add(new SqlParameter("@LastName", booking.Patient.LastName));
            p.Add(new SqlParameter("@Initials", DBNull.Value));
            string personalNo = booking.Patient.PersonalNumber;
            // Same positional parsing as CheckIfChild: the first eight characters give year, month
            // and day.
            DateTime BirthDate = new DateTime(int.Parse(personalNo.Substring(0, 4)), int.Parse(personalNo.Substring(4, 2)), int.Parse(personalNo.Substring(6, 2)));
            p.Add(new SqlParameter("@BirthDate", BirthDate));
            // Only the four characters from index 9 are stored as PersonalNo, and setSex reads the
            // same four characters.
            p.Add(new SqlParameter("@PersonalNo", personalNo.Substring(9, 4).ToString()));
            p.Add(new SqlParameter("@Sex", setSex(personalNo.Substring(9, 4).ToString())));
            p.Add(new SqlParameter("@Active", "1"));
            p.Add(new SqlParameter("@Notes", DBNull.Value));
            p.Add(new SqlParameter("@CreationType", "4"));
            p.Add(new SqlParameter("@Profession", DBNull.Value));
            p.Add(new SqlParameter("@HaveNBActor", "0"));
            p.Add(new SqlParameter("@Protected", "0"));
            p.Add(new SqlParameter("@Email", booking.Patient.Email));
            p.Add(new SqlParameter("@Anestesia", "0"));
            p.Add(new SqlParameter("@Quitted", DBNull.Value));
            p.Add(new SqlParameter("@Moved", DBNull.Value));
            p.Add(new SqlParameter("@Deceased", DBNull.Value));
            p.Add(new SqlParameter("@SMS", "1"));
            p.Add(new SqlParameter("@Address1", booking.Patient.Adress1));
            // A null Address2 is written back to the booking as an empty string, so this call
            // changes the caller's object.
            if (booking.Patient.Adress2 == null) { booking.Patient.Adress2 = ""; }
            p.Add(new SqlParameter("@Address2", booking.Patient.Adress2));
            p.Add(new SqlParameter("@PostalCode", booking.Patient.PostalCode));
            p.Add(new SqlParameter("@City", booking.Patient.City));
            p.Add(new SqlParameter("@MunicipalityCode", "0"));
            p.Add(new SqlParameter("@AddressDiffer", DBNull.Value));
            p.Add(new SqlParameter("@Home", DBNull.Value));
            p.Add(new SqlParameter("@Work", DBNull.Value));
            p.Add(new SqlParameter("@Fax", DBNull.Value));
            p.Add(new SqlParameter("@Mobile", booking.Patient.MobilePhoneNumber));
            p.Add(new SqlParameter("@NBHealth", "0"));
            p.Add(new SqlParameter("@BoxNo", DBNull.Value));
            p.Add(new SqlParameter("@OrthoRecord", "0"));
            p.Add(new SqlParameter("@OrthoRetention", "0"));
            p.Add(new SqlParameter("@OrthoRetDate", DBNull.Value));
            p.Add(new SqlParameter("@OrthoActive", "0"));
            p.Add(new SqlParameter("@OrthoActiveDate", DBNull.Value));
            p.Add(new SqlParameter("@EconomicResp_ID", DBNull.Value));
            p.Add(new SqlParameter("@ShowPhone_ID", DBNull.Value));
            p.Add(new SqlParameter("@AccountNumber", DBNull.Value));
            p.Add(new SqlParameter("@SocialSecurityOfficeNo", DBNull.Value));
            p.Add(new SqlParameter("@EUCertificateNo", DBNull.Value));
            p.Add(new SqlParameter("@PassportNo", DBNull.Value));
            p.Add(new SqlParameter("@InvoicingRefNo", DBNull.Value));
            p.Add(new SqlParameter("@Locked", DBNull.Value));
            var ds = DatabaseFactory.ExecuteDataSet("[Insertpatient]", null, p, null, 30, CommandType.StoredProcedure);
            if (ds.Tables[0].Rows.Count != 0)
            {
                // The guardian is linked to the ActorID that Insertpatient just returned, read
                // from the first row of ds.
                if (booking.Patient.GuardianPersonalNumber != null)
                {
                    InsertGuardian(booking, ds);
                }
                return InsertPatientSe(booking, ds);
            }
            return false;
        }
        /// <summary>
        /// Adds the second patient record for the new ActorID, with every optional field DBNull and
        /// HasSamordNumber "0". Returns true only when the procedure returns a row.
        /// </summary>
        private bool InsertPatientSe(Booking booking, DataSet ds)
        {
            List<SqlParameter> p = new List<SqlParameter>();
            p.Add(new SqlParameter("@ActorID", ds.Tables[0].Rows[0]["ActorID"]));
            p.Add(new SqlParameter("@SpecialDisease", "0"));
            p.Add(new SqlParameter("@SubscriptionID", DBNull.Value));
            p.Add(new SqlParameter("@FreePrescriptionCardNo", DBNull.Value));
            p.Add(new SqlParameter("@FreePrescriptionCardDate", DBNull.Value));
            p.Add(new SqlParameter("@PatientClass", DBNull.Value));
            p.Add(new SqlParameter("@CountryCode", DBNull.Value));
            p.Add(new SqlParameter("@HealthGroup", DBNull.Value));
            p.Add(new SqlParameter("@School_ID", DBNull.Value));
            p.Add(new SqlParameter("@Class", DBNull.Value));
            p.Add(new SqlParameter("@FreePrescriptionCardDateEnd", DBNull.Value));
            p.Add(new SqlParameter("@GreenCard", DBNull.Value));
            p.Add(new SqlParameter("@CertificateNr", DBNull.Value));
            p.Add(new SqlParameter("@PreliminaryAssessmentNr", DBNull.Value));
            p.Add(new SqlParameter("@SpecialCondition", DBNull.Value));
            p.Add(new SqlParameter("@LastSubscriptionRisk", DBNull.Value));
            p.Add(new SqlParameter("@PostalCode", DBNull.Value));
            p.Add(new SqlParameter("@BirthDate", DBNull.Value));
            p.Add(new SqlParameter("@HasSamordNumber", "0"));

            var ds2 = DatabaseFactory.ExecuteDataSet("[Insertpatientse]", null, p, null, 30, CommandType.StoredProcedure);
            if (ds2.Tables[0].Rows.Count != 0)
            {
                return true;
            }
            return false;
        }
        /// <summary>
        /// Inserts a guardian for the new patient with only sex, birth date, the four-character
        /// number and GuardianType "1"; names and contact fields are DBNull. The number is parsed
        /// the same way as the patient's, and the procedure's result is not read.
        /// </summary>
        private void InsertGuardian(Booking booking, DataSet ds)
        {
            List<SqlParameter> p = new List<SqlParameter>();
            p.Add(new SqlParameter("@Patient_ID", ds.Tables[0].Rows[0]["ActorID"]));
            p.Add(new SqlParameter("@FirstName", DBNull.Value));
            p.Add(new SqlParameter("@LastName", DBNull.Value));

            string personalNo = booking.Patient.GuardianPersonalNumber;
            DateTime BirthDate = new DateTime(int.Parse(personalNo.Substring(0, 4)), int.Parse(personalNo.Substring(4, 2)), int.Parse(personalNo.Substring(6, 2)));
            p.Add(new SqlParameter("@Sex", setSex(personalNo.Substring(9, 4).ToString())));
            p.Add(new SqlParameter("@GuardianType", "1"));
            p.Add(new SqlParameter("@Home", DBNull.Value));
            p.Add(new SqlParameter("@Work", DBNull.Value));
            p.Add(new SqlParameter("@Fax", DBNull.Value));
            p.Add(new SqlParameter("@Mobile", DBNull.Value));
            p.Add(new SqlParameter("@Address1", DBNull.Value));
            p.Add(new SqlParameter("@Address2", DBNull.Value));
            p.Add(new SqlParameter("@PostalCode", DBNull.Value));
            p.Add(new SqlParameter("@City", DBNull.Value));
            p.Add(new SqlParameter("@MunicipalityCode", DBNull.Value));
            p.Add(new SqlParameter("@AddressDiffer", DBNull.Value));
            p.Add(new SqlParameter("@Email", DBNull.Value));
            p.Add(new SqlParameter("@CreationType", "4"));
            p.Add(new SqlParameter("@CompanyName", DBNull.Value));
            p.Add(new SqlParameter("@OrgNo", DBNull.Value));
            p.Add(new SqlParameter("@Title", DBNull.Value));
            p.Add(new SqlParameter("@Initials", DBNull.Value));
            p.Add(new SqlParameter("@BirthDate", BirthDate));
            p.Add(new SqlParameter("@PersonalNo", personalNo.Substring(9, 4).ToString()));
            p.Add(new SqlParameter("@Profession", DBNull.Value));
            p.Add(new SqlParameter("@Notes", DBNull.Value));

            var ds2 = DatabaseFactory.ExecuteDataSet("[Insertguardian]", null, p, null, 30, CommandType.StoredProcedure);

        }
        /// <summary>
        /// Looks at the third character of the four-character number. An even digit returns 2 and
        /// an odd digit returns 1. A non-digit, or a value of three characters or fewer, returns 0.
        /// Example: "1234" has "3" and returns 1; "1248" has "4" and returns 2.
        /// </summary>
        private int setSex(string value)
        {
            if (value.Length > 3 && Functions.IsInteger(value.Substring(2, 1)))
            {
                if (int.Parse(value.Substring(2, 1)) % 2 == 0)
                {
                    return 2;
                }
                else
                {
                    return 1;
                }
            }
            return 0;
        }

        #endregion

        #region OverridableMethods
        /// <summary>
        /// Returns the patient's bookings that start after the database server's current time, or
        /// an empty collection when no patient has this number. Clinic and treater are matched
        /// against GetPatientData's unfiltered Business and Employee tables. A booking whose ids
        /// match no row keeps whatever Clinic and Treater a new Booking starts with.
        /// </summary>
        public BookingCollection GetBookingByPatient(Patient patient)
        {
            BookingCollection bookings = new BookingCollection();

            DataSet ds = GetPatientData(patient.PersonalNumber);
            // When several rows share the number, the first patient row is used.
            if (ds.Tables[0].Rows.Count == 0) { return bookings; }

            List<SqlParameter> p = new List<SqlParameter>();
            p.Add(new SqlParameter("@PatientID", ds.Tables[0].Rows[0]["ActorID"]));

            DataSet ds2 = DatabaseFactory.ExecuteDataSet("SELECT * FROM Booking WHERE Actor_ID = @PatientID AND Start > GETDATE();",
                                                    null, p, null, 30, CommandType.Text);
            foreach (DataRow row in ds2.Tables[0].Rows)
            {
                Booking b = new Booking();
                b.BookingId = (int)row["BookingID"];
                b.Patient = patient;
                b.TimeSlot = new TimeSlot((DateTime)row["Start"], (DateTime)row["End"]);
                // The treatment name shown is the booking's Description column, read from the
                // Booking row.
                b.Treatment = new Treatment(row["BookingModel_ID"].ToString(), row["Description"].ToString());
                // These direct casts require ChangeInWeb, CancelInWeb and BookingID to hold
                // values; DBNull in any of them throws InvalidCastException, as it does for
                // Business_ID and RespEmployee_ID below.
                b.AllowsReschedule = (bool)row["ChangeInWeb"];
                b.AllowsCancel = (bool)row["CancelInWeb"];

                foreach (DataRow r in ds.Tables["Business"].Rows)
                {
                    if ((int)r["ActorID"] == (int)row["Business_ID"])
                    {
                        b.Clinic = new Clinic(r["ActorID"].ToString(), r["DisplayedName"].ToString());
                    }
                }

                foreach (DataRow r in ds.Tables["Employee"].Rows)
                {
                    if ((int)r["ActorID"] == (int)row["RespEmployee_ID"])
                    {
                        b.Treater = new Treater(r["ActorID"].ToString(), r["Title"].ToString(), r["Firstname"].ToString() + " " + r["Lastname"].ToString());
                    }
                }

                bookings.Items.Add(b);
            }

            return bookings;
        }          
        #endregion
    }
}
