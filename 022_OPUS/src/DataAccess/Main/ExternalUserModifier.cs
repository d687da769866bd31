// For Facade.UpdatePermissionUser, Facade.UpdateActiveUsersPasswordExpiry, 070's Convert6044_LoginsToUsers: writes the changed rows of the "ExternalUser" table
// of a user data set (table ExternalUser) and removes deleted ones.
using System.Data;
using System.Data.SqlClient;

namespace OPUS.DataAccess.Main
{
    /// <summary>
    /// Each save method sets the inherited command fields (strings, parameter arrays, SourceTable,
    /// CmdType) before calling SaveData. These fields persist between calls, so every method
    /// overwrites all of them; a later call then cannot run an insert, update or delete left over
    /// from an earlier one.
    /// </summary>
    public class ExternalUserModifier : General.OPUSModifier
    {
        public ExternalUserModifier()
        {
        }

        /// <summary>
        /// Returns the same data set it was given. If the set is null or has no "ExternalUser"
        /// table, nothing is written.
        /// </summary>
        public virtual DataSet UpdateExternalUserToSource(DataSet updatedDataSet)
        {
            if (updatedDataSet != null && updatedDataSet.Tables.Contains("ExternalUser"))
            {
                // 070's InsertExternalUser/UpdateExternalUser write the whole login (name, display name, directory SID,
                // ASP user, password expiry) and keep the password history; both return the row (SelectExternalUserById).
                insertParams = new SqlParameter[]
                {
                    new SqlParameter("@Username", SqlDbType.VarChar, 50, "Username"),
                    new SqlParameter("@DisplayName", SqlDbType.VarChar, 50, "DisplayName"),
                    new SqlParameter("@Password", SqlDbType.VarChar, 300, "Password"),
                    new SqlParameter("@ADUser_ID", SqlDbType.VarChar, 50, "ADUser_ID"),
                    new SqlParameter("@ASPUser_ID", SqlDbType.UniqueIdentifier, 16, "ASPUser_ID"),
                    new SqlParameter("@PasswordExpires", SqlDbType.DateTime, 8, "PasswordExpires")
                };
                // Each SqlParameter names its source column, so the adapter fills the parameter
                // from that column of every added row.
                InsertString = "InsertExternalUser";
                // Update also sends ExternalUserID, the key of the row, taken from the row itself.
                updateParams = new SqlParameter[]
                {
                    new SqlParameter("@ExternalUserID", SqlDbType.Int, 4, "ExternalUserID"),
                    new SqlParameter("@Username", SqlDbType.VarChar, 50, "Username"),
                    new SqlParameter("@DisplayName", SqlDbType.VarChar, 50, "DisplayName"),
                    new SqlParameter("@Password", SqlDbType.VarChar, 300, "Password"),
                    new SqlParameter("@ADUser_ID", SqlDbType.VarChar, 50, "ADUser_ID"),
                    new SqlParameter("@ASPUser_ID", SqlDbType.UniqueIdentifier, 16, "ASPUser_ID"),
                    new SqlParameter("@PasswordExpires", SqlDbType.DateTime, 8, "PasswordExpires")
                };
                UpdateString = "UpdateExternalUser";
                // Deleted rows get no command here; DeleteExternalUserToSource removes them.
                deleteParams = null;
                DeleteString = "";
                SourceTable = "ExternalUser";
                CmdType = CommandType.StoredProcedure;
                // With FirstReturnedRecord, ADO.NET copies the row returned by the procedure back
                // into the DataRow. This is how an inserted row receives its database-assigned
                // ExternalUserID.
                SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
            }
            return updatedDataSet;
        }

        /// <summary>
        /// Adds the login part of a user (070's conversion of the classic logins) and returns its ID.
        /// </summary>
        public virtual int InsertExternalUser(string username, string displayName, string password)
        {
            // Runs on its own connection instead of SaveData. It writes only the three columns and
            // leaves the rest of the row at the table defaults.
            using (SqlConnection conn = new SqlConnection(LoginInfo.ConnectionString))
            using (SqlCommand command = new SqlCommand(
                "INSERT INTO ExternalUser (Username, DisplayName, Password) VALUES (@Username, @DisplayName, @Password); " +
                "SELECT CAST(SCOPE_IDENTITY() AS int)", conn))
            {
                command.Parameters.AddWithValue("@Username", username);
                command.Parameters.AddWithValue("@DisplayName", displayName);
                command.Parameters.AddWithValue("@Password", password);
                conn.Open();
                // ExecuteScalar returns the first column of the first row, here SCOPE_IDENTITY()
                // cast to int. If the new row gets identity 42, the method returns 42.
                return (int)command.ExecuteScalar();
            }
        }

        public virtual DataSet DeleteExternalUserToSource(DataSet updatedDataSet)
        {
            if (updatedDataSet != null && updatedDataSet.Tables.Contains("ExternalUser"))
            {
                // Clears the insert and update fields set by UpdateExternalUserToSource, so this
                // call only deletes.
                insertParams = null;
                InsertString = "";
                updateParams = null;
                UpdateString = "";
                deleteParams = new SqlParameter[1];
                deleteParams[0] = new SqlParameter("@ExternalUserID", SqlDbType.Int, 4, "ExternalUserID");
                DeleteString = "DELETE FROM ExternalUser WHERE ExternalUserID = @ExternalUserID";
                SourceTable = "ExternalUser";
                CmdType = CommandType.Text;
                // A DELETE returns no rows, so nothing is copied back.
                SaveData(updatedDataSet, UpdateRowSource.None, UpdateRowSource.None, UpdateRowSource.None);
            }
            return updatedDataSet;
        }

        /// <summary>
        /// Sets a new password expiry date, expiryInMonths from now, on the active external users;
        /// userID -1 means all of them (Facade.UpdateActiveUsersPasswordExpiry).
        /// </summary>
        public virtual void UpdateActiveUsersPasswordExpiryToSource(int expiryInMonths, int userID)
        {
            // Dates come from the server's GETDATE, not the client clock. Only logins linked from
            // a [User] row with Active = 1 are changed, and userID is compared with
            // ExternalUserID. For example, expiryInMonths 3 with userID 7 moves only login 7, if
            // active, to three months from now; userID -1 makes the second condition true for
            // every active login.
            SqlCommand command = new SqlCommand(
                "UPDATE ExternalUser SET PasswordExpires = DATEADD(month, @ExpiryInMonths, GETDATE()) " +
                "WHERE ExternalUserID IN (SELECT ExternalUser_ID FROM [User] WHERE Active = 1) AND (@ExternalUser_ID = -1 OR ExternalUserID = @ExternalUser_ID)");
            // Both parameters are typed Int, so DATEADD and the ID comparison get integers, not
            // inferred types.
            command.Parameters.Add(new SqlParameter("@ExpiryInMonths", SqlDbType.Int) { Value = expiryInMonths });
            command.Parameters.Add(new SqlParameter("@ExternalUser_ID", SqlDbType.Int) { Value = userID });
            ExecuteNonQuery(ref command);
        }
    }
}
