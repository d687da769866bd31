/*
 * Reads and writes per-clinic API permissions in BusinessAPIPermission and two opt-in settings in
 * RegSetting through the injected IDbContext. Permissions are stored under their enum names.
 * EnsurePermissionGranted builds on IsPermissionGranted and turns a false result into a
 * ForbiddenException. UpsertPermissions writes both tables, updating each row and inserting it
 * when the update touches nothing. The two opt-in reads share one base query; the per-clinic read
 * adds a clinic filter and fills in defaults for settings that are not stored.
 */
using Rallavik.Online.OnlineBooking.Enums;
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.Infrastructure.Exceptions;
using System.Collections.Generic;
using System.Linq;
using System;
using System.Text;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public class ClinicApiPermissionRepository : IClinicApiPermissionRepository
    {
        /// <summary>
        /// Base opt-in query shared by both setting reads. NULLIF turns a stored empty string back
        /// into null, which reverses the empty-string write in UpsertPermissions. The query ends
        /// inside its WHERE clause so that GetOptinSettingsForClinic can append an AND condition.
        /// </summary>
        private const string GetOverrideSettingsQuery = @"
SELECT Business_ID AS ClinicId
      ,Setting_ID AS SettingType
      ,COALESCE(NULLIF(SettingValue,''), null) SettingValue 
FROM RegSetting 
WHERE Setting_ID IN (417, 418)
";
        private readonly IDbContext _context;

        public ClinicApiPermissionRepository(IDbContext context)
        {
            _context = context;
        }

        public void GenerateDefaultPermissions()
        {
            // Builds one parameter object for each enum name except "Undefined", so the insert
            // below is executed once per permission name.
            var permissionTypesWithoutUndefined = Enum.GetNames(typeof(ClinicApiPermissionType))
                .Where(x => !x.Equals("Undefined"))
                .Select(x => new { Permission = x });
            // For the given permission, adds a row for every BusinessActor that has no row for it
            // yet. The NOT IN subquery excludes actors that already hold the permission, so
            // running this again adds no duplicates. DISTINCT collapses the repeated rows that the
            // outer LEFT JOIN produces.
            const string generateDefaultPermissions = @"
INSERT INTO BusinessAPIPermission(Actor_ID, Permission)
SELECT DISTINCT ba.ActorID, @Permission
FROM BusinessActor ba
    LEFT JOIN BusinessAPIPermission bap ON ba.ActorID = bap.Actor_ID
WHERE ba.ActorID NOT IN 
(
SELECT ba.ActorID
FROM BusinessActor ba
    LEFT JOIN BusinessAPIPermission bap ON ba.ActorID = bap.Actor_ID AND bap.Permission = @Permission
WHERE (bap.Actor_ID IS NOT NULL ));";
            _context.Execute(generateDefaultPermissions, permissionTypesWithoutUndefined);
        }

        public IEnumerable<int> GetClinicIdsWithConsentTo(ClinicApiPermissionType requestedPermissionType)
        {
            // The enum is matched by name, so the stored Permission strings must equal
            // ClinicApiPermissionType member names.
            var q = new
            {
                Permission = requestedPermissionType.ToString()
            };
            const string getAllConsentsQuery = @"
SELECT DISTINCT actor_id
FROM BusinessAPIPermission
WHERE Permission = @Permission AND IsGranted = 1;";
            return _context.Query<int>(getAllConsentsQuery, q);
        }

        public IEnumerable<ClinicApiPermission> GetPermissions()
        {
            const string getAllPermissionsQuery = @"
SELECT Actor_ID AS ClinicId, Permission, IsGranted
FROM BusinessAPIPermission";
            return _context.Query<ClinicApiPermission>(getAllPermissionsQuery);
        }

        public bool IsPermissionGranted(int businessId, ClinicApiPermissionType requestedPermission)
        {
            // Rejects zero and negative ids before any query runs. EnsurePermissionGranted passes
            // this exception through unchanged.
            if (businessId <= 0)
            {
                throw new ArgumentException($"IsPermissionGranted: Invalid BusinessId {businessId}");
            }

            var q = new
            {
                Permission = requestedPermission.ToString(),
                BusinessId = businessId
            };
            // ISNULL reads a stored null IsGranted as not granted.
            const string isPermissionGranted = @"
SELECT ISNULL(IsGranted, 0)
FROM BusinessAPIPermission 
WHERE Actor_Id = @BusinessId 
    AND Permission = @Permission";
            return _context.ExecuteScalar<bool>(isPermissionGranted, q);
        }

        public void EnsurePermissionGranted(int businessId, ClinicApiPermissionType requestedPermission)
        {
            if (!IsPermissionGranted(businessId, requestedPermission))
            {
                throw new ForbiddenException($"Access denied: The specified clinic does not allow access for `{requestedPermission}` APIs");
            }
        }

        public void UpsertPermissions(List<ClinicApiPermission> permissions, List<ClinicSetting> settings)
        {
            // A null list is skipped, so callers can update permissions alone, settings alone, or
            // both.
            if (permissions != null)
            {
                var p = permissions.Select(permission => new
                {
                    IsGranted = permission.IsGranted,
                    Permission = permission.Permission,
                    ClinicId = permission.ClinicId
                });

                // Tries the update first and inserts only when @@ROWCOUNT is zero. The INSERT
                // lists no columns, so it depends on the table's column order being actor,
                // permission, granted flag.
                const string q = @"
DECLARE @insertedRowsCount INT
UPDATE BusinessAPIPermission SET IsGranted=@IsGranted WHERE Permission = @Permission AND Actor_Id = @ClinicId;
SELECT @insertedRowsCount=@@ROWCOUNT
    IF @insertedRowsCount < 1
       INSERT INTO BusinessAPIPermission VALUES (@ClinicId, @Permission, @IsGranted);";
                _context.Execute(q, p);
            }

            if (settings != null)
            {
                var p = settings.Select(setting => new
                {
                    SettingValue = setting.SettingValue ?? string.Empty,
                    SettingType = setting.SettingType,
                    ClinicId = setting.ClinicId
                });

                const string q = @"
DECLARE @insertedRowsCount INT
UPDATE RegSetting SET SettingValue = @SettingValue WHERE Setting_ID = @SettingType AND Business_ID = @ClinicId;
SELECT @insertedRowsCount=@@ROWCOUNT
    IF @insertedRowsCount < 1
        INSERT INTO RegSetting (Setting_ID, SettingValue, Business_ID) VALUES (@SettingType, @SettingValue, @ClinicId);";
                _context.Execute(q, p);
            }
        }

        public IEnumerable<ClinicSetting> GetOptinSettingsForClinic(int clinicId)
        {
            var sb = new StringBuilder(GetOverrideSettingsQuery);
            // Appends the filter on a new line after the base WHERE clause, which limits the rows
            // to the one clinic.
            sb.AppendLine(" AND Business_ID = @ClinicId");

            var sql = sb.ToString();
            var q = new
            {
                ClinicId = clinicId
            };
            // Materialised into a list so that default entries can be appended to it.
            var result = _context.Query<ClinicSetting>(sql, q).ToList();
            return AddDefaultOptinSettingsIfNotPresent(result, clinicId);
        }

        /// <summary>
        /// Appends a ShowWaitingList setting with a null value and a ShowOnlyIntakeForm setting set
        /// to "false" when the clinic lacks them. The same list is changed and returned. For
        /// example, if only ShowWaitingList was stored, one extra entry is added:
        /// ShowOnlyIntakeForm "false".
        /// </summary>
        private List<ClinicSetting> AddDefaultOptinSettingsIfNotPresent(List<ClinicSetting> settings, int clinicId)
        {
            var showWaitingListFound = false;
            var showOnlyIntakeFormFound = false;
            foreach (var setting in settings)
            {
                // Stops scanning once both settings have been seen.
                if (showWaitingListFound && showOnlyIntakeFormFound)
                {
                    break;
                }

                // Entries for other clinics do not count as present.
                if (setting.ClinicId != clinicId)
                {
                    continue;
                }

                if (setting.SettingType == SettingType.ShowWaitingList)
                {
                    showWaitingListFound = true;
                }
                else if (setting.SettingType == SettingType.ShowOnlyIntakeForm)
                {
                    showOnlyIntakeFormFound = true;
                }
            }

            if (!showWaitingListFound)
            {
                settings.Add(new ClinicSetting(clinicId, SettingType.ShowWaitingList, null));
            }

            if (!showOnlyIntakeFormFound)
            {
                settings.Add(new ClinicSetting(clinicId, SettingType.ShowOnlyIntakeForm, "false"));
            }

            return settings;
        }

        public IEnumerable<ClinicSetting> ListOptinClinicSettings()
        {
            // Returns rows for all clinics, with no defaults added.
            return _context.Query<ClinicSetting>(GetOverrideSettingsQuery);
        }
    }
}
