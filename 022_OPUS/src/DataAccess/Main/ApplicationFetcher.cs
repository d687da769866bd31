/*
 * Reads the Application table and two application-type settings. GetApplication fills a caller's
 * data set by calling the SelectApplication stored procedure, with the default result table mapped
 * to "Application". The two parameterless type methods read a setting through GetRegSetting. When
 * that yields nothing, they fall back to the setting's DefaultValue, and then to 0. The overload
 * that takes a LicenseDS reads the minor type from an already loaded RegSettingInt table instead
 * of the database.
 */
using System;
using System.Data;
using System.Data.SqlTypes;
using System.Data.SqlClient;
using System.Collections;
using System.Text;
using System.Data.Common;
using OPUS.BusinessLogic.DA;
using OPUS.Data.Main;
using OPUS.Main;

namespace OPUS.DataAccess.Main
{
    public class ApplicationFetcher : OPUS.DataAccess.General.OPUSFetcher
    {
        /// <summary>
        /// Constructor for ApplicationFetcher.
        /// </summary>
        public ApplicationFetcher()
        {
        }

        #region General methods for fetching Data

        /// <summary>
        /// Replaces the parameter list on each call, so the ApplicationID of an earlier call does
        /// not carry over.
        /// </summary>
        protected virtual void SetSelectParams(int ApplicationID)
        {

            this.selectParamsArrList = new ArrayList();

            this.selectParamsArrList.Add
                (new SqlParameter("@ApplicationID", ApplicationID));

        }

        /// <summary>
        /// Maps the default "Table" result name to "Application", so fetched rows land in the data
        /// set's Application table.
        /// </summary>
        protected virtual void SetTableMapArray()
        {

            this.tableMapArray = new ArrayList();

            this.tableMapArray.Add
                (new System.Data.Common.DataTableMapping("Table", "Application"));
        }
        #endregion

        /// <summary>
        /// Execute database select for Application table.
        /// </summary>
        /// <param name="dataSet">An untyped data set to contain the results.</param>
        public virtual DataSet GetApplication(DataSet dataSet)
        {
            // The caller's data set is filled and returned, not a new one.
            this.DataSetToUse = dataSet;

            SelectString = "SelectApplication";
            SetTableMapArray();

            this.UpdRowSource = System.Data.UpdateRowSource.Both;
            
            this.CmdType = CommandType.StoredProcedure;

            GetData();

            return this.DataSetToUse;

        }

        public MajorApplicationType GetDBMainApplicationType()
        {
            StringBuilder Sql = new StringBuilder();
            int value = 0;

            Sql.AppendLine("DECLARE @setting_id int ");
            Sql.AppendLine("DECLARE @SettingValue varchar(500) ");
            // If no Setting row matches, @setting_id stays NULL and is passed on to GetRegSetting
            // as NULL.
            Sql.AppendLine("SELECT @setting_id = SettingID FROM Setting WHERE SettingGroupCode = 1000 AND SettingCode = 3 ;");
            Sql.AppendLine("EXEC GetRegSetting ");
            Sql.AppendLine("@OwnerID = 0, ");
            Sql.AppendLine("@SettingID = @setting_id, ");
            Sql.AppendLine("@SettingType = 1, ");
            Sql.AppendLine("@SettingValue = @SettingValue OUTPUT;");
            Sql.AppendLine("SELECT TOP 1 @SettingValue AS SettingValue;");
            object o = ExecuteSQLScalar(Sql.ToString());
            // A null or DBNull result leads to the DefaultValue lookup. If that is also empty,
            // value stays 0 and the method returns the enum member for 0.
            if (o == null || o == DBNull.Value)
            {
                Sql = new StringBuilder();
                Sql.AppendLine(" SELECT DefaultValue FROM Setting WHERE SettingGroupCode = 1000 AND SettingCode = 3 ");
                object o2 = ExecuteSQLScalar(Sql.ToString());
                if (o2 != null && o2 != DBNull.Value)
                {
                    // int.Parse throws FormatException on text that is not an integer. For
                    // example, a stored "2" gives (MajorApplicationType)2.
                    value = int.Parse(o2.ToString());
                }
            }
            else
            {
                value = int.Parse(o.ToString());
            }
            return (MajorApplicationType)value;
        }

        /// <summary>
        /// Same lookup and fallback as GetDBMainApplicationType, but it reads SettingCode 4 and
        /// casts to MinorApplicationType.
        /// </summary>
        public MinorApplicationType GetDBMinorApplicationType()
        {
            StringBuilder Sql = new StringBuilder();
            int value = 0;

            Sql.AppendLine("DECLARE @setting_id int ");
            Sql.AppendLine("DECLARE @SettingValue varchar(500) ");
            Sql.AppendLine("SELECT @setting_id = SettingID FROM Setting WHERE SettingGroupCode = 1000 AND SettingCode = 4 ;");
            Sql.AppendLine("EXEC GetRegSetting ");
            Sql.AppendLine("@OwnerID = 0, ");
            Sql.AppendLine("@SettingID = @setting_id, ");
            Sql.AppendLine("@SettingType = 1, ");
            Sql.AppendLine("@SettingValue = @SettingValue OUTPUT;");
            Sql.AppendLine("SELECT TOP 1 @SettingValue AS SettingValue;");
            object o = ExecuteSQLScalar(Sql.ToString());
            if (o == null || o == DBNull.Value)
            {
                Sql = new StringBuilder();
                Sql.AppendLine(" SELECT DefaultValue FROM Setting WHERE SettingGroupCode = 1000 AND SettingCode = 4 ");
                object o2 = ExecuteSQLScalar(Sql.ToString());
                if (o2 != null && o2 != DBNull.Value)
                {
                    value = int.Parse(o2.ToString());
                }
            }
            else
            {
                value = int.Parse(o.ToString());
            }
            return (MinorApplicationType)value;
        }

        public MinorApplicationType GetDBMinorApplicationType(LicenseDS dsLicense)
        {
            // Works from a loaded license data set with no database call. A missing table gives
            // None.
            if (!dsLicense.Tables.Contains("RegSettingInt")) { return MinorApplicationType.None; }

            DataRow[] drs = dsLicense.Tables["RegSettingInt"].Select("Setting_ID = 28");
            if (drs == null || drs.Length < 1) { return MinorApplicationType.None; }

            // Only the first row with Setting_ID 28 is used, and its SettingValue must parse as an
            // integer.
            return (MinorApplicationType)int.Parse(drs[0]["SettingValue"].ToString());
        }
    }
}
