/*
 * Customer form of the person entity, adding an optional responsible clinician and organization
 * details, plus a separate invoicing-details shape.
 */
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model
{
    [DataContract]
    public class Customer : PersonV3
    {
        /// <summary>
        /// Orders 6 to 8 follow the base class's 0 to 5; ActorType below has no DataMember, so it
        /// is not serialized.
        /// </summary>
        [DataMember(Order = 6)]
        public int? ResponsibleClinicianId { get; set; }

        [DataMember(Order = 7)]
        public string OrganizationNumber { get; set; }

        [DataMember(Order = 8)]
        public string OrganizationName { get; set; }

        public int ActorType { get; set; }

        public override void Anonymize()
        {
            base.Anonymize();
        }
    }

    public class InvoicingInfo
    {
        public string OrganizationName { get; set; }
        public string OrganizationNumber { get; set; }
        public string AccountNumber { get; set; }
    }

}
