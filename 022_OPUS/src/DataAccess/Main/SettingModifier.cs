/*
 * Writes and deletes rows in the RegSetting table for different owner kinds, and copies one user's
 * settings to another. The two-owner save and every delete fill the inherited command strings and
 * parameter arrays, then call SaveDataScalar. The one-owner save calls the SaveRegSetting stored
 * procedure on the inherited connection itself. Both saves return early when SettingCache already
 * holds the same value, and a save or delete that finishes without an exception clears
 * SettingCache; CopyUserSettings goes through DatabaseFactory and leaves the cache alone.
 */
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Data.SqlTypes;
using System.Text;
using OPUS.DataAccess.General;
using OPUS.General;
using OPUS.Main;

namespace OPUS.DataAccess.Main
{
    public class SettingModifier : OPUSModifier
    {
        /// <summary>
        /// ownerID1 is the employee or user and ownerID2 the business or computer, depending on
        /// settingType; only EmployeeBusiness and UserComputer are accepted. Example: ownerID1 5,
        /// ownerID2 7 and setting 12 check cache key GetRegSetting5_7_12_ followed by the setting
        /// type's number.
        /// </summary>
        public void SaveRegSetting (int ownerID1, int ownerID2, int setting_ID, SettingType settingType, string settingValue)
        {
            object cache = SettingCache.CacheData<object>(string.Format("GetRegSetting{0}_{1}_{2}_{3}",
                                                                ownerID1,
                                                                ownerID2,
                                                                setting_ID,
                                                                (int)settingType));
            // Equals on the cached object matches only an equal value of the same type, e.g. the
            // same string; a miss falls through to the write.
            if (cache != null && cache.Equals(settingValue))
            {
                return;
            }
            string CommandString = "";

            switch (settingType)
            {
                case SettingType.EmployeeBusiness:
                    // One batch acts as an upsert: it looks up the row for this setting and owner
                    // pair, updates its value if found and inserts a new row otherwise.
                    CommandString = "DECLARE @RegSettingID INT \n";
                    CommandString += "SELECT @RegSettingID = RegSettingID FROM RegSetting WHERE Setting_ID = @SettingID \n";
                    CommandString += " AND Employee_ID = @EmployeeID AND Business_ID = @BusinessID ";
                    CommandString += " IF (NOT @RegSettingID IS NULL) \n";
                    CommandString += "     UPDATE RegSetting SET SettingValue = @SettingValue WHERE RegSettingID = @RegSettingID \n";
                    CommandString += "ELSE \n";
                    CommandString += "\t\tINSERT INTO RegSetting ([Setting_ID], [SettingValue], [Employee_ID], [Business_ID]) \n";
                    CommandString += "\t\tVALUES (@SettingID, @SettingValue, @EmployeeID, @BusinessID) \n";

                    // Values go in as parameters, so settingValue is never spliced into the SQL
                    // text.
                    insertParams = new[] {
                        new SqlParameter("@SettingID", setting_ID),
                        new SqlParameter("@EmployeeID", ownerID1),
                        new SqlParameter("@BusinessID", ownerID2),
                        new SqlParameter("@SettingValue",settingValue)
                    };
                    break;
                case SettingType.UserComputer:
                    CommandString = "DECLARE @RegSettingID INT \n";
                    CommandString += "SELECT @RegSettingID = RegSettingID FROM RegSetting WHERE Setting_ID = @SettingID \n";
                    CommandString += " AND User_ID = @UserID AND Computer_ID = @ComputerID ";
                    CommandString += " IF (NOT @RegSettingID IS NULL) \n";
                    CommandString += "     UPDATE RegSetting SET SettingValue = @SettingValue WHERE RegSettingID = @RegSettingID \n";
                    CommandString += "ELSE \n";
                    CommandString += "\t\tINSERT INTO RegSetting ([Setting_ID], [SettingValue], [User_ID], [Computer_ID]) \n";
                    CommandString += "\t\tVALUES (@SettingID, @SettingValue, @UserID, @ComputerID) \n";

                    insertParams = new[] {
                        new SqlParameter("@SettingID", setting_ID), 
                        new SqlParameter("@UserID", ownerID1),
                        new SqlParameter("@ComputerID", ownerID2), 
                        new SqlParameter("@SettingValue",settingValue)
                    };
                    break;
                // Single-owner and Application types are rejected here; they go through the other
                // overloads.
                default:
                    throw new OpusException("Invalid SettingType");
            }
            // The delete and update strings are emptied, so only the upsert batch is set when
            // SaveDataScalar runs.
            DeleteString = "";
            UpdateString = "";
            InsertString = CommandString;
            SaveDataScalar();
            // Reached only after the write returns, so a failed write leaves the cache as it was.
            SettingCache.ClearCache();
        }

