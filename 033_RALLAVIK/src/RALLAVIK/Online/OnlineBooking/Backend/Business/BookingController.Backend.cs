/*
 * Creates, reschedules and cancels online bookings in the clinic database, reads bookings back,
 * and marks patients as arrived. The create, cancel and move paths share one static lock with a
 * five-second wait and run inside one read-committed transaction scope. They validate the request
 * and confirm the time is free through one of two availability sources, chosen by database
 * version. They then write booking rows, period rows, history, audit entries and SMS reminders.
 * Results are read back through GetBookingByID, and after each successful create, cancel or move
 * the time slot goes to the change controller once the scope is completed.
 */
namespace Rallavik.Online.OnlineBooking.Backend.Business
{
    using BELSAVEL.DesktopApplication;
    using log4net;
    using Rallavik.Online.Infrastructure.Exceptions;
    using Rallavik.Online.Infrastructure.Utils;
    using Rallavik.Online.Infrastructure.Utils.Date;
    using Rallavik.Online.OnlineBooking.Backend.Crypto;
    using Rallavik.Online.OnlineBooking.Backend.Data;
    using Rallavik.Online.OnlineBooking.Backend.Dapper;
    using Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories;
    using Rallavik.Online.OnlineBooking.Backend.Entities;
    using Rallavik.Online.OnlineBooking.Backend.Services;
    using Rallavik.Online.OnlineBooking.Enums;
    using Rallavik.Online.OnlineBooking.Helpers;
    using Rallavik.Online.OnlineBooking.Model;
    using Rallavik.Online.OnlineBooking.Model.AppointmentBookings;
    using Rallavik.Online.OnlineBooking.Validation;
    using System;
    using System.Collections.Generic;
    using System.Collections;
    using System.Data;
    using System.Globalization;
    using System.Linq;
    using System.Text;
    using System.Threading;
    using System.Transactions;
    using System.Reflection.Emit;
    using Rallavik.Online.Infrastructure.Extensions;

    /// <summary>
    /// Implements IBookingController on top of BaseController, which supplies the ConnectionString
    /// and CurrentCulture used throughout. Each call builds its own DAC and controller objects, so
    /// apart from the static lock the only state is the change controller.
    /// </summary>
    public sealed class BookingController : BaseController, IBookingController
    {
        /// <summary>
        /// Receives the time slot of each booking that was created, cancelled or moved, and only
        /// after that operation's scope has been marked complete.
        /// </summary>
        private readonly TimeSlotChangeController _timeSlotChangeController;

        public BookingController(ConnectionString connectionString)
            : base(connectionString)
        {
            // Each controller instance gets its own change controller, while the update lock below
            // is shared by all instances.
            this._timeSlotChangeController = new TimeSlotChangeController();
        }

        /// <summary>
        /// The three Log wrappers differ only in the audit event type they pass to
        /// PerformAuditLogging.
        /// </summary>
        private void LogBookingCreation(int patientID)
        {
            PerformAuditLogging(patientID, AuditEventType.InsertBookingFromWeb);
        }

        private void LogBookingCancellation(int patientID)
        {
            PerformAuditLogging(patientID, AuditEventType.DeleteBookingFromWeb);
        }

        private void LogBookingModification(int patientID)
        {
            PerformAuditLogging(patientID, AuditEventType.UpdateBookingFromWeb);
        }

        private void PerformAuditLogging(int patientID, AuditEventType eventType)
        {
            // A fresh AuditDAC is used per call. The audit user ID it returns is the same lookup
            // used for booking, history and SMS rows elsewhere in this class.
            var auditDac = new AuditDAC(ConnectionString);
            int auditId = auditDac.GetAuditUserID();
            var record = new AuditRecord
            {
                EventType = eventType, 
                AuditUserID = auditId, 
                PatientID = patientID,
                Comment = "Internet booking created"
            };
            auditDac.LogAuditEvent(record);
        }

        private void CheckPatientData(OnlineBooking.Model.Patient patient)
        {
            // Only null is rejected, so an empty FirstName, LastName or Email passes these checks.
            if (patient.FirstName == null)
            {
                throw new Infrastructure.Exceptions.CoreException("FirstName must be specified.");
            }
            
            if (patient.LastName == null)
            {
                throw new Infrastructure.Exceptions.CoreException("LastName must be specified.");
            }
            
            if (patient.Email == null)
            {
                throw new Infrastructure.Exceptions.CoreException("Email address must be specified.");
            }
            
            // The validator is chosen from CurrentCulture, so the same personal number can pass
            // under one culture and fail under another.
            IPersonalNumberValidator validator = PersonalValidatorFactory.GetValidator(this.CurrentCulture);

            // Both conditions must hold: the number must carry its extra digits and pass the
            // culture validator. Either failure throws CoreException, and CreateBooking calls this
            // before it takes the lock.
            if (!patient.PersonalNumber.AreExtraDigitsSpecified || !validator.Validate(patient.PersonalNumber))
            {
                throw new Infrastructure.Exceptions.CoreException("Personal number must be valid and fully specified.");
            }
        }

        /// <summary>
        /// Returns true when the requested range is free and may overwrite
        /// bookingTimeSlot.ResourceId. Callers rely on that side effect, because the resource
        /// chosen here is the one the later insert uses.
        /// </summary>
        private bool UpdateBookingTimeSlot(TimeSlot bookingTimeSlot)
        {
            // The choice between the two availability paths reads the database version on every
            // call.
            if (UseLegacyTimeSync())
            {
                return TryAssignFirstAvailableResourceToTimeSlotLegacy(bookingTimeSlot);
            }

            return TryAssignFirstAvailableResourceToTimeSlot(bookingTimeSlot);
        }

        [Obsolete("Remove once it is mandatory to have a V7 database version after 2729")]
        private bool TryAssignFirstAvailableResourceToTimeSlotLegacy(TimeSlot bookingTimeSlot)
        {
            var factory = new ControllerFactory();
            var freeBookingController = factory.CreateFreeBookingController(ConnectionString);
            IEnumerable<TimeSlot> timeslots = freeBookingController.GetTimeSlots(bookingTimeSlot);

            if (!timeslots.Any(b => b.Start <= bookingTimeSlot.Start && b.End >= bookingTimeSlot.End && (b.ResourceId == bookingTimeSlot.ResourceId || bookingTimeSlot.ResourceId == 0)))
            {
                return false;
            }

            // Uses the same predicate as the check above, so First cannot fail here. The matching
            // slot's resource replaces the requested one.
            bookingTimeSlot.ResourceId = timeslots.First(b => b.Start <= bookingTimeSlot.Start && b.End >= bookingTimeSlot.End && (b.ResourceId == bookingTimeSlot.ResourceId || bookingTimeSlot.ResourceId == 0)).ResourceId;
            return true;
        }

