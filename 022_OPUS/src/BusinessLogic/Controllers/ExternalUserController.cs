/*
 * Reads data about one user from the database by user ID, using parameterized SQL through
 * DatabaseFactory. It returns the password stored on the linked external user row and the user
 * groups the user belongs to. The catch blocks rethrow unchanged, so callers see the original
 * exceptions.
 */
using System;
using System.Data;
using System.Collections.Generic;
using System.Data.SqlClient;
using OPUS.BusinessLogic.DA;
using OPUS.BusinessLogic.Interfaces;
using OPUS.BusinessLogic.Entities;
using System.Text;

namespace OPUS.BusinessLogic.Controllers
{
    public class ExternalUserController
    {
        /// <summary>
        /// Joins User to ExternalUser and returns the first row's Password as a string; when the
        /// user has no external user link, Rows[0] throws and the exception passes to the caller.
        /// </summary>
        public string GetEncryptedPassword(int userID)
        {
            try
            {
                List<SqlParameter> parms = new List<SqlParameter>();
                parms.Add(new SqlParameter("@UserID", userID));

                return DatabaseFactory.ExecuteDataSet("SELECT Password " +
                                                      "FROM [User] " +
                                                      "JOIN ExternalUser " +
                                                      "ON [User].ExternalUser_ID = ExternalUser.ExternalUserID " +
                                                      "WHERE UserID = @UserID", null, parms).Tables[0].Rows[0][0].ToString();
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Returns every UserGroup column for the groups linked to the user through
        /// lnkUserUserGroup; a user with no groups gets an empty table.
        /// </summary>
        public DataSet GetUserGroupsForUser(int userID)
        {
            try
            {
                StringBuilder sqlBuilder = new StringBuilder();
                sqlBuilder.AppendLine("SELECT U.* FROM lnkUserUserGroup L INNER JOIN UserGroup U ");
                sqlBuilder.AppendLine("  ON L.UserGroup_GUID = U.UserGroupGUID");
                sqlBuilder.AppendLine("  WHERE L.User_ID = @UserId;");

                List<SqlParameter> parms = new List<SqlParameter>();
                parms.Add(new SqlParameter("@UserID", userID));

                return DatabaseFactory.ExecuteDataSet(sqlBuilder.ToString(), null, parms);
            }
            catch (Exception)
            {
                throw;
            }
        }
    }
}
