/*
 * Loads permission rows into a caller-supplied DataSet through the inherited GetData. Each public
 * method first sets the target DataSet, the stored procedure name or SQL text, the select
 * parameters, the table mapping, UpdRowSource and CmdType, and only then calls GetData. Every
 * method returns the same DataSet it was given. Depending on the method, results land in a
 * PermissionInt, Permission or Permission2 table. Three methods then give PermissionID a negative
 * auto-increment.
 */
using System.Collections;
using System.Data;
using System.Data.SqlClient;
using System.Data.Common;
using OPUS.DataAccess.General;
using log4net;
using log4net.Config;
using OPUS.BusinessLogic.Helpers;

namespace OPUS.DataAccess.Internal
{
    public class PermissionFetcher : OPUSFetcher
    {

        #region CONSTRUCTORS

        public PermissionFetcher()
        {
        }

        #endregion CONSTRUCTORS

        #region METHODS

        #region PROTECTED SET PARAM METHODS
        /// <summary>
        /// Replaces the parameter list rather than appending to it, so parameters from an earlier
        /// call on this instance are discarded.
        /// </summary>
        protected virtual void SetSelectParams(int permissionID)
        {
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@PermissionID", permissionID));
        }

        protected virtual void SetSelectParamsLicenseProfile(int licenseProfileID)
        {
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@LicenseProfile_ID", licenseProfileID));
        }

        #endregion PROTECTED SET PARAM METHODS

        /// <summary>
        /// Maps the adapter's default result name "Table" to PermissionInt, so the first result set
        /// is loaded into that DataSet table.
        /// </summary>
        protected virtual void SetTableMapArray()
        {
            tableMapArray = new ArrayList();

            tableMapArray.Add(new DataTableMapping("Table", "PermissionInt"));
        }

        #region PUBLIC PERMISSION METHODS
        public virtual DataSet GetPermissionByID(int permissionID, DataSet dataSet)
        {
            DataSetToUse = dataSet;

            SelectString = "SelectPermissionIntByID";
            SetSelectParams(permissionID);

            SetTableMapArray();

            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.StoredProcedure;

            GetData();

            // Relies on GetData having produced a PermissionInt table with a PermissionID column.
            // With seed and step of -1, rows added locally get -1, -2, -3, which cannot clash with
            // positive keys already loaded.
            DataSetToUse.Tables["PermissionInt"].Columns["PermissionID"].AutoIncrementSeed = -1;
            DataSetToUse.Tables["PermissionInt"].Columns["PermissionID"].AutoIncrementStep = -1;


            return DataSetToUse;
        }

        public virtual DataSet GetPermissionByLicenseProfileID(int licenseProfileID, DataSet dataSet)
        {

            DataSetToUse = dataSet;
            // Built as inline SQL with a parameter instead of a stored procedure, hence
            // CommandType.Text below. @LicenseProfile_ID appears three times but is served by a
            // single SqlParameter. A row matches when its employee or its business belongs to the
            // profile, or when Application_ID equals the profile ID itself.
            string tempSelect = "";
            tempSelect += "SELECT \n";
            tempSelect += "\t[PermissionID],\n";
            tempSelect += "\t[PermissionEntity_ID],\n";
            tempSelect += "\t[Employee_ID],\n";
            tempSelect += "\t[Business_ID],\n";
            tempSelect += "\t[Application_ID],\n";
            tempSelect += "\t[Permission] \n";
            tempSelect += "FROM [PermissionInt]  P\n";
            tempSelect += "WHERE \n";
            tempSelect += "\t[Employee_ID] IN (SELECT [EmployeeIntID] FROM [EmployeeInt] WHERE [LicenseProfileInt_ID] = @LicenseProfile_ID) OR\n";
            tempSelect += "\t[Business_ID] IN (SELECT [BusinessIntID] FROM [BusinessInt] WHERE [LicenseProfileInt_ID] = @LicenseProfile_ID) OR\n";
            tempSelect += "\t[Application_ID] = @LicenseProfile_ID\n";
            
            SelectString = tempSelect;
            SetSelectParamsLicenseProfile(licenseProfileID);

            SetTableMapArray();

            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;

            GetData();

            // Unlike the other methods, PermissionID's auto-increment settings are left as loaded.
            return DataSetToUse;
        }

        public virtual DataSet GetPermissionByLicenseProfileID2(int licenseProfileID, DataSet dataSet)
        {

            DataSetToUse = dataSet;

            SelectString = "SelectPermissionIntByLicenseProfileID";
            SetSelectParamsLicenseProfile(licenseProfileID);

            // Maps the result to a Permission table instead of PermissionInt, so it can sit beside
            // a PermissionInt table in the same DataSet.
            tableMapArray = new ArrayList();

            tableMapArray.Add(new DataTableMapping("Table", "Permission"));
          
            
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.StoredProcedure;

            GetData();

            DataSetToUse.Tables["Permission"].Columns["PermissionID"].AutoIncrementSeed = -1;
            DataSetToUse.Tables["Permission"].Columns["PermissionID"].AutoIncrementStep = -1;

            return DataSetToUse;
        }


        public virtual DataSet GetPermissionByLicenseProfileID3(int licenseProfileID, DataSet dataSet)
        {

            DataSetToUse = dataSet;

            SelectString = "SelectPermissionIntByLicenseProfileID";
            SetSelectParamsLicenseProfile(licenseProfileID);


            tableMapArray = new ArrayList();

            tableMapArray.Add(new DataTableMapping("Table", "Permission2"));
          
            // Turned off before loading so rows that break the DataSet's keys or relations can
            // still be filled. It stays off on the returned DataSet.
            DataSetToUse.EnforceConstraints = false;
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.StoredProcedure;

            GetData();



            return DataSetToUse;
        }

        public virtual DataSet GetPermissionList(DataSet dataSet)
        {
            DataSetToUse = dataSet;

            
            // Sends no parameters of its own, so the select parameter list is whatever this
            // instance already holds.
            SelectString = "SelectPermissionList"; 

            SetTableMapArray();

            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.StoredProcedure;

            GetData();

            DataSetToUse.Tables["PermissionInt"].Columns["PermissionID"].AutoIncrementSeed = -1;
            DataSetToUse.Tables["PermissionInt"].Columns["PermissionID"].AutoIncrementStep = -1;


            return DataSetToUse;
        }
        #endregion PUBLIC PERMISSION METHODS
        #endregion METHODS
    }
}
