/*
 * Adds a company name and organization number to the address and contact fields inherited from
 * MainActor.
 */
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model
{
    [DataContract]
    public class CompanyV2 : MainActor
    {
        [DataMember(Order = 10)] 
        public string Name { get; set; }

        [DataMember(Order = 11)] 
        public string OrganizationNumber { get; set; }
    }
}
