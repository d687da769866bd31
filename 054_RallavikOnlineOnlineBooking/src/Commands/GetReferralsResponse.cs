/*
 * Returns referrals as an IEnumerable, so callers get no count or index without enumerating it.
 */
using Rallavik.Online.OnlineBooking.Model;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Commands
{
    [DataContract]
    public sealed class GetReferralsResponse : Response
    {
        [DataMember(Order = 1)]
        public IEnumerable<Referral> Referrals { get; set; }
    }
}