        private bool TryAssignFirstAvailableResourceToTimeSlot(TimeSlot bookingTimeSlot)
        {
            // Refuses starts earlier than the current moment. This catches times earlier today
            // that the callers' date-only check lets through.
            if (bookingTimeSlot.Start < DateTime.Now)
            {
                return false;
            }

            var appointmentBookService = new AppointmentBookService(ConnectionString);
            DateRange timeslotRange = new DateRange(bookingTimeSlot.Start, bookingTimeSlot.End);

            // With a treatment, the availability search is limited to that treatment. A
            // TreatmentID of zero or less takes the else branch.
            if (bookingTimeSlot.TreatmentID > 0)
            {
                GetAvailableTimesCriteria criteria = new GetAvailableTimesCriteria(
                    databaseId: bookingTimeSlot.RallavikDatabaseID,
                    startDate: bookingTimeSlot.Start,
                    endDate: bookingTimeSlot.End,
                    clinicId: bookingTimeSlot.ClinicID,
                    clinicianId: bookingTimeSlot.ClinicianID,
                    treatmentIds: new[] { bookingTimeSlot.TreatmentID });

                List<AvailableTimeslotBatch> availableTimes = appointmentBookService.GetAvailableTimes(criteria);

                if (availableTimes.Count == 0)
                {
                    return false;
                }

                // Keeps every availability piece that overlaps the requested range at all and
                // still has both a free employee and a free resource. These pieces can be partial,
                // so they are joined per resource below.
                IEnumerable<AvailableTime> allResourceMatches =
                    from batch in availableTimes
                    from t in batch.AvailableTimes
                    where t.Range.IsOverlapping(timeslotRange)
                        && t.NumberOfFreeEmployeeTimesLeft > 0
                        && t.NumberOfFreeResourceTimesLeft > 0
                    select t;

                // Among merged intervals that cover the whole requested range, the one with the
                // highest lowest free-resource count wins. A resource with more spare capacity
                // across the whole range is therefore preferred.
                var fullMatch = (
                    from time in GetMergedIntervals(allResourceMatches)
                    where time.range.Contains(timeslotRange)
                    orderby time.availabilityMin descending
                    select time).FirstOrDefault();

                // FirstOrDefault yields the all-zero tuple when nothing matched. A real match can
                // never equal it: every kept piece has a free-resource count above zero, so
                // availabilityMin is at least 1.
                if (fullMatch != (0, default(DateRange), 0))
                {
                    bookingTimeSlot.ResourceId = fullMatch.resourceId;
                    return true;
                }
            }
            else
            {
                GetAvailableTimesCriteria criteria = new GetAvailableTimesCriteria(
                    databaseId: bookingTimeSlot.RallavikDatabaseID,
                    startDate: bookingTimeSlot.Start,
                    endDate: bookingTimeSlot.End,
                    clinicId: bookingTimeSlot.ClinicID,
                    clinicianId: bookingTimeSlot.ClinicianID);

                IEnumerable<AvailableTimeslotBatch> availableTimes = appointmentBookService.GetAvailableTimes(criteria);
                // Without a treatment, only batches that contain at least one treatment with
                // AllowAllReschedule count as available.
                IEnumerable<AvailableTimeslotBatch> anyTreatmentReschedule = availableTimes.Where(time => time.Treatments.Any(treatment => treatment.AllowAllReschedule));

                if (!anyTreatmentReschedule.Any())
                {
                    return false;
                }

                // Same overlap and free-capacity filter as the treatment branch, applied to the
                // reschedulable batches only.
                IEnumerable<AvailableTime> allResourceMatches =
                    from batch in anyTreatmentReschedule
                    from t in batch.AvailableTimes
                    where t.Range.IsOverlapping(timeslotRange)
                        && t.NumberOfFreeEmployeeTimesLeft > 0
                        && t.NumberOfFreeResourceTimesLeft > 0
                    select t;

                // Uses the same covering-interval selection and ordering as the treatment branch.
                var fullMatch = (
                    from time in GetMergedIntervals(allResourceMatches)
                    where time.range.Contains(timeslotRange)
                    orderby time.availabilityMin descending
                    select time).FirstOrDefault();

                // Same all-zero sentinel comparison as in the treatment branch.
                if (fullMatch != (0, default(DateRange), 0))
                {
                    bookingTimeSlot.ResourceId = fullMatch.resourceId;
                    return true;
                }
            }

            // Reached when no merged interval covers the whole request, so ResourceId is left
            // unchanged.
            return false;
        }

        /// <summary>
        /// Joins availability pieces into continuous intervals per resource and keeps the smallest
        /// free-resource count seen in each run. Each piece, in start order, merges into the first
        /// interval of its resource that DateRange.TryMerge accepts, or else starts a new interval.
        /// Example: resource 7 has 09:00–09:30 with 2 free and 09:30–10:00 with 1 free. If TryMerge
        /// joins them, the result is (7, 09:00–10:00, 1), which covers a request for 09:15–09:45
        /// that neither piece covers alone.
        /// </summary>
        private IEnumerable<(int resourceId, DateRange range, int availabilityMin)> GetMergedIntervals(IEnumerable<AvailableTime> partialMatches)
        {
            // Sorting by start lets each piece extend the interval built before it. Intervals
            // already in the list are never merged with each other, only with incoming pieces.
            var sortedByStart = partialMatches.OrderBy(match => match.Range.From);

            List<(int resourceId, DateRange range, int availabilityMin)> allTimes = new List<(int resourceId, DateRange range, int availabilityMin)>();
            foreach (var match in sortedByStart)
            {
                bool matched = false;
                for (int i = 0; i < allTimes.Count; i++)
                {
                    if (match.ResourceId == allTimes[i].resourceId)
                    {
                        if (DateRange.TryMerge(match.Range, allTimes[i].range, out DateRange mergedRange))
                        {
                            // A joined interval's availability is the minimum over its pieces,
                            // because the whole range is only as free as its tightest piece.
                            allTimes[i] = (allTimes[i].resourceId, mergedRange, Math.Min(match.NumberOfFreeResourceTimesLeft, allTimes[i].availabilityMin));
                            matched = true;
                        }

                        if (matched)
                        {
                            break;
                        }
                    }
                }

                if (!matched)
                {
                    // Starts a new interval when no interval of this resource could absorb the
                    // piece, which includes the first piece seen for each resource.
                    allTimes.Add((match.ResourceId, match.Range, match.NumberOfFreeResourceTimesLeft));
                }
            }

            return allTimes;
        }

        /// <summary>
        /// Creates the booking from model.
        /// </summary>
        /// <param name="timeSlot">The time slot.</param>
        /// <param name="patientdata">The patientdata.</param>
        /// <returns></returns>
        private int CreateBookingFromModel(TimeSlot timeSlot,
            OnlineBooking.Model.Patient patientdata, 
            int? originalBookingID = null, 
            string message = "")
        {
            int bookingID;
            // Creates the booking row from the booking model of timeSlot.TreatmentID, then its
            // period rows, and returns the new booking ID. Both new bookings and model-based
            // reschedules come through here; originalBookingID links a moved booking to the first
            // booking of its chain and stays null for a new one.
            using (var bookingDAC = new BookingDAC(this.ConnectionString))
            {
                var factory = new ControllerFactory();
                var auditDac = new AuditDAC(this.ConnectionString);
                int auditId = auditDac.GetAuditUserID();

                // The first table holds the model row that InsertBooking copies. The second holds
                // the model's period rows, which are read below.
                DataSet dSetteksten = 
                    bookingDAC.SelectBookingModelDynamicByID(timeSlot.TreatmentID);

                // The model's duration is replaced by the slot's, truncated to whole minutes: a
                // 45-minute slot stores 45, and so does a 45.5-minute slot. Only the in-memory row
                // is changed.
                dSetteksten.Tables[0].Rows[0]["Duration"] =
                    (int)timeSlot.Duration.TotalMinutes;

                DataSet ds = bookingDAC.InsertBooking(
                    timeSlot, 
                    patientdata.Id,
                    dSetteksten.Tables[0], 
                    auditId,
                    originalBookingID,
                    message);

                // The insert returns the stored booking row. Its BookingID and Start position the
                // periods, together with End and Duration when a dummy period is made.
                bookingID = (int)ds.Tables[0].Rows[0]["BookingID"];
                PeriodController periodController = factory.CreatePeriodController(this.ConnectionString);

                // A model with no period rows still gets one period, built from the stored
                // booking's start, end and duration and the slot's clinician.
                if (dSetteksten.Tables[1].Rows.Count == 0)
                {
                    object bookingId = ds.Tables[0].Rows[0]["BookingID"];
                    object start = ds.Tables[0].Rows[0]["Start"];
                    object end = ds.Tables[0].Rows[0]["End"];
                    object duration = ds.Tables[0].Rows[0]["Duration"];

                    periodController.InsertDummyPeriod(bookingId, timeSlot.ClinicianID, start, end, duration);
                }
                else
                {
                    // Both related employee IDs are looked up once per booking. Each period row
                    // then picks one by its Pride code.
                    var clinicianDac = DACFactory.CreateClinicianDAC(ConnectionString);
                    int? prideEmployee1 = clinicianDac.GetPrideEmployee1(timeSlot.ClinicianID);
                    int? prideEmployee2 = clinicianDac.GetPrideEmployee2(timeSlot.ClinicianID);

                    foreach (DataRow dr in dSetteksten.Tables[1].Rows)
                    {
                        short pride = (short)dr["Pride"];
                        int? pride1Related = null;
                        // Pride 5 uses the clinician's second related employee, 4 the first, and 1
                        // the clinician itself. Any other code passes null.
                        switch (pride)
                        {
                            case 5:
                                pride1Related = prideEmployee2;
                                break;
                            case 4:
                                pride1Related = prideEmployee1;
                                break;
                            case 1:
                                pride1Related = timeSlot.ClinicianID;
                                break;
                        }

                        // Each period is placed from the stored booking start together with what
                        // its model row describes.
                        periodController.InsertPeriod(
                            timeSlot,
                            (int)ds.Tables[0].Rows[0]["BookingID"],
                            dr,
                            (DateTime)ds.Tables[0].Rows[0]["Start"],
                            pride1Related);
                    }
                }
            }
            return bookingID;
        }

