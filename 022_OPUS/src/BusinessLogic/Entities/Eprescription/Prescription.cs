/*
 * Carries prescription data as settable properties. It also provides an equality comparer that
 * treats two prescriptions as equal when their RegistrationType and the ToString text of their
 * Item match. Other fields are ignored by the comparer.
 */
using System;
using System.Collections.Generic;
using OPUS.BusinessLogic.Entities.EprescriptionFi;
using OPUS.BusinessLogic.Entities.Eprescription;

namespace OPUS.BusinessLogic.Entities.Eprescription
{
    public class Prescription
    {
        public string Id { get; set; }
        public string LibId { get; set; }
        public string VibStatus { get; set; }
        public object Item { get; set; }
        public string ResponsibleCareTaker { get; set; }
        public string InstitutedBy { get; set; }
        public DateTime? InstitutingDate { get; set; }
        public string PreviousReseptId { get; set; }
        public EprescriptionRegistrationType RegistrationType { get; set; }
        public string CardDose { get; set; }
        public DateTime? PrescribingDate { get; set; }
        public string ProductName { get; set; }
        public string Stregth { get; set; }
        public string PharmaceuticalForm { get; set; }
        /// <summary>
        /// Unlike the other dates this one is not nullable, so an unset value reads as
        /// DateTime.MinValue.
        /// </summary>
        public DateTime DiscontinuationDate { get; set; }
        public string DiscontinuationReason { get; set; }
        public string DiscontinuationBy { get; set; }
        public bool? DiscontinuationDraft { get; set; }
        public int OpusJournalRecordID { get; set; }
        public string RegisteredBy { get; set; }
        public string Prescriber { get; set; }
        public string ApprovedBy { get; set; }
        public EPrescriptionType PrescriptionType { get; set; }
        public string Usage { get; set; }
        public string UsageArea { get; set; }
        public bool? Draft { get; set; }
        
    }
    public class PrescriptionRegTypeComparer: IEqualityComparer<Prescription>
    {
        /// <summary>
        /// Both prescriptions and their Item must be non-null. For an Item type that does not
        /// override ToString, the text compared is its type name.
        /// </summary>
        public bool Equals(Prescription x, Prescription y)
        {
            return x.RegistrationType == y.RegistrationType && 
                x.Item.ToString() == y.Item.ToString();
        }

        /// <summary>
        /// Hashing on RegistrationType alone keeps any two equal prescriptions in the same bucket,
        /// because equality requires matching types.
        /// </summary>
        public int GetHashCode(Prescription obj)
        {
            return obj.RegistrationType.GetHashCode();
            
        }
    }
}
