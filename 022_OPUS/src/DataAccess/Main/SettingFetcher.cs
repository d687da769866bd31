/*
 * Reads settings and their stored values, caching each result in SettingCache under a key built
 * from the method name and its arguments, so repeated lookups skip the database. List and group
 * queries fill DataSets through the inherited GetData. A single value comes from a stored
 * procedure with an output parameter when the owner is one ID, or from an SQL scalar query when it
 * is a pair. Two resolver methods try owners from most to least specific and return the first
 * value found. Database nulls are never cached, so those lookups reach the database every time.
 */
using System;
using System.Collections;
using System.Data;
using System.Data.SqlClient;
using System.Data.Common;
using OPUS.Main;

namespace OPUS.DataAccess.Main
{
    public class SettingFetcher : General.OPUSFetcher
    {
        protected virtual void SetTableMapArray()
        {
            tableMapArray = new ArrayList();
            // Mappings in ist Ergebnismenge
            tableMapArray.Add(new DataTableMapping("Table", "Setting"));
            // Count is 1 after the first mapping, so the second result set, which the adapter
            // names Table1, is loaded into SettingInt.
            tableMapArray.Add(new DataTableMapping("Table" + tableMapArray.Count.ToString(), "SettingInt"));
        }

        protected virtual void SetSelectParams(int settingGroup)
        {
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@SettingGroup", settingGroup));
        }

        /// <summary>
        /// forceReload skips only the cache read; the fresh result still replaces the cached one.
        /// </summary>
        public DataSet GetSettingList(bool forceReload = false)
        {
            const string cacheKey = "GetSettingList";
            
            // Load data from cache if it exists there
            if (!forceReload)
            {
                DataSet result = SettingCache.CacheData<DataSet>(cacheKey);
                if (result != null) return result;
            }

            DataSetToUse = new DataSet();
            SelectString = "SelectSettingList";
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.StoredProcedure;
            SourceTable = "Setting";

            GetData();

            // Cache data
            SettingCache.SetCacheData(cacheKey, DataSetToUse);

            return DataSetToUse;
        }

        public DataSet GetRegSettingGroup(int ownerID, int settingGroup_ID, SettingType settingType)
        {
            // For owner 5, group 2 and a setting type whose value is 3, the key is
            // GetRegSettingGroup5_2_3; the enum is cast to int so the key holds its number, not
            // its name.
            string cacheKey = string.Format("GetRegSettingGroup{0}_{1}_{2}", ownerID, settingGroup_ID, (int)settingType);

            // Load data from cache if it exists there
            DataSet result = SettingCache.CacheData<DataSet>(cacheKey);
            if (result != null) return result;

            DataSetToUse = new DataSet();
            SelectString = "GetRegSettingGroup";

            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@OwnerID", ownerID));
            selectParamsArrList.Add(new SqlParameter("@SettingGroup", settingGroup_ID));
            selectParamsArrList.Add(new SqlParameter("@SettingType", settingType));

            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.StoredProcedure;
            SourceTable = "Setting";

            GetData();

            // Cache data
            SettingCache.SetCacheData(cacheKey, DataSetToUse);

            return DataSetToUse;
        }

        public DataSet GetRegSettingApplication()
        {
            const string cacheKey = "GetRegSettingApplication";

            // Load data from cache if it exists there
            DataSet result = SettingCache.CacheData<DataSet>(cacheKey);
            if (result != null) return result;

            DataSetToUse = new DataSet();
            SelectString = "GetRegSettingApplication";

            // Sets an empty parameter list so parameters left by an earlier call on this instance
            // are cleared.
            selectParamsArrList = new ArrayList();

            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.StoredProcedure;
            SourceTable = "RegSetting";

            GetData();

            // Cache data
            SettingCache.SetCacheData(cacheKey, DataSetToUse);

            return DataSetToUse;
        }

        public object GetRegSetting(int ownerID, int setting_ID, SettingType settingType)
        {
            // The prefix RegSetting differs from the GetRegSetting prefix of the two-owner
            // overload, so the two overloads' cache entries cannot collide.
            string cacheKey = string.Format("RegSetting{0}_{1}_{2}", ownerID, setting_ID, (int)settingType);

            // Load data from cache if it exists there
            object result = SettingCache.CacheData<object>(cacheKey);
            if (result != null) return result;

            // These two types need a second owner ID, which only the four-argument overload
            // accepts. The check runs after the cache lookup, so it only fires on a cache miss.
            if (settingType == SettingType.EmployeeBusiness || settingType == SettingType.UserComputer)
            {
                throw new OPUS.General.OpusException("Invalid SettingType");
            }

