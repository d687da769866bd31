using System;

namespace OPUS.BusinessLogic.Entities.SFM
{
    /// <summary>
    /// The class presents responses in SFM SAGA that have to do with Allergies
    /// </summary>
    public class Allergy
    {
        public string ClinicalStatusCode { get; set; }

        public string CriticalityCode { get; set; }

        public string Medicine { get; set; }

        public string Reaction { get; set; }

        public string Note { get; set; }

        public string OnSetDateTime { get; set; }

        /// <summary>
        /// Nullable so that a missing onset age stays apart from an age of zero.
        /// </summary>
        public int? OnSetAge { get; set; }

        public string Source { get; set; }

        public string VerificationCode { get; set; }

        /// <summary>
        /// Nullable, unlike the recorded date in the JSON models, so a missing date can be shown as
        /// absent.
        /// </summary>
        public DateTime? RecordedDate { get; set; }

        public bool ActiveSubstance { get; set; }

        /// <summary>
        /// Nullable so that "unknown" differs from false, while ActiveSubstance defaults to false.
        /// </summary>
        public bool? InactiveIngredient { get; set; }
    }
}
