/*
 * Serializable customer record holding address lines, city, postal code, mobile and telephone,
 * email, customer number, organization number and name in a fixed member order. CustomerNumber is
 * an int, so it is 0 when not set.
 */
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model.Invoices
{
    [DataContract]
    public class RallavikCustomer
    {
        [DataMember(Order = 1)]
        public string Address1 { get; set; }

        [DataMember(Order = 2)]
        public string Address2 { get; set; }

        [DataMember(Order = 3)]
        public string City { get; set; }

        [DataMember(Order = 4)]
        public string Mobile { get; set; }

        [DataMember(Order = 5)]
        public string Telephone { get; set; }

        [DataMember(Order = 6)]
        public string PostalCode { get; set; }

        [DataMember(Order = 7)]
        public string Email { get; set; }

        [DataMember(Order = 8)]
        public int CustomerNumber { get; set; }

        [DataMember(Order = 9)]
        public string OrganizationNumber { get; set; }

        [DataMember(Order = 10)]
        public string Name { get; set; }
    }
}
