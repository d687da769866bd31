/*
 * Inserts and updates WaitinglistCategory rows from a DataSet with parameterized SQL text through
 * the inherited SaveData. The GUID key comes from each row rather than from the database.
 */
using System.Data;
using System.Data.SqlClient;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Scheduler
{
    public class WaitinglistCategoryModifier: OPUS.DataAccess.General.OPUSModifier
    {
        public WaitinglistCategoryModifier()
        {
        }

        public virtual DataSet UpdateWaitinglistCategoryToSource(DataSet updatedDataSet)
        {

            // Insert and update use the same three column-to-parameter bindings, so a new column
            // has to be added to both arrays and both statements.
            insertParams = new SqlParameter[3];
            insertParams[0] = new SqlParameter("@Name", SqlDbType.VarChar, 50, "Name");
            insertParams[1] = new SqlParameter("@Active", SqlDbType.Bit, 1, "Active");
            insertParams[2] = new SqlParameter("@WaitinglistCategoryGUID", SqlDbType.UniqueIdentifier, 4, "WaitinglistCategoryGUID");

            updateParams = new SqlParameter[3];
            updateParams[0] = new SqlParameter("@Name", SqlDbType.VarChar, 50, "Name");
            updateParams[1] = new SqlParameter("@Active", SqlDbType.Bit, 1, "Active");
            updateParams[2] = new SqlParameter("@WaitinglistCategoryGUID", SqlDbType.UniqueIdentifier, 4, "WaitinglistCategoryGUID");

            this.InsertString = @"INSERT INTO WaitinglistCategory (WaitinglistCategoryGUID, Name, Active) VALUES (@WaitinglistCategoryGUID, @Name, @Active)";
            // Only Name and Active change on update; the GUID is the match key and is not
            // rewritten.
            this.UpdateString = @"UPDATE WaitinglistCategory SET Name = @Name, Active = @Active WHERE WaitinglistCategoryGUID = @WaitinglistCategoryGUID";
            this.DeleteString = @"";
            this.SourceTable = "WaitinglistCategory";
            this.CmdType = CommandType.Text;

            this.SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

            return updatedDataSet;
        }

    }
}
