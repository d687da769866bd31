/*
 * Builds a snapshot of every local user account. ReadUsers runs one query that joins each user to
 * its optional external account and maps each row into a UserSnapshot. BuildPayload wraps that
 * list in a UserListRequest tagged with the environment ID. The reader can be injected through the
 * constructor, so the payload can be built without the database. An empty read produces no payload
 * at all.
 */
namespace OPUS.BusinessLogic.Controllers
{
    using System;
    using System.Collections.Generic;
    using System.Data;
    using OPUS.BusinessLogic.DA;
    using Rallavik.BusinessLogic.Helpers;

    /// <summary>
    /// Builds a UserListRequest snapshot by reading the local User +
    /// ExternalUser tables.
    /// </summary>
    public class UserListSnapshotSource : ISnapshotSource
    {
        /// <summary>
        /// The LEFT JOIN keeps users that have no external account. External columns carry the EU_
        /// prefix so they do not clash with the user's own Username, and the rows come back ordered
        /// by UserID.
        /// </summary>
        private const string UsersSql = @"
            SELECT
                U.UserID, U.ExternalUser_ID, U.Employee_ID, U.Username, U.FullName, U.ShortName,
                U.Description, U.Active, U.RegDeletedDate, U.PersonalIdentityNumber, U.ForceUpdatePassword,
                U.Expires, U.ExpiryDate, U.IsOnlineBooking, U.UsePKILogin, U.EprescriptionAssistant,
                U.EprescriptionPrescriber, U.AnonymizedTimebook, U.RegDate, U.RevDate, U.SFMAdmin,
                U.SfmAssistant, U.Email,
                EU.ExternalUserID  AS EU_ExternalUserID,
                EU.Username        AS EU_Username,
                EU.DisplayName     AS EU_DisplayName,
                EU.ADUser_ID       AS EU_ADUser_ID,
                EU.ASPUser_ID      AS EU_ASPUser_ID,
                EU.PasswordExpires AS EU_PasswordExpires,
                EU.PKIData         AS EU_PKIData
            FROM [User] U
            LEFT JOIN ExternalUser EU ON U.ExternalUser_ID = EU.ExternalUserID
            ORDER BY U.UserID";

        private readonly Func<List<UserSnapshot>> _readUsers;

        /// <summary>
        /// With no reader given, the database query in ReadUsers is used.
        /// </summary>
        public UserListSnapshotSource(Func<List<UserSnapshot>> readUsers = null)
        {
            _readUsers = readUsers ?? ReadUsers;
        }

        public string Kind { get { return "UserList"; } }

        public int? ComputerPartition { get { return null; } }

        public SnapshotEnvelope BuildPayload(string environmentId)
        {
            List<UserSnapshot> users = _readUsers();
            // Null is returned instead of an empty request, so a source with no users yields no
            // envelope; otherwise TotalCount equals the number of users in the list.
            if (users == null || users.Count == 0) return null;

            var request = new UserListRequest();
            request.OpusEnvironmentId = environmentId;
            request.Users = users;
            request.TotalCount = users.Count;
            return request;
        }

        private static List<UserSnapshot> ReadUsers()
        {
            DataSet ds = DatabaseFactory.ExecuteDataSet(UsersSql,
                null, null, null, 30, CommandType.Text);

            var list = new List<UserSnapshot>();
            // A result with no tables gives an empty list, which makes BuildPayload return null.
            if (ds.Tables.Count == 0) return list;

            foreach (DataRow r in ds.Tables[0].Rows)
            {
                // Nullable columns map through the helpers; a missing UserID becomes 0, while the
                // foreign keys stay nullable.
                var user = new UserSnapshot
                {
                    UserId = DataRowHelper.GetInt(r, "UserID") ?? 0,
                    ExternalUser_ID = DataRowHelper.GetInt(r, "ExternalUser_ID"),
                    Employee_ID = DataRowHelper.GetInt(r, "Employee_ID"),
                    Username = DataRowHelper.GetStr(r, "Username"),
                    FullName = DataRowHelper.GetStr(r, "FullName"),
                    ShortName = DataRowHelper.GetStr(r, "ShortName"),
                    Description = DataRowHelper.GetStr(r, "Description"),
                    Active = DataRowHelper.GetBool(r, "Active"),
                    RegDeletedDate = DataRowHelper.GetDate(r, "RegDeletedDate"),
                    PersonalIdentityNumber = DataRowHelper.GetStr(r, "PersonalIdentityNumber"),
                    ForceUpdatePassword = DataRowHelper.GetBool(r, "ForceUpdatePassword"),
                    Expires = DataRowHelper.GetBool(r, "Expires"),
                    ExpiryDate = DataRowHelper.GetDate(r, "ExpiryDate"),
                    IsOnlineBooking = DataRowHelper.GetBool(r, "IsOnlineBooking"),
                    UsePKILogin = DataRowHelper.GetBool(r, "UsePKILogin"),
                    EprescriptionAssistant = DataRowHelper.GetBool(r, "EprescriptionAssistant"),
                    EprescriptionPrescriber = DataRowHelper.GetBool(r, "EprescriptionPrescriber"),
                    AnonymizedTimebook = DataRowHelper.GetBool(r, "AnonymizedTimebook"),
                    RegDate = DataRowHelper.GetDate(r, "RegDate"),
                    RevDate = DataRowHelper.GetDate(r, "RevDate"),
                    SfmAdmin = DataRowHelper.GetBool(r, "SFMAdmin"),
                    SfmAssistant = DataRowHelper.GetBool(r, "SfmAssistant"),
                    Email = DataRowHelper.GetStr(r, "Email")
                };

                // When no external account matches, the LEFT JOIN gives DBNull in every EU_
                // column, and ExternalUser then stays null instead of holding an empty object.
                if (r["EU_ExternalUserID"] != DBNull.Value)
                {
                    user.ExternalUser = new ExternalUserSnapshot
                    {
                        ExternalUserId = DataRowHelper.GetInt(r, "EU_ExternalUserID") ?? 0,
                        Username = DataRowHelper.GetStr(r, "EU_Username"),
                        DisplayName = DataRowHelper.GetStr(r, "EU_DisplayName"),
                        ADUser_ID = DataRowHelper.GetStr(r, "EU_ADUser_ID"),
                        ASPUser_ID = DataRowHelper.GetGuid(r, "EU_ASPUser_ID"),
                        PasswordExpires = DataRowHelper.GetDate(r, "EU_PasswordExpires"),
                        PKIData = DataRowHelper.GetBytes(r, "EU_PKIData")
                    };
                }

                list.Add(user);
            }
            return list;
        }
    }
}