        /// <summary>
        /// Maps the first row of the Booking table to a Booking, including its time slot and
        /// decrypted message. An empty table makes Rows[0] throw IndexOutOfRangeException, which is
        /// turned into NotFoundException.
        /// </summary>
        private Booking ConvertToBooking(DataSet bookingData)
        {
            try
            {
                DataRow dataRow = bookingData.Tables["Booking"].Rows[0];
                // The database ID comes from a separate query, not from the booking row.
                var databaseCompatibilityDac = new DatabaseCompatibilityDAC(this.ConnectionString);

                var timeslot = new TimeSlot((DateTime)dataRow["Start"], (DateTime)dataRow["End"])
                {
                    RallavikDatabaseID = databaseCompatibilityDac.GetDatabaseID(),
                    ResourceId = (int)dataRow["Resource_ID"],
                    ClinicID = (int)dataRow["Business_ID"],
                    ClinicianID = (int)dataRow["RespEmployee_ID"],
                };

                int treatmentId;
                // BookingModelID is parsed from its string form, so DBNull, which gives an empty
                // string, leaves TreatmentID unset. CancelBooking treats a TreatmentID of 0 as a
                // booking without a model.
                bool success = int.TryParse(dataRow["BookingModelID"].ToString(), out treatmentId);
                if (success)
                {
                    timeslot.TreatmentID = treatmentId;
                }

                return new Booking()
                {
                    ID = (int)dataRow["BookingID"],
                    PatientID = (int)dataRow["Actor_ID"],
                    TimeSlot = timeslot,
                    AllowsReschedule = (bool)dataRow["ChangeInWeb"],
                    AllowsCancel = (bool)dataRow["CancelInWeb"],
                    Message = SchedulerCrypto.Decrypt((string)dataRow["Description"]),
                    CategoryDescription = dataRow["CategoryDescription"] != DBNull.Value ? dataRow["CategoryDescription"].ToString() : null,
                    CategoryCode = dataRow["CategoryCode"] != DBNull.Value ? (int)dataRow["CategoryCode"] : 0,
                    BookingCategoryId = dataRow["BookingCategory_GUID"] == DBNull.Value ? null : (dataRow["BookingCategory_GUID"] as Guid?)
                };
            }
            catch (IndexOutOfRangeException)
            {
                throw new NotFoundException("Booking not found");
            }
        }

        /// <summary>
        /// Allows the patient themself or a matching guardian. Under the nb-NO culture a guardian
        /// must also have HasAccess; under any other culture any listed guardian with the same ID
        /// qualifies. The culture is compared in lowercase, so any casing of nb-NO matches.
        /// </summary>
        private bool AllowedToHandlePatient(OnlineBooking.Model.Patient patient, PersonalIdentification rescheduledBy)
        {
            if (this.CurrentCulture.ToLower() == "nb-no")
            {
                return patient.PersonalNumber == rescheduledBy || patient.Guardians.Any(g => g.HasAccess && g.Id == rescheduledBy);
            }

            return patient.PersonalNumber == rescheduledBy || patient.Guardians.Any(g => g.Id == rescheduledBy);
        }

        /// <summary>
        /// Moves a booking that has no booking model. It copies the old booking row, then recreates
        /// each old period at the same offset from the new start. Example: old start 10:00 with a
        /// period 10:15–10:30 and new start 14:00 gives a period 14:15–14:30, so durations and gaps
        /// are kept.
        /// </summary>
        private int CreateBookingFromPreviousBooking(TimeSlot newTimeSlot, OnlineBooking.Model.Patient patient, int originalBookingID, string message, DataSet datasetToModify)
        {
            int bookingID;
            using (var bookingDAC = new BookingDAC(this.ConnectionString))
            {
                var factory = new ControllerFactory();
                var auditDac = new AuditDAC(this.ConnectionString);
                int auditId = auditDac.GetAuditUserID();

                string descr = datasetToModify.Tables["Booking"].Rows[0]["Description"].ToString();
                // Offsets are measured from the old booking's start, which is read before the
                // insert.
                DateTime originalStart = (DateTime)datasetToModify.Tables["Booking"].Rows[0]["Start"];
                int oldBookingId = (int)datasetToModify.Tables["Booking"].Rows[0]["BookingID"];

                DataSet ds = bookingDAC.InsertBookingFromPrevious(newTimeSlot, patient.Id, datasetToModify.Tables["Booking"], auditId, originalBookingID, message);

                bookingID = (int)ds.Tables[0].Rows[0]["BookingID"];
                PeriodController periodController = factory.CreatePeriodController(this.ConnectionString);

                var clinicianDac = DACFactory.CreateClinicianDAC(ConnectionString);
                int? prideEmployee1 = clinicianDac.GetPrideEmployee1(newTimeSlot.ClinicianID);
                int? prideEmployee2 = clinicianDac.GetPrideEmployee2(newTimeSlot.ClinicianID);

                // Periods come from the old booking, not from a model, and are inserted against
                // the new booking ID.
                DataSet prides = periodController.GetPeriodForBooking(oldBookingId);
                DateTime newStart = (DateTime)ds.Tables[0].Rows[0]["Start"];
                foreach (DataRow dr in prides.Tables[0].Rows)
                {
                    short pride = (short)dr["Pride"];
                    int? pride1Related = null;
                    // Same Pride-to-employee mapping as in CreateBookingFromModel, using the new
                    // slot's clinician.
                    switch (pride)
                    {
                        case 5:
                            pride1Related = prideEmployee2;
                            break;
                        case 4:
                            pride1Related = prideEmployee1;
                            break;
                        case 1:
                            pride1Related = newTimeSlot.ClinicianID;
                            break;
                    }

                    TimeSpan relativeStart = dr.Field<DateTime>("PeriodStart").Subtract(originalStart);
                    TimeSpan relativeEnd = dr.Field<DateTime>("PeriodEnd").Subtract(originalStart);
                    DateTime periodStart = newStart.Add(relativeStart);
                    DateTime periodEnd = newStart.Add(relativeEnd);
                    periodController.InsertPeriod(
                        newTimeSlot.ClinicianID,
                        bookingID,
                        periodStart,
                        periodEnd,
                        pride1Related,
                        pride);
                }
            }
            return bookingID;
        }

