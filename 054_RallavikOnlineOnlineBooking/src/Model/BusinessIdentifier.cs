using System;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model
{
    /// <summary>
    /// Members have no Order, so the serializer sorts them alphabetically.
    /// </summary>
    [DataContract]
    /// <summary>
    /// Class that represents the combination of database id/business id that makes a
    /// specific booking unique in Rallavik Universe
    /// </summary>
    public class BusinessIdentifier
    {
        /// <summary>
        /// No parameterless constructor is defined.
        /// </summary>
        public BusinessIdentifier(Guid databaseId, int businessId)
        {
            DatabaseId = databaseId;
            BusinessId = businessId;
        }

        [DataMember]
        public Guid DatabaseId { get; set; }
        [DataMember]
        public int BusinessId { get; set; }
    }
}