        /// <summary>
        /// Single-owner save through the SaveRegSetting stored procedure, which receives owner ID,
        /// setting ID, setting type and value. The cache key uses the RegSetting prefix, unlike the
        /// two-owner overload's GetRegSetting.
        /// </summary>
        public void SaveRegSetting (int ownerID, int setting_ID, SettingType settingType, string settingValue)
        {
            object cache = SettingCache.CacheData<object>(string.Format("RegSetting{0}_{1}_{2}",
                                                                ownerID,
                                                                setting_ID,
                                                                (int)settingType));
            if (cache != null && cache.Equals(settingValue))
            {
                return;
            }
            SqlCommand comm = new SqlCommand("SaveRegSetting", Conn);
            comm.CommandType = System.Data.CommandType.StoredProcedure;
            comm.Parameters.AddWithValue("@OwnerID", ownerID);
            comm.Parameters.AddWithValue("@SettingID", setting_ID);
            comm.Parameters.AddWithValue("@SettingType", settingType);
            comm.Parameters.AddWithValue("@SettingValue", settingValue);
            try
            {
                // Impersonation, when enabled, covers only opening the connection; the finally
                // stops it whether or not the open succeeded, and an open failure propagates
                // before the procedure runs.
                if (LoginInfo.Impersonation)
                {
                    LoginInfo.StartImpersonate();
                }
                Conn.Open();
            }
            catch (System.Exception ex)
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
            // The command runs outside the impersonation block; if it throws, the connection is
            // still closed but the cache is not cleared.
            try
            {
                comm.ExecuteNonQuery();
            }
            finally
            {
                // The connection is closed and the command disposed even when the procedure call
                // fails.
                Conn.Close();
                comm.Dispose();
            }
            SettingCache.ClearCache();
        }

        /// <summary>
        /// Removes the row for one setting and owner pair, with the same owner mapping as the
        /// two-owner save; there is no cache check beforehand, and the cache is cleared afterwards.
        /// </summary>
        public void DeleteRegSetting (int ownerID1, int ownerID2, int setting_ID, SettingType settingType)
        {
            string CommandString = "";

            switch (settingType)
            {
                case SettingType.EmployeeBusiness:
                    CommandString = "DELETE FROM RegSetting WHERE Setting_ID = @SettingID";
                    CommandString += " AND Employee_ID = @EmployeeID AND Business_ID = @BusinessID";
                    deleteParams = new[] {
                        new SqlParameter("@SettingID", setting_ID),
                        new SqlParameter("@EmployeeID", ownerID1),
                        new SqlParameter("@BusinessID", ownerID2),                        
                    };
                    break;
                case SettingType.UserComputer:
                    CommandString = "DELETE FROM RegSetting WHERE Setting_ID = @SettingID";
                    CommandString += " AND User_ID = @UserID AND Computer_ID = @ComputerID";
                    deleteParams = new[] {
                        new SqlParameter("@SettingID", setting_ID),
                        new SqlParameter("@UserID", ownerID1),
                        new SqlParameter("@ComputerID", ownerID2),                        
                    };
                    break;
                default:
                    throw new OpusException("Invalid SettingType");
            }
            DeleteString = CommandString;
            UpdateString = "";
            InsertString = "";
            SaveDataScalar();
            SettingCache.ClearCache();
        }

