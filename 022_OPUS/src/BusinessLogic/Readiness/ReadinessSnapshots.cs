// The readiness snapshot contracts that the snapshot sources (Identity, OperatingSystem, Permissions, UserGroups,
// UserList) build and ReadinessSyncAccessor hashes: the members they set. A source gives one payload (null when there
// is nothing to report) of its kind, per computer or for the whole database.
using System;
using System.Collections.Generic;
using System.Security.Cryptography;
using System.Text;

namespace OPUS.BusinessLogic
{
    /// <summary>
    /// Kind and ComputerPartition are read apart from the payload, so a source names its kind
    /// without building anything.
    /// </summary>
    public interface ISnapshotSource
    {
        string Kind { get; }
        int? ComputerPartition { get; }
        SnapshotEnvelope BuildPayload(string environmentId);
    }

    /// <summary>The payload of a snapshot, stamped with the environment (database) it describes.</summary>
    public abstract class SnapshotEnvelope
    {
        public string OpusEnvironmentId { get; set; }
    }

    public static class SnapshotHasher
    {
        /// <summary>The SHA-256 of the bytes as lower-case hex.</summary>
        public static string ComputeSha256Hex(byte[] data)
        {
            using (SHA256 sha = SHA256.Create())
            {
                StringBuilder hex = new StringBuilder();
                // Each of the 32 hash bytes becomes two lower-case hex digits with a leading zero
                // where needed, so the result is always 64 characters; byte 10 gives "0a" and byte
                // 255 gives "ff".
                foreach (byte b in sha.ComputeHash(data))
                    hex.Append(b.ToString("x2"));
                return hex.ToString();
            }
        }
    }

    public class IdentityRequest : SnapshotEnvelope
    {
        public string TenantId { get; set; }
        public string OpusEnvironmentType { get; set; }
        public ApplicationSnapshot Application { get; set; }
        public EnvironmentSnapshot Environment { get; set; }
        public DatabaseSnapshot Database { get; set; }
        /// <summary>
        /// Like every List property in these classes, Restores starts null; nothing here creates
        /// it.
        /// </summary>
        public List<RestoreSnapshot> Restores { get; set; }
    }

    public class ApplicationSnapshot
    {
        public string Version { get; set; }
        public string LicenceChecksum { get; set; }
        /// <summary>
        /// The nullable members here, such as DBLanguage and the DbVersion numbers, hold null for a
        /// missing value instead of 0.
        /// </summary>
        public int? DBLanguage { get; set; }
        public DbVersionSnapshot DbVersion { get; set; }
    }

    public class DbVersionSnapshot
    {
        public int? DBGenerateID { get; set; }
        public int? AppVer { get; set; }
        public int? DBVer { get; set; }
        /// <summary>
        /// RevDate is text, not a DateTime, so its format is whatever the source puts in.
        /// </summary>
        public string RevDate { get; set; }
        public int? Major { get; set; }
        public int? Minor { get; set; }
        public int? Build { get; set; }
        public int? Revision { get; set; }
        public int? Status { get; set; }
        /// <summary>
        /// Locked is a plain bool, so an unknown state reads as false.
        /// </summary>
        public bool Locked { get; set; }
    }

    public class EnvironmentSnapshot
    {
        public string ClientMachineName { get; set; }
        public string ComputerNamePhysicalNetBIOS { get; set; }
        public string MachineName { get; set; }
        public string ServerName { get; set; }
    }

    public class DatabaseSnapshot
    {
        public string DatabaseName { get; set; }
        public int? DatabaseId { get; set; }
        public DateTime? CreatedDate { get; set; }
        public int? CompatibilityLevel { get; set; }
        public string CollationName { get; set; }
        public Guid? ServiceBrokerGuid { get; set; }
    }

    public class RestoreSnapshot
    {
        public DateTime? RestoreDate { get; set; }
        public string UserName { get; set; }
        public bool Replace { get; set; }
        public bool Recovery { get; set; }
        public string DestinationDatabaseName { get; set; }
    }

    public class OperatingSystemRequest : SnapshotEnvelope
    {
        public string MachineName { get; set; }
        public string Name { get; set; }
        public string Version { get; set; }
        public string BuildNumber { get; set; }
        public bool Is64BitOperatingSystem { get; set; }
        public int? ProductType { get; set; }
    }

    public class PermissionRequest : SnapshotEnvelope
    {
        public PermissionEnums Enums { get; set; }
        public List<PermissionTypeDef> PermissionTypes { get; set; }
        public List<PermissionEntityGroupDef> PermissionEntityGroups { get; set; }
        public List<PermissionEntityDef> PermissionEntities { get; set; }
        public List<PermissionGrant> Permissions { get; set; }
    }

