/*
 * Holds the criteria for a duplicate-actor search: a score, a personal number, an optional birth
 * date, the FNSND and LNSND values and an address protection flag.
 */
using System;

namespace OPUS.BusinessLogic.Entities {
    public class MainActorDuplicatesRequest {
        public string Score              { get; set; }
        public string PersonalNo         { get; set; }
        public DateTime? BirthDate       { get; set; }
        public string FNSND              { get; set; }
        public string LNSND              { get; set; }
        public bool IncludeAddressProtection { get; set; }
    }
}
