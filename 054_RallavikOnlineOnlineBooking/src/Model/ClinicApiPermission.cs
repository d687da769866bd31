/*
 * Records whether a clinic is granted one API permission. The permission is kept both as the
 * serialized string and as a ClinicApiPermissionType parsed from it. Setting Permission re-parses
 * the enum, so the two stay in step, while the enum constructor fills both directly without
 * parsing. Equality and hashing look only at ClinicId, Permission and IsGranted.
 */
using Newtonsoft.Json;
using Rallavik.Online.Infrastructure.Utils;
using Rallavik.Online.OnlineBooking.Enums;
using System;
using System.ComponentModel.DataAnnotations;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model
{
    [DataContract]
    [JsonObject(MemberSerialization.OptOut)]
    public class ClinicApiPermission : ICloneable<ClinicApiPermission>
    {
        /// <summary>
        /// Backing text for Permission; the enum constructor fills it from the enum name without
        /// going through the setter.
        /// </summary>
        private string _permission;

        public ClinicApiPermission()
        { 
        }

        public ClinicApiPermission(int clinicId, ClinicApiPermissionType permissionType, bool isGranted = false)
        {
            ClinicId = clinicId;
            PermissionType = permissionType;
            _permission = permissionType.ToString();
            IsGranted = isGranted;
        }

        public ClinicApiPermission(int clinicId, string permission, bool isGranted = false)
        {
            ClinicId = clinicId;
            Permission = permission;
            IsGranted = isGranted;
        }

        [OnlyOnline]
        public int ID { get; set; }

        [DataMember(Order = 1)]
        public int ClinicId { get; set; }
        [OnlyOnline]
        public int ClinicSeqID { get; set; }
        [OnlyOnline]
        public ClinicApiPermissionType PermissionType { get; private set; }

        [DataMember(Order = 2)]
        public string Permission
        {
            get => _permission;
            set
            {
                _permission = value;
                // Re-derives PermissionType on every assignment, including deserialization through
                // this DataMember property and copying in Clone.
                PermissionType = EnumUtils.ParseEnum<ClinicApiPermissionType>(value);
            }
        }

        [DataMember(Order = 3)]
        public bool IsGranted { get; set; }

        /// <summary>
        /// ID is not copied, and Permission goes through its setter, so the clone's PermissionType
        /// is parsed again from the text.
        /// </summary>
        public ClinicApiPermission Clone() =>
            new ClinicApiPermission
            {
                ClinicId = this.ClinicId,
                ClinicSeqID = this.ClinicSeqID,
                Permission = this.Permission,
                IsGranted = this.IsGranted
            };

        /// <summary>
        /// Uses only the fields that Equals compares, so equal objects hash alike.
        /// A null Permission throws here.
        /// </summary>
        public override int GetHashCode() =>
            ((41 * 59 + ClinicId.GetHashCode()) * 59 + Permission.GetHashCode()) * 59 + IsGranted.GetHashCode();

        /// <summary>
        /// Compares the text rather than PermissionType, using ordinal string equality; ID and
        /// ClinicSeqID play no part.
        /// </summary>
        public override bool Equals(object obj) =>
            obj is ClinicApiPermission permission

            && permission.ClinicId == ClinicId
            && permission.Permission == Permission
            && permission.IsGranted == IsGranted;
    }
}