        /// <summary>
        /// Creates SMS reminder rows for a booking from the clinic's SMS settings and texts, for
        /// the patient and up to two guardians. Nothing is created when the clinic has no settings
        /// row or its reminder mode turns SMS off. Each phone number receives the set of texts at
        /// most once.
        /// </summary>
        private void CreateSMSReminders(TimeSlot timeSlot,
            OnlineBooking.Model.Patient patientdata,
            int bookingID)
        {
            bool useSms = false;
            var smsDac = new SMSDAC(this.ConnectionString);
            var clinicDac = new ClinicDAC(this.ConnectionString);
            var clinicianDac = new ClinicianDAC(this.ConnectionString);

            DataSet dsms = smsDac.GetSMSSettingsAndTexts(timeSlot.ClinicID);
            
            // Without a settings row for the clinic, no reminders are made.
            if (dsms.Tables[0].Rows.Count < 1)
            {
                return;
            }
            
            CultureInfo culture = CultureInfo.GetCultureInfo(this.CurrentCulture);
            // A null HandleSMSReminder matches none of the modes below and ends in the no-SMS
            // branch.
            short? smsReminders = dsms.Tables["Table"].Rows[0]["HandleSMSReminder"] == DBNull.Value ? null : (short)dsms.Tables["Table"].Rows[0]["HandleSMSReminder"];

            bool sendPatientReminders = false;
            bool sendGuardian1Reminders = false;
            bool sendGuardian2Reminders = false;
            // Guardian mode follows the patient's own choices. The patient is texted if
            // patientdata.SMS is set, and a guardian only if it has both SendSms and HasAccess.
            if (smsReminders == (short)OnlineBooking.Enums.AllowSmsReminders.Guardians)
            {
                useSms = AnyReminder(patientdata);
                sendGuardian1Reminders = (patientdata.Guardians.Any(g => g.SendSms && g.GuardianType == GuardianType.SmsGuardian1 && g.HasAccess));
                sendGuardian2Reminders = (patientdata.Guardians.Any(g => g.SendSms && g.GuardianType == GuardianType.SmsGuardian2 && g.HasAccess));
                sendPatientReminders = patientdata.SMS;
            }
            else if (smsReminders == (short)OnlineBooking.Enums.AllowSmsReminders.Default)
            {
                // Default mode always texts the patient. The clinic's SMSGuardian1 and
                // SMSGuardian2 settings decide for guardians, and the patient's own flags are
                // ignored.
                useSms = true;
                sendPatientReminders = true;
                sendGuardian1Reminders = dsms.Tables[0].Rows[0].Field<bool>("SMSGuardian1");
                sendGuardian2Reminders = dsms.Tables[0].Rows[0].Field<bool>("SMSGuardian2");
            }
            else if (smsReminders == (short)OnlineBooking.Enums.AllowSmsReminders.NoReminder)
            {
                useSms = false;
            }
            else
            {
                useSms = false;
            }

            // Returning here skips building the text list and reading clinic and clinician data
            // when nothing will be sent.
            if (!useSms)
            {
                return;
            }

            // One DataSMS is built per text row and reused for every recipient.
            ArrayList arrSMS = this.SetupSMSBooking(dsms, timeSlot, patientdata, bookingID);
            // The clinic is null when the slot's ClinicID is not among the returned clinics, and
            // it is passed on to the inserts either way.
            Clinic clinic = clinicDac.GetClinics(false)
                .FirstOrDefault(c => c.ID == timeSlot.ClinicID);
            Clinician clinician = clinicianDac.GetActiveClinicianById(timeSlot.ClinicianID);

            // Collects numbers already texted. A guardian whose normalized number equals the
            // patient's or the other guardian's is skipped.
            List<string> phoneNumbersWithReminders = new List<string>();
            // Without a mobile number the patient gets no reminders, though guardians still can.
            if (sendPatientReminders && !string.IsNullOrEmpty(patientdata.MobilePhoneNumber))
            {
                // The number is normalized to the country's full form before it is recorded, so
                // the duplicate check compares normalized numbers.
                patientdata.MobilePhoneNumber = GetFullPhonenumber(patientdata.MobilePhoneNumber);
                phoneNumbersWithReminders.Add(patientdata.MobilePhoneNumber);

                foreach (DataSMS sms in arrSMS)
                {
                    // Each inserted SMS is linked to the booking, which is how
                    // DeleteSmsByBookingID finds it later. Its checksum is then encrypted.
                    int smsId = smsDac.InsertPatientSms(sms, timeSlot, patientdata, clinic, clinician, culture);
                    smsDac.ConnectSMSToBooking(smsId, bookingID);
                    EncryptSMS(smsId);
                }
            }

            if (patientdata.Guardians != null)
            {
                // Guardian 1 is handled before guardian 2, so if both share a number, guardian 1
                // receives the texts.
                if (sendGuardian1Reminders)
                {
                    this.CreateGuardianReminders(
                        timeSlot,
                        patientdata,
                        bookingID,
                        smsDac,
                        arrSMS,
                        clinic,
                        clinician,
                        OnlineBooking.Enums.GuardianType.SmsGuardian1,
                        phoneNumbersWithReminders,
                        culture);
                }

                if (sendGuardian2Reminders)
                {
                    this.CreateGuardianReminders(
                        timeSlot,
                        patientdata,
                        bookingID,
                        smsDac,
                        arrSMS,
                        clinic,
                        clinician,
                        OnlineBooking.Enums.GuardianType.SmsGuardian2,
                        phoneNumbersWithReminders,
                        culture);
                }
            }
        }

        /// <summary>
        /// Sends the reminder texts to the first guardian of the given type, if there is one. The
        /// guardian's number is normalized in place on the guardian object. An empty result, or a
        /// number already in usedPhoneNumbers, stops here; otherwise the number is added so that
        /// later recipients skip it.
        /// </summary>
        private void CreateGuardianReminders(TimeSlot timeSlot, OnlineBooking.Model.Patient patientdata, int bookingID, SMSDAC smsDac, ArrayList arrSMS, Clinic clinic, Clinician clinician, GuardianType guardianType, List<string> usedPhoneNumbers, CultureInfo culture)
        {
            if (patientdata.Guardians.Any(g => g.GuardianType == guardianType))
            {
                PatientGuardian guardian = patientdata.Guardians.First(g => g.GuardianType == guardianType);
                guardian.MobilePhoneNumber = GetFullPhonenumber(guardian.MobilePhoneNumber);

                if (string.IsNullOrWhiteSpace(guardian.MobilePhoneNumber))
                {
                    return;
                }

                if (usedPhoneNumbers.Contains(guardian.MobilePhoneNumber))
                {
                    return;
                }

                usedPhoneNumbers.Add(guardian.MobilePhoneNumber);

                foreach (DataSMS sms in arrSMS)
                {
                    int smsId = smsDac.InsertGuardianSms(sms, timeSlot, patientdata, guardian, clinic, clinician, culture);
                    smsDac.ConnectSMSToBooking(smsId, bookingID);
                    EncryptSMS(smsId);
                }
            }
        }

        /// <summary>
        /// True when the patient wants SMS, or when any guardian has both SendSms and HasAccess.
        /// </summary>
        private static bool AnyReminder(OnlineBooking.Model.Patient patientdata)
        {
            if (patientdata.SMS)
            {
                return true;
            }
            else
            {
                return patientdata.Guardians.Any(g => g.SendSms && g.HasAccess);
            }
        }

