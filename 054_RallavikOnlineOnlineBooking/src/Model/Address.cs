/*
 * Defines a postal address carried as a data-contract entity, and a plain transfer shape with the
 * same four address fields.
 */
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model
{
    [DataContract]
    public class Address : IEntity<int>

    {
        [DataMember(Order = 1)]
        public int Id { get; set; }

        [DataMember(Order = 2)]
        public string Address1 { get; set; }

        [DataMember(Order = 3)]
        public string Address2 { get; set; }

        [DataMember(Order = 4)]
        public string City { get; set; }

        [DataMember(Order = 5)]
        public string PostalCode { get; set; }
    }

    /// <summary>
    /// Id has no counterpart here, so it is lost when an Address is reduced to this shape.
    /// </summary>
    public class AddressDto
    {
        public string Address1 { get; set; }
        public string Address2 { get; set; }
        public string City { get; set; }
        public string PostalCode { get; set; }
    }
}
