// For Scheduler Facade: saves the planners of a PlannerDS (table Planner) through the stored procedures
// InsertPlanner, UpdatePlanner and DeletePlanner, and their resource links through PlannerResourceModifier.
using System.Data;
using System.Data.SqlClient;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Scheduler
{
    public class PlannerModifier : OPUSModifier
    {
        public PlannerModifier()
        {
        }

        /// <summary>
        /// Inserts and updates share this call, and both of the first two row-source arguments are
        /// FirstReturnedRecord, so each procedure's first returned row can be copied back into the
        /// saved row.
        /// </summary>
        public virtual DataSet UpdatePlannerToSource(DataSet updatedDataSet)
        {
            this.insertParams = PlannerParameters(false);
            this.InsertString = "InsertPlanner";
            this.updateParams = PlannerParameters(true);
            this.UpdateString = "UpdatePlanner";
            // Deletes are cleared here and set only by DeletePlannerToSource; both methods rewrite
            // every member because the settings persist on the instance between calls.
            this.deleteParams = null;
            this.DeleteString = "";
            this.SourceTable = "Planner";
            this.CmdType = CommandType.StoredProcedure;
            this.SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
            return updatedDataSet;
        }

        public virtual DataSet DeletePlannerToSource(DataSet deletedDataSet)
        {
            this.insertParams = null;
            this.InsertString = "";
            this.updateParams = null;
            this.UpdateString = "";
            // Delete sends the key together with TS_Planner, a Timestamp (rowversion) parameter of
            // 8 bytes read from the row's TS_Planner column.
            this.deleteParams = new SqlParameter[] {
                new SqlParameter("@PlannerID", SqlDbType.Int, 4, "PlannerID"),
                new SqlParameter("@TS_Planner", SqlDbType.Timestamp, 8, "TS_Planner")
            };
            this.DeleteString = "DeletePlanner";
            this.SourceTable = "Planner";
            this.CmdType = CommandType.StoredProcedure;
            this.SaveData(deletedDataSet, UpdateRowSource.None, UpdateRowSource.None, UpdateRowSource.None);
            return deletedDataSet;
        }

        /// <summary>
        /// Resource links are saved by a new PlannerResourceModifier that gets this instance's
        /// LoginInfo, so its command settings never overwrite the Planner settings held here.
        /// </summary>
        public virtual DataSet UpdatePlannerResourceToSource(DataSet updatedDataSet)
        {
            return new PlannerResourceModifier() { LoginInfo = this.LoginInfo }.UpdatePlannerResourceToSource(updatedDataSet);
        }

        public virtual DataSet DeletePlannerResourceToSource(DataSet deletedDataSet)
        {
            return new PlannerResourceModifier() { LoginInfo = this.LoginInfo }.UpdatePlannerResourceToSource(deletedDataSet);
        }

        /// <summary>
        /// Builds the parameter list for both planner procedures. With update true: PlannerID,
        /// TS_Planner, Business_ID and the 18 shared ones, 21 in all; with false: Business_ID and
        /// the 18, 19 in all.
        /// </summary>
        private static SqlParameter[] PlannerParameters(bool update)
        {
            var parameters = new System.Collections.Generic.List<SqlParameter>();
            // Business_ID is added in both branches; only its place differs, after the key pair
            // for update and first for insert.
            if (update)
            {
                parameters.Add(new SqlParameter("@PlannerID", SqlDbType.Int, 4, "PlannerID"));
                parameters.Add(new SqlParameter("@TS_Planner", SqlDbType.Timestamp, 8, "TS_Planner"));
                parameters.Add(new SqlParameter("@Business_ID", SqlDbType.Int, 4, "Business_ID"));
            }
            else
            {
                parameters.Add(new SqlParameter("@Business_ID", SqlDbType.Int, 4, "Business_ID"));
            }
            // The shared tail: the VarChar size of 50 limits PlannerName and FontName to 50
            // characters sent; the TinyInt, SmallInt and Bit parameters read their values from the
            // named columns.
            parameters.Add(new SqlParameter("@User_ID", SqlDbType.Int, 4, "User_ID"));
            parameters.Add(new SqlParameter("@PlannerName", SqlDbType.VarChar, 50, "PlannerName"));
            parameters.Add(new SqlParameter("@TimePeriod", SqlDbType.TinyInt, 1, "TimePeriod"));
            parameters.Add(new SqlParameter("@RowHeight", SqlDbType.TinyInt, 1, "RowHeight"));
            parameters.Add(new SqlParameter("@ShowEmpHours", SqlDbType.Bit, 1, "ShowEmpHour"));
            parameters.Add(new SqlParameter("@ShowWhenEmpWorks", SqlDbType.Bit, 1, "ShowWhenEmpWorks"));
            parameters.Add(new SqlParameter("@ShowEmployeeResource", SqlDbType.TinyInt, 1, "ShowEmployeeResource"));
            parameters.Add(new SqlParameter("@ShowWeekDay", SqlDbType.SmallInt, 2, "ShowWeekDay"));
            parameters.Add(new SqlParameter("@Colour", SqlDbType.Int, 4, "Colour"));
            parameters.Add(new SqlParameter("@BGColour", SqlDbType.Int, 4, "BGColour"));
            parameters.Add(new SqlParameter("@Private", SqlDbType.Bit, 1, "Private"));
            parameters.Add(new SqlParameter("@PrideBar", SqlDbType.Bit, 1, "PrideBar"));
            parameters.Add(new SqlParameter("@FontName", SqlDbType.VarChar, 50, "FontName"));
            parameters.Add(new SqlParameter("@FontSize", SqlDbType.SmallInt, 2, "FontSize"));
            parameters.Add(new SqlParameter("@FontBold", SqlDbType.Bit, 1, "FontBold"));
            parameters.Add(new SqlParameter("@FontItalic", SqlDbType.Bit, 1, "FontItalic"));
            parameters.Add(new SqlParameter("@StartTime", SqlDbType.Int, 4, "StartTime"));
            parameters.Add(new SqlParameter("@EndTime", SqlDbType.Int, 4, "EndTime"));
            return parameters.ToArray();
        }
    }
}
