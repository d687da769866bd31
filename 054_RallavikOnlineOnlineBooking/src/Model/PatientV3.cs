/*
 * Patient form of the person entity, with a required responsible clinician, organization details,
 * and an actor type and invoiced guardian that are not serialized.
 */
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model
{
    [DataContract]
    public class PatientV3 : PersonV3
    {
        [DataMember(Order = 6)]
        public int ResponsibleClinicianId { get; set; }

        [DataMember(Order = 7)]
        public string OrganizationNumber { get; set; }

        [DataMember(Order = 8)]
        public string OrganizationName { get; set; }

        public int ActorType { get; set; }

        public int? InvoicedGuardianId { get; set; }

        /// <summary>
        /// Adds nothing to the base, which already drops names, birth date, SSN and all contact
        /// data.
        /// </summary>
        public override void Anonymize()
        {
            base.Anonymize();
        }
    }
}
