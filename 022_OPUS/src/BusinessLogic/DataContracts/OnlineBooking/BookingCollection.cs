namespace OPUS.BusinessLogic.DataContracts.OnlineBooking
{
    using System.Collections.Generic;
    using System.Runtime.Serialization;

    ///<summary>
    /// A generic container capable of serialization/hydration for a collection &lt;<see cref="Booking"/>&gt;
    ///</summary>
    [DataContract]
    public class BookingCollection
    {
        /// <summary>
        /// Gets or sets the collection itself
        /// </summary>
        [DataMember]
        public List<Booking> Items { get; set; }

        /// <summary>
        /// Initializes a new instance of the <see cref="BookingCollection"/> class.
        /// </summary>
        public BookingCollection()
        {
            // Starts empty, so an empty collection serializes as an empty list rather than null.
            this.Items = new List<Booking>();
        }
    }
}
