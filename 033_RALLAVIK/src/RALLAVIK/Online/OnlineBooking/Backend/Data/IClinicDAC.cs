/*
 * Clinic access contract that returns an IQueryable, so callers can compose further filters before
 * the query executes.
 */
using Rallavik.Online.OnlineBooking.Model;
using System.Linq;
using Rallavik.Online.OnlineBooking.Backend.Entities;

namespace Rallavik.Online.OnlineBooking.Backend.Data
{
    public interface IClinicDAC
    {
        /// <summary>
        /// includeInactive is false when omitted.
        /// </summary>
        IQueryable<Clinic> GetClinics(bool includeInactive = false);
    }
}