            SqlCommand dbCommand = new SqlCommand("GetRegSetting", Conn);
            dbCommand.CommandType = CommandType.StoredProcedure;
            dbCommand.Parameters.AddWithValue("@OwnerID", ownerID);
            dbCommand.Parameters.AddWithValue("@SettingID", setting_ID);
            dbCommand.Parameters.AddWithValue("@SettingType", settingType);
            // The setting value comes back through this output parameter, limited to 500
            // characters.
            dbCommand.Parameters.Add("@SettingValue", SqlDbType.NVarChar, 500);
            dbCommand.Parameters["@SettingValue"].Direction = ParameterDirection.Output;

            try
            {
                // When enabled, impersonation wraps only the opening of the connection; the
                // finally block stops it whether or not Open succeeds.
                if (LoginInfo.Impersonation)
                {
                    LoginInfo.StartImpersonate();
                }

                Conn.Open();
            }
            catch (Exception ex)
            {
                throw ex;
            }
            finally
            {
                if (LoginInfo.Impersonation)
                {
                    LoginInfo.StopImpersonate();
                }
            }

            // Closing in finally keeps the connection from staying open when the procedure throws.
            // The output value is read afterwards from the parameter collection.
            try
            {
                dbCommand.ExecuteNonQuery();
            }
            finally
            {
                Conn.Close();
                dbCommand.Dispose();
            }

            // Cache data
            object value = dbCommand.Parameters["@SettingValue"].Value;
            // A database null means no value, so null is returned and nothing is cached.
            if (Convert.IsDBNull(value)) return null;
            SettingCache.SetCacheData(cacheKey, value);

            return value;
        }

        public object GetRegSetting(int owner_ID1, int owner_ID2, int setting_ID, SettingType settingType)
        {
            string cacheKey = string.Format("GetRegSetting{0}_{1}_{2}_{3}", owner_ID1, owner_ID2, setting_ID, (int)settingType);

            // Load data from cache if it exists there
            object result = SettingCache.CacheData<object>(cacheKey);
            if (result != null) return result;

            // The CASE returns the setting's DefaultValue whenever no stored SettingValue is
            // present.
            string sqlString = @"Select CASE WHEN SettingValue IS NULL THEN DefaultValue ELSE SettingValue END as SettingValue from RegSetting right join Setting ON RegSetting.Setting_ID = Setting.SettingID";

            switch (settingType)
            {
                case SettingType.EmployeeBusiness:
                    // The IDs are ints formatted into the text. Setting 7 for employee 3 and
                    // business 9 adds WHERE Setting_ID = 7 AND Employee_ID = 3 AND Business_ID =
                    // 9.
                    sqlString = sqlString + string.Format(" WHERE Setting_ID = {0} AND Employee_ID = {1} AND Business_ID = {2}", setting_ID.ToString(), owner_ID1.ToString(), owner_ID2.ToString());
                    break;
                case SettingType.UserComputer:
                    sqlString = sqlString + string.Format(" WHERE Setting_ID = {0} AND User_ID = {1} AND Computer_ID = {2}", setting_ID.ToString(), owner_ID1.ToString(), owner_ID2.ToString());
                    break;
                default:
                    throw new OPUS.General.OpusException("Invalid SettingType");
            }

            object value = ExecuteSQLScalar(sqlString);

            // Cache data
            if (Convert.IsDBNull(value)) return null;
            SettingCache.SetCacheData(cacheKey, value);

            return value;
        }

        /// <summary>
        /// Tries the employee-business pair, then the business, then the enterprise, returning the
        /// first non-null value. The enterprise result, null included, is returned as it is.
        /// </summary>
        public object GetRegSettingGroupEconomic(int enterprise_ID, int business_ID, int employee_ID, int settingId)
        {
            object result = this.GetRegSetting(employee_ID, business_ID, settingId, SettingType.EmployeeBusiness);
            if (result != null) return result;

            result = this.GetRegSetting(business_ID, settingId, SettingType.Business);
            if (result != null) return result;

            result = this.GetRegSetting(enterprise_ID, settingId, SettingType.Enterprise);
            return result;
        }

        public object GetRegSettingGroupLocation(int office_ID, int room_ID, int computer_ID, int settingId)
        {
            // Computer comes first, then room, then office, so a more specific owner's value
            // overrides a broader one.
            object result = this.GetRegSetting(computer_ID, settingId, SettingType.Computer);
            if (result != null) return result;

            result = this.GetRegSetting(room_ID, settingId, SettingType.Room);
            if (result != null) return result;

            result = this.GetRegSetting(office_ID, settingId, SettingType.Office);
            return result;
        }

        /// <summary>
        /// Unlike the other readers, this one fills the caller's DataSet, sets the two table
        /// mappings and is not cached.
        /// </summary>
        public virtual DataSet GetSettingDynamicBySettingGroup(DataSet dataSet, int settingGroup)
        {
            DataSetToUse = dataSet;
            SelectString = "SelectSettingDynamicBySettingGroup";
            SetSelectParams(settingGroup);
            SetTableMapArray();
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.StoredProcedure;
            GetData();
            return DataSetToUse;
        }
    }
}
