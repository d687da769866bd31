// For Scheduler Facade: saves an employee's resource links (table lnkEmployeeResource) through the stored procedures
// InsertEmployeeResource, UpdateEmployeeResource and DeleteEmployeeResource, and moves an employee's work periods
// that have no business to the given business.
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Scheduler
{
    public class PlannerSettingModifier : OPUSModifier
    {
        public PlannerSettingModifier()
        {
        }

        /// <summary>
        /// Inserts and updates send the same three parameters, Employee_ID, Resource_ID and
        /// Priority, and both of the first two row-source arguments are FirstReturnedRecord.
        /// </summary>
        public virtual DataSet UpdateEmployeeResourceToSource(DataSet updatedDataSet)
        {
            this.insertParams = EmployeeResourceParameters(true);
            this.InsertString = "InsertEmployeeResource";
            this.updateParams = EmployeeResourceParameters(true);
            this.UpdateString = "UpdateEmployeeResource";
            this.deleteParams = null;
            this.DeleteString = "";
            this.SourceTable = "lnkEmployeeResource";
            this.CmdType = CommandType.StoredProcedure;
            this.SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
            return updatedDataSet;
        }

        public virtual DataSet DeleteEmployeeResourceToSource(DataSet deletedDataSet)
        {
            this.insertParams = null;
            this.InsertString = "";
            this.updateParams = null;
            this.UpdateString = "";
            // Delete sends only Employee_ID and Resource_ID, the list built without Priority, and
            // reads nothing back.
            this.deleteParams = EmployeeResourceParameters(false);
            this.DeleteString = "DeleteEmployeeResource";
            this.SourceTable = "lnkEmployeeResource";
            this.CmdType = CommandType.StoredProcedure;
            this.SaveData(deletedDataSet, UpdateRowSource.None, UpdateRowSource.None, UpdateRowSource.None);
            return deletedDataSet;
        }

        /// <summary>
        /// Changes only the employee's WorkPeriod rows whose Business_ID is NULL, and rows with a
        /// business keep it. Example: rows NULL, NULL, 4 with (7, 2) become 2, 2, 4, and a second
        /// call changes nothing.
        /// </summary>
        public virtual void UpdateWorkPeriodNoBusiness(int employeeID, int businessID)
        {
            // These parameters infer their SQL type from the int values, and the SQL text refers
            // to them by name instead of having the values joined into it.
            var parameters = new List<SqlParameter> {
                new SqlParameter("@Employee_ID", employeeID),
                new SqlParameter("@Business_ID", businessID)
            };
            OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteNonQuery(
                "UPDATE WorkPeriod SET Business_ID = @Business_ID WHERE Employee_ID = @Employee_ID AND Business_ID IS NULL", null, parameters);
        }

        private static SqlParameter[] EmployeeResourceParameters(bool withPriority)
        {
            var parameters = new List<SqlParameter> {
                new SqlParameter("@Employee_ID", SqlDbType.Int, 4, "Employee_ID"),
                new SqlParameter("@Resource_ID", SqlDbType.Int, 4, "Resource_ID")
            };
            // Priority is a Decimal parameter marked not nullable and bound to the current value
            // of the row's Priority column.
            if (withPriority)
                parameters.Add(new SqlParameter("@Priority", SqlDbType.Decimal, 9, ParameterDirection.Input, false, 0, 0, "Priority", DataRowVersion.Current, null));
            return parameters.ToArray();
        }
    }
}
