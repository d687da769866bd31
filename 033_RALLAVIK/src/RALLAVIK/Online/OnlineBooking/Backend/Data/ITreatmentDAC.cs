using Rallavik.Online.OnlineBooking.Model;
using System.Linq;

namespace Rallavik.Online.OnlineBooking.Backend.Data
{
    /// <summary>
    /// Gives a query over treatments.
    /// </summary>
    public interface ITreatmentDAC
    {
        /// <summary>
        /// Gets queryable of all treatments in the database.
        /// </summary>
        IQueryable<Treatment> GetTreatments();
    }
}
