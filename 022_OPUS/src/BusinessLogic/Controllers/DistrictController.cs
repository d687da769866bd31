/*
 * Loads and saves districts and their links to businesses through DatabaseFactory, using SQL text
 * built in code. GetDistrictData returns one DataSet with three named tables. Callers edit the
 * District and lnkDistrictBusiness rows and pass the same DataSet back to SaveDistrict and
 * SaveLnkDistrictBusiness, which bind row columns to parameters and report success as a bool.
 * GetDistrictID and DeleteDistrict work directly on keys without a DataSet.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Text;
using OPUS.BusinessLogic.DA;

namespace OPUS.BusinessLogic.Controllers
{
    public class DistrictController
    {
        /// <summary>
        /// Sends three SELECT statements as one batch, so the result sets come back as Tables[0],
        /// [1] and [2] in statement order. The names are assigned by index, so reordering the
        /// statements would mislabel the tables. The Business table holds only rows with both
        /// ActiveLicense and Active equal to 1, and only their Actorid and DisplayedName columns.
        /// </summary>
        public DataSet GetDistrictData()
        {
            StringBuilder b = new StringBuilder();
            b.Append("SELECT * \n");
            b.Append("FROM   District \n");
            b.Append(" \n");
            b.Append("SELECT * \n");
            b.Append("FROM   lnkDistrictBusiness \n");
            b.Append(" \n");
            b.Append("SELECT Actorid, \n");
            b.Append("       DisplayedName \n");
            b.Append("FROM   Business \n");
            b.Append("WHERE  ActiveLicense = 1 \n");
            b.Append("       AND Active = 1 \n");

            DataSet ds = DatabaseFactory.ExecuteDataSet(b.ToString());
            ds.Tables[0].TableName = "District";
            ds.Tables[1].TableName = "lnkDistrictBusiness";
            ds.Tables[2].TableName = "Business";
            return ds;
        }

        /// <summary>
        /// Writes the pending changes of the District table, which the last argument names. Any
        /// exception is swallowed and reported as false. AcceptChanges is then skipped, so the rows
        /// keep their Added, Modified or Deleted state for another attempt.
        /// </summary>
        public bool SaveDistrict(DataSet DS)
        {
            try
            {
                StringBuilder insertCmd = new StringBuilder();
                StringBuilder updateCmd = new StringBuilder();
                StringBuilder deleteCmd = new StringBuilder();
                // DistrictID is not in the column list, so its value is left to the database.
                insertCmd.Append("INSERT INTO [dbo].[District] \n");
                insertCmd.Append("            ([DistrictName]) \n");
                insertCmd.Append("VALUES      (@DistrictName); \n");
                insertCmd.Append(" \n");
                updateCmd.Append("UPDATE [dbo].[District] \n");
                updateCmd.Append("   SET [DistrictName] = @DistrictName \n");
                updateCmd.Append(" WHERE DistrictID = @DistrictID");
                deleteCmd.Append("DELETE FROM [dbo].[District] \n");
                deleteCmd.Append("WHERE  DistrictID = @DistrictID ");

                List<SqlParameter> sqlInsertCommandParameters = new List<SqlParameter>();
                List<SqlParameter> sqlUpdateCommandParameters = new List<SqlParameter>();
                List<SqlParameter> sqlDeleteCommandParameters = new List<SqlParameter>();
                // The fourth argument is the source column, so each parameter takes its value from
                // the row column of that name. Size 50 caps the name sent as NVarChar, and 4 is
                // the byte size of an Int.
                sqlInsertCommandParameters.Add(new SqlParameter("@DistrictName", SqlDbType.NVarChar, 50, "DistrictName"));
                sqlUpdateCommandParameters.Add(new SqlParameter("@DistrictName", SqlDbType.NVarChar, 50, "DistrictName"));
                sqlUpdateCommandParameters.Add(new SqlParameter("@DistrictID", SqlDbType.Int, 4, "DistrictID"));
                sqlDeleteCommandParameters.Add(new SqlParameter("@DistrictID", SqlDbType.Int, 4, "DistrictID"));
                DatabaseFactory.SaveDataSet(DS, insertCmd.ToString(), sqlInsertCommandParameters, 
                    updateCmd.ToString(), sqlUpdateCommandParameters, deleteCmd.ToString(), sqlDeleteCommandParameters, 
                    30, CommandType.Text, "District");
            }
            catch (Exception)
            {
                return false;
            }
            // Reached only after a successful save. Only the District table is accepted, so other
            // tables in DS keep their pending changes.
            DS.Tables["District"].AcceptChanges();
            return true;
        }

        /// <summary>
        /// Saves lnkDistrictBusiness rows with insert and delete statements only; the update slot
        /// gets an empty string and null. A link is therefore changed by deleting one pair and
        /// adding another. Failures return false, as in SaveDistrict.
        /// </summary>
        public bool SaveLnkDistrictBusiness(DataSet DS)
        {
            try
            {
                StringBuilder insertCmd = new StringBuilder();
                StringBuilder deleteCmd = new StringBuilder();
                List<SqlParameter> sqlInsertCommandParameters = new List<SqlParameter>();
                List<SqlParameter> sqlDeleteCommandParameters = new List<SqlParameter>();
                insertCmd = new StringBuilder();
                deleteCmd = new StringBuilder();
                insertCmd.Append("INSERT INTO [dbo].[lnkDistrictBusiness] \n");
                insertCmd.Append("            ([District_ID], \n");
                insertCmd.Append("             [Business_ID]) \n");
                insertCmd.Append("VALUES      (@District_ID, \n");
                insertCmd.Append("             @Business_ID)");
                deleteCmd.Append("DELETE FROM [dbo].[lnkDistrictBusiness] \n");
                // The delete matches both IDs, so only that one pair goes. For example,
                // District_ID 3 with Business_ID 7 leaves district 3's other links in place.
                deleteCmd.Append("WHERE  District_ID = @District_ID \n");
                deleteCmd.Append("       AND Business_ID = @Business_ID ");
                sqlInsertCommandParameters = new List<SqlParameter>();
                sqlDeleteCommandParameters = new List<SqlParameter>();
                sqlInsertCommandParameters.Add(new SqlParameter("@District_ID", SqlDbType.Int, 4, "District_ID"));
                sqlInsertCommandParameters.Add(new SqlParameter("@Business_ID", SqlDbType.Int, 4, "Business_ID"));
                sqlDeleteCommandParameters.Add(new SqlParameter("@District_ID", SqlDbType.Int, 4, "District_ID"));
                sqlDeleteCommandParameters.Add(new SqlParameter("@Business_ID", SqlDbType.Int, 4, "Business_ID"));
                DatabaseFactory.SaveDataSet(DS, insertCmd.ToString(), sqlInsertCommandParameters, "", null, deleteCmd.ToString(), sqlDeleteCommandParameters, 30, CommandType.Text, "lnkDistrictBusiness");
            }
            catch (Exception)
            {
                return false;
            }
            // Accepts changes on every table in DS, District and Business included, not only the
            // link table.
            DS.AcceptChanges();
            return true;
        }

        /// <summary>
        /// Looks up a district's ID by exact name. TOP 1 means that when several districts share a
        /// name, only one ID comes back. The name's SQL type is inferred from the string value.
        /// </summary>
        public int GetDistrictID(string SelectedName)
        {
            StringBuilder b = new StringBuilder();
            b.Append("SELECT TOP 1 DistrictID \n");
            b.Append("FROM   District \n");
            b.Append("WHERE  DistrictName = @DistrictName ");

            List<SqlParameter> param = new List<SqlParameter>();
            param.Add(new SqlParameter("@DistrictName", SelectedName));
            return DatabaseFactory.ExecuteScalar(b.ToString(), null, param);
        }

        public void DeleteDistrict(int DistrictID)
        {
            StringBuilder b = new StringBuilder();
            b.Append("DELETE lnkDistrictBusiness \n");
            b.Append("WHERE  District_ID = @DistrictID; \n");
            b.Append(" \n");
            b.Append("DELETE district \n");
            b.Append("WHERE  DistrictID = @DistrictID ");

            List<SqlParameter> param = new List<SqlParameter>();
            param.Add(new SqlParameter("@DistrictID", DistrictID));
            DatabaseFactory.ExecuteNonQuery(b.ToString(), null, param, 30);
        }
    }
}
