using System;
using System.Collections.Generic;
using System.Linq;

namespace OPUS.BusinessLogic.Entities.Sjukra
{

    /// <summary>
    /// Data object representing a collection of treatments that a
    /// dentist wishes to get compensated for.
    /// </summary>
    public class SjukraClaim
    {
        /// <summary>
        /// The name of the business as registered by Sjukra.
        /// </summary>
        public string BusinessName { get; set; }

        /// <summary>
        /// The SSN of the organization as it is registered in Sjukra.
        /// </summary>
        public string BusinessSSN { get; set; }

        /// <summary>
        /// The name of the dentist as registered in Sjukra. Must not be provided
        /// and only serves an informational purpose.
        /// </summary>
        public string DentistName { get; set; }

        /// <summary>
        /// The SSN of the dentist as it is registered in Sjukra
        /// (possibly under a different identifier than the dentist's OPUS's user code).
        /// </summary>
        public string DentistSSN { get; set; }

        /// <summary>
        /// The number of the invoice.
        /// </summary>
        public string InvoiceNumber { get; set; }

        /// <summary>
        /// The id of the patient as it is registered in OPUS.
        /// </summary>
        public int PatientId { get; set; }

        /// <summary>
        /// The name of the patient as registered in OPUS.
        /// Must not be provided and only serves an informational purpose.
        /// </summary>
        public string PatientName { get; set; }

        /// <summary>
        /// The SSN of the patient as it is registered in Sjukra.
        /// Can differ from the SSN on file in OPUS for foreign patients.
        /// </summary>
        public string PatientSSN { get; set; }

        /// <summary>
        /// The id of the invoice as it is registered in OPUS (and possibly by Sjukra).
        /// </summary>
        public int RecordId { get; set; }

        /// <summary>
        /// The date the invoice was registered.
        /// </summary>
        public DateTime JournalDate { get; set; }

        /// <summary>
        /// The sum of reimbursement the dentist submitted with this claim.
        /// </summary>
        public decimal OriginalTotalCompensationAmount { get; set; }

        /// <summary>
        /// The sum of the requested compensation of all treatments in this claim.
        /// </summary>
        public decimal TotalCompensationAmount
        {
            get
            {
                // An unset Treatments collection gives 0 rather than throwing.
                if (Treatments == null)
                    return Decimal.Zero;

                // The int amounts are summed first and then widened to decimal. For example, 1000
                // + 2500 + 0 gives 3500. LINQ's integer Sum is checked, so a total beyond int
                // range throws OverflowException. The property is recomputed on each read and can
                // differ from OriginalTotalCompensationAmount.
                return Treatments.Sum(treatment => treatment.RequestedCompensation);
            }
        }

        /// <summary>
        /// A collection of treatments performed on the same date.
        /// </summary>
        public IEnumerable<SjukraTreatment> Treatments { get; set; }

        /// <summary>
        /// The id of the web service call done by the dentist used to populate this object.
        /// </summary>
        public int WebServiceRequestId { get; set; }

        /// <summary>
        /// The id of the web service response (from Sjukra) done to validate the treatments in this object.
        /// </summary>
        public int ClaimResponseId { get; set; }

        /// <summary>
        /// Despite the name, this method keeps the treatments to submit. Only those whose
        /// CompensationCategory is set and is not NOSJUKRA stay. Treatments with a null category
        /// are dropped as well. A null Treatments is left as null.
        /// </summary>
        public void RemoveNoSjukraTreatments()
        {
            // The kept treatments are copied into a new list, so the enumeration never runs over a
            // collection that is being changed.
            List<SjukraTreatment> removedTreatments = new List<SjukraTreatment>();
            if (Treatments != null)
            {
                foreach (SjukraTreatment treatment in Treatments)
                {
                    if (treatment.CompensationCategory != null)
                    {
                        if (treatment.CompensationCategory != OPUS.BusinessLogic.Migrated.OPUS.General.PatientClassIs.NOSJUKRA)
                        {
                            removedTreatments.Add(treatment);
                        }
                    }
                }
                // The property is replaced with a List. If the original sequence was lazy, it is
                // enumerated once here and then never again.
                Treatments = removedTreatments;
            }
        }
    }
}
