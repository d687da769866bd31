using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model.Journal
{
    /// <summary>
    /// Criteria for a journal search. The search may only run after Validate has passed.
    /// </summary>
    [DataContract]
    public class JournalSearchCriteria
    {
        /// <summary>
        /// Search by customer id. PersonalNumber stays null.
        /// </summary>
        public JournalSearchCriteria(int customerId)
        {
            CustomerId = customerId;
        }

        /// <summary>
        /// Search by personal number. CustomerId stays 0.
        /// </summary>
        public JournalSearchCriteria(PersonalIdentification personalNumber)
        {
            PersonalNumber = personalNumber;
        }

        /// <summary>
        /// This has no DataMember, so it is not part of the serialized contract. It is 0 on any
        /// instance built by deserialization.
        /// </summary>
        public int CustomerId { get; set; }

        /// <summary>
        /// Only entries with one of these statuses will be returned from search.
        /// </summary>
        [DataMember]
        public IEnumerable<JournalEntryStatus> StatusesToInclude { get; set; }

        /// <summary>
        /// If only entries from a certain date shall be included in result 
        /// </summary>
        [DataMember]
        public DateTime? FromDate { get; set; }

        /// <summary>
        /// If only entries to a certain date shall be included in result
        /// </summary>
        [DataMember]
        public DateTime? ToDate { get; set; }

        [DataMember]
        public PersonalIdentification PersonalNumber { get; set; }

        /// <summary>
        /// Throws InvalidOperationException if the date range is reversed or no status is given.
        /// </summary>
        public void Validate()
        {
            // Equal dates pass. If either date is null, that end of the range is open and no check
            // is made.
            if (ToDate != null && FromDate != null && ToDate < FromDate)
            {
                throw new InvalidOperationException("FromDate must be before ToDate");
            }
            // StatusesToInclude must be set. An empty list is rejected here, and a null list makes
            // Any throw ArgumentNullException.
            if (!StatusesToInclude.Any())
            {
                throw new InvalidOperationException("At least one status must be included.");
            }
        }
    }
}
