/*
 * Data contract pairing a Patient with a guardian-access flag.
 */
using System.Runtime.Serialization;
using System.Web;

namespace Rallavik.Online.OnlineBooking.Model
{
    [DataContract]
    public class GuardianPatient
    {
        public GuardianPatient()
        {

        }

        [DataMember(Order = 1)]
        public Patient Patient { get; set; }

        /// <summary>
        /// Shares Order 1 with Patient, so these two members are ordered alphabetically.
        /// </summary>
        [DataMember(Order = 1)]
        public bool GuardianAccess { get; set; }
    }
}
