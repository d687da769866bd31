using System;
using System.Linq;

namespace OPUS.BusinessLogic.Entities
{
    /// <summary>
    /// Entity object ment for arranging criteria in GlobalSearch. 
    /// The object is not externaly validated it is up to component providing service to construct it in a valid state. 
    /// </summary>
    public class GlobalSearchCriteria
    {
        /// <summary>
        /// Organization name or partial organization name.
        /// </summary>
        public string Organization { get; set; }
        /// <summary>
        /// Business name or partial business name.
        /// </summary>
        public string Business { get; set; }
        /// <summary>
        /// Employee or partial employee name.
        /// </summary>
        public string Employee { get; set; }
        /// <summary>
        /// FromDate used in search
        /// </summary>
        public DateTime FromDate { get; set; }
        /// <summary>
        /// ToDate used in search
        /// </summary>
        public DateTime ToDate { get; set; }
        /// <summary>
        /// The encounter selected for filtering from the mini-EPR
        /// </summary>
        public int ActivePatientId { get; set; }

        /// <summary>
        /// HER-id of the service used to narrow the search. On its own it does not turn on service
        /// filtering; ServiceName must be set too.
        /// </summary>
        public string ServiceHerId { get; set; }

        public string ServiceName { get; set; }

        /// <summary>
        /// True only when both ServiceHerId and ServiceName are non-null and non-empty. Either one
        /// missing or empty turns the filter off, so both must be cleared or set together.
        /// </summary>
        public bool TbaFilter
        {
            get
            {
                return !string.IsNullOrEmpty(ServiceHerId) && !string.IsNullOrEmpty(ServiceName);
            }
        }
    }
}
