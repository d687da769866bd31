/*
 * Internal repository for per-clinic API permissions. It checks or enforces a grant, lists the
 * clinics that have consented, upserts permissions with their settings, generates default
 * permissions and reads opt-in settings.
 */
using Rallavik.Online.OnlineBooking.Enums;
using Rallavik.Online.OnlineBooking.Model;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    internal interface IClinicApiPermissionRepository
    {
        bool IsPermissionGranted(int businessId, ClinicApiPermissionType requestedPermission);

        /// <summary>
        /// Returns nothing, so unlike IsPermissionGranted it cannot signal a missing grant through
        /// its return value.
        /// </summary>
        void EnsurePermissionGranted(int businessId, ClinicApiPermissionType requestedPermission);
        IEnumerable<int> GetClinicIdsWithConsentTo(ClinicApiPermissionType requestedPermissionType);
        void UpsertPermissions(List<ClinicApiPermission> permission, List<ClinicSetting> settings);
        IEnumerable<ClinicApiPermission> GetPermissions();
        void GenerateDefaultPermissions();
        IEnumerable<ClinicSetting> GetOptinSettingsForClinic(int clinicId);
        IEnumerable<ClinicSetting> ListOptinClinicSettings();
    }

}
