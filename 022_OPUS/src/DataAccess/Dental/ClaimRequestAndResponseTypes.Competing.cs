/*
 * Exposes three repeated XML elements as arrays for XmlSerializer, each backed by a private List
 * that code can change directly through a matching ignored property. Each array getter builds a
 * new copy from its list, and each setter adds to the list instead of replacing it.
 */
using System.Collections.Generic;
using System.Xml.Serialization;

namespace OPUS.DataAccess.Dental
{
    public class ClaimResponseType : ResponseType
    {
        List<clinicidgroup> clinicIDList = new List<clinicidgroup>();
        [XmlElement("clinic-id-group")]
        public clinicidgroup[] clinicidgroup
        {
            get { return clinicIDList.ToArray(); }
            // A null value leaves the list unchanged. Assigning twice keeps both batches, so {a}
            // then {b} gives {a, b}.
            set { if (value != null) { clinicIDList.AddRange(value); } }
        }
        /// <summary>
        /// Returns the live backing list, so items added here appear in the next serialized array.
        /// </summary>
        [XmlIgnore]
        public List<clinicidgroup> clinicidgroups => clinicIDList;
    }

    public class ClaimTypeReimbursement : ReimbursementType
    {
        List<ClaimTypeTreatment> treatmentsList = new List<ClaimTypeTreatment>();
        [XmlElement("treatment")]
        public ClaimTypeTreatment[] Treatment
        {
            get { return treatmentsList.ToArray(); }
            set { if (value != null) { treatmentsList.AddRange(value);  } }
        }
        [XmlIgnore]
        public List<ClaimTypeTreatment> Treatments => treatmentsList;
    }

    public partial class ClaimRequestType
    {
        List<SubmitClaimRequestTypeAtbusage> atbUsagesList = new List<SubmitClaimRequestTypeAtbusage>();
        [XmlElement("atb-usage")]
        public SubmitClaimRequestTypeAtbusage[] atbusage
        {
            get { return atbUsagesList.ToArray(); }
            // Appends like the other setters. Changes made to an array returned by the getter
            // never reach this list.
            set { if (value != null) { atbUsagesList.AddRange(value); } }
        }
        [XmlIgnore]
        public List<SubmitClaimRequestTypeAtbusage> atbusages => atbUsagesList;
    }
}
