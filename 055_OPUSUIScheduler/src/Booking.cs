// The appointment grid's booking. A booking is a TimeSlot (the grid orders, draws and hit-tests it as one) with its Periods (the employees' parts of it),
// its Treatments and the columns of the Booking table that UIScheduler reads into it and writes back
// (UIScheduler.Bookings CreateBooking, UIScheduler.Data/.PlannerAndCopyWeek the row writers, UIScheduler.CloneAndConvert
// the clone).
using System;
using System.Drawing;
using OPUS.Data.Main;
using OPUS.Main;

namespace OPUS.UI.Scheduler
{
    public class Booking : TimeSlot
    {
        /// <summary>
        /// Booking.ValidFor: what an unavailable booking blocks (OpusAppGrid draws the resource's own blocks).
        /// The values are new: no SQL or seed data names them.
        /// </summary>
        public enum TValidFor
        {
            AppointmentEmployee = 0,
            AppointmentResource = 1,
            AppointmentAll = 2
        }

        Treatments _treatments = new Treatments();

        public Booking()
        {
            _periods = new Periods();
            _periods.Parent = this;
            this.Patient = new Patient();
            this.Resource = new Resource();
            this.Status = eBookingStatus.Active;
        }

        /// <summary>
        /// A new booking in the place of the selected (searched) time slot: its date, time, length, column and
        /// resource, with the pride string and booking category of the search (SchedulerUI's free-time search,
        /// frmBooking for a new booking).
        /// </summary>
        public Booking(TimeSlot selectedTimeSlot, string prideString, Guid bookingCategoryGUID)
            : this()
        {
            this.Date = selectedTimeSlot.Date;
            this.RowStart = selectedTimeSlot.RowStart;
            this.RowEnd = selectedTimeSlot.RowEnd;
            this.Column = selectedTimeSlot.Column;
            this.Col = selectedTimeSlot.Col;
            if (selectedTimeSlot.Resource != null)
                this.Resource = selectedTimeSlot.Resource;
            this.RespEmployeeID = selectedTimeSlot.RespEmployeeID;
            this.BusinessID = selectedTimeSlot.BusinessID;
            this.Colour = selectedTimeSlot.Colour;
            this.PrideString = prideString;
            this.BookingCategoryGUID = bookingCategoryGUID == Guid.Empty ? "" : bookingCategoryGUID.ToString();
        }

        /// <summary>
        /// A booking at a time of day (the day is set later through Date).
        /// </summary>
        public Booking(byte[] tsBooking, Patient patient, long bookingID, int respEmployeeID, int businessID, int startHour, int startMinute, int duration, string recallGUID, string recallBatchGUID, string caption, string description, Color colour, bool busy, string employeeNo)
            : base(startHour, startMinute, duration, colour)
        {
            _periods = new Periods();
            _periods.Parent = this;
            this.Resource = new Resource();
            this.Status = eBookingStatus.Active;
            this.TsBooking = tsBooking;
            this.Patient = patient ?? new Patient();
            this.BookingID = bookingID;
            this.ID = bookingID;
            this.RespEmployeeID = respEmployeeID;
            this.BusinessID = businessID;
            this.Recall_GUID = recallGUID;
            this.RecallBatch_GUID = recallBatchGUID;
            this.Caption = caption;
            this.Description = description;
            this.Text = description;
            this.Busy = busy;
            this.EmployeeNo = employeeNo;
        }

        /// <summary>
        /// A booking read from a Booking row: its resource, start and duration, colours and history link.
        /// </summary>
        public Booking(byte[] tsBooking, Resource resource, Patient patient, long bookingID, int respEmployeeID, int businessID, string recallGUID, string recallBatchGUID, DateTime start, int duration, string caption, string description, Color colour, Color treatmentColor, Color ownerColor, bool busy, string employeeNo, int bookingHistoryNewBookingID)
            : this(tsBooking, patient, bookingID, respEmployeeID, businessID, start.Hour, start.Minute, duration, recallGUID, recallBatchGUID, caption, description, colour, busy, employeeNo)
        {
            if (resource != null)
                this.Resource = resource;
            _date = start;
            this.TreatmentColor = treatmentColor;
            this.OwnerColor = ownerColor;
            this.BookingHistoryNewBookingID = bookingHistoryNewBookingID;
        }

        public byte[] TsBooking { get; set; }
        public long BookingID { get; set; }
        public string BookingGUID { get; set; }
        public string BookingCategoryGUID { get; set; }
        public string PrideString { get; set; }
        public string Recall_GUID { get; set; }
        public string RecallBatch_GUID { get; set; }
        public string EmployeeNo { get; set; }
        public Patient Patient { get; set; }

