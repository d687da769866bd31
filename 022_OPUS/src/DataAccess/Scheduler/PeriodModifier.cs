// For Scheduler Facade: saves the changed and deleted rows of the Period table of a booking data set through the
// stored procedures UpdatePeriod and DeletePeriod.
using System.Data;
using System.Data.SqlClient;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Scheduler
{
    public class PeriodModifier : OPUSModifier
    {
        public PeriodModifier()
        {
        }

        /// <summary>
        /// Sends the Period rows of updatedDataSet to the database and returns the same DataSet
        /// instance, so anything the save writes into its rows is visible to the caller.
        /// </summary>
        public virtual DataSet UpdatePeriodToSource(DataSet updatedDataSet)
        {
            // Every command setting is assigned, the unused insert and delete ones too, because
            // these members stay on the instance between calls and a previous call's procedures
            // would otherwise remain.
            this.insertParams = null;
            this.InsertString = "";
            // Each parameter takes its value, row by row, from the DataRow column named last, e.g.
            // @PeriodStart from PeriodStart.
            this.updateParams = new SqlParameter[] {
                new SqlParameter("@PeriodID", SqlDbType.Int, 4, "PeriodID"),
                new SqlParameter("@Booking_ID", SqlDbType.Int, 4, "Booking_ID"),
                new SqlParameter("@PeriodStart", SqlDbType.SmallDateTime, 4, "PeriodStart"),
                new SqlParameter("@PeriodEnd", SqlDbType.SmallDateTime, 4, "PeriodEnd"),
                new SqlParameter("@PeriodDuration", SqlDbType.Int, 4, "PeriodDuration"),
                new SqlParameter("@Pride", SqlDbType.Int, 4, "Pride")
            };
            this.UpdateString = "UpdatePeriod";
            this.deleteParams = null;
            this.DeleteString = "";
            this.SourceTable = "Period";
            this.CmdType = CommandType.StoredProcedure;
            // Only the middle row-source argument is FirstReturnedRecord, the ADO.NET setting that
            // copies the first row a command returns back into the saved DataRow.
            this.SaveData(updatedDataSet, UpdateRowSource.None, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
            return updatedDataSet;
        }

        public virtual DataSet DeletePeriodToSource(DataSet deletedDataSet)
        {
            this.insertParams = null;
            this.InsertString = "";
            this.updateParams = null;
            this.UpdateString = "";
            // The delete procedure gets only PeriodID and Booking_ID, and every row-source
            // argument is None, so nothing is read back.
            this.deleteParams = new SqlParameter[] {
                new SqlParameter("@PeriodID", SqlDbType.Int, 4, "PeriodID"),
                new SqlParameter("@Booking_ID", SqlDbType.Int, 4, "Booking_ID")
            };
            this.DeleteString = "DeletePeriod";
            this.SourceTable = "Period";
            this.CmdType = CommandType.StoredProcedure;
            this.SaveData(deletedDataSet, UpdateRowSource.None, UpdateRowSource.None, UpdateRowSource.None);
            return deletedDataSet;
        }
    }
}
