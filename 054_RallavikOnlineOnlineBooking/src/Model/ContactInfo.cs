/*
 * Contact details for a person as a data-contract entity, with an Address created up front so a
 * new instance does not start with a null address.
 */
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model
{
    [DataContract]
    public class ContactInfo : IEntity<int>
    {
        [DataMember(Order = 1)]
        public int Id { get; set; }
        [DataMember(Order = 2)]
        public string Email { get; set; }
        [DataMember(Order = 3)]
        public string MobilePhone { get; set; }
        [DataMember(Order = 4)]
        public string HomePhone { get; set; }
        [DataMember(Order = 5)]
        public string WorkPhone { get; set; }
        [DataMember(Order = 6)]
        public string Fax { get; set; }

        [DataMember(Order = 7)] public Address Address { get; set; } = new Address();

        /// <summary>
        /// Nulls the address, mobile phone and email; it is virtual so derived contact types can
        /// clear more.
        /// </summary>
        public virtual void Anonymize()
        {
            Address = null;
            MobilePhone = null;
            Email = null;
        }
    }
}