        /// <summary>
        /// Normalizes a phone number for the country derived from CurrentCulture.
        /// </summary>
        private string GetFullPhonenumber(string number)
        {
            Country country = this.GetCountry(this.CurrentCulture);
            return MobileNumberHelpers.Check(number, country);
        }

        /// <summary>
        /// Takes the culture name from its fourth character on, lowercased. "fi-FI" gives "fi" and
        /// Finland, "nb-NO" gives "no" and Norway, and anything else, including "sv-SE", falls back
        /// to Sweden. A name shorter than three characters makes Substring throw.
        /// </summary>
        private Country GetCountry(string culture)
        {
            string country = culture.Substring(3).ToLower();
            switch (country)
            {
                case "fi":
                    return Country.Finland;
                case "no":
                    return Country.Norway;
                default:
                    return Country.Sweden;
            }
        }

        /// <summary>
        /// Stores an encrypted form of the SMS row's checksum. The checksum read from the database
        /// is turned into a string, Blowfish-encrypted with a fixed key, and written back as bytes
        /// in the system default encoding. It must run after the SMS row is inserted, since the
        /// checksum is read by the row's ID.
        /// </summary>
        private void EncryptSMS( int id)
        {
            SMSDAC sms = new SMSDAC(this.ConnectionString); 
            string key = "<sms-crypto-key>";
            int checkSum = sms.GetCheckSum(id);
            string sMessage = Blowfish.Encrypt(key, Convert.ToString(checkSum));
            sms.UpdateRallavikChrypto(id, Encoding.Default.GetBytes(sMessage));
        }

        /// <summary>
        /// Turns each row of the Table1 texts table into a DataSMS with its type, text ID, text,
        /// hours before the appointment, reply requirement and sender. Every message gets the same
        /// audit user ID. An empty table gives an empty list and so no SMS rows.
        /// </summary>
        private ArrayList SetupSMSBooking(DataSet ds, TimeSlot timeSlot, OnlineBooking.Model.Patient patientdata, int bookingID)
        {
            ArrayList arrSMS = new ArrayList();
            var auditDAC = new AuditDAC(this.ConnectionString);
            int auditId = auditDAC.GetAuditUserID();

            foreach (DataRow row in ds.Tables["Table1"].Rows)
            {
                DataSMS sms = new DataSMS();
                string sMessage = "";

                sms.SMSType = (SMS_Type)row["Type"];
                sms.SMSText_ID = (int)row["SMSTextID"];

                sMessage = row["Text"].ToString();
                sms.SendHoursBeforeAppmt = (decimal)row["SendHoursBeforeAppmt"];
                // RequiresReply goes through Convert.ToInt32 so the enum cast works for whichever
                // integer column type arrives.
                sms.SMSRequiresReply = (SMS_RequireReply)Convert.ToInt32(row["RequiresReply"]);

                sms.SMSSender = row["Sender"].ToString();
                sms.SMSText = sMessage;
                sms.SMSUser_ID = auditId;
                arrSMS.Add(sms);
            }
            return arrSMS;
        }

        /// <summary>
        /// Cancels a booking for the patient and returns it with its patient attached. The
        /// settings, booking state, online-cancel flag, patient ID and canceller's rights are
        /// checked in turn. Then old SMS rows are deleted, history and a ghost copy are written,
        /// the row gets status 3, and an optional journal entry is made.
        /// </summary>
        public Booking CancelBooking(int bookingID, int patientID, PersonalIdentification cancellerIdentity, FlexibilitySettings flexibilitySettings)
        {
            // Checked before the lock is taken, so a disabled setting fails without waiting.
            if (!flexibilitySettings.CancelBookingsEnabled)
            {
                throw new CoreException("The flexibility settings for the subdomain does not allow cancellation.");
            }

            // TryEnter sits outside the try, so the finally calls Exit only when the lock was
            // acquired. After five seconds of waiting, the request fails with a timeout.
            if (!Monitor.TryEnter(SimpleUpdateLock, TimeSpan.FromSeconds(5)))
            {
                throw new RequestTimeoutException("There was a timeout when trying to access the booking. Attempt the request again.");
            }

            try
            {
                using (var tx = TransactionScopeHelper.CreateReadCommittedTransactionScope())
                {
                    var bookingDAC = new BookingDAC(this.ConnectionString);
                    DataSet ds = bookingDAC.GetBookingByID(bookingID);

                    if (!(ds.Tables[0].Rows.Count > 0))
                    {
                        throw new NotFoundException("The specified booking was not found.");
                    }

                    // Zero or a negative value turns the deadline off. Example: with 24 hours and
                    // the time now Monday 10:00, a booking on Tuesday at 09:00 is too late,
                    // because Tuesday 10:00 is after its start.
                    if (flexibilitySettings.HourBeforModifyBookingClosing > 0)
                    {
                        bool tooLate = DateTime.Now.AddHours(flexibilitySettings.HourBeforModifyBookingClosing) > (DateTime)ds.Tables["Booking"].Rows[0]["Start"];
                        if (tooLate)
                        {
                            throw new CoreException("A booking can not be cancelled less than " + flexibilitySettings.HourBeforModifyBookingClosing + " hours before its start.");
                        }
                    }

                    Booking bookingToCancel = ConvertToBooking(ds);
                    // A TreatmentID of 0 marks a booking without a booking model. Such bookings
                    // can only be cancelled when AllowAllCancel is set.
                    if (!flexibilitySettings.AllowAllCancel && bookingToCancel.TimeSlot.TreatmentID == 0)
                    {
                        throw new CoreException("The flexibility settings does not allow for cancellation of bookings without a bookingmodel.");
                    }

                    // Status 3 is the value this method writes on cancel, so a second cancel is
                    // refused as a conflict.
                    if ((short)ds.Tables["Booking"].Rows[0]["Status"] == 3)
                    {
                        throw new ConflictException("The booking has already been cancelled.");
                    }

                    // A null UseInCancelInWeb does not block cancellation; only an explicit false
                    // does.
                    if (ds.Tables["Booking"].Rows[0]["UseInCancelInWeb"] != DBNull.Value && !Convert.ToBoolean(ds.Tables["Booking"].Rows[0]["UseInCancelInWeb"]))
                    {
                        throw new CoreException("The booking does not allow cancellation online.");
                    }

                    int bookingPatientId = (int)ds.Tables["Booking"].Rows[0]["Actor_ID"];
                    // The caller's patient ID must be the booking's own. A mismatch is logged with
                    // both IDs before failing.
                    if (bookingPatientId != patientID)
                    {
                        Logger.Error("An attempt was made to cancel a booking with mismatching patient IDs. Attempted: " + patientID + " Real booking patient ID: " + bookingPatientId, "CancelBooking");
                        throw new ConflictException("Patient ID doesn't match booking patient ID!");
                    }

                    // A booking that was never moved has no OriginalBookingID; it is its own original.
                    int originalBookingID = ds.Tables["Booking"].Rows[0]["OriginalBookingID"] as int? ?? bookingID;

                    var smsDac = new SMSDAC(this.ConnectionString);
                    // Reminders are deleted before the rights check below. Complete is called only
                    // at the end, so a failed check leaves this scope uncompleted.
                    smsDac.DeleteSmsByBookingID(bookingID, false);

                    PatientController patientController = new PatientController(this.ConnectionString);
                    OnlineBooking.Model.Patient patient = patientController.GetPatientByID(bookingToCancel.PatientID);
                    if (patient != null)
                    {
                        var guardianDac = new GuardianDAC(this.ConnectionString);
                        // AllowedToHandlePatient needs the guardians just below.
                        patient.Guardians = guardianDac.GetGuardiansForPatient(patient);
                    }

                    if (!this.AllowedToHandlePatient(patient, cancellerIdentity))
                    {
                        throw new CoreException("The specified rescheduler is not allowed to cancel bookings for the patient");
                    }

                    var auditDAC = new AuditDAC(this.ConnectionString);
                    var history = new BookingHistoryDAC(this.ConnectionString);
                    int auditId = auditDAC.GetAuditUserID();

                    // History records both the chain's original booking and this booking, and
                    // marks the cancellation as requested by the patient.
                    history.BookingCanceled(
                        originalBookingID: originalBookingID,
                        oldBookingID: bookingID,
                        requestedByPatient: true,
                        deletingUserId: auditId,
                        bookingHistoryType: BookingHistoryType.CanceledPatient,
                        cancellationReason: "Cancelled through the online timebook.",
                        cancelledBy: cancellerIdentity.ToString(CurrentCulture));

                    var ghostBooking = new GhostBookingDAC(this.ConnectionString);
                    // The ghost copy is taken from the dataset before its status and deletion
                    // fields are changed below.
                    ghostBooking.InsertGhostBooking(ds, auditId);

                    // Status 3, the deletion date and the audit user are written together by one
                    // UpdateBooking call. The row is kept, not removed.
                    ds.Tables["Booking"].Rows[0]["Status"] = 3;
                    ds.Tables["Booking"].Rows[0]["DeletedDate"] = DateTime.Now;
                    ds.Tables["Booking"].Rows[0]["DeletedByUser_ID"] = auditId;
                    bookingDAC.UpdateBooking(ds);
                    this.LogBookingCancellation(patientID);

                    if (!string.IsNullOrEmpty(patient.MobilePhoneNumber))
                    {
                        // Normalized on the patient object returned to the caller.
                        patient.MobilePhoneNumber = this.GetFullPhonenumber(patient.MobilePhoneNumber);
                    }
                    bookingToCancel.Patient = patient;

                    // The journal entry is written from the Booking converted earlier, before the
                    // status change.
                    if (flexibilitySettings.RegisterCancellationInJournal)
                    {
                        var journalDac = new JournalDAC(this.ConnectionString, CurrentCulture);
                        journalDac.RegisterCancellation(bookingToCancel, auditId);
                    }

                    // The change is handed on only after Complete, so a throw anywhere above hands
                    // on nothing.
                    tx.Complete();
                    _timeSlotChangeController.EnqueueChange(bookingToCancel.TimeSlot);
                    return bookingToCancel;
                }
            }
            finally
            {
                Monitor.Exit(SimpleUpdateLock);
            }
        }

