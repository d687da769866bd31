using System.Collections.Generic;
using Rallavik.Online.OnlineBooking.Enums;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Services
{
    /// <summary>
    /// Manages per-clinic API permissions and whether consent has been granted.
    /// </summary>
    public interface IClinicApiPermissionService
    {
        /// <summary>
        /// Returns all stored clinic permissions.
        /// </summary>
        IEnumerable<ClinicApiPermission> ListPermissions();

        /// <summary>
        /// Returns a list of clinic IDs where granting the requested permission type on the database is allowed.
        /// For example, if requested permission is ConsentToInsuranceRegistration, then database must have MarketPlan.AllowInsuranceRegistrationPerClinic = true.
        /// </summary>
        /// <param name="requestedPermissionType">The Permission Type that determines which settings should be checked.</param>
        /// <returns>A list of clinic ids where the provided permission type applies.</returns>
        IEnumerable<int> GetClinicIdsWithConsentTo(ClinicApiPermissionType requestedPermissionType);

        /// <summary>
        /// Checks if the provided permission type is granted for the provided clinic.
        /// </summary>
        /// <param name="businessId">The clinic business ID.</param>
        /// <param name="permissionType">The permission type.</param>
        /// <returns>True if permission is granted. False otherwise.</returns>
        bool IsPermissionGranted(int businessId, ClinicApiPermissionType permissionType);

        /// <summary>
        /// Checks if the provided permission type is granted for the provided clinic.
        /// </summary>
        /// <param name="businessId">The clinic business ID.</param>
        /// <param name="permissionType">The permission type.</param>
        /// <exception cref="FaultException{OnlineBookingFault}">Throws an exception if the provided permission is not granted.</exception>
        void EnsurePermissionGranted(int businessId, ClinicApiPermissionType permissionType);

        /// <summary>
        /// Inserts new permissions or updates existing ones, storing the clinic settings given with
        /// them.
        /// </summary>
        void UpsertPermissions(List<ClinicApiPermission> permissions, List<ClinicSetting> settings);

        /// <summary>
        /// Finds all clinics in database where MarketsPlan.ManageApiPermissions setting is 1.
        /// </summary>
        /// <returns>A list of clinic.</returns>
        IEnumerable<Clinic> GetClinics();

        /// <summary>
        /// Checks if database update is needed. This compares the provided version with the database version.
        /// </summary>
        /// <param name="databaseVersion">output value for what version is present in the database.</param>
        /// <returns>True if login should be blocked and database updated needed.</returns>
        bool DatabaseUpdateNeeded(out System.Version databaseVersion);
    }
}
