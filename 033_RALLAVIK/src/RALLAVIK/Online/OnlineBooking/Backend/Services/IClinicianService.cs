using System.ServiceModel;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Services
{
    /// <summary>
    /// Provides methods to manage clinicians.
    /// </summary>
    public interface IClinicianService
    {
        /// <summary>
        /// Gets the business responsible clinician's SSN for the given business ID.
        /// </summary>
        /// <param name="businessId">Business ID of the clinic that the queried clinician is responsible for.</param>        
        /// <returns>Business responsible clinician's SSN for the given business ID.</returns>
        string GetBusinessResponsibleClinicianSSN(int businessId);
    }
}
