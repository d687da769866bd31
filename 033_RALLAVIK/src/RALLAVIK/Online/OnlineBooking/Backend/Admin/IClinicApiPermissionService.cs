/*
 * Contract for listing and saving per-clinic API permissions, listing clinics, and an
 * initialization step with a check for whether the database needs updating.
 */
using System.Collections.Generic;
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Backend.Entities;

namespace Rallavik.Online.OnlineBooking.Backend.Admin
{
    public interface IClinicApiPermissionService
    {
        IEnumerable<ClinicApiPermission> ListPermissions();
        void UpdatePermsisions(IEnumerable<ClinicApiPermission> permissions);
        void EnsureInitialized();
        IEnumerable<Clinic> GetClinics();
        bool DatabaseUpdateNeeded();
    }
}
