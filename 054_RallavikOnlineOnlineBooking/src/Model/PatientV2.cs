using System.Collections.Generic;
using System.Linq;
using System.Runtime.Serialization;
using Rallavik.Online.Infrastructure.Extensions;

namespace Rallavik.Online.OnlineBooking.Model
{
    /// <summary>
    /// Class for representing a patient in Online
    /// </summary>
    [DataContract]
    public class PatientV2 : PersonV2
    {
        /// <summary>
        /// Guardians of the patient
        /// </summary>
        [DataMember(Order = 20)]
        public IEnumerable<GuardianV2> Guardians { get; set; } = Enumerable.Empty<GuardianV2>();

        /// <summary>
        /// System generated identification ( standard for all tables concerning patient / guardian )
        /// </summary>
        [DataMember(Order = 21)]
        public int? CustomerNumber { get; set; }

        /// <summary>
        /// System generated identification ( standard for all tables concerning patient / guardian )
        /// 
        /// Note: indicates if patient is invoicing different from responsible guardian
        ///       if null or 0 the patient is responsible for its own financial obligations
        /// </summary>
        [DataMember(Order = 22)]
        public int? InvoicedGuardianId { get; set; }

        /// <summary>
        /// True only for a value above 0; null, 0 or a negative id mean the patient pays for
        /// themselves.
        /// </summary>
        public bool IsInvoicingCustomGuardian => InvoicedGuardianId.HasValueAnd(x => x > 0);

        public override void Anonymize()
        {
            // Base runs first so names, birth date and contact fields are cleared before guardians
            // are detached.
            base.Anonymize();
            RemoveGuardians();
        }

        /// <summary>
        /// Replaces the list with an empty sequence rather than null, so callers can enumerate
        /// without a null check; the guardian objects themselves are not anonymized.
        /// </summary>
        public void RemoveGuardians() => Guardians = Enumerable.Empty<GuardianV2>();
    }
}
