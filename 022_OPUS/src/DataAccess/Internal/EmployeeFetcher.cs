/*
 * Loads EmployeeInt rows into a caller-supplied DataSet through stored procedures, either by
 * employee ID or by license profile ID. Each public method sets the inherited select name, a fresh
 * parameter list, the table mapping, the row source and the command type before calling GetData.
 */
using System.Data;
using System.Data.SqlClient;
using System.Data.Common;
using System.Collections;
using OPUS;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Internal
{
    public class EmployeeFetcher : OPUSFetcher
    {
        public EmployeeFetcher() { }

        protected virtual void SetSelectParams(int employeeIntID)
        {
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@EmployeeIntID", employeeIntID));
        }

        protected virtual void SetSelectParamsLicensePofile(int licenseProfileId)
        {
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@LicenseProfileInt_ID", licenseProfileId));
        }

        protected virtual void SetTableMapArray()
        {
            // Setting cooprrespoinding DataTableMapping array sizes
            tableMapArray = new ArrayList();
            // The first result set, named "Table" by ADO.NET, is mapped to EmployeeInt, the table
            // name the seed code uses.
            tableMapArray.Add(new DataTableMapping("Table", "EmployeeInt"));
        }

        public virtual DataSet GetEmployeeByID(int employeeIntID, DataSet dataSet)
        {
            DataSetToUse = dataSet;

            SelectString = "SelectEmployeeIntByID";
            SetSelectParams(employeeIntID);
            SetTableMapArray();
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.StoredProcedure;

            GetData();

            // Increment Seeds
            DataSetToUse.Tables["EmployeeInt"].Columns["EmployeeIntID"].AutoIncrementSeed = -1;
            // A seed and step of -1 make rows added in memory count down from -1.
            DataSetToUse.Tables["EmployeeInt"].Columns["EmployeeIntID"].AutoIncrementStep = -1;


            return DataSetToUse;
        }

        public virtual DataSet GetEmployeeByLicenseProfileID(int licenseProfile, DataSet dataSet)
        {
            DataSetToUse = dataSet;

            SelectString = "SelectEmployeeIntByLicenseProfileID";
            SetSelectParamsLicensePofile(licenseProfile);
            SetTableMapArray();
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.StoredProcedure;

            // This lookup returns the data set without changing the EmployeeIntID seed or step.
            GetData();

            return DataSetToUse;
        }
    }
}
