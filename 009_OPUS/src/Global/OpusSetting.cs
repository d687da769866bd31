/*
 * Keeps a process-wide cached table of setting definitions and uses it to read, write and delete
 * per-owner setting values through the main web service. The static DataSet is filled by the
 * constructor and cleared by Reset. The save and delete overloads that take a group and setting
 * code look up the definition's SettingID in that cache, while the read paths fetch the definition
 * list from the web service through CreateSetting. A definition's SettingType decides which owner
 * IDs go with each request, and GetOwnerIDFromSettingType supplies them from the active objects
 * held by OpusGlobal. Unsuitable types are traced and raised as OpusException.
 */
namespace OPUS.Global
{
    using System;
    using System.Data;
    using OPUS.DataAccess.Main;
    using OPUS.General;
    using OPUS.Main;

    public class OpusSetting
    {
        /// <summary>
        /// Shared by every instance; its "Setting" table holds one row per definition, with
        /// SettingGroupCode, SettingCode, SettingID, SettingType and SettingDataType columns.
        /// </summary>
        private static DataSet _dsSetting;

        /// <summary>
        /// Clears the shared definitions and SettingCache together. Nothing else refills the field,
        /// so a new OpusSetting must be constructed before using the overloads that read
        /// _dsSetting.
        /// </summary>
        public static void Reset()
        {
            SettingCache.ClearCache();
            _dsSetting = null;
        }

        /// <summary>
        /// Loads the definitions only when none are cached yet, so constructing many instances
        /// costs one web call. forceReload both refetches and is passed on to GetSettingList.
        /// </summary>
        public OpusSetting(bool forceReload = false)
        {
            OpusGlobal opusGlobal = OpusGlobal.Instance();
            if (_dsSetting == null || forceReload)
            {
                _dsSetting = opusGlobal.MainWebService.GetSettingList(forceReload);
            }
        }