        /// <summary>
        /// Reads one booking into a Booking with its time slot, metadata and decrypted message. A
        /// missing booking makes Rows[0] throw IndexOutOfRangeException, which is reported as
        /// NotFoundException. Compared with ConvertToBooking, it also fills BusinessId,
        /// Description, EmployeeId and ChangedDate.
        /// </summary>
        public Booking GetBookingByID(int bookingId)
        {
            try
            {
                using (var tx = TransactionScopeHelper.CreateReadCommittedTransactionScope())
                {
                    var bookingDac = new BookingDAC(this.ConnectionString);
                    DataRow dr = bookingDac.GetBookingByID(bookingId).Tables["Booking"].Rows[0];

                    var timeSlot = new TimeSlot((DateTime)dr["Start"], (DateTime)dr["End"]);
                    timeSlot.ResourceId = (int)dr["Resource_ID"];
                    timeSlot.ClinicID = (int)dr["Business_ID"];
                    timeSlot.ClinicianID = (int)dr["RespEmployee_ID"];
                    var databaseCompatibilityDac = new DatabaseCompatibilityDAC(this.ConnectionString);
                    timeSlot.RallavikDatabaseID = databaseCompatibilityDac.GetDatabaseID();
                    // The scope is completed once the database reads are done, and the rest maps
                    // in-memory values.
                    tx.Complete();

                    int treatmentId;
                    // As in ConvertToBooking, an empty BookingModelID leaves TreatmentID unset.
                    bool success = int.TryParse(dr["BookingModelID"].ToString(), out treatmentId);
                    if (success)
                    {
                        timeSlot.TreatmentID = (treatmentId);
                    }

                    Booking booking = new Booking()
                    {
                        ID = (int)dr["BookingID"],
                        BusinessId = (int)dr["Business_ID"],
                        PatientID = (int)dr["Actor_ID"],
                        Description = dr["Description"] as string,
                        BookingCategoryId = dr["BookingCategory_GUID"] as Guid?,
                        TimeSlot = timeSlot,
                        AllowsReschedule = (bool)dr["ChangeInWeb"],
                        AllowsCancel = (bool)dr["CancelInWeb"],
                        Message = SchedulerCrypto.Decrypt((string)dr["Description"]),
                        CategoryDescription = dr["CategoryDescription"] != DBNull.Value ? dr["CategoryDescription"].ToString() : null,
                        CategoryCode  = dr["CategoryCode"] != DBNull.Value ? (int)dr["CategoryCode"] : 0,
                        EmployeeId = Convert.ToInt32(dr["RegByUser_ID"]),
                        ChangedDate = System.Convert.ToDateTime(dr["RevDate"])
                    };

                    return booking;
                }
            }
            catch (IndexOutOfRangeException)
            {
                throw new NotFoundException("Booking not found");
            }
        }

        /// <summary>
        /// Returns the patient's bookings for the given selection mode, with Patient set to the
        /// argument. A null patient, or no patient row found by ID, gives an empty array.
        /// </summary>
        public Booking[] GetBookingByPatient(OnlineBooking.Model.Patient patient, BookingSelectionModeEnum selectionMode)
        {
            if (patient == null)
            {
                return Array.Empty<Booking>();
            }

            using (var tx = TransactionScopeHelper.CreateReadCommittedTransactionScope())
            {
                var patientDac = PatientDACFactory.GetPatientDAC(this.ConnectionString);
                DataSet dy = patientDac.GetPatientDataWithBusinessAndemployee(patient.Id);

                if (dy.Tables[0].Rows.Count != 0)
                {
                    using (var bookingDac = new BookingDAC(this.ConnectionString))
                    {
                        // The ActorID in the first patient row decides whose bookings are read,
                        // and Apply is used to set Patient on each result.
                        Booking[] result = bookingDac
                            .GetBookingsForPatient(dy, dy.Tables[0].Rows[0]["ActorID"], selectionMode)
                            .Apply(x => x.Patient = patient)
                            .ToArray();
                        tx.Complete();
                        return result;
                    }
                }

                // The read-only scope is completed on both paths.
                tx.Complete();
            }

            return Array.Empty<Booking>();
        }

        /// <summary>
        /// Static, so one lock is shared by every BookingController in the process. CreateBooking,
        /// CancelBooking and ModifyBooking hold it for their whole transaction, so only one of them
        /// writes at a time.
        /// </summary>
        private static readonly object SimpleUpdateLock = new object();