    /// <summary>The names of the permission enums' values, by value, so the receiver can read the numbers.</summary>
    public class PermissionEnums
    {
        /// <summary>
        /// Each dictionary starts null, like the lists, and a source must create it.
        /// </summary>
        public Dictionary<string, string> PermissionOwnerType { get; set; }
        public Dictionary<string, string> PermissionType { get; set; }
        public Dictionary<string, string> PermissionFlags { get; set; }
    }

    public class PermissionTypeDef
    {
        public int PermissionTypeId { get; set; }
        /// <summary>
        /// PermissionCode, DefaultPermission and Permission are shorts, so they hold values from
        /// -32768 to 32767.
        /// </summary>
        public short PermissionCode { get; set; }
        public int PermissionOwnerType { get; set; }
    }

    public class PermissionEntityGroupDef
    {
        public int PermissionEntityGroupId { get; set; }
        public string Name { get; set; }
    }

    public class PermissionEntityDef
    {
        public int PermissionEntityId { get; set; }
        public string Name { get; set; }
        public int PermissionTypeId { get; set; }
        public int? PermissionEntityGroupId { get; set; }
        public short DefaultPermission { get; set; }
    }

    public class PermissionGrant
    {
        public int PermissionId { get; set; }
        public int PermissionEntityId { get; set; }
        /// <summary>
        /// A grant holds four nullable owner ids, and nothing here requires exactly one of them to
        /// be set.
        /// </summary>
        public Guid? UserGroupGuid { get; set; }
        public int? BusinessId { get; set; }
        public int? EmployeeId { get; set; }
        public int? ApplicationId { get; set; }
        public short Permission { get; set; }
    }

    public class UserGroupRequest : SnapshotEnvelope
    {
        public List<UserGroupDef> Groups { get; set; }
        public List<UserGroupMembership> Memberships { get; set; }
    }

    public class UserGroupDef
    {
        public Guid UserGroupGuid { get; set; }
        public string UserGroupName { get; set; }
        public string Description { get; set; }
        public bool Expires { get; set; }
        public DateTime? ExpiryDate { get; set; }
    }

    public class UserGroupMembership
    {
        public int UserId { get; set; }
        /// <summary>
        /// One row per user and group pair, so a user in three groups has three rows.
        /// </summary>
        public Guid UserGroupGuid { get; set; }
    }

    public class UserListRequest : SnapshotEnvelope
    {
        public List<UserSnapshot> Users { get; set; }
        /// <summary>
        /// TotalCount is set apart from Users, and nothing here keeps it equal to Users.Count.
        /// </summary>
        public int TotalCount { get; set; }
    }

    public class UserSnapshot
    {
        public int UserId { get; set; }
        /// <summary>
        /// ExternalUser_ID and the ExternalUser object are separate members, and nothing here keeps
        /// them in step.
        /// </summary>
        public int? ExternalUser_ID { get; set; }
        public int? Employee_ID { get; set; }
        public string Username { get; set; }
        public string FullName { get; set; }
        public string ShortName { get; set; }
        public string Description { get; set; }
        public bool Active { get; set; }
        public DateTime? RegDeletedDate { get; set; }
        public string PersonalIdentityNumber { get; set; }
        public bool ForceUpdatePassword { get; set; }
        public bool Expires { get; set; }
        public DateTime? ExpiryDate { get; set; }
        public bool IsOnlineBooking { get; set; }
        public bool UsePKILogin { get; set; }
        public bool EprescriptionAssistant { get; set; }
        public bool EprescriptionPrescriber { get; set; }
        public bool AnonymizedTimebook { get; set; }
        public DateTime? RegDate { get; set; }
        public DateTime? RevDate { get; set; }
        public bool SfmAdmin { get; set; }
        public bool SfmAssistant { get; set; }
        public string Email { get; set; }
        public ExternalUserSnapshot ExternalUser { get; set; }
    }

    public class ExternalUserSnapshot
    {
        public int ExternalUserId { get; set; }
        public string Username { get; set; }
        public string DisplayName { get; set; }
        public string ADUser_ID { get; set; }
        public Guid? ASPUser_ID { get; set; }
        public DateTime? PasswordExpires { get; set; }
        /// <summary>
        /// PKIData is raw bytes; how they are written into the payload depends on the serializer
        /// the sender uses.
        /// </summary>
        public byte[] PKIData { get; set; }
    }
}
