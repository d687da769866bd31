/*
 * Mobile application contract, version 1, that lists ReferralDTO entries for one person's
 * identification.
 */
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.DTO;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.ServiceContracts.Public.MobileApplication.v1
{
    public interface IReferralController
    {
        IEnumerable<ReferralDTO> GetReferrals(PersonalIdentification personalIdentification);
    }
}
