// For RemittanceResponse: the KI remittance response as it is serialized into the message (the counterpart of
// KiRemittance).
using System;
using System.Collections.ObjectModel;
using System.Xml.Serialization;

namespace OPUS.BusinessLogic.Entities
{
    /// <summary>
    /// Serialized under the root element KIRemittanceResponse; IsNullable = false means a null root
    /// is not written as an xsi:nil element.
    /// </summary>
    [Serializable]
    [XmlRoot(ElementName = "KIRemittanceResponse", IsNullable = false),
     XmlType(AnonymousType = true, TypeName = "KIRemittanceResponse")]
    public class KiRemittanceResponse
    {
        /// <summary>
        /// Diagnoses and CopyRecievers are read-only and created here, so they are never null;
        /// callers and XmlSerializer add items to the existing instance instead of replacing it.
        /// </summary>
        private readonly Collection<Diagnosis> _diagnoses = new Collection<Diagnosis>();
        /// <summary>
        /// Medications and AttachementIds have setters, so a whole collection can be swapped in;
        /// they start empty rather than null.
        /// </summary>
        private Collection<Medication> _medications = new Collection<Medication>();
        private readonly Collection<Reciever> _copyRecievers = new Collection<Reciever>();
        private Collection<Guid> _attachementIds = new Collection<Guid>();

        /// <summary>
        /// Both ids stay Guid.Empty unless set, and are written as they stand.
        /// </summary>
        public Guid RemittanceResponseID { get; set; }
        public Guid ParentRemittanceId { get; set; }
        public Sender Sender { get; set; }
        public Reciever Reciever { get; set; }

        public Collection<Reciever> CopyRecievers
        {
            get { return _copyRecievers; }
        }

        public RemittancePatient Patient { get; set; }
        public string PerformedTreatments { get; set; }
        public string RemittanceReason { get; set; }
        public string Assessment { get; set; }
        public string InformationToPatient { get; set; }
        public string Findings { get; set; }
        public string PreviousDisease { get; set; }
        public string Cave { get; set; }

        public Collection<Diagnosis> Diagnoses
        {
            get { return _diagnoses; }
        }

        public Collection<Medication> Medications
        {
            get { return _medications; }
            set { _medications = value; }
        }

        /// <summary>
        /// These dates are not nullable, so a response with no treatment period set carries
        /// DateTime.MinValue for both.
        /// </summary>
        public DateTime TreatmentStartDate { get; set; }
        public DateTime TreatmentEndDate { get; set; }
        public string RequestType { get; set; }
        public string Status { get; set; }

        public Collection<Guid> AttachementIds
        {
            get { return _attachementIds; }
            set { _attachementIds = value; }
        }
    }
}