        /// <summary>
        /// The switch appends the owner column for settingType. User, Employee, Business and
        /// Computer also require the partner column to be NULL, so rows saved for a pair such as
        /// user plus computer are kept. Team, Enterprise, Room and Office match on their own column
        /// only.
        /// </summary>
        public void DeleteRegSetting (int ownerID, int setting_ID, SettingType settingType)
        {
            string CommandString = "DELETE FROM RegSetting WHERE Setting_ID = @SettingID";

            switch (settingType)
            {
                case SettingType.Application:
                case SettingType.GroupEconomic:
                case SettingType.EmployeeBusiness:
                case SettingType.GroupLocation:
                case SettingType.UserComputer:
                    // Only the listed two-owner and Application types are traced before throwing;
                    // unknown values reach default and throw without a trace line.
                    System.Diagnostics.Trace.WriteLine(string.Format("Invalid SettingType '{0}'", settingType));
                    throw new OpusException("Invalid SettingType");
                case SettingType.User:
                    CommandString += " AND User_ID = @OwnerID AND Computer_ID IS NULL ";
                    break;
                case SettingType.Employee:
                    CommandString += " AND Employee_ID = @OwnerID AND Business_ID IS NULL ";
                    break;
                case SettingType.Team:
                    CommandString += " AND Team_ID = @OwnerID";
                    break;
                case SettingType.Business:
                    CommandString += " AND Business_ID = @OwnerID AND Employee_ID IS NULL ";
                    break;
                case SettingType.Enterprise:
                    CommandString += " AND Enterprise_ID = @OwnerID";
                    break;
                case SettingType.Computer:
                    CommandString += " AND Computer_ID = @OwnerID AND User_ID IS NULL ";
                    break;
                case SettingType.Room:
                    CommandString += " AND Room_ID = @OwnerID";
                    break;
                case SettingType.Office:
                    CommandString += " AND Office_ID = @OwnerID";
                    break;
                default:
                    throw new OpusException("Invalid SettingType");
            }
            // @OwnerID fills whichever owner column the switch picked.
            deleteParams = new[] {
                new SqlParameter("@SettingID", setting_ID),
                new SqlParameter("@OwnerID", ownerID),                
            };
            DeleteString = CommandString;
            UpdateString = "";
            InsertString = "";
            SaveDataScalar();
            SettingCache.ClearCache();
        }

        /// <summary>
        /// Application settings get no owner filter, so this removes every RegSetting row with that
        /// Setting_ID, whatever owners they carry; any other type throws before the database is
        /// touched.
        /// </summary>
        public void DeleteRegSetting (int setting_ID, SettingType settingType)
        {
            string CommandString = "";
            if (settingType == SettingType.Application)
            {
                CommandString = "DELETE FROM RegSetting WHERE Setting_ID = @SettingID";
                deleteParams = new[] {
                    new SqlParameter("@SettingID", setting_ID),                    
                };
            }
            else
            {
                throw new OpusException("Invalid SettingType");
            }
            DeleteString = CommandString;
            UpdateString = "";
            InsertString = "";
            SaveDataScalar();
            SettingCache.ClearCache();
        }

        /// <summary>
        /// Copies every row whose User_ID is fromUserId, including rows tied to a computer, but
        /// carries over only Setting_ID and SettingValue, so each copy becomes a plain user row for
        /// toUserId. The SQL neither removes nor skips the target's existing rows. The return value
        /// is whatever DatabaseFactory.ExecuteNonQuery reports, and SettingCache is not cleared.
        /// </summary>
        public int CopyUserSettings(int fromUserId, int toUserId)
        {
            StringBuilder sb = new StringBuilder();
            sb.AppendLine("INSERT INTO RegSetting (Setting_ID, SettingValue, [User_ID]) ");
            sb.AppendLine("    SELECT Setting_ID, SettingValue, @ToUserId FROM RegSetting WHERE [User_ID] = @FromUserId ");
            List<SqlParameter> parms = new List<SqlParameter>
                {
                    new SqlParameter("@FromUserId", fromUserId),
                    new SqlParameter("@ToUserId", toUserId),
                };
            return BusinessLogic.DA.DatabaseFactory.ExecuteNonQuery(sb.ToString(), null, parms);
        }
    }
}
