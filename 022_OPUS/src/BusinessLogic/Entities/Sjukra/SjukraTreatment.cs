using OPUS.BusinessLogic.Migrated.OPUS.General;
using System;

namespace OPUS.BusinessLogic.Entities.Sjukra
{
    /// <summary>
    /// Data object representing a dental treatment
    /// requested to be confirmed/denied for reimbursement by Sjuktratryggingar.
    /// </summary>
    public class SjukraTreatment
    {
        /// <summary>
        /// Constructor that initializes the data with default values.
        /// </summary>
        public SjukraTreatment()
        {
            // Five flags, one per surface in the order O, M, D, B, L listed on ToothSurfaces.
            // Every flag starts false, so a new treatment touches no surface until one is set. The
            // setter is private, so callers change single elements and never replace the array.
            ToothSurfaces = new bool[5];
        }

        /// <summary>
        /// The SSN of the dentist that initially performed the treatment.
        /// </summary>
        public string DentistSsn { get; set; }

        /// <summary>
        /// The SSN of the patient on whom the treatment was performed.
        /// </summary>
        public string PatientSsn { get; set; }

        /// <summary>
        /// The total price of the treatment as seen by the dentitst
        /// in <b>whole</b> icelandic kronur.
        /// </summary>
        public int TotalTreatmentPrice { get; set; }

        /// <summary>
        /// The amount of kronur the dentist requested to be compensated
        /// for this treatment e.g. the total amount as which the treatment was
        /// actually invoiced without the patient's contribution, in <b>whole</b>
        /// icelandic kronur.
        /// </summary>
        public int RequestedCompensation { get; set; }

        /// <summary>
        /// The reference price set by Sjukra for the treatment, i.e. the maximum
        /// amount of whole kronur that Sjukra will consider in the compensation.
        /// </summary>
        public int SjukraReferencePrice { get; set; }

        /// <summary>
        /// A concatenated string representing the surface spot of the treatment.
        /// </summary>
        public string ToothSurface { get; set; }

        /// <summary>
        /// True if the root surface of the tooth has been worked on.
        /// </summary>
        public bool RootSurface { get; set; }

        /// <summary>
        /// The identifier of the tooth.
        /// </summary>
        public string ToothNumber { get; set; }

        /// <summary>
        /// Number of times the treatment has been performed on the same tooth surface.
        /// </summary>
        public int Count { get; set; }

        /// <summary>
        /// The date of the treatment as entered by the dentist.
        /// </summary>
        public DateTime TreatmentDate { get; set; }

        /// <summary>
        /// The Delta journal code registered in OPUS.
        /// </summary>
        public string DentistTreatmentCode { get; set; }

        /// <summary>
        /// The key code used in the Sjukra API that maps to and from
        /// the Delta journal code of the treatment.
        /// </summary>
        public string SjukraTreatmentCode { get; set; }

        /// <summary>
        /// The journal id of the treatment.
        /// </summary>
        public int RecordId { get; set; }

        /// <summary>
        /// Representation of the tooth surfaces in an array:
        /// 
        /// <code>
        /// ToothSurfaces[0] = O
        /// ToothSurfaces[1] = M
        /// ToothSurfaces[2] = D
        /// ToothSurfaces[3] = B
        /// ToothSurfaces[4] = L
        /// </code>
        /// where <b>true</b> means the surface spot is affected by the treatment.
        /// </summary>
        public bool[] ToothSurfaces { get; private set; }

        /// <summary>
        /// True if this treatment can be set to "Compensate" based on the rules below:
        /// - SjukraCode must not be null or empty.
        /// - Patient's compensation category must not be NOSJUKRA.
        /// - The treatment must not be restored.
        /// </summary>
        public bool CanBeTreatmentBeCompensated
        {
            // Computed on every read and never stored, so it always reflects the current
            // SjukraTreatmentCode, CompensationCategory and Restored values.
            get { return CheckCanTreatmentBeCompensated(); }
        }

        /// <summary>
        /// See CanBeTreatmentBeCompensated for details on the logic used in the check.
        /// </summary>
        private bool CheckCanTreatmentBeCompensated()
        {
            // A code that is only whitespace counts as missing. A null CompensationCategory does
            // not block compensation; only the NOSJUKRA value does.
            if (String.IsNullOrWhiteSpace(SjukraTreatmentCode) || CompensationCategory == PatientClassIs.NOSJUKRA)
                return false;

            // Checked last, so a restored treatment is refused even when its code and category
            // would pass.
            return !Restored;
        }

        /// <summary>
        /// The percentage the patient will receive compensation based on the
        /// compensation category.
        /// </summary>
        public int CompensationPercentage { get; set; }

        /// <summary>
        /// The description of the Sjukra treatment code as displayed in the Sjukra API.
        /// </summary>
        public string SjukraTreatmentName { get; set; }

        /// <summary>
        /// The patient's compensation category for this SjukraClaim.
        /// Not that this category can change at any point, also after
        /// an OPUS user has validated the claim. This is for historical purposes.
        /// </summary>
        public PatientClassIs? CompensationCategory { get; set; }

        /// <summary>
        /// The treatment has been deleted by deleted password that is built
        /// into the external code identifier. This treatments is supposed to be
        /// present in the XML if the user restored the treatment by accident.
        /// For a treatment validation this should never be present.
        /// </summary>
        public bool Restored { get; set; }
    }
}
