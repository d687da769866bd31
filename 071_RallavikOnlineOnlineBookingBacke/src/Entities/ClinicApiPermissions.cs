/*
 * Builds lookup tables of one clinic's permissions and opt-in settings and fills in a default for
 * each type missing from the database. Properties then read and write entries through these
 * tables. Clone lets an edit work on copies of those entries.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using Rallavik.Online.OnlineBooking.Backend.Client.Common.Infrastructure;
using Rallavik.Online.OnlineBooking.Enums;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Domain.Entities
{
    /// <summary>
    /// One clinic's API permissions and opt-in settings as a row of the permission screen (of
    /// ClinicApiPermissionViewModel). Permissions and settings are keyed by clinic id followed by the
    /// permission or setting name ("14Optin"); a type the database holds no row for is listed as not granted / unset,
    /// so every name has its entry. A property named after a permission or setting raises PropertyChanged under that name.
    /// </summary>
    public class ClinicApiPermissions : ObservableObject
    {
        private bool _shouldEnableStartupDate;
        private bool _shouldEnableInvoiceDateInUse;

        /// <summary>
        /// Loaded rows are added first, so a default is created only for a key the loaded rows did
        /// not supply.
        /// </summary>
        public ClinicApiPermissions(Clinic clinic, IEnumerable<ClinicApiPermission> permissions, IEnumerable<ClinicSetting> optinSettings)
        {
            Clinic = clinic;
            Permissions = new Dictionary<string, ClinicApiPermission>();
            // Keys use each row's own ClinicId; a later row with the same key replaces an earlier
            // one instead of throwing.
            foreach (var permission in permissions)
                Permissions[permission.ClinicId + permission.Permission] = permission;
            // Every permission type except Undefined gets an entry, so the GetPermission calls
            // behind Optin and HelseNorge find their key.
            foreach (ClinicApiPermissionType type in Enum.GetValues(typeof(ClinicApiPermissionType)))
                if (type != ClinicApiPermissionType.Undefined && !Permissions.ContainsKey(Key(type.ToString())))
                    Permissions.Add(Key(type.ToString()), new ClinicApiPermission(clinic.ID, type));

            OptinSettings = new Dictionary<string, ClinicSetting>();
            foreach (var setting in optinSettings)
                OptinSettings[setting.ClinicId + setting.SettingType.ToString()] = setting;
            // Unlike permissions, every SettingType value is filled, with no value skipped.
            foreach (SettingType type in Enum.GetValues(typeof(SettingType)))
                if (!OptinSettings.ContainsKey(Key(type.ToString())))
                    OptinSettings.Add(Key(type.ToString()), new ClinicSetting(clinic.ID, type));
        }

        public Clinic Clinic { get; }
        public Dictionary<string, ClinicApiPermission> Permissions { get; }
        public Dictionary<string, ClinicSetting> OptinSettings { get; }

        /// <summary>
        /// A plain property: changing it raises no PropertyChanged.
        /// </summary>
        public bool IsStartupDateSupported { get; set; }

        public bool ShouldEnableStartupDate
        {
            get { return _shouldEnableStartupDate; }
            set { SetProperty(ref _shouldEnableStartupDate, value); }
        }

        public bool ShouldEnableInvoiceDateInUse
        {
            get { return _shouldEnableInvoiceDateInUse; }
            set { SetProperty(ref _shouldEnableInvoiceDateInUse, value); }
        }

        /// <summary>
        /// Writing changes the IsGranted flag on the shared dictionary entry, so the change is
        /// visible through Permissions as well.
        /// </summary>
        public bool Optin
        {
            get { return GetPermission(nameof(ClinicApiPermissionType.Optin)).IsGranted; }
            set
            {
                GetPermission(nameof(ClinicApiPermissionType.Optin)).IsGranted = value;
                RaisePropertyChanged(nameof(Optin));
            }
        }

        public bool HelseNorge
        {
            get { return GetPermission(nameof(ClinicApiPermissionType.HelseNorge)).IsGranted; }
            set
            {
                GetPermission(nameof(ClinicApiPermissionType.HelseNorge)).IsGranted = value;
                RaisePropertyChanged(nameof(HelseNorge));
            }
        }

        /// <summary>Stored as "true"/"false", as the permission repository's default of ShowOnlyIntakeForm.</summary>
        public bool OptinInvoiceDateInUse
        {
            // A missing or unparsable value reads as false; bool.TryParse ignores case, so "True"
            // also reads as true.
            get { return bool.TryParse(GetOptinSettings(nameof(SettingType.OptinInvoiceDateInUse)).SettingValue, out var inUse) && inUse; }
            set
            {
                GetOptinSettings(nameof(SettingType.OptinInvoiceDateInUse)).SettingValue = value ? "true" : "false";
                RaisePropertyChanged(nameof(OptinInvoiceDateInUse));
            }
        }

        public DateTime? OptinStartupDate
        {
            get
            {
                var value = GetOptinSettings(nameof(SettingType.OptinStartupDate)).SettingValue;
                // Parsed with the invariant culture to match the format the setter writes; a null
                // or unparsable value gives null.
                return DateTime.TryParse(value, CultureInfo.InvariantCulture, DateTimeStyles.None, out var date) ? date : null;
            }
            set
            {
                // Setting null stores null; otherwise only the date part is stored, so a time of
                // day is lost.
                GetOptinSettings(nameof(SettingType.OptinStartupDate)).SettingValue = value?.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture);
                RaisePropertyChanged(nameof(OptinStartupDate));
            }
        }

        /// <summary>
        /// Throws KeyNotFoundException for a name not among the filled types, for example
        /// Undefined.
        /// </summary>
        public ClinicApiPermission GetPermission(string permissionName) => Permissions[Key(permissionName)];

        public ClinicSetting GetOptinSettings(string settingName) => OptinSettings[Key(settingName)];

        /// <summary>
        /// A copy with copied permissions and settings, so edits leave this one as it was loaded.
        /// </summary>
        public ClinicApiPermissions Clone()
        {
            // The copies go back through the constructor, which keys them again and adds nothing,
            // since every type is already present; Clinic itself is shared, not copied.
            return new ClinicApiPermissions(Clinic, Permissions.Values.Select(p => p.Clone()), OptinSettings.Values.Select(s => s.Clone()))
            {
                // The initializer runs after construction, so these setters raise PropertyChanged
                // on the new object before anything can have subscribed to it.
                IsStartupDateSupported = IsStartupDateSupported,
                ShouldEnableStartupDate = ShouldEnableStartupDate,
                ShouldEnableInvoiceDateInUse = ShouldEnableInvoiceDateInUse
            };
        }

        /// <summary>
        /// The clinic id and the name are joined with no separator.
        /// </summary>
        private string Key(string name) => Clinic.ID + name;
    }
}
