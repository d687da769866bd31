/*
 * Contract returning the referrals for a patient, who is looked up by personal identification.
 */
using Rallavik.Online.OnlineBooking.Model;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.Backend.Business {
    public interface IReferralsController {
        IEnumerable<Referral> GetReferralsForPatient(PersonalIdentification personalIdentification);
    }
}
