/*
 * Holds one remittance as a plain object marked for serialization, with an XML root name that
 * differs in case from the class name. Scalar details are auto-properties. Diagnoses, medications,
 * copy receivers and attachment ids live in collections created with the object, so they are
 * non-null on a fresh instance.
 */
using System;
using System.Collections.ObjectModel;
using OPUS.BusinessLogic.Enums;
using System.Xml.Serialization;

namespace OPUS.BusinessLogic.Entities
{
    [Serializable]
    [XmlRoot(ElementName="KIRemittance", IsNullable=false),
     XmlType(AnonymousType=true, TypeName="KIRemittance")]
    public class KiRemittance
    {
        /// <summary>
        /// Readonly field behind a get-only property: callers fill diagnoses by adding to this one
        /// collection, and XmlSerializer also fills get-only collection properties by adding items.
        /// </summary>
        private readonly Collection<Diagnosis> _diagnoses = new Collection<Diagnosis>();
        /// <summary>
        /// Unlike the diagnoses, this collection can be replaced through its setter, which also
        /// accepts null.
        /// </summary>
        private Collection<Medication> _medications = new Collection<Medication>();

        private readonly Collection<Reciever> _copyRecievers =
            new Collection<Reciever>();

        private Collection<Guid> _attachementsIds = new Collection<Guid>();

        public string Cave { get; set; }

        public DateTime CreatedDate { get; set; }

        public string CurrentProblem { get; set; }

        public Collection<Diagnosis> Diagnoses
        {
            get
            {
                return _diagnoses;
            }
        }

        public string Findings { get; set; }

        public Guid ID { get; set; }

        public Collection<Medication> Medications
        {
            get { return _medications; }
            set { _medications = value; }
        }

        public RemittancePatient Patient { get; set; }

        public string PreferredTreatment { get; set; }

        public string PreviousDisease { get; set; }

        public string Priority { get; set; }

        public string OtherInformation { get; set; }

        public Reciever Reciever { get; set; }

        public Collection<Reciever> CopyRecievers
        {
            get { return _copyRecievers; }
        }

        public RemittanceStatusEnum RemittanceStatus { get; set; }

        public string RemittanceType { get; set; }

        public Sender Sender { get; set; }

        public decimal TreatmentFee { get; set; }

        public Collection<Guid> AttachementsIds
        {
            get { return _attachementsIds; }
            set { _attachementsIds = value; }
        }

        public string ServType { get; set; }
    }
}
