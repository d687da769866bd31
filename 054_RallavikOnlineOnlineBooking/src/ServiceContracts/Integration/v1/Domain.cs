/*
 * Carries a domain name and an owning account id across the integration contract. The name is
 * stored lowercased with the invariant culture, and null stays null.
 */
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.ServiceContracts.Integration.v1
{
    [DataContract]
    public class Domain
    {
        private string _Name;
        [DataMember(Order = 1)]
        public string Name
        { 
            get { return _Name; }
            set { _Name = (value == null) ? null : value.ToLowerInvariant(); }
        }
        [DataMember(Order = 2)]
        public System.Guid AccountID
        { get; set; }
    }
}