        /// <summary>
        /// Books a time slot for a patient and returns the stored booking with the patient
        /// attached. The request is checked and the slot is confirmed free, which may assign a
        /// resource. Then the patient is added or updated, and the booking, its periods, an audit
        /// entry and SMS reminders are created. isNorway and createCustomerNumber go straight to
        /// AddOrUpdatePatientData.
        /// </summary>
        public Booking CreateBooking(TimeSlot timeSlot,
            OnlineBooking.Model.Patient patient,
            bool secureLogin,
            string message = "",
            bool isNorway = false, bool createCustomerNumber = false)
        {
            if (timeSlot == null)
            {
                throw new ArgumentNullException("timeSlot");
            }

            if (patient == null)
            {
                throw new ArgumentNullException("patient");
            }

            // Only the date is compared, so any time today passes here. The newer availability
            // path then refuses starts earlier than now.
            if (timeSlot.Start.Date < DateTime.Today)
            {
                throw new CoreException("Booking to before today is not allowed.");
            }

            // Patient data is validated before the lock is taken, so bad input does not wait for
            // it.
            CheckPatientData(patient);
            if (!Monitor.TryEnter(SimpleUpdateLock, TimeSpan.FromSeconds(5)))
            {
                throw new RequestTimeoutException("There was a timeout when trying to access the database. Attempt the request again.");
            }

            try
            {
                using (var tx = TransactionScopeHelper.CreateReadCommittedTransactionScope())
                {
                    var factory = new ControllerFactory();
                    PatientController patientController = factory.CreatePatientController(this.ConnectionString);
                    
                    bool useLegacyFreeTimes = UseLegacyTimeSync();
                    // This may change timeSlot.ResourceId, and every later step, including the
                    // insert and the change controller, uses the updated slot.
                    if (!UpdateBookingTimeSlot(timeSlot))
                    {
                        throw new ConflictException("Create booking failed. The requested time `" + timeSlot.Start + "` to `" + timeSlot.End + "` is not available. Check that the specified time is available before trying again.");
                    }

                    // The returned patient can differ from the argument, and its ID is the one the
                    // booking is stored under.
                    OnlineBooking.Model.Patient patientdata = 
                        patientController.AddOrUpdatePatientData(timeSlot, patient, isNorway, createCustomerNumber);

                    // Necessary to ensure that the phone number works with SMS reminders.
                    if (!string.IsNullOrEmpty(patient.MobilePhoneNumber))
                    {
                        patientdata.MobilePhoneNumber = this.GetFullPhonenumber(patient.MobilePhoneNumber);
                    }

                    if (patientdata != null)
                    {
                        var guardianDac = new GuardianDAC(this.ConnectionString);
                        // Guardians are loaded so that the SMS step can decide on guardian
                        // reminders.
                        patientdata.Guardians = guardianDac.GetGuardiansForPatient(patientdata);
                    }

                    int bookingID = this.CreateBookingFromModel(timeSlot, patientdata, message: message);
                    this.LogBookingCreation(patientdata.Id);

                    // With secureLogin the incoming patient record is updated whatever the IDs
                    // are. Otherwise the patient info change is reported only when the stored
                    // patient ID equals the incoming one.
                    bool updatePatient = patientdata.Id == patient.Id;
                    if (secureLogin)
                    {
                        PatientController patientUpdater = new PatientController(this.ConnectionString);
                        patientUpdater.UpdatePatientNoTransaction(patient);
                    }
                    else if (updatePatient)
                    {
                        var infoImport = new PatientInfoImportDAC(ConnectionString, Helpers.DisplayedPersonalNumberBuilderFactory.CreateBuilder(this.CurrentCulture));
                        infoImport.PatientInfoUpdated(patient);
                    }

                    this.CreateSMSReminders(timeSlot, patientdata, bookingID);

                    // The booking is read back so the result shows the stored row, including the
                    // assigned resource and the decrypted message.
                    Booking bookingToReturn = this.GetBookingByID(bookingID);
                    bookingToReturn.Patient = patientdata;
                    tx.Complete();

                    _timeSlotChangeController.EnqueueChange(timeSlot);
                    return bookingToReturn;
                }
            }
            finally
            {
                Monitor.Exit(SimpleUpdateLock);
            }
        }

        private bool UseLegacyTimeSync()
        {
            DatabaseController barebone = new DatabaseController(ConnectionString);
            var version = new Version(barebone.GetBarebone().Version);
            return version.Build < MinimumRallavikDatabaseVersion.LastSupportedFreeTimesSpDatabaseVersion;
        }

        /// <summary>
        /// Variant of GetBookingByPatient that finds the patient row through GetPatientDataNO
        /// instead of by ID.
        /// </summary>
        public Booking[] GetBookingByPatientNO(OnlineBooking.Model.Patient patient, BookingSelectionModeEnum selectionMode)
        {
            if (patient == null)
            {
                return Array.Empty<Booking>();
            }

            using (var tx = TransactionScopeHelper.CreateReadCommittedTransactionScope())
            {
                var factory = new ControllerFactory();
                PatientController patientController = factory.CreatePatientController(this.ConnectionString);
                DataSet dataset = patientController.GetPatientDataNO(patient);

                if (dataset.Tables[0].Rows.Count != 0)
                {
                    using (var bookingDac = new BookingDAC(this.ConnectionString))
                    {
                        return bookingDac.GetBookingsForPatient(dataset, dataset.Tables[0].Rows[0]["ActorID"], selectionMode)
                            .Apply(x => x.Patient = patient)
                            .ToArray();
                    }
                }

                tx.Complete();
            }

            return Array.Empty<Booking>();
        }

        /// <summary>
        /// Marks as arrived every active booking of the patient that is at the given clinic and
        /// starts today. The patient is found by personal number. An unknown patient, or no such
        /// booking, throws NotFoundException.
        /// </summary>
        public void MarkPatientAsArrived(PersonalIdentification personalNumber, int clinicId)
        {
            var patientDAC = PatientDACFactory.GetPatientDAC(ConnectionString);
            using (var tx = TransactionScopeHelper.CreateReadCommittedTransactionScope())
            {
                OnlineBooking.Model.Patient foundPatient = patientDAC.GetCompletePatientBySsn(personalNumber);
                if(foundPatient == null)
                {
                    throw new NotFoundException("Could not find the patient in the database");
                }

                // Today is compared by date only, so every booking earlier or later on the same
                // day counts.
                var bookings = GetBookingByPatient(foundPatient, BookingSelectionModeEnum.ActiveBookings)
                    .Where(b => b.TimeSlot.Start.Date == DateTime.Now.Date)
                    .Where(b => b.TimeSlot.ClinicID == clinicId);

                // The query is lazy: it is evaluated here for the count and again by the loop
                // below.
                if (bookings.Count() == 0)
                {
                    throw new NotFoundException("There were no bookings registered for the patient today.");
                }

                var bookingDAC = new BookingDAC(ConnectionString);
                foreach (Booking b in bookings)
                {
                    bookingDAC.MarkPatientAsArrived(b);
                }

                tx.Complete();
            }
        }

