namespace OPUS.BusinessLogic.DataContracts.OnlineBooking
{
    using System.Collections.Generic;
    using System.Runtime.Serialization;

    ///<summary>
    /// A generic container capable of serialization/hydration for a collection &lt;<see cref="Clinic"/>&gt;
    ///</summary>
    [DataContract]
    public class ClinicCollection
    {
        /// <summary>
        /// Gets or sets the collection itself
        /// </summary>
        [DataMember]
        public List<Clinic> Items { get; set; }

        /// <summary>
        ///Initializes a new instance of the <see cref=" ClinicCollection"/> class.
        /// </summary>
        public ClinicCollection()
        {
            // Starts empty, so an empty collection serializes as an empty list rather than null.
            this.Items = new List<Clinic>();
        }
    }
}
