/*
 * Public contract that lists treatments, optionally narrowed by clinic id and clinician id, both
 * defaulting to null.
 */
using System.Collections.Generic;
using Rallavik.Online.OnlineBooking.Model.DTO;

namespace Rallavik.Online.OnlineBooking.ServiceContracts.Public.v1
{
    public interface ITreatmentController
    {
        IEnumerable<TreatmentDTO> GetTreatments(string clinicID = null, int? clinicianID = null);
    }
}
