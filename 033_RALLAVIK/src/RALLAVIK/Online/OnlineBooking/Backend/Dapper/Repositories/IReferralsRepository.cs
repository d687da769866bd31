using System.Collections.Generic;
using Rallavik.Online.OnlineBooking.Model;
using Dapper;
using Rallavik.Online.OnlineBooking.Backend.Entities;
using System.Data.Common;
using Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    /// <summary>
    /// Data access for referrals keyed by int.
    /// </summary>
    public interface IReferralsRepository : IRepository<Referral, int>
    {
        /// <summary>
        /// Gets all referrals for a specific patient id
        /// </summary>
        /// <param name="id">The Id of the patient</param>
        IEnumerable<Referral> GetReferrals(int id);
    }
}
