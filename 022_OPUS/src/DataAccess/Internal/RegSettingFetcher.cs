/*
 * Loads RegSettingInt rows into a caller-supplied DataSet through the inherited GetData. Each
 * public method sets the target DataSet, the stored procedure, any parameters, the table mapping
 * and the command type before calling GetData, then returns the same DataSet. The by-ID and list
 * variants also give RegSettingIntID a negative auto-increment.
 */
using System.Collections;
using System.Data;
using System.Data.Common;
using System.Data.SqlClient;
using OPUS.DataAccess.General;
using log4net;
using log4net.Config;

namespace OPUS.DataAccess.Internal
{
    public class RegSettingFetcher : OPUSFetcher
    {

        #region CONSTRUCTORS

        public RegSettingFetcher()
        {
        }

        #endregion CONSTRUCTORS

        #region METHODS

        #region PROTECTED SET PARAM METHODS
        /// <summary>
        /// Each setter replaces the whole parameter list, so only the parameter of the latest call
        /// is sent.
        /// </summary>
        protected virtual void SetSelectParams(int regSettingIntID)
        {
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@RegSettingIntID", regSettingIntID));
        }

        protected virtual void SetSelectParamsLicenseProfile(int licenseProfileID)
        {
            selectParamsArrList = new ArrayList();
            // This parameter is named @LicenseProfileInt_ID, unlike the @LicenseProfile_ID used
            // for permissions. Its name must match the procedure's own parameter.
            selectParamsArrList.Add(new SqlParameter("@LicenseProfileInt_ID", licenseProfileID));
        }

        #endregion PROTECTED SET PARAM METHODS

        protected virtual void SetTableMapArray()
        {
            tableMapArray = new ArrayList();

            tableMapArray.Add(new DataTableMapping("Table", "RegSettingInt"));
        }

        #region PUBLIC REGSETTING METHODS
        public virtual DataSet GetRegSettingByID(int regSettingIntID, DataSet dataSet)
        {
            DataSetToUse = dataSet;

            SelectString = "SelectRegSettingIntByID";
            SetSelectParams(regSettingIntID);

            SetTableMapArray();

            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.StoredProcedure;

            GetData();

            // Requires GetData to have produced RegSettingInt with a RegSettingIntID column. Seed
            // and step of -1 make locally added rows -1, -2, and so on, apart from stored keys.
            DataSetToUse.Tables["RegSettingInt"].Columns["RegSettingIntID"].AutoIncrementSeed = -1;
            DataSetToUse.Tables["RegSettingInt"].Columns["RegSettingIntID"].AutoIncrementStep = -1;


            return DataSetToUse;
        }

        public virtual DataSet GetRegSettingByLicenseProfileID(int licenseProfileID, DataSet dataSet)
        {

            DataSetToUse = dataSet;

            SelectString = "SelectRegSettingIntByLicenseProfileID";
            SetSelectParamsLicenseProfile(licenseProfileID);

            SetTableMapArray();

            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.StoredProcedure;

            // Auto-increment settings are left as loaded after this fetch.
            GetData();


            return DataSetToUse;
        }

        public virtual DataSet GetRegSettingList(DataSet dataSet)
        {
            DataSetToUse = dataSet;

            
            // No parameters are set here.
            SelectString = "SelectRegSettingList"; 

            SetTableMapArray();

            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.StoredProcedure;

            GetData();

            DataSetToUse.Tables["RegSettingInt"].Columns["RegSettingIntID"].AutoIncrementSeed = -1;
            DataSetToUse.Tables["RegSettingInt"].Columns["RegSettingIntID"].AutoIncrementStep = -1;


            return DataSetToUse;
        }
        #endregion PUBLIC REGSETTING METHODS
        #endregion METHODS
    }
}
