/*
 * Reads and writes the permission change log for user groups. History rows hang off
 * PermissionHistoryBase rows, one per user group and calendar day. SavePermissionHostory finds or
 * creates today's base row and adds a history row under it. GetPermissionHistoryBase lists a
 * group's base rows, and GetPermissionHistory returns the entries under one of them.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using OPUS.Data.Main;
using OPUS.BusinessLogic.DA;
using static OPUS.BusinessLogic.Facade;

namespace OPUS.BusinessLogic.Controllers
{
    public class PermissionHistoryController
    {
        /// <summary>
        /// DISTINCT collapses the join's one row per history entry into one row per base row. Base
        /// rows with no history entry are not returned, and the newest Date comes first.
        /// </summary>
        public DataSet GetPermissionHistoryBase(Guid _userGroupGUID)
        {
            string sqlCmd = "SELECT DISTINCT PermissionHistoryBaseID, UserGroup_GUID, Date \r\n" +
                                "FROM PermissionHistoryBase JOIN PermissionHistory ON PermissionHistoryBaseID = PermissionHistoryBase_ID\r\n" +
                                "WHERE UserGroup_GUID = @UserGroup_GUID\r\n" +
                                "ORDER BY [Date] DESC";

            List<SqlParameter> sqlParameterList = new List<SqlParameter>() {
                                   new SqlParameter("UserGroup_GUID", _userGroupGUID) };

            return DatabaseFactory.ExecuteDataSet(sqlCmd, null, sqlParameterList, null, 30, CommandType.Text);
        }

        /// <summary>
        /// SELECT * over the join returns the columns of both tables for each matching history
        /// entry.
        /// </summary>
        public DataSet GetPermissionHistory(int permissionHistoryBaseID, Guid userGroup_GUID)
        {
            string sqlCmd = "SELECT * FROM PermissionHistory\r\n" +
                "INNER JOIN PermissionHistoryBase\r\n" +
                "ON PermissionHistory.PermissionHistoryBase_ID = PermissionHistoryBase.PermissionHistoryBaseID\r\n" +
                "WHERE PermissionHistoryBase.PermissionHistoryBaseID = @PermissionHistoryBaseID AND PermissionHistory.UserGroup_GUID = @UserGroup_GUID";

            List<SqlParameter> sqlParameterList = new List<SqlParameter>() {
                new SqlParameter("PermissionHistoryBaseID", permissionHistoryBaseID),
                new SqlParameter("UserGroup_GUID", userGroup_GUID)
            };

            return DatabaseFactory.ExecuteDataSet(sqlCmd, null, sqlParameterList, null, 30, CommandType.Text);
        }

        /// <summary>
        /// Writes oldPermission, not the row's current permission, into the Permission column,
        /// under the base row for today's local date.
        /// </summary>
        public void SavePermissionHostory(PermissionDS.PermissionRow row, short oldPermission)
        {

            // Get PermissionHistoryBase row id
            string sqlCmd = "SELECT PermissionHistoryBaseID FROM PermissionHistoryBase WHERE UserGroup_GUID = @UserGroup_GUID AND Date = @Date";
            // DateTime.Now.Date is today at midnight, so every call for a group on the same day
            // finds the same base row.
            List<SqlParameter> sqlParameterList = new List<SqlParameter>() {
                new SqlParameter("UserGroup_GUID", row.UserGroup_GUID),
                new SqlParameter("Date", DateTime.Now.Date)
            };
            DataSet ds = DatabaseFactory.ExecuteDataSet(sqlCmd, null, sqlParameterList, null, 30, CommandType.Text);
            // The -1 is overwritten by whichever branch below runs.
            int ID = -1;

            if (ds.Tables[0].Rows.Count == 0)
            {

                // SELECT @@Identity returns the identity the insert just created, and
                // ExecuteScalarNoTrans hands it back as ID.
                sqlCmd = "INSERT INTO PermissionHistoryBase \r\n" +
                    "(UserGroup_GUID, Date) \r\n" +
                    "VALUES (@UserGroup_GUID, @Date); SELECT @@Identity";
                sqlParameterList = new List<SqlParameter>() {
                    new SqlParameter("UserGroup_GUID", row.UserGroup_GUID),
                    new SqlParameter("Date", DateTime.Now.Date)
                };

                ID = DatabaseFactory.ExecuteScalarNoTrans(sqlCmd, sqlParameterList);
            }
            else
            {
                // Today's existing base row is reused, so the new history entry joins the others
                // from the same day.
                ID = (int)ds.Tables[0].Rows[0]["PermissionHistoryBaseID"];
            }

            sqlCmd = "INSERT INTO PermissionHistory \r\n" +
                        "(PermissionHistoryBase_ID, PermissionEntity_ID, UserGroup_GUID, Permission) \r\n" +
                        "VALUES(@PermissionHistoryBase_ID, @PermissionEntity_ID, @UserGroup_GUID, @Permission)";

            sqlParameterList = new List<SqlParameter>() {
                                new SqlParameter("PermissionHistoryBase_ID", ID),
                                new SqlParameter("PermissionEntity_ID", row.PermissionEntity_ID),
                                new SqlParameter("UserGroup_GUID", row.UserGroup_GUID),
                                new SqlParameter("Permission", oldPermission)                                
                            };

            // The history row links to the base row through ID and repeats the user group GUID
            // from row.
            DatabaseFactory.ExecuteNonQuery(sqlCmd, null, sqlParameterList, 30);
        }
    }
}
