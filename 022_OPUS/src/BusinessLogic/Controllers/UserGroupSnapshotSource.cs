/*
 * Captures the OPUS user groups and their user memberships as a UserGroupRequest for the readiness
 * snapshot. The default reader runs a two-statement batch: groups ordered by name, then
 * memberships. The memberships are inner-joined to their group, so only links to existing groups
 * are returned, ordered by group name and user id. BuildPayload maps table 0 to groups and table 1
 * to memberships. A delegate given to the constructor can supply the DataSet instead, and a
 * missing table or an empty group list produces a null payload.
 */
using System;
using System.Collections.Generic;
using System.Data;
using OPUS.BusinessLogic.DA;
using Rallavik.BusinessLogic.Helpers;

namespace OPUS.BusinessLogic.Controllers
{
    /// <summary>
    /// The user-group block of the readiness snapshot.
    ///
    /// <para>Reads the user groups from the OPUS database and returns the two tables it
    /// results over - <c>UserGroup</c> and the <c>User_ID</c> <->
    /// <c>UserGroup_GUID</c> memberships.</para>
    ///
    /// <para><see cref="Kind"/> is <c>UserGroups</c>.</para>
    /// </summary>
    public class UserGroupSnapshotSource : ISnapshotSource
    {
        /// <summary>User-group query, tables in reader order.</summary>
        private const string UserGroupModelSql = @"
            SELECT
                ug.UserGroupGUID, ug.UserGroupName, ug.Description, ug.Expires, ug.ExpiryDate
            FROM dbo.UserGroup ug
            ORDER BY ug.UserGroupName;

            SELECT
                l.User_ID, l.UserGroup_GUID
            FROM dbo.lnkUserUserGroup l
            INNER JOIN dbo.UserGroup ug ON ug.UserGroupGUID = l.UserGroup_GUID
            ORDER BY ug.UserGroupName, l.User_ID";

        private readonly Func<DataSet> _readUserGroupModel;

        /// <summary>
        /// Passing null, the default, selects the live database read. A supplied delegate must
        /// return the groups table before the memberships table.
        /// </summary>
        public UserGroupSnapshotSource(Func<DataSet> readUserGroupModel = null)
        {
            _readUserGroupModel = readUserGroupModel ?? ReadUserGroupModel;
        }

        public string Kind
        {
            get { return "UserGroups"; }
        }

        /// <summary>
        /// <c>null</c> - user groups are not partitioned by machine.
        /// </summary>
        public int? ComputerPartition
        {
            get { return null; }
        }

        public SnapshotEnvelope BuildPayload(string environmentId)
        {
            DataSet ds = _readUserGroupModel();
            // Fewer than two tables means the batch shape is incomplete. Indexes 0 and 1 below
            // follow the statement order in UserGroupModelSql.
            if (ds == null || ds.Tables.Count < 2)
            {
                return null;
            }

            List<UserGroupDef> groups = ReadGroups(ds.Tables[0]);
            // No groups means nothing to upload, even if the membership table has rows.
            if (groups.Count == 0)
            {
                return null;
            }

            return new UserGroupRequest
            {
                OpusEnvironmentId = environmentId,
                Groups = groups,
                Memberships = ReadMemberships(ds.Tables[1])
            };
        }

        /// <summary>Runs the live user-group SQL - read-only, multi-result.</summary>
        private static DataSet ReadUserGroupModel()
        {
            return DatabaseFactory.ExecuteDataSet(UserGroupModelSql, null, null, null, 30, System.Data.CommandType.Text);
        }

        private static List<UserGroupDef> ReadGroups(DataTable table)
        {
            var list = new List<UserGroupDef>();
            foreach (DataRow row in table.Rows)
            {
                // A null group GUID becomes Guid.Empty rather than null. The other fields are
                // copied as read, nulls included.
                list.Add(new UserGroupDef
                {
                    UserGroupGuid = DataRowHelper.GetGuid(row, "UserGroupGUID") ?? Guid.Empty,
                    UserGroupName = DataRowHelper.GetStr(row, "UserGroupName"),
                    Description = DataRowHelper.GetStr(row, "Description"),
                    Expires = DataRowHelper.GetBool(row, "Expires"),
                    ExpiryDate = DataRowHelper.GetDate(row, "ExpiryDate")
                });
            }
            return list;
        }

        private static List<UserGroupMembership> ReadMemberships(DataTable table)
        {
            var list = new List<UserGroupMembership>();
            foreach (DataRow row in table.Rows)
            {
                // A null user id becomes 0 and a null GUID becomes Guid.Empty, so every membership
                // carries non-null values.
                list.Add(new UserGroupMembership
                {
                    UserId = DataRowHelper.GetInt(row, "User_ID") ?? 0,
                    UserGroupGuid = DataRowHelper.GetGuid(row, "UserGroup_GUID") ?? Guid.Empty
                });
            }
            return list;
        }
    }
}
