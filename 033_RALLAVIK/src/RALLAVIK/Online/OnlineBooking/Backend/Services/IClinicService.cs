using System.Collections.Generic;
using System.ServiceModel;
using Rallavik.Online.OnlineBooking.Enums;
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.Orm;

namespace Rallavik.Online.OnlineBooking.Backend.Services
{
    /// <summary>
    /// Provides methods to manage clinics.
    /// </summary>
    public interface IClinicService
    {
        /// <summary>
        /// Gets the clinic number for the clinic.
        /// </summary>
        /// <param name="businessId">The clinic business ID.</param>        
        string GetClinicNumber(int businessId);

        /// <summary>
        /// Gets the clinics available for patients (online booking active) in the RALLAVIK database
        /// </summary>
        /// <param name="clinicId">Clinic identifier if settings for only specific clinic should be returned; otherwise, null.</param>
        /// <returns>List of settings for all clinics available for patient in RALLAVIK database.</returns>
        IList<ClinicV2> GetDetailedClinics(int? clinicId = null);

        /// <summary>
        /// Gets all clinics in the database that have the specified permission enabled
        /// </summary>
        /// <param name="permission">The permission type to check for on the clinics</param>
        /// <returns>A list of <see cref="ClinicV2"/> </returns>
        IList<ClinicV2> GetDetailedClinicsForPermission(ClinicApiPermissionType permission);
    }
}