        /// <summary>
        /// Saves a value for the active owner chosen by the definition's type. The value is first
        /// converted to the type named in SettingDataType, so a bad value fails before any web
        /// call, and is then sent as a string. For example, for "Int32" the string "42" becomes 42
        /// and is sent as "42", and for "Boolean" "true" is sent as "True". If no definition
        /// matches, nothing is saved.
        /// </summary>
        public void SaveSetting(int groupCode, byte settingCode, object settingValue)
        {
            OpusGlobal opusGlobal = OpusGlobal.Instance();
            try
            {
                // Builds a DataTable filter such as "SettingGroupCode = 9000 and SettingCode =
                // 33"; only the first matching row is used.
                string filterExpression = "SettingGroupCode = " + groupCode + " and SettingCode = " + settingCode;
                DataRow[] dataRowArray = _dsSetting.Tables["Setting"].Select(filterExpression);
                if (dataRowArray.Length != 0)
                {
                    DataRow row = dataRowArray[0];
                    string datatype = row["SettingDataType"].ToString();
                    settingValue = SetDataTypeOnObject(settingValue, datatype);
                    int settingId = (int) row["SettingID"];
                    row["DefaultValue"].ToString();
                    // The column is unboxed as a byte before the enum cast, so a column stored as
                    // another numeric type would throw InvalidCastException here.
                    SettingType type = (SettingType) ((byte) row["SettingType"]);
                    switch (type)
                    {
                        case SettingType.Application:
                        case SettingType.User:
                        case SettingType.Employee:
                        case SettingType.Team:
                        case SettingType.Business:
                        case SettingType.Enterprise:
                        case SettingType.Computer:
                        case SettingType.Room:
                        case SettingType.Office:
                        {
                            // For single-owner scopes the owner is the active object of that kind,
                            // or 0 for Application.
                            int ownerIDFromSettingType = this.GetOwnerIDFromSettingType(type);
                            opusGlobal.MainWebService.UpdateRegSetting(ownerIDFromSettingType, settingId, type, settingValue.ToString());
                            break;
                        }
                        case SettingType.EmployeeBusiness:
                        {
                            // Pair scopes need two owners, taken from the active employee and
                            // business (or the active user and computer below), and use the
                            // two-owner service overload.
                            int employeeID = this.GetOwnerIDFromSettingType(SettingType.Employee);
                            int businessID = this.GetOwnerIDFromSettingType(SettingType.Business);
                            opusGlobal.MainWebService.UpdateRegSetting(employeeID, businessID, settingId, type, settingValue.ToString());
                            break;
                        }
                        case SettingType.UserComputer:
                        {
                            int userID = this.GetOwnerIDFromSettingType(SettingType.User);
                            int computerID = this.GetOwnerIDFromSettingType(SettingType.Computer);
                            opusGlobal.MainWebService.UpdateRegSetting(userID, computerID, settingId, type, settingValue.ToString());
                            break;
                        }
                        // Reached for GroupEconomic, GroupLocation and any unlisted value, since a
                        // group definition has no single owner to write to.
                        default:
                            System.Diagnostics.Trace.WriteLine(string.Format("Wrong SettingType '{0}'", type));
                            throw new OpusException("Wrong SettingType");
                    }
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Writes a pair-scoped value for owners given by the caller instead of the active ones.
        /// settingType comes from the caller, not from the definition, and must be EmployeeBusiness
        /// or UserComputer. If no definition matches, nothing is written.
        /// </summary>
        public void SaveSetting(int groupCode, byte settingCode, int ownerId1, int ownerId2, SettingType settingType, string settingValue)
        {
            OpusGlobal opusGlobal = OpusGlobal.Instance();
            string filterExpression = "SettingGroupCode = " + groupCode + " and SettingCode = " + settingCode;
            DataRow[] dataRowArray = _dsSetting.Tables["Setting"].Select(filterExpression);
            if ((dataRowArray.Length != 0) && (dataRowArray[0] != null))
            {
                DataRow row = dataRowArray[0];
                int settingId = (int) row["SettingId"];
                if ((settingType == SettingType.EmployeeBusiness) || (settingType == SettingType.UserComputer))
                {
                    opusGlobal.MainWebService.UpdateRegSetting(ownerId1, ownerId2, settingId, settingType, settingValue);
                }
                else
                {
                    System.Diagnostics.Trace.WriteLine(string.Format("Wrong SettingType '{0}'", settingType));
                    throw new OpusException("Wrong SettingType");
                }
            }
        }

        /// <summary>
        /// Single-owner counterpart of the overload above: ownerId replaces the active owner, and
        /// the caller's settingType is sent as is unless it is one of the two pair scopes.
        /// </summary>
        public void SaveSetting(int groupCode, byte settingCode, int ownerId, SettingType settingType, string settingValue)
        {
            OpusGlobal opusGlobal = OpusGlobal.Instance();
            string filterExpression = "SettingGroupCode = " + groupCode + " and SettingCode = " + settingCode;
            DataRow[] dataRowArray = _dsSetting.Tables["Setting"].Select(filterExpression);
            if ((dataRowArray.Length != 0) && (dataRowArray[0] != null))
            {
                DataRow row = dataRowArray[0];
                int settingId = (int) row["SettingId"];
                if ((settingType == SettingType.EmployeeBusiness) || (settingType == SettingType.UserComputer))
                {
                    System.Diagnostics.Trace.WriteLine(string.Format("Wrong SettingType '{0}'", settingType));
                    throw new OpusException("Wrong SettingType");
                }
                opusGlobal.MainWebService.UpdateRegSetting(ownerId, settingId, settingType, settingValue);
            }
        }

        /// <summary>
        /// Writes a Setting only when its Modified flag is set, so unchanged settings cost no web
        /// call. Owners come from the active objects, and the value is sent through ValueToString.
        /// </summary>
        public void SaveSetting(Setting setting)
        {
            OpusGlobal opusGlobal = OpusGlobal.Instance();
            if (setting.Modified)
            {
                switch (setting.SettingType)
                {
                    case SettingType.GroupEconomic:
                    case SettingType.GroupLocation:
                    {
                        System.Diagnostics.Trace.WriteLine(string.Format("Wrong SettingType '{0}'", setting.SettingType));
                        throw new OpusException("Wrong SettingType");
                    }
                    case SettingType.EmployeeBusiness:
                    {
                        int employeeID = this.GetOwnerIDFromSettingType(SettingType.Employee);
                        int businessID = this.GetOwnerIDFromSettingType(SettingType.Business);
                        opusGlobal.MainWebService.UpdateRegSetting(employeeID, businessID, setting.SettingId, setting.SettingType, setting.ValueToString());
                        break;
                    }
                    case SettingType.UserComputer:
                    {
                        int userID = this.GetOwnerIDFromSettingType(SettingType.User);
                        int computerID = this.GetOwnerIDFromSettingType(SettingType.Computer);
                        opusGlobal.MainWebService.UpdateRegSetting(userID, computerID, setting.SettingId, setting.SettingType, setting.ValueToString());
                        break;
                    }
                    default:
                        // Every other type, including Application with owner 0, is written against
                        // the single active owner for that type.
                        opusGlobal.MainWebService.UpdateRegSetting(this.GetOwnerIDFromSettingType(setting.SettingType), setting.SettingId, setting.SettingType, setting.ValueToString());
                        break;
                }
            }
        }

        /// <summary>
        /// Like the overload above but with a caller-given owner, so only single-owner types are
        /// accepted; group and pair types throw before any call is made.
        /// </summary>
        public void SaveSetting(Setting setting, int ownerId)
        {
            OpusGlobal opusGlobal = OpusGlobal.Instance();
            if (setting.Modified)
            {
                switch (setting.SettingType)
                {
                    case SettingType.GroupEconomic:
                    case SettingType.GroupLocation:
                    case SettingType.EmployeeBusiness:
                    case SettingType.UserComputer:
                        System.Diagnostics.Trace.WriteLine(string.Format("Wrong SettingType '{0}'", setting.SettingType));
                        throw new OpusException("Wrong SettingType");
                }
                opusGlobal.MainWebService.UpdateRegSetting(ownerId, setting.SettingId, setting.SettingType, setting.ValueToString());
            }
        }

        /// <summary>
        /// Deletes one owner's stored value; the definition is found in the shared table, and only
        /// single-owner types are accepted. If no definition matches, no call is made.
        /// </summary>
        public void DeleteSetting(int groupCode, byte settingCode, int ownerId, SettingType settingType)
        {
            OpusGlobal opusGlobal = OpusGlobal.Instance();
            string filterExpression = string.Format("SettingGroupCode = {0} and SettingCode = {1}", groupCode, settingCode);
            DataRow[] dataRowArray = _dsSetting.Tables["Setting"].Select(filterExpression);
            if ((dataRowArray.Length != 0) && (dataRowArray[0] != null))
            {
                DataRow row = dataRowArray[0];
                int settingId = (int) row["SettingId"];
                if ((settingType == SettingType.EmployeeBusiness) || (settingType == SettingType.UserComputer))
                {
                    System.Diagnostics.Trace.WriteLine(string.Format("Wrong SettingType '{0}'", settingType));
                    throw new OpusException("Wrong SettingType");
                }
                opusGlobal.MainWebService.DeleteRegSetting(ownerId, settingId, settingType);
            }
        }

        /// <summary>
        /// Two-owner delete; it accepts only EmployeeBusiness and UserComputer.
        /// </summary>
        public void DeleteSetting(int groupCode, byte settingCode, int ownerId1, int ownerId2, SettingType settingType)
        {
            OpusGlobal opusGlobal = OpusGlobal.Instance();
            string filterExpression = "SettingGroupCode = " + groupCode + " and SettingCode = " + settingCode;
            DataRow[] dataRowArray = _dsSetting.Tables["Setting"].Select(filterExpression);
            if ((dataRowArray.Length != 0) && (dataRowArray[0] != null))
            {
                DataRow row = dataRowArray[0];
                int settingId = (int) row["SettingId"];
                if ((settingType == SettingType.EmployeeBusiness) || (settingType == SettingType.UserComputer))
                {
                    opusGlobal.MainWebService.DeleteRegSetting(ownerId1, ownerId2, settingId, settingType);
                }
                else
                {
                    System.Diagnostics.Trace.WriteLine(string.Format("Wrong SettingType '{0}'", settingType));
                    throw new OpusException("Wrong SettingType");
                }
            }
        }

        /// <summary>
        /// Saves each setting of the group in turn. An exception stops the loop, so earlier
        /// settings stay written and later ones are not saved.
        /// </summary>
        public void SaveSettingGroup(GroupSetting groupSetting)
        {
            foreach (Setting setting in groupSetting.Values)
            {
                this.SaveSetting(setting);
            }
        }

        /// <summary>
        /// Same loop, using one caller-given owner for every setting, so any group- or pair-typed
        /// member throws when it is reached.
        /// </summary>
        public void SaveSettingGroup(GroupSetting groupSetting, int ownerID)
        {
            foreach (Setting setting in groupSetting.Values)
            {
                this.SaveSetting(setting, ownerID);
            }
        }

        /// <summary>
        /// Reads a value at the scope the definition itself names, filling in the active owners,
        /// and returns null when no definition matches. The raw service value is stored in DBValue,
        /// and the Setting's Value is returned.
        /// </summary>
        public object GetSetting(int groupCode, byte settingCode)
        {
            OpusGlobal opusGlobal = OpusGlobal.Instance();
            Setting setting2 = this.CreateSetting(groupCode, settingCode);
            if (setting2 == null)
            {
                return null;
            }
            SettingType settingType = setting2.SettingType;
            object GlobalGroup = null;
            switch (settingType)
            {
                // Group types send three owner IDs in one call: enterprise, business and employee
                // here, or office, room and computer in the next case.
                case SettingType.GroupEconomic:
                    GlobalGroup = opusGlobal.MainWebService.GetRegSettingGroupEconomic(this.GetOwnerIDFromSettingType(SettingType.Enterprise), this.GetOwnerIDFromSettingType(SettingType.Business), this.GetOwnerIDFromSettingType(SettingType.Employee), setting2.SettingId);
                    break;

                case SettingType.GroupLocation:
                    GlobalGroup = opusGlobal.MainWebService.GetRegSettingGroupLocation(this.GetOwnerIDFromSettingType(SettingType.Office), this.GetOwnerIDFromSettingType(SettingType.Room), this.GetOwnerIDFromSettingType(SettingType.Computer), setting2.SettingId);
                    break;

                case SettingType.EmployeeBusiness:
                    GlobalGroup = opusGlobal.MainWebService.GetRegSetting(this.GetOwnerIDFromSettingType(SettingType.Employee), this.GetOwnerIDFromSettingType(SettingType.Business), setting2.SettingId, settingType);
                    break;

                case SettingType.UserComputer:
                    GlobalGroup = opusGlobal.MainWebService.GetRegSetting(this.GetOwnerIDFromSettingType(SettingType.User), this.GetOwnerIDFromSettingType(SettingType.Computer), setting2.SettingId, settingType);
                    break;

                // Makes the same call as the default branch.
                case SettingType.User:
                    GlobalGroup = opusGlobal.MainWebService.GetRegSetting(this.GetOwnerIDFromSettingType(settingType), setting2.SettingId, settingType);
                    break;

                default:
                    GlobalGroup = opusGlobal.MainWebService.GetRegSetting(this.GetOwnerIDFromSettingType(settingType), setting2.SettingId, settingType);
                    break;
            }
            setting2.DBValue = GlobalGroup;
            return setting2.Value;
        }

        /// <summary>
        /// Reads the definition list from the web service rather than from _dsSetting, so the read
        /// overloads work without the constructed cache. Returns a Setting built from the first
        /// matching row, or null if none matches.
        /// </summary>
        private Setting CreateSetting(int groupCode, byte settingCode)
        {
            DataTable table = OpusGlobal.Instance().MainWebService.GetSettingList(false).Tables["Setting"];
            string filterExpression = string.Format("SettingGroupCode = {0} and SettingCode = {1}", groupCode, settingCode);
            DataRow[] dataRowArray = table.Select(filterExpression);
            if (dataRowArray.Length != 0)
            {
                return new Setting(dataRowArray[0]);
            }
            table.NewRow();
            return null;
        }

        /// <summary>
        /// Always returns a GroupSetting carrying the group code. Its SettingType comes from the
        /// group's first definition row, and stays at GroupSetting's default when the group has no
        /// rows or the table lacks a SettingType column.
        /// </summary>
        private GroupSetting CreateGroupSetting(int groupCode)
        {
            GroupSetting setting = null;
            DataTable table = OpusGlobal.Instance().MainWebService.GetSettingList(false).Tables["Setting"];
            string filterExpression = string.Format("SettingGroupCode = {0}", groupCode);
            DataRow[] dataRowArray = table.Select(filterExpression);
            setting = new GroupSetting();
            setting.GroupCode = groupCode;
            if ((dataRowArray.Length != 0) && dataRowArray[0].Table.Columns.Contains("SettingType"))
            {
                DataRow row = dataRowArray[0];
                setting.SettingType = (SettingType) ((byte) row["SettingType"]);
            }
            return setting;
        }

        /// <summary>
        /// Reads at an explicitly chosen scope. The scope must suit the setting: business,
        /// enterprise and staff scopes require a GroupEconomic definition, and office,
        /// room and computer scopes require a GroupLocation definition.
        /// </summary>
        public object GetSetting(int groupCode, byte settingCode, SettingType settingType)
        {
            OpusGlobal opusGlobal = OpusGlobal.Instance();
            Setting setting = this.CreateSetting(groupCode, settingCode);
            // settingType2 is the definition's own type, and the cases below check it against the
            // scope requested in settingType.
            SettingType settingType2 = setting.SettingType;
            object GlobalGroup = null;
            switch (settingType)
            {
                case SettingType.EmployeeBusiness:
                {
                    if (settingType2 != SettingType.GroupEconomic)
                    {
                        System.Diagnostics.Trace.WriteLine(string.Format("Wrong SettingType '{0}'", setting.SettingType));
                        throw new OpusException("Wrong SettingType");
                    }
                    GlobalGroup = opusGlobal.MainWebService.GetRegSetting(this.GetOwnerIDFromSettingType(SettingType.Employee), this.GetOwnerIDFromSettingType(SettingType.Business), setting.SettingId, settingType);
                    break;
                }
                case SettingType.Business:
                case SettingType.Enterprise:
                {
                    if (settingType2 != SettingType.GroupEconomic)
                    {
                        System.Diagnostics.Trace.WriteLine(string.Format("Wrong SettingType '{0}'", setting.SettingType));
                        throw new OpusException("Wrong SettingType");
                    }
                    GlobalGroup = opusGlobal.MainWebService.GetRegSetting(this.GetOwnerIDFromSettingType(settingType), setting.SettingId, settingType);
                    break;
                }
                case SettingType.GroupEconomic:
                case SettingType.GroupLocation:
                {
                    System.Diagnostics.Trace.WriteLine(string.Format("Wrong SettingType '{0}'", setting.SettingType));
                    throw new OpusException("Wrong SettingType");
                }
                case SettingType.Office:
                case SettingType.Room:
                case SettingType.Computer:
                {
                    if (settingType2 != SettingType.GroupLocation)
                    {
                        System.Diagnostics.Trace.WriteLine(string.Format("Wrong SettingType '{0}'", setting.SettingType));
                        throw new OpusException("Wrong SettingType");
                    }
                    GlobalGroup = opusGlobal.MainWebService.GetRegSetting(this.GetOwnerIDFromSettingType(settingType), setting.SettingId, settingType);
                    break;
                }
                // User, Application and Employee scopes are read without checking the definition's
                // type.
                case SettingType.User:
                {
                    GlobalGroup = opusGlobal.MainWebService.GetRegSetting(this.GetOwnerIDFromSettingType(settingType), setting.SettingId, settingType);
                    break;
                }
                case SettingType.Application:
                {
                    GlobalGroup = opusGlobal.MainWebService.GetRegSetting(this.GetOwnerIDFromSettingType(settingType), setting.SettingId, settingType);
                    break;
                }
                case SettingType.Employee:
                {
                    GlobalGroup = opusGlobal.MainWebService.GetRegSetting(this.GetOwnerIDFromSettingType(settingType), setting.SettingId, settingType);
                    break;
                }
                // Any other requested scope, including Team and UserComputer, is rejected.
                default:
                    System.Diagnostics.Trace.WriteLine(string.Format("Wrong SettingType '{0}'", setting.SettingType));
                    throw new OpusException("Wrong SettingType");
            }
            setting.DBValue = GlobalGroup;
            return setting.Value;
        }

        /// <summary>
        /// Reads a pair-scoped value for two caller-given owners and returns the whole Setting
        /// rather than its Value. The definition's own type must be EmployeeBusiness or
        /// UserComputer.
        /// </summary>
        public Setting GetSetting(int groupCode, byte settingCode, int owner_ID_1, int owner_ID_2)
        {
            OpusGlobal opusGlobal = OpusGlobal.Instance();
            Setting setting = this.CreateSetting(groupCode, settingCode);
            switch (setting.SettingType)
            {
                case SettingType.EmployeeBusiness:
                case SettingType.UserComputer:
                    setting.DBValue = opusGlobal.MainWebService.GetRegSetting(owner_ID_1, owner_ID_2, setting.SettingId, setting.SettingType);
                    return setting;

                default:
                    System.Diagnostics.Trace.WriteLine(string.Format("Wrong SettingType '{0}'", setting.SettingType));
                    throw new OpusException("Wrong SettingType");
            }
        }

        /// <summary>
        /// Same read, but the pair scope is taken from settingType and the converted Value is
        /// returned; the definition's type is not checked.
        /// </summary>
        public object GetSetting(int groupCode, byte settingCode, int owner_ID_1, int owner_ID_2, SettingType settingType)
        {
            OpusGlobal opusGlobal = OpusGlobal.Instance();
            Setting setting = this.CreateSetting(groupCode, settingCode);
            switch (settingType)
            {
                case SettingType.EmployeeBusiness:
                case SettingType.UserComputer:
                    setting.DBValue = opusGlobal.MainWebService.GetRegSetting(owner_ID_1, owner_ID_2, setting.SettingId, settingType);
                    return setting.Value;

                default:
                    System.Diagnostics.Trace.WriteLine(string.Format("Wrong SettingType '{0}'", setting.SettingType));
                    throw new OpusException("Wrong SettingType");
            }
        }

        /// <summary>
        /// Reads one caller-given owner's value at the definition's own scope; Application, group
        /// and pair definitions are rejected.
        /// </summary>
        public Setting GetSetting(int groupCode, byte settingCode, int ownerID)
        {
            OpusGlobal opusGlobal = OpusGlobal.Instance();
            Setting setting = this.CreateSetting(groupCode, settingCode);
            switch (setting.SettingType)
            {
                case SettingType.Application:
                case SettingType.GroupEconomic:
                case SettingType.EmployeeBusiness:
                case SettingType.GroupLocation:
                case SettingType.UserComputer:
                    System.Diagnostics.Trace.WriteLine(string.Format("Wrong SettingType '{0}'", setting.SettingType));
                    throw new OpusException("Wrong SettingType");
            }
            setting.DBValue = opusGlobal.MainWebService.GetRegSetting(ownerID, setting.SettingId, setting.SettingType);
            return setting;
        }

        /// <summary>
        /// The check is made on the definition's type while the read uses the settingType passed
        /// in. A User definition can therefore be read at, for example, Computer scope for a given
        /// computer ID.
        /// </summary>
        public object GetSetting(int groupCode, byte settingCode, int ownerID, SettingType settingType)
        {
            OpusGlobal opusGlobal = OpusGlobal.Instance();
            Setting setting = this.CreateSetting(groupCode, settingCode);
            switch (setting.SettingType)
            {
                case SettingType.Application:
                case SettingType.GroupEconomic:
                case SettingType.EmployeeBusiness:
                case SettingType.GroupLocation:
                case SettingType.UserComputer:
                    System.Diagnostics.Trace.WriteLine(string.Format("Wrong SettingType '{0}'", setting.SettingType));
                    throw new OpusException("Wrong SettingType");
            }
            setting.DBValue = opusGlobal.MainWebService.GetRegSetting(ownerID, setting.SettingId, settingType);
            return setting.Value;
        }

        /// <summary>
        /// Before login, the empty GroupSetting's default group code and type are used, not the
        /// groupCode passed in.
        /// </summary>
        // 055's frmToday asks for its group by name.
        public GroupSetting GetSettingGroup(SettingGroup group)
        {
            // Casts the enum to its int value and uses the int overload below.
            return GetSettingGroup((int)group);
        }

        /// <summary>
        /// After login, the owner is derived from the group's own type. For example, a group whose
        /// first row is Business is read for the active business's ActorID.
        /// </summary>
        public GroupSetting GetSettingGroup(int groupCode)
        {
            GroupSetting setting = new GroupSetting();
            if (OpusGlobal.Instance().LoginInfo != null)
            {
                setting = this.CreateGroupSetting(groupCode);
            }
            return this.GetSettingGroup(setting.GroupCode, this.GetOwnerIDFromSettingType(setting.SettingType));
        }

        /// <summary>
        /// Builds the group from its first definition row, then adds one Setting for each row of
        /// the first table the service returns for this owner and the group's type.
        /// </summary>
        public GroupSetting GetSettingGroup(int groupCode, int ownerID)
        {
            OpusGlobal opusGlobal = OpusGlobal.Instance();
            GroupSetting setting = new GroupSetting();
            if (opusGlobal.LoginInfo != null)
            {
                setting = this.CreateGroupSetting(groupCode);
            }
            foreach (DataRow row in opusGlobal.MainWebService.GetRegSettingGroup(ownerID, setting.GroupCode, setting.SettingType).Tables[0].Rows)
            {
                Setting setting2 = new Setting(row);
                setting.Add(setting2);
            }
            return setting;
        }

        /// <summary>
        /// As above, except that settingType is sent to the service instead of the group's own
        /// type.
        /// </summary>
        public GroupSetting GetSettingGroup(int groupCode, int ownerID, SettingType settingType)
        {
            OpusGlobal opusGlobal = OpusGlobal.Instance();
            GroupSetting setting = new GroupSetting();
            if (opusGlobal.LoginInfo != null)
            {
                setting = this.CreateGroupSetting(groupCode);
            }
            foreach (DataRow row in opusGlobal.MainWebService.GetRegSettingGroup(ownerID, setting.GroupCode, settingType).Tables[0].Rows)
            {
                Setting setting2 = new Setting(row);
                setting.Add(setting2);
            }
            return setting;
        }

        /// <summary>
        /// Maps a scope to an owner ID: 0 for Application and any unlisted type, -1 for the two
        /// group types, and otherwise the ID of the matching active object in OpusGlobal.
        /// EmployeeBusiness and UserComputer fall to 0, so callers resolve their two parts
        /// separately.
        /// </summary>
        private int GetOwnerIDFromSettingType(SettingType settingType)
        {
            int userID = 0;
            OpusGlobal opusGlobal = OpusGlobal.Instance();
            switch (settingType)
            {
                case SettingType.Application:
                    userID = 0;
                    break;

                case SettingType.User:
                    userID = opusGlobal.ActiveUser.UserID;
                    break;

                case SettingType.GroupEconomic:
                    userID = -1;
                    break;

                case SettingType.Employee:
                    userID = opusGlobal.ActiveEmployee.ActorID;
                    break;

                case SettingType.Team:
                    userID = opusGlobal.ActiveTeam.TeamID;
                    break;

                case SettingType.Business:
                    userID = opusGlobal.ActiveBusiness.ActorID;
                    break;

                case SettingType.Enterprise:
                    userID = opusGlobal.ActiveEnterprise.ActorID;
                    break;

                case SettingType.GroupLocation:
                    userID = -1;
                    break;

                case SettingType.Computer:
                    userID = opusGlobal.ActiveComputer.ComputerID;
                    break;

                case SettingType.Room:
                    userID = opusGlobal.ActiveRoom.RoomID;
                    break;

                case SettingType.Office:
                    userID = opusGlobal.ActiveOffice.OfficeID;
                    break;

                default:
                    userID = 0;
                    break;
            }
            return userID;
        }

        /// <summary>
        /// Converts a value to the type named by datatype using Convert. Names are matched exactly
        /// and case-sensitively, and an unmatched name throws ArgumentOutOfRangeException.
        /// Conversion errors, such as a non-numeric string for "Int32", propagate unchanged.
        /// </summary>
        private object SetDataTypeOnObject(object objObject, string datatype)
        {
            try
            {
                switch (datatype)
                {
                    case "Boolean":
                        return Convert.ToBoolean(objObject);

                    case "Byte":
                        return Convert.ToByte(objObject);

                    case "Char":
                        return Convert.ToChar(objObject);

                    case "DateTime":
                        return Convert.ToDateTime(objObject);

                    case "Decimal":
                        return Convert.ToDecimal(objObject);

                    case "Double":
                        return Convert.ToDouble(objObject);

                    case "Int16":
                        return Convert.ToInt16(objObject);

                    case "Int32":
                        return Convert.ToInt32(objObject);

                    case "Int64":
                        return Convert.ToInt64(objObject);

                    case "SByte":
                        return Convert.ToSByte(objObject);

                    case "Singel":
                        return Convert.ToSingle(objObject);

                    case "String":
                        return Convert.ToString(objObject);

                    case "UInt16":
                        return Convert.ToUInt16(objObject);

                    case "UInt32":
                        return Convert.ToUInt32(objObject);

                    case "UInt64":
                        return Convert.ToUInt64(objObject);
                }
                throw new ArgumentOutOfRangeException("datatype", datatype, "The datatype does not exist in System.TypeCode");
            }
            catch
            {
                throw;
            }
        }

        // 007's frmDigitalNorrador reads the Sidexis setting by these names: 070's OpusDBPredef seeds it in group 9000,
        // code 33 ("Show patientno and SSN in X-ray settings for Sidexis").
        public enum SettingsField { XRayLinkSettings = 9000 }
        /// <summary>
        /// These values supply the group code, cast to int, and the byte setting code that
        /// GetSetting(int, byte) expects.
        /// </summary>
        public enum XRayLinkSettings : byte { ShowBoxUniqueIdForSidexis = 33 }
        // 007's frmAutoReadReports keeps its last choice of reports (approved, disapproved, both) by these names: the computer's
        // auto reader setting "Type on autoreader" (the registry's ReportSettings/Type) that 070's OpusDBPredef seeds in group
        // 11000, code 8.
        public enum settingTypes { BUSINESS_BASE = 11000 }
        /// <summary>
        /// Same pairing: BUSINESS_BASE is cast to int for the group, and LAST_REPORT_STATE is the
        /// byte setting code.
        /// </summary>
        public enum settingIDs : byte { LAST_REPORT_STATE = 8 }
    }
}
