/*
 * Writes the Application rows of a data set back through the SaveApplication stored procedure,
 * which serves for both inserts and updates. The same eight parameters are bound to the data set
 * columns of the same names, and no delete command is set. FirstReturnedRecord is requested so a
 * row returned by the procedure can be copied back into the saved DataRow. Constraint errors are
 * handled by the HandleSqlExceptions override.
 */
using System;
using System.Data;
using System.Data.Common;
using System.Data.SqlClient;
using OPUS.BusinessLogic.DA;


namespace OPUS.DataAccess.Main
{
    /// <summary>
    /// Summary description for Table Application. 
    /// </summary>
    public class ApplicationModifier : OPUS.DataAccess.General.OPUSModifier
    {
        public ApplicationModifier()
        {
        }

        public virtual DataSet UpdateApplicationToSource(DataSet updatedDataSet)
        {

            // Each parameter takes its value from the column named last in its constructor, in the
            // row being saved.
            insertParams = new SqlParameter[8];

            // In SqlClient, a size of -1 on VarBinary stands for a varbinary(max) value.
            insertParams[0] = new SqlParameter("@LicenseProfile",
                SqlDbType.VarBinary, -1, "LicenseProfile");

            insertParams[1] = new SqlParameter("@LicenseKey",
                SqlDbType.NVarChar, 16, "LicenseKey");

            insertParams[2] = new SqlParameter("@DBLanguage",
                SqlDbType.Int, 4, "DBLanguage");

            insertParams[3] = new SqlParameter("@DBCulture",
                SqlDbType.NVarChar, 5, "DBCulture");

            insertParams[4] = new SqlParameter("@DBTest",
                SqlDbType.Bit, 1, "DBTest");

            insertParams[5] = new SqlParameter("@LoginSystem",
                SqlDbType.NVarChar, 20, "LoginSystem");

            insertParams[6] = new SqlParameter("@MessengerServerIP",
                SqlDbType.NVarChar, 15, "MessengerServerIP");

            insertParams[7] = new SqlParameter("@MessengerServerPort",
                SqlDbType.SmallInt, 1, "MessengerServerPort");



            // Inserts and updates call the same procedure, so they get the same eight bindings.
            updateParams = new SqlParameter[8];

            updateParams[0] = new SqlParameter("@LicenseProfile",
                SqlDbType.VarBinary, -1, "LicenseProfile");

            updateParams[1] = new SqlParameter("@LicenseKey",
                SqlDbType.NVarChar, 16, "LicenseKey");

            updateParams[2] = new SqlParameter("@DBLanguage",
                SqlDbType.Int, 4, "DBLanguage");

            updateParams[3] = new SqlParameter("@DBCulture",
                SqlDbType.NVarChar, 5, "DBCulture");

            updateParams[4] = new SqlParameter("@DBTest",
                SqlDbType.Bit, 1, "DBTest");

            updateParams[5] = new SqlParameter("@LoginSystem",
                SqlDbType.NVarChar, 20, "LoginSystem");

            updateParams[6] = new SqlParameter("@MessengerServerIP",
                SqlDbType.NVarChar, 15, "MessengerServerIP");

            updateParams[7] = new SqlParameter("@MessengerServerPort",
                SqlDbType.SmallInt, 1, "MessengerServerPort");


            InsertString = "SaveApplication";
            UpdateString = "SaveApplication";
            DeleteString = "";

            SourceTable = "Application";

            CmdType = CommandType.StoredProcedure;

            SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
            
            // The same data set is returned after the save.
            return updatedDataSet;
        }

        /// <summary>
        /// The IX_Application constraint name and its message are passed to
        /// CheckConstraintException. If that call returns, the original exception is thrown again.
        /// </summary>
        protected override void HandleSqlExceptions(Exception ex)
        {
            CheckConstraintException(ex,
                "IX_Application",
                "A Application with this name already exists at this office.");


            throw ex;
        }

    }
}