        public Treatments Treatments
        {
            get { return _treatments; }
        }

        public eBookingStatus Status { get; set; }
        public eBookingStatus PreStatus { get; set; }
        public int BookingCode { get; set; }
        public int BookingModel_ID { get; set; }
        public int BookingHistoryNewBookingID { get; set; }
        public long? OldBookingID { get; set; }
        public short ValidFor { get; set; }
        public bool IsAvailable { get; set; } = true;

        public bool Busy { get; set; }
        public bool Private { get; set; }
        public bool IsRecurring { get; set; }
        public bool SetToBeCalled { get; set; }
        public bool Called { get; set; }
        public bool MoveNextRecall { get; set; }
        public bool QuickCallSystem { get; set; }
        public bool DemandCustomer { get; set; }
        public bool DentalRecordOK { get; set; }
        public bool ChangeInWeb { get; set; }
        public bool CancelInWeb { get; set; }
        public bool BookedFromBELSAVEL { get; set; }
        public DeliveryMessageType DeliveryMessageType { get; set; }

        public decimal Cost { get; set; }
        public Color TreatmentColor { get; set; }
        public Color PatientColor { get; set; }

        public DateTime CreationTime { get; set; }
        public DateTime LastModificationTime { get; set; }
        public DateTime PatientHasArrived { get; set; }
        public bool AnnouncedDidNotTurnUp { get; set; }
        public DateTime? AnnouncedDidNotTurnUpDate { get; set; }
        public int RegByUserID { get; set; }
        public string RegByUserName { get; set; }
        public bool Deleted { get; set; }
        public int DeletedByUserID { get; set; }
        public DateTime DeletedDate { get; set; }

        /// <summary>The Booking row's SMSReminder value as read (DBNull when it has none).</summary>
        public object SMSReminder { get; set; }
        public int SMS { get; set; }
        public int SMSSent { get; set; }
        public bool LatestSMSSent { get; set; }
        public bool SMSExpired { get; set; }
        public bool SMSWaiting { get; set; }
        public bool SMSSendError { get; set; }
        public bool SmsDelivered { get; set; }
        public bool SMSCallingCardDelivered { get; set; }
        public bool HasRecallSms { get; set; }
        public bool HasSalesOfferSms { get; set; }
        public bool ThankYouForVisitingSms { get; set; }
        public bool IsThankYouForVisitingSmsSent { get; set; }

        /// <summary>
        /// A copy drawn in another column (OpusAppGrid's copies of a booking over several resources) and the
        /// booking it copies.
        /// </summary>
        public bool Virtual { get; set; }
        public TimeSlot OriginalBooking { get; set; }

        public void ChangeTime(int startHour, int startMinute, int duration)
        {
            // As WorkingHour.ChangeTime: RowStart moves the time of the date, RowEnd follows the new start.
            this.RowStart = startHour * 60 + startMinute;
            this.RowEnd = this.RowStart + duration;
        }

        public override object Clone()
        {
            Booking copy = (Booking)base.Clone();
            copy._periods = new Periods();
            copy._periods.Parent = copy;
            foreach (Period p in _periods)
            {
                Period pc = (Period)p.Clone();
                copy._periods.Add(pc);
            }
            copy._treatments = new Treatments();
            foreach (Treatment t in _treatments)
                copy._treatments.Add(t);
            return copy;
        }

        /// <summary>
        /// The patient's age group on the given day (ePatientHealthGroup's bands: up to 2, 3-19, 20-64, 65 and up);
        /// None without a patient or a date of birth. UIScheduler.GetPatientColour colours the booking by it.
        /// </summary>
        public OPUS.Data.Scheduler.ePatientHealthGroup GetPatientHealthGroup(DateTime date)
        {
            if (Patient == null || Patient.BirthDate <= DateTime.MinValue)
                return OPUS.Data.Scheduler.ePatientHealthGroup.None;
            DateTime birth = Patient.BirthDate;
            int age = date.Year - birth.Year;
            if (date.Date < birth.Date.AddYears(age))
                age--;
            if (age <= 2)
                return OPUS.Data.Scheduler.ePatientHealthGroup.ChildSlotAge;
            if (age <= 19)
                return OPUS.Data.Scheduler.ePatientHealthGroup.ChildAge;
            if (age <= 64)
                return OPUS.Data.Scheduler.ePatientHealthGroup.YoungAdult;
            return OPUS.Data.Scheduler.ePatientHealthGroup.OldAge;
        }
    }
}
