/*
 * Serializable organization contact with email, two address lines, zip code and city, in a fixed
 * member order.
 */
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model.Invoices
{
    [DataContract]
    public class OrganizationContact
    {
        [DataMember(Order = 1)]
        public string Email { get; set; }

        [DataMember(Order = 2)]
        public string Address1 { get; set; }

        [DataMember(Order = 3)]
        public string Address2 { get; set; }

        [DataMember(Order = 4)]
        public string Zip { get; set; }

        [DataMember(Order = 5)]
        public string City { get; set; }
    }
}