        /// <summary>
        /// Moves a booking to a new time of the same length and returns the new booking. The old
        /// row is kept with status 4, and a new row is created and linked to the chain's original
        /// booking. Bookings with a model are rebuilt from it; others copy the old row and periods.
        /// Checks run in order: date, existence, model rules, status 1, hour limit, duration,
        /// availability, rights.
        /// </summary>
        public Booking ModifyBooking(int bookingID, TimeSlot newTimeSlot, PersonalIdentification rescheduledBy, string message = "", bool registerInJournal = false, int hoursBeforeCurrentLimit = 0, bool allowAllReschedule = false)
        {
            if (!Monitor.TryEnter(SimpleUpdateLock, TimeSpan.FromSeconds(5)))
            {
                throw new RequestTimeoutException("There was a timeout when trying to access the booking. Attempt the request again.");
            }

            try
            {
                using (var tx = TransactionScopeHelper.CreateReadCommittedTransactionScope())
                {
                    var bookingDAC = new BookingDAC(this.ConnectionString);
                    var treatmentDac = new TreatmentDAC(this.ConnectionString);
                    // Date-only check, as in CreateBooking. The newer availability path later
                    // refuses starts earlier than now.
                    if (newTimeSlot.Start.Date < DateTime.Today)
                    {
                        throw new CoreException("Booking to before today is not allowed.");
                    }

                    var originalBooking = bookingDAC.GetBookingByID(bookingID);
                    // A missing booking gives CoreException here, unlike the NotFoundException in
                    // CancelBooking.
                    if (originalBooking.Tables["Booking"].Rows.Count < 1)
                    {
                        throw new CoreException("The booking with id " + bookingID + " was not found. Make sure you pass the correct id.");
                    }

                    DataRow originalBookingRow = originalBooking.Tables["Booking"].Rows[0];

                    // Whether BookingModel_ID is set decides both which checks apply and how the
                    // new booking is built.
                    bool hasBookingModel = originalBookingRow["BookingModel_ID"] != DBNull.Value;
                    if (!hasBookingModel && !allowAllReschedule)
                    {
                        throw new CoreException("The flexibility settings does not allow bookings without a model to be rescheduled.");
                    }

                    if (hasBookingModel && !(bool)originalBookingRow["UseInChangeInWeb"])
                    {
                        throw new CoreException("The booking with id " + bookingID + " has a booking model that does not allow it to be changed.");
                    }

                    // Only status 1 may move. Moved bookings are set to 4 and cancelled ones to 3,
                    // so neither can be moved again.
                    if ((short)originalBookingRow["Status"] != 1)
                    {
                        throw new CoreException("Reschedule is only allowed for bookings that has not been moved/cancelled");
                    }

                    if (hoursBeforeCurrentLimit > 0)
                    {
                        // Same rule as the cancel deadline: with a 24-hour limit, the original
                        // start must be at least 24 hours away.
                        if (DateTime.Now.AddHours(hoursBeforeCurrentLimit) > (DateTime)originalBookingRow["Start"])
                        {
                            throw new CoreException("A booking can not be rescheduled less than " + hoursBeforeCurrentLimit + " hours before its start.");
                        }
                    }

                    // Duration is stored in whole minutes, and the new slot's length in minutes
                    // must match it exactly, so 30 against 30.5 fails.
                    if ((int)originalBookingRow["Duration"] != (newTimeSlot.End - newTimeSlot.Start).TotalMinutes)
                    {
                        throw new CoreException("The duration of the new time must be same as the original.");
                    }

                    // May assign a resource to newTimeSlot, and the new booking is then created on
                    // that resource.
                    if (!UpdateBookingTimeSlot(newTimeSlot))
                    {
                        throw new ConflictException("Reschedule failed. The specified time is not available.");
                    }

                    int patientId = (int)originalBooking.Tables["Booking"].Rows[0]["Actor_ID"];
                    PatientController patientController = new PatientController(this.ConnectionString);
                    OnlineBooking.Model.Patient patient = patientController.GetPatientByID(patientId);
                    if (patient != null)
                    {
                        var guardianDac = new GuardianDAC(this.ConnectionString);
                        patient.Guardians = guardianDac.GetGuardiansForPatient(patient);
                    }

                    if (!this.AllowedToHandlePatient(patient, rescheduledBy))
                    {
                        throw new CoreException("The specified rescheduler is not allowed to perform rescheduling");
                    }

                    // A booking that was never moved has no OriginalBookingID; it is its own original.
                    int originalBookingID = originalBooking.Tables["Booking"].Rows[0]["OriginalBookingID"] as int? ?? bookingID;
                    // Status 4 is set before the new booking is made. If anything later throws,
                    // Complete is not reached.
                    originalBooking.Tables["Booking"].Rows[0]["Status"] = 4;

                    bookingDAC.UpdateBooking(originalBooking);
                    this.LogBookingModification(patientId);

                    if (!string.IsNullOrEmpty(patient.MobilePhoneNumber))
                    {
                        patient.MobilePhoneNumber = this.GetFullPhonenumber(patient.MobilePhoneNumber);
                    }

                    // Both branches replace the -1, so it never reaches the history.
                    int newBookingID = -1;
                    if (hasBookingModel)
                    {
                        int treatmentId = (int)originalBookingRow["BookingModel_ID"];

                        Treatment treatment = (from t in treatmentDac.GetTreatments()
                                               where t.ID == treatmentId
                                               select t).FirstOrDefault();

                        // The treatment ID is copied onto the new slot before the treatment check,
                        // because CreateBookingFromModel loads the model by it.
                        newTimeSlot.TreatmentID = treatmentId;

                        if (treatment == null)
                        {
                            throw new CoreException("Reschedule failed. The Treatment specified in the booking with id " + bookingID + " was not found.");
                        }

                        int? changeInWebLimit = treatment.ChangeInWebLimit;
                        DateTime bookingDate = (DateTime)originalBookingRow["Start"];
                        // A null or zero limit means no day range applies. Example: an original
                        // start on the 10th with a limit of 3 allows new start dates from the 7th
                        // to the 13th, and the lower bound is raised to today when the 7th has
                        // passed.
                        if (changeInWebLimit.HasValue && changeInWebLimit.Value != 0)
                        {
                            DateTime max = bookingDate.AddDays(changeInWebLimit.Value).Date;
                            DateTime min = bookingDate.AddDays(-changeInWebLimit.Value).Date < DateTime.Now.Date ? DateTime.Now.Date : bookingDate.AddDays(-changeInWebLimit.Value).Date;
                            if (newTimeSlot.Start.Date > max || newTimeSlot.Start.Date < min)
                            {
                                throw new ConflictException("Reschedule failed. The specified treatment does not support recheduling exceeding " + changeInWebLimit + " days from original booking start.");
                            }
                        }

                        newBookingID = this.CreateBookingFromModel(newTimeSlot, patient, originalBookingID, message);
                    }
                    else
                    {
                        // Without a model, the old dataset supplies both the source row and the
                        // period offsets.
                        newBookingID = this.CreateBookingFromPreviousBooking(newTimeSlot, patient, originalBookingID, message, originalBooking);
                    }

                    var history = new BookingHistoryDAC(this.ConnectionString);
                    var auditDAC = new AuditDAC(this.ConnectionString);
                    int auditId = auditDAC.GetAuditUserID();
                    // Records the chain's original booking, the moved booking and the new booking,
                    // marked as requested by the patient.
                    history.BookingModified(
                        originalBookingID,
                        bookingID,
                        newBookingID,
                        true,
                        auditId,
                        BookingHistoryType.MovedPatient,
                        "Modified via the online timebook.",
                        rescheduledBy.ToString(CurrentCulture));

                    Booking bookingToReturn = this.GetBookingByID(newBookingID);
                    bookingToReturn.Patient = patient;

                    // Reminders of the old booking are replaced with ones built for the new time
                    // and booking ID.
                    var smsDac = new SMSDAC(this.ConnectionString);
                    smsDac.DeleteSmsByBookingID(bookingID, false);
                    this.CreateSMSReminders(newTimeSlot, patient, newBookingID);

                    if (registerInJournal)
                    {
                        // The journal gets the old booking, converted from the dataset that
                        // already carries status 4 in memory.
                        Booking oldBooking = ConvertToBooking(originalBooking);
                        var journalDac = new JournalDAC(this.ConnectionString, CurrentCulture);
                        journalDac.RegisterReschedule(oldBooking, auditId);
                    }

                    tx.Complete();

                    _timeSlotChangeController.EnqueueChange(newTimeSlot);
                    return bookingToReturn;
                }
            }
            finally
            {
                Monitor.Exit(SimpleUpdateLock);
            }
        }

        /// <summary>
        /// Reads the active bookings of all patients between the two dates through a repository on
        /// a new SQL connection, using the current culture.
        /// </summary>
        public IEnumerable<PatientBooking> GetPatientsActiveBookings(DateTime fromDate, DateTime toDate)
        {
            using (var connection = new System.Data.SqlClient.SqlConnection(ConnectionString.ToString()))
            using (var context = new DbContext(connection))
            {
                var repository = RepositoryFactory.CreateBookingRepository(context, CurrentCulture);
                return repository.GetPatientsActiveBookings(fromDate, toDate);
            }
        }
    }
}
