/*
 * Supplies fixed sample data shaped like the clinic API permission view model: a title, the
 * Norwegian-data flag set to true, and three clinic entries. Each entry pairs a clinic with three
 * token permissions and an Optin and OptinStartUpDate setting. The permissions are built with true
 * for the first clinic and false for the other two. The first two clinics share one database GUID
 * and the third has a different one, so the sample spans more than one database.
 */
using Rallavik.Online.OnlineBooking.Backend.Client.Common.Infrastructure;
using Rallavik.Online.OnlineBooking.Backend.Client.Domain.Entities;
using Rallavik.Online.OnlineBooking.Model;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using Rallavik.Online.OnlineBooking.Enums;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Module.ViewModels
{
    public class ClinicApiPermissionViewDesignViewModel : ObservableObject
    {
        /// <summary>
        /// The title is a fixed literal; nothing here builds it from the clinic data.
        /// </summary>
        public string Title { get; set; } = "Manage api permissions for TestClinic";
        /// <summary>
        /// True here, so any parts of the view that depend on Norwegian data are shown.
        /// </summary>
        public bool ShouldShowNorwegianData { get; set; } = true;

        /// <summary>
        /// Each item is built with the same three-argument ClinicApiPermissions constructor that
        /// the live view model uses, with a clinic, its permissions and its settings. The empty
        /// object initializers set nothing extra.
        /// </summary>
        public ObservableCollection<ClinicApiPermissions> Permissions { get; private set; } = new ObservableCollection<ClinicApiPermissions>()
        {
            new ClinicApiPermissions(
                new Clinic() { Name = "Granted clinic", RallavikDatabaseID = new System.Guid("4bd3b72f-fa40-485c-828c-c967cab3b6f2") },
                new List<ClinicApiPermission>()
                {
                    new ClinicApiPermission(14, ClinicApiPermissionType.DoctorToken, true),
                    new ClinicApiPermission(14, ClinicApiPermissionType.CertificateToken, true),
                    new ClinicApiPermission(14, ClinicApiPermissionType.LinktousToken, true),
                },
                new List<ClinicSetting>()
                {
                    new ClinicSetting(477, SettingType.Optin) ,
                    new ClinicSetting(477, SettingType.OptinStartUpDate),                 
                })
            {

            },

             new ClinicApiPermissions(
                new Clinic() { Name = "Not granted clinic", RallavikDatabaseID = new System.Guid("4bd3b72f-fa40-485c-828c-c967cab3b6f2") },
                new List<ClinicApiPermission>()
                {
                    new ClinicApiPermission(15, ClinicApiPermissionType.DoctorToken, false),
                    new ClinicApiPermission(15, ClinicApiPermissionType.CertificateToken, false),
                    new ClinicApiPermission(15, ClinicApiPermissionType.LinktousToken, false),
                },
                new List<ClinicSetting>()
                {
                    new ClinicSetting(478, SettingType.Optin) ,
                    new ClinicSetting(478, SettingType.OptinStartUpDate), 
                })
            {

            },

            new ClinicApiPermissions(
                new Clinic() { Name = "From the other database", RallavikDatabaseID = new System.Guid("11111111-fa40-485c-828c-c967cab3b6f2") },
                new List<ClinicApiPermission>()
                {
                    new ClinicApiPermission(16, ClinicApiPermissionType.DoctorToken, false),
                    new ClinicApiPermission(16, ClinicApiPermissionType.CertificateToken, false),
                    new ClinicApiPermission(16, ClinicApiPermissionType.LinktousToken, false),
                },
                new List<ClinicSetting>()
                {
                    new ClinicSetting(479, SettingType.Optin) ,
                     new ClinicSetting(479, SettingType.OptinStartUpDate), 
                }),

        };       
    }
}
