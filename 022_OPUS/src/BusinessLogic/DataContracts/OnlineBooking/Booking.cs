namespace OPUS.BusinessLogic.DataContracts.OnlineBooking
{
    using System;
    using System.Runtime.Serialization;

    /// <summary>
    /// The Opus booking (i.e. time reservation)
    /// </summary>
    [DataContract]
    public class Booking
    {
        /// <summary>
        /// Gets or sets BookingId
        /// </summary>
        [DataMember]
        public int BookingId { get; set; }

        /// <summary>
        /// Gets or sets Clinic
        /// </summary>
        [DataMember]
        public Clinic Clinic { get; set; }

        /// <summary>
        /// Gets or sets Treater
        /// </summary>
        [DataMember]
        public Treater Treater { get; set; }

        /// <summary>
        /// Gets or sets Treatment
        /// </summary>
        [DataMember]
        public Treatment Treatment { get; set; }

        /// <summary>
        /// Gets or sets TimeSlot
        /// </summary>
        [DataMember]
        public TimeSlot TimeSlot { get; set; }

        /// <summary>
        /// Gets or sets Patient
        /// </summary>
        [DataMember]
        public Patient Patient { get; set; }

        /// <summary>
        /// Gets or sets BookingTimeWeb
        /// </summary>
        [DataMember]
        public DateTime BookingTimeWeb { get; set; }

        /// <summary>
        /// Gets or sets AllowsReschedule
        /// </summary>
        [DataMember]
        public bool AllowsReschedule { get; set; }

        /// <summary>
        /// Gets or sets AllowsCancel
        /// </summary>
        [DataMember]
        public bool AllowsCancel { get; set; }

        /// <summary>
        /// Gets or sets IPNumber
        /// </summary>
        [DataMember]
        public string IPNumber { get; set; }

        /// <summary>
        /// Initializes a new instance of the <see cref="Booking"/> class.
        /// </summary>
        public Booking()
        {
            // The nested objects are created up front so callers can set their fields without a
            // null check.
            this.Clinic = new Clinic();
            this.Treater = new Treater();
            this.Treatment = new Treatment();
            this.TimeSlot = new TimeSlot();
            this.Patient = new Patient();
        }
    }
}
