/*
 * Extends PersonV2 with the guardian's linked patients, a HasGrantedAccess flag and a Kind number.
 */
using System.Collections.Generic;
using System.Linq;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model
{
    [DataContract]
    public class GuardianV2 : PersonV2
    {
        /// <summary>
        /// Starts as an empty sequence rather than null, so a new guardian can be enumerated
        /// without a null check.
        /// </summary>
        [DataMember(Order = 13)]
        public IEnumerable<GuardianPatientV2> Patients { get; set; } = Enumerable.Empty<GuardianPatientV2>();

        [DataMember(Order = 15)]
        public bool HasGrantedAccess { get; set; }

        [DataMember(Order = 16)]
        public int Kind { get; set; }
    }
}
