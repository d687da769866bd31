/*
 * Entity for a queued change to a booking, with the booking's times, clinic, clinician and patient
 * copied in alongside navigation properties. CreateFromBooking builds one from a Booking, and the
 * Description and LastError setters cut text to 100 and 250 characters.
 */
using System;
using System.ComponentModel.DataAnnotations;
using Rallavik.Online.OnlineBooking.Backend.Crypto;
using Rallavik.Online.Infrastructure.Extensions;
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.Orm;

namespace Rallavik.Online.OnlineBooking.Backend.Entities.Orm
{
    public class BookingNotification : IEntity<int>, IEquatable<BookingNotification>
    {
        private string _description;
        private string _lastError;

        public int Id { get; set; }
        public DateTime ChangedDate { get; set; }
        public int OriginalBookingId { get; set; }
        public Booking Booking { get; set; }
        /// <summary>
        /// Every assignment goes through Truncate(100), including the decrypted text set in
        /// CreateFromBooking.
        /// </summary>
        public string Description { 
            get { return _description; }
            set { _description = value.Truncate(100); }
        }
        public int ClinicId { get; set; }
        public ClinicV2 Clinic { get; set; }
        public int ClinicianId { get; set; }
        public ClinicianV2 Clinician { get; set; }
        public int PatientId { get; set; }
        public Patient Patient { get; set; }
        public BookingNotificationType ChangeType { get; set; }
        public DateTime? ProcessedDate { get; set; }
        /// <summary>
        /// The setter truncates to the same 250 characters that StringLength declares.
        /// </summary>
        [StringLength(250)]
        public string LastError
        {
            get { return _lastError; }
            set { _lastError = value.Truncate(250); }
        }

        public DateTime StartDate { get; set; }
        public DateTime EndDate { get; set; }
        public Guid? BookingCategoryId { get; set; }
        public string CancellationReason { get; set; }
        public bool CanBeCancelledInWeb { get; set; }

        /// <summary>
        /// Copies the booking's fields and decrypts its Description with SchedulerCrypto only when
        /// it is non-empty, storing an empty string otherwise. ProcessedDate is set to the
        /// booking's ChangedDate. Id, ChangeType, CancellationReason, CanBeCancelledInWeb and the
        /// navigation properties keep their defaults for the caller to fill.
        /// </summary>
        public static BookingNotification CreateFromBooking(Booking booking)
        {
            return new BookingNotification()
            {
                ChangedDate = booking.ChangedDate,
                OriginalBookingId = booking.ID,
                Description = string.IsNullOrEmpty(booking.Description) ? "" : SchedulerCrypto.Decrypt(booking.Description),
                ClinicId = booking.TimeSlot.ClinicID,
                ClinicianId = booking.TimeSlot.ClinicianID,
                PatientId = booking.PatientID,
                ProcessedDate = booking.ChangedDate,
                LastError = booking.LastError,
                StartDate = booking.TimeSlot.Start,
                EndDate = booking.TimeSlot.End,
                BookingCategoryId = booking.BookingCategoryId
            };
        }

        /// <summary>
        /// Equality is by Id alone, so two unsaved notifications that both have Id 0 compare equal.
        /// </summary>
        public bool Equals(BookingNotification other)
        {
            return Id == other.Id;
        }

        public override string ToString()
        {
            return
                $"BookingNotification: Id: {Id}, OriginalBookingId: {OriginalBookingId}, ClinicId: {ClinicId}, ClinicianId: {ClinicianId}, PatientId: {PatientId}, Description: {Description}, ChangeType: {ChangeType}";
        }
    }
}
