using Rallavik.Online.OnlineBooking.Backend.Entities.Orm;
using System.Collections.Generic;
using System.ServiceModel;

namespace Rallavik.Online.OnlineBooking.Backend.Services
{
    /// <summary>
    /// Provides methods for managing certificate. 
    /// </summary>
    public interface ICertificateService
    {
        /// <summary>
        /// Gets the Social Insurance Office certificate.
        /// </summary>
        /// <returns>The Social Insurance Office certificate.</returns>
        Certificate GetSioCertificate();

        /// <summary>
        /// Gets all Social Insurance Office certificates (valid and invalid).
        /// </summary>
        /// <returns> A list of certificates. If no certificates exist, an empty list is returned.</returns>
        List<Certificate> GetAllSioCertificates();
    }
}
