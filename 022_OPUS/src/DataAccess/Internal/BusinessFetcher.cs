/*
 * Loads BusinessInt rows into a caller-supplied DataSet through stored procedures, by business ID,
 * by license profile ID or as a full list. Each public method first assigns the inherited select
 * name, parameter list, table mapping, row source and command type, then calls GetData. Afterwards
 * it gives the BusinessIntID column a negative auto-increment seed and step. The Set helpers
 * replace the inherited lists with new ones on every call rather than appending to them.
 */
using System.Data;
using System.Data.SqlClient;
using System.Data.Common;
using System.Collections;
using OPUS;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Internal
{
    public class BusinessFetcher : OPUSFetcher
    {
        public BusinessFetcher()
        {
        }

        protected virtual void SetSelectParams(int BusinessIntID)
        {
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@BusinessIntID", BusinessIntID));
        }

        protected virtual void SetSelectParamsLicenseProfile(int licenseProfileID)
        {
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@LicenseProfileInt_ID", licenseProfileID));
        }

        protected virtual void SetTableMapArray()
        {
            // Setting cooprrespoinding DataTableMapping array sizes
            tableMapArray = new ArrayList();
            // Maps the first result set, which ADO.NET names "Table", onto BusinessInt, the name
            // the seed code below looks up.
            tableMapArray.Add(new DataTableMapping("Table", "BusinessInt"));
        }

        public virtual DataSet GetBusinessByID(int BusinessIntID, DataSet dataSet)
        {
            DataSetToUse = dataSet;

            SelectString = "SelectBusinessIntByID";
            SetSelectParams(BusinessIntID);
            SetTableMapArray();
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.StoredProcedure;

            // After this call the BusinessInt table and its BusinessIntID column must exist in the
            // data set, or the lookups below throw.
            GetData();

            // Increment Seeds
            DataSetToUse.Tables["BusinessInt"].Columns["BusinessIntID"].AutoIncrementSeed = -1;
            // With seed -1 and step -1, rows added to the table in memory get keys -1, -2, -3 and
            // so on.
            DataSetToUse.Tables["BusinessInt"].Columns["BusinessIntID"].AutoIncrementStep = -1;


            return DataSetToUse;
        }

        public virtual DataSet GetBusinessByLicenseProfileId(int licenseProfileId, DataSet dataSet)
        {
            DataSetToUse = dataSet;

            SelectString = "SelectBusinessIntByLicenseProfile";
            SetSelectParamsLicenseProfile(licenseProfileId);
            SetTableMapArray();
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.StoredProcedure;

            GetData();

            // Increment Seeds
            DataSetToUse.Tables["BusinessInt"].Columns["BusinessIntID"].AutoIncrementSeed = -1;
            DataSetToUse.Tables["BusinessInt"].Columns["BusinessIntID"].AutoIncrementStep = -1;

            return DataSetToUse;
        }

        public virtual DataSet GetBusinessList(DataSet dataSet)
        {
            DataSetToUse = dataSet;

            SelectString = "SelectBusinessList";
            SetTableMapArray();
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.StoredProcedure;

            GetData();

            // Increment Seeds
            DataSetToUse.Tables["BusinessInt"].Columns["BusinessIntID"].AutoIncrementSeed = -1;
            DataSetToUse.Tables["BusinessInt"].Columns["BusinessIntID"].AutoIncrementStep = -1;

            return DataSetToUse;
        }
    }
}
