/*
 * Consent to journal access, with an optional start date, an optional end date and its URL.
 */
using System;

namespace Rallavik.Online.OnlineBooking.Model.ToothInsurance
{
    public class JournalAccessConsent
    {
        public bool ConsentGiven { get; set; }
        public string ConsentUrl { get; set; }
        public DateTime? StartDate { get; set; }
        public DateTime? EndDate { get; set; }
    }
}
