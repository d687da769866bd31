using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model
{
    /// <summary>
    /// This is a DRABEVIK readonly booking
    /// </summary>
    [DataContract]
    public class BookingDrabevik
    {
        /// <summary>
        /// General booking information
        /// </summary>
        [DataMember(Order = 1)]
        public Booking Booking { get; set; }

        /// <summary>
        /// Patient information (FirstName, lastname mobile number)
        /// </summary>
        [DataMember(Order = 2)]
        public Patient Patient { get; set; }

        /// <summary>
        /// Start/end information
        /// </summary>
        [DataMember(Order = 3)]
        public TimeSlot TimeSlot { get; set; }

        /// <summary>
        /// Clinic information
        /// </summary> 
        [DataMember(Order = 4)]
        public Clinic Clinic { get; set; }

        /// <summary>
        /// Clinician information
        /// </summary>
        [DataMember(Order = 5)]
        public Clinician Clinician { get; set; }

        /// <summary>
        /// Treatment information ( booking reason )
        /// </summary>
        [DataMember(Order = 6)]
        public Treatment Treatment { get; set; }
    }
}
